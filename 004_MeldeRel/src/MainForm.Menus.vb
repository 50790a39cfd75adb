' Menu and toolbar handlers of the main form: saving the project as a zipped ".kpr", importing and
' exporting device XML and ".kpt" files, connecting to a device, writing, reading and clearing its
' configuration, uploading files and firmware, and showing or hiding the docked panels. Most
' device actions share currentConnection and _activeMasterController. Among these handlers, only
' the connect handler switches the UI between online and offline and enables the device-only menu
' items. Export and write call the save handler first and stop when currentProjectFile is still
' empty, so a project must be saved before it leaves the program. The connect handler toggles on
' its own menu text, and other handlers call it directly to reconnect.
Imports System.IO
Imports System.Xml

Imports KComm
Imports KComm.Connections
Imports KComm.KSocket
Imports KComm.Protocols
Imports KComm.Parameters
Imports kUpload
Imports KCommDialogs
Imports KMain
Imports Ionic.Zip
Imports System.Net.Sockets

Partial Public Class MainForm
    Inherits KMain.KForms.KFormBaseNoCorners

    ''' <summary>
    ''' Saves the active configuration and its drivers into a scratch folder, then zips that folder
    ''' next to the project file. With no master controller there is nothing to save, and a project
    ''' without a file name is routed to "save as" instead. Export and write rely on this to leave
    ''' currentProjectFile set.
    ''' </summary>
    Private Sub SaveProjectToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveProjectToolStripMenuItem1.Click, KToolStripButtonSave.Click
        If _activeMasterController Is Nothing Then
            Return
        End If
        Dim projectName = currentProjectFile
        ' If "save as" is cancelled, currentProjectFile stays empty, and callers check for that
        ' after calling this handler.
        If String.IsNullOrEmpty(projectName) Then
            SaveProjectAsToolStripMenuItem_Click(Nothing, Nothing)
            Return
        End If
        currentProjectFile = projectName
        ' Takes the file name through its dot, so appending "cfg" swaps the extension. Example:
        ' "C:\p\demo.kpr" gives "demo." and the config becomes "demo.cfg".
        Dim projectNameTmp = Path.GetFileNameWithoutExtension(projectName) & "."
        Dim zipTempPath, zipPath As String
        ' A new folder in the temp directory is used as a scratch folder. It is filled, zipped
        ' into the ".kpr", then deleted.
        Dim projectFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' The target keeps the project's folder and base name and forces the ".kpr" extension.
        ' Example: "C:\p\demo.kpr" gives "C:\p\demo.kpr", and "C:\p\demo.old" gives
        ' "C:\p\demo.kpr".
        zipPath = projectName.Substring(0, projectName.LastIndexOf(".")) & ".kpr"
        zipTempPath = projectFolder
        Directory.CreateDirectory(projectFolder)
        ' The configuration file and the drivers must both be in the folder before it is zipped,
        ' so the archive holds both.
        SaveConfiguration(projectFolder & "\" & projectNameTmp & "cfg", False)
        SaveDrivers(zipTempPath)
        SimpleUnzip.ZipDirectory(zipTempPath, zipPath)
        ' A failure to remove the scratch folder is ignored, because the archive has already been
        ' written.
        Try
            Directory.Delete(projectFolder, True)
        Catch ex As Exception

        End Try
        ' The recent-projects menu is updated only after the zip succeeded, since an exception
        ' above ends the handler before this line.
        UpdateMenuRecentProjects(projectName)
    End Sub

    Private Sub SetWorkingDirectoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetWorkingDirectoryToolStripMenuItem.Click
        ' The dialog is seeded with the current working directory. After it closes, the main
        ' directory is reapplied from GetWorkingDirectory whether or not the user changed
        ' anything.
        WorkingDirectoryDlg.workingDirectory = GetWorkingDirectory()
        WorkingDirectoryDlg.ShowDialog()
        SetMainDirectory(GetWorkingDirectory())
    End Sub

    ''' <summary>
    ''' Opens the driver tree and then the driver manager for the chosen driver, passing the current
    ''' connection in and taking the possibly replaced connection back. The connection state from
    ''' before the dialogs is recorded so it can be restored afterward.
    ''' </summary>
    Private Sub DriverManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriverManagerToolStripMenuItem.Click, KToolStripButtonDriverManager.Click
        Dim pw_connected As Boolean = False

        If (Not currentConnection Is Nothing) AndAlso currentConnection.isConnected Then
            pw_connected = True
        End If

        Dim dlg As New DriverManager.DriversTreeDlg()
        Dim DriverNode As New DriverManager.DriverTreeNode()
        ' The manager opens only when the tree dialog returns OK and a driver is selected. Because
        ' "And" evaluates both sides, GetSelectedDriver is also called when the dialog is
        ' cancelled.
        If dlg.ShowDialog(New DriverManager.DriverTreeNode("", "", ""), False, DriverManager.DriversTreeDlg.DriverLevels.Driver, True, True, True) = Windows.Forms.DialogResult.OK And Not dlg.GetSelectedDriver Is Nothing Then
            DriverNode = dlg.GetSelectedDriver()
            Dim driverDlg As New DriverManager.ManageDriversDlg
            driverDlg.SetDrivers(DriverManager.Drivers.GetInstance)
            driverDlg.setSelectedDriver(DriverNode)
            driverDlg.SetConnection(currentConnection)
            driverDlg.ShowDialog()
            currentConnection = driverDlg.GetConnection()

            ' "And" binds tighter than "AndAlso", so this reads: a connection exists, and it is
            ' connected, and none was connected before. A connection opened only inside the driver
            ' manager is closed again, which keeps the app's offline state unchanged.
            If (Not currentConnection Is Nothing) AndAlso currentConnection.isConnected And pw_connected = False Then
                currentConnection.Disconnect()
            End If
            'If the device was connected before and the connection was lost, reconnect to it.
            If pw_connected = True Then
                If (currentConnection Is Nothing) OrElse Not currentConnection.isConnected Then
                    ' Re-entering the connect handler opens the connection dialog again. This is
                    ' the same path a user takes from the menu.
                    connectToolStripMenuItem_Click(Nothing, Nothing)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Copies user-chosen device XML files into the "Devices" folder under the working directory.
    ''' Each file is handled in its own try block, so one bad file reports its error and the loop
    ''' moves on to the next file.
    ''' </summary>
    Private Sub ImportDevicesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportDevicesToolStripMenuItem.Click
        Try
            Dim dlg As New OpenFileDialog()
            dlg.Title = "Import devices xml files"
            dlg.DefaultExt = "*.xml"
            dlg.Filter = "Telvilor Device Xml Files (*.xml)|*.xml"
            dlg.InitialDirectory = Directory.GetCurrentDirectory
            dlg.Multiselect = True

            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim devicesFolder As String
                Dim devicesPath As String
                Dim deviceNewPath As String
                Dim deviceNewTmpPath As String

                devicesFolder = GetWorkingDirectory()
                devicesPath = devicesFolder & "\" & "Devices" & "\"


                For Each deviceFile In dlg.FileNames

                    Try

                        ' The ControlDevice is built before copying. If constructing it from the
                        ' file throws, the copy is skipped and that file's name appears in the
                        ' error.
                        Dim contDev = New ControlDevice(deviceFile)
                        deviceNewTmpPath = Path.GetFileName(deviceFile)
                        deviceNewPath = devicesPath & deviceNewTmpPath

                        If File.Exists(deviceNewPath) Then
                            ' Declining the replace prompt leaves the inner try, so this file is
                            ' skipped and the loop continues with the next one.
                            If MessageDialog.ShowDialog(Me, "Import Devices", "The file " & deviceNewTmpPath & " already exists in your devices folder, are you sure you want to replace it?", MessageDialog.MessageBoxButtons.OK, True) <> DialogResult.OK Then
                                Exit Try
                            Else
                                Try
                                    ' A failed delete is ignored here. File.Copy without overwrite
                                    ' then throws because the target still exists, and that error
                                    ' is reported for this file.
                                    File.Delete(deviceNewPath)
                                Catch ex As Exception

                                End Try
                                File.Copy(deviceFile, deviceNewPath)
                            End If
                        Else
                            File.Copy(deviceFile, deviceNewPath)
                        End If
                    Catch ex As Exception
                        ErrorDialog.ShowDialog(Me, "Import failed - " & deviceFile & " " & ex.Message, True)
                    End Try


                Next

            End If


        Catch ex As Exception
            ErrorDialog.ShowDialog(Me, "Import failed - " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick a virtual device from the project tree, finds its XML file under the main
    ''' directory, and copies that file to a location chosen in a save dialog.
    ''' </summary>
    Private Sub ExportDevicesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportDevicesToolStripMenuItem.Click
        Try
            Dim dlg As New NewProjectTreeItemDialog()
            dlg.title = "Select Virtual device to save"
            dlg.slaveTypes.Add(ControlDevice.DeviceSlaveType.VirtualDevice)
            dlg.mainDirectory = Me.mainDirectory
            Dim devicePath As String = String.Empty
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso Not String.IsNullOrEmpty(dlg.selectedDevice) Then
                devicePath = GetDevicePath(mainDirectory, dlg.selectedDevice)
                ' "Or" evaluates both sides, but File.Exists returns False for an empty path
                ' without throwing, so an unresolved device only produces the message.
                If String.IsNullOrEmpty(devicePath) Or Not File.Exists(devicePath) Then
                    MessageDialog.ShowDialog(Me, "Export Devices", "Cannot find the selected file.", MessageDialog.MessageBoxButtons.OK, False)
                    Exit Try
                End If

                ' The file name is taken after the last backslash and offered as the default save
                ' name. Example: "C:\w\Devices\vd.xml" gives "vd.xml".
                Dim fileName As String = devicePath.Substring(devicePath.LastIndexOf("\") + 1)
                Dim dlgSave As New SaveFileDialog()
                dlgSave.Title = "Export device xml file"
                dlgSave.DefaultExt = "*.xml"
                dlgSave.Filter = "Telvilor Device Xml Files (*.xml)|*.xml"
                dlgSave.InitialDirectory = Directory.GetCurrentDirectory
                dlgSave.FileName = fileName
                If dlgSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' If the user declines the overwrite, nothing is copied and the existing file
                    ' stays as it is.
                    If File.Exists(dlgSave.FileName) Then
                        If MessageDialog.ShowDialog(Me, "Export Devices", "The file " & fileName & " already exists, are you sure you want to replace it?", MessageDialog.MessageBoxButtons.OKCancel, False) = Windows.Forms.DialogResult.OK Then
                            Try
                                File.Delete(dlgSave.FileName)
                            Catch ex As Exception

                            End Try
                            File.Copy(devicePath, dlgSave.FileName)
                        End If
                    Else
                        File.Copy(devicePath, dlgSave.FileName)
                    End If

                End If
            End If
        Catch ex As Exception
            ErrorDialog.ShowDialog(Me, "Export failed - " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a ".kpt" configuration package from the active master, the main directory and the
    ''' current project file, then copies it to a user-chosen location.
    ''' </summary>
    Private Sub ExportConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportConfigurationToolStripMenuItem.Click
        Try
            If _activeMasterController Is Nothing Then
                MessageDialog.ShowDialog(Me, "Export Configuration", "First create a configuration", MessageDialog.MessageBoxButtons.OK, False)
                Exit Try
            End If

            ' If the file hasn't yet been saved to a file, do a "save as"
            SaveProjectToolStripMenuItem1_Click(Nothing, Nothing)

            ' Still empty here means the save-as dialog was cancelled, so there is no project file
            ' to package and the export stops quietly.
            If String.IsNullOrEmpty(currentProjectFile) Then
                Exit Try
            End If

            ' An empty return or a path that does not exist is treated as failure, and the error
            ' is shown before any save dialog opens.
            Dim filePath As String = ConnectionMethods.CreateProjectKPT(_activeMasterController, mainDirectory, KnetSetFile, TelvilorConfForGL, currentProjectFile)
            If String.IsNullOrEmpty(filePath) Or Not File.Exists(filePath) Then
                ErrorDialog.ShowDialog(Me, "Error in creating configuration file.", True)
                Exit Try
            End If

            Dim fileName As String = filePath.Substring(filePath.LastIndexOf("\") + 1)
            Dim dlg As New SaveFileDialog()
            dlg.Title = "Export Configuration Kpt File"
            dlg.DefaultExt = "*.kpt"
            dlg.Filter = "Telvilor Configuration Kpt Files (*.kpt)|*.kpt"
            dlg.InitialDirectory = Directory.GetCurrentDirectory
            dlg.FileName = fileName
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If File.Exists(dlg.FileName) Then
                    If MessageDialog.ShowDialog(Me, "Export configuration", "The file " & fileName & " already exists, are you sure you want to replace it?", MessageDialog.MessageBoxButtons.OKCancel, False) = Windows.Forms.DialogResult.OK Then
                        Try
                            ' A swallowed delete failure makes the following File.Copy throw, and
                            ' the outer catch reports it as an export failure.
                            File.Delete(dlg.FileName)
                        Catch ex As Exception

                        End Try
                        File.Copy(filePath, dlg.FileName)
                    End If
                Else
                    File.Copy(filePath, dlg.FileName)
                End If

            End If
        Catch ex As Exception
            ErrorDialog.ShowDialog(Me, "Export failed - " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Acts as a toggle driven by the menu item's text. When it contains "Disconnect", the device
    ''' is disconnected and the UI goes offline. Otherwise the connection dialog runs, and the UI
    ''' goes online only if the connected device's details match the configuration. Other handlers
    ''' call this method to reconnect after a restart or a lost connection.
    ''' </summary>
    Private Sub connectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles connectToolStripMenuItem.Click, kToolStripButtonConnect.Click
        If (connectToolStripMenuItem.Text.Contains("Disconnect")) Then
            If (Not currentConnection Is Nothing) AndAlso currentConnection.isConnected Then
                currentConnection.Disconnect()
            End If
            connectToolStripMenuItem.Text = "Connect"
            kToolStripButtonConnect.Text = "Connect"
            lblConnection.Text = "Offline"
            ' Every item that needs a live device is disabled. The settings panel is then
            ' refreshed with the now-closed connection so it stops showing live values.
            WriteConfigurationToolStripMenuItem.Enabled = False
            ReadConfigurationToolStripMenuItem.Enabled = False
            ClearConfigurationToolStripMenuItem.Enabled = False
            LoadFileToDeviceToolStripMenuItem.Enabled = False
            firmwareUpgradeToolStripMenuItem.Enabled = False
            SettingsToolStripMenuItem.Enabled = False
            _deviceSettings.PopulateGeneralSettings(_activeMasterController, _projectNavigator.ActiveControlModule, currentConnection)
        Else
            ' A master is required because its model is compared with the connected device below.
            If _activeMasterController Is Nothing Then
                MessageDialog.ShowDialog(Me, "Please select a master device first.", False)
                Return
            End If
            Dim connDlg As New ConnectionDlg()
            ' The dialog starts from the existing connection and returns the result through the
            ' same property, which may be a new connection or one that is not connected.
            connDlg.connect = currentConnection
            connDlg.enableConnectionType(True, True, True, True)
            connDlg.protocol = ProtocolName.K2000_SV_1_0
            connDlg.onlyAdminIfSecure = True
            connDlg.ShowDialog()
            currentConnection = connDlg.connect
            connDlg.ShowErrors = False
            If (Not currentConnection Is Nothing) AndAlso currentConnection.isConnected() Then
                Dim devDetail As New DeviceDetail()
                _deviceSettings.PopulateGeneralSettings(_activeMasterController, _projectNavigator.ActiveControlModule, currentConnection)
                ' For the master, the device details come from the settings panel that was just
                ' refreshed. For any other active module, they are queried directly from device ID
                ' 1 using the master's protocol.
                If TypeOf (_projectNavigator.ActiveControlModule) Is MasterController Then
                    devDetail = _deviceSettings.CurrentDeviceDetail
                Else
                    devDetail = DeviceDetail.GetDeviceDetails(currentConnection, 1, _activeMasterController.ControlDevice.Protocol, Nothing)
                End If

                If devDetail Is Nothing Then
                    MessageDialog.ShowDialog(Me, "Connection Error", "Failed retrieving device details..., Disconnecting.", MessageDialog.MessageBoxButtons.ErrorOK, False)
                    currentConnection.Disconnect()
                ElseIf Not _activeMasterController Is Nothing AndAlso Not devDetail Is Nothing AndAlso Not devDetail.model.Trim().Equals(_activeMasterController.ControlDevice.Model) Then
                    MessageDialog.ShowDialog(Me, "Setup Error", "Your Active Master Device Model in the Configuration does not match the Connected Model..., Disconnecting.", MessageDialog.MessageBoxButtons.ErrorOK, False)
                    currentConnection.Disconnect()
                Else
                    ' Only masters with Ethernet take their IP, port and time-sync support from
                    ' the device. Time sync is on unless the reported server-sync text contains
                    ' "Unsupported".
                    If Not _activeMasterController Is Nothing AndAlso _activeMasterController.ControlDevice.HasEthernet Then
                        _activeMasterController.MasterIP = devDetail.ip
                        _activeMasterController.MasterPort = devDetail.port
                        _activeMasterController.DeviceWebSettings.SyncTime = Not devDetail.serverSync.Contains("Unsupported")
                    End If
                    connectToolStripMenuItem.Text = "Disconnect"
                    kToolStripButtonConnect.Text = "Disconnect"
                    lblConnection.Text = "Online"
                    SettingsToolStripMenuItem.Enabled = True
                    WriteConfigurationToolStripMenuItem.Enabled = True
                    ClearConfigurationToolStripMenuItem.Enabled = True
                    LoadFileToDeviceToolStripMenuItem.Enabled = True
                    firmwareUpgradeToolStripMenuItem.Enabled = True
                    ' Reading a configuration back is enabled only for UDP connections. For other
                    ' connection types it stays disabled from earlier.
                    If TypeOf (currentConnection) Is ConnectionUDP Then
                        ReadConfigurationToolStripMenuItem.Enabled = True
                    End If
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds two parallel lists in which index i of both refers to the same device. The master
    ''' comes first with ID 1, followed by every module whose device is not virtual, each listed
    ''' with its own ID. The lists are passed to the firmware dialog.
    ''' </summary>
    Private Sub firmwareUpgradeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles firmwareUpgradeToolStripMenuItem.Click
        Dim modelsList As New List(Of String)
        Dim knetIDsList As New List(Of Integer)

        modelsList.Add(_activeMasterController.ControlDevice.Model)
        knetIDsList.Add(1)

        For Each ctlModule As ControlModule In _activeMasterController.ControlModules
            If ctlModule.ControlDevice.SlaveType <> ControlDevice.DeviceSlaveType.VirtualDevice Then
                modelsList.Add(ctlModule.ToString)
                knetIDsList.Add(ctlModule.ID)
            End If
        Next
        ' The protocol's major version is forced to 3 on the shared connection before the firmware
        ' dialog uses it.
        currentConnection.protocol.protocol_ver_mayor = 3

        Dim fwDlg = New FirmwareUpdateWithKnetID(currentConnection, modelsList, knetIDsList)
        fwDlg.ShowDialog()

        ' After the firmware dialog closes, the master is always disconnected, whatever the
        ' result.
        DisconnectMaster()
    End Sub

    ''' <summary>
    ''' Writes the active configuration to the connected device. It validates the setup, requires a
    ''' connection, saves the project, asks for confirmation, and then takes one of two paths
    ''' depending on the master's protocol. The Finally block restores the form, label, progress bar
    ''' and panel on every exit from the Try, including Exit Try and Exit Sub.
    ''' </summary>
    Private Sub WriteConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles WriteConfigurationToolStripMenuItem.Click, KToolStripButtonSync.Click

        EmptyWebAccessDir()

        If _activeMasterController Is Nothing Then
            MessageDialog.ShowDialog(Me, "Write Configuration", "First create a configuration", MessageDialog.MessageBoxButtons.OK, False)
            Exit Sub
        End If

        ' Checked only when web settings are enabled and a logo name is set. A named logo file
        ' that does not exist stops the write before anything is sent.
        If Not _activeMasterController.DeviceWebSettings Is Nothing AndAlso _activeMasterController.DeviceWebSettings.Enabled AndAlso Not String.IsNullOrEmpty(_activeMasterController.DeviceWebSettings.LogoFileName) AndAlso Not File.Exists(_activeMasterController.DeviceWebSettings.LogoFileName) Then
            ErrorDialog.ShowDialog("Web Settings Logo File Name doesn't exist", True)
            Exit Sub
        End If

        ' If the file hasn't yet been saved to a file, do a "save as"
        If Not IsDeviceConnectedForSync() Then
            Exit Sub
        End If
        SaveProjectToolStripMenuItem1_Click(Nothing, Nothing)

        If String.IsNullOrEmpty(currentProjectFile) Then
            Exit Sub
        End If
        ' The form is disabled before the confirmation. The cancel branch re-enables it itself,
        ' because that branch is outside the Try whose Finally would do it.
        Me.Enabled = False

        Dim binary As Byte() = Nothing
        Dim retValMsg As String
        Dim retVal As Boolean = True
        retValMsg = String.Empty

        If MessageDialog.ShowDialog(Me, "Write Configuration", "Warning!" & vbNewLine & "You are about to write a new configuration to the device." & vbNewLine & _
        "This process will restart your device. Are you sure?", MessageDialog.MessageBoxButtons.WarningOKCancel, True) = System.Windows.Forms.DialogResult.Cancel Then
            lblConnection.Text = "Ready"
            Me.Enabled = True
            Exit Sub
        End If

        Try
            ' In the KScript path, device menu items are disabled. The device then gets K-NET
            ' functionality if it lacks it, an optional time set, and a format. After that, the
            ' configuration files are sent through the upload control.
            If _activeMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KScript Then

                pnlPreparing.Left = Me.Width - pnlPreparing.Width - KToolStripButtonSync.Width - 50
                WriteConfigurationToolStripMenuItem.Enabled = False
                ReadConfigurationToolStripMenuItem.Enabled = False
                ClearConfigurationToolStripMenuItem.Enabled = False
                LoadFileToDeviceToolStripMenuItem.Enabled = False
                firmwareUpgradeToolStripMenuItem.Enabled = False
                SettingsToolStripMenuItem.Enabled = False

                If Not _activeMasterController.ControlDevice.HasKnetFunc Then
                    If Not SetKnetFunc(currentConnection, _activeMasterController) Then
                        ErrorDialog.ShowDialog(Me, "Write configuration process failed." & vbNewLine & vbNewLine & "Error details :" & vbNewLine & "Failed to set K-NET™ Functionality to device", True)
                        lblConnection.Text = "Ready"
                        Me.Enabled = True
                        Exit Try
                    End If
                End If

                If _activeMasterController.SetTimeInWriteConfiguration Then
                    ConnectionMethods.SetTime(currentConnection)
                End If

                pnlPreparing.Visible = True
                lblConnection.Text = "Formatting current device configuration..."
                Application.DoEvents()
                ' Formatting must succeed before any files are generated or sent. On failure, Exit
                ' Try skips the upload, and Finally restores the UI.
                If Not DeviceFormat(currentConnection) Then
                    ErrorDialog.ShowDialog(Me, "Write configuration process failed." & vbNewLine & vbNewLine & "Error details :" & vbNewLine & "Failed to format device", True)
                    lblConnection.Text = "Ready"
                    Me.Enabled = True
                    Exit Try
                End If

                pnlPreparing.Visible = False
                lblConnection.Text = "Generating files ..."

                ' Removing the handler before adding it keeps exactly one subscription, however
                ' many times writes or uploads have run. RemoveHandler does nothing when the
                ' handler is not attached.
                RemoveHandler KUpdateCtl.e_eventHasOcurred, AddressOf KUpdateCtlEventHasOcurred
                AddHandler KUpdateCtl.e_eventHasOcurred, AddressOf KUpdateCtlEventHasOcurred
                KUpdateCtl.IsResetNoWait = True
                SendConfigurationFiles(currentConnection, _activeMasterController, mainDirectory, KnetSetFile, TelvilorConfForGL, currentProjectFile, KUpdateCtl)


            ElseIf _activeMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KMacro Then
                Me.Enabled = False

                ' In the KMacro path, a "#" is sent before the connection check below. If the
                ' connection is not live, the path stops, and Finally still re-enables the form.
                currentConnection.Send("#")

                If (currentConnection Is Nothing) OrElse Not currentConnection.isConnected Then
                    MessageDialog.ShowDialog(Me, "Write Configuration", "Device is not connected", MessageDialog.MessageBoxButtons.OK, False)
                    Exit Sub
                End If

                progressBar1.Visible = True
                ' The progress bar is given a range of 30 steps, and the KMacro sender updates it
                ' as it works.
                progressBar1.Maximum = 30
                lblConnection.Text = "Writing configuration ...."

                SetTime(currentConnection)
                Dim macroSender As New KMacro(currentConnection, DriverManager.Drivers.getInstance, _activeMasterController, progressBar1, retValMsg, retVal)
                retVal = macroSender.SendCommands()
                ' "And" evaluates both sides, so the special macros are sent even after the
                ' commands failed, and a failure in either step leaves retVal False.
                retVal = macroSender.SendSpecialMacros() And retVal
                retValMsg = macroSender.WriteMacroScriptErrorMessage

                If Not retVal Then
                    ErrorDialog.ShowDialog(Me, "Write configuration process failed." + vbCr + vbCr + "Error details :" + vbCr + retValMsg, True)
                End If

                ' The device is restarted even after a failed write. The connect handler toggles
                ' on the menu text, and while it reads "Disconnect" that call runs the disconnect
                ' branch.
                If ConnectionMethods.RestartDevice(currentConnection, False) Then
                    connectToolStripMenuItem_Click(Nothing, Nothing)
                    If retVal Then
                        MessageDialog.ShowDialog(Me, "Write Configuration", "Writing configuration process was successful", MessageDialog.MessageBoxButtons.OK, False)
                    End If
                Else
                    ErrorDialog.ShowDialog(Me, "Communication Error, please restart the device and try again.", True)
                End If

                lblConnection.Text = "Ready"
                Me.Enabled = True
                progressBar1.Visible = False

            End If

        Catch
            Me.Enabled = True
            lblConnection.Text = "Ready"
            ErrorDialog.ShowDialog(Me, "Write configuration process failed." + vbCr + vbCr + "Error details :" + vbCr + retValMsg, True)
            progressBar1.Visible = False
        Finally
            Me.Enabled = True
            lblConnection.Text = "Ready"
            progressBar1.Visible = False
            pnlPreparing.Visible = False
        End Try


    End Sub

#Region "System functions"
    ''' <summary>
    ''' Downloads the device's configuration, loads it as the current project, and then removes the
    ''' temporary download folder. If a project file is open, the user must confirm discarding it
    ''' first.
    ''' </summary>
    Private Sub ReadConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReadConfigurationToolStripMenuItem.Click
        If Not String.IsNullOrEmpty(currentProjectFile) Then
            If Not MessageDialog.ShowDialog(Me, "New Project", "This will discard the active configuration." & vbCrLf & "Are you sure?", MessageDialog.MessageBoxButtons.OK, True) = Windows.Forms.DialogResult.OK Then
                Return
            End If

        End If
        Me.Enabled = False
        progressBar1.Visible = True
        progressBar1.Value = 0

        ' Uses the master's stored IP, so a master controller must already exist. The returned
        ' path is the downloaded project, and an empty result ends the handler with the UI
        ' restored.
        Dim fileName As String = ConnectionMethods.ReadConfiguration(currentConnection, _activeMasterController.MasterIP,
                                                                     mainDirectory, GLTelvilorFilesFolder, progressBar1)

        ' Adds one step when the download left the bar short of its maximum.
        If progressBar1.Value < progressBar1.Maximum Then
            progressBar1.Increment(1)
        End If

        If String.IsNullOrEmpty(fileName) Then
            Me.Enabled = True
            progressBar1.Visible = False
            Return
        End If

        ' An exception from loading is reported; one from removing TempDownloading is swallowed.
        ' The form is re-enabled below in either case.
        Try
            LoadKPR(fileName)
            ' The bar is filled only after LoadKPR returns without throwing.
            progressBar1.Value = progressBar1.Maximum
            Try
                Directory.Delete(GLTelvilorFilesFolder & "\" & "TempDownloading", True)
            Catch
            End Try
        Catch ex As Exception
            ErrorDialog.ShowDialog(Me, "Read configuration failed - " & ex.Message, True)
        End Try
        Me.Enabled = True
        progressBar1.Visible = False
    End Sub

    ''' <summary>
    ''' After confirmation, formats the device and restarts it. A reconnect happens only when the
    ''' connection type is known. The result is reported in both cases.
    ''' </summary>
    Private Sub ClearConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearConfigurationToolStripMenuItem.Click
        If MessageDialog.ShowDialog(Me, "Warning!" & vbNewLine & "You are about to delete your device configuration," & vbNewLine & "Are you sure?", True) = Windows.Forms.DialogResult.OK Then
            lblConnection.Text = "Device is now formating  ..."
            InitSandClock()
            ' Starts the wait indicator before the format so it runs during the blocking calls
            ' below.
            BeginSandClock(10, 6000)
            If DeviceFormat(currentConnection) Then
                RestartDevice(currentConnection, True)
                ' The connection's parameters decide whether Reconnect is attempted. An unknown
                ' connection type skips it, but the success message is still shown.
                If currentConnection.getConnectionParams().connection_type <> CONNECTION_TYPE.CONN_UNKNOWN Then
                    Reconnect()
                End If
                MessageDialog.ShowDialog(Me, "Format process successfully done.", False)
                lblConnection.Text = ""
            Else
                MessageDialog.ShowDialog(Me, "Format failed, please try again.", False)
                lblConnection.Text = ""
            End If

        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick any file and uploads it to device ID 1 through the upload control on the
    ''' current connection.
    ''' </summary>
    Private Sub LoadFileToDeviceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFileToDeviceToolStripMenuItem.Click
        ' The dialog opens in a subfolder of the main directory that has the same name as the main
        ' directory's last segment. Example: "C:\w\proj" opens "C:\w\proj\proj".
        Dim dlg As New OpenFileDialog With {.InitialDirectory = Me.mainDirectory & "\" & Path.GetFileName(Me.mainDirectory)}
        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            RemoveHandler KUpdateCtl.e_eventHasOcurred, AddressOf KUpdateCtlEventHasOcurred
            AddHandler KUpdateCtl.e_eventHasOcurred, AddressOf KUpdateCtlEventHasOcurred
            ' The control is initialised and shown, and its target ID is set before the file and
            ' connection are given to it. initUpload is called last, after everything it needs has
            ' been set.
            KUpdateCtl.initControl(True)
            KUpdateCtl.Visible = True
            KUpdateCtl.BringToFront()
            KUpdateCtl.KnetIDEnabled = True
            KUpdateCtl.KnetID = 1

            KUpdateCtl.SetFile(dlg.FileName)
            KUpdateCtl.SetConnection(currentConnection)
            KUpdateCtl.initUpload()

        End If

    End Sub

    Private Sub aboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aboutToolStripMenuItem.Click
        Dim dlg As New KMain.About
        dlg.ShowDialog(Me)
    End Sub

    Private Sub exitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles exitToolStripMenuItem.Click
        Me.Close()
    End Sub

#End Region


#Region "Window_Menu"


#Region "Windows Preview"

    ''' <summary>
    ''' Writes the current docking layout to "DockPanel.config" in the working directory. The load
    ''' handler below reads it back from the same place.
    ''' </summary>
    Private Sub SavePreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePreviewToolStripMenuItem.Click
        Dim configFile As String = Path.Combine(GetWorkingDirectory, "DockPanel.config")
        DockPanel1.SaveAsXml(configFile)

    End Sub

    Private Sub LoadPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadPreviewToolStripMenuItem.Click
        Dim configFile As String = Path.Combine(GetWorkingDirectory, "DockPanel.config")
        If (File.Exists(configFile)) Then
            ' Layout is suspended while the documents are closed and the saved layout is loaded,
            ' then resumed with a relayout. The panels are redrawn once, not after each step.
            DockPanel1.SuspendLayout(True)

            CloseAllDocuments()

            ' m_deserializeDockContent maps each saved entry back to a panel instance.
            DockPanel1.LoadFromXml(configFile, m_deserializeDockContent)

            DockPanel1.ResumeLayout(True, True)
        Else
            ' Without a saved file, the default panel arrangement is loaded instead.
            LoadPanelDocker()
        End If

    End Sub


#End Region

#Region "Show_Dockers"

    ''' <summary>
    ''' Each toggle handler reads its item's Checked state at click time. If checked, it shows the
    ''' panel as a floating window in DockPanel1; if not, it hides the panel.
    ''' </summary>
    Private Sub ProjectNavigatorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectNavigatorToolStripMenuItem.Click
        If ProjectNavigatorToolStripMenuItem.Checked Then
            _projectNavigator.Show(DockPanel1, WeifenLuo.WinFormsUI.Docking.DockState.Float)
        Else
            _projectNavigator.Hide()
        End If
    End Sub

    Private Sub TriggersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TriggersToolStripMenuItem.Click
        If TriggersToolStripMenuItem.Checked Then
            _triggers.Show(DockPanel1, WeifenLuo.WinFormsUI.Docking.DockState.Float)
        Else
            _triggers.Hide()
        End If
    End Sub

    Private Sub ActionListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionListToolStripMenuItem.Click
        If ActionListToolStripMenuItem.Checked Then
            _actionList.Show(DockPanel1, WeifenLuo.WinFormsUI.Docking.DockState.Float)
        Else
            _actionList.Hide()
        End If
    End Sub

    Private Sub ActionEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionEditorToolStripMenuItem.Click
        If ActionEditorToolStripMenuItem.Checked Then
            _actionEditor.Show(DockPanel1, WeifenLuo.WinFormsUI.Docking.DockState.Float)
        Else
            _actionEditor.Hide()
        End If
    End Sub

    Private Sub FrontPanelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrontPanelToolStripMenuItem.Click
        If FrontPanelToolStripMenuItem.Checked Then
            _frontPanel.Show(DockPanel1, WeifenLuo.WinFormsUI.Docking.DockState.Float)
        Else
            _frontPanel.Hide()
        End If
    End Sub

    Private Sub PortManagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortManagerToolStripMenuItem.Click
        If PortManagerToolStripMenuItem.Checked Then
            _portManager.Show(DockPanel1, WeifenLuo.WinFormsUI.Docking.DockState.Float)
        Else
            _portManager.Hide()
        End If
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        If SettingsToolStripMenuItem.Checked Then
            _deviceSettings.Show(DockPanel1, WeifenLuo.WinFormsUI.Docking.DockState.Float)
        Else
            _deviceSettings.Hide()
        End If
    End Sub

    Private Sub WebSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebSettingsToolStripMenuItem.Click
        If WebSettingsToolStripMenuItem.Checked Then
            _webSettings.Show(DockPanel1, WeifenLuo.WinFormsUI.Docking.DockState.Float)
        Else
            _webSettings.Hide()
        End If
    End Sub

#End Region

#Region "Window Preview Controls"

    Private Sub DefaultLayoutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultLayoutToolStripMenuItem.Click
        InitializePanelDocker()
        LoadPanelDocker()
    End Sub

#End Region

    ''' <summary>
    ''' Syncs every check mark with its panel's real visibility each time the menu opens. A panel
    ''' closed from its own window then shows as unchecked, and the next click shows it again.
    ''' </summary>
    Private Sub displayToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles displayToolStripMenuItem.DropDownOpening
        FrontPanelToolStripMenuItem.Checked = _frontPanel.Visible
        TriggersToolStripMenuItem.Checked = _triggers.Visible
        ProjectNavigatorToolStripMenuItem.Checked = _projectNavigator.Visible
        ActionListToolStripMenuItem.Checked = _actionList.Visible
        ActionEditorToolStripMenuItem.Checked = _actionEditor.Visible
        PortManagerToolStripMenuItem.Checked = _portManager.Visible
        SettingsToolStripMenuItem.Checked = _deviceSettings.Visible
        WebSettingsToolStripMenuItem.Checked = _webSettings.Visible
    End Sub

    ''' <summary>
    ''' Reflects the stored "SaveLayoutOnExit" flag so that exactly one of On and Off is checked.
    ''' </summary>
    Private Sub SaveLayoutOnExitToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLayoutOnExitToolStripMenuItem.DropDownOpening
        Dim bSaveLayoutOnExit As Boolean = My.Settings.Item("SaveLayoutOnExit")
        If bSaveLayoutOnExit Then
            OnToolStripMenuItem.Checked = True
            OffToolStripMenuItem.Checked = False
        Else
            OnToolStripMenuItem.Checked = False
            OffToolStripMenuItem.Checked = True
        End If
    End Sub

    Private Sub OffToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OffToolStripMenuItem.Click
        ' Only the in-memory setting is changed here. Whether it persists depends on when
        ' My.Settings is saved.
        My.Settings.Item("SaveLayoutOnExit") = False
    End Sub

    Private Sub OnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnToolStripMenuItem.Click
        My.Settings.Item("SaveLayoutOnExit") = True
    End Sub

#End Region


End Class
