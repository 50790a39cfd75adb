Imports System.Net
Imports System.Reflection
Imports KComm.Connections
Imports KComm.Parameters
Imports MeldeRel

''' <summary>
''' MeldeRel's device jobs over loopback against the device stand-in, through ConnectionMethods,
''' DeviceDetail, KMacro, DeviceSettings and the upload control as MainForm calls them. Message
''' dialogs the jobs show are answered with OK and their texts checked.
''' </summary>
<Collection("MeldeRel")>
Public Class DeviceJobsTests
    ''' <summary>
    ''' Every test's device descriptions resolve under this folder, found by climbing five levels
    ''' from the test output directory. Master uses it when no other directory is given, and the
    ''' KScript sync test copies its whole tree to a scratch folder.
    ''' </summary>
    Private Shared ReadOnly Example As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../../../004_MeldeRel/example"))

    Private Shared Function Connect(port As Integer) As Connection
        Dim c As New ConnectionTCP()
        c.addConnectionParams(New ConnectionParamsTCP With {.ipAddress = IPAddress.Loopback, .port = port, .connection_type = CONNECTION_TYPE.TCP})
        c.Connect()
        Return c
    End Function

    ''' <summary>ConnectionMethods is a Friend module: called by name.</summary>
    Private Shared Function CM(name As String, ParamArray args() As Object) As Object
        ' GetMethod finds only public members, and Invoke gets Nothing as its target because
        ' module members are shared. A wrong name makes Invoke fail on Nothing, and exceptions
        ' from the job arrive wrapped in TargetInvocationException. The Object result is passed
        ' straight to Assert.True and Assert.Equal, which relies on implicit narrowing under
        ' Option Strict Off.
        Return GetType(MainForm).Assembly.GetType("MeldeRel.ConnectionMethods").GetMethod(name).Invoke(Nothing, args)
    End Function

    Private Shared Function Master(model As String, Optional dir As String = Nothing) As MasterController
        ' InitPorts runs before the controller is returned, so every caller gets a controller with
        ' its ports already set up.
        Dim m As New MasterController(New ControlDevice(Globals.GetDevicePath(If(dir, Example), model)), 1)
        m.InitPorts()
        Return m
    End Function

    ''' <summary>Runs a job, answering each message dialog it shows with OK; returns their texts.</summary>
    ''' <summary>Uploads the file to KNET ID 1 through kUpload's update control, as the program does; the message of the first event it reports, Nothing when none comes in time.</summary>
    Private Shared Function Upload(conn As Connection, file As String, seconds As Integer) As String
        ' The control is never placed on a form.
        Dim ctl As New kUpload.KUpdateControlBasic()
        Dim why As String = Nothing
        ' Only the first reported message is kept, because later events find why already set.
        ' Upload returns that first message and ignores any that follow.
        AddHandler ctl.e_eventHasOcurred, Sub(st, msg) If why Is Nothing Then why = msg
        ' CreateControl gives the control its handle explicitly, since it is never shown.
        ctl.CreateControl()
        ctl.initControl(True)
        ctl.KnetIDEnabled = True
        ctl.KnetID = 1
        ctl.SetFile(file)
        ctl.SetConnection(conn)
        ctl.initUpload()
        ' The loop pumps the message loop so the control's events can be raised on this thread. On
        ' timeout Nothing is returned, and the caller's comparison with "Upload Finished" then
        ' fails.
        Dim until = Now.AddSeconds(seconds)
        While why Is Nothing AndAlso Now < until
            Application.DoEvents()
        End While
        Return why
    End Function

    ''' <summary>
    ''' Runs a job, answering each message dialog it shows with OK; returns their texts in the order
    ''' they were seen.
    ''' </summary>
    Private Shared Function Answering(job As Action) As List(Of String)
        Dim texts As New List(Of String)
        ' This is a Windows Forms timer, so it ticks only while messages are pumped on this
        ' thread, for instance inside a modal dialog's own loop. That is how it reaches dialogs
        ' the job is blocked on.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       ' ToList takes a snapshot before any dialog is closed.
                                       ' Setting DialogResult on a modal form ends its ShowDialog,
                                       ' which can change OpenForms while it is being enumerated.
                                       For Each dlg In Application.OpenForms.OfType(Of KMain.MessageDialog)().ToList()
                                           texts.Add(dlg.MessageText)
                                           dlg.DialogResult = DialogResult.OK
                                       Next
                                   End Sub
            timer.Start()
            ' The Using block disposes the timer once the job returns, so no tick fires after the
            ' texts are handed back.
            job()
        End Using
        Return texts
    End Function

    <Fact>
    Public Sub ConnectReadsTheUnitAndChecksItsModel()
        ' The Finally block stops the unit a second time, after the stop inside the test body.
        Dim unit As New Device.Unit(6150, 6151, 6152)
        Try
            Dim conn = Connect(6150)
            Dim detail = DeviceDetail.GetDeviceDetails(conn, 1, ControlDevice.DeviceProtocol.KScript)
            Assert.Equal("SV-551", detail.model)
            Assert.Equal("127.0.0.1", detail.ip)
            Assert.Equal("Room-1", detail.name)
            Assert.Equal("5000", detail.port)
            ' Only the model the unit reports, SV-551, is expected to pass the check; any other
            ' model, such as RC-63, is expected to fail.
            Assert.True(CM("CheckModelForKnetIDSet", conn, "SV-551"))
            Assert.False(CM("CheckModelForKnetIDSet", conn, "RC-63"))
            unit.Stop()
            ' With the unit stopped, a detail request yields Nothing rather than an exception.
            Assert.Null(DeviceDetail.GetDeviceDetails(conn, 1, ControlDevice.DeviceProtocol.KScript))
        Finally
            unit.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ClearConfigurationFormatsAndReconnectsAfterRestart()
        Dim unit As New Device.Unit(6133, 6134, 6135)
        Try
            ' The unit starts with one file, so the emptiness check after formatting shows that
            ' files were actually removed.
            unit.files("old.ksc") = {1}
            Dim conn = Connect(6133)
            Assert.True(CM("DeviceFormat", conn))
            Assert.Empty(unit.files)
            Assert.True(CM("RestartDevice", conn, True))
            Assert.True(CM("TryConnectAfterRestart", conn))
            unit.state("SECUR") = "ON"
            conn.Connect()
            Assert.False(CM("DeviceFormat", conn))
        Finally
            unit.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub LoadFileToDeviceUploadsThroughTheUpdateControl()
        Dim unit As New Device.Unit(6136, 6137, 6138)
        Dim file As String = Path.Combine(Path.GetTempPath(), "knetSet.ini")
        IO.File.WriteAllText(file, "[KID:1]")
        Try
            Assert.Equal("Upload Finished", Upload(Connect(6136), file, 20))
            Assert.Equal("[KID:1]", Text.Encoding.ASCII.GetString(unit.files("knetSet.ini")))
        Finally
            unit.Stop()
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub SetRC3TBUMapsTheSwitchButtons()
        Dim unit As New Device.Unit(6139, 6140, 6141)
        Try
            Dim conn = Connect(6139)
            ' The expected texts and state map the three arguments to buttons 1 to 3. 1 is stored
            ' as "2" and 0 as "1", while -1 sends nothing and shows no message for button 2.
            Dim texts = Answering(Sub() CM("SetRC3TBU", conn, 1, -1, 0))
            Assert.Equal({"Button 1 set successfully", "Button 3 set successfully"}, texts)
            Assert.Equal("2", unit.state("MAP-BTN 1"))
            Assert.Equal("1", unit.state("MAP-BTN 3"))
        Finally
            unit.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub ReadConfigurationDownloadsTheProjectTheUnitHolds()
        ' ReadConfiguration asks the unit's address on port 80: the stand-in serves HTTP there.
        Dim unit As Device.Unit = Nothing
        ' The assertion sits before the Try, so when port 80 is taken the Finally block never
        ' calls Stop on an unset unit.
        Dim taken = Record.Exception(Sub() unit = New Device.Unit(6142, 6143, 80))
        Assert.True(taken Is Nothing, "This test needs port 80 on 127.0.0.1 for the stand-in's HTTP server: " & taken?.Message)
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(dir, "room"))
        Try
            IO.File.WriteAllText(Path.Combine(dir, "room", "room.cfg"), "cfg")
            SimpleUnzip.ZipDirectory(Path.Combine(dir, "room"), Path.Combine(dir, "room.kpr"))
            Dim bar As New ProgressBar()
            Dim texts = Answering(Sub() Assert.Equal("", CM("ReadConfiguration", Nothing, "127.0.0.1", dir, dir & "\GL\TelvilorFiles\", bar)))
            Assert.Equal("Failed on reading configuration file from device : file corrupted or no file is loaded.", texts.Last())

            ' The bytes the unit holds come from the file SaveProjectKPR writes, so the later
            ' comparison checks that the download matches them byte for byte.
            unit.projectFile = IO.File.ReadAllBytes(CM("SaveProjectKPR", dir, Path.Combine(dir, "room.kpr")))
            ' As MainForm reads it: the address the master keeps from the unit.
            Dim m = Master("SV-551")
            m.MasterIP = "127.0.0.1"
            Dim read As String = Nothing
            Assert.Empty(Answering(Sub() read = CM("ReadConfiguration", Nothing, m.MasterIP, dir, dir & "\GL\TelvilorFiles\", bar)))
            ' The paths are joined with backslashes, matching the form of the path the job
            ' returns.
            Assert.Equal(dir & "\Temp\room.kpr", read)
            Assert.Equal(unit.projectFile, IO.File.ReadAllBytes(read))
            Assert.Equal("cfg", IO.File.ReadAllText(Path.Combine(dir, "Temp", "room.cfg")))
        Finally
            unit.Stop()
            Directory.Delete(dir, True)
        End Try
    End Sub
    <Fact>
    Public Sub SyncKScriptMasterSendsThePackageOfTheProject()
        Dim unit As New Device.Unit(6153, 6154, 6155)
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Try
            For Each f In Directory.GetFiles(Example, "*", SearchOption.AllDirectories)
                ' Cutting the Example prefix off each file keeps its relative path under dir.
                ' CreateDirectory does nothing for folders that already exist.
                Directory.CreateDirectory(Path.GetDirectoryName(dir & f.Substring(Example.Length)))
                IO.File.Copy(f, dir & f.Substring(Example.Length))
            Next
            Directory.CreateDirectory(Path.Combine(dir, "GL", "TelvilorFiles"))
            Directory.CreateDirectory(Path.Combine(dir, "room"))
            IO.File.WriteAllText(Path.Combine(dir, "room", "room.cfg"), "cfg")
            SimpleUnzip.ZipDirectory(Path.Combine(dir, "room"), Path.Combine(dir, "room.kpr"))
            ' The package's info.xml is written to the current directory, which MainForm's load sets to the working directory.
            Directory.SetCurrentDirectory(dir)
            Dim m = Master("SV-551", dir)
            m.ControlModules.Add(New ControlModule(New ControlDevice(Globals.GetDevicePath(dir, "RC-6")), 2))
            Dim conn = Connect(6153)
            Assert.True(CM("SetKnetFunc", conn, m))
            Assert.Equal("1", unit.state("KNET-FUNC"))
            Assert.True(CM("SetTime", conn))
            Assert.True(CM("DeviceFormat", conn))
            Dim kpt As String = Nothing
            Assert.Empty(Answering(Sub() kpt = CM("CreateProjectKPT", m, dir, New Text.StringBuilder(), New Text.StringBuilder(), dir & "\room.kpr")))
            ' Building and uploading the whole package gets a much longer wait than the
            ' single-file upload.
            Assert.Equal("Upload Finished", Upload(conn, kpt, 150))
            Assert.Contains("projectFile.kpr", unit.files.Keys)
            Assert.Contains("TelvilorConf.ini", unit.files.Keys)
            Assert.Contains("index.htm", unit.files.Keys)
        Finally
            unit.Stop()
            Directory.SetCurrentDirectory(AppContext.BaseDirectory)
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub FirmwareUpgradeLoadsTheChosenUnitByItsKnetID()
        Dim unit As New Device.Unit(6173, 6174, 6175)
        Dim file As String = Path.Combine(Path.GetTempPath(), "SV_551_v2.kfw")
        ' New Byte(99) gives a 100-byte file of zeros.
        IO.File.WriteAllBytes(file, New Byte(99) {})
        Try
            ' As MainForm's Firmware Upgrade builds it: the master first at ID 1, then the modules.
            Using dlg As New kUpload.FirmwareUpdateWithKnetID(Connect(6173), New List(Of String) From {"SV-551", "2 - RC-6"}, New List(Of Integer) From {1, 2})
                ' Showing the dialog creates its child controls, which are then reached through
                ' their private fields.
                dlg.Show()
                Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
                ' Index 0 picks the first entry, SV-551, which is paired with ID 1 in the second
                ' list.
                CType(GetType(kUpload.FirmwareUpdateWithKnetID).GetField("kComboDevices", flags).GetValue(dlg), KMain.KControls.KCombo).SelectedIndex = 0
                Dim ctl = CType(GetType(kUpload.FirmwareUpdateWithKnetID).GetField("kUpdateControlBase1", flags).GetValue(dlg), kUpload.KUpdateControlBase)
                Dim done = False
                AddHandler ctl.e_eventHasOcurred, Sub(st, msg) done = True
                ' The file name is set both on the upload object and in the edit box, so the click
                ' handler sees the same file in both places.
                CType(GetType(kUpload.KUpdateControlBase).GetField("kUploadBase", flags).GetValue(ctl), KUploadBase.KUploadBase).FileName = file
                CType(GetType(kUpload.KUpdateControlBase).GetField("ed_fileName", flags).GetValue(ctl), KMain.KControls.KEdit).EditText = file
                Dim texts = Answering(Sub()
                                          ' Inside Answering, the click runs while the timer
                                          ' answers dialogs. The wait ends on the first reported
                                          ' event or after 20 seconds, and Last throws if no
                                          ' dialog appeared at all.
                                          GetType(kUpload.KUpdateControlBase).GetMethod("btn_upload_Click", flags).Invoke(ctl, {Nothing, EventArgs.Empty})
                                          Dim until = Now.AddSeconds(20)
                                          While Not done AndAlso Now < until
                                              Application.DoEvents()
                                          End While
                                      End Sub)
                Assert.Equal("Upload was finished succesfully", texts.Last())
            End Using
        Finally
            unit.Stop()
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub SyncKMacroMasterWritesTheSpecialMacros()
        Dim unit As New Device.Unit(6156, 6157, 6158)
        Try
            Dim conn = Connect(6156)
            Dim bar As New ProgressBar()
            Dim sender As New KMacro(conn, Drivers.GetInstance, Master("RC-63"), bar, "", True)
            Assert.True(sender.SendSpecialMacros())
            ' Sending the special macros is expected to leave "5" under the unit's MACRO-CFG 255,4
            ' entry.
            Assert.Equal("5", unit.state("MACRO-CFG 255,4"))
            ' A command too long for the unit fails with the text MainForm shows as the error details.
            Dim m = Master("RC-63")
            Dim trigger As New ButtonTrigger(1, "1", 1, "RC-63", ButtonTriggerType.Toggle)
            ' New Byte(600) makes a 601-byte command, which the unit is expected to refuse.
            trigger.AddAction(New PortAction With {.DriversCommandName = "Long", .DriversCommandBytes = New Byte(600) {}})
            m.Triggers.Triggers.Add(trigger)
            Dim refused As New KMacro(conn, Drivers.GetInstance, m, bar, "", True)
            Assert.False(refused.SendCommands())
            Assert.StartsWith("Commands Error", refused.WriteMacroScriptErrorMessage)
        Finally
            unit.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub DeviceSettingsSendsTheChangedName()
        Dim unit As New Device.Unit(6159, 6160, 6161)
        Try
            Dim conn = Connect(6159)
            Dim m = Master("SV-551")
            Using panel As New DeviceSettings()
                panel.CreateControl()
                panel.PopulateGeneralSettings(m, m, conn)
                Assert.Equal("Room-1", panel.CurrentDeviceDetail.name)
                Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
                ' Designer controls declared WithEvents are compiled as properties, so they are
                ' reached with GetProperty rather than GetField.
                Dim name = CType(GetType(DeviceSettings).GetProperty("txtName", flags).GetValue(panel), KMain.KControls.KEdit)
                name.EditText = "Hall"
                ' The same handler call is reused for every save below, so each later attempt
                ' reads whatever the fields hold at that moment.
                Dim save As Action = Sub() GetType(DeviceSettings).GetMethod("BtnSetDeviceDetails_Click", flags).Invoke(panel, {Nothing, EventArgs.Empty})
                ' A refused password sends nothing; once it is put right, the name edited before is still sent.
                Dim pass = CType(GetType(DeviceSettings).GetProperty("txtAdminPass", flags).GetValue(panel), KMain.KControls.KEdit)
                Dim shown As String = pass.EditText
                ' The value contains '#', which the handler rejects before sending anything, so
                ' NAME stays "Room-1".
                pass.EditText = "a#b"
                Assert.Equal({"Invalid admin password value,@ or # character is not a valid value, please try again."}, Answering(save))
                Assert.Equal("Room-1", unit.state("NAME"))
                pass.EditText = shown
                Dim texts = Answering(save)
                Assert.Equal({"Settings changed successfully."}, texts)
                Assert.Equal("Hall", unit.state("NAME"))
                ' Over UDP, where an ERR reply stops the save: a unit without DNS gets no DNS command.
                unit.state.Remove("NET-DNS 1")
                unit.state.Remove("NET-DNS 2")
                Dim udp As New ConnectionUDP()
                udp.addConnectionParams(New ConnectionParamsUDP With {.ipAddress = IPAddress.Loopback, .port = 6160, .connection_type = CONNECTION_TYPE.UDP})
                udp.Connect()
                panel.PopulateGeneralSettings(m, m, udp)
                name.EditText = "Lobby"
                Assert.Equal({"Settings changed successfully."}, Answering(save))
                Assert.Equal("Lobby", unit.state("NAME"))
                ' A new PIN alone that the unit refuses to load is not reported as saved.
                unit.state("SECUR") = "ON"
                panel.PopulateGeneralSettings(m, m, udp)
                ' Only the PIN changes here, and with SECUR ON the unit's refusal must surface as
                ' the failure text.
                CType(GetType(DeviceSettings).GetProperty("txtPINCode", flags).GetValue(panel), KMain.KControls.KEdit).EditText = "1234"
                Assert.Equal({"Saving PIN Code failed"}, Answering(save))
            End Using
        Finally
            unit.Stop()
        End Try
    End Sub
    <Fact>
    Public Sub SetKnetIDRestartsTheUnitAndReconnects()
        Dim unit As New Device.Unit(6162, 6163, 6164)
        Try
            Dim conn = Connect(6162)
            Dim parent As New Control()
            ' The Windows Forms context makes continuations resume on this thread, where the
            ' DoEvents loop below lets them run.
            Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
            Dim texts = Answering(Sub()
                                      CM("SetKnetID", 5, conn, parent)
                                      ' The wait lasts as long as the parent shows the wait cursor
                                      ' and ends when the job restores it.
                                      While parent.Cursor Is Cursors.WaitCursor
                                          Application.DoEvents()
                                      End While
                                  End Sub)
            Assert.Equal({"K-NET™ ID set successfully"}, texts)
            Assert.Equal("5", unit.state("MACH-NUM"))
        Finally
            unit.Stop()
        End Try
    End Sub
End Class
