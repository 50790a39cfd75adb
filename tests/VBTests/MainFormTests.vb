Imports System.Reflection
Imports Microsoft.Win32
Imports WeifenLuo.WinFormsUI.Docking

<Collection("MeldeRel")>
Public Class MainFormTests
    ''' <summary>
    ''' MainForm's load path on a temporary working directory (named where MainForm reads it): the
    ''' directory gets its GL and Devices folders, and the five default panels are docked.
    ''' </summary>
    <Fact>
    Public Sub LoadDocksDefaultPanelsInWorkingDirectory()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Dim key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Telvilor\Telvilor K-Config2")
        Dim old As Object = key.GetValue("WorkingDirectory")
        key.SetValue("WorkingDirectory", dir)
        Try
            Using form As New MeldeRel.MainForm()
                GetType(Form).GetMethod("OnLoad", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {EventArgs.Empty})
                Dim shown = form.Controls.OfType(Of DockPanel)().Single().Contents.Where(Function(c) c.DockHandler.DockState <> DockState.Hidden AndAlso c.DockHandler.DockState <> DockState.Unknown)
                Assert.Equal({"Project Navigator", "Device View", "Action Editor", "Triggers", "Action List"}, shown.Select(Function(c) c.DockHandler.TabText))
                Assert.True(Directory.Exists(Path.Combine(dir, "GL", "TelvilorFiles")))
                Assert.True(Directory.Exists(Path.Combine(dir, "Devices")))
            End Using
        Finally
            If old Is Nothing Then key.DeleteValue("WorkingDirectory") Else key.SetValue("WorkingDirectory", old)
            key.Close()
            ' MainForm's load made the directory current.
            Directory.SetCurrentDirectory(AppContext.BaseDirectory)
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
