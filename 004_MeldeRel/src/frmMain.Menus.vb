' Keeps one configuration active and drives the device from frmMain's menus. SetConfiguration is
' the single point that swaps in a configuration, so New, Load and Read configuration all end
' there. It sets currentConfig, the active master and control module, the remembered file name and
' the title, and it rebuilds the trigger list. Device commands first pass EnsureConnected. They
' then talk to the device through SendDeviceCommand and SendFilesToDevice over CommSocket's
' connection; only the special macros open a link of their own. The debug items flip flags such as
' FormatEnabelFlag and IsScriptSavingFlag, which the write and web-page handlers read when they
' run.
Imports System.IO
Imports System.Text

''' <summary>
''' frmMain's menus and timer: configurations and projects (load, save, new), the device over
''' frmMain's connection (connect, disconnect, write and read the configuration, factory settings,
''' MAC, web pages, special macros, firmware), the old driver and tool dialogs, and the debug
''' switches.
''' </summary>
Partial Public Class frmMain

#Region "File menu"

    Private Sub NewConfigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewConfigToolStripMenuItem.Click
        ' The question is asked only when a configuration is active; with none, a new one is
        ' created at once.
        If ActiveMasterController IsNot Nothing AndAlso MsgBox("This will discard the active configuration." & vbCrLf & "Are you sure?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
            Return
        End If
        ' The empty file name leaves the title without a file part and makes the next Save propose
        ' no name.
        SetConfiguration(New Configuration(), String.Empty)
    End Sub

    Private Sub LoadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog()
        ofd.Filter = "Telvilor K-Config Configuration Files (*.cfg)|*.cfg"
        ofd.InitialDirectory = mainDirectory
        If ofd.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        ' Configuration.Load fills this object in place, and only a successful load replaces the
        ' active configuration; a failed one leaves it and the title as they were.
        Dim config As New Configuration()
        ' Configuration.Load tells the user itself why a file could not be read.
        If Configuration.Load(config, ofd.FileName) Then SetConfiguration(config, ofd.FileName)
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If ActiveMasterController Is Nothing Then Return
        Dim sfd As New SaveFileDialog()
        sfd.Filter = "Telvilor K-Config Configuration Files (*.cfg)|*.cfg"
        sfd.InitialDirectory = mainDirectory
        ' Proposes the name of the file last loaded or saved; after New that name is empty, so the
        ' dialog starts without one.
        sfd.FileName = Path.GetFileName(defaultLoadConfigFileName)
        If sfd.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        SaveConfiguration(sfd.FileName)
        ' Remembered so the next Save proposes the same file.
        defaultLoadConfigFileName = sfd.FileName
    End Sub

    ''' <summary>
    ''' Saves the project as MainForm does: the configuration and the commands tree in a new temp
    ''' folder, zipped into the chosen .kpr.
    ''' </summary>
    Private Sub SaveProjectFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveProjectFileToolStripMenuItem.Click
        If ActiveMasterController Is Nothing Then Return
        Dim sfd As New SaveFileDialog()
        sfd.Filter = "Telvilor K-Config Project Files (*.kpr)|*.kpr"
        sfd.InitialDirectory = mainDirectory
        ' With no project saved or read yet, a fixed default name is offered.
        sfd.FileName = If(String.IsNullOrEmpty(currentProjectFile), "TelvilorProject1.kpr", Path.GetFileName(currentProjectFile))
        If sfd.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        ' The chosen path without its extension: "C:\Sites\Hall.kpr" gives "C:\Sites\Hall". Its
        ' last part names the .cfg inside the archive, and the archive is written back as folder &
        ' ".kpr".
        Dim folder As String = sfd.FileName.Substring(0, sfd.FileName.LastIndexOf("."))
        ' A fresh random folder under the temp path, so files of an earlier save cannot end up in
        ' this archive.
        Dim scratch As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(scratch)
        SaveConfiguration(scratch & "\" & Path.GetFileName(folder) & ".cfg")
        ' A missing or unreadable driversTree.xml is ignored, and the project is then zipped
        ' without it.
        Try
            File.Copy(mainDirectory & "\driversTree.xml", scratch & "\driversTree.xml")
        Catch ex As Exception
        End Try
        SimpleUnzip.ZipDirectory(scratch, folder & ".kpr")
        ' The scratch folder is only a staging area, so failing to delete it does not fail the
        ' save.
        Try
            Directory.Delete(scratch, True)
        Catch ex As Exception
        End Try
        ' Later project saves propose this name, and the web-page handler passes it to
        ' GeneratingWebFiles.
        currentProjectFile = folder & ".kpr"
        Me.Text = "Telvilor K-Config - " & Path.GetFileName(folder)
    End Sub

    Private Sub ManageDriversToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManageDriversToolStripMenuItem.Click
        ManageDriversDlg.ShowDialog(Me)
    End Sub

    Private Sub SetWorkingDirectoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetWorkingDirectoryToolStripMenuItem.Click
        Dim dlg As New WorkingDirectoryDlg()
        ' The dialog starts at the current directory; an empty answer or a cancel keeps it.
        dlg.workingDirectory = mainDirectory
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso Not String.IsNullOrEmpty(dlg.workingDirectory) Then
            mainDirectory = dlg.workingDirectory
            ' The trailing backslash lets other code append file names directly, as
            ' txtLogoPath_TextChanged does with the default logo.
            GLTelvilorFilesFolder = mainDirectory & "\GL\TelvilorFiles\"
            defaultDriversFileName = mainDirectory & "\" & defaultDriversFile
            ' CreateDirectory also creates missing parents and does nothing when the folder
            ' exists.
            Directory.CreateDirectory(GLTelvilorFilesFolder)
            Drivers.SetDefaultDriverFileName(defaultDriversFileName)
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Makes config the one frmMain works on; its master is the active controller.
    ''' </summary>
    Private Sub SetConfiguration(ByVal config As Configuration, ByVal fileName As String)
        currentConfig = config
        ' The master is both the active controller and the active control module, so views of a
        ' module start at the master.
        ActiveMasterController = config.master
        ActiveControlModule = config.master
        defaultLoadConfigFileName = fileName
        ' Runs after ActiveMasterController is set, because the list is rebuilt from the active
        ' master's triggers; AddTrigger relies on the same.
        InitConfiguredTriggers()
        ' A file such as "C:\Sites\Hall.cfg" adds " - Hall" to the title; an empty name adds
        ' nothing.
        Me.Text = "Telvilor K-Config" & If(String.IsNullOrEmpty(fileName), "", " - " & Path.GetFileNameWithoutExtension(fileName))
    End Sub

    Private Sub SaveConfiguration(ByVal fileName As String)
        ' The saved file is built from the active master alone, carried by a fresh Configuration,
        ' not from currentConfig.
        Dim conf As New Configuration()
        conf.master = ActiveMasterController
        Configuration.Save(conf, fileName, False)
    End Sub

#End Region

#Region "Device menu"

    ''' <summary>
    ''' Opening the menu shows which device commands the connection and configuration allow.
    ''' </summary>
    Private Sub DeviceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeviceToolStripMenuItem.Click
        ' Evaluated each time the menu is clicked, so the items follow the connection as it is at
        ' that moment.
        DisconnectToolStripMenuItem1.Enabled = IsDeviceConnected()
        ReadConfigurationToolStripMenuItem.Enabled = IsDeviceConnected()
        AssignConfigurationToolStripMenuItem.Enabled = ActiveMasterController IsNot Nothing
    End Sub

    Private Sub DisconnectToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem1.Click
        DisconnectDevice()
    End Sub

    ''' <summary>
    ''' Writes the configuration's script files to the device (after a format when that is
    ''' enabled) and restarts it.
    ''' </summary>
    Private Sub AssignConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssignConfigurationToolStripMenuItem.Click, BtnWriteConfiguration.Click
        If ActiveMasterController Is Nothing Then
            MsgBox("First create a configuration")
            Return
        End If
        ' EnsureConnected may open the Connect dialog; a cancelled or failed connect ends the
        ' write here, before any warning.
        If Not EnsureConnected() Then Return
        If MsgBox("Warning!" & vbNewLine & "You are about to write a new configuration to the device." & vbNewLine &
                  "This process will restart your device. Are you sure?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Return
        ' When formatting is enabled it runs before any file goes out. A reply without "OK" stops
        ' the write with nothing sent, and that includes the empty reply of a failed exchange.
        If FormatEnabelFlag AndAlso Not SendDeviceCommand("#FORMAT").Contains("OK") Then
            MsgBox("Write configuration process failed: failed to format device", MsgBoxStyle.Critical)
            Return
        End If
        Directory.CreateDirectory(GLTelvilorFilesFolder)
        Dim ksc As New KScript(ActiveMasterController, GLTelvilorFilesFolder, IsScriptSavingFlag)
        ' The port definition files come first, and GetTelvilorConfforGL is read after
        ' ProducePortDefIniFile, the same order the web-page handler uses.
        Dim files As New List(Of String)(ksc.ProducePortDefIniFile())
        TelvilorConfForGL = ksc.GetTelvilorConfforGL()
        files.Add(ksc.ProduceMainKscFile())
        ' The scheduler file is built with mainDirectory and is sent last.
        files.Add(ksc.ProduceSchedulerIniFile(mainDirectory))
        ' SendFilesToDevice stops at the first failed file and reports it. The reset and the
        ' success message come only when every file went out.
        If SendFilesToDevice(files) Then
            SendDeviceCommand("#RESET")
            MsgBox("Writing configuration process was successful")
        End If
    End Sub

    ''' <summary>
    ''' Downloads the project file the device holds and opens its configuration.
    ''' </summary>
    Private Sub ReadConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadConfigurationToolStripMenuItem.Click
        If Not EnsureConnected() Then Return
        ProgressBar1.Visible = True
        ProgressBar1.Value = 0
        ' The progress bar is passed in so the download can report on it; an empty file name means
        ' nothing was read, and the handler stops.
        Dim fileName As String = ConnectionMethods.ReadConfiguration(Nothing, currentConn.IP, mainDirectory, GLTelvilorFilesFolder, ProgressBar1)
        ProgressBar1.Visible = False
        If String.IsNullOrEmpty(fileName) Then Return
        ' The archive is unpacked into a fixed folder under mainDirectory, which is deleted once
        ' the configuration is taken from it.
        Dim folder As String = mainDirectory & "\TelvilorTempFolder"
        SimpleUnzip.UnzipDirectory(fileName, folder)
        Dim config As New Configuration()
        ' SetConfiguration runs for each .cfg that loads, so with several files the title and
        ' defaultLoadConfigFileName end on the last one.
        For Each cfg As String In Directory.GetFiles(folder, "*.cfg")
            If Configuration.Load(config, cfg) Then SetConfiguration(config, cfg)
        Next
        Try
            Directory.Delete(folder, True)
        Catch ex As Exception
        End Try
        ' The downloaded archive becomes the current project, so the next project save proposes
        ' its name.
        currentProjectFile = fileName
    End Sub

    Private Sub LoadFWToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFWToolStripMenuItem.Click
        LoadFirmwareUpgrade.ShowDialog(Me)
    End Sub

    Private Sub FactorySettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FactorySettingsToolStripMenuItem.Click
        ' The factory settings dialog opens only once a device is connected.
        If EnsureConnected() Then AdvancedDeviceDetailsDlg.ShowDialog(Me)
    End Sub

    Private Sub SetMACToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetMACToolStripMenuItem.Click
        If Not EnsureConnected() Then Return
        Dim mac As String = txtMAC.Text
        ' Prefilled with the MAC shown. The 17 passed matches the length of the example form: six
        ' pairs of digits plus five dashes.
        If GenericInputBox.ShowDialog("Set MAC", "MAC address (e.g. 00-1D-56-00-00-01)", mac, 17, mac) <> Windows.Forms.DialogResult.OK Then Return
        ' The text is sent as typed after the command word, for example "#FCT-MAC
        ' 00-1D-56-00-00-01".
        Dim reply As String = SendDeviceCommand("#FCT-MAC " & mac)
        ' txtMAC changes only when the reply contains "OK"; otherwise the device's reply is shown
        ' in the error.
        If reply.Contains("OK") Then
            txtMAC.Text = mac
        Else
            MsgBox("Failed to set the MAC " & reply, MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Generates the configuration's web access files and loads them to the device.
    ''' </summary>
    Private Sub SendingGLWebPageToDeviceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendingGLWebPageToDeviceToolStripMenuItem.Click
        If ActiveMasterController Is Nothing OrElse Not EnsureConnected() Then Return
        Dim ksc As New KScript(ActiveMasterController, GLTelvilorFilesFolder, IsScriptSavingFlag)
        ' The returned file list is not sent here; the call runs so that GetTelvilorConfforGL
        ' follows it, as in the write handler.
        ksc.ProducePortDefIniFile()
        TelvilorConfForGL = ksc.GetTelvilorConfforGL()
        ' Created on first use and then kept, so later runs pass the same builder.
        If KnetSetFile Is Nothing Then KnetSetFile = New StringBuilder()
        Dim files As New List(Of String)
        ' Files are sent only when generation succeeded, and the message appears only when all of
        ' them were sent.
        If ConnectionMethods.GeneratingWebFiles(KnetSetFile, TelvilorConfForGL, ActiveMasterController, mainDirectory, currentProjectFile, files) AndAlso SendFilesToDevice(files) Then
            MsgBox("Web pages were sent to the device")
        End If
    End Sub

    ''' <summary>
    ''' Sends the startup, schedule and inactivity macros through KMacro, on a link to the device
    ''' frmMain is connected to.
    ''' </summary>
    Private Sub SendingSpecialMacoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendingSpecialMacoToolStripMenuItem.Click
        If ActiveMasterController Is Nothing OrElse Not EnsureConnected() Then Return
        ' A link separate from CommSocket's connection, built from currentConn's settings and
        ' closed again in Finally.
        Dim link As KComm.Connections.Connection
        If currentConn.ProtocolType = GeneralComm.CommunicationMethods.Ethernet_UDP Then
            link = New KComm.Connections.ConnectionUDP()
            link.addConnectionParams(New KComm.Parameters.ConnectionParamsUDP With {.ipAddress = System.Net.IPAddress.Parse(currentConn.IP), .port = currentConn.Port})
        Else
            link = New KComm.Connections.ConnectionSerial()
            ' The stored port number becomes a port name, so 3 gives "COM3".
            link.addConnectionParams(New KComm.Parameters.ConnectionParamSerial With {.Port = "COM" & currentConn.SerialPort})
        End If
        Try
            link.Connect()
            ' KMacro gets the link, the drivers, the master, the progress bar and the validation
            ' settings; its Boolean result picks the message.
            If New KMacro(link, Drivers.GetInstance(), ActiveMasterController, ProgressBar1, WriteMacroScriptErrorMessage, WriteMacroScriptValidationFlag).SendSpecialMacros() Then
                MsgBox("Special macros were sent to the device")
            Else
                MsgBox("Sending special macros failed", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox("Sending special macros failed: " & ex.Message, MsgBoxStyle.Critical)
        Finally
            ' The link is closed and the progress bar hidden whether sending succeeded, failed or
            ' threw.
            link.Disconnect()
            ProgressBar1.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Offers the Connect dialog when no device is connected; True once one is.
    ''' </summary>
    Private Function EnsureConnected() As Boolean
        ' The Connect handler is called directly with no sender. The state is checked again
        ' afterwards because the dialog may have been cancelled.
        If Not IsDeviceConnected() Then ConnectToolStripMenuItem1_Click(Nothing, Nothing)
        Return IsDeviceConnected()
    End Function

    ''' <summary>
    ''' Sends one command line to the connected device; its reply, or "" when none came.
    ''' </summary>
    Private Function SendDeviceCommand(ByVal command As String) As String
        Dim reply As Byte() = Nothing
        ' The command goes out as ASCII ending in a carriage return. A count of zero or less, or
        ' no reply buffer, gives "", which callers treat as a reply without "OK".
        If CommSocket.GetInstance().CommunicateWithConnectedDevice(Encoding.ASCII.GetBytes(command & vbCr), reply) <= 0 OrElse reply Is Nothing Then Return ""
        Return Encoding.ASCII.GetString(reply)
    End Function

    Private Function SendFilesToDevice(ByVal files As List(Of String)) As Boolean
        For Each f As String In files
            ' Only the file name goes to the device, so "C:\Work\port.ini" is sent as "port.ini".
            Dim name As String = Path.GetFileName(f.Replace("\"c, "/"c))
            ' A listed file that does not exist is skipped and counts as sent. Each other file
            ' goes whole, with "READY" passed along, and a False result stops the loop and fails
            ' the whole send.
            If File.Exists(f) AndAlso Not SendingFileToDevice({name}, File.ReadAllBytes(f), "READY") Then
                MsgBox("Failed to send " & name & " to the device", MsgBoxStyle.Critical)
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Reads what the serial port received since the last tick, as LoadFirmwareUpgrade does while
    ''' a handler waits for a reply.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Returns at once without an open port or with no pending bytes, so ticks cost little
        ' while nothing arrives.
        If CommSocket._serialPort Is Nothing OrElse Not CommSocket._serialPort.IsOpen OrElse CommSocket._serialPort.BytesToRead = 0 Then Return
        ' The buffer is sized to what is pending at this moment; bytes that arrive after this are
        ' read on a later tick.
        Dim buf(CommSocket._serialPort.BytesToRead - 1) As Byte
        CommSocket._serialPort.Read(buf, 0, buf.Length)
        ' These three are what a waiting handler watches. Each chunk pushes the deadline 30
        ' seconds ahead and replaces StringResult instead of appending to it.
        flag = True
        TimeOut = Now.AddSeconds(30)
        StringResult = Encoding.ASCII.GetString(buf)
    End Sub

#End Region

#Region "Tools, debug and help"

    Private Sub AddDescriptionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddDescriptionToolStripMenuItem.Click
        Dim tn As TreeNode = tvSiteByLocation.SelectedNode
        ' Works only on a tree node whose Tag is a ProjectTreeItem; any other node is ignored.
        If tn Is Nothing OrElse Not TypeOf tn.Tag Is ProjectTreeItem Then Return
        Dim module_ As ControlModule = CType(tn.Tag, ProjectTreeItem).ControlModule
        Dim description As String = module_.Description
        ' An empty answer keeps the old description, so a description cannot be cleared this way.
        If GenericInputBox.ShowDialog("Add Description", "Description", description, 0, description) = Windows.Forms.DialogResult.OK AndAlso Not String.IsNullOrEmpty(description) Then
            module_.Description = description
        End If
    End Sub

    Private Sub DriversTreeViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriversTreeViewToolStripMenuItem.Click
        Dim dlg As New DriversTreeDlg()
        dlg.ShowDialog(New DriverTreeNode("", "", ""), True, DriversTreeDlg.DriverLevels.Driver, True, True, True)
    End Sub

    Private Sub FormatConverterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormatConverterToolStripMenuItem.Click
        FormatConverterFrm.Show()
    End Sub

    Private Sub UpgradeAppletToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpgradeAppletToolStripMenuItem.Click
        LoadFWUpgrade.ShowDialog(Me)
    End Sub

    Private Sub ImportForeignDriversToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportForeignDriversToolStripMenuItem.Click
        ImportForeignDriversDlg.ShowDialog(Me)
    End Sub

    Private Sub SiteManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SiteManagerToolStripMenuItem.Click
        SiteManagerDlg.ShowDialog(Me)
    End Sub

    Private Sub SaveScriptFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveScriptFilesToolStripMenuItem.Click
        ' The check mark follows the flag, and KScript receives the flag when the write and
        ' web-page handlers build their files.
        IsScriptSavingFlag = Not IsScriptSavingFlag
        SaveScriptFilesToolStripMenuItem.Checked = IsScriptSavingFlag
    End Sub

    ''' <summary>
    ''' Ignores the minimum firmware versions: a version compared with Nothing always passes.
    ''' </summary>
    Private Sub ResetSWVersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetSWVersionToolStripMenuItem.Click
        MinFwVerForStandAloneConfiguration = Nothing
        MinFwVerForWebPagesFeatureAndAnalogAudioFeature = Nothing
    End Sub

    Private Sub SetVersionLimitationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetVersionLimitationToolStripMenuItem.Click
        ' Prefilled with the current stand-alone minimum, or empty when none is set.
        Dim text As String = If(MinFwVerForStandAloneConfiguration Is Nothing, "", MinFwVerForStandAloneConfiguration.ToString())
        Dim minimum As Version = Nothing
        ' Text that Version.TryParse rejects, such as "abc" or a lone "5", leaves both minimums
        ' unchanged. "2.1.5" sets both to 2.1.5.
        If GenericInputBox.ShowDialog("Set version limitation", "Minimum firmware version", text, 0, text) = Windows.Forms.DialogResult.OK AndAlso Version.TryParse(text, minimum) Then
            MinFwVerForStandAloneConfiguration = minimum
            MinFwVerForWebPagesFeatureAndAnalogAudioFeature = minimum
        End If
    End Sub

    Private Sub DisabelFormatCommandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisabelFormatCommandToolStripMenuItem.Click
        ' Read by the write handler: while it is off, no "#FORMAT" is sent before the files.
        FormatEnabelFlag = False
    End Sub

    Private Sub EnabelFormatCommandToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnabelFormatCommandToolStripMenuItem.Click
        FormatEnabelFlag = True
    End Sub

    Private Sub EnabeldToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnabeldToolStripMenuItem.Click
        ' Mirrors the item's check state into the shared Globals setting.
        Globals.ENABLED_ADVANCED_FEATURES = EnabeldToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' The response format menu: the chosen format is checked and kept in displayResponseAs.
    ''' </summary>
    Private Sub HexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HexToolStripMenuItem.Click, DecimalToolStripMenuItem.Click, StringToolStripMenuItem.Click
        ' One handler serves all three items, and the sender picks the format.
        If sender Is HexToolStripMenuItem Then
            displayResponseAs = BytesDisplayFormats.BYTES_DISPLAY_HEX
        ElseIf sender Is DecimalToolStripMenuItem Then
            displayResponseAs = BytesDisplayFormats.BYTES_DISPLAY_DECIMAL
        Else
            displayResponseAs = BytesDisplayFormats.BYTES_DISPLAY_STRING
        End If
        ' Exactly one item ends up checked, so the three act as a radio group.
        HexToolStripMenuItem.Checked = sender Is HexToolStripMenuItem
        DecimalToolStripMenuItem.Checked = sender Is DecimalToolStripMenuItem
        StringToolStripMenuItem.Checked = sender Is StringToolStripMenuItem
    End Sub

    ''' <summary>
    ''' The menu's read-only title passes the focus on to the first format.
    ''' </summary>
    Private Sub DisplayResponseAsToolStripMenuItem_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayResponseAsToolStripMenuItem.GotFocus
        HexToolStripMenuItem.Select()
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        ' Opens the vendor's update page with the system's default handler for web addresses.
        Process.Start("http://www.vendor.example/software/software.asp?i=144")
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim dlg As New KMain.About
        dlg.ShowDialog(Me)
    End Sub

#End Region

End Class
