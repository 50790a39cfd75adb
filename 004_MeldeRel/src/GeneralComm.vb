' Converts device settings between in-memory objects and fixed-layout byte frames, and runs the
' read and write round trips through the CommSocket singleton. Each settings kind has a parser and
' a builder. The parser rejects null or short frames and reads values from fixed offsets starting
' at index 7. The builder writes a seven-byte header and then the payload at the same offsets. The
' Read...FromDevice functions send a request and pass the reply to the matching parser. The
' Write...ToDevice functions build a frame, send it, and turn a negative socket result into False.
' Port names such as RS232_1 or ETH_3 select a frame slot, so parsers and builders must agree on
' them.
Imports System.Text
Imports ipTextbox.ipTextBox
Public Module GeneralComm
    Public Const UDP_TIMEOUT_THRESHOLD = 20000
    Public Const UDP_DEFAULT_PORT = 50000
    Public AdminPass As String = ""
    Public lastCommunicateMetod As CommunicationMethods

    Public LastConnection As ConnectionDetails

    ''' <summary>
    ''' No_Communication is the first member, so an unassigned CommunicationMethods variable (such
    ''' as lastCommunicateMetod) holds it as value 0.
    ''' </summary>
    Public Enum CommunicationMethods
        No_Communication
        Ethernet_UDP
        Serial_COM
        Serial_USB
    End Enum

    Public Class Connections
        Private _mac As String
        Private _msk As String
        Public Property ProtocolType As CommunicationMethods
        Public Property IP As String
        Public Property Port As Integer
        Public Property SerialPort As Integer
        Public Property ConnectionTime As DateTime
        
        Public Function CopyMe() As Connections
            Dim newConnection As New Connections()
            newConnection._ip = Me.IP
            newConnection.Port = Me.Port
            newConnection.SerialPort = Me.SerialPort
            newConnection.ConnectionTime = Me.ConnectionTime
            newConnection._protocolType = Me.ProtocolType
            Return newConnection
        End Function
    End Class

    ''' <summary>
    ''' Flat record of one device's identity and network settings. CommDataToDeviceDetail fills only
    ''' ip, mac, gateway, netMask, motherboard, type, firmwareVersion and name. The other fields
    ''' keep their Nothing or zero defaults until something else assigns them.
    ''' </summary>
    Public Class DeviceDetail

        Public ip As String
        Public port As String
        Public name As String
        ''' <summary>
        ''' Dot-separated hex octets without zero padding. For example, bytes 0A 1B 00 00 00 FF
        ''' become "A.1B.0.0.0.FF". AdvancedDeviceDetailToCommData parses this form back into bytes.
        ''' </summary>
        Public mac As String
        Public gateway As String
        Public netMask As String
        Public motherboard As Byte
        Public dhcpEnabeld As Boolean
        Public type As Byte
        ''' <summary>
        ''' Holds the decimal text of a 16-bit big-endian number. For example, bytes 1 and 10 give
        ''' "266".
        ''' </summary>
        Public firmwareVersion As String
        Public knetID As Integer
        Public model As String
        Public serialNum As String
        Public dimlightPower As String
        Public unlockKeypadpinCode As String
        Public unlockSlaveKeypadpinCode As String
        Public desc As String
        Public slaveDesc As String
        Public userPass As String
        Public adminPass As String
        Public secureMode As String
        Public Overrides Function toString() As String
            Return "[" & ip & "] " & name
        End Function
        ''' <summary>
        ''' True when model contains any of the listed substrings. Every string containing "RC-2C"
        ''' also contains "RC-2", so the last test never changes the result. Calling this on a
        ''' detail whose model was never set throws, because Contains is called on Nothing.
        ''' </summary>
        Public Function isKMacro() As Boolean
            Return model.Contains("RC-52") Or model.Contains("PL-18") Or model.Contains("RC-2") Or model.Contains("RC-2C")
        End Function
        ''' <summary>
        ''' Builds a new instance and copies every field one by one. Strings, numbers and Booleans
        ''' are the only field types, so the two objects can afterwards be edited independently.
        ''' </summary>
        Public Function CopyMe() As DeviceDetail
            Dim newDeviceDetail As New DeviceDetail()
            newDeviceDetail.ip = ip
            newDeviceDetail.port = port
            newDeviceDetail.name = name
            newDeviceDetail.mac = mac
            newDeviceDetail.gateway = gateway
            newDeviceDetail.netMask = netMask
            newDeviceDetail.motherboard = motherboard
            newDeviceDetail.type = type
            newDeviceDetail.firmwareVersion = firmwareVersion
            newDeviceDetail.dhcpEnabeld = dhcpEnabeld
            newDeviceDetail.knetID = knetID
            newDeviceDetail.model = model
            newDeviceDetail.serialNum = serialNum
            newDeviceDetail.dimlightPower = dimlightPower
            newDeviceDetail.unlockKeypadpinCode = unlockKeypadpinCode
            newDeviceDetail.unlockSlaveKeypadpinCode = unlockSlaveKeypadpinCode
            newDeviceDetail.desc = desc

            newDeviceDetail.userPass = userPass
            newDeviceDetail.adminPass = adminPass
            newDeviceDetail.secureMode = secureMode
            newDeviceDetail.slaveDesc = slaveDesc
            Return newDeviceDetail
        End Function
    End Class

    ''' <summary>
    ''' Parses a device-info reply frame and returns Nothing for a null frame or one shorter than 50
    ''' bytes. Offsets read: IP at 7–10, MAC at 11–16, gateway at 17–20, mask at 21–24, motherboard
    ''' at 26, type at 27, firmware at 28–29 and name at 30–49. Byte 25 is never read.
    ''' </summary>
    Public Function CommDataToDeviceDetail(ByVal commData As Byte()) As DeviceDetail

        If commData Is Nothing Then
            Return Nothing
        End If

        If (commData.Length < 50) Then
            Return Nothing
        End If

        Dim newDetail As New DeviceDetail()
        newDetail.ip = commData(7) & "." & commData(8) & "." & commData(9) & "." & commData(10)
        ' Hex does not pad, so a byte value of 5 appears as "5", not "05". MACAddress.ToString
        ' pads, so the two text forms differ.
        newDetail.mac = Hex(commData(11)) & "." & Hex(commData(12)) & "." & Hex(commData(13)) & "." & Hex(commData(14)) & "." & Hex(commData(15)) & "." & Hex(commData(16))
        newDetail.gateway = commData(17) & "." & commData(18) & "." & commData(19) & "." & commData(20)
        newDetail.netMask = commData(21) & "." & commData(22) & "." & commData(23) & "." & commData(24)
        newDetail.motherboard = commData(26)
        newDetail.type = commData(27)
        ' Big-endian: the high byte is multiplied by 256. For example, bytes 0x01 and 0x0A give
        ' 256 + 10 = 266. The result is stored as text by implicit conversion.
        newDetail.firmwareVersion = commData(28) * 256 + commData(29)
        ' The name field is at most 20 bytes, and 30 + 20 = 50 is exactly the minimum length
        ' checked above, so BytesToString never rejects the window here.
        newDetail.name = BytesToString(commData, 30, 20)
        Return newDetail
    End Function

    ''' <summary>
    ''' Converts up to maxLength bytes, starting at startIndex, to characters via Chr, stopping
    ''' early at the first 0x00 or 0xFF. Null input, or a window that would run past the end of the
    ''' array, returns an empty string rather than a partial read. For example, {72, 105, 0} read
    ''' from index 0 with maxLength 3 gives "Hi".
    ''' </summary>
    Public Function BytesToString(ByVal bytes As Byte(), ByVal startIndex As Integer, ByVal maxLength As Integer) As String
        Dim returnValue As String = ""
        If bytes Is Nothing Then
            Return returnValue
        End If
        If startIndex + maxLength > bytes.Length Then
            Return returnValue
        End If
        Dim index As Integer
        For i As Integer = 0 To maxLength - 1
            index = startIndex + i
            ' Both 0x00 and 0xFF act as terminators, so a field whose first byte is 0xFF reads as
            ' empty.
            If bytes(index) = 0 Or bytes(index) = &HFF Then
                Return returnValue
            End If
            returnValue &= Chr(bytes(index))
        Next
        Return returnValue
    End Function

    ''' <summary>
    ''' Builds a 40-byte settings frame: header at 0–6, IP at 7–10, gateway at 11–14, mask at 15–18
    ''' and name at 19–38, with index 39 left at 0. This layout carries no MAC and differs from the
    ''' one CommDataToDeviceDetail parses, so offsets cannot be shared between the two.
    ''' </summary>
    Public Function DeviceDetailToCommData(detail As DeviceDetail) As Byte()
        Dim retVal As Byte() = New Byte(39) {}
        ' The ipTextBox control serves only as a dotted-address splitter: setting IPaddress and
        ' reading the four Range values yields the octets.
        Dim iptb As New ipTextbox.ipTextBox()
        retVal(0) = &H0
        retVal(1) = &H1
        retVal(2) = &H0
        retVal(3) = &H0
        retVal(4) = &H0
        retVal(5) = &H0
        retVal(6) = &H20
        ' The same control instance is reused for gateway and mask. Each group of four reads must
        ' therefore follow its own IPaddress assignment, or it would pick up the previous address.
        iptb.IPaddress = detail.ip
        retVal(7) = CByte(iptb.RangeAValue)
        retVal(8) = CByte(iptb.RangeBValue)
        retVal(9) = CByte(iptb.RangeCValue)
        retVal(10) = CByte(iptb.RangeDValue)
        iptb.IPaddress = detail.gateway
        retVal(11) = CByte(iptb.RangeAValue)
        retVal(12) = CByte(iptb.RangeBValue)
        retVal(13) = CByte(iptb.RangeCValue)
        retVal(14) = CByte(iptb.RangeDValue)
        iptb.IPaddress = detail.netMask
        retVal(15) = CByte(iptb.RangeAValue)
        retVal(16) = CByte(iptb.RangeBValue)
        retVal(17) = CByte(iptb.RangeCValue)
        retVal(18) = CByte(iptb.RangeDValue)
        ' ASCII encoding replaces characters outside 0–127 with '?'. Names longer than 20 bytes
        ' are cut at 20, and shorter ones are zero-padded by the loop. A Nothing name makes
        ' GetBytes throw.
        Dim nameData() As Byte = System.Text.ASCIIEncoding.ASCII.GetBytes(detail.name)
        For i As Integer = 0 To 19
            If (i > nameData.Length - 1) Then
                retVal(19 + i) = &H0
            Else
                retVal(19 + i) = nameData(i)
            End If
        Next
        Return retVal
    End Function
    
    ''' <summary>
    ''' Builds a 22-byte frame: header at 0–6, six password characters at 7–12, MAC at 13–18,
    ''' motherboard at 19 and type at 20, with index 21 left at 0. Returns Nothing when the MAC text
    ''' cannot be parsed.
    ''' </summary>
    Public Function AdvancedDeviceDetailToCommData(detail As DeviceDetail, password As String) As Byte()
        Dim retVal As Byte() = New Byte(21) {}
        retVal(0) = &H0
        retVal(1) = &H1
        retVal(2) = &H0
        retVal(3) = &H9
        retVal(4) = &H0
        retVal(5) = &H0
        retVal(6) = &HE
        If password Is Nothing Then password = ""
        ' Pads the password with spaces to exactly six characters. For example, "abc" becomes "abc
        ' ", with length+1 through 6 adding three spaces. Passwords longer than six characters are
        ' not shortened, but only their first six characters are sent.
        If password.Length < 6 Then
            Dim fill As String = ""
            For i As Integer = password.Length + 1 To 6
                fill &= " "
            Next
            password &= fill
        End If
        retVal(7) = Asc(password(0))
        retVal(8) = Asc(password(1))
        retVal(9) = Asc(password(2))
        retVal(10) = Asc(password(3))
        retVal(11) = Asc(password(4))
        retVal(12) = Asc(password(5))
        Dim macNum() As String
        Try
            ' Expects six dot-separated hex parts, as CommDataToDeviceDetail writes them. A
            ' Nothing mac, fewer than six parts, or a part that is not hex or exceeds FF throws
            ' inside the Try. The Catch then makes the whole frame Nothing.
            macNum = detail.mac.Split(".")
            retVal(13) = Byte.Parse(macNum(0), System.Globalization.NumberStyles.HexNumber)
            retVal(14) = Byte.Parse(macNum(1), System.Globalization.NumberStyles.HexNumber)
            retVal(15) = Byte.Parse(macNum(2), System.Globalization.NumberStyles.HexNumber)
            retVal(16) = Byte.Parse(macNum(3), System.Globalization.NumberStyles.HexNumber)
            retVal(17) = Byte.Parse(macNum(4), System.Globalization.NumberStyles.HexNumber)
            retVal(18) = Byte.Parse(macNum(5), System.Globalization.NumberStyles.HexNumber)
        Catch ex As Exception
            Return Nothing
        End Try
        ' Both values are already Bytes, so they are copied unchanged.
        retVal(19) = detail.motherboard
        retVal(20) = detail.type
        Return retVal
    End Function

    ''' <summary>
    ''' One named port and its serial and Ethernet parameters. The portName prefix decides its kind
    ''' through the Is... tests. For serial and Ethernet names, it also decides which slot the port
    ''' takes in the settings frames.
    ''' </summary>
    Public Class PortMap
        Public portName As String
        Public portDescription As String
        Public portSerialParameters As New SerialParams()
        Public portEthernetParameters As New EthernetPort("0.0.0.0", 0)
        Public portDefaultDriver As New DriverTreeNode()
        Public mainDisplayPort As Boolean
        ''' <summary>
        ''' Chains New() to New("") to New("", ""). The resulting empty portName makes IsEmptyPort
        ''' return True.
        ''' </summary>
        Public Sub New()
            Me.New("")
        End Sub

        Public Sub New(ByVal name As String)
            Me.New(name, "")
        End Sub

        ''' <summary>
        ''' New SerialParams and EthernetPort objects are built from the source's, so editing the
        ''' copy's IP, port or serial fields leaves the source unchanged.
        ''' </summary>
        Public Sub New(ByVal copyFrom As PortMap)
            portName = copyFrom.portName
            portDescription = copyFrom.portDescription
            portSerialParameters = New SerialParams(copyFrom.portSerialParameters)
            portEthernetParameters = New EthernetPort(copyFrom.portEthernetParameters)
            portDefaultDriver = copyFrom.portDefaultDriver
            mainDisplayPort = copyFrom.mainDisplayPort
        End Sub

        Public Sub New(ByVal name As String, ByVal description As String)
            portName = name
            portDescription = description
        End Sub

        Public Overrides Function ToString() As String
            Return portDescription
        End Function

        ''' <summary>
        ''' Equality looks only at portName. Two maps named "RS232_1" with different descriptions or
        ''' settings compare equal, which also affects List.Contains and IndexOf.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            If obj Is Nothing OrElse Not TypeOf obj Is PortMap Then
                Return False
            End If
            Dim o As PortMap = obj
            If portName = o.portName Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Double negation: True when portName is Nothing, empty, or starts with "None".
        ''' </summary>
        Public Function IsEmptyPort() As Boolean
            Return Not (Not String.IsNullOrEmpty(Me.portName) AndAlso Not Me.portName.StartsWith("None"))
        End Function

        ''' <summary>
        ''' These checks test prefixes only, so "RS232_1" and "RS232_2" both count as RS232. Unlike
        ''' IsEmptyPort, they call StartsWith directly and throw if portName is Nothing.
        ''' </summary>
        Public Function IsIRPort() As Boolean
            Return Me.portName.StartsWith("IR")
        End Function

        Public Function IsRS232Port() As Boolean
            Return Me.portName.StartsWith("RS232")
        End Function

        Public Function IsRS485Port() As Boolean
            Return Me.portName.StartsWith("RS485")
        End Function

        Public Function IsEthernetPort() As Boolean
            Return Me.portName.StartsWith("ETH")
        End Function

        Public Function IsRelayPort() As Boolean
            Return Me.portName.StartsWith("RELAY")
        End Function

        Public Function IsInnerPort() As Boolean
            Return Me.portName.StartsWith("INNER")
        End Function

        Public Function IsSwitcherPort() As Boolean
            Return Me.portName.StartsWith("SWITCHER")
        End Function

        Public Function IsPowerAmpPort() As Boolean
            Return Me.portName.StartsWith("POWER_AMP")
        End Function

        Public Function IsKeypadLcdPort() As Boolean
            Return Me.portName.StartsWith("KEYPAD_LCD")
        End Function

        Public Function IsButtonColor() As Boolean
            Return Me.portName.StartsWith("BUTTON_COLOR")
        End Function

        Public Function IsIgnoreButton() As Boolean
            Return Me.portName.StartsWith("IGNORE_BUTTON")
        End Function
        Public Function IsLockPanle() As Boolean
            Return Me.portName.StartsWith("LOCK_PANEL")
        End Function
        Public Function IsButtonLigth() As Boolean
            Return Me.portName.StartsWith("LIGHT")
        End Function
    End Class

    Public Class EthernetPort
        Public ip As String
        Public port As Integer
        
        Public Sub New()
            ip = ""
            port = 0
        End Sub

        Public Sub New(ByVal ip As String, ByVal port As Integer)
            Me.ip = ip
            Me.port = port
        End Sub

        Public Sub New(ByVal copyFrom As EthernetPort)
            ip = copyFrom.ip
            port = copyFrom.port
        End Sub

        Public Function GetRangeX(ByVal index As Integer) As Integer
            If (index < 0 Or index > 3) Then Return 0
            If String.IsNullOrEmpty(ip) Then Return 0
            Dim ipAddress() As String = ip.Split(New Char() {"."c}, 4)
            If ipAddress Is Nothing OrElse ipAddress.Length < 4 Then Return 0

            Return CInt(ipAddress(index))
        End Function

        Public Function GetRangeA() As Integer
            Return GetRangeX(0)
        End Function

        Public Function GetRangeB() As Integer
            Return GetRangeX(1)
        End Function

        Public Function GetRangeC() As Integer
            Return GetRangeX(2)
        End Function

        Public Function GetRangeD() As Integer
            Return GetRangeX(3)
        End Function

        Public Function IsEmpty() As Boolean
            Return (String.IsNullOrEmpty(ip) Or ip = "0.0.0.0") And port = 0
        End Function

        Public Overrides Function ToString() As String
            Return ip & ":" & port & ""
        End Function
    End Class

    ''' <summary>
    ''' Parses a serial-settings reply and returns Nothing for null input or fewer than 19 bytes. It
    ''' yields RS232_1, RS232_2 and RS485 from 4-byte groups at 7, 11 and 15. Each group holds a
    ''' baud code, data bits and a parity letter. The fourth byte of each group (10, 14, 18) is not
    ''' read, so StopBits keeps its SerialParams default.
    ''' </summary>
    Public Function CommDataToSerialSettings(ByVal commData As Byte()) As List(Of PortMap)

        If commData Is Nothing Then
            Return Nothing
        End If

        If (commData.Length < 19) Then
            Return Nothing
        End If

        Dim retVal As New List(Of PortMap)
        Dim newPort As PortMap

        newPort = New PortMap("RS232_1")
        ' The baud byte counts multiples of 1200. For example, 8 gives 9600 and 96 gives 115200.
        newPort.portSerialParameters.BaudRate = commData(7) * 1200
        newPort.portSerialParameters.DataBits = commData(8)
        ' Parity letters match in either case. Any letter other than N, E or O leaves Parity at
        ' its SerialParams default.
        Select Case Char.ToUpper(Chr(commData(9)))
            Case "N"
                newPort.portSerialParameters.Parity = SerialParities.None
            Case "E"
                newPort.portSerialParameters.Parity = SerialParities.Even
            Case "O"
                newPort.portSerialParameters.Parity = SerialParities.Odd
        End Select
        retVal.Add(newPort)

        newPort = New PortMap("RS232_2")
        newPort.portSerialParameters.BaudRate = commData(11) * 1200
        newPort.portSerialParameters.DataBits = commData(12)
        Select Case Char.ToUpper(Chr(commData(13)))
            Case "N"
                newPort.portSerialParameters.Parity = SerialParities.None
            Case "E"
                newPort.portSerialParameters.Parity = SerialParities.Even
            Case "O"
                newPort.portSerialParameters.Parity = SerialParities.Odd
        End Select
        retVal.Add(newPort)

        newPort = New PortMap("RS485")
        newPort.portSerialParameters.BaudRate = commData(15) * 1200
        newPort.portSerialParameters.DataBits = commData(16)
        Select Case Char.ToUpper(Chr(commData(17)))
            Case "N"
                newPort.portSerialParameters.Parity = SerialParities.None
            Case "E"
                newPort.portSerialParameters.Parity = SerialParities.Even
            Case "O"
                newPort.portSerialParameters.Parity = SerialParities.Odd
        End Select
        retVal.Add(newPort)

        Return retVal
    End Function

    ''' <summary>
    ''' Builds a 19-byte frame and places each port by name: RS232_1 at 7, RS232_2 at 11, RS485 at
    ''' 15. Other names are skipped. A slot with no matching entry stays all zero, and a later
    ''' duplicate name overwrites an earlier one. A Nothing list throws in the For Each.
    ''' </summary>
    Public Function SerialSettingsToCommData(ByVal serialSettings As List(Of PortMap)) As Byte()
        Dim dataArray(18) As Byte
        dataArray(0) = &H0
        dataArray(1) = &H1
        dataArray(2) = &H0
        dataArray(3) = &H2
        dataArray(4) = &H0
        dataArray(5) = &H0
        dataArray(6) = &HC
        For Each serial As PortMap In serialSettings
            Dim indexOffset As Integer
            If serial.portName = "RS232_1" Then
                indexOffset = 7
            ElseIf serial.portName = "RS232_2" Then
                indexOffset = 11
            ElseIf serial.portName = "RS485" Then
                indexOffset = 15
            Else
                indexOffset = -1
            End If
            ' -1 marks a name outside the three serial slots, so nothing is written for it.
            If indexOffset > 0 Then
                Dim parity As String = "N"
                Select Case (serial.portSerialParameters.Parity)
                    Case SerialParities.None
                        parity = "N"
                    Case SerialParities.Even
                        parity = "E"
                    Case SerialParities.Odd
                        parity = "O"
                End Select

                ' Division yields a Double, and CByte rounds it to the nearest whole number. For
                ' example, 19200 / 1200 gives 16, while 300 / 1200 = 0.25 gives 0. Rates above
                ' 306000 exceed a byte and throw.
                dataArray(indexOffset + 0) = CByte(serial.portSerialParameters.BaudRate / 1200)
                dataArray(indexOffset + 1) = serial.portSerialParameters.DataBits
                dataArray(indexOffset + 2) = Asc(parity)
                ' The stop-bit byte is always 1, whatever StopBits holds.
                dataArray(indexOffset + 3) = 1
            End If
        Next
        Return dataArray
    End Function

    ''' <summary>
    ''' Parses an Ethernet-settings reply and returns Nothing for null input or fewer than 37 bytes.
    ''' It yields ETH_1 to ETH_5 from 6-byte groups at 7, 13, 19, 25 and 31. Each group holds four
    ''' IP bytes and a big-endian port. For example, port bytes 0x13 and 0x88 give 19 × 256 + 136 =
    ''' 5000.
    ''' </summary>
    Public Function CommDataToEthernetSettings(ByVal commData As Byte()) As List(Of PortMap)

        If commData Is Nothing Then
            Return Nothing
        End If

        If (commData.Length < 37) Then
            Return Nothing
        End If

        Dim retVal As New List(Of PortMap)
        Dim indexOffset As Integer
        Dim newPort As PortMap

        indexOffset = 7
        newPort = New PortMap("ETH_1")
        newPort.portEthernetParameters.ip = commData(indexOffset + 0) & "." & commData(indexOffset + 1) & "." & commData(indexOffset + 2) & "." & commData(indexOffset + 3)
        newPort.portEthernetParameters.port = commData(indexOffset + 4) * 256 + commData(indexOffset + 5)
        retVal.Add(newPort)

        indexOffset = 13
        newPort = New PortMap("ETH_2")
        newPort.portEthernetParameters.ip = commData(indexOffset + 0) & "." & commData(indexOffset + 1) & "." & commData(indexOffset + 2) & "." & commData(indexOffset + 3)
        newPort.portEthernetParameters.port = commData(indexOffset + 4) * 256 + commData(indexOffset + 5)
        retVal.Add(newPort)

        indexOffset = 19
        newPort = New PortMap("ETH_3")
        newPort.portEthernetParameters.ip = commData(indexOffset + 0) & "." & commData(indexOffset + 1) & "." & commData(indexOffset + 2) & "." & commData(indexOffset + 3)
        newPort.portEthernetParameters.port = commData(indexOffset + 4) * 256 + commData(indexOffset + 5)
        retVal.Add(newPort)

        indexOffset = 25
        newPort = New PortMap("ETH_4")
        newPort.portEthernetParameters.ip = commData(indexOffset + 0) & "." & commData(indexOffset + 1) & "." & commData(indexOffset + 2) & "." & commData(indexOffset + 3)
        newPort.portEthernetParameters.port = commData(indexOffset + 4) * 256 + commData(indexOffset + 5)
        retVal.Add(newPort)

        indexOffset = 31
        newPort = New PortMap("ETH_5")
        newPort.portEthernetParameters.ip = commData(indexOffset + 0) & "." & commData(indexOffset + 1) & "." & commData(indexOffset + 2) & "." & commData(indexOffset + 3)
        newPort.portEthernetParameters.port = commData(indexOffset + 4) * 256 + commData(indexOffset + 5)
        retVal.Add(newPort)

        Return retVal
    End Function

    ''' <summary>
    ''' Builds a 38-byte frame with the same five slots that CommDataToEthernetSettings reads; index
    ''' 37 stays 0. Names other than ETH_1 to ETH_5 are ignored, and missing names leave their slot
    ''' zero. Octets come from GetRangeA to D, so a blank or malformed address is written as
    ''' 0.0.0.0.
    ''' </summary>
    Public Function EthernetSettingsToCommData(ByVal portMaps As List(Of PortMap)) As Byte()
        Dim dataArray(37) As Byte
        dataArray(0) = &H0
        dataArray(1) = &H1
        dataArray(2) = &H0
        dataArray(3) = &H3
        dataArray(4) = &H0
        dataArray(5) = &H0
        dataArray(6) = &H1E
        For Each serial As PortMap In portMaps
            Dim indexOffset As Integer
            If serial.portName = "ETH_1" Then
                indexOffset = 7
            ElseIf serial.portName = "ETH_2" Then
                indexOffset = 13
            ElseIf serial.portName = "ETH_3" Then
                indexOffset = 19
            ElseIf serial.portName = "ETH_4" Then
                indexOffset = 25
            ElseIf serial.portName = "ETH_5" Then
                indexOffset = 31
            Else
                indexOffset = -1
            End If
            If indexOffset > 0 Then
                dataArray(indexOffset + 0) = CByte(serial.portEthernetParameters.GetRangeA)
                dataArray(indexOffset + 1) = CByte(serial.portEthernetParameters.GetRangeB)
                dataArray(indexOffset + 2) = CByte(serial.portEthernetParameters.GetRangeC)
                dataArray(indexOffset + 3) = CByte(serial.portEthernetParameters.GetRangeD)

                ' Splits the port big-endian. For example, 5000 gives a high byte of
                ' Truncate(19.53) = 19 and a low byte of 5000 Mod 256 = 136. Ports of 65536 or
                ' more push the high byte past 255 and make CByte throw.
                dataArray(indexOffset + 4) = CByte(Math.Truncate(serial.portEthernetParameters.port / 256))
                dataArray(indexOffset + 5) = CByte(serial.portEthernetParameters.port Mod 256)
            End If
        Next
        Return dataArray
    End Function

    ''' <summary>
    ''' Forwards to Command.IsIR and throws if cmd is Nothing.
    ''' </summary>
    Public Function IsCommandIR(ByVal cmd As Command) As Boolean
        Return cmd.IsIR
    End Function

    ''' <summary>
    ''' Passes a Nothing ConnectionDetails to the socket call. Returns Nothing when no reply
    ''' arrives, and also when the reply is too short for CommDataToSerialSettings.
    ''' </summary>
    Public Function ReadSerialSettingsFromDevice() As List(Of PortMap)
        Dim cs As CommSocket = CommSocket.GetInstance()
        Dim commData() As Byte
        Dim conn As ConnectionDetails = Nothing
        commData = cs.CommGetSerialSettings(conn)
        If commData Is Nothing Then
            Return Nothing
        End If
        Dim retVal As List(Of PortMap) = CommDataToSerialSettings(commData)
        Return retVal
    End Function
    ''' <summary>
    ''' Always sends all three serial ports. Each port starts at 9600 baud, 8 data bits and no
    ''' parity. The first entry in portMaps with the same name then overrides those values. Seven
    ''' data bits are forced to 8 and two stop bits to 1, each with a warning message box. The
    ''' stop-bit value only affects the warning, since SerialSettingsToCommData writes 1 in every
    ''' stop-bit slot.
    ''' </summary>
    Public Function WriteSerialSettingsToDevice(ByVal portMaps As List(Of PortMap)) As Boolean
        Dim newSerial = New List(Of PortMap)
        Dim baudRate = 9600
        Dim dataBits As Byte = 8
        Dim parity = SerialParities.None
        Dim newPort = New PortMap("RS232_1")

        newPort.portSerialParameters.BaudRate = baudRate
        newPort.portSerialParameters.DataBits = dataBits
        newPort.portSerialParameters.Parity = parity

        ' Exit For makes the first entry with a matching name win over any later duplicates.
        For Each p As PortMap In portMaps
            If p.portName = "RS232_1" Then
                newPort.portDescription = p.portDescription
                newPort.portSerialParameters.BaudRate = p.portSerialParameters.BaudRate
                newPort.portSerialParameters.DataBits = p.portSerialParameters.DataBits
                newPort.portSerialParameters.Parity = p.portSerialParameters.Parity
                newPort.portSerialParameters.StopBits = p.portSerialParameters.StopBits
                Exit For
            End If
        Next
        ' MsgBox is modal, so the write waits until the user dismisses each warning.
        If (newPort.portSerialParameters.DataBits = 7) Then
            MsgBox("Unsupported serial settings for (" + newPort.portDescription + "): 7 data bits." + vbCrLf + "Data bits set to 8.", MsgBoxStyle.Exclamation)
            newPort.portSerialParameters.DataBits = 8
        End If
        If (newPort.portSerialParameters.StopBits = 2) Then
            MsgBox("Unsupported serial settings for (" + newPort.portDescription + "): 2 stop bits." + vbCrLf + "Stop bits set to 1.", MsgBoxStyle.Exclamation)
            newPort.portSerialParameters.StopBits = 1
        End If
        newSerial.Add(newPort)

        newPort = New PortMap("RS232_2")
        newPort.portSerialParameters.BaudRate = baudRate
        newPort.portSerialParameters.DataBits = dataBits
        newPort.portSerialParameters.Parity = parity

        For Each p As PortMap In portMaps
            If (p.portName = "RS232_2") Then
                newPort.portDescription = p.portDescription
                newPort.portSerialParameters.BaudRate = p.portSerialParameters.BaudRate
                newPort.portSerialParameters.DataBits = p.portSerialParameters.DataBits
                newPort.portSerialParameters.Parity = p.portSerialParameters.Parity
                newPort.portSerialParameters.StopBits = p.portSerialParameters.StopBits
                Exit For
            End If
        Next
        If (newPort.portSerialParameters.DataBits = 7) Then
            MsgBox("Unsupported serial settings for (" + newPort.portDescription + "): 7 data bits." + vbCrLf + "Data bits set to 8.", MsgBoxStyle.Exclamation)
            newPort.portSerialParameters.DataBits = 8
        End If
        If (newPort.portSerialParameters.StopBits = 2) Then
            MsgBox("Unsupported serial settings for (" + newPort.portDescription + "): 2 stop bits." + vbCrLf + "Stop bits set to 1.", MsgBoxStyle.Exclamation)
            newPort.portSerialParameters.StopBits = 1
        End If
        newSerial.Add(newPort)

        newPort = New PortMap("RS485")
        newPort.portSerialParameters.BaudRate = baudRate
        newPort.portSerialParameters.DataBits = dataBits
        newPort.portSerialParameters.Parity = parity

        For Each p As PortMap In portMaps
            If p.portName = "RS485" Then
                newPort.portDescription = p.portDescription
                newPort.portSerialParameters.BaudRate = p.portSerialParameters.BaudRate
                newPort.portSerialParameters.DataBits = p.portSerialParameters.DataBits
                newPort.portSerialParameters.Parity = p.portSerialParameters.Parity
                newPort.portSerialParameters.StopBits = p.portSerialParameters.StopBits
                Exit For
            End If
        Next
        If (newPort.portSerialParameters.DataBits = 7) Then
            MsgBox("Unsupported serial settings for (" + newPort.portDescription + "): 7 data bits." + vbCrLf + "Data bits set to 8.", MsgBoxStyle.Exclamation)
            newPort.portSerialParameters.DataBits = 8
        End If
        If (newPort.portSerialParameters.StopBits = 2) Then
            MsgBox("Unsupported serial settings for (" + newPort.portDescription + "): 2 stop bits." + vbCrLf + "Stop bits set to 1.", MsgBoxStyle.Exclamation)
            newPort.portSerialParameters.StopBits = 1
        End If
        newSerial.Add(newPort)


        ' Sent with a Nothing connection argument. Only a negative result counts as failure.
        Dim commData() As Byte = SerialSettingsToCommData(newSerial)
        Dim res as Integer = CommSocket.GetInstance().CommSetSerialSettings(Nothing, commData)
        If (res < 0) Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Same flow as ReadSerialSettingsFromDevice: a missing reply or one shorter than 37 bytes
    ''' gives Nothing.
    ''' </summary>
    Public Function ReadEthernetSettingsFromDevice() As List(Of PortMap)

        Dim cs As CommSocket = CommSocket.GetInstance()
        Dim commData() As Byte
        Dim conn As ConnectionDetails = Nothing
        commData = cs.CommGetEthernetSettings(conn)
        If commData Is Nothing Then Return Nothing
        Dim retVal As List(Of PortMap) = CommDataToEthernetSettings(commData)
        Return retVal
    End Function
    ''' <summary>
    ''' Sends the list as given, with no defaults or correction. Ports absent from portMaps are
    ''' written as zero address and port.
    ''' </summary>
    Public Function WriteEthernetSettingsToDevice(ByVal portMaps As List(Of PortMap)) As Boolean
        Dim commData() As Byte = EthernetSettingsToCommData(portMaps)
        Dim res As Integer = CommSocket.GetInstance().CommSetEthernetSettings(Nothing, commData)
        If res < 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Sends a 9-byte command in which byte 7 is 1 (UnlockDevice sends 0). Success depends only on
    ''' whether the ASCII reply starts with "OK DEVICE FLAGS". The length returned by the socket
    ''' call is ignored.
    ''' </summary>
    Public Function LockDevice() As Boolean
        Dim newCommand() As Byte = {&H0, &H1, &H0, &H8, &H0, &H0, &H2, &H1, &HFF}
        Dim reply() As Byte = Nothing
        CommSocket.GetInstance.CommunicateWithConnectedDevice(newCommand, reply)
        If reply Is Nothing Then
            Return False
        End If
        Dim replyS As String = System.Text.ASCIIEncoding.ASCII.GetString(reply)
        If replyS.StartsWith("OK DEVICE FLAGS") Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same command as LockDevice except byte 7 is 0. It likewise succeeds only on a reply starting
    ''' with "OK DEVICE FLAGS".
    ''' </summary>
    Public Function UnlockDevice() As Boolean
        Dim newCommand() As Byte = {&H0, &H1, &H0, &H8, &H0, &H0, &H2, &H0, &HFF}
        Dim reply() As Byte = Nothing
        CommSocket.GetInstance.CommunicateWithConnectedDevice(newCommand, reply)
        If reply Is Nothing Then
            Return False
        End If
        Dim replyS As String = System.Text.ASCIIEncoding.ASCII.GetString(reply)
        If replyS.StartsWith("OK DEVICE FLAGS") Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Sends a 7-byte request and returns Nothing when the reported reply length is under 37.
    ''' Otherwise it reads five address-and-port pairs from 6-byte groups starting at index 7. This
    ''' is the layout CommDataToEthernetSettings uses, but the result is an array of EthernetPort
    ''' instead of named PortMaps.
    ''' </summary>
    Public Function ReadRemoteIPFromDevice() As EthernetPort()
        Dim newCommand() As Byte = {0, 0, 0, 3, 0, 0, 0}
        Dim reply() As Byte = Nothing
        Dim replyLen As Integer
        Dim index As Integer = 7
        Dim offset As Integer = 0
        Dim retVal(4) As EthernetPort
        replyLen = CommSocket.GetInstance.CommunicateWithConnectedDevice(newCommand, reply)
        If replyLen < 37 Then
            Return Nothing
        End If
        ' offset is 0, so reading starts at byte 7, and each i + 6 step moves to the next group:
        ' 7, 13, 19, 25, 31.
        Dim i As Integer = index + offset
        retVal(0) = New EthernetPort
        retVal(0).ip = reply(i + 0) & "." & reply(i + 1) & "." & reply(i + 2) & "." & reply(i + 3)
        ' Big-endian port. For example, 0x01 and 0xF4 give 256 + 244 = 500.
        retVal(0).port = reply(i + 4) * 256 + reply(i + 5)
        i = i + 6
        retVal(1) = New EthernetPort
        retVal(1).ip = reply(i + 0) & "." & reply(i + 1) & "." & reply(i + 2) & "." & reply(i + 3)
        retVal(1).port = reply(i + 4) * 256 + reply(i + 5)
        i = i + 6
        retVal(2) = New EthernetPort
        retVal(2).ip = reply(i + 0) & "." & reply(i + 1) & "." & reply(i + 2) & "." & reply(i + 3)
        retVal(2).port = reply(i + 4) * 256 + reply(i + 5)
        i = i + 6
        retVal(3) = New EthernetPort
        retVal(3).ip = reply(i + 0) & "." & reply(i + 1) & "." & reply(i + 2) & "." & reply(i + 3)
        retVal(3).port = reply(i + 4) * 256 + reply(i + 5)
        i = i + 6
        retVal(4) = New EthernetPort
        retVal(4).ip = reply(i + 0) & "." & reply(i + 1) & "." & reply(i + 2) & "." & reply(i + 3)
        retVal(4).port = reply(i + 4) * 256 + reply(i + 5)

        Return retVal

    End Function

#Region "ButtonsCommunicationController"

    ''' <summary>
    ''' Six MAC bytes with 1-based access through SetAddress. The constructor allocates indices 0–5
    ''' and zeroes them.
    ''' </summary>
    Public Class MACAddress
        Private _address() As Byte
        Public Property Address1 As Byte
            Get
                Return _address(0)
            End Get
            Set(value As Byte)
                _address(0) = value
            End Set
        End Property
        Public Property Address2 As Byte
            Get
                Return _address(1)
            End Get
            Set(value As Byte)
                _address(1) = value
            End Set
        End Property
        Public Property Address3 As Byte
            Get
                Return _address(2)
            End Get
            Set(value As Byte)
                _address(2) = value
            End Set
        End Property
        Public Property Address4 As Byte
            Get
                Return _address(3)
            End Get
            Set(value As Byte)
                _address(3) = value
            End Set
        End Property
        Public Property Address5 As Byte
            Get
                Return _address(4)
            End Get
            Set(value As Byte)
                _address(4) = value
            End Set
        End Property
        Public Property Address6 As Byte
            Get
                Return _address(5)
            End Get
            Set(value As Byte)
                _address(5) = value
            End Set
        End Property
        Public Sub New()
            ReDim _address(5)
            Address1 = 0
            Address2 = 0
            Address3 = 0
            Address4 = 0
            Address5 = 0
            Address6 = 0
        End Sub
        ''' <summary>
        ''' Splits on "." and parses each part as hex. For example, "A.1B.0.0.0.FF" sets all six
        ''' bytes. Parts beyond the sixth are dropped by SetAddress, and missing parts stay 0. Text
        ''' that is not hex, or a value over FF, throws.
        ''' </summary>
        Public Sub New(ByVal address As String)
            Me.New()
            If String.IsNullOrEmpty(address) Then Return

            Dim addr() As String = address.Split(".")
            For i As Integer = 0 To addr.Length - 1
                SetAddress(i + 1, Convert.ToByte(addr(i), 16))
            Next
        End Sub
        ''' <summary>
        ''' Indices outside 1–6 are silently ignored rather than raising an error.
        ''' </summary>
        Public Sub SetAddress(ByVal index As Integer, ByVal value As Byte)
            If (index < 1 Or index > 6) Then Return
            _address(index - 1) = value
        End Sub
        ''' <summary>
        ''' Writes each byte as two uppercase hex digits, for example "0A.1B.00.00.00.FF". The
        ''' constructor accepts both this padded form and the unpadded DeviceDetail.mac form.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim retVal As String = String.Empty
            For i As Integer = 0 To 5
                retVal &= Hex(_address(i)).PadLeft(2, "0")
                If (i < 5) Then retVal &= "."
            Next
            Return retVal
        End Function
    End Class
    ''' <summary>
    ''' Four IPv4 octets with 1-based SetAddress. This follows the same pattern as MACAddress, but
    ''' with decimal parts.
    ''' </summary>
    Public Class IPAddress
        Private _address() As Byte
        Public Property Address1 As Byte
            Get
                Return _address(0)
            End Get
            Set(value As Byte)
                _address(0) = value
            End Set
        End Property
        Public Property Address2 As Byte
            Get
                Return _address(1)
            End Get
            Set(value As Byte)
                _address(1) = value
            End Set
        End Property
        Public Property Address3 As Byte
            Get
                Return _address(2)
            End Get
            Set(value As Byte)
                _address(2) = value
            End Set
        End Property
        Public Property Address4 As Byte
            Get
                Return _address(3)
            End Get
            Set(value As Byte)
                _address(3) = value
            End Set
        End Property

        Public Sub New()
            ReDim _address(3)
            Address1 = 0
            Address2 = 0
            Address3 = 0
            Address4 = 0
        End Sub
        Public Sub New(ByVal address As String)
            Me.New()
            If String.IsNullOrEmpty(address) Then Return

            Dim addr() As String = address.Split(".")
            For i As Integer = 0 To addr.Length - 1
                SetAddress(i + 1, Convert.ToByte(addr(i)))
            Next
        End Sub
        Public Sub SetAddress(ByVal index As Integer, ByVal value As Byte)
            If (index < 1 Or index > 4) Then Return
            _address(index - 1) = value
        End Sub
        Public Overrides Function ToString() As String
            Dim retVal As String = String.Empty
            For i As Integer = 0 To 3
                retVal &= _address(i).ToString()
                If (i < 3) Then retVal &= "."
            Next
            Return retVal
        End Function
    End Class

    ''' <summary>
    ''' Reads a button label of up to 32 characters starting at byte 8, stopping at the first 0x00
    ''' or 0xFF. A Nothing reply gives "". A reply with no terminator must be at least 40 bytes
    ''' long, or indexing throws.
    ''' </summary>
    Public Function CommDataButtonLabel(ByVal commData As Byte()) As String
        If commData Is Nothing Then
            Return ""
        End If
        Dim retVal As String = ""
        Dim index As Integer = 8
        Dim charCode As Byte
        For i As Integer = 0 To 31
            charCode = commData(index + i)
            If charCode = 0 Or charCode = &HFF Then
                Exit For
            End If
            retVal &= Chr(charCode)
        Next
        Return retVal
    End Function
    ''' <summary>
    ''' Any non-negative reply length counts as success. The reply bytes themselves are not
    ''' examined.
    ''' </summary>
    Public Function EraseButtonConfiguration() As Boolean
        Dim cmd() As Byte = {0, 1, 0, 10, 0, 0, 0}
        Dim reply() As Byte = Nothing
        Dim replyLength = CommSocket.GetInstance.CommunicateWithConnectedDevice(cmd, reply)
        Return IIf(replyLength >= 0, True, False)
    End Function
    ''' <summary>
    ''' Places buttonIndex at byte 4 of an 8-byte request, so it must fit in a byte (0–255). A
    ''' missing reply ends up as an empty label via CommDataButtonLabel.
    ''' </summary>
    Public Function ReadLabelFromButton(ByVal buttonIndex As Integer) As String
        Dim reply() As Byte = Nothing

        Dim cmd() As Byte = {0, 0, 0, 1, buttonIndex, 0, 1, 0}
        CommSocket.GetInstance.CommunicateWithConnectedDevice(cmd, reply)

        Return CommDataButtonLabel(reply)
    End Function

#End Region

End Module
