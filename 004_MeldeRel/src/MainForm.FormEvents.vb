' Runs the main window's lifecycle. On load it resolves the working directory, initializes
' encryption, settings and configuration, and on older Windows optionally checks the registry for
' a USB driver. It then restores window geometry, creates data folders, builds the dock layout and
' opens a project passed on the command line. On closing it asks for confirmation, saves the dock
' layout, saves the project if auto-save is on, and disconnects; once closed it writes window
' state to the settings file. The auto-save timer and the On menu item both save through the
' project save menu handler. After a device write finishes, the update control's callback
' reconnects in the background and re-enables the device menus.
Imports KComm
Imports KMain.KStyle
Imports KMain.KControls
Imports KComm.Connections
Imports System.IO
Imports KComm.Parameters
Imports KComm.Packets
Imports KComm.ResponsePackets
Imports KMain.WaitForm
Imports MeldeRel.Globals
Imports KMain
Imports DriverManager
Imports KMain.KForms
Imports System.Threading
Imports System.ComponentModel
Imports kUpload
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits KMain.KForms.KFormBaseNoCorners

#Region " Private Members "

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Order matters here: settings must be loaded before AutoSaveTimer, the USB message flag and
    ''' the window geometry read them. The working directory must be set before the data folders and
    ''' the dock layout file are resolved under it.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Clean main tool strip
        For Each item As ToolStripItem In kToolStrip1.Items
            ' Only KToolStripButton items are reset to the normal color and enabled; other tool
            ' strip items keep their state.
            If TypeOf item Is KToolStripButton Then
                Dim btn As KToolStripButton = CType(item, KToolStripButton)
                btn.ActualColor = K_STYE_BUTTON_NORMAL
                item.Enabled = True
            End If
        Next

        Me.KUpdateCtl.Visible = False

        mainDirectory = GetWorkingDirectory()

        ' For an empty stored directory, SetDefaultWorkingDirectory is tried first, and the dialog
        ' appears only if that fails. If the dialog is cancelled, an error is shown and End
        ' terminates the process at once.
        If String.IsNullOrEmpty(mainDirectory) Then
            'Then open a dialog for this.                  
            If Not WorkingDirectoryDlg.SetDefaultWorkingDirectory(mainDirectory) Then
                WorkingDirectoryDlg.lblTitle.Text = "Set working directory"
                If WorkingDirectoryDlg.ShowDialog() = DialogResult.Cancel Then
                    ErrorDialog.ShowDialog(Me, "Working directory is not set, application must terminate.", True)
                    End
                End If
            End If
        Else
            ' A stored directory that no longer exists on disk gets the same dialog and the same
            ' termination on cancel, with a different title.
            If Not Directory.Exists(mainDirectory) Then
                WorkingDirectoryDlg.lblTitle.Text = "Working directory doesn't exist"
                If WorkingDirectoryDlg.ShowDialog() = DialogResult.Cancel Then
                    ErrorDialog.ShowDialog(Me, "Working directory is not set, application must terminate.", True)
                    End
                End If

            End If

        End If

        ' The directory is read again instead of reusing mainDirectory, so whatever the dialogs
        ' stored is the value that gets applied.
        SetMainDirectory(GetWorkingDirectory())
        'refresh
        My.Application.DoEvents()

        'Init the Encryption.
        Encryption.Init()

        'Load the default settings. (which is found in the application directory)
        Settings.LoadDefault(defaultSettingsFileName)

        'Init the configuration
        currentConfig = New Configuration()

        AutoSaveTimer.Enabled = Settings.GetInstance().application._autoSave

        'Show message box of the Usb driver.           
        ShowUsbDriverMsg = Settings.GetInstance().application._showUsbDriverMsg

        Dim usbDriverFrom As New DriverManager.UsbDriverMsg
        ' The driver check runs only when the OS major version is below 6 and the saved setting
        ' still asks for the message.
        If Environment.OSVersion.Version.Major < 6 Then
            If ShowUsbDriverMsg Then
                Dim isExistUsb As Boolean = False
                Const dev_class As String = "{4D36E978-E325-11CE-BFC1-08002BE10318}"
                ' The class key is opened read-only; if it is missing, the driver message is shown
                ' straight away without searching.
                Dim rk As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\ControlSet001\Control\Class\" + dev_class, False)
                If Not rk Is Nothing Then
                    Dim subKeyNames As String() = rk.GetSubKeyNames()
                    Dim i As Integer
                    For i = 0 To subKeyNames.Length - 1
                        ' Each subkey's DriverDesc is compared with a fixed description. A missing
                        ' value or a read error falls into the empty Catch and the search
                        ' continues, and Finally closes the subkey in every case.
                        Dim key As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\ControlSet001\Control\Class\" + dev_class + "\" + subKeyNames(i))
                        If Not key Is Nothing Then
                            Try
                                Dim driverDesc As String = key.GetValue("DriverDesc")
                                If driverDesc.Contains("Telvilor Electronics Ltd. USB-COM Device") Then
                                    isExistUsb = True
                                    Exit For
                                End If
                            Catch
                            Finally
                                key.Close()
                            End Try
                        End If
                        If isExistUsb Then
                            Exit For
                        End If
                    Next
                    rk.Close()
                    If Not isExistUsb Then
                        ' Once the dialog closes, the flag is re-read from
                        ' Globals.ShowUsbDriverMsg, so it takes whatever value that global holds
                        ' at that point.
                        usbDriverFrom.ShowDialog()
                        ShowUsbDriverMsg = Globals.ShowUsbDriverMsg
                        rk.Close()
                    Else
                        rk.Close()
                    End If
                Else
                    usbDriverFrom.ShowDialog()
                    ShowUsbDriverMsg = Globals.ShowUsbDriverMsg
                End If
            End If
        End If


        'Load the application settings.
        If Settings.GetInstance().window._state = FormWindowState.Maximized Then
            ' Any saved state other than Maximized, including Minimized, is restored as Normal.
            MyBase.WindowState = FormWindowState.Maximized
        Else
            MyBase.WindowState = FormWindowState.Normal
        End If

        MyBase.Location = Settings.GetInstance().window._location
        MyBase.Size = Settings.GetInstance().window._size

        Dim dataFolder As String = GetWorkingDirectory()
        ' GLTelvilorFilesFolder and GLFolder end with a backslash, but WebAccessFolderPath does
        ' not. Code that appends names to these paths must allow for that.
        GLTelvilorFilesFolder = dataFolder + "\GL\TelvilorFiles\"
        GLTelvilorConfPath = dataFolder + "\GL\TelvilorFiles\TelvilorConf.ini"
        WebAccessFolderPath = dataFolder + "\GL\WebAccess"
        GLFolder = dataFolder + "\GL\"
        'Create dir if not exists
        If Not IO.Directory.Exists(dataFolder + "\GL\TelvilorFiles") Then
            ' CreateDirectory also creates missing intermediate folders, so GL and
            ' GL\TelvilorFiles are made in one call.
            IO.Directory.CreateDirectory(dataFolder + "\GL\TelvilorFiles")
        End If

        If Not IO.Directory.Exists(dataFolder + "\Devices") Then
            IO.Directory.CreateDirectory(mainDirectory + "\Devices")
        End If

        EmptyWebAccessDir()

        'Docking 
        '---------------
        DockerPanelsPopulate()
        InitializePanelDocker()

        ' A saved DockPanel.config in the working directory takes priority; otherwise
        ' LoadPanelDocker builds the default layout. Layout is suspended during the XML load so
        ' that panels are not laid out over and over.
        Dim configFile As String = Path.Combine(GetWorkingDirectory(), "DockPanel.config")

        If (File.Exists(configFile)) Then
            DockPanel1.SuspendLayout(True)
            DockPanel1.LoadFromXml(configFile, m_deserializeDockContent)
            DockPanel1.ResumeLayout(True, True)
        Else
            LoadPanelDocker()
        End If


        '---------------
        PopulateMenuRecentProjects()

        ' for open with prj
        Dim args = Environment.GetCommandLineArgs
        ' args(0) is the executable path, so a file opened with the application arrives as
        ' args(1). Only an exact ".kpr" extension is loaded (the comparison is case-sensitive);
        ' any other file is ignored.
        If args IsNot Nothing AndAlso args.Length > 1 Then
            Dim filePath = args(1)
            Select Case IO.Path.GetExtension(filePath)
                Case ".kpr"
                    LoadProject(filePath)
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Cancelling the confirmation keeps the form open and skips all saving. Otherwise the dock
    ''' layout is saved only when the SaveLayoutOnExit user setting is true.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Message on exit.
        If (MessageDialog.ShowDialog(Me, "Are you sure you want to exit?", True) = Windows.Forms.DialogResult.Cancel) Then
            e.Cancel = True
        Else

            Dim configFile As String = Path.Combine(GetWorkingDirectory(), "DockPanel.config")
            Dim isSavePanelLayout As Boolean = My.Settings.Item("SaveLayoutOnExit")
            If isSavePanelLayout Then
                DockPanel1.SaveAsXml(configFile)
            End If

            'Check if AutoSave project is checked
            If Settings.GetInstance().application._autoSave Then
                ' The save menu handler is called directly with Nothing arguments, the same way
                ' the timer and the On menu item call it.
                SaveProjectToolStripMenuItem1_Click(Nothing, Nothing)
            End If

            If Not (currentConnection Is Nothing) AndAlso currentConnection.isConnected() Then
                currentConnection.Disconnect()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Window state, location and size are written here and read back by MainForm_Load on the next
    ''' start.
    ''' </summary>
    Private Sub MainForm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Save the application settings.
        Settings.GetInstance().window._state = Me.WindowState
        Settings.GetInstance().window._location = MyBase.Location
        Settings.GetInstance().window._size = MyBase.Size

        Settings.Save(defaultSettingsFileName)
    End Sub

    ''' <summary>
    ''' Runs after the form is first displayed, so these notices appear over the main window. A null
    ''' vendor list and an empty one are both treated as having no drivers.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'Check if there are drivers
        If (Drivers.GetInstance().GetVendors() Is Nothing OrElse Drivers.GetInstance().GetVendors().Count = 0) Then
            Dim NoDriversDlg As New NoDriversNoticeDlg()
            NoDriversDlg.ShowDialog()
        End If

        'If there are no xml's -> show the no xmls dialog
        Dim devicesFileList As List(Of String) = GetDevicesFileList(mainDirectory)
        If devicesFileList.Count = 0 Then
            ' Uses the default My.Forms instance, whereas NoDriversNoticeDlg is created new each
            ' time.
            Dim noXmlsDlg As NoXmlsNoticeDlg = My.Forms.NoXmlsNoticeDlg
            noXmlsDlg.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Fixed margins apply: for a 1000x800 form the dock panel becomes 970x680. The update control
    ''' and the progress bar each keep their right edge 10 pixels inside the form's width.
    ''' </summary>
    Private Sub MainForm_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        'Change size and location of dock panel
        DockPanel1.Width = Me.Width - 30
        DockPanel1.Height = Me.Height - 120
        Me.KUpdateCtl.Location = New Point((Me.Width - Me.KUpdateCtl.Width) - 10, Me.KUpdateCtl.Location.Y)
        Me.progressBar1.Location = New Point((Me.Width - Me.progressBar1.Width) - 10, Me.progressBar1.Location.Y)
    End Sub


    ''' <summary>
    ''' The check marks are rebuilt from the setting each time the menu opens, so they match the
    ''' setting even if it was changed elsewhere.
    ''' </summary>
    Private Sub AutoSaveToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles AutoSaveToolStripMenuItem.DropDownOpening
        OnToolStripMenuItem1.Checked = False
        OffToolStripMenuItem1.Checked = False
        If Settings.GetInstance().application._autoSave Then
            OnToolStripMenuItem1.Checked = True
        Else
            OffToolStripMenuItem1.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Disabling the timer during the save restarts its interval once the save returns, so the next
    ''' auto-save comes a full interval after this one finishes.
    ''' </summary>
    Private Sub AutoSaveTimer_Tick(sender As Object, e As EventArgs) Handles AutoSaveTimer.Tick
        AutoSaveTimer.Enabled = False
        Me.SaveProjectToolStripMenuItem1_Click(Nothing, Nothing)
        AutoSaveTimer.Enabled = True
    End Sub

    Private Sub OnToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles OnToolStripMenuItem1.Click
        Settings.GetInstance().application._autoSave = True
        AutoSaveTimer.Enabled = True
        ' Turning auto-save on also saves immediately, while turning it off only stops the timer.
        Me.SaveProjectToolStripMenuItem1_Click(Nothing, Nothing)
    End Sub

    Private Sub OffToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles OffToolStripMenuItem1.Click
        Settings.GetInstance().application._autoSave = False
        AutoSaveTimer.Enabled = False
    End Sub

    Private Sub lblStatus_DoubleClick(sender As Object, e As EventArgs) Handles lblStatus.DoubleClick
        ' The flag is never cleared in this code, so after one double-click on lblStatus, every
        ' later double-click on lblConnection calls SetHiddenPropertiesToVisible.
        _isDblClick = True
    End Sub

    Private Sub lblConnection_DoubleClick(sender As Object, e As EventArgs) Handles lblConnection.DoubleClick

        If _isDblClick Then
            SetHiddenPropertiesToVisible()
        End If
    End Sub

