Imports System.Reflection
Imports Microsoft.Win32
Imports WeifenLuo.WinFormsUI.Docking
Imports MeldeRel

''' <summary>
''' MainForm's File and Windows menu jobs on a copy of 004_MeldeRel/example as working directory.
''' The program's own message and error dialogs are answered OK by a timer, and their texts kept.
''' </summary>
<Collection("MeldeRel")>
Public Class ProjectFileTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' CreateSubKey opens the key, or creates it if it is absent.
    ''' </summary>
    Private ReadOnly key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Telvilor\Telvilor K-Config2")
    ''' <summary>
    ''' This is Nothing when no working directory was stored; Dispose then deletes the value instead
    ''' of restoring it.
    ''' </summary>
    Private ReadOnly oldDir As Object = key.GetValue("WorkingDirectory")
    Private ReadOnly oldCurrent As String = Directory.GetCurrentDirectory()
    Private ReadOnly form As MainForm
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' WithEvents lets answer_Tick handle this timer's ticks.
    ''' </summary>
    Private WithEvents answer As New Timer With {.Interval = 100}

    Public Sub New()
        Dim example As String = AppDomain.CurrentDomain.BaseDirectory
        ' The search walks up parent folders; if it passes the drive root, GetDirectoryName
        ' returns Nothing and Path.Combine throws.
        While Not Directory.Exists(Path.Combine(example, "004_MeldeRel", "example"))
            example = Path.GetDirectoryName(example.TrimEnd(Path.DirectorySeparatorChar))
        End While
        example = Path.Combine(example, "004_MeldeRel", "example")
        For Each f In Directory.GetFiles(example, "*", SearchOption.AllDirectories)
            ' The +1 skips the separator, so example\Devices\SV-551.xml is copied to
            ' dir\Devices\SV-551.xml.
            Dim target = Path.Combine(dir, f.Substring(example.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(f, target)
        Next
        ' The value is set before MainForm is created so the form starts on the copied folder.
        key.SetValue("WorkingDirectory", dir)
        form = New MainForm()
        ' The timer starts before Show so that any dialog raised while the form opens is answered.
        answer.Start()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answer.Stop()
        form.Dispose()
        ' The registry is restored first; the temp folder is deleted last, once it is no longer
        ' the current directory.
        If oldDir Is Nothing Then key.DeleteValue("WorkingDirectory") Else key.SetValue("WorkingDirectory", oldDir)
        key.Close()
        ' MainForm makes the working directory the current one.
        Directory.SetCurrentDirectory(oldCurrent)
        Directory.Delete(dir, True)
    End Sub

    Private Sub answer_Tick(sender As Object, e As EventArgs) Handles answer.Tick
        For Each dlg In Application.OpenForms.OfType(Of KMain.MessageDialog)().ToList()
            messages.Add(dlg.MessageText)
            dlg.DialogResult = DialogResult.OK
        Next
        For Each dlg In Application.OpenForms.OfType(Of DuplicateCommandDlg)().ToList()
            ' The dialog's overwrite-all constant is cast to a DialogResult so that duplicates are
            ' overwritten without asking.
            dlg.DialogResult = CType(DuplicateCommandDlg.OVERWRITE_YES_ALL, DialogResult)
        Next
        ' File dialogs (Mono shows them as forms of its own) are cancelled.
        For Each dlg In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.GetType().Namespace = "System.Windows.Forms").ToList()
            messages.Add(dlg.Text)
            dlg.DialogResult = DialogResult.Cancel
        Next
    End Sub

    Private Function Invoke(name As String, ParamArray args As Object()) As Object
        ' The method is matched by name and argument count, so Invoke("LoadProject", kpr) finds
        ' the one-parameter LoadProject.
        Dim m = GetType(MainForm).GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(form, args)
    End Function

    ''' <summary>
    ''' Unlike the other test class's helper, no underscore is added; callers pass the full field
    ''' name.
    ''' </summary>
    Private Function Field(name As String) As Object
        Return GetType(MainForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    Private Function MenuItem(name As String) As ToolStripMenuItem
        ' Menu items are read as private properties, not fields.
        Return GetType(MainForm).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    Private Sub SetField(name As String, value As Object)
        GetType(MainForm).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, value)
    End Sub

    ''' <summary>
    ''' The place "Control Room" with the SV-551 master, a projector on its first RS-232 port with
    ''' the example driver, and a trigger on button 1 with two of its commands.
    ''' </summary>
    Private Function OpenExampleProject() As MasterController
        Dim master As New MasterController(New ControlDevice(GetDevicePath(dir, "SV-551")), 1)
        master.InitPorts()
        Dim port As GeneralPort = master.Ports.OfType(Of Rs232Port)().First()
        port.Description = "Projector"
        port.DriverTreeNode = New DriverTreeNode("Example", "Projector PJ-1", "1.0")
        Dim trigger As New ButtonTrigger(1, "1", 1, "SV-551", ButtonTriggerType.Toggle)
        Dim command As New PortAction With {.PortAddress = CType(port.PortAddress.Clone(), PortsInfo.PortAddress),
            .DriverManufacturer = "Example", .DriverModel = "Projector PJ-1", .DriverRevision = "1.0",
            .DriversCommandGroup = "Power", .DriversCommandName = "Power On", .DriversCommandAction = "Power On"}
        trigger.AddAction(command)
        ' The second action starts as a copy of the first and only changes the group, name and
        ' action to Input HDMI.
        trigger.AddAction(New PortAction(command) With {.DriversCommandGroup = "Input", .DriversCommandName = "Input HDMI", .DriversCommandAction = "Input HDMI"})
        master.Triggers.Add(trigger)
        Dim config As New Configuration With {.master = master, .softwareVersion = GetType(MainForm).Assembly.GetName().Version.ToString()}
        SetField("currentConfig", config)
        ' DockerPanelsPopulate builds the panels from currentConfig, so the field must be set
        ' before this call.
        Invoke("DockerPanelsPopulate")
        ' Messages raised during setup are dropped, so each test checks only the ones it causes.
        messages.Clear()
        Return master
    End Function

    <Fact>
    Public Sub SavedProjectOpensAgainWhole()
        OpenExampleProject()
        Dim kpr As String = Path.Combine(dir, "Room.kpr")
        ' With currentProjectFile set, saving writes Room.kpr; any file dialog would be cancelled
        ' by the timer.
        SetField("currentProjectFile", kpr)
        ' A folder of the user's with the project's name stays out of the project and in place.
        Dim notes As String = Path.Combine(Directory.CreateDirectory(Path.Combine(dir, "Room")).FullName, "notes.txt")
        File.WriteAllText(notes, "mine")
        Invoke("SaveProjectToolStripMenuItem1_Click", Nothing, Nothing)
        Using zip = Ionic.Zip.ZipFile.Read(kpr)
            ' Ordinal order puts uppercase first: "Example_…", then "Room.cfg", then
            ' "driversTree.xml".
            Assert.Equal({"Example_Projector PJ-1_1.0.drv", "Room.cfg", "driversTree.xml"}, zip.EntryFileNames.OrderBy(Function(n) n, StringComparer.Ordinal))
        End Using
        Assert.True(File.Exists(notes))

        Invoke("NewProjectToolStripMenuItem_Click", Nothing, Nothing)
        Assert.Null(Field("_activeMasterController"))

        messages.Clear()
        ' Messages are cleared just before loading, so "Configuration loaded successfully" is
        ' checked as the only one.
        Invoke("LoadProject", kpr)
        Dim master As MasterController = Field("_activeMasterController")
        Assert.Equal("SV-551", master.ControlDevice.Model)
        Dim port As GeneralPort = master.Ports.OfType(Of Rs232Port)().First()
        Assert.Equal("Projector", port.Description)
        Assert.Equal("Projector PJ-1", port.DriverTreeNode.strDevice)
        Dim trigger = master.Triggers.Triggers.OfType(Of ButtonTrigger)().Single()
        Dim actions = trigger.GetActionList()
        Assert.Equal({"Power On", "Input HDMI"}, actions.Cast(Of PortAction)().Select(Function(a) a.DriversCommandName))
        Assert.Equal({"Configuration loaded successfully"}, messages)
        Assert.Equal("Telvilor K-Config - Room", form.Text)
    End Sub

    <Fact>
    Public Sub ExportConfigurationWritesPackageKPacketReads()
        OpenExampleProject()
        SetField("currentProjectFile", Path.Combine(dir, "Room.kpr"))
        Invoke("ExportConfigurationToolStripMenuItem_Click", Nothing, Nothing)
        ' Single also asserts that the export left exactly one .kpt file in the MeldeRel folder.
        Dim kpt As String = Directory.GetFiles(Path.Combine(dir, "MeldeRel"), "*.kpt").Single()
        Dim reader As New kPacketRead.kPacketReader(kpt, dir & Path.DirectorySeparatorChar)
        Assert.True(reader.checkModel("SV-551"))
        Assert.Contains("main.ksc", reader.files)
        Assert.Contains("projectFile.kpr", reader.files)
    End Sub

    <Fact>
    Public Sub ExitAsksThenSavesLayoutAndProject()
        OpenExampleProject()
        Dim kpr As String = Path.Combine(dir, "Room.kpr")
        SetField("currentProjectFile", kpr)
        ' Turning on both On items already writes Room.kpr; it is deleted afterwards so that only
        ' exit can bring it back.
        MenuItem("OnToolStripMenuItem").PerformClick()
        MenuItem("OnToolStripMenuItem1").PerformClick()
        Assert.True(File.Exists(kpr))
        File.Delete(kpr)
        Try
            MenuItem("exitToolStripMenuItem").PerformClick()
        Finally
            ' Both options are switched off again even if exit throws.
            Invoke("OffToolStripMenuItem_Click", Nothing, Nothing)
            Invoke("OffToolStripMenuItem1_Click", Nothing, Nothing)
        End Try
        ' Exit's confirmation is its only message, and the timer answers it OK.
        Assert.Equal({"Are you sure you want to exit?"}, messages)
        Assert.True(File.Exists(kpr))
        Assert.True(File.Exists(Path.Combine(dir, "DockPanel.config")))
    End Sub

    <Fact>
    Public Sub HiddenPanelStaysHiddenInSavedLayout()
        Dim triggers As DockContent = Field("_triggers")
        ' The Windows menu is prepared as if it had been opened, before its Triggers item is
        ' clicked to hide the panel.
        Invoke("displayToolStripMenuItem_DropDownOpening", Nothing, Nothing)
        MenuItem("TriggersToolStripMenuItem").PerformClick()
        Assert.True(triggers.IsHidden)
        ' The layout is saved while hidden, the default layout shows the panel again, and
        ' reloading the saved layout must hide it again.
        Invoke("SavePreviewToolStripMenuItem_Click", Nothing, Nothing)
        Invoke("DefaultLayoutToolStripMenuItem_Click", Nothing, Nothing)
        Assert.False(triggers.IsHidden)
        Invoke("LoadPreviewToolStripMenuItem_Click", Nothing, Nothing)
        Assert.True(triggers.IsHidden)
    End Sub

    <Fact>
    Public Sub DamagedProjectGivesLoadFailedMessage()
        OpenExampleProject()
        Dim kpr As String = Path.Combine(dir, "Broken.kpr")
        ' These 300 bytes of i Mod 251 are not a readable project package.
        File.WriteAllBytes(kpr, Enumerable.Range(0, 300).Select(Function(i) CByte(i Mod 251)).ToArray())
        Invoke("LoadProject", kpr)
        Assert.Equal({"Configuration load failed"}, messages)
        Assert.Null(Field("_activeMasterController"))
    End Sub
End Class
