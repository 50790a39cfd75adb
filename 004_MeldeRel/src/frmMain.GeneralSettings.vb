' Drives the general-settings tab of the main form: ADIO port function combos, the threshold
' dialog, the main-display radio buttons, and reading and writing the connected device's details.
' BtnSetDeviceDetails_Click compares the edited generalSettingsDetails against a copy taken before
' editing. It queues one command string per changed setting and, when the description or lock key
' changed, sends a knetSet.ini built by UpdateKnetSetFile. It then sends the queue in order
' through CommSocket. When DHCP is turned on, the device is reset and ResolveDnsAndPingToNewIp
' finds it again by name before ping waits for an "OK" reply. The shared flags ignoreAdioChange
' and ignoreRefresh stop handlers from re-prompting or refreshing while the code changes the UI
' itself.
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reacts to a port-function combo whose Tag is an AdioPort. A change the user makes first asks
    ''' whether to delete that port's ADIO triggers. Yes deletes them and rebuilds the trigger list.
    ''' No reverts the combo to the stored function (index 0 analog, 1 digital input, 2 digital
    ''' output), and the handler then applies whatever the combo shows to the port properties and
    ''' its sibling controls.
    ''' </summary>
    Private Sub HandleADIOSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is ComboBox Then
        Else
            Return
        End If

        Dim combo As ComboBox = CType(sender, ComboBox)

        If combo.Tag Is Nothing OrElse Not TypeOf combo.Tag Is AdioPort Then
            Return
        End If

        Dim port As AdioPort = CType(combo.Tag, AdioPort)

        ' ignoreAdioChange is True only while the code itself reverts the combo, so the re-entered
        ' call skips the prompt and just reapplies the stored function.
        If Not ignoreAdioChange Then
            If MsgBox("Please note that triggers and actions created with old settings may not be relevant, delete irrelevant triggers?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.Yes Then
                ActiveMasterController.Triggers.DeleteADIOTriggers(port.PortAddress)
                InitConfiguredTriggers()
            Else
                ' Setting SelectedIndex re-raises SelectedIndexChanged when the index really
                ' changes, which re-enters this handler with the flag set.
                ignoreAdioChange = True
                If port.Properties.Isdigital Then
                    If port.Properties.IsInput Then
                        combo.SelectedIndex = 1
                    Else
                        combo.SelectedIndex = 2
                    End If
                Else
                    combo.SelectedIndex = 0
                End If
                Return
            End If
        End If

        ' Cleared here so that the next change made by the user prompts again.
        ignoreAdioChange = False
        ' Relies on tab order inside the TableLayoutPanel: the next control after the combo must
        ' be the pull-up check box, and the one after that the threshold button, otherwise the
        ' CType throws InvalidCastException.
        Dim panel As TableLayoutPanel = combo.Parent
        Dim chkPullup As CheckBox = CType(panel.GetNextControl(combo, True), CheckBox)
        Dim btnThold As Control = panel.GetNextControl(chkPullup, True)
        Dim hasFunctionChanged As Boolean = False

        ' The choice is made from the combo text: "Analog", then "Input", and any other text means
        ' digital output. hasFunctionChanged tracks only a direction change. For example, digital
        ' input to analog keeps IsInput True, so the triggers are not rebuilt, while analog to
        ' output flips IsInput and they are.
        If combo.Text.Contains("Analog") Then
            If port.Properties.IsInput = False Then
                hasFunctionChanged = True
            End If
            port.Properties.Isdigital = False
            port.Properties.IsInput = True
            port.Properties.IsPullup = False
            chkPullup.Enabled = False
            chkPullup.Checked = False
            btnThold.Enabled = False
        Else
            port.Properties.Isdigital = True
            chkPullup.Enabled = True
            ' Digital modes enable the pull-up box and tick it by default. Only digital input also
            ' sets IsPullup and enables the threshold button.
            chkPullup.Checked = True
            If combo.Text.Contains("Input") Then
                If port.Properties.IsInput = False Then
                    hasFunctionChanged = True
                End If
                btnThold.Enabled = True
                port.Properties.IsPullup = True
                port.Properties.IsInput = True
            Else
                If port.Properties.IsInput = True Then
                    hasFunctionChanged = True
                End If
                port.Properties.IsInput = False
                port.Properties.IsPullup = False
                btnThold.Enabled = False
            End If
        End If

        If hasFunctionChanged Then
            InitConfiguredTriggers()
        End If
    End Sub

    ''' <summary>
    ''' Opens the AdioThreshold dialog on the clicked button's port properties and writes the edited
    ''' properties back only when the dialog returns OK, so Cancel leaves the port unchanged.
    ''' </summary>
    Private Sub HandleThresholdClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If TypeOf sender Is Button Then
        Else
            Return
        End If

        Dim btn As Button = CType(sender, Button)

        If btn.Tag Is Nothing OrElse Not TypeOf btn.Tag Is GeneralPort Then
            Return
        End If

        Dim port As AdioPort = CType(btn.Tag, AdioPort)

        Dim dialog As New AdioThreshold
        dialog.AdioProperties = port.Properties

        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            port.Properties = dialog.AdioProperties
        End If
    End Sub

    ''' <summary>
    ''' Clears MainDisplay on every port in ActiveMasterController.AllPorts, then sets it on the
    ''' port tagged on the clicked radio button, so no other listed port stays flagged.
    ''' </summary>
    Private Sub HandleCmbxMainDisplay(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If TypeOf sender Is RadioButton Then
        Else
            Return
        End If

        Dim btn As RadioButton = CType(sender, RadioButton)

        If btn.Tag Is Nothing OrElse Not (TypeOf btn.Tag Is GeneralPort) Then
            Return
        End If

        Dim Port As GeneralPort = CType(btn.Tag, GeneralPort)
        Dim otherPort As GeneralPort

        For Each otherPort In ActiveMasterController.AllPorts
            otherPort.MainDisplay = False
        Next
        Port.MainDisplay = True
    End Sub

    ''' <summary>
    ''' The button text set by RefreshGeneralSettings selects the path. "Retrieve Device Details"
    ''' confirms that the auxiliary device is attached, connects first if needed, and then reads the
    ''' details for ActiveControlModule.ID. Any other text just runs the connect menu handler.
    ''' </summary>
    Private Sub btnConnect_Click(sender As System.Object, e As System.EventArgs) Handles btnConnect.Click

        If btnConnect.Text.Contains("Retrieve") Then

                If MsgBox("Please make sure Auxiliary device is connected to Master.", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    If IsDeviceConnected() = True Then
                        generalSettingsDetails = GetDeviceDetails(ActiveControlModule.ID)
                        ' Passing True makes RefreshGeneralSettings show the setting groups for a
                        ' non-master module.
                        RefreshGeneralSettings(True)
                    Else
                        ConnectToolStripMenuItem1_Click(Nothing, Nothing)

                        ' Checked again because the connect attempt can leave the device still
                        ' disconnected, in which case nothing is read.
                        If IsDeviceConnected() = True Then

                            generalSettingsDetails = GetDeviceDetails(ActiveControlModule.ID)
                            RefreshGeneralSettings(True)
                        End If
                    End If
                Else
                    Exit Sub
                End If
        Else
            ConnectToolStripMenuItem1_Click(Nothing, Nothing)
        End If

    End Sub
    'Generate file of current settings and put in StringBuilder which will be sent to Master. FR: 1604
    Public Sub UpdateKnetSetFile(ByVal generalSettingsDetails As GeneralComm.DeviceDetail, ByRef KnetSetFile As StringBuilder)
        ' KnetSetFile is ByRef and replaced by a new builder, so the caller's variable receives
        ' only this freshly built content.
        KnetSetFile = New StringBuilder
        Dim lockkey As String = "LOCK-KEY = "
        Dim fullLockKey As String = ""
        Dim lockKeyArray As Char()
        Dim lockKeyChar As Char
        Dim i As Integer = 0

        ' A missing PIN is treated as empty so ToCharArray works; an empty PIN yields the line
        ' "LOCK-KEY = " with no digits.
        If generalSettingsDetails.unlockKeypadpinCode Is Nothing Then
            generalSettingsDetails.unlockKeypadpinCode = String.Empty
        End If


        lockKeyArray = generalSettingsDetails.unlockKeypadpinCode.ToCharArray()
        ' Joins the PIN characters with commas, with none after the last. For example, "1234"
        ' becomes "1,2,3,4", giving "LOCK-KEY = 1,2,3,4".
        For Each lockKeyChar In lockKeyArray
            If i <> lockKeyArray.Length - 1 Then
                fullLockKey = fullLockKey & lockKeyChar & ","
            Else
                fullLockKey &= lockKeyChar
            End If

            i = i + 1
        Next

        lockkey = lockkey + fullLockKey + vbCrLf

        ' Writes a [KID:1] section with the master description, then one [KID:n] section per
        ' control module. Every section gets the same lock-key line, and the extra vbCrLf after it
        ' leaves a blank line between sections.
        KnetSetFile.Append("[KID:1]" & vbCrLf)
        KnetSetFile.Append("DESCRIPTION = " & ActiveMasterController.Description & vbCrLf)
        KnetSetFile.Append(lockkey + vbCrLf)
        For Each acm As ControlModule In ActiveMasterController.ControlModules
            KnetSetFile.Append("[KID:" + acm.ID.ToString() + "]" + vbCrLf)
            KnetSetFile.Append("DESCRIPTION = " & acm.Description & vbCrLf)
            KnetSetFile.Append(lockkey + vbCrLf)
        Next

    End Sub

    ''' <summary>
    ''' Sends only the settings that differ from the values held before editing. Each change adds
    ''' one entry to sendstr at index counter. The knetSet.ini file goes out first if needed, then
    ''' the queued commands in order. Success on the last command finishes the job: an optional
    ''' reset, a reconnect and a refresh.
    ''' </summary>
    Private Sub BtnSetDeviceDetails_Click(sender As System.Object, e As System.EventArgs) Handles BtnSetDeviceDetails.Click

        Dim url As String
        Dim oldgeneralSettingsDetails As New GeneralComm.DeviceDetail
        'in case of firmware limitation , and some value is unsupported , set back the original value to not overwrite the ACM's value FR: 1608
        oldgeneralSettingsDetails = generalSettingsDetails.CopyMe
        lblinfodetails.Text = "Sending new device settings ...."
        'Prepare the commands to send according to the changes user did on GUI
        If Not generalSettingsDetails.name.Contains("Unsupported") Then
            generalSettingsDetails.name = txtName.Text
        End If

        If Not generalSettingsDetails.ip.Contains("Unsupported") Then
            generalSettingsDetails.ip = ipboxIP.IPaddress
            generalSettingsDetails.gateway = ipboxGateway.IPaddress
            generalSettingsDetails.netMask = ipboxMask.IPaddress
            generalSettingsDetails.port = txtPort.Text
            generalSettingsDetails.dhcpEnabeld = chkDhcpEnabeld.Checked
        End If

        If Not generalSettingsDetails.dimlightPower.Contains("Unsupported") Then
            generalSettingsDetails.dimlightPower = CmbxDimPower.Text
        End If

        If Not generalSettingsDetails.unlockKeypadpinCode.Contains("Unsupported") Then
            generalSettingsDetails.unlockKeypadpinCode = txtPINCode.Text
        End If

        If Not generalSettingsDetails.secureMode.Contains("Unsupported") Then
            generalSettingsDetails.secureMode = cmbxSecureMode.Text
            generalSettingsDetails.userPass = txtUserPass.Text
            generalSettingsDetails.adminPass = txtAdminPass.Text

        End If

        ' With secure mode on, a login with the stored admin password must succeed before anything
        ' is sent. On failure the progress bar and connection label are restored.
        If Secure.IsSecureModeOn Then
            If Secure.Login(GeneralComm.AdminPass) = False Then

                MsgBox("Authentication Failed!")
                ProgressBarDetails.Visible = False
                lblDetailsConnection.Visible = True
                Return
            End If
        End If

        Dim adress As Integer = ActiveControlModule.ID
        Dim readBuffer As Byte() = Encoding.ASCII.GetBytes("#" & vbCr)
        Dim updatedDetails As New GeneralComm.DeviceDetail()
        ' Addressed commands take the form "#0" + module ID + "@" + keyword + value + CR. For
        ' example, ID 5 and name "Hall" give "#05@NAME Hall" followed by CR.
        Dim UdpMulticastSendMessageipCmd As String = "#0" & adress.ToString() & "@NTIP " & generalSettingsDetails.ip & vbCr
        Dim UdpMulticastSendMessagemacCmd As String = "#0" & adress.ToString() & "@NTMC " & generalSettingsDetails.mac & vbCr
        Dim gatewaycmd As String = "#0" & adress.ToString() & "@NTGT " & generalSettingsDetails.gateway & vbCr
        Dim netMaskCmd As String = "#0" & adress.ToString() & "@NTMSK " & generalSettingsDetails.netMask & vbCr
        Dim nameCmd As String = "#0" & adress.ToString() & "@NAME " & generalSettingsDetails.name & vbCr
        Dim ethpCmd As String = "#0" & adress.ToString() & "@ETHP " & generalSettingsDetails.port & vbCr
        Dim changePowerCmd As String = "#0" & adress.ToString() & "@BACKLIT " & generalSettingsDetails.dimlightPower & vbCr
        Dim newKnetSetFile As New StringBuilder
        UpdateKnetSetFile(generalSettingsDetails, newKnetSetFile)
        KnetSetFile = newKnetSetFile
        ' The secure-mode and password commands carry no module address prefix.
        Dim secureModeCmd As String = "#SECUR " & generalSettingsDetails.secureMode & " " & vbCr
        Dim adminpassCmd As String = "#PASS ADMIN," & generalSettingsDetails.adminPass & " " & vbCr
        Dim userpassCmd As String = "#PASS USER," & generalSettingsDetails.userPass & " " & vbCr
        Dim setbyDhcpCmd As String = ""
        ' The DHCP command is built for both states; it is only queued if the DHCP setting
        ' changed.
        If generalSettingsDetails.dhcpEnabeld Then
            setbyDhcpCmd = "#0" & adress.ToString() & "@NTDH 1" & vbCr
        Else
            setbyDhcpCmd = "#0" & adress.ToString() & "@NTDH 0" & vbCr
        End If
        Dim resetCmd As String = "#RESET" & vbCr

        url = "#"
        Dim sendstr(12) As String
        Dim returnstr(12) As String
        Dim isIpChanged As Boolean = False
        Dim isNameChanged As Boolean = False
        Dim isGatewayChanged As Boolean = False
        Dim isMaskChanged As Boolean = False
        Dim isPortChanged As Boolean = False
        Dim isDhcpChanged As Boolean = False
        Dim isAdminPassowrdChanged As Boolean = False
        Dim isUserPassowrdChanged As Boolean = False
        Dim isDimLightChanged As Boolean = False
        Dim isSecureModeChanged As Boolean = False
        Dim isDescriptionChanged As Boolean = False
        Dim isLockKeyChanged As Boolean = False

        ' counter is the index of the last queued command. It stays at -1 when nothing changed, so
        ' the send loop runs zero times.
        Dim counter As Integer = -1

        Dim setfiles As String()
        ' The name command is queued before the space check, but the early exit means no command
        ' from this click is sent at all.
        If Not generalSettingsDetails.name.Equals(oldgeneralSettingsDetails.name) Then
            counter = counter + 1
            isNameChanged = True
            sendstr(counter) = nameCmd
            If generalSettingsDetails.name.Contains(" ") Then
                MsgBox("Invalid name value,space character is not a valid value,please try again.")
                ProgressBarDetails.Visible = False
                lblDetailsConnection.Visible = True
                Exit Sub
            End If
        End If
        'if change the dim lights
        If (Not oldgeneralSettingsDetails.dimlightPower Is Nothing) Or oldgeneralSettingsDetails.dimlightPower.Contains("Unsupported") Then
            If Not generalSettingsDetails.dimlightPower.Equals(oldgeneralSettingsDetails.dimlightPower) Then
                counter = counter + 1
                isDimLightChanged = True
                sendstr(counter) = changePowerCmd
            End If
        Else
        End If

        ' A description or lock-key change adds no command; it only marks knetSet.ini for
        ' rewriting below.
        If Not oldgeneralSettingsDetails.desc Is Nothing Then
            If Not generalSettingsDetails.desc.Equals(oldgeneralSettingsDetails.desc) Then
                isDescriptionChanged = True
            End If
        End If

        If Not oldgeneralSettingsDetails.unlockKeypadpinCode Is Nothing Then
            If Not generalSettingsDetails.unlockKeypadpinCode.Equals(oldgeneralSettingsDetails.unlockKeypadpinCode) Then
                isLockKeyChanged = True
            End If
        End If
        'overwrite the knet.ini file ,because of description change or lock-key change
        If isLockKeyChanged Or isDescriptionChanged Then
            setfiles = {"knetSet.ini"}
            lblDetailsConnection.Visible = False
            ProgressBarDetails.Visible = True
            ProgressBarDetails.Value = ProgressBarDetails.Maximum \ 3
            SendingFileToDevice(setfiles, KnetSetFile, "Ready")
            ProgressBarDetails.Value = ProgressBarDetails.Maximum \ 2
            Threading.Thread.Sleep(100)
            ProgressBarDetails.Value = ProgressBarDetails.Maximum
        End If

        If Not oldgeneralSettingsDetails.secureMode Is Nothing Then
            If Not generalSettingsDetails.secureMode.Equals(oldgeneralSettingsDetails.secureMode) Then
                counter = counter + 1
                isSecureModeChanged = True
                sendstr(counter) = secureModeCmd
            End If
        End If

        If Not oldgeneralSettingsDetails.adminPass Is Nothing Then
            ' A new admin password is queued only if Secure.PassValidation accepts it; otherwise
            ' the whole send is abandoned.
            If Not generalSettingsDetails.adminPass.Equals(oldgeneralSettingsDetails.adminPass) Then

                'Validation of Admin pass input user
                If Secure.PassValidation(generalSettingsDetails.adminPass) Then

                    counter = counter + 1
                    sendstr(counter) = adminpassCmd
                    isAdminPassowrdChanged = True
                Else
                    MsgBox("Invalid admin password value,@ or # character is not a valid value, please try again.")
                    Exit Sub
                End If
            End If

        End If

        If Not oldgeneralSettingsDetails.userPass Is Nothing Then
            If Not generalSettingsDetails.userPass.Equals(oldgeneralSettingsDetails.userPass) Then
                'Validation of user pass input user
                If Secure.PassValidation(generalSettingsDetails.userPass) Then
                    counter = counter + 1
                    sendstr(counter) = userpassCmd
                    isUserPassowrdChanged = True
                Else
                    MsgBox("Invalid user password value,@ or # character is not a valid value,please try again.")
                    ProgressBarDetails.Visible = False
                    lblDetailsConnection.Visible = True
                    Exit Sub
                End If
            End If
        End If

        ' The Boolean DHCP flags are compared as strings, so any change in either direction queues
        ' the DHCP command.
        If Not generalSettingsDetails.dhcpEnabeld.ToString.Equals(oldgeneralSettingsDetails.dhcpEnabeld.ToString) Then
            'command for dhcp is for both cases ( true and false)
            counter = counter + 1
            isDhcpChanged = True
            sendstr(counter) = setbyDhcpCmd

        End If
        'When user want to move to manual IP - send also additional command of mask and gateway (IP sent at the end)
        If Not generalSettingsDetails.dhcpEnabeld Then
            If Not generalSettingsDetails.gateway.Equals(oldgeneralSettingsDetails.gateway) Then
                counter = counter + 1
                isGatewayChanged = True
                sendstr(counter) = gatewaycmd

            End If
            If Not generalSettingsDetails.netMask.Equals(oldgeneralSettingsDetails.netMask) Then
                counter = counter + 1
                isMaskChanged = True
                sendstr(counter) = netMaskCmd

            End If
            ' port before the ip
            If Not oldgeneralSettingsDetails.port Is Nothing Then
                If Not generalSettingsDetails.port.ToString.Equals(oldgeneralSettingsDetails.port.ToString) Then
                    counter = counter + 1
                    isPortChanged = True
                    sendstr(counter) = ethpCmd
                End If
            End If
            'IP only if changed
            If Not generalSettingsDetails.ip.Equals(oldgeneralSettingsDetails.ip) OrElse Not generalSettingsDetails.dhcpEnabeld.ToString.Equals(oldgeneralSettingsDetails.dhcpEnabeld.ToString) Then
                counter = counter + 1
                isIpChanged = True
                sendstr(counter) = UdpMulticastSendMessageipCmd
            End If
        End If

        ' When only the file changed, the queue is empty and the loop shows no message, so success
        ' is reported here.
        If sendstr(0) = vbNullString And (isDescriptionChanged Or isLockKeyChanged) Then
            MsgBox("Settings changed successfully.")
        End If

        Dim instrint As Integer
        Dim buffer As Byte() = Nothing
        Try
            ' Commands go out in queue order. The first missing reply, or reply with "ERR",
            ' stops the loop and leaves later commands unsent.
            For i As Integer = 0 To counter
                Dim sendBuf As Byte() = Encoding.ASCII.GetBytes(sendstr(i))
                ' A positive return means a reply arrived in buffer; zero or less ends the whole
                ' send with "Device is not responding".
                instrint = CommSocket.GetInstance().CommunicateWithConnectedDevice(sendBuf, buffer)
                Dim somstr = returnstr(i)
                If instrint > 0 Then
                    returnstr(i) = Encoding.ASCII.GetString(buffer)
                    If Not Encoding.ASCII.GetString(buffer).Contains("ERR") Then
                        'Update the interface settings - for write or read from file later
                        updatedDetails = GetDeviceDetail()

                        updatedDetails.name = generalSettingsDetails.name
                        updatedDetails.ip = generalSettingsDetails.ip
                        updatedDetails.gateway = generalSettingsDetails.gateway
                        updatedDetails.netMask = generalSettingsDetails.netMask
                        updatedDetails.mac = generalSettingsDetails.mac
                        isGeneralSettingsChanged = True
                        ' The stored admin password is replaced only after the device accepts the
                        ' admin command, so later Secure.Login calls use the new one.
                        If isAdminPassowrdChanged AndAlso sendstr(i) = adminpassCmd Then
                            GeneralComm.AdminPass = generalSettingsDetails.adminPass
                        End If

                        ' Completion runs only after the last queued command is accepted. If DHCP
                        ' was just enabled, the device gets a reset before the address lookup.
                        If i = counter Then
                            If isDhcpChanged Then
                                Threading.Thread.Sleep(100)
                                If generalSettingsDetails.dhcpEnabeld Then
                                    lblDetailsConnection.Visible = False
                                    ProgressBarDetails.Visible = True
                                    lblinfodetails.Visible = True
                                    Application.DoEvents()
                                    sendBuf = Encoding.ASCII.GetBytes(resetCmd)
                                    ' Over UDP the reset goes through the UDP client and the
                                    ' lookup may take up to 120 seconds. Over serial, the port is
                                    ' opened if needed, written, closed, and the lookup may take
                                    ' up to 80 seconds.
                                    If CommSocket.GetInstance().connection._CommunicationMethod = GeneralComm.CommunicationMethods.Ethernet_UDP Then
                                        CommSocket.udpClientSocket.Send(sendBuf, sendBuf.Length)
                                        ResolveDnsAndPingToNewIp(120)
                                    Else

                                        If Not CommSocket._serialPort.IsOpen Then
                                            CommSocket._serialPort.Open()
                                        End If
                                        CommSocket._serialPort.Write(sendBuf, 0, sendBuf.Length)
                                        Try
                                            ' If closing the serial port throws, it is disposed
                                            ' and the shared reference set to Nothing.
                                            CommSocket._serialPort.Close()
                                        Catch ex As Exception
                                            CommSocket._serialPort.Dispose()
                                            CommSocket._serialPort = Nothing
                                        End Try

                                        ResolveDnsAndPingToNewIp(80)
                                    End If

                                End If

                            End If

                            ProgressBarDetails.Visible = False
                            lblDetailsConnection.Visible = True
                            lblinfodetails.Visible = False
                            ' ignoreRefresh makes any RefreshGeneralSettings call during the
                            ' reconnect return at once. It is cleared afterwards and one explicit
                            ' refresh runs.
                            If isIpChanged Or isDhcpChanged Then
                                ignoreRefresh = True
                                ReconnectDevice()
                            End If
                            MsgBox("Settings changed successfully.")
                            ignoreRefresh = False
                            RefreshGeneralSettings()

                            Exit Sub
                        End If


                    Else
                        MsgBox(Encoding.ASCII.GetString(buffer), MsgBoxStyle.Critical)
                        Exit Sub
                    End If


                Else
                    MsgBox("Device is not responding", MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Next
        Catch ex As ApplicationException
            Console.WriteLine(ex.Message)
        Finally
            ProgressBarDetails.Visible = False
        End Try


        ProgressBarDetails.Visible = False
    End Sub

    ''' <summary>
    ''' Uses the progress bar as a countdown: its maximum is the timeout in seconds and it starts at
    ''' a fifth (120 gives 24). Each pass pumps UI messages and advances the bar when the wall-clock
    ''' second changes. Once five seconds have passed since the start, every pass tries a DNS lookup
    ''' of the device name until one succeeds or time runs out.
    ''' </summary>
    Private Sub ResolveDnsAndPingToNewIp(ByVal TimeOutInSec As Double)
        Dim xsec As DateTime = Now
        Dim counterSec As DateTime = Now
        Dim endpoint As New Net.IPEndPoint(0, 0)
        Dim isDhcpResolved As Boolean = False
        'progress bar
        ProgressBarDetails.Maximum = TimeOutInSec
        ProgressBarDetails.Minimum = 0
        ProgressBarDetails.Value = TimeOutInSec / 5

        Dim timeOut As DateTime = Now.AddSeconds(TimeOutInSec)
        'Resolve URL , take time , depends on the local router.- 120 seconds till failure , else break the look and show error message
        While Now < timeOut
            Application.DoEvents()
            ' The restart message is shown only while the bar value is a multiple of 3.
            If ProgressBarDetails.Value Mod 3 = 0 Then
                lblinfodetails.Text = "DHCP is enabeld ,device is restarting."
            Else
            End If
            If Not xsec.Second = Now.Second Then
                xsec = Now
                If ProgressBarDetails.Value < ProgressBarDetails.Maximum Then
                    ProgressBarDetails.Value += 1
                End If
            End If

            If Not isDhcpResolved And counterSec.AddSeconds(5) < Now Then
                Try

                    Dim myAddrUTF8Encoding As Byte() = System.Text.Encoding.ASCII.GetBytes(generalSettingsDetails.name)
                    ' Any lookup or parse failure, including an empty address list or a
                    ' non-numeric port, lands in the Catch and the search goes on.
                    Dim hostEntry As Net.IPHostEntry = Net.Dns.GetHostEntry(generalSettingsDetails.name)
                    endpoint = New Net.IPEndPoint(hostEntry.AddressList(0), Integer.Parse(generalSettingsDetails.port))
                    Dim ipAddress As Net.IPAddress = Net.IPAddress.Parse(hostEntry.AddressList(0).ToString)
                    Dim TempIpStr As String = ipAddress.ToString
                    ' The first resolved address becomes the new IP, and the bar jumps to 60
                    ' percent (72 of 120) before leaving the loop.
                    generalSettingsDetails.ip = TempIpStr
                    ProgressBarDetails.Value = TimeOutInSec * 0.6
                    isDhcpResolved = True
                    GoTo TryPing

                Catch ex As Exception
                    lblinfodetails.Text = "Searching for IP, please wait"
                End Try
            End If

        End While

TryPing:


        'Ping
        If isDhcpResolved Then

            ' Waits up to 15 seconds for an "OK" reply; the caller does not use ping's result.
            Dim pingtimeout As DateTime = Now.AddSeconds(15)
            'Ping function with time out
            ping(endpoint, pingtimeout)

            ProgressBarDetails.Value = TimeOutInSec

            Threading.Thread.Sleep(200)
        End If
    End Sub
    'Ping - returning true when succeed
    Private Function ping(ByVal address As Net.IPEndPoint, ByVal timeOut As DateTime) As Boolean

        ' Sends the "#" + CR probe over UDP to the endpoint about every 100 ms until a reply
        ' containing "OK" arrives, which returns True, or the deadline passes, which returns
        ' False. Any exception in a pass is swallowed and the loop carries on.
        Dim url As Byte() = Encoding.ASCII.GetBytes("#" & vbCr)
        Dim s As Net.Sockets.Socket = Nothing
        Dim returnValue As Integer = 0


        s = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Dgram, Net.Sockets.ProtocolType.Udp)
        ' Send and receive timeouts of 20000 ms bound any single blocking socket call.
        s.SetSocketOption(Net.Sockets.SocketOptionLevel.Socket, Net.Sockets.SocketOptionName.ReceiveTimeout, 20000)
        s.SetSocketOption(Net.Sockets.SocketOptionLevel.Socket, Net.Sockets.SocketOptionName.SendTimeout, 20000)

        While Now < timeOut
            Try


                Application.DoEvents()
                returnValue = s.SendTo(url, 0, url.Length, Net.Sockets.SocketFlags.None, address)
                Threading.Thread.Sleep(100)

                ' Reading only when Available is positive means ReceiveFrom gets bytes already
                ' queued, into an array sized exactly to them.
                If s.Available > 0 Then

                    Dim data(s.Available - 1) As Byte
                    Dim remote As Net.EndPoint = address
                    returnValue = s.ReceiveFrom(data, 0, s.Available, Net.Sockets.SocketFlags.None, remote)
                    s.SetSocketOption(Net.Sockets.SocketOptionLevel.Socket, Net.Sockets.SocketOptionName.Broadcast, False)

                    If (Encoding.ASCII.GetString(data).Contains("OK")) Then

                        ProgressBarDetails.Value = ProgressBarDetails.Maximum
                        s.Close()
                        Return True
                    End If

                    Threading.Thread.Sleep(50)
                End If

            Catch
            End Try

        End While
        s.Close()
        Return False

    End Function

    ''' <summary>
    ''' Empties the device detail fields and resets the three IP boxes to 0.0.0.0.
    ''' </summary>
    Private Sub ClearFields()
        ipboxIP.IPaddress = "0.0.0.0"
        txtName.Text = ""
        txtModelName.Text = ""
        txtSN.Text = ""
        txtKnetID.Text = ""
        txtPort.Text = ""
        txtPINCode.Text = ""
        txtFirmwareVersion.Text = ""
        txtMAC.Text = ""
        ipboxGateway.IPaddress = "0.0.0.0"
        ipboxMask.IPaddress = "0.0.0.0"

    End Sub
    ''' <summary>
    ''' Returns at once while ignoreRefresh is set. A master controller is read directly and always
    ''' shows its groups when connected. Any other module shows "Retrieve Device Details" and
    ''' displays its groups only when the caller passes refreshslave True and the device is
    ''' connected.
    ''' </summary>
    Public Sub RefreshGeneralSettings(Optional ByVal refreshslave As Boolean = False)
        If ignoreRefresh Then
            Return
        End If

        If TypeOf ActiveControlModule Is MeldeRel.MasterController Then
            btnConnect.Text = "Connect To Device"
            generalSettingsDetails = GetDeviceDetail()
            refreshslave = True
        Else
            btnConnect.Text = "Retrieve Device Details"
        End If
        If IsDeviceConnected() And refreshslave Then
            btnConnect.Visible = False
            lblDetailsConnection.Visible = True
            BtnSetDeviceDetails.Visible = True
            grpEthSettings.Visible = True
            grpGeneralSettings.Visible = True
            grpSecure.Visible = True
        Else
            lblDetailsConnection.Visible = False
            btnConnect.Visible = True
            grpEthSettings.Visible = False
            grpGeneralSettings.Visible = False
            grpSecure.Visible = False
            BtnSetDeviceDetails.Visible = False


        End If
        ' The changed flag is reset. The port box is disabled, and the secure-mode choices are
        ' cleared before being added again so repeated refreshes do not duplicate them.
        isGeneralSettingsChanged = False
        txtPort.Enabled = False
        cmbxSecureMode.Items.Clear()
        cmbxSecureMode.Items.Add("ON" & vbNewLine)
        cmbxSecureMode.Items.Add("OFF" & vbNewLine)

        ' The connection label shows the last connection's method, and for serial or USB also its
        ' port number.
        Dim conn As ConnectionDetails = Settings.GetInstance().GetLastConnection()
        If Not conn Is Nothing Then
            If conn._CommunicationMethod = GeneralComm.CommunicationMethods.Ethernet_UDP Then
                lblDetailsConnection.Text = "Ethernet"
            ElseIf conn._CommunicationMethod = GeneralComm.CommunicationMethods.Serial_COM Then
                lblDetailsConnection.Text = "Serial Port #" + conn._ComPort.ToString
            ElseIf conn._CommunicationMethod = GeneralComm.CommunicationMethods.Serial_USB Then
                lblDetailsConnection.Text = "USB Port #" + conn._ComPort.ToString
            End If
        End If
        ' Fields are emptied before RefreshFields runs.
        ClearFields()
        RefreshFields()

    End Sub

End Class
