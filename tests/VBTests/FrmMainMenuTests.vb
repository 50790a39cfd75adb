Imports System.Reflection
Imports MeldeRel

''' <summary>
''' frmMain's menus, clicked on the program's own frmMain (its default instance, which the old
''' dialogs read too); the windows they open are answered as a user would.
''' </summary>
<Collection("MeldeRel")>
Public Class FrmMainMenuTests
    ''' <summary>
    ''' This resolves to the same example folder that the other test classes use.
    ''' </summary>
    Private Shared ReadOnly Example As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../../004_MeldeRel/example"))

    Public Sub New()
        ' The file dialogs start here; an earlier test may have removed the current directory, and a
        ' crowded one (the temp folder) is more than Mono's file list can draw.
        Directory.SetCurrentDirectory(Example)
    End Sub

    ''' <summary>
    ''' My.MyProject.Forms is not public, so it is reached by reflection. Setting its frmMain
    ''' property to Nothing drops the default instance, and the next read of the property creates a
    ''' new one.
    ''' </summary>
    Private Shared Function DefaultFrmMain() As frmMain
        Dim forms As Object = GetType(frmMain).Assembly.GetType("MeldeRel.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        ' A fresh one: earlier tests' code may have made and used it.
        forms.GetType().GetProperty("frmMain").SetValue(forms, Nothing)
        Return forms.GetType().GetProperty("frmMain").GetValue(forms)
    End Function

    ''' <summary>A designer control of a form, by its field name.</summary>
    Private Shared Function Ctl(form As Object, name As String) As Object
        ' Both public and non-public properties are searched, because a dialog's controls may be
        ' declared either way.
        Return form.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(form)
    End Function

    ''' <summary>
    ''' This walks the tree depth first, with each control before its children, so nested buttons
    ''' and combo boxes are found too.
    ''' </summary>
    Private Shared Function Descendants(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    ''' <summary>
    ''' The first button whose text matches is clicked. If none matches, First throws, and Answering
    ''' records the message and closes the window.
    ''' </summary>
    Private Shared Sub Press(dlg As Form, text As String)
        Descendants(dlg).OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Sub

    ''' <summary>Types a file name into a file dialog and confirms it; an Open dialog goes to the file's folder first.</summary>
    Private Shared Function ChooseFile(file As String, button As String) As Action(Of Form)
        Return Sub(dlg)
                   ' The file-name field is taken to be the first combo box the user can type
                   ' into, so drop-down-only lists are skipped.
                   Dim name = Descendants(dlg).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList)
                   ' For Open, the folder is entered and confirmed first, then the file name. For
                   ' example, dir/room.cfg becomes two steps: dir, then room.cfg. For Save, the
                   ' full path is entered once.
                   For Each part In If(button = "Open", {Path.GetDirectoryName(file), Path.GetFileName(file)}, {file})
                       name.Text = part
                       Press(dlg, button)
                   Next
               End Sub
    End Function

    ''' <summary>Runs the job, answering the modal windows it opens in turn; any other one is closed and fails the test.</summary>
    Private Shared Sub Answering(job As Action, ParamArray answers As Action(Of Form)())
        ' Answers are used in the order the windows appear, not matched by window type.
        Dim queue As New Queue(Of Action(Of Form))(answers)
        ' Forms already open before the job starts count as seen, so the caller's own windows are
        ' never answered or closed.
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim unexpected As New List(Of String)
        ' Disposing the timer when the job returns stops it, so it cannot touch windows that later
        ' tests open.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       ' Only the newest unseen modal window is taken on each
                                       ' tick. A second window waits for a later tick, at most
                                       ' about 100 ms.
                                       Dim dlg = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f))
                                       If dlg Is Nothing Then Return
                                       seen.Add(dlg)
                                       If queue.Count = 0 Then
                                           ' An extra window is recorded with its title, the text
                                           ' of all its controls and, for message dialogs, the
                                           ' private msgbox_text. On other forms that field is
                                           ' missing, so CStr of Nothing adds an empty string.
                                           unexpected.Add(dlg.Text & ": " & String.Join(" ", Descendants(dlg).Select(Function(c) c.Text)) & CStr(dlg.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(dlg)))
                                           dlg.Close()
                                       Else
                                           ' Run after this tick, so the timer also answers the windows the answer opens.
                                           Dim answer = queue.Dequeue()
                                           ' The answer runs after the tick returns, so a modal
                                           ' window it opens runs its own loop while the timer
                                           ' keeps ticking.
                                           dlg.BeginInvoke(New Action(Sub()
                                                                          Try
                                                                              answer(dlg)
                                                                          Catch ex As Exception
                                                                              ' Failed assertions inside an answer land here too.
                                                                              ' Closing the window lets the job return instead of
                                                                              ' waiting forever.
                                                                              unexpected.Add(ex.Message)
                                                                              dlg.Close()
                                                                          End Try
                                                                      End Sub))
                                       End If
                                   End Sub
            timer.Start()
            job()
        End Using
        ' Together these fail on any unexpected window or error, and on any answer left unused,
        ' which means an expected window never opened.
        Assert.Empty(unexpected)
        Assert.Empty(queue)
    End Sub

    ''' <summary>Answers ConnectDeviceDlg: Ethernet (UDP) to the stand-in on this machine.</summary>
    Private Shared Function ConnectOn(port As Integer) As Action(Of Form)
        ' The address and port are set before OK, because the dialog reads them when OK is
        ' pressed.
        Return Sub(d)
                   CType(Ctl(d, "rbnEthernet"), RadioButton).Checked = True
                   CType(Ctl(d, "iptxtAddress"), ipTextbox.ipTextBox).IPaddress = "127.0.0.1"
                   CType(Ctl(d, "portTxt"), TextBox).Text = port.ToString()
                   Press(d, "OK")
               End Sub
    End Function

    ''' <summary>
    ''' PerformClick on the menu item runs its Click handler synchronously, inside the job that
    ''' Answering runs.
    ''' </summary>
    Private Shared Sub Click(form As frmMain, item As String)
        CType(Ctl(form, item), ToolStripItem).PerformClick()
    End Sub

    <Fact>
    Public Sub ConfigurationIsSavedClearedAndLoadedAgain()
        Dim form As frmMain = DefaultFrmMain()
        ' A random folder under the temp path keeps tests from sharing files. It is removed in
        ' Finally.
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim file As String = Path.Combine(dir, "room.cfg")
        Try
            form.mainDirectory = dir
            form.ActiveMasterController = New MasterController(New ControlDevice(Path.Combine(Example, "Devices", "SV-551.xml")), 1)
            ' Save, New and Load run in that order, so the load can only succeed from the file the
            ' save wrote. New is confirmed with OK and empties the active master.
            Answering(Sub() Click(form, "SaveToolStripMenuItem"), ChooseFile(file, "Save"))
            Answering(Sub() Click(form, "NewConfigToolStripMenuItem"), Sub(d) Press(d, "OK"))
            Assert.Null(form.ActiveMasterController)
            Answering(Sub() Click(form, "LoadToolStripMenuItem"), ChooseFile(file, "Open"))
            Assert.Equal("SV-551", form.ActiveMasterController.ControlDevice.Model)
            Assert.NotEmpty(form.ActiveMasterController.Triggers.Triggers)
            ' The triggers list box is rebuilt from the loaded master, so its count must equal the
            ' master's trigger count.
            Assert.Equal(form.ActiveMasterController.Triggers.Triggers.Count, CType(Ctl(form, "LBConfiguredTriggers"), ListBox).Items.Count)
        Finally
            ' The form is disposed so that the test's own default instance does not outlive it.
            form.Dispose()
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub FirmwareIsUploadedFromTheLoadFWMenu()
        ' The connect dialog below is pointed at 6161, the second of the unit's three numbers.
        Dim unit As New Device.Unit(6160, 6161, 6162)
        ' The dialog always logs in, with the program's admin password (set by a secured connect or a password change).
        unit.state("PASS ADMIN") = GeneralComm.AdminPass
        Dim form As frmMain = DefaultFrmMain()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim file As String = Path.Combine(dir, "SV-551_v2.kfw")
        ' The firmware file is 250 bytes. Because i stays below 251, the Mod leaves every value
        ' unchanged, giving bytes 0 through 249.
        IO.File.WriteAllBytes(file, Enumerable.Range(0, 250).Select(Function(i) CByte(i Mod 251)).ToArray())
        ' The same answer is used twice: once for the menu's connect and again for the connect
        ' window that the firmware dialog opens.
        Dim connect As Action(Of Form) = ConnectOn(6161)
        Try
            Answering(Sub() Click(form, "ConnectToolStripMenuItem1"), connect)
            Answering(Sub() Click(form, "LoadFWToolStripMenuItem"),
                      Sub(d)
                          ' The names are handled in order: list boxes get their first entry
                          ' selected and buttons are clicked. The connect, file, Yes and success
                          ' windows that open meanwhile take the later queued answers in turn.
                          For Each name In {"btnConnect", "lstOptionalDevices", "btnSet", "btnStart", "Button1"}
                              If name.StartsWith("lst") Then CType(Ctl(d, name), ListBox).SelectedIndex = 0 Else CType(Ctl(d, name), Button).PerformClick()
                          Next
                      End Sub,
                      connect, ChooseFile(file, "Open"), Sub(d) Press(d, "Yes"),
                      Sub(d)
                          ' The result text is held in the message dialog's private msgbox_text
                          ' field, not in a visible control.
                          Assert.Contains("successfully", CStr(d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)))
                          Press(d, "OK")
                      End Sub)
        Finally
            form.Dispose()
            ' The unit is stopped in Finally even when an assertion failed.
            unit.Stop()
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub DeviceIsConnectedConfiguredAndDisconnected()
        Dim unit As New Device.Unit(6150, 6151, 6152)
        Dim form As frmMain = DefaultFrmMain()
        ' Only the path is made here; the folder is created further down, which is why Finally
        ' checks that it exists.
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Try
            ' At the program's start no local UDP endpoint is set; an exchange must still succeed.
            CommSocket.GetInstance().UdpLocalEndPoint = Nothing
            ' The ping uses the unit's second number, 6151, which is also the port of the later
            ' connect.
            Assert.True(CommSocket.GetInstance().CommPingDevice(New ConnectionDetails(GeneralComm.CommunicationMethods.Ethernet_UDP, "127.0.0.1", 6151, 0)))
            ' A blank port is refused with a message; the dialog stays open for Cancel.
            Answering(Sub() Click(form, "ConnectToolStripMenuItem1"),
                      Sub(d)
                          CType(Ctl(d, "rbnEthernet"), RadioButton).Checked = True
                          CType(Ctl(d, "iptxtAddress"), ipTextbox.ipTextBox).IPaddress = "127.0.0.1"
                          ' An empty port makes OK open the "Invalid port" message, which the
                          ' second queued answer checks. Cancel is pressed only after that message
                          ' has closed and OK has returned.
                          CType(Ctl(d, "portTxt"), TextBox).Text = ""
                          Press(d, "OK")
                          Press(d, "Cancel")
                      End Sub,
                      Sub(d)
                          Assert.Equal("Invalid port", CStr(d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)))
                          Press(d, "OK")
                      End Sub)
            ' A cancelled connect must leave the form disconnected before the real connect is
            ' tried.
            Assert.False(form.IsDeviceConnected())
            Answering(Sub() Click(form, "ConnectToolStripMenuItem1"), ConnectOn(6151))
            Assert.True(form.IsDeviceConnected())

            Answering(Sub() Click(form, "SetMACToolStripMenuItem"),
                      Sub(d)
                          CType(Ctl(d, "txtInput"), TextBox).Text = "00-1D-56-00-00-2A"
                          Press(d, "OK")
                      End Sub)
            ' The MAC text reaches the unit's NTMC value unchanged.
            Assert.Equal("00-1D-56-00-00-2A", unit.state("NTMC"))

            form.mainDirectory = dir
            ' The GL folder path is written with backslashes, as the program builds it.
            form.GLTelvilorFilesFolder = dir & "\GL\TelvilorFiles\"
            form.ActiveMasterController = New MasterController(New ControlDevice(Example & "\Devices\SV-551.xml"), 1)
            ' The Devices subfolder must exist before the configuration is assigned.
            Directory.CreateDirectory(dir & "/Devices")
            ' Assigning opens two windows in turn, and each is answered with OK.
            Answering(Sub() Click(form, "AssignConfigurationToolStripMenuItem"), Sub(d) Press(d, "OK"), Sub(d) Press(d, "OK"))
            Assert.Contains("main.ksc", unit.files.Keys)
            Answering(Sub() Click(form, "SendingGLWebPageToDeviceToolStripMenuItem"), Sub(d) Press(d, "OK"))
            ' The bytes the unit received must equal the copy under dir's GL/WebAccess folder.
            Assert.Equal(IO.File.ReadAllBytes(dir & "/GL/WebAccess/addIcon.png"), unit.files("addIcon.png"))
            Dim conf As String = Text.Encoding.ASCII.GetString(unit.files("TelvilorConf.ini"))
            ' The page is sent a second time. The ini file must come out unchanged and keep a
            ' single Master_Settings:1 section, so a repeat send adds nothing.
            Answering(Sub() Click(form, "SendingGLWebPageToDeviceToolStripMenuItem"), Sub(d) Press(d, "OK"))
            Assert.Equal(conf, Text.Encoding.ASCII.GetString(unit.files("TelvilorConf.ini")))
            Assert.Single(Text.RegularExpressions.Regex.Matches(conf, "\[Master_Settings:1\]"))

            ' Disconnect opens no window, so it is clicked without Answering.
            Click(form, "DisconnectToolStripMenuItem1")
            Assert.False(form.IsDeviceConnected())
        Finally
            form.Dispose()
            unit.Stop()
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub GeneralSettingsAreReadAndSentToTheDevice()
        Dim unit As New Device.Unit(6170, 6171, 6172)
        Dim form As frmMain = DefaultFrmMain()
        ' The general settings tab stays hidden in the program, so its buttons' events are raised directly.
        Dim raise = Sub(button As String) GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctl(form, button), {EventArgs.Empty})
        Try
            form.ActiveMasterController = New MasterController(New ControlDevice(Path.Combine(Example, "Devices", "SV-551.xml")), 1)
            ' The master is also made the active control module, as the connect handler expects.
            form.ActiveControlModule = form.ActiveMasterController
            Answering(Sub() raise("btnConnect"), ConnectOn(6171))
            ' The connect fills txtName from the unit, so "Room-1" here is read from the unit, not
            ' the file.
            Assert.Equal("Room-1", CType(Ctl(form, "txtName"), TextBox).Text)

            CType(Ctl(form, "txtName"), TextBox).Text = "Hall"
            CType(Ctl(form, "ipboxGateway"), ipTextbox.ipTextBox).IPaddress = "127.0.0.254"
            CType(Ctl(form, "txtPINCode"), TextBox).Text = "1234"
            CType(Ctl(form, "txtAdminPass"), TextBox).Text = "4444"
            Answering(Sub() raise("BtnSetDeviceDetails"), Sub(d) Press(d, "OK"))
            Assert.Equal({"Hall", "127.0.0.254", "4444"}, {unit.state("NAME"), unit.state("NTGT"), unit.state("PASS ADMIN")})
            ' Worked example: PIN 1234 is written to the unit's ini file as LOCK-KEY = 1,2,3,4,
            ' one digit per key.
            Assert.Contains("LOCK-KEY = 1,2,3,4", Text.Encoding.ASCII.GetString(unit.files("knetSet.ini")))
        Finally
            form.Dispose()
            unit.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub SiteManagerFindsTheUnit()
        ' The test host reads no App.config: discovery is pointed at this machine, as MeldeRel.exe.config does.
        CType(GetType(CommSocket).Assembly.GetType("MeldeRel.My.MySettings").GetProperty("Default").GetValue(Nothing), System.Configuration.ApplicationSettingsBase)("DiscoveryAddress") = "127.0.0.1"
        Dim unit As New Device.Unit(5220, 50000, 5222)
        Dim form As frmMain = DefaultFrmMain()
        Try
            Answering(Sub() Click(form, "SiteManagerToolStripMenuItem"),
                      Sub(d)
                          ' Load's tree refresh lets queued messages through, so this answer can run before Load's
                          ' discovery: Refresh discovers again and returns when it is done.
                          CType(Ctl(d, "btnRefresh"), Button).PerformClick()
                          Dim tree As TreeView = CType(Ctl(d, "SiteTreeView"), TreeView)
                          ' The first child of the first root is the discovered unit. Its text
                          ' shows the name and the address, and the MAC is shown dot-separated.
                          tree.SelectedNode = tree.Nodes(0).Nodes(0)
                          Assert.Equal("Room-1 [127.0.0.1]", tree.SelectedNode.Text)
                          Assert.Equal("00.1D.56.00.00.01", CType(Ctl(d, "txtDeviceMAC"), TextBox).Text)
                          Press(d, "Cancel")
                      End Sub)
        Finally
            form.Dispose()
            unit.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub DriversAreImportedAndEdited()
        Dim form As frmMain = DefaultFrmMain()
        Dim library As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".xml")
        Try
            Answering(Sub() Click(form, "ImportForeignDriversToolStripMenuItem"),
                      Sub(d)
                          ' The import button opens the file dialog, which the second queued
                          ' answer fills while this answer is still running. The list is checked
                          ' only after that dialog has closed.
                          CType(Ctl(d, "btnImportForeignDrivers"), Button).PerformClick()
                          Assert.Contains(CType(Ctl(d, "lstForeignDrivers"), ListBox).Items.Cast(Of Object)(), Function(x) x.ToString().Contains("Example - Screen SC-2 - 1.0 : Serial(2)"))
                          Press(d, "Close")
                      End Sub,
                      ChooseFile(Path.Combine(Example, "Foreign", "Screen-SC-2.txt"), "Open"))

            ' The driver library is pointed at a temp file, so saving from the manager writes
            ' there.
            form.defaultDriversFileName = library
            Answering(Sub() Click(form, "ManageDriversToolStripMenuItem"),
                      Sub(d)
                          CType(Ctl(d, "btnNewVendor"), Button).PerformClick()
                          ' New Vendor opens the name input, which the second answer fills with
                          ' "Acme". OK then saves the library.
                          CType(Ctl(d, "btnOK"), Button).PerformClick()
                      End Sub,
                      Sub(d)
                          CType(Ctl(d, "txtInput"), TextBox).Text = "Acme"
                          Press(d, "OK")
                      End Sub)
            ' Reloading from the file shows that the vendor was saved to disk, not only kept in
            ' memory.
            Assert.True(Drivers.Load(library))
            Assert.Contains(Drivers.GetInstance().GetVendors(), Function(v) v.Name = "Acme")
        Finally
            form.Dispose()
            IO.File.Delete(library)
        End Try
    End Sub
End Class
