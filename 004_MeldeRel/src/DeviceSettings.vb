' Reads the general settings of a controller or auxiliary module over an open connection, shows
' them in tabbed fields, and writes back only the values the user changed. The host calls
' PopulateGeneralSettings first. It stores the master controller, module and connection that every
' handler reads, and fetches details right away for a master. An auxiliary module waits for
' btnConnect. RefreshFields copies _currentDeviceDetail into the controls.
' BtnSetDeviceDetails_Click copies them back and diffs them against a snapshot. It queues and
' sends one protocol command per changed value, then calls PopulateGeneralSettings again. Separate
' handlers set or read the device clock and query an NTP server through GetTime.
Imports KNetComm.Scripts
Imports KCommDialogs
Imports KNetComm.KNetXML
Imports KNetComm
Imports KNetComm.Connections
Imports KMain
Imports KMain.KControls

Public Class DeviceSettings
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    ''' <summary>
    ''' Last details read from the device. A retrieve replaces the whole object, a save edits it in
    ''' place, and a rejected save reassigns the snapshot taken at the start of that save.
    ''' </summary>
    Public _currentDeviceDetail As DeviceDetail
    Private _activeMasterController As MasterController = Nothing
    Private _currentConnection As KComm.Connections.Connection = Nothing
    Private _activeControlModule As ControlModule = Nothing
    ''' <summary>
    ''' Rebuilt as a new builder by UpdateKnetSetFile on every save and handed to listeners through
    ''' knetSetFileChanged.
    ''' </summary>
    Private _knetSetFile As New Text.StringBuilder
    Public Property CurrentDeviceDetail() As DeviceDetail
        Get
            Return _currentDeviceDetail
        End Get
        Set(ByVal value As DeviceDetail)
            _currentDeviceDetail = value
        End Set
    End Property

    Public Property KnetSetFile() As Text.StringBuilder
        Get
            Return _knetSetFile
        End Get
        Set(ByVal value As Text.StringBuilder)
            _knetSetFile = value
        End Set
    End Property

    Public Property ActiveControlModule() As ControlModule
        Get
            Return _activeControlModule
        End Get
        Set(ByVal value As ControlModule)
            _activeControlModule = value
        End Set
    End Property
    Public Property ActiveMasterController() As MasterController
        Get
            Return _activeMasterController
        End Get
        Set(ByVal value As MasterController)
            _activeMasterController = value
        End Set
    End Property

    Public Property CurrentConnection() As KComm.Connections.Connection
        Get
            Return _currentConnection
        End Get
        Set(ByVal value As KComm.Connections.Connection)
            _currentConnection = value
        End Set
    End Property

    ''' <summary>
    ''' Carries the freshly built set text so a listener can keep its own copy in step with the
    ''' edited PIN.
    ''' </summary>
    Public Event knetSetFileChanged(ByVal knetset As System.Text.StringBuilder)
    ''' <summary>
    ''' Raised after the last command succeeds if the IP or DHCP flag changed on an Ethernet or TCP
    ''' link, or if the secure mode or admin password changed.
    ''' </summary>
    Public Event reconnect()

    ''' <summary>
    ''' Retrieves details for an auxiliary module on demand. It uses the module's own ID and the
    ''' master controller's protocol, so _activeMasterController must already be set by
    ''' PopulateGeneralSettings. The progress bar is passed to GetDeviceDetails so the retrieval can
    ''' advance it within the 20 steps set here.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConnect.Click

        ' Only auxiliary modules get this confirmation. Any answer other than OK stops before
        ' anything is sent.
        If Not (TypeOf ActiveControlModule Is MasterController) Then
            If MessageDialog.ShowDialog(Me, "Retrieve Auxiliary Settings", "Please make sure Auxiliary device is connected to Master.", 0, False) <> DialogResult.OK Then Exit Sub
        End If


        ' With no open connection the click does nothing at all, not even an error.
        If Not (CurrentConnection Is Nothing) AndAlso (CurrentConnection.isConnected) Then

            ' The form stays disabled while the blocking retrieval runs, so no second command can
            ' be started meanwhile.
            Me.Enabled = False
            progressBar1.Visible = True

            progressBar1.Value = 0
            progressBar1.Maximum = 20
            If progressBar1.Value < progressBar1.Maximum Then progressBar1.Increment(1)

            _currentDeviceDetail = DeviceDetail.GetDeviceDetails(_currentConnection, ActiveControlModule.ID, _activeMasterController.ControlDevice.Protocol, progressBar1)

            ' Nothing means the retrieval failed. The form is re-enabled and the old field
            ' contents stay, because ClearFields has not run yet.
            If _currentDeviceDetail Is Nothing Then
                Me.Enabled = True
                progressBar1.Visible = False
                ErrorDialog.ShowDialog(Me, "Failed on Retrieving Auxiliary Settings.", False)
                Exit Sub
            End If
            btnConnect.Visible = False
            TabControlSettings.Enabled = True
            BtnSetDeviceDetails.Visible = True

            If progressBar1.Value < progressBar1.Maximum Then progressBar1.Increment(1)

            ' Clearing first means a value that RefreshFields skips shows blank instead of the
            ' previous module's data. Firmware with fewer than four parts is one case; a refresh
            ' stopped by an exception is another.
            ClearFields()
            progressBar1.Value = progressBar1.Maximum
            RefreshFields()
            Me.Enabled = True
            progressBar1.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Entry point used by the host and again after a successful save. A master controller is read
    ''' at once at KNet ID 1 with no progress bar. An auxiliary module only gets its connect button,
    ''' and only while the connection is open. Its tabs stay locked until btnConnect retrieves its
    ''' details.
    ''' </summary>
    Public Sub PopulateGeneralSettings(ByVal activemastercontroller As MasterController, ByVal activecontrolmodule As ControlModule, ByVal currentconnection As KComm.Connections.Connection)

        _activeMasterController = activemastercontroller
        _activeControlModule = activecontrolmodule
        _currentConnection = currentconnection

        ClearFields()

        If TypeOf activecontrolmodule Is MasterController Then
            btnConnect.Visible = False

            ' All four conditions must hold. Otherwise the settings tabs are locked and the save
            ' button hidden.
            If Not (_currentConnection Is Nothing) AndAlso (_currentConnection.isConnected) AndAlso Not (_activeMasterController Is Nothing) AndAlso Not (_activeMasterController.ControlDevice Is Nothing) Then

                ' The master is always addressed as ID 1, matching the [KID:1] section written by
                ' UpdateKnetSetFile. A Nothing result leaves the tabs enabled, but RefreshFields
                ' and the save handler both exit early on it.
                _currentDeviceDetail = DeviceDetail.GetDeviceDetails(_currentConnection, 1, _activeMasterController.ControlDevice.Protocol, Nothing)

                TabControlSettings.Enabled = True
                BtnSetDeviceDetails.Visible = True

                RefreshFields()

            Else
                TabControlSettings.Enabled = False
                BtnSetDeviceDetails.Visible = False

            End If
        Else 'for Auxiliray modules 
            ' An auxiliary module is never read here. The tabs stay disabled whatever the
            ' connection state.
            If Not (_currentConnection Is Nothing) AndAlso (_currentConnection.isConnected) Then
                btnConnect.Visible = True
            Else
                btnConnect.Visible = False
            End If
            TabControlSettings.Enabled = False
            BtnSetDeviceDetails.Visible = False


        End If


    End Sub

    ''' <summary>
    ''' Builds INI-style text with a [KID:1] section for the master and then one [KID:n] section per
    ''' control module. Each section has a DESCRIPTION line and a LOCK-KEY line. Descriptions come
    ''' from ActiveMasterController and its modules; only the PIN comes from generalSettingsDetails.
    ''' Every section gets the same lock key. The lock key string already ends in CRLF and another
    ''' is appended, so a blank line separates sections.
    ''' </summary>
    Public Sub UpdateKnetSetFile(ByVal generalSettingsDetails As DeviceDetail, ByRef KnetSetFile As Text.StringBuilder)


        Dim descripition As String = "DESCRIPTION = "
        Dim lockkey As String
        Dim TextpinCode As String = ""
        Dim i As Integer = 0

        ' The ByRef parameter gets a brand-new builder. The caller's variable (here _knetSetFile)
        ' ends up pointing at it, and nothing is appended to the old one.
        KnetSetFile = New Text.StringBuilder

        'ADD LOCK-KEY LINE ACCORDING TO PIN CODE VALUE
        If generalSettingsDetails.unlockKeypadpinCode Is Nothing Then
            generalSettingsDetails.unlockKeypadpinCode = String.Empty
        End If
        For Each singleChar As Char In generalSettingsDetails.unlockKeypadpinCode.ToCharArray()

            ' Commas go between characters but not after the last, e.g. PIN "1234" becomes
            ' "LOCK-KEY = 1,2,3,4".
            If (i <> generalSettingsDetails.unlockKeypadpinCode.ToCharArray().Length - 1) Then
                TextpinCode &= singleChar & ","
            Else
                TextpinCode &= singleChar
            End If
            i = i + 1
        Next
        lockkey = "LOCK-KEY = " & TextpinCode & vbCrLf

        KnetSetFile.Append("[KID:1]" & vbCrLf)
        KnetSetFile.Append(descripition & ActiveMasterController.Description & vbCrLf)
        KnetSetFile.Append(lockkey & vbCrLf)

        For Each cm As ControlModule In ActiveMasterController.ControlModules

            KnetSetFile.Append("[KID:" & cm.ID.ToString & "]" & vbCrLf)

            KnetSetFile.Append(descripition & cm.Description & vbCrLf)
            KnetSetFile.Append(lockkey & vbCrLf)

        Next

    End Sub

    ''' <summary>
    ''' Saves edited settings. The steps run in this order. Validate a changed PIN. Snapshot the
    ''' current details. Copy form values into the details, but only for groups the device reports
    ''' as supported. Build every command string and publish the new set file. Queue one command for
    ''' each value that differs from the snapshot. Write a PIN or description change through its own
    ''' path. Send the queue in order and stop on the first empty reply, or on an error reply over
    ''' non-TCP links. After the last reply, reconnect if needed and reload everything.
    ''' </summary>
    Private Sub BtnSetDeviceDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetDeviceDetails.Click

        If _currentDeviceDetail Is Nothing Then Exit Sub

        ' The PIN is checked only when it differs from the stored value. It must then be exactly
        ' four characters after trimming.
        If txtPINCode.EditText <> _currentDeviceDetail.unlockKeypadpinCode Then
            If txtPINCode.EditText Is Nothing OrElse txtPINCode.EditText.Trim.Length <> 4 Then
                MessageDialog.ShowDialog(Me, "Invalid Keypad Pin Code. The value must be of 4 digits", False)
                Exit Sub
            End If
        End If

        Dim command As String()
        Dim response As String()
        Dim updatedDevice As DeviceDetail
        Dim updatedDeviceName, updatedDevicePort, updatedDeviceBackLight, updatedDeviceDNSMaster, updatedDeviceDNSSecondary, updatedDeviceTimeZone, updatedDeviceGateway, updatedDeviceNetMask As String
        Dim devicePortResponse, deviceBackLightResponse, deviceTimeZoneResponse, deviceNameResponse, deviceAdminPassResponse, deviceUserPassResponse, devicesecureModeResponse, deviceDhcpResponse, deviceDNSResponse, deviceGenaralSettingResponse, puredeviceDNSResponse As Byte()
        Dim scriptResponse As String
        Dim deviceNameCommand As String
        Dim deviceUserPassCommand As String
        Dim deviceAdminPassCommand As String
        Dim devicesecureModuleCommand As String
        Dim deviceDnsSecondaryCommand As String
        Dim deviceDnsMasterCommand As String
        Dim deviceGateway As String
        Dim deviceNetMask As String
        Dim devicePortCommand As String
        Dim deviceBackLightCommand As String
        Dim deviceDhcpCommand As String
        Dim deviceTimeZoneCommand As String
        Dim deviceIpCommand As String

        ' The copy is taken before any form value is written into _currentDeviceDetail. Each
        ' comparison below therefore sees the device's values on one side and the user's on the
        ' other.
        Dim oldDetailOnJustRetrieve As New DeviceDetail
        oldDetailOnJustRetrieve = _currentDeviceDetail.CopyMe()


        'add IP only om set change 
        Dim resetDeviceCommand As String
        Dim updatedDeviceIp As String
        Dim updatedDeviceDhcp As String
        Dim updatedDeviceDst As String
        Dim updatedDeviceDescription As String
        Dim updatedDvicePinCode As String
        Dim deviceDstCommand As String
        Dim deviceSyncCommand As String
        Dim deviceServerSyncIP As String

        lblinfodetails.Text = "Sending new device settings ...."

        ' A field containing "Unsupported" marks a value the device did not report, so its control
        ' is not read. The ip field gates the whole network group, including gateway, mask, DNS,
        ' port and DHCP.
        If Not _currentDeviceDetail.name.Contains("Unsupported") Then
            _currentDeviceDetail.name = txtName.EditText
        End If
        If Not _currentDeviceDetail.ip.Contains("Unsupported") Then
            _currentDeviceDetail.ip = ipboxIP.IPaddress
            _currentDeviceDetail.gateway = ipboxGateway.IPaddress
            _currentDeviceDetail.netMask = ipboxMask.IPaddress
            _currentDeviceDetail.dnsMaster = IpTextBoxDNSMaster.IPaddress
            _currentDeviceDetail.dnsSecondary = IpTextBoxDNSSecondary.IPaddress
            _currentDeviceDetail.port = txtPort.EditText
            _currentDeviceDetail.dhcpEnabeld = chkDhcpEnabeld.Checked

        End If


        If Not _currentDeviceDetail.dimlightPower.Contains("Unsupported") Then
            _currentDeviceDetail.dimlightPower = CmbxDimPower.Text
        End If

        If Not _currentDeviceDetail.unlockKeypadpinCode.Contains("Unsupported") Then
            _currentDeviceDetail.unlockKeypadpinCode = txtPINCode.EditText
        End If

        If Not _currentDeviceDetail.secureMode.Contains("Unsupported") Then
            _currentDeviceDetail.secureMode = cmbxSecureMode.Text
            _currentDeviceDetail.userPass = txtUserPass.EditText
            _currentDeviceDetail.adminPass = txtAdminPass.EditText

        End If
        ' The serverSync marker gates the whole time group. dst is stored as the DST combo index,
        ' "0" or "1".
        If Not _currentDeviceDetail.serverSync.Contains("Unsupported") Then
            _currentDeviceDetail.dst = cmbDST.SelectedIndex.ToString
            ' EditText is passed ByRef, so a valid entry is normalised in the box, e.g. "5:30"
            ' stays "5:30" and "3:00" becomes "3:0". It is then converted, so "5:30" is stored as
            ' "5.50".
            If CheckTimezone(TextBoxTimeZone.EditText) Then

                _currentDeviceDetail.timezone = HourTimezoneToDecimal(TextBoxTimeZone.EditText)
            Else
                MessageDialog.ShowDialog(Me, "Illegal Timezone, please use Hours(-13 to 12):Minutes(00,15,30,45) format", False)
                ' A rejected entry leaves the stored timezone untouched, so no TIME-LOC command is
                ' queued for it. The box is put back to the stored value.
                TextBoxTimeZone.EditText = DecimalTimezoneToHour(_currentDeviceDetail.timezone)
            End If
            ' No-sync maps to "0", server address to "1", and any other radio state to "2".
            _currentDeviceDetail.serverSync = If(rbNoSync.Checked, "0", (If(rbServerAddress.Checked, "1", "2")))
            _currentDeviceDetail.serverSyncIP = IpTextBoxDateServer.IPaddress
        End If

        Dim controlID As Integer = ActiveControlModule.ID

        Dim throwInGarbage As Byte() = System.Text.Encoding.ASCII.GetBytes("#" & Chr(13))
        updatedDevice = New DeviceDetail

        'General Settings
        deviceIpCommand = "#0" & controlID.ToString & "@NTIP " & _currentDeviceDetail.ip & vbCr
        deviceDhcpCommand = "#0" & controlID.ToString & "@NTMC " & _currentDeviceDetail.mac & vbCr
        deviceGateway = "#0" & controlID.ToString & "@NTGT " & _currentDeviceDetail.gateway & vbCr
        deviceNetMask = "#0" & controlID.ToString & "@NTMSK " & _currentDeviceDetail.netMask & vbCr
        deviceDnsMasterCommand = "#0" & controlID.ToString & "@NET-DNS 1," & _currentDeviceDetail.dnsMaster & vbCr
        deviceDnsSecondaryCommand = "#0" & controlID.ToString & "@NET-DNS 2," & _currentDeviceDetail.dnsSecondary & vbCr

        ' Module-addressed commands take the form "#0<id>@<keyword> <value>" plus CR. For module 1
        ' with timezone "5.50" and dst "0" this is "#01@TIME-LOC 5.50,0".
        deviceTimeZoneCommand = "#0" & controlID.ToString & "@TIME-LOC " & _currentDeviceDetail.timezone & "," & _currentDeviceDetail.dst & vbCr
        ' The server IP is appended only while the server-address radio is checked, e.g.
        ' "#01@TIME-SRV 1,<ip>".
        deviceSyncCommand = "#0" & controlID.ToString & "@TIME-SRV " & _currentDeviceDetail.serverSync & IIf(rbServerAddress.Checked, "," & _currentDeviceDetail.serverSyncIP, "") & vbCr

        deviceNameCommand = "#0" & controlID.ToString & "@NAME " & _currentDeviceDetail.name & vbCr
        devicePortCommand = "#0" & controlID.ToString & "@ETHP " & _currentDeviceDetail.port & vbCr
        deviceBackLightCommand = "#0" & controlID.ToString & "@BACKLIT " & _currentDeviceDetail.dimlightPower & vbCr

        ' The set file is rebuilt from the edited details before any comparison. KnetSetFile then
        ' names the same builder that the event passes on.
        UpdateKnetSetFile(_currentDeviceDetail, _knetSetFile)
        KnetSetFile = _knetSetFile
        RaiseEvent knetSetFileChanged(KnetSetFile)

        ' These security commands carry no module prefix, unlike the addressed commands above.
        devicesecureModuleCommand = "#SECUR " & _currentDeviceDetail.secureMode & " " & vbCr
        deviceAdminPassCommand = "#PASS ADMIN," & _currentDeviceDetail.adminPass & " " & vbCr
        deviceUserPassCommand = "#PASS USER," & _currentDeviceDetail.userPass & " " & vbCr


        deviceDhcpCommand = ""

        ' The DHCP command is rebuilt here from the edited flag: "@NTDH 1" when enabled, "@NTDH 0"
        ' otherwise.
        If _currentDeviceDetail.dhcpEnabeld Then
            deviceDhcpCommand = "#0" & controlID.ToString & "@NTDH 1" & vbCr
        Else
            deviceDhcpCommand = "#0" & controlID.ToString & "@NTDH 0" & vbCr

        End If

        resetDeviceCommand = "#RESET" & vbCr


        Dim pingTestCommand As String = "#"
        ' command and response hold 13 slots each. j is the index of the last queued command, so
        ' -1 means nothing is queued. The send order is the order of the checks below.
        command = New String(12) {}
        response = New String(12) {}

        Dim isgateWaySet As Boolean = False
        Dim isNameSet As Boolean = False
        Dim isNetmaskSet As Boolean = False
        Dim isIpSet As Boolean = False
        Dim isbackLightPowerSet As Boolean = False
        Dim isPortSet As Boolean = False
        Dim isDescriptionSet As Boolean = False
        Dim isAdminPassSet As Boolean = False
        Dim isSecureModeSet As Boolean = False
        Dim isDhcpSet As Boolean = False
        Dim isPinCodeSet As Boolean = False
        Dim isDnsMasterSet As Boolean = False
        Dim isDnsSecondarySet As Boolean = False
        Dim isTimezoneSet As Boolean = False
        Dim isServerSyncSet As Boolean = False
        Dim isUserPass As Boolean = False
        Dim j As Int32 = -1


        ' The validation exits in this block and the password checks run before anything is sent
        ' to the device. By that point knetSetFileChanged has already been raised; each exit puts
        ' the snapshot back, so the next save still sees every edit as a change.
        If Not oldDetailOnJustRetrieve.name.Equals(_currentDeviceDetail.name) Then

            j = j + 1
            isNameSet = True
            command(j) = deviceNameCommand


            ' The name is queued first and then checked for spaces. A name with a space aborts the
            ' whole save and restores the snapshot.
            If _currentDeviceDetail.name.Contains(" ") Then
                MessageDialog.ShowDialog(Me, "Invalid name value,space character is not a valid value,please try again.", False)
                _currentDeviceDetail = oldDetailOnJustRetrieve
                Exit Sub
            End If

        End If
        ' Queues the BACKLIT command when the dim-power text differs from the snapshot.
        If (Not (_currentDeviceDetail.dimlightPower Is Nothing) Or _currentDeviceDetail.dimlightPower.Contains("Unsupported")) AndAlso Not oldDetailOnJustRetrieve.dimlightPower.Equals(_currentDeviceDetail.dimlightPower) Then

            j = j + 1
            isbackLightPowerSet = True
            command(j) = deviceBackLightCommand

        End If

        If Not (_currentDeviceDetail.desc Is Nothing) AndAlso Not oldDetailOnJustRetrieve.desc.Equals(_currentDeviceDetail.desc) Then

            isDescriptionSet = True

        End If

        ' A PIN change gets no queued command. It is written by the protocol-specific block below.
        If Not (_currentDeviceDetail.unlockKeypadpinCode Is Nothing) AndAlso Not oldDetailOnJustRetrieve.unlockKeypadpinCode.Equals(_currentDeviceDetail.unlockKeypadpinCode) Then

            isPinCodeSet = True

        End If

        ' KScript devices receive the whole set file as knetSet.ini. A LOAD header gives the byte
        ' count, the handler waits up to 60 for "READY", then sends the bytes, and a final reply
        ' without "OK" counts as failure. KMacro devices get only a LOCK-KEY command, and an "ERR"
        ' reply counts as failure. A failure clears both flags so the later success message is not
        ' shown.
        If isPinCodeSet Or isDescriptionSet Then 'then lets save those settings

            If _activeMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KScript Then

                Dim buffer() As Byte
                ' The LOAD header counts UTF-8 bytes, not characters, so it matches exactly what
                ' SendFileWaitResponse transmits.
                buffer = System.Text.Encoding.UTF8.GetBytes(KnetSetFile.ToString)
                Dim scriptSaveCommand As String = "#LOAD knetSet.ini," & buffer.Length.ToString & Chr(13)

                scriptResponse = CurrentConnection.SendWaitResponse(scriptSaveCommand, "READY" & Chr(13), 60)
                ' An "ERR" to the header skips the upload. That reply has no "OK", so the failure
                ' branch below then reports it.
                If Not scriptResponse.Contains("ERR") Then
                    scriptResponse = CurrentConnection.SendFileWaitResponse(buffer)

                End If
                If Not scriptResponse.Contains("OK") Then
                    If isPinCodeSet Then
                        MessageDialog.ShowDialog(Me, "Saving PIN Code failed", False)
                    Else
                        MessageDialog.ShowDialog(Me, "Saving description failed", False)
                    End If
                    isPinCodeSet = False
                    isDescriptionSet = False

                End If

            ElseIf _activeMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KMacro Then

                If isPinCodeSet Then
                    Dim lockKeyResponse As String
                    lockKeyResponse = CurrentConnection.SendWaitResponse("#LOCK-KEY " & _currentDeviceDetail.unlockKeypadpinCode & Chr(13), "OK", 60)
                    If lockKeyResponse.Contains("ERR") Then
                        MessageDialog.ShowDialog(Me, "Saving PIN Code failed", False)
                        isPinCodeSet = False
                        isDescriptionSet = False
                    End If
                End If

            End If


        End If

        ' A changed password must pass PassValidation or the save is abandoned and the snapshot
        ' restored. The PIN and description block above has already run by this point.
        If Not (_currentDeviceDetail.adminPass Is Nothing) AndAlso Not oldDetailOnJustRetrieve.adminPass.Equals(_currentDeviceDetail.adminPass) Then

            If PassValidation(_currentDeviceDetail.adminPass) Then

                j = j + 1
                isAdminPassSet = True
                command(j) = deviceAdminPassCommand
            Else
                MessageDialog.ShowDialog(Me, "Invalid admin password value,@ or # character is not a valid value, please try again.", False)
                _currentDeviceDetail = oldDetailOnJustRetrieve
                Exit Sub
            End If
        End If
        If Not (_currentDeviceDetail.userPass Is Nothing) AndAlso Not oldDetailOnJustRetrieve.userPass.Equals(_currentDeviceDetail.userPass) Then

            If PassValidation(_currentDeviceDetail.userPass) Then

                j = j + 1
                isUserPass = True
                command(j) = deviceUserPassCommand
            Else
                MessageDialog.ShowDialog(Me, "Invalid user password value,@ or # character is not a valid value,please try again.", False)
                _currentDeviceDetail = oldDetailOnJustRetrieve
                Exit Sub
            End If
        End If

        ' Secure mode is compared after trimming, so trailing spaces in the device reply do not
        ' count as a change.
        If Not (_currentDeviceDetail.secureMode Is Nothing) AndAlso Not oldDetailOnJustRetrieve.secureMode.Trim.Equals(_currentDeviceDetail.secureMode.Trim) Then


            j = j + 1
            isSecureModeSet = True
            command(j) = devicesecureModuleCommand

        End If

        ' DHCP is compared through the Boolean's string form. Any toggle queues the NTDH command.
        If Not oldDetailOnJustRetrieve.dhcpEnabeld.ToString.Equals(_currentDeviceDetail.dhcpEnabeld.ToString) Then


            j = j + 1
            isDhcpSet = True
            command(j) = deviceDhcpCommand

        End If

        ' Static network values are compared only when DHCP ends up off. With DHCP on, edits to
        ' IP, gateway, mask, DNS or port are never sent.
        If Not _currentDeviceDetail.dhcpEnabeld Then

            If Not oldDetailOnJustRetrieve.gateway.Equals(_currentDeviceDetail.gateway) Then

                j = j + 1
                isgateWaySet = True
                command(j) = deviceGateway

            End If

            If Not oldDetailOnJustRetrieve.netMask.Equals(_currentDeviceDetail.netMask) Then


                j = j + 1
                isNetmaskSet = True
                command(j) = deviceNetMask

            End If
            ' Both DNS checks are gated on the master DNS value being supported in the snapshot.
            If Not oldDetailOnJustRetrieve.dnsMaster.Contains("Unsupported") AndAlso Not oldDetailOnJustRetrieve.dnsMaster.Equals(_currentDeviceDetail.dnsMaster) Then

                j = j + 1
                isDnsMasterSet = True
                command(j) = deviceDnsMasterCommand

            End If

            If Not oldDetailOnJustRetrieve.dnsMaster.Contains("Unsupported") AndAlso Not oldDetailOnJustRetrieve.dnsSecondary.Equals(_currentDeviceDetail.dnsSecondary) Then

                j = j + 1
                isDnsSecondarySet = True
                command(j) = deviceDnsSecondaryCommand

            End If

            If Not (_currentDeviceDetail.port Is Nothing) AndAlso Not oldDetailOnJustRetrieve.port.ToString.Equals(_currentDeviceDetail.port.ToString) Then


                j = j + 1
                isPortSet = True
                command(j) = devicePortCommand

            End If

            ' The IP command is also queued when the DHCP flag changed, so turning DHCP off
            ' re-sends the static IP. It is queued after the other network commands.
            If Not oldDetailOnJustRetrieve.ip.Equals(_currentDeviceDetail.ip) OrElse Not oldDetailOnJustRetrieve.dhcpEnabeld.ToString.Equals(_currentDeviceDetail.dhcpEnabeld.ToString) Then

                j = j + 1
                isIpSet = True
                command(j) = deviceIpCommand

            End If

        End If

        If Not oldDetailOnJustRetrieve.serverSync.Contains("Unsupported") Then


            Try
                ' The timezone is compared as a number, so "5.5" and "5.50" are equal. A
                ' conversion failure is swallowed and queues no timezone command.
                If Convert.ToDouble(oldDetailOnJustRetrieve.timezone) <> Convert.ToDouble(_currentDeviceDetail.timezone) Or Not oldDetailOnJustRetrieve.dst.Equals(_currentDeviceDetail.dst) Then

                    j = j + 1
                    isTimezoneSet = True
                    command(j) = deviceTimeZoneCommand

                End If
            Catch ex As Exception

            End Try

            ' And binds tighter than Or. The sync command is queued if the mode changed, or if the
            ' server IP changed while server address is selected.
            If Not oldDetailOnJustRetrieve.serverSync.Equals(_currentDeviceDetail.serverSync) Or Not oldDetailOnJustRetrieve.serverSyncIP.Equals(_currentDeviceDetail.serverSyncIP) And rbServerAddress.Checked() Then

                j = j + 1
                isServerSyncSet = True
                command(j) = deviceSyncCommand

            End If
        End If
        ' With only description or PIN changed, no numbered command exists. This message is shown
        ' when they were saved, and the send loop runs zero times.
        If command(0) = Nothing And (isDescriptionSet Or isPinCodeSet) Then

            MessageDialog.ShowDialog(Me, "Settings changed successfully.", False)
        End If

        ' Maximum is j + 4. One step is used now and one per reply, e.g. three commands (j = 2)
        ' give a maximum of 6.
        Me.Enabled = False
        progressBar1.Visible = True

        progressBar1.Value = 0
        progressBar1.Maximum = j + 4
        If progressBar1.Value < progressBar1.Maximum Then progressBar1.Increment(1)

        Try
            ' Commands go strictly in queue order, one blocking request each. With j = -1 the loop
            ' never runs and Finally just re-enables the form.
            For i As Int32 = 0 To j
                Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor
                response(i) = CurrentConnection.SendWaitResponse(command(i))
                Me.Cursor = Cursors.Default


                If progressBar1.Value < progressBar1.Maximum Then progressBar1.Increment(1)

                ' An empty reply stops the save with "not responding". Commands after it are never
                ' sent.
                If response(i).Length > 0 Then
                    ' An "ERR" reply aborts only on non-TCP links; over TCP the loop carries on. A
                    ' reply containing "004" is reported as a security error that needs a fresh
                    ' login.
                    If (response(i).Contains("ERR") AndAlso CurrentConnection.getConnectionParams.connection_type <> KComm.Parameters.CONNECTION_TYPE.TCP) Then
                        If response(i).Contains("004") Then
                            MessageDialog.ShowDialog(Me, "Error setting changes: Security Error - You need to reconnect and log in.", False)
                        Else
                            MessageDialog.ShowDialog(Me, "Error setting changes: " & response(i), False)
                        End If
                        Me.Enabled = True
                        progressBar1.Visible = False
                        Exit Sub
                    ElseIf i = j Then
                        Application.DoEvents()
                        Me.Cursor = Cursors.WaitCursor
                        lblinfodetails.Visible = False

                        If isIpSet Or isDhcpSet Then

                            If CurrentConnection.getConnectionParams.connection_type = KComm.Parameters.CONNECTION_TYPE.ETHERNET OrElse CurrentConnection.getConnectionParams.connection_type = KComm.Parameters.CONNECTION_TYPE.TCP Then

                                ' Over TCP with a new IP, the connection's endpoint address is
                                ' rewritten to the new IP before TryConnectAfterRestart. The link
                                ' then reconnects to the device at its new address.
                                If CurrentConnection.getConnectionParams.connection_type = KComm.Parameters.CONNECTION_TYPE.TCP And isIpSet = True Then
                                    Dim connectionTCP As KComm.Connections.ConnectionTCP = CurrentConnection
                                    connectionTCP.iep.Address = System.Net.IPAddress.Parse(_currentDeviceDetail.ip)
                                    ConnectionMethods.TryConnectAfterRestart(CurrentConnection)
                                End If


                                RaiseEvent reconnect()
                                Me.Enabled = True
                                progressBar1.Visible = False
                            End If

                        End If

                        ' A secure-mode or admin-password change reconnects TCP links directly,
                        ' and on every link type raises reconnect so the host can log in again.
                        If isSecureModeSet Or isAdminPassSet Then

                            If CurrentConnection.getConnectionParams.connection_type = KComm.Parameters.CONNECTION_TYPE.TCP Then
                                ConnectionMethods.TryConnectAfterRestart(CurrentConnection)

                            End If

                            RaiseEvent reconnect()


                            Me.Enabled = True
                            progressBar1.Visible = False

                        End If
                        Me.Cursor = Cursors.Default
                        progressBar1.Value = progressBar1.Maximum
                        MessageDialog.ShowDialog(Me, "Settings changed successfully.", False)
                        Me.Enabled = True
                        progressBar1.Visible = False

                        ' Re-reads the device so the form shows what it now holds. For an
                        ' auxiliary module this locks the tabs again until btnConnect is pressed.
                        PopulateGeneralSettings(_activeMasterController, _activeControlModule, CurrentConnection)
                        Exit Sub
                    End If
                Else
                    MessageDialog.ShowDialog(Me, "Device is not responding", False)
                    Me.Enabled = True
                    progressBar1.Visible = False
                    Exit Sub
                End If
            Next

        Catch errAppExeption As ApplicationException
            Console.WriteLine(errAppExeption.Message)
        Finally
            Me.Enabled = True
            progressBar1.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Rejects any password containing "#" or "@", or longer than 15 characters, e.g. "abc@1"
    ''' fails. Callers check for Nothing first.
    ''' </summary>
    Private Function PassValidation(ByVal pass As String) As Boolean
        If pass.Contains("#") Or pass.Contains("@") Or pass.Length > 15 Then

            Return False
        Else

            Return True
        End If
    End Function


    ''' <summary>
    ''' Turns the device's decimal offset into hours and minutes by text replacement. "5.50" becomes
    ''' "5:50" and then "5:30"; "5.25" becomes "5:15"; a bare "5.5" becomes "5:5" and the last step
    ''' makes it "5:30". "50" is replaced before ":5", so "5:50" does not turn into "5:300".
    ''' </summary>
    Private Function DecimalTimezoneToHour(ByVal timezone As String) As String
        Dim HourStr As String
        HourStr = timezone.Replace(".", ":")
        HourStr = HourStr.Replace("25", "15")
        HourStr = HourStr.Replace("50", "30")
        HourStr = HourStr.Replace("75", "45")
        HourStr = HourStr.Replace(":5", ":30")
        Return HourStr
    End Function

    ''' <summary>
    ''' Inverse of DecimalTimezoneToHour: "5:30" becomes "5.30" and then "5.50", and "5:45" becomes
    ''' "5.75". The replacements apply anywhere in the text, not just to the minutes.
    ''' </summary>
    Private Function HourTimezoneToDecimal(ByVal timezone As String) As String
        Dim DecimalStr As String
        DecimalStr = timezone.Replace(":", ".")
        DecimalStr = DecimalStr.Replace("15", "25")
        DecimalStr = DecimalStr.Replace("30", "50")
        DecimalStr = DecimalStr.Replace("45", "75")

        Return DecimalStr

    End Function
    ''' <summary>
    ''' Leaving the box with invalid text shows the format message and puts back the last value read
    ''' from the device.
    ''' </summary>
    Private Sub TextBoxTimeZone_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxTimeZone.Leave
        If Not CheckTimezone(TextBoxTimeZone.EditText) Then
            MessageDialog.ShowDialog(Me, "Illegal Timezone, please use Hours(-13 to 12):Minutes(00,15,30,45) format", False)
            TextBoxTimeZone.EditText = DecimalTimezoneToHour(_currentDeviceDetail.timezone)
        End If
    End Sub
    ''' <summary>
    ''' Accepts "h" or "h:m" with hours from -13 to 12 and minutes 0, 15, 30 or 45. The text is
    ''' rewritten through the ByRef argument without zero padding, e.g. "+5:30" becomes "5:30" and
    ''' "3:00" becomes "3:0". A leading colon, non-numeric parts or values out of range set "0:00"
    ''' and return False.
    ''' </summary>
    Private Function CheckTimezone(ByRef timezone As String) As Boolean
        Try
            Dim hour As Integer = 0
            Dim min As Integer = 0
            Dim pointIndex As Integer
            pointIndex = timezone.IndexOf(":")
            If pointIndex > 0 Then
                hour = Convert.ToInt32(timezone.Substring(0, pointIndex))
                min = Convert.ToInt32(timezone.Substring(pointIndex + 1))
            Else
                hour = Convert.ToInt32(timezone)
            End If


            If hour < -13 Or hour > 12 Then
                timezone = "0:00"
                Return False
            Else

                Select Case min
                    Case 0, 15, 30, 45
                    Case Else
                        timezone = "0:00"
                        Return False
                End Select

            End If

            timezone = hour.ToString + ":" + min.ToString
        Catch ex As Exception
            timezone = "0:00"
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Sends the PC clock as "DDD, dd.MM.yyyy, HH:mm:ss", using the day abbreviation from
    ''' ScheduleTask. The result of SetTime is ignored, so a rejected time gives no message.
    ''' </summary>
    Private Sub btnSetTimeFromPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTimeFromPC.Click
        Dim DayOfWeekAsText As String = ScheduleTask.GetInstance().GetShortDayOfTheWeekString(Now.DayOfWeek)
        Dim comma As String = ", "
        Dim Separator As String = DayOfWeekAsText & comma
        Dim DateString As String = Now.ToString("dd.MM.yyyy, HH:mm:ss")
        Dim DateTimeString As String = Separator & DateString

        SetTime(DateTimeString)
    End Sub


    ''' <summary>
    ''' The checkbox state is stored on the master controller itself, not on the device details.
    ''' </summary>
    Private Sub cbSetTimeFromPC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSetTimeFromPC.CheckedChanged
        _activeMasterController.SetTimeInWriteConfiguration = cbSetTimeFromPC.Checked
    End Sub
    ''' <summary>
    ''' Maps each weekday to its three-letter upper-case abbreviation.
    ''' </summary>
    Public Function GetShortDayOfTheWeekString(ByVal day As DayOfWeek) As String
        Select Case day
            Case DayOfWeek.Sunday
                Return "SUN"
            Case DayOfWeek.Monday
                Return "MON"
            Case DayOfWeek.Tuesday
                Return "TUE"
            Case DayOfWeek.Wednesday
                Return "WED"
            Case DayOfWeek.Thursday
                Return "THU"
            Case DayOfWeek.Friday
                Return "FRI"
            Case DayOfWeek.Saturday
                Return "SAT"
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Sends "#Time &lt;text&gt;" plus CRLF as ASCII bytes with no module prefix. It returns False
    ''' only when the reply contains "Err" in that exact case.
    ''' </summary>
    Private Function SetTime(ByVal DateTimeString As String) As Boolean
        Dim GarbageHeader() As Byte = New Byte() {}
        Dim GetInfoCommand As Byte()


        GetInfoCommand = System.Text.Encoding.ASCII.GetBytes("#Time " & DateTimeString & vbCrLf)
        Dim response As String = CurrentConnection.SendWaitResponse(GetInfoCommand)
        If response.Contains("Err") Then
            Return False
        Else
            Return True
        End If

    End Function


    ''' <summary>
    ''' Same format as the PC-clock button, but the value comes from the date-time picker.
    ''' </summary>
    Private Sub btnSelectDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectDate.Click
        Dim DayOfWeekAsText As String = ScheduleTask.GetInstance().GetShortDayOfTheWeekString(DateTimePickerDevice.Value.DayOfWeek)
        Dim comma As String = ", "
        Dim Separator As String = DayOfWeekAsText & comma
        Dim DateString As String = DateTimePickerDevice.Value.ToString("dd.MM.yyyy, HH:mm:ss")
        Dim DateTimeString As String = Separator & DateString

        SetTime(DateTimeString)
    End Sub
    ''' <summary>
    ''' Handles both radios. Everything time-server related is hidden first, then shown again only
    ''' for server-address mode. That mode also disables manual date setting and clears
    ''' set-time-from-PC. Timezone and DST controls are visible only in that mode.
    ''' </summary>
    Private Sub rbServerAddress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbServerAddress.CheckedChanged, rbNoSync.CheckedChanged
        btnReadServerSyncstatus.Visible = False
        LabelServerSyncStatus.Visible = False
        btnReadTimeServer.Visible = False
        IpTextBoxDateServer.Visible = False
        lblCurrentTimeServer.Visible = False
        btnReadTimeServer.Visible = False
        LabelDST.Visible = False
        LabelTimezone.Visible = False
        cmbDST.Visible = False
        TextBoxTimeZone.Visible = False

        If rbServerAddress.Checked Then
            LabelServerSyncStatus.Visible = True
            btnReadServerSyncstatus.Visible = True
            btnReadTimeServer.Visible = True
            IpTextBoxDateServer.Visible = True
            lblCurrentTimeServer.Visible = True
            btnReadTimeServer.Visible = True
            PanelSetDate.Enabled = False
            LabelDST.Visible = True
            LabelTimezone.Visible = True
            cmbDST.Visible = True
            TextBoxTimeZone.Visible = True
            cbSetTimeFromPC.Checked = False

        Else
            PanelSetDate.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Queries NTP on port 123. The server is the address in the box in server mode, otherwise the
    ''' first DNS address of My.Settings.TimeServer. The UTC result gets one hour for DST index 1,
    ''' then the timezone offset in hours, e.g. "5:30" converts to 5.50 and adds 5.5 hours. An
    ''' unparsable timezone adds no offset.
    ''' </summary>
    Private Sub btnReadTimeServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadTimeServer.Click
        Dim EndPt As Net.IPEndPoint
        Dim result As Boolean
        Dim receiveDateTime As Date
        If rbServerAddress.Checked Then
            EndPt = New Net.IPEndPoint(Net.IPAddress.Parse(IpTextBoxDateServer.IPaddress), 123)
        Else

            Dim ipEntry As System.Net.IPHostEntry = Net.Dns.GetHostEntry(My.Settings.TimeServer)

            Dim ipHostName() As Net.IPAddress = ipEntry.AddressList

            EndPt = New Net.IPEndPoint(ipHostName(0), 123)
        End If
        result = False
        receiveDateTime = GetTime(EndPt, result)
        If (cmbDST.SelectedIndex = 1) Then
            receiveDateTime = receiveDateTime.AddHours(1)
        End If
        Try
            Dim daylightSavingFactor As Decimal
            daylightSavingFactor = Convert.ToDecimal(HourTimezoneToDecimal(TextBoxTimeZone.EditText))
            receiveDateTime = receiveDateTime.AddHours(daylightSavingFactor)
        Catch ex As Exception

        End Try

        If result Then
            lblCurrentTimeServer.Text = receiveDateTime.ToString("ddd, MMM dd yyyy, HH:mm:ss")
        Else
            lblCurrentTimeServer.Text = "Failed getting Date and Time."
        End If

    End Sub


    ''' <summary>
    ''' Minimal SNTP query. A 48-byte request starting with 27 (version 3, client mode) is sent,
    ''' with a 5-second receive timeout. The transmit timestamp at offset 40 is read as big-endian
    ''' 32-bit seconds and a 32-bit fraction since the NTP epoch. Any exception sets result to
    ''' False, and the returned value is then the default DateTime.
    ''' </summary>
    Friend Function GetTime(ByRef EndPt As Net.IPEndPoint, ByRef result As Boolean) As DateTime
        Dim SendReceiveBytes(47) As Byte
        Dim CharOffsetToReceiveTimeField As Byte = 40


        Try
            Dim nowDate As Date
            Dim ntpClient As New Net.Sockets.UdpClient
            ntpClient.Client.ReceiveTimeout = 5000
            ntpClient.Connect(EndPt)

            SendReceiveBytes(0) = 27
            ntpClient.Send(SendReceiveBytes, SendReceiveBytes.Length)
            SendReceiveBytes = ntpClient.Receive(EndPt)

            nowDate = Now

            Dim Seconds As Long = 0
            Dim Fraction As Long = 0

            For i As Integer = 0 To 3
                Seconds = (Seconds << 8) Or SendReceiveBytes(CharOffsetToReceiveTimeField + i)
            Next
            For i As Integer = 4 To 7
                Fraction = (Fraction << 8) Or SendReceiveBytes(CharOffsetToReceiveTimeField + i)
            Next
            ' The fraction is scaled by 1000 / 2^32, so a fraction of &H80000000 adds 500 ms.
            Dim Milliseconds As Long = (Seconds * 1000) + (Fraction * 1000L / &H100000000L)
            ntpClient.Close()


            ' The counted span is added to the NTP epoch, giving UTC time with millisecond
            ' precision.
            Dim dateNTP As New DateTime(1900, 1, 1)
            Dim ntpSpan As TimeSpan = TimeSpan.FromTicks(Milliseconds * TimeSpan.TicksPerMillisecond)
            dateNTP += ntpSpan

            result = True
            Return dateNTP

        Catch ex As Exception
            result = False
        End Try
    End Function

    Private Sub btnGetDeviceTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetDeviceTime.Click
        Dim controlID As Integer = ActiveControlModule.ID
        Dim DeviceTimelComman As String = "#0" & controlID.ToString & "@TIME?" & vbCr
        Dim response As String
        Try
            response = CurrentConnection.SendWaitResponse(DeviceTimelComman)
            If response.Contains("TIME") Then
                response = response.Substring(response.IndexOf("TIME") + 5)
                response = response.Trim
                Dim recievedTime As Date

                If System.DateTime.TryParseExact(response, "ddd, dd.MM.yyyy, HH:mm:ss", Nothing, Globalization.DateTimeStyles.None, recievedTime) Then

                    lblCurrentDeviceTime.Text = recievedTime.ToString("ddd, MMM dd yyyy, HH:mm:ss")
                Else
                    lblCurrentDeviceTime.Text = response
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Waits up to TimeOutInSec. From 5 seconds after the start, it tries on each loop pass to
    ''' resolve the device name through DNS. A success stores the resolved IP in
    ''' _currentDeviceDetail.ip, sets dnsNotTriedYet to True and leaves the loop. Only then does it
    ''' ping that address and port for up to 15 seconds.
    ''' </summary>
    Private Sub ResolveDnsAndPingToNewIp(ByVal TimeOutInSec As Double)
        Dim LastTimeSecPassed As DateTime = Now
        Dim dawToggle As DateTime = Now
        Dim dnsNotTriedYet As Boolean = False
        Dim espNEW As New System.Net.IPEndPoint(0, 0)
        Dim dnsTriesTimeOut As DateTime = Now.AddSeconds(TimeOutInSec)
        While Now < dnsTriesTimeOut
            Application.DoEvents()
            If LastTimeSecPassed.Second() <> Now.Second() Then
                'do something every second
                LastTimeSecPassed = Now
            End If

            ' dawToggle is never moved, so after the first 5 seconds every pass makes a new DNS
            ' attempt until one succeeds or time runs out.
            If Not (dnsNotTriedYet) And (dawToggle.AddSeconds(5) < Now) Then

                Try

                    Dim GarbageHeader() As Byte = System.Text.Encoding.ASCII.GetBytes(_currentDeviceDetail.name)

                    Dim hostentry As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(_currentDeviceDetail.name)
                    espNEW = New System.Net.IPEndPoint(hostentry.AddressList(0), Integer.Parse(_currentDeviceDetail.port))
                    Dim addressIp As System.Net.IPAddress = System.Net.IPAddress.Parse(hostentry.AddressList(0).ToString())
                    Dim newIP As String = addressIp.ToString()
                    _currentDeviceDetail.ip = newIP
                    dnsNotTriedYet = True

                Catch
                    lblinfodetails.Text = "Searching for IP, please wait"
                    Continue While
                End Try
                Exit While

            End If

        End While


        If (dnsNotTriedYet) Then

            Dim pingTimeOut As DateTime = Now.AddSeconds(15)
            ping(espNEW, pingTimeOut)
            Threading.Thread.Sleep(200)

        End If

    End Sub

    ''' <summary>
    ''' Sends a UDP "#" plus CR to the endpoint about every 100 ms until timeOut. It returns True as
    ''' soon as a received datagram contains "OK", and False once the deadline passes. Send and
    ''' receive exceptions are swallowed and the loop keeps trying.
    ''' </summary>
    Private Function ping(ByVal address As System.Net.IPEndPoint, ByVal timeOut As DateTime) As Boolean


        Dim SendReceiveBytes() As Byte = System.Text.Encoding.ASCII.GetBytes("#" & Chr(13))
        Dim pingSocket As System.Net.Sockets.Socket = Nothing
        Dim recvfrombr As Byte()
        Dim recvData As Integer = 0
        Dim aresp As System.Net.EndPoint


        pingSocket = New System.Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Dgram, Net.Sockets.ProtocolType.Udp)
        Do While timeOut > Now

            Try
                Application.DoEvents()
                recvData = pingSocket.SendTo(SendReceiveBytes, 0, SendReceiveBytes.Length, Net.Sockets.SocketFlags.None, address)

                Threading.Thread.Sleep(100)
                If pingSocket.Available > 0 Then

                    recvfrombr = New Byte(pingSocket.Available - 1) {}
                    aresp = address
                    recvData = pingSocket.ReceiveFrom(recvfrombr, 0, pingSocket.Available, Net.Sockets.SocketFlags.None, aresp)


                    pingSocket.SetSocketOption(Net.Sockets.SocketOptionLevel.Socket, Net.Sockets.SocketOptionName.Broadcast, False)


                    If System.Text.Encoding.ASCII.GetString(recvfrombr).Contains("OK") Then

                        ping = True
                        Exit Function
                    Else
                        Threading.Thread.Sleep(50)
                        Continue Do

                    End If

                End If


            Catch

            End Try


        Loop


        Return False
    End Function

    Private Sub ClearFields()

        TabControlSettings.SelectTab(0)
        ipboxIP.IPaddress = "0.0.0.0"
        txtName.EditText = ""
        txtModelName.EditText = ""
        txtSN.EditText = ""
        txtKnetID.EditText = ""
        txtPort.EditText = ""
        txtPINCode.EditText = ""
        txtFirmwareVersion.EditText = ""
        txtMAC.EditText = ""
        ipboxGateway.IPaddress = "0.0.0.0"
        ipboxMask.IPaddress = "0.0.0.0"
        lblCurrentDeviceTime.Text = "Current Device Time and Date"
        lblCurrentTimeServer.Text = "Current Server Time and Date"
        IpTextBoxDateServer.IPaddress = "0.0.0.0"
        IpTextBoxDNSMaster.IPaddress = "0.0.0.0"
        IpTextBoxDNSSecondary.IPaddress = "0.0.0.0"
        TextBoxTimeZone.EditText = "0:0"

    End Sub

    ''' <summary>
    ''' Enables every control first, then disables what auxiliary modules or "Unsupported" markers
    ''' rule out, then fills values. Any exception stops filling silently, so later fields keep what
    ''' ClearFields left.
    ''' </summary>
    Private Sub RefreshFields()
        If _currentDeviceDetail Is Nothing Then Exit Sub
        If _activeMasterController Is Nothing Then Exit Sub
        cbSetTimeFromPC.Checked = _activeMasterController.SetTimeInWriteConfiguration

        lblAdminPass.Enabled = True
        txtAdminPass.ControlEnable = True

        lblUserPass.Enabled = True
        txtUserPass.ControlEnable = True
        lblSecMode.Enabled = True
        cmbxSecureMode.Enabled = True
        TabPageEthernet.Enabled = True
        txtDesc.ControlEnable = False
        CmbxDimPower.Visible = True
        lblDimLigthPower.Visible = True

        lblDNSMaster.Enabled = True
        IpTextBoxDNSMaster.Enabled = True
        lblDNSSecondary.Enabled = True
        IpTextBoxDNSSecondary.Enabled = True

        Try


            ' Auxiliary modules lose DNS, the date/time tab and all security controls regardless
            ' of what the device reports.
            If Not (TypeOf ActiveControlModule Is MasterController) Then
                lblDNSMaster.Enabled = False
                IpTextBoxDNSMaster.Enabled = False
                lblDNSSecondary.Enabled = False
                IpTextBoxDNSSecondary.Enabled = False

                TabPageDateTime.Visible = False

                lblAdminPass.Enabled = False
                txtAdminPass.ControlEnable = False
                lblUserPass.Enabled = False
                txtUserPass.ControlEnable = False
                lblSecMode.Enabled = False
                cmbxSecureMode.Enabled = False

            End If

            If Not (TypeOf ActiveControlModule Is MasterController) OrElse _currentDeviceDetail.secureMode.Contains("Unsupported") Then
                lblAdminPass.Enabled = False
                txtAdminPass.ControlEnable = False
                lblUserPass.Enabled = False
                txtUserPass.ControlEnable = False
                lblSecMode.Enabled = False
                cmbxSecureMode.Enabled = False
            End If

            If Not (TypeOf ActiveControlModule Is MasterController) OrElse _currentDeviceDetail.serverSync.Contains("Unsupported") Then
                TabPageDateTime.Enabled = False
            Else
                TabPageDateTime.Enabled = True
                TextBoxTimeZone.EditText = DecimalTimezoneToHour(_currentDeviceDetail.timezone)
                ' A dst value containing "0" selects index 0; anything else selects 1.
                cmbDST.SelectedIndex = IIf(_currentDeviceDetail.dst.Contains("0"), 0, 1)

                ' Only a serverSync value containing "1" selects server-address mode. "0", "2" or
                ' anything else selects no sync.
                If _currentDeviceDetail.serverSync.Contains("1") Then
                    rbServerAddress.Checked = True
                    IpTextBoxDateServer.IPaddress = _currentDeviceDetail.serverSyncIP
                Else
                    rbNoSync.Checked = True
                End If
            End If


            If _currentDeviceDetail.dimlightPower.Contains("Unsupported") Then
                CmbxDimPower.Visible = False
                lblDimLigthPower.Visible = False
            End If


            ipboxIP.IPaddress = _currentDeviceDetail.ip
            txtName.EditText = _currentDeviceDetail.name

            Dim splitFW() As String = _currentDeviceDetail.firmwareVersion.Split(".")
            If splitFW.Length > 3 Then
                Dim fwVersion As New System.Version(CInt(splitFW(0)), CInt(splitFW(1)), CInt(splitFW(2)), CInt(splitFW(3)))
                txtFirmwareVersion.EditText = fwVersion.ToString
            End If
            txtMAC.EditText = _currentDeviceDetail.mac


            ipboxGateway.IPaddress = _currentDeviceDetail.gateway

            ipboxMask.IPaddress = _currentDeviceDetail.netMask

            If Not _currentDeviceDetail.dnsMaster.Contains("Unsupported") Then
                IpTextBoxDNSMaster.IPaddress = _currentDeviceDetail.dnsMaster
            Else

                IpTextBoxDNSMaster.Enabled = False
            End If
            If Not _currentDeviceDetail.dnsSecondary.Contains("Unsupported") Then
                IpTextBoxDNSSecondary.IPaddress = _currentDeviceDetail.dnsSecondary

            Else
                IpTextBoxDNSSecondary.Enabled = False
            End If
            txtPort.EditText = _currentDeviceDetail.port


            chkDhcpEnabeld.Checked = _currentDeviceDetail.dhcpEnabeld


            txtModelName.EditText = _currentDeviceDetail.model
            txtKnetID.EditText = _currentDeviceDetail.knetID
            txtSN.EditText = _currentDeviceDetail.serialNum


            If Not (_currentDeviceDetail.dimlightPower Is Nothing) Or _currentDeviceDetail.dimlightPower.Contains("Unsupported") Then

                ' Selects the dim-power item that exactly matches the first character of the
                ' stored value.
                CmbxDimPower.SelectedIndex = CmbxDimPower.FindStringExact(_currentDeviceDetail.dimlightPower.Substring(0, 1))
            End If

            txtPINCode.EditText = _currentDeviceDetail.unlockKeypadpinCode
            txtDesc.EditText = _currentDeviceDetail.desc

            txtUserPass.EditText = _currentDeviceDetail.userPass
            txtAdminPass.EditText = _currentDeviceDetail.adminPass

            ' A secure mode containing "ON" selects index 0 and enables both password boxes. Any
            ' other value selects index 1 and leaves the boxes as set above.
            If Not (_currentDeviceDetail.secureMode Is Nothing) Then
                If _currentDeviceDetail.secureMode.Contains("ON") Then
                    cmbxSecureMode.SelectedIndex = 0
                    txtUserPass.ControlEnable = True
                    txtAdminPass.ControlEnable = True
                Else
                    cmbxSecureMode.SelectedIndex = 1

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub




    ''' <summary>
    ''' DHCP on locks the static IP, gateway and mask boxes. The DNS boxes are left alone.
    ''' </summary>
    Private Sub chkDhcpEnabeld_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDhcpEnabeld.CheckedChanged
        If chkDhcpEnabeld.Checked Then
            ipboxIP.Enabled = False
            ipboxGateway.Enabled = False
            ipboxMask.Enabled = False
        Else
            ipboxIP.Enabled = True
            ipboxGateway.Enabled = True
            ipboxMask.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke is blocked except ASCII codes 49 to 54 (the digits 1 to 6) and 8
    ''' (Backspace).
    ''' </summary>
    Private Sub txtPINCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPINCode.KeyPress
        e.Handled = True

        Dim GetInfoCommand As Byte() = System.Text.Encoding.ASCII.GetBytes(e.KeyChar)
        If GetInfoCommand(0) = 49 Or GetInfoCommand(0) = 50 Or GetInfoCommand(0) = 51 Or GetInfoCommand(0) = 52 Or GetInfoCommand(0) = 53 Or GetInfoCommand(0) = 54 Or GetInfoCommand(0) = 8 Then
            e.Handled = False
        End If
    End Sub


    Private Sub btnReadServerSyncstatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadServerSyncstatus.Click
        Dim controlID As Integer = ActiveControlModule.ID
        Dim ServerSync As Integer
        Dim ServerSyncString As String
        Dim DeviceTime As String = "#0" & controlID.ToString & "@TIME-SRV?" & vbCr
        Dim response As String
        Dim strarray() As String
        Try
            response = CurrentConnection.SendWaitResponse(DeviceTime)
            If response.Contains("TIME-SRV") Then
                strarray = response.Split(" ")
                If strarray.Length > 1 Then
                    strarray = strarray(1).Split(",")
                    If strarray.Length > 2 Then
                        ServerSync = Convert.ToInt32(strarray(2).Trim)
                        ServerSyncString = ""
                        Select Case ServerSync
                            Case 0
                                ServerSyncString = "Time Server not init"
                            Case 1
                                ServerSyncString = "Time updated from server (OK)"
                            Case 2
                                ServerSyncString = "Time server error, IP not valid"
                            Case 3
                                ServerSyncString = "Time server request in progress, waiting for gateway"
                            Case 4
                                ServerSyncString = "Time server request in progress, waiting for DNS resolve"
                            Case 5
                                ServerSyncString = "Time server request in progress, waiting for answer"
                            Case 6
                                ServerSyncString = "Time server error, request time out (no answer)"

                        End Select

                        LabelServerSyncStatus.Text = ServerSyncString

                    End If

                End If

            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
