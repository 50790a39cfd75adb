Imports System.IO
Imports System.Text

''' <summary>
''' frmMain's connection to the device (through CommSocket and ConnectDeviceDlg), the device's
''' details for the general settings tab, and the active project items, as the other parts of
''' frmMain and the old dialogs call them.
''' </summary>
Partial Public Class frmMain

    ''' <summary>
    ''' Every connection made through the Connect menu, the latest last; ConnectDeviceDlg offers
    ''' the latest again.
    ''' </summary>
    Public ConnectionList As New List(Of GeneralComm.Connections)

    ''' <summary>
    ''' The old dialogs, Drivers and WebGeneral read frmMain's paths from its default instance, which
    ''' the program makes but does not show, so they are set as it is made: MainForm's drivers file
    ''' in the working directory MainForm keeps in the registry; the Old name mirrors it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        mainDirectory = MainForm.GetWorkingDirectory()
        defaultDriversFile = "Drivers3.xml"
        defaultDriversFileName = mainDirectory & "\" & defaultDriversFile
        defaultDriversFileNameOld = defaultDriversFileName
        GLTelvilorFilesFolder = mainDirectory & "\GL\TelvilorFiles\"
    End Sub

    Public Property ActiveMasterController() As MasterController
        Get
            Return _activeMasterController
        End Get
        Set(ByVal value As MasterController)
            _activeMasterController = value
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

    ''' <summary>
    ''' Lists the active master controller's triggers; none is selected afterwards, and the trigger
    ''' buttons are set for that (clearing the list raises no SelectedIndexChanged).
    ''' </summary>
    Private Sub InitConfiguredTriggers()
        LBConfiguredTriggers.Items.Clear()
        LBConfiguredTriggers_SelectedIndexChanged(Nothing, Nothing)
        If ActiveMasterController Is Nothing Then Return
        ' GPI/O triggers are offered when the master or a module has an ADIO input.
        BtnADIOTrigger.Visible = ActiveMasterController.HasAdioInput() OrElse ActiveMasterController.ControlModules.Any(Function(cm) cm.HasAdioInput())
        For Each trigger As BasicTrigger In ActiveMasterController.Triggers.Triggers
            LBConfiguredTriggers.Items.Add(trigger)
        Next
    End Sub

    Public Function IsDeviceConnected() As Boolean
        Return CommSocket.GetInstance().connection._CommunicationMethod <> GeneralComm.CommunicationMethods.No_Communication
    End Function

    Private Sub ConnectToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToolStripMenuItem1.Click
        If ConnectDeviceDlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' The dialog sets CommSocket's method as it opens: a cancel keeps the connection frmMain had.
            CommSocket.GetInstance().connection._CommunicationMethod = currentConn.ProtocolType
            Return
        End If
        currentConn.ProtocolType = ConnectDeviceDlg.selectedCommunicationMethod
        currentConn.IP = ConnectDeviceDlg.selectedIPAddress
        currentConn.Port = ConnectDeviceDlg.selectedEthPort
        currentConn.SerialPort = ConnectDeviceDlg.selectedComPort
        currentConn.ConnectionTime = Now
        ConnectionList.Add(currentConn.CopyMe())
        lblConnection.Text = "Connected"
        RefreshGeneralSettings()
    End Sub

    Public Sub DisconnectDevice()
        CommSocket.GetInstance().CloseCOM()
        CommSocket.GetInstance().connection._CommunicationMethod = GeneralComm.CommunicationMethods.No_Communication
        currentConn.ProtocolType = GeneralComm.CommunicationMethods.No_Communication
        lblConnection.Text = "(Not Connected)"
        RefreshGeneralSettings()
    End Sub

    ''' <summary>
    ''' Connects again to the device of currentConn (after a reset or an address change), logging in
    ''' again when its secure mode is on. False when it does not answer.
    ''' </summary>
    Public Function ReconnectDevice() As Boolean
        Dim cs As CommSocket = CommSocket.GetInstance()
        ' The restarted device's port may be gone: CloseCOM then shows no message of its own.
        wasRestart = True
        cs.CloseCOM()
        wasRestart = False
        cs.connection._CommunicationMethod = currentConn.ProtocolType
        If currentConn.ProtocolType = GeneralComm.CommunicationMethods.Ethernet_UDP Then
            ' A DHCP change finds the device under a new address (generalSettingsDetails.ip).
            If generalSettingsDetails IsNot Nothing AndAlso Not String.IsNullOrEmpty(generalSettingsDetails.ip) AndAlso generalSettingsDetails.dhcpEnabeld Then
                currentConn.IP = generalSettingsDetails.ip
            End If
            cs.connection._IPAddress = currentConn.IP
            cs.connection._EthPort = currentConn.Port
        Else
            cs.connection._ComPort = currentConn.SerialPort
            cs.InitCOM(currentConn.SerialPort)
        End If

        Dim ok As Boolean = cs.CommIdentifyDevice(Nothing) IsNot Nothing
        If ok AndAlso Secure.IsSecureModeOn Then
            ok = Secure.Login(GeneralComm.AdminPass)
        End If
        If Not ok Then
            DisconnectDevice()
            MsgBox("Failed to reconnect device, please try again.", MsgBoxStyle.Critical)
            Return False
        End If
        lblConnection.Text = "Connected"
        RefreshGeneralSettings()
        Return True
    End Function

    ''' <summary>
    ''' Sends one query and returns the value of the device's answer (the text after the command's
    ''' name, and after "key," for a query with a key), "Unsupported" for ERR 002, "" for another
    ''' error; Nothing when the device does not answer.
    ''' </summary>
    Private Function QueryDevice(ByVal query As String) As String
        Dim reply As Byte() = Nothing
        If CommSocket.GetInstance().CommunicateWithConnectedDevice(Encoding.ASCII.GetBytes(query & vbCr), reply) <= 0 OrElse reply Is Nothing Then
            Return Nothing
        End If
        Dim text As String = Encoding.ASCII.GetString(reply).Trim()
        If text.Contains("ERR 002") Then Return "Unsupported"
        If text.Contains("ERR") Then Return ""
        Dim space As Integer = text.IndexOf(" ")
        If space < 0 Then Return ""
        Dim value As String = text.Substring(space + 1).Trim()
        If query.Contains("? ") Then value = value.Substring(value.IndexOf(",") + 1)
        Return value
    End Function

    ''' <summary>
    ''' Reads the settings of the module with this K-NET ID from the connected device; Nothing when
    ''' it does not answer.
    ''' </summary>
    Public Function GetDeviceDetails(ByVal knetid As Integer) As GeneralComm.DeviceDetail
        Dim prefix As String = "#0" & knetid.ToString() & "@"
        Dim ask = Function(query As String) If(QueryDevice(query), "")
        Dim details As New GeneralComm.DeviceDetail
        details.name = QueryDevice(prefix & "NAME?")
        If details.name Is Nothing Then Return Nothing
        details.knetID = knetid
        details.ip = ask(prefix & "NTIP?")
        details.mac = ask(prefix & "NTMC?")
        details.gateway = ask(prefix & "NTGT?")
        details.netMask = ask(prefix & "NTMSK?")
        details.port = ask(prefix & "ETHP?")
        details.dhcpEnabeld = ask(prefix & "NTDH?") = "1"
        details.model = ask(prefix & "MODEL?")
        details.serialNum = ask(prefix & "SN?")
        details.firmwareVersion = ask(prefix & "VERSION?")
        details.dimlightPower = ask(prefix & "BACKLIT?")
        details.unlockKeypadpinCode = ask(prefix & "LOCK-KEY?")
        details.desc = ask("#DESCRIPTION? " & knetid.ToString())
        details.userPass = ask("#PASS? USER")
        details.adminPass = ask("#PASS? ADMIN")
        details.secureMode = ask("#SECUR?")
        Return details
    End Function

    ''' <summary>
    ''' The connected device's own settings (K-NET ID 1).
    ''' </summary>
    Public Function GetDeviceDetail() As GeneralComm.DeviceDetail
        currentDeviceDetail = GetDeviceDetails(1)
        Return currentDeviceDetail
    End Function

    ''' <summary>
    ''' Shows generalSettingsDetails in the general settings tab; fields the device does not
    ''' support are disabled.
    ''' </summary>
    Private Sub RefreshFields()
        If generalSettingsDetails Is Nothing Then Exit Sub
        Dim d As GeneralComm.DeviceDetail = generalSettingsDetails
        txtName.Text = d.name
        ipboxIP.IPaddress = d.ip
        ipboxGateway.IPaddress = d.gateway
        ipboxMask.IPaddress = d.netMask
        txtPort.Text = d.port
        chkDhcpEnabeld.Checked = d.dhcpEnabeld
        txtMAC.Text = d.mac
        txtModelName.Text = d.model
        txtSN.Text = d.serialNum
        txtKnetID.Text = d.knetID.ToString()
        txtFirmwareVersion.Text = d.firmwareVersion
        CmbxDimPower.Text = d.dimlightPower
        CmbxDimPower.Enabled = Not d.dimlightPower.Contains("Unsupported")
        txtPINCode.Text = d.unlockKeypadpinCode
        txtDesc.Text = d.desc
        txtUserPass.Text = d.userPass
        txtAdminPass.Text = d.adminPass
        cmbxSecureMode.SelectedIndex = If(d.secureMode.Contains("ON") Or d.secureMode = "1", 0, 1)
        grpSecure.Enabled = Not d.secureMode.Contains("Unsupported")
    End Sub

    ''' <summary>
    ''' Loads each named file to the device with this text (UTF-8) or these bytes as its content:
    ''' "#LOAD name,size", and once the device answers with expectedReply, the content in numbered
    ''' packets. False as soon as one fails.
    ''' </summary>
    Public Function SendingFileToDevice(ByVal fileNames As String(), ByVal content As StringBuilder, ByVal expectedReply As String) As Boolean
        Return SendingFileToDevice(fileNames, Encoding.UTF8.GetBytes(content.ToString()), expectedReply)
    End Function

    Public Function SendingFileToDevice(ByVal fileNames As String(), ByVal data As Byte(), ByVal expectedReply As String) As Boolean
        Dim cs As CommSocket = CommSocket.GetInstance()
        For Each fileName As String In fileNames
            Dim reply As Byte() = Nothing
            Dim header As Byte() = Encoding.ASCII.GetBytes("#LOAD " & fileName & "," & data.Length.ToString() & vbCr)
            If cs.CommunicateWithConnectedDevice(header, reply) <= 0 OrElse reply Is Nothing OrElse
                Not Encoding.ASCII.GetString(reply).ToUpper().Contains(expectedReply.ToUpper()) Then
                Return False
            End If
            If cs.connection._CommunicationMethod = GeneralComm.CommunicationMethods.Ethernet_UDP Then
                If cs.CommunicateWithDeviceUDPForSendingFiles(cs.connection._IPAddress, cs.connection._EthPort, New MemoryStream(data), reply) <= 0 Then Return False
            Else
                ' The packets CommunicateWithDeviceUDPForSendingFiles sends: number and length (data
                ' plus the two check bytes "AA"), high byte first, then up to 50 data bytes.
                Dim packets As New List(Of Byte())
                For offset As Integer = 0 To data.Length - 1 Step 50
                    Dim count As Integer = Math.Min(50, data.Length - offset)
                    Dim packet(count + 5) As Byte
                    packet(0) = (packets.Count + 1) \ 256
                    packet(1) = (packets.Count + 1) Mod 256
                    packet(2) = (count + 2) \ 256
                    packet(3) = (count + 2) Mod 256
                    Array.Copy(data, offset, packet, 4, count)
                    packet(count + 4) = 65
                    packet(count + 5) = 65
                    packets.Add(packet)
                Next
                If Not cs.SendFileToDeviceThrowConnectedSerialPort(packets.ToArray(), fileName) Then Return False
            End If
        Next
        Return True
    End Function
End Class
