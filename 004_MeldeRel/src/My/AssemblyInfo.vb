Imports System.Reflection

' The program's version: MainForm shows it and dates the release from its build and revision (days
' and half-seconds after 1 Jan 2000), and Configuration.Save stamps it into each project, whose
' actions are converted from the old format on load when the major number is below 2. This is the
' latest version the code's comments name.
<Assembly: AssemblyVersion("2.4.5233.32987")>
