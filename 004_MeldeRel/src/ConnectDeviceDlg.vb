' Lets the user pick a device link (UDP over Ethernet, USB serial or a plain COM port), checks the
' input, and pings the device through the shared CommSocket instance before closing with OK. Load
' fills the controls from several sources in turn: settings, the device IP dialog, the socket's
' current connection, then the last ConnectionList entry, with each later source overwriting
' earlier ones. The radio handler enables one group box and stores the chosen method in
' originalCommunicationMethod. FormClosing copies that value and the saved COM port back into the
' public selection fields whenever the dialog closes without OK.
Imports System.Net.Sockets
Imports System.Net

Public Class ConnectDeviceDlg

    ''' <summary>
    ''' Captured in Load from the socket's connection, before the user changes anything.
    ''' </summary>
    Private originalComPort As Integer ' Keep com port if user not press OK
    ''' <summary>
    ''' Starts as No_Communication, so Load can tell it has not been set yet; the radio handler
    ''' overwrites it on every selection change.
    ''' </summary>
    Private originalCommunicationMethod As CommunicationMethods

    ''' <summary>
    ''' The public selected* fields are read by the caller after ShowDialog returns; the OK handler
    ''' fills them before its checks, so they can hold partial values after a failed attempt.
    ''' </summary>
    Public selectedIPAddress As String
    Public selectedEthPort As Integer
    Public selectedComPort As Integer
    Public selectedCommunicationMethod As CommunicationMethods
    ''' <summary>
    ''' Set to False after the "no COM ports" warning so that the warning appears only once per
    ''' dialog instance.
    ''' </summary>
    Public IsUsbPortsExist As Boolean = True
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim temp As String = "#" & vbCrLf
        Dim response() As Byte = {}
        ' A new record is made on every OK click, so a rejected attempt still leaves
        ' LastConnection holding the values filled in before the exit.
        LastConnection = New ConnectionDetails()

        '' UDP first
        If rbnEthernet.Checked = True Then
            selectedCommunicationMethod = CommunicationMethods.Ethernet_UDP
            LastConnection._CommunicationMethod = CommunicationMethods.Ethernet_UDP
            Dim ip As String = iptxtAddress.IPaddress

            ' An empty or all-zero address stops the attempt before any socket state is touched.
            If ip = "" Or ip = "0.0.0.0" Then
                MsgBox("Invalid IP address", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' The local UDP endpoint is replaced only if one already exists; Load makes sure one
            ' does.
            If CommSocket.GetInstance.UdpLocalEndPoint IsNot Nothing Then
                If txtLoalPort.Text <> CommSocket.GetInstance.UdpLocalEndPoint.ToString() Then
                    CommSocket.GetInstance.UdpLocalEndPoint = New IPEndPoint(System.Net.IPAddress.Any, Integer.Parse(txtLoalPort.Text))
                End If
            End If

            selectedIPAddress = ip
            ' TryParse leaves selectedEthPort at 0 on failure; no range check is made on a number
            ' that parses.
            If Not Integer.TryParse(portTxt.Text, selectedEthPort) Then
                MsgBox("Invalid port", MsgBoxStyle.Critical)
                Exit Sub
            End If
            LastConnection._IPAddress = ip
            LastConnection._EthPort = selectedEthPort

            ' The form stays disabled while the ping blocks, so OK cannot be clicked again
            ' mid-attempt.
            Me.Enabled = False
            Dim ok As Boolean = CommSocket.GetInstance().CommPingDevice(New ConnectionDetails(CommunicationMethods.Ethernet_UDP, selectedIPAddress, selectedEthPort, 0))

            Me.Enabled = True
            ' The socket's connection is pointed at the new address before the login and
            ' ping-result checks, so it keeps these values even if the attempt is then rejected.
            CommSocket.GetInstance().connection._CommunicationMethod = CommunicationMethods.Ethernet_UDP
            CommSocket.GetInstance().connection._IPAddress = selectedIPAddress
            CommSocket.GetInstance().connection._EthPort = LastConnection._EthPort
            ' In secure mode a login is required even when the ping failed; anything other than OK
            ' from the login form aborts.
            If Secure.IsSecureModeOn Then
                If LoginForm.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    MsgBox("Wrong passwors please try again. ")
                    Exit Sub
                End If
            End If

            If ok = False Then
                MsgBox("No response from device", MsgBoxStyle.Critical)
                Exit Sub
            End If

        Else ' Else we are connecting with USB or COM (Serial)
            ' -1 stays only if no port item is selected, and that case exits below.
            Dim number As Integer = -1
            Dim portItem As COMPortItem
            If rbnUSB.Checked = True Then
                selectedCommunicationMethod = CommunicationMethods.Serial_USB
                ' SelectedItem is Nothing when the combo is empty or unselected; DirectCast passes
                ' Nothing through, which the check below handles.
                portItem = DirectCast(cmbUSBPorts.SelectedItem, COMPortItem)
                LastConnection._CommunicationMethod = CommunicationMethods.Serial_USB
            Else
                selectedCommunicationMethod = CommunicationMethods.Serial_COM
                portItem = DirectCast(cmbxSerialPort.SelectedItem, COMPortItem)
                LastConnection._CommunicationMethod = CommunicationMethods.Serial_COM
            End If


            If portItem IsNot Nothing Then
                number = portItem.Number
            Else
                MsgBox("Select a COM port", MsgBoxStyle.Information)
                Exit Sub
            End If
            selectedComPort = number
            LastConnection._ComPort = selectedComPort

            Me.Enabled = False
            ' first, try to connect
            Dim ok As Boolean

            Try
                ' Any port that is still open after InitCOM is closed before the ping runs.
                CommSocket.GetInstance.InitCOM(selectedComPort)

                If CommSocket._serialPort.IsOpen = True Then
                    CommSocket._serialPort.Close()
                End If

                ok = CommSocket.GetInstance().CommPingDevice(New ConnectionDetails(CommunicationMethods.Serial_USB, Nothing, 0, selectedComPort))

                If System.Text.Encoding.ASCII.GetString(response).Contains("OK") Then
                    ok = True
                Else
                    ok = False
                End If

                ' A second ping is made when the result so far is False.
                If ok = False Then
                    ok = CommSocket.GetInstance().CommPingDevice(New ConnectionDetails(CommunicationMethods.Serial_USB, Nothing, 0, selectedComPort))
                End If

                CommSocket.GetInstance().connection._CommunicationMethod = CommunicationMethods.Serial_USB
                CommSocket.GetInstance().connection._ComPort = selectedComPort
            Catch
                MsgBox("Device is not connected to COM port " & number, MsgBoxStyle.Critical)
                Me.Enabled = True
                Return
            End Try

            If Secure.IsSecureModeOn Then
                If LoginForm.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    MsgBox("Wrong passwors please try again. ")
                    ' Re-enabling is needed on this exit too, since the form is still disabled
                    ' from before the Try.
                    Me.Enabled = True
                    Exit Sub
                End If
            End If
            Me.Enabled = True
            If ok = False Then
                MsgBox("Device is not connected to COM port " & number, MsgBoxStyle.Critical)
                Exit Sub
            End If

        End If

        ' DialogResult is set before Close so FormClosing sees OK and keeps the new selection;
        ' lastCommunicateMetod is what the next Load falls back to.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        lastCommunicateMetod = selectedCommunicationMethod
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ConnectDeviceDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the owner form's name contains "ManageDriver", Ethernet is disabled, and the
        ' method-selection code below then cannot pick it.
        If Me.Owner IsNot Nothing Then
            Dim ManageDriverDlgOpen As Boolean = Me.Owner.Name.Contains("ManageDriver")
            If ManageDriverDlgOpen Then
                grpEthernet.Enabled = False
                rbnEthernet.Enabled = False
            Else
                rbnEthernet.Enabled = True
            End If
        End If

        '' Defaults, and if LastConnection exist - take values from this sorce
        iptxtAddress.IPaddress = Settings.GetInstance.GetLastConnection()._IPAddress
        ' Each later assignment to iptxtAddress overrides this one; the socket's connection
        ' address below is applied unconditionally.
        portTxt.Text = "50000"

        If dlgDeviceIP.details IsNot Nothing Then
            iptxtAddress.IPaddress = dlgDeviceIP.details.ip
        End If


        originalComPort = CommSocket.GetInstance.connection._ComPort ' Remember original, and return it back if user click "Cancel"
        iptxtAddress.IPaddress = CommSocket.GetInstance.connection._IPAddress
        ' A missing UdpLocalEndPoint throws here and is caught; in both fallback paths the
        ' endpoint becomes port 0 on any address, which lets the OS pick the local port.
        Try
            txtLoalPort.Text = CommSocket.GetInstance.UdpLocalEndPoint.Port.ToString()
            If Integer.Parse(txtLoalPort.Text) <= 0 Then
                txtLoalPort.Text = "0"
                CommSocket.GetInstance.UdpLocalEndPoint = New IPEndPoint(System.Net.IPAddress.Any, 0)
            End If
        Catch
            txtLoalPort.Text = "0"
            CommSocket.GetInstance().UdpLocalEndPoint = New IPEndPoint(System.Net.IPAddress.Any, 0)
        End Try

        '--------get device COM ports---------------
        '-------------------------------------------
        Dim cdcPorts As List(Of String) = Win32_UsbDevice.GetTelvilorCdcPorts()
        cmbUSBPorts.Items.Clear()
        For Each s As String In cdcPorts
            ' A name such as "COM12" gives 12; names that are too short or have a non-numeric tail
            ' are skipped.
            If s.StartsWith("COM") AndAlso s.Length > 3 Then
                Dim num As Integer
                If Integer.TryParse(s.Substring(3), num) Then
                    cmbUSBPorts.Items.Add(New COMPortItem(s, num))
                End If
            End If
        Next
        '---------------------------------------------------------------

        If originalCommunicationMethod = CommunicationMethods.No_Communication Then
            originalCommunicationMethod = lastCommunicateMetod
        End If

        ' Checking a radio fires rbnConnectionMethod_CheckedChanged, which writes
        ' originalCommunicationMethod again. Example: Ethernet saved but rbnEthernet disabled
        ' falls to the last branch, selecting USB and switching the socket to Serial_USB.
        If originalCommunicationMethod = CommunicationMethods.Serial_USB Then
            rbnUSB.Checked = True
        ElseIf originalCommunicationMethod = CommunicationMethods.Ethernet_UDP And rbnEthernet.Enabled = True Then
            rbnEthernet.Checked = True
        ElseIf originalCommunicationMethod = CommunicationMethods.Serial_COM Then
            rbnSerial.Checked = True
        Else
            rbnUSB.Checked = True
            CommSocket.GetInstance().connection._CommunicationMethod = CommunicationMethods.Serial_USB
        End If

        If cmbUSBPorts.Items.Count > 0 Then
            cmbUSBPorts.SelectedIndex = 0
        End If

        ' The last entry is used only when the list has at least two items: Count 3 gives index 2
        ' and is used, Count 1 gives index 0 and is skipped.
        Dim connListIndex As Integer = frmMain.ConnectionList.Count - 1
        Dim c As New Connections()
        If connListIndex > 0 Then
            c = frmMain.ConnectionList(connListIndex)
            iptxtAddress.IPaddress = c.IP

            ' An address beginning with "0" resets the port to 50000 and chooses the radio from
            ' the entry's protocol, with anything other than UDP or USB mapped to COM.
            If iptxtAddress.IPaddress.StartsWith("0") Then
                If frmMain.ConnectionList.Count > 0 Then
                    portTxt.Text = "50000"
                    If c.ProtocolType = CommunicationMethods.Ethernet_UDP Then
                        rbnEthernet.Checked = True
                    ElseIf c.ProtocolType = CommunicationMethods.Serial_USB Then
                        rbnUSB.Checked = True
                    Else
                        rbnSerial.Checked = True
                    End If
                End If
            End If
        End If

        '------Get computer COM ports------
        cmbxSerialPort.Items.Clear()
        For Each portName As String In My.Computer.Ports.SerialPortNames
            ' Takes names like "COM7" (7); others (Linux's /dev/ttyS0) are skipped, as for USB above.
            If portName.StartsWith("COM") Then cmbxSerialPort.Items.Add(New COMPortItem(portName, CInt(portName.Substring(3))))
        Next
        '----------------------------------
        If connListIndex > 0 Then
            If c.ProtocolType = CommunicationMethods.Serial_COM Then
                ' Example: SerialPort 4 looks up "COM4"; if it is not listed, FindStringExact
                ' returns -1 and the selection is cleared.
                cmbxSerialPort.SelectedIndex = cmbxSerialPort.FindStringExact("COM" & c.SerialPort.ToString())
            End If

        End If
    End Sub

    Private Sub ConnectDeviceDlg_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancel, the close box and any failed OK all take this path.
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then
            selectedCommunicationMethod = originalCommunicationMethod
            selectedComPort = originalComPort
        End If
    End Sub

    ''' <summary>
    ''' One handler for all three radios; it runs for both the radio being unchecked and the one
    ''' being checked, and the checked state decides the result.
    ''' </summary>
    Private Sub rbnConnectionMethod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnUSB.CheckedChanged, rbnEthernet.CheckedChanged, rbnSerial.CheckedChanged
        If rbnEthernet.Checked Then
            grpEthernet.Enabled = True
            grpUSB.Enabled = False
            grpSerial.Enabled = False
            originalCommunicationMethod = CommunicationMethods.Ethernet_UDP
        ElseIf rbnUSB.Checked Then
            grpEthernet.Enabled = False
            grpUSB.Enabled = True
            grpSerial.Enabled = False

            originalCommunicationMethod = CommunicationMethods.Serial_USB

            ' The warning needs both port lists to be empty, and it is shown at most once because
            ' of the flag.
            If cmbUSBPorts.Items.Count = 0 And cmbxSerialPort.Items.Count = 0 And IsUsbPortsExist = True Then
                MsgBox("There are no available COM ports", MsgBoxStyle.Exclamation)
                IsUsbPortsExist = False
            End If
        Else
            originalCommunicationMethod = CommunicationMethods.Serial_COM
            grpEthernet.Enabled = False
            grpUSB.Enabled = False
            grpSerial.Enabled = True
        End If
    End Sub

    Private Sub btnFactoryDefaultAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFactoryDefaultAddress.Click
        ' Restores the address from the FactoryAddress setting together with the default UDP port
        ' 50000.
        iptxtAddress.IPaddress = My.Settings.FactoryAddress
        portTxt.Text = (50000).ToString()
    End Sub

    Private Sub btnRefreshPorts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshPorts.Click
        ' Uses the same name parsing as Load and again selects the first port found.
        Dim cdcPorts As List(Of String) = Win32_UsbDevice.GetTelvilorCdcPorts()
        cmbUSBPorts.Items.Clear()
        For Each s As String In cdcPorts
            If s.StartsWith("COM") AndAlso s.Length > 3 Then
                Dim num As Integer
                If Integer.TryParse(s.Substring(3), num) Then
                    cmbUSBPorts.Items.Add(New COMPortItem(s, num))
                End If
            End If
        Next

        If cmbUSBPorts.Items.Count > 0 Then
            cmbUSBPorts.SelectedIndex = 0
        End If
    End Sub
#Region "COMPortItem"
    ''' <summary>
    ''' The combo boxes display Name through ToString, while the OK handler uses Number as the port
    ''' to open.
    ''' </summary>
    Private Class COMPortItem

        Private _name As String
        Private _number As Integer

        Public Property Name() As String
            Get
                Return Me._name
            End Get
            Set(ByVal value As String)
                Me._name = value
            End Set
        End Property

        Public Property Number() As Integer
            Get
                Return Me._number
            End Get
            Set(ByVal value As Integer)
                Me._number = value
            End Set
        End Property

        Public Sub New(ByVal name As String, ByVal number As Integer)
            Me.Name = name
            Me.Number = number
        End Sub

        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
    End Class
#End Region
End Class