#End Region

#Region " KUpdateControlDelegates "

    ''' <summary>
    ''' Events that arrive while the update control is hidden are ignored, and ERROR and FINISHED
    ''' both hide it. Those two statuses also detach this handler; RemoveHandler with a new delegate
    ''' for the same method and instance removes the matching subscription.
    ''' </summary>
    Private Sub KUpdateCtlEventHasOcurred(ByVal status As KUpdateControlBasic.EVENT_STATUS, ByVal message As String)
        If Not Me.KUpdateCtl.Visible Then
            Return
        End If

        Select Case (status)
            Case KUpdateControlBasic.EVENT_STATUS.ERROR
                'Write failed.
                Me.KUpdateCtl.Visible = False
                RemoveHandler KUpdateCtl.e_eventHasOcurred, New KUpdateControlBasic.eventHasOcurredHandler(AddressOf KUpdateCtlEventHasOcurred)
                ErrorDialog.ShowDialog(Me, "Write configuration process failed." & vbCr & "Error details :" & vbCr & message, True)

            Case KUpdateControlBasic.EVENT_STATUS.FINISHED
                'Write succeeded.
                Me.KUpdateCtl.Visible = False
                RemoveHandler KUpdateCtl.e_eventHasOcurred, New KUpdateControlBasic.eventHasOcurredHandler(AddressOf KUpdateCtlEventHasOcurred)
                Me.KUpdateCtl.IsResetNoWait = False
                ' On success the connect menu handler reconnects first. A wait panel sized to the
                ' sync button is then shown at the right edge while a BackgroundWorker retries the
                ' connection after the device restarts.
                Me.connectToolStripMenuItem_Click(Nothing, Nothing)
                pnlWaitReset.Width = Me.KToolStripButtonSync.Width + 10
                pnlWaitReset.Left = Me.Width - pnlWaitReset.Width
                pnlWaitReset.Visible = True
                Me.Cursor = Cursors.WaitCursor

                Dim bgw = New BackgroundWorker()
                Dim connectSucceed = False
                AddHandler bgw.DoWork, Sub()
                                           ' DoWork runs on a worker thread and only sets
                                           ' connectSucceed. All UI changes are left to
                                           ' RunWorkerCompleted, which runs on the UI thread
                                           ' because the worker is started from it.
                                           connectSucceed = ConnectionMethods.TryConnectAfterRestart(currentConnection)
                                       End Sub
                AddHandler bgw.RunWorkerCompleted, Sub()
                                                       Me.Cursor = Cursors.Default
                                                       pnlWaitReset.Visible = False
                                                       ' VB precedence reads this as (not USB AndAlso not
                                                       ' Serial) Or secure, so a plain USB or Serial
                                                       ' connection only shows Ready. Any other type, or
                                                       ' any secure connection, goes through Reconnect, and
                                                       ' the general settings are repopulated when
                                                       ' Reconnect returns False.
                                                       If (currentConnection.getConnectionParams().connection_type <> CONNECTION_TYPE.USB AndAlso currentConnection.getConnectionParams().connection_type <> CONNECTION_TYPE.Serial) Or currentConnection.isSecure() Then
                                                           If Not Reconnect() Then
                                                               _deviceSettings.PopulateGeneralSettings(_activeMasterController, _projectNavigator.ActiveControlModule, currentConnection)
                                                           End If
                                                       Else
                                                           lblConnection.Text = "Ready"
                                                       End If

                                                       ' The message reports only the outcome of the
                                                       ' restart retry, not the result of Reconnect.
                                                       If connectSucceed Then
                                                           MessageDialog.ShowDialog(Me, "Writing configuration process and restarting the device was successful", False)
                                                       Else
                                                           MessageDialog.ShowDialog(Me, "Writing configuration process was successful" & Environment.NewLine & "Cannot reconnect after restart" & Environment.NewLine & "Try physical reset", False)
                                                       End If
                                                   End Sub
                bgw.RunWorkerAsync()
        End Select

        ' Runs for every status that gets past the visibility check, not just ERROR and FINISHED,
        ' and it runs before the background worker completes. Read configuration is enabled only
        ' for USB connections; the other device menus are enabled for any connected connection.
        Me.Enabled = True
        If Not (currentConnection Is Nothing) AndAlso currentConnection.isConnected() Then
            If currentConnection.getConnectionParams().connection_type = CONNECTION_TYPE.USB Then
                ReadConfigurationToolStripMenuItem.Enabled = True
            End If
            WriteConfigurationToolStripMenuItem.Enabled = True
            ClearConfigurationToolStripMenuItem.Enabled = True
            LoadFileToDeviceToolStripMenuItem.Enabled = True
            firmwareUpgradeToolStripMenuItem.Enabled = True
            SettingsToolStripMenuItem.Enabled = True
        End If
    End Sub

#End Region
End Class
