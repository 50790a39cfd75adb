' Talks to a device over a serial port or over UDP, always through one shared instance. The
' identify, ping, get and set helpers each build a small command buffer and pass it to
' CommunicateWithDeviceSync. That method picks UDP or serial from the given ConnectionDetails, or
' from the connection field when none is given, and returns a byte count or a negative code. The
' serial path opens the shared port once in InitCOM; each exchange then clears the driver buffers,
' writes, waits for the first reply byte and gathers bytes until the line goes quiet. Each UDP
' exchange opens a fresh socket, optionally bound to a remembered local endpoint, sends and polls
' for the reply while pumping UI messages, and discovery broadcasts a probe and collects replies
' until a timeout.
Option Strict Off
Option Explicit On
Imports System.Net, System.Net.Sockets, System.IO, MeldeRel.GeneralComm
Imports System.Text
Imports System.Threading

''' <summary>
''' Callers reach the one instance through GetInstance, and the serial port and UDP client are
''' Shared fields, so every caller works on the same port state.
''' </summary>
Public Class CommSocket
    ''' <summary>
    ''' Held only inside GetInstance, so the null check and the creation run as one step across
    ''' threads.
    ''' </summary>
    Private Shared _mu As Mutex = New Mutex()
    Private Shared _muBuff As Mutex = New Mutex()
#Region "Members"
    'Global Communication Socket 
    Public Shared udpClientSocket As UdpClient

    'General 
    Public connection As New ConnectionDetails 'connection Details Class instance
    ''' <summary>
    ''' When True, SendCOMToDevice puts a 14-byte length header in front of each command. When False
    ''' the command goes out unchanged.
    ''' </summary>
    Public sendCOMWithHeader As Boolean = False
    Private gCommType As Integer = 0

    'Serial  
    Public Shared _serialPort As IO.Ports.SerialPort

    'UDP
    Public UdpLocalEndPoint As IPEndPoint
    ''' <summary>
    ''' Each UDP exchange binds its socket to UdpLocalEndPoint when that is set. This flag records
    ''' whether that Bind threw (True) or succeeded (False), and it is left unchanged when no
    ''' endpoint is set.
    ''' </summary>
    Public IsBindingFailed As Boolean = False

    ' UPD Device Discovery
    Public threadDiscoverTimeout As Integer
    ''' <summary>
    ''' Inputs and outputs of UDPDiscoverDevicesSync: the listen time in milliseconds, the reply
    ''' count or negative code it leaves in threadDiscoverRC, and threadDiscoverProcessing, which is
    ''' True only while a discovery is running.
    ''' </summary>
    Public threadDiscoverDevices As GeneralComm.DeviceDetail()
    Public threadDiscoverRC As Integer
    Public threadDiscoverProcessing As Boolean
    ''' <summary>
    ''' Raised once per received datagram, on whatever thread runs the discovery, so handlers that
    ''' touch form controls have to marshal to the UI thread when discovery runs on a worker thread.
    ''' </summary>
    Public Event DiscoverDeviceFound(ByVal device As GeneralComm.DeviceDetail)
    ''' <summary>
    ''' Raised at the very end of UDPDiscoverDevicesSync, after the socket is closed and
    ''' threadDiscoverRC is set, whether the run succeeded or failed.
    ''' </summary>
    Public Event DiscoverDeviceComplete()

    ' UDP Command 
    Public th_timeout As Integer
    ''' <summary>
    ''' Inputs and outputs of UDPDiscoverDevicesThread: the listen time in milliseconds and the
    ''' array it grows with one entry per reply.
    ''' </summary>
    Public th_devices As GeneralComm.DeviceDetail()
    Public th_list As ListBox
    Public Event GotIP(ByVal address As String)

    ''' <summary>
    ''' Used by CommunicateWithDeviceAsync instead of arguments: the target (Nothing means use
    ''' connection), the command to send, the reply buffer and the result code.
    ''' </summary>
    Private threadConnectionDetails As ConnectionDetails
    Private threadSBuff As Byte()
    Private threadRBuff As Byte()
    Private threadRC As Integer

#End Region
    'Class for Singleton
#Region "Class Singlton Implement"

    ' Singleton instance of this class 
    Private Shared WithEvents _singleton As CommSocket

    ' Return the singleton instance of this class 
    Public Shared Function GetInstance() As CommSocket
        ' The mutex keeps concurrent first calls from creating two instances. Finally releases it
        ' even if the constructor throws.
        _mu.WaitOne()
        Try
            If _singleton Is Nothing Then
                _singleton = New CommSocket()
            End If
        Finally
            _mu.ReleaseMutex()
        End Try

        Return _singleton
    End Function

    ' Private constructor 
    Private Sub New()

    End Sub

#End Region

#Region "Serial Communication - Generic Functions"
    'started working with this COM to send more Telvilor protocol methods
    'COM function to send to COM
    Public Sub InitCOM(ByVal comPort As Integer)
        ' Runs only when serial is selected, either in connection or through the serial or USB
        ' option of ConnectDeviceDlg; in any other case the call does nothing.
        If connection._CommunicationMethod = CommunicationMethods.Serial_COM Or connection._CommunicationMethod = CommunicationMethods.Serial_USB Or ConnectDeviceDlg.rbnSerial.Checked = True Or ConnectDeviceDlg.rbnUSB.Checked = True Then
            ' The SerialPort object is created once and then reused. If it is already open the
            ' method returns at once, so a different comPort takes effect only after CloseCOM.
            If _serialPort Is Nothing Then
                _serialPort = New IO.Ports.SerialPort
            ElseIf _serialPort.IsOpen() Then
                Exit Sub
            End If


            ' 115200 baud, 8 data bits, one stop bit, no parity, with 1-second read and write
            ' timeouts. An Open failure is swallowed, so callers only notice it through
            ' ValidateCOM returning False or a failed send.
            Try
                _serialPort.PortName = ("COM" & comPort)
                _serialPort.BaudRate = 115200
                _serialPort.DataBits = 8
                _serialPort.StopBits = IO.Ports.StopBits.One
                _serialPort.Parity = IO.Ports.Parity.None
                _serialPort.ReadTimeout = 1000
                _serialPort.WriteTimeout = 1000

                _serialPort.Open()
            Catch ex2 As Exception
            End Try
        End If
    End Sub

    Public Sub CloseCOM()
        ' Does nothing when the port was never created or is already closed.
        If _serialPort Is Nothing OrElse _serialPort.IsOpen = False Then Exit Sub
        Try
            _serialPort.Close()
        Catch
            ' While frmMain.wasRestart is set, the failure message is suppressed.
            If frmMain.wasRestart = False Then 'avoid double message
                MsgBox("Failed to disconnect, check physical connection.", vbOKOnly + vbOKOnly, Nothing)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Probes a port with a separate Rs232 object at 9600 baud and leaves the shared _serialPort
    ''' untouched. Returns True only when Open leaves the port open, and closes it again before
    ''' returning; any exception gives False.
    ''' </summary>
    Public Function TestCOM(ByVal comPort As Integer) As Boolean
        Dim com As New Rs232

        With com
            .Port = comPort
            .BaudRate = 9600 ' Currently, we do not allow user to change the baud rate.
            .DataBit = 8
            .StopBit = Rs232.DataStopBit.StopBit_1
            .Parity = Rs232.DataParity.Parity_None
            .Timeout = 1000
        End With

        Try
            com.Open()
            If com.IsOpen Then
                com.Close()

                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Every serial send and receive helper checks this first. It is True only when the shared port
    ''' exists and is open.
    ''' </summary>
    Public Function ValidateCOM() As Boolean
        If _serialPort Is Nothing Then
            Return False
        End If

        Return _serialPort.IsOpen
    End Function

    Public Function SendCOM(ByVal bytes As Byte()) As Boolean
        If ValidateCOM() = False Then
            Return False
        End If

        If bytes Is Nothing Then
            Return False
        End If

        ' Discarding both driver buffers before the write drops stale bytes, so the next read sees
        ' only what the device sends after this write. The method does not wait for the bytes to
        ' leave the port.
        _serialPort.DiscardInBuffer()
        _serialPort.DiscardOutBuffer()
        _serialPort.Write(bytes, 0, bytes.Length)

        Return True
    End Function

    ''' <summary>
    ''' Handshake laid out in the comment below. After each step, SendWaitCOMWithReply waits for the
    ''' first reply byte, ReceiveWaitCOM collects the reply, and the expected ASCII prefix decides
    ''' whether the next step runs. Any timeout or wrong prefix returns False; rBuffer is only
    ''' written in the final receive.
    ''' </summary>
    Public Function SendCOMToDevice_OLD(ByVal sBuffer As Byte(), ByRef rBuffer As Byte()) As Boolean
        'get data length from sBuffer
        'Terminal send “xxxx”(ASCII) +CR + LF to MCU 
        'MCU reply “SEND HEADER”(no quote)
        'Terminal send 3 byte data: “OK”(no quote) to MCU to as header ASCII OK, and 2 byte length send to MCU MSB LSB ,
        'MCU reply “SEND CMD”(no quote),
        'Terminal send the command to MCU.
        'MCU reply “OK”(no quote) follow by command “+CR+ LF.     MCU reply “ERR”(no quote) if the command not consistent with the length. 

        If sBuffer Is Nothing Then Return False

        Dim dataLen As Integer = sBuffer.Length

        'xxxx
        Dim stringForThisStep As String = "xxxx"
        Dim bytesForThisStep As Byte() = Encoding.ASCII.GetBytes(stringForThisStep)
        ' 100 ms pause, pumping UI messages, before the first write.
        WaitByMilliseconds(100)
        If SendWaitCOMWithReply(bytesForThisStep, 1000) = False Then Return False
        Dim rBufferForSBufferReply As Byte() = Nothing
        If ReceiveWaitCOM(rBufferForSBufferReply, 1000) = False Then Return False
        If Encoding.ASCII.GetString(rBufferForSBufferReply).StartsWith("SEND HEADER") = False Then
            'sending SBUFF failed probably from timeout value. 
            Return False
        End If

        'OK + dataLength
        stringForThisStep = "OK"
        bytesForThisStep = Encoding.ASCII.GetBytes(stringForThisStep)
        ' Grows the two-byte "OK" to four bytes and stores the command length big-endian in the
        ' last two. For a 300-byte command, 300 \ 256 = 1 and 300 Mod 256 = 44.
        ReDim Preserve bytesForThisStep(bytesForThisStep.Length + 1)
        bytesForThisStep(bytesForThisStep.Length - 2) = dataLen \ 256 Mod 256
        bytesForThisStep(bytesForThisStep.Length - 1) = dataLen Mod 256

        If SendWaitCOMWithReply(bytesForThisStep, 1000) = False Then Return False

        'Check if the whole transfer is successful
        rBufferForSBufferReply = Nothing
        If ReceiveWaitCOM(rBufferForSBufferReply, 1000) = False Then Return False
        If Encoding.ASCII.GetString(rBufferForSBufferReply).StartsWith("SEND CMD") = False Then
            'sending SBUFF failed probably from timeout value. 
            Return False
        End If

        ' Originally, sBuffer have to be sent to device by SendWaitCOM().
        ' rBuffer must be returned from SendWaitCOM().
        If SendWaitCOMWithReply(sBuffer, 5000) = False Then Return False
        ' The command step allows 5 s for the reply to start; this receive then allows 1 s to
        ' collect it.
        If ReceiveWaitCOM(rBuffer, 1000) = False Then Return False
        Return True
    End Function

    ''' <summary>
    ''' One write-and-read with 8-second limits. ReceiveWaitCOMForLongprocess returns as soon as the
    ''' first bytes appear, so bytes that arrive later stay in the driver for the next read. On
    ''' success rBuffer gets the reply.
    ''' </summary>
    Public Function SendCOMToDeviceForLongprocess(ByVal sBuffer As Byte(), ByRef rBuffer As Byte()) As Boolean
        'get data length from sBuffer
        If sBuffer Is Nothing Then Return False

        Dim dataLen As Integer = sBuffer.Length

        If SendWaitCOMWithReply(sBuffer, 8000) = False Then Return False
        Dim rBufferForSBufferReply As Byte() = Nothing
        If ReceiveWaitCOMForLongprocess(rBufferForSBufferReply, 8000) = False Then Return False
        rBuffer = rBufferForSBufferReply
        Return True
    End Function

    ''' <summary>
    ''' Streams pre-built packets over the port that is already open, with no header and no
    ''' handshake. Each packet is written, then the method waits for at least two reply bytes, and
    ''' that reply must contain OK or equal "~". ValidateCOM is not called here, so the port must
    ''' already be open.
    ''' </summary>
    Public Function SendFileToDeviceThrowConnectedSerialPort(ByVal packet As Byte()(), ByVal fileName As String) As Boolean
        Dim disFile As Byte() = New Byte() {}
        Dim bCount As Integer = 0
        Dim rep As String = ""


        ' One 20-second deadline covers the whole transfer, not each packet. Once it has passed,
        ' each remaining packet's reply is read from whatever has already arrived, without further
        ' waiting.
        Dim dateTimeToFinish As DateTime = Now.AddSeconds(20)


        Dim ptr As Integer = 0
        For Each pack As Byte() In packet
            _serialPort.Write(pack, 0, pack.Length)
            Threading.Thread.Sleep(15)
            ' DoEvents lets the form repaint and process input during a long transfer, which also
            ' means UI event handlers can run inside this loop.
            While _serialPort.BytesToRead < 2
                Application.DoEvents()
                Threading.Thread.Sleep(1)
                If Now > dateTimeToFinish Then
                    Exit While
                End If
            End While
            ' The buffer is resized to one element more than the waiting byte count, Read fills
            ' what is available, and the whole buffer is then decoded as the reply text.
            ReDim Preserve disFile(_serialPort.BytesToRead)
            bCount = _serialPort.BytesToRead
            _serialPort.Read(disFile, 0, disFile.Length)
            rep = Encoding.ASCII.GetString(disFile)
            If (rep.Contains("OK") = False And Not rep.Equals("~")) Then
                Return False
            End If
            ptr += 1

        Next


        ' After the last packet the method waits one second for a trailing status. If bytes
        ' arrived they replace rep; otherwise rep still holds the last packet's reply. In both
        ' cases, text containing ERR fails the transfer.
        Threading.Thread.Sleep(1000)
        If _serialPort.BytesToRead > 0 Then
            ReDim Preserve disFile(_serialPort.BytesToRead)
            bCount = _serialPort.BytesToRead
            _serialPort.Read(disFile, 0, disFile.Length)
            rep = Encoding.ASCII.GetString(disFile)
        End If
        If rep.Contains("ERR") Then
            Return False
        End If

        Return True

    End Function
    ''' <summary>
    ''' Serial exchange used by CommunicateWithDeviceCOM: an optional length header, a write that
    ''' waits up to 20 s for the first reply byte, then collection of the reply until the line is
    ''' quiet for 0.1 s or 20 s have passed. Returns False on any timeout.
    ''' </summary>
    Public Function SendCOMToDevice(ByVal sBuffer As Byte(), ByRef rBuffer As Byte()) As Boolean
        If sBuffer Is Nothing Then Return False

        Dim dataLen As Integer = sBuffer.Length

        Dim sBufferWithHeader As Byte()

        'Header format ### (2 bytes of size) CR
        If sendCOMWithHeader Then
            ' The header starts with the ASCII text "#" and CR, is padded with zeros to 14 bytes,
            ' and carries the command length big-endian at offsets 8 and 9. A 300-byte command
            ' gives 1 and 44 there, and 314 bytes are sent.
            Dim header As Byte() = Encoding.ASCII.GetBytes("#" & vbCr)
            ReDim Preserve header(13)
            header(8) = Math.Floor(dataLen / 256)
            header(9) = dataLen Mod 256
            ReDim sBufferWithHeader(header.Length + sBuffer.Length - 1)
            Array.Copy(header, 0, sBufferWithHeader, 0, header.Length)
            Array.Copy(sBuffer, 0, sBufferWithHeader, header.Length, sBuffer.Length)
        Else
            sBufferWithHeader = sBuffer
        End If

        ' Originally, sBuffer have to be sent to device by SendWaitCOM().
        ' rBuffer must be returned from SendWaitCOM().
        If SendWaitCOMWithReply(sBufferWithHeader, 20000) = False Then Return False
        Dim rBufferTemp As Byte() = Nothing
        If ReceiveWaitCOM(rBufferTemp, 20000) = False Then Return False
        rBuffer = rBufferTemp
        Return True
    End Function

    ''' <summary>
    ''' Non-blocking read of whatever is already in the driver. When nothing is waiting it returns
    ''' False and leaves inputBytes as Nothing.
    ''' </summary>
    Public Function ReceiveCOM(ByRef inputBytes As Byte()) As Boolean
        If ValidateCOM() = False Then
            Return False
        End If

        inputBytes = Nothing
        Dim countToRead As Integer = _serialPort.BytesToRead

        If countToRead > 0 Then
            ReDim inputBytes(countToRead - 1)
            countToRead = _serialPort.Read(inputBytes, 0, countToRead)
        Else
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Writes through SendWaitCOM and then waits until at least one reply byte is in the driver. It
    ''' reads nothing, leaving the reply for ReceiveWaitCOM. The deadline is taken before the write,
    ''' so writing and waiting share one budget; for example, 1000 ms is 10,000,000 ticks.
    ''' </summary>
    Public Function SendWaitCOMWithReply(ByVal outputBytes As Byte(), ByVal timeoutMilliseconds As Long) As Boolean
        Dim countToRead As Integer
        Dim nowTicks As Long = Now.Ticks
        Dim nowTicksMore As Long = nowTicks + (timeoutMilliseconds * 10000) 'm second, 4 zeros
        Dim idx As Integer = 0

        If SendWaitCOM(outputBytes, timeoutMilliseconds) = False Then Return False

        Dim aa As String = Encoding.ASCII.GetString(outputBytes)


        Do
            countToRead = _serialPort.BytesToRead
            If countToRead = 0 Then
                Threading.Thread.Sleep(1)
                countToRead = _serialPort.BytesToRead
            End If

            idx += 1
        Loop While countToRead = 0 And Now.Ticks < nowTicksMore

        If idx > 1 And countToRead > 0 Then

            Dim test As Integer = 0

        End If

        ' False here means no reply byte arrived before the shared deadline.
        If countToRead = 0 Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Busy-waits for the given number of seconds while pumping UI messages, without sleeping
    ''' between checks.
    ''' </summary>
    Private Sub SyncSleep(ByVal sec As Double)
        Dim dt As DateTime = Now.AddSeconds(sec)
        While Now < dt
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Clears both driver buffers, writes, then polls until the driver output queue is empty or the
    ''' timeout passes. False means bytes were still queued at the deadline or the port was not
    ''' usable. Clearing the input side here is what keeps older bytes out of the reply that
    ''' follows.
    ''' </summary>
    Public Function SendWaitCOM(ByVal outputBytes As Byte(), ByVal timeoutMilliseconds As Long) As Boolean
        If ValidateCOM() = False Then
            Return False
        End If

        If outputBytes Is Nothing Then
            Return False
        End If

        _serialPort.DiscardInBuffer()
        _serialPort.DiscardOutBuffer()

        Dim nowTicks As Long = Now.Ticks
        Dim nowTicksMore As Long = nowTicks + (timeoutMilliseconds * 10000)

        _serialPort.Write(outputBytes, 0, outputBytes.Length)

        Dim countToSend As Integer

        Do
            ' DoEvents inside the wait keeps the UI responsive, so UI event handlers can run while
            ' a write is pending.
            Application.DoEvents()

            ' Originally, SendWaitCOMWithReply(..) use this. 2.0.5
            Threading.Thread.Sleep(1)

            countToSend = _serialPort.BytesToWrite
        Loop While countToSend > 0 And Now.Ticks < nowTicksMore

        If countToSend > 0 Then
            Return False
        End If


        Return True
    End Function

    ''' <summary>
    ''' Two-phase receive. Phase one waits for the first byte; phase two keeps waiting while the
    ''' byte count in the driver keeps growing. All counted bytes are then read in one call. Returns
    ''' False, with inputBytes Nothing, when nothing arrived or the port is not open.
    ''' </summary>
    Public Function ReceiveWaitCOM(ByRef inputBytes As Byte(), ByVal timeoutMilliseconds As Long) As Boolean
        If ValidateCOM() = False Then
            Return False
        End If

        inputBytes = Nothing

        Dim nowTicks As Long = Now.Ticks
        Dim nowTicksMore As Long = nowTicks + (timeoutMilliseconds * 10000) 'm second, 4 zeros
        Dim intervalToCheck As Long = nowTicks
        Dim idleTicks As Long = 0
        Dim latestByteCountInDriver As Integer = 0
        Dim newByteCountInDriver As Integer

        Do
            Threading.Thread.Sleep(1)

            nowTicks = Now.Ticks
            newByteCountInDriver = _serialPort.BytesToRead
        Loop While newByteCountInDriver = 0 And nowTicks < nowTicksMore 'waiting for data

        ' Returns before phase two when the deadline passes with nothing received.
        If newByteCountInDriver = 0 And (nowTicks >= nowTicksMore) Then Return False 'timeouts with no data received

        ' idleTicks is the time since the driver count last grew. The loop stops after 1,000,000
        ' ticks (0.1 s) without growth, or at the overall deadline. For example, bytes at 5 ms and
        ' 12 ms end the wait at about 112 ms.
        Do While idleTicks < 1000000 And nowTicks < nowTicksMore 'if idea smaller than .1 second but still not timeout
            Threading.Thread.Sleep(1)

            nowTicks = Now.Ticks
            newByteCountInDriver = _serialPort.BytesToRead

            ' latestByteCountInDriver starts at 0, so the first pass records the bytes seen in
            ' phase one and restarts the idle clock.
            If newByteCountInDriver > latestByteCountInDriver Then
                intervalToCheck = nowTicks
                latestByteCountInDriver = newByteCountInDriver
            End If

            idleTicks = nowTicks - intervalToCheck
        Loop

        ' If the first bytes arrived only at the deadline, phase two never runs, this count stays
        ' 0 and the method returns False.
        Dim countInDriver As Integer = latestByteCountInDriver

        If countInDriver > 0 Then
            ReDim inputBytes(countInDriver - 1)
            countInDriver = _serialPort.Read(inputBytes, 0, countInDriver)
        Else
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Same first phase as ReceiveWaitCOM, but with no quiet-period phase. It reads exactly what is
    ''' in the driver when the first bytes are noticed and leaves anything later for the next read.
    ''' </summary>
    Public Function ReceiveWaitCOMForLongprocess(ByRef inputBytes As Byte(), ByVal timeoutMilliseconds As Long) As Boolean
        If ValidateCOM() = False Then
            Return False
        End If

        inputBytes = Nothing

        Dim nowTicks As Long = Now.Ticks
        Dim nowTicksMore As Long = nowTicks + (timeoutMilliseconds * 10000) 'm second, 4 zeros
        Dim intervalToCheck As Long = nowTicks
        Dim idleTicks As Long = 0
        Dim latestByteCountInDriver As Integer = 0
        Dim newByteCountInDriver As Integer

        Do
            Threading.Thread.Sleep(1)

            nowTicks = Now.Ticks
            newByteCountInDriver = _serialPort.BytesToRead
        Loop While newByteCountInDriver = 0 And nowTicks < nowTicksMore 'waiting for data

        If newByteCountInDriver = 0 And (nowTicks >= nowTicksMore) Then Return False 'timeouts with no data received



        Dim countInDriver As Integer = newByteCountInDriver

        If countInDriver > 0 Then
            ReDim inputBytes(countInDriver - 1)
            countInDriver = _serialPort.Read(inputBytes, 0, countInDriver)
        Else
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Always waits the full period while pumping UI messages, then reads everything buffered.
    ''' Returns False when nothing is waiting at that point.
    ''' </summary>
    Public Function ReceiveForceWaitCOM(ByRef inputBytes As Byte(), ByVal milliseconds As Long) As Boolean
        If ValidateCOM() = False Then
            Return False
        End If

        inputBytes = Nothing

        Dim nowTicks As Double = Now.Ticks
        Dim plusTicks As Double = nowTicks + (milliseconds * 10000)

        Do While Now.Ticks < plusTicks
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop

        Dim countInDriver As Integer = _serialPort.BytesToRead

        If countInDriver > 0 Then
            ReDim inputBytes(countInDriver - 1)
            countInDriver = _serialPort.Read(inputBytes, 0, countInDriver)
        Else
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Pauses for the given number of milliseconds in 1 ms sleeps, calling DoEvents in between, so
    ''' the UI keeps running and its handlers may re-enter this class.
    ''' </summary>
    Public Sub WaitByMilliseconds(ByVal milliseconds As Long)
        Dim plusTicks As Double = Now.Ticks + (milliseconds * 10000)

        Do While Now.Ticks < plusTicks
            Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop
    End Sub
#End Region

#Region "Ethernet Communication - Generic Functions"
    ''''''''''''''''''''''''''''''''''''''''''''' Ethernet Communication Functions ''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub InitUDP(ByVal IPStr As String, ByVal DevicePort As Integer)
        ' Set IP and UDP port through inputs from user.
        Try
            ' Replaces the shared udpClientSocket, stores the parsed address and port in
            ' connection, and connects the client. This fixes the client's default remote endpoint
            ' for later Send calls.
            udpClientSocket = New UdpClient()
            connection._IPAddress = System.Net.IPAddress.Parse(IPStr).ToString
            connection._UDPPort = DevicePort
            udpClientSocket.Connect(New IPEndPoint(System.Net.IPAddress.Parse(connection._IPAddress), connection._UDPPort))
        Catch ex As Exception
            ' When the failure's message contains "invalid IP address", the method falls back to
            ' the host-name overload of Connect with the raw string and port. Any other failure is
            ' swallowed.
            If ex.Message.Contains("invalid IP address") Then
                udpClientSocket.Connect(IPStr, DevicePort)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Closes the shared client; InitUDP has to run again before it can be used.
    ''' </summary>
    Public Sub CloseUDP()
        udpClientSocket.Close()
    End Sub

    ''' <summary>
    ''' One request and reply on a fresh socket. Returns the received byte count, -1 when SendTo
    ''' reports 0 bytes, -2 on any exception and -3 when no reply arrives within 20 s. On success,
    ''' rBuff holds the reply.
    ''' </summary>
    Public Function CommunicateWithDeviceUDP(ByVal pIPAddress As String, ByVal pPort As Integer, ByVal sBuff As Byte(), ByRef rBuff As Byte()) As Integer
        ' Rewrites pIPAddress in normalized form before Parse. It is called outside the Try, so a
        ' malformed address throws to the caller instead of returning -2.
        CheckIPvalidation(pIPAddress)
        Dim RC As Integer
        Dim devIP As System.Net.IPAddress = System.Net.IPAddress.Parse(pIPAddress)
        Dim devEndPoint As New IPEndPoint(devIP, 50000)
        Dim timeoutTime As DateTime
        Dim newBuff As Byte()
        Dim newEndPoint As IPEndPoint
        Dim newSocket As Socket = Nothing

        Try
            ' The 20-second socket timeouts apply to blocking calls; the reply itself is awaited
            ' by the polling loop below.
            newSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, 20000)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.SendTimeout, 20000)

            ' Binding to the remembered local endpoint keeps the source port the same across
            ' exchanges. A Bind failure only sets IsBindingFailed, and the send still goes out
            ' from an automatic port.
            If (Not Me.UdpLocalEndPoint Is Nothing) Then
                Try
                    newSocket.Bind(Me.UdpLocalEndPoint)
                    Me.IsBindingFailed = False
                Catch ex As Exception
                    Me.IsBindingFailed = True
                End Try
            End If

            newEndPoint = New IPEndPoint(devIP, pPort)

            ' The broadcast option is enabled only for the limited-broadcast address, because
            ' sending to it without the option fails.
            If (pIPAddress = "255.255.255.255") Then 'only for brodcast message to set this true
                newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, True)
            End If

            RC = newSocket.SendTo(sBuff, 0, sBuff.Length, SocketFlags.None, newEndPoint)
            Dim count As Integer = newSocket.Available
            If RC > 0 Then
                timeoutTime = Now.AddMilliseconds(20000)
                Dim i As Integer = 0
                ' Polls Available with 1 ms sleeps and DoEvents, for up to 20 s after the send.
                Do While newSocket.Available = 0 And Now < timeoutTime
                    Application.DoEvents()
                    Threading.Thread.Sleep(1)
                Loop

                If newSocket.Available = 0 Then
                    'Timeout error
                    Return -3
                End If

                ' The buffer is sized to the byte count queued at this moment, and ReceiveFrom
                ' then reads into it.
                ReDim rBuff((newSocket.Available) - 1)

                RC = newSocket.ReceiveFrom(rBuff, 0, newSocket.Available, SocketFlags.None, newEndPoint)

                newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, False)
                ' If the remembered endpoint asked for port 0, the port the system actually
                ' assigned is stored, so later exchanges bind to that same port. The same happens
                ' when no endpoint is set and IsBindingFailed is True.
                If (Me.UdpLocalEndPoint Is Nothing And Me.IsBindingFailed) Or (Me.UdpLocalEndPoint IsNot Nothing AndAlso Me.UdpLocalEndPoint.Port = 0) Then
                    Me.UdpLocalEndPoint = newSocket.LocalEndPoint
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            Return -2
        Finally
            If (Not newSocket Is Nothing) Then
                newSocket.Close()
            End If
        End Try

        ' On success RC holds the number of bytes received.
        Return RC
    End Function


    ''' <summary>
    ''' Sends a firmware file in numbered UDP packets, one at a time, and requires a reply
    ''' containing OK after each packet. Progress goes to the LoadFirmwareUpgrade form. Returns the
    ''' last reply length, -1 on a missing or non-OK reply, -2 on an exception or -3 on a 20-second
    ''' timeout.
    ''' </summary>
    Public Function CommunicateWithDeviceUDPForFwFunction(ByVal pIPAddress As String, ByVal pPort As Integer, ByVal f As FileStream, ByRef rBuff As Byte()) As Integer
        CheckIPvalidation(pIPAddress)
        Dim devIP As System.Net.IPAddress = System.Net.IPAddress.Parse(pIPAddress)
        Dim devEndPoint As New IPEndPoint(devIP, 50000)
        Dim timeoutTime As DateTime
        Dim newEndPoint As IPEndPoint
        Dim newSocket As Socket = Nothing


        ' dataLen counts 100 payload bytes plus 2 trailer bytes. With the 4-byte header, each full
        ' packet is 106 bytes.
        Dim dataLen As Integer = 102
        Dim sBuffer(dataLen + 3) As Byte
        Dim disarray As String() = New String() {}

        Dim defColor As Color = LoadFWUpgrade.lblInfo.BackColor
        Dim bCount As Integer = 0
        Dim RC As Integer
        Try
            newSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, 20000)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.SendTimeout, 20000)

            If (Not Me.UdpLocalEndPoint Is Nothing) Then
                Try
                    newSocket.Bind(Me.UdpLocalEndPoint)
                    Me.IsBindingFailed = False
                Catch ex As Exception
                    Me.IsBindingFailed = True
                End Try
            End If

            newEndPoint = New IPEndPoint(devIP, pPort)

            ' A 250-byte file gives noOfBuffers = 2 and noOfbytesforlastBuffer = 50, so the loop
            ' sends packets numbered 1, 2 and 3, the last carrying 50 bytes. A file that is an
            ' exact multiple of 100 still ends with a packet carrying no payload.
            Dim noOfBuffers As Integer = f.Length \ (dataLen - 2)
            Dim noOfbytesforlastBuffer As Integer = f.Length Mod (dataLen - 2)
            Dim checkSum As Byte() = New Byte() {65, 65}
            Dim d As Double = noOfBuffers / 100
            Dim percentRate As Integer = d.ToString
            LoadFirmwareUpgrade.ProgressBar1.Value = 0
            LoadFirmwareUpgrade.ProgressBar1.Maximum = 100
            LoadFirmwareUpgrade.lblInfo.Visible = True

            LoadFirmwareUpgrade.ProgressBar1.Visible = True
            LoadFirmwareUpgrade.lblLeftTime.Visible = True
            LoadFirmwareUpgrade.lblLeftTime.Text = "Uploading ... " & vbNewLine & LoadFWUpgrade.ProgressBar1.Value.ToString + "% Completed"

            ' Inclusive bounds: the pass where pt equals noOfBuffers sends the remainder.
            For pt As Integer = 0 To noOfBuffers Step 1
                If pt = noOfBuffers Then
                    ' The final packet is resized to remainder + 6 bytes and dataLen to remainder
                    ' + 2. For a 50-byte remainder that is 56 bytes with dataLen 52.
                    ReDim sBuffer(noOfbytesforlastBuffer + 5)
                    dataLen = noOfbytesforlastBuffer + 2
                End If
                If pt < noOfBuffers + 2 Then
                    ' The read starts at the stream's current position, so the stream should be at
                    ' its start when passed in.
                    f.Read(sBuffer, 4, dataLen - 2)
                    Dim str As String = System.Text.Encoding.ASCII.GetString(sBuffer, 4, dataLen - 2)
                    ' Bytes 0 and 1 carry the packet number pt + 1 big-endian, and bytes 2 and 3
                    ' carry dataLen. At pt = 299 the number 300 becomes 1 and 44, and dataLen 102
                    ' becomes 0 and 102.
                    Dim b1 As Byte = (pt + 1) \ 256
                    Dim b2 As Byte = (pt + 1) Mod 256
                    Dim b3 As Byte = dataLen \ 256
                    Dim b4 As Byte = dataLen Mod 256
                    sBuffer(0) = b1
                    sBuffer(1) = b2
                    sBuffer(2) = b3
                    sBuffer(3) = b4
                    ' The two trailer bytes are the same constant pair in every packet.
                    sBuffer(4 + dataLen - 2) = checkSum(0)
                    sBuffer(4 + dataLen - 1) = checkSum(1)
                    RC = newSocket.SendTo(sBuffer, 0, sBuffer.Length, SocketFlags.None, newEndPoint)
                End If

                If RC > 0 Or pt = noOfBuffers + 2 Then
                    timeoutTime = Now.AddMilliseconds(20000)
                    Dim i As Integer = 0
                    Do While newSocket.Available = 0 And Now < timeoutTime
                        Application.DoEvents()
                        Threading.Thread.Sleep(1)
                    Loop

                    If newSocket.Available = 0 Then
                        'Timeout error
                        Return -3
                    End If

                    ReDim rBuff((newSocket.Available) - 1)


                    RC = newSocket.ReceiveFrom(rBuff, 0, newSocket.Available, SocketFlags.None, newEndPoint)
                    ReDim Preserve disarray(pt)
                    disarray(pt) = System.Text.Encoding.ASCII.GetString(rBuff)

                    newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, False)
                    If (Me.UdpLocalEndPoint Is Nothing And Me.IsBindingFailed) Or (Me.UdpLocalEndPoint IsNot Nothing AndAlso Me.UdpLocalEndPoint.Port = 0) Then
                        Me.UdpLocalEndPoint = newSocket.LocalEndPoint
                    End If
                    ' Each packet must be acknowledged with OK before the next one is read from
                    ' the file.
                    If Not System.Text.Encoding.ASCII.GetString((rBuff)).Contains("OK") Then
                        Return -1
                    End If
                Else
                    Return -1
                End If
                ' Progress is scaled to 85 at the last packet. At pt = 1 of 2 it shows 42, since
                ' 42.5 rounds to the even integer.
                Dim newpcnt As Integer = pt / noOfBuffers * 85
                LoadFirmwareUpgrade.ProgressBar1.Value = newpcnt
                percentRate = newpcnt
                LoadFirmwareUpgrade.lblLeftTime.Text = "Uploading ... " & vbNewLine & newpcnt.ToString + "% Completed"

            Next

        Catch ex As Exception
            Return -2
        Finally
            If (Not newSocket Is Nothing) Then
                newSocket.Close()
            End If
        End Try
        ' RC is the byte count of the last reply received.
        Return RC
    End Function

    ''' <summary>
    ''' Sends a MemoryStream in 56-byte UDP packets (4-byte header, 50 payload bytes, 2 trailer
    ''' bytes) using the same header layout as the firmware upload. It waits for an OK-bearing reply
    ''' after each packet. The stream is closed when the method ends, and the return codes match the
    ''' firmware upload.
    ''' </summary>
    Public Function CommunicateWithDeviceUDPForSendingFiles(ByVal pIPAddress As String, ByVal pPort As Integer, ByVal f As MemoryStream, ByRef rBuff As Byte()) As Integer
        CheckIPvalidation(pIPAddress)
        Dim devIP As System.Net.IPAddress = System.Net.IPAddress.Parse(pIPAddress)
        Dim devEndPoint As New IPEndPoint(devIP, 50000)
        Dim timeoutTime As DateTime
        Dim newEndPoint As IPEndPoint
        Dim newSocket As Socket = Nothing

        Dim dataLen As Integer = 52

        Dim sBuffer(dataLen + 3) As Byte

        Dim temp2 As String() = New String() {}
        Dim disarray As String() = New String() {}
        Dim RC As Integer
        Dim _timeout As DateTime = Now
        Dim timeOutToTrans As DateTime = Now.AddSeconds(30)

        Dim bCount As Integer = 0
        Try
            newSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, 20000)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.SendTimeout, 20000)

            If (Not Me.UdpLocalEndPoint Is Nothing) Then
                Try
                    newSocket.Bind(Me.UdpLocalEndPoint)
                    Me.IsBindingFailed = False
                Catch ex As Exception
                    Me.IsBindingFailed = True
                End Try
            End If

            newEndPoint = New IPEndPoint(devIP, pPort)

            ' The stream's length fixes the packet count, while reads start at the current
            ' position, so the position should be 0.
            Dim noOfBuffers As Integer = f.Length \ (dataLen - 2)
            Dim noOfbytesforlastBuffer As Integer = (f.Length) Mod (dataLen - 2)
            Dim checkSum As Byte() = New Byte() {65, 65}
            Dim d As Double = noOfBuffers / 100
            Dim percentRate As Integer = d.ToString
            Dim tf As Integer = 0

            ' Unlike the firmware upload, a remainder packet is added only when the length is not
            ' a multiple of 50. A 120-byte stream gives packets of 50, 50 and 20 bytes, the last
            ' with dataLen 22 in a 26-byte buffer.
            If noOfbytesforlastBuffer > 0 Then
                tf = 1
            End If
            For pt As Integer = 0 To noOfBuffers + tf - 1 Step 1
                If pt = noOfBuffers Then
                    ReDim sBuffer(noOfbytesforlastBuffer + 5)
                    dataLen = noOfbytesforlastBuffer + 2
                End If
                If pt < noOfBuffers + 2 Then
                    f.Read(sBuffer, 4, dataLen - 2)
                    Dim str As String = System.Text.Encoding.ASCII.GetString(sBuffer, 4, dataLen - 2)
                    Dim b1 As Byte = (pt + 1) \ 256
                    Dim b2 As Byte = (pt + 1) Mod 256
                    Dim b3 As Byte = dataLen \ 256
                    Dim b4 As Byte = dataLen Mod 256
                    sBuffer(0) = b1
                    sBuffer(1) = b2
                    sBuffer(2) = b3
                    sBuffer(3) = b4
                    sBuffer(4 + dataLen - 2) = checkSum(0)
                    sBuffer(4 + dataLen - 1) = checkSum(1)
                    RC = newSocket.SendTo(sBuffer, 0, sBuffer.Length, SocketFlags.None, newEndPoint)
                    ReDim Preserve temp2(pt)
                    temp2(pt) = System.Text.Encoding.ASCII.GetString((sBuffer))

                End If

                If RC > 0 Or pt = noOfBuffers + 2 Then
                    timeoutTime = Now.AddMilliseconds(20000)
                    Dim i As Integer = 0
                    Dim ok As Boolean = False
                    Do While newSocket.Available = 0 And Now < timeoutTime
                        Application.DoEvents()
                        Threading.Thread.Sleep(1)
                    Loop

                    If newSocket.Available = 0 Then
                        'Timeout error
                        Return -3
                    End If
                    ReDim rBuff((newSocket.Available) - 1)

                    RC = newSocket.ReceiveFrom(rBuff, 0, newSocket.Available, SocketFlags.None, newEndPoint)
                    ' When the first datagram lacks OK, further queued datagrams are read until
                    ' one contains OK or none is left waiting.
                    While Not System.Text.Encoding.ASCII.GetString((rBuff)).Contains("OK") And newSocket.Available > 0
                        ReDim rBuff((newSocket.Available) - 1)
                        RC = newSocket.ReceiveFrom(rBuff, 0, newSocket.Available, SocketFlags.None, newEndPoint)
                        ' timeOutToTrans is set 30 s after the method starts and limits the whole
                        ' transfer, not a single packet.
                        If timeOutToTrans < Now Then
                            Return -1
                        End If
                    End While
                    ReDim Preserve disarray(pt)
                    disarray(pt) = System.Text.Encoding.ASCII.GetString((rBuff))

                    newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, False)
                    If (Me.UdpLocalEndPoint Is Nothing And Me.IsBindingFailed) Or (Me.UdpLocalEndPoint IsNot Nothing AndAlso Me.UdpLocalEndPoint.Port = 0) Then
                        Me.UdpLocalEndPoint = newSocket.LocalEndPoint
                    End If
                Else
                    Return -1
                End If
            Next


        Catch ex As Exception
            Return -2
        Finally
            If (Not newSocket Is Nothing) Then
                ' The stream is closed together with the socket, so the caller cannot reuse it
                ' afterwards.
                f.Close()
                newSocket.Close()
            End If
        End Try
        Return RC
    End Function

    ''' <summary>
    ''' Sends caller-built packets unchanged, one datagram each, and waits up to 20 s after each for
    ''' a reply containing OK. Returns the last reply length or the same negative codes as the other
    ''' UDP senders; the LoadFWUpgrade form shows a time label.
    ''' </summary>
    Public Function CommunicateWithDeviceUDPForSendingConfScript(ByVal pIPAddress As String, ByVal pPort As Integer, ByVal packets As Byte()(), ByRef rBuff As Byte()) As Integer
        CheckIPvalidation(pIPAddress)
        Dim devIP As System.Net.IPAddress = System.Net.IPAddress.Parse(pIPAddress)
        Dim devEndPoint As New IPEndPoint(devIP, 50000)
        Dim timeoutTime As DateTime
        Dim newEndPoint As IPEndPoint
        Dim newSocket As Socket = Nothing


        Dim dataLen As Integer = 202
        Dim sBuffer(dataLen + 3) As Byte
        Dim disarray As String() = New String() {}

        Dim defColor As Color = LoadFWUpgrade.lblInfo.BackColor
        Dim bCount As Integer = 0
        Dim RC As Integer
        Try
            newSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, 20000)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.SendTimeout, 20000)

            If (Not Me.UdpLocalEndPoint Is Nothing) Then
                Try
                    newSocket.Bind(Me.UdpLocalEndPoint)
                    Me.IsBindingFailed = False
                Catch ex As Exception
                    Me.IsBindingFailed = True
                End Try
            End If

            newEndPoint = New IPEndPoint(devIP, pPort)

            If (pIPAddress = "255.255.255.255") Then 'only for brodcast message to set this true
                newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, True)
            End If

            ' These counts feed only the label and the adjustment after gotCOmplete; the loop
            ' itself walks the packet array.
            Dim noOfBuffers As Integer = (packets.Length / dataLen)
            Dim noOfbytesforlastBuffer As Integer = packets.Length Mod dataLen
            Dim d As Double = noOfBuffers / 100
            Dim percentRate As Integer = d.ToString
            LoadFWUpgrade.ProgressBar1.Value = 0
            LoadFWUpgrade.lblInfo.Visible = True

            LoadFWUpgrade.ProgressBar1.Visible = True
            LoadFWUpgrade.lblLeftTime.Visible = True

            ' For 500 packets, 500 / 202 rounds to 2, d is 0.02 and its text converts to 0, so the
            ' label reads "Left Time : 0 Sec".
            LoadFWUpgrade.lblLeftTime.Text = "Left Time : " + percentRate.ToString() + " Sec"

            Dim transCompleted As Boolean = False
            ' The bounds include packets.Length. That extra pass sends nothing and marks
            ' transCompleted so the last reply can be checked.
            For pt As Integer = 0 To packets.Length Step 1

                transCompleted = True
                If Not pt = (packets.Length) Then
                    sBuffer = packets(pt)
                    RC = newSocket.SendTo(sBuffer, 0, sBuffer.Length, SocketFlags.None, newEndPoint)
                    transCompleted = False

                End If
                If RC > 0 Or transCompleted Then
                    timeoutTime = Now.AddMilliseconds(20000)
                    Dim i As Integer = 0
                    ' On the extra pass, an OK already stored for the last packet ends the loop
                    ' without waiting again. An empty packet array reaches index -1 here, which
                    ' throws and returns -2.
                    If (pt = packets.Length) Then
                        If (disarray(pt - 1).Contains("OK")) Then
                            disarray(pt - 1) = disarray(pt - 1)
                            GoTo gotCOmplete
                        End If

                    End If
                    Do While newSocket.Available = 0 And Now < timeoutTime
                        Application.DoEvents()
                        Threading.Thread.Sleep(10)
                    Loop

                    If newSocket.Available = 0 Then
                        'Timeout error
                        Return -3
                    End If

                    ReDim rBuff((newSocket.Available) - 1)

                    RC = newSocket.ReceiveFrom(rBuff, 0, newSocket.Available, SocketFlags.None, newEndPoint)
                    ReDim Preserve disarray(pt)
                    disarray(pt) = System.Text.Encoding.ASCII.GetString(rBuff)
                    newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, False)
                    If (Me.UdpLocalEndPoint Is Nothing And Me.IsBindingFailed) Or (Me.UdpLocalEndPoint IsNot Nothing AndAlso Me.UdpLocalEndPoint.Port = 0) Then
                        Me.UdpLocalEndPoint = newSocket.LocalEndPoint
                    End If
                    ' Any reply without OK stops the transfer at that packet.
                    If Not System.Text.Encoding.ASCII.GetString((rBuff)).Contains("OK") Then
                        Return -1

                    End If
                Else
                    Return -1
                End If
            Next
gotCOmplete:
            If noOfbytesforlastBuffer > 0 Then
                noOfBuffers += 1
            End If

            Dim newItem As Integer = 0

        Catch ex As Exception
            Return -2
        Finally
            If (Not newSocket Is Nothing) Then
                newSocket.Close()
            End If
        End Try
        Return RC
    End Function

    ''' <summary>
    ''' Splits the text on dots, parses the first four parts as integers and rebuilds the string, so
    ''' a part written 007 becomes 7. Parts after the fourth are dropped. Fewer than four parts or a
    ''' non-numeric part throws to the caller.
    ''' </summary>
    Public Sub CheckIPvalidation(ByRef pIpAddress As String)
        Dim Str As String = pIpAddress
        Dim d1 As Integer

        Dim b2 As Integer
        Dim b3 As Integer
        Dim b4 As Integer
        Dim segs() As String = Str.Split(".")
        d1 = Integer.Parse(segs(0))
        b2 = Integer.Parse(segs(1))
        b3 = Integer.Parse(segs(2))
        b4 = Integer.Parse(segs(3))
        pIpAddress = d1.ToString & "." & b2.ToString & "." & b3.ToString & "." & b4.ToString

    End Sub

#End Region

#Region "Device Discovery - Ethernet"

    ' Timeout is milliseconds, retuen -1 when executing error; 
    Public Function UDPDiscoverDevices(ByVal timeout As Integer, ByRef p_devices As GeneralComm.DeviceDetail()) As Integer
        ' Runs discovery on the calling thread, blocking for the whole timeout. Returns the number
        ' of replies, -1 if the probe was not sent, or -2 on an exception; each device is reported
        ' through DiscoverDeviceFound.
        Me.threadDiscoverTimeout = timeout
        Me.threadDiscoverDevices = p_devices


        UDPDiscoverDevicesSync()

        Return Me.threadDiscoverRC
    End Function
    Public Sub UDPDiscoverDevicesAsync(ByVal timeout As Integer)

    End Sub

    ' This method should be called from a thread.
    Public Sub UDPDiscoverDevicesSync()
        ' threadDiscoverProcessing is True for the duration of the run, so a UI polling from
        ' another thread can tell when discovery is running.
        Me.threadDiscoverProcessing = True

        Dim len As Integer
        Dim yes As Boolean = False
        Dim timeoutTime As DateTime
        ' The probe is seven zero bytes, broadcast to the address in My.Settings.DiscoveryAddress
        ' on port 50000.
        Dim discoveryString As Byte() = New Byte(6) {0, 0, 0, 0, 0, 0, 0}
        Dim newBuff As Byte()
        Dim newDevice As DeviceDetail
        Dim newEndPoint As IPEndPoint
        Dim newSocket As Socket = Nothing
        Dim RC As Integer
        Dim count As Integer = 0

        Try
            newSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, 10000)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.SendTimeout, 10000)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, True)

            newEndPoint = New IPEndPoint(System.Net.IPAddress.Parse(My.Settings.DiscoveryAddress), 50000)

            len = newSocket.SendTo(discoveryString, 0, discoveryString.Length, SocketFlags.None, newEndPoint)

            If len > 0 Then

                timeoutTime = Now.AddMilliseconds(Me.threadDiscoverTimeout)

                ' Listening does not end early after replies; the loop polls Available without
                ' sleeping until the timeout. Each datagram is converted and raised as one device.
                Do While Now < timeoutTime
                    If newSocket.Available > 0 Then
                        ReDim newBuff((newSocket.Available) - 1)

                        len = newSocket.ReceiveFrom(newBuff, 0, newSocket.Available, SocketFlags.None, newEndPoint)
                        RaiseEvent DiscoverDeviceFound(CommDataToDeviceDetail(newBuff))
                        count += 1
                    End If

                    'If discovery through the simulator, report a simulated device
                    If yes And (Now.Ticks Mod 127) = 0 Then
                        Dim ts As DateTime = Now
                        Dim seed As Integer = (ts.Ticks Mod Integer.MaxValue)
                        Static setRnd As New Random(seed)
                        Dim strdevice As GeneralComm.DeviceDetail = New GeneralComm.DeviceDetail
                        strdevice.ip = "192.168." & setRnd.Next(255) & "." & setRnd.Next(255)
                        strdevice.name = "SV-551"
                        strdevice.motherboard = 1
                        strdevice.type = 7
                        strdevice.firmwareVersion = CType(0, String)
                        RaiseEvent DiscoverDeviceFound(strdevice)
                        count += 1
                    End If

                Loop
                ' The count includes every datagram received, so a device that answers twice is
                ' counted twice.
                RC = count
            Else
                RC = -1
            End If

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            RC = -2
        Finally
            If Not IsNothing(newSocket) Then
                newSocket.Close()
            End If
        End Try

        ' Result and flag are set before the completion event, so handlers of
        ' DiscoverDeviceComplete can read threadDiscoverRC.
        Me.threadDiscoverRC = RC
        Me.threadDiscoverProcessing = False

        RaiseEvent DiscoverDeviceComplete()
    End Sub

#End Region

#Region "Device Discovery - Ethernet Thread"

    ' This method should be called from a thread.
    Public Sub UDPDiscoverDevicesThread()
        ' Same broadcast probe as UDPDiscoverDevicesSync, but sent to port 2243, with the results
        ' stored in th_devices instead of raised as events. Meant to be the entry point of a
        ' dedicated thread.
        Dim len As Integer
        Dim timeoutTime As DateTime
        Dim discoveryString As Byte() = New Byte(6) {0, 0, 0, 0, 0, 0, 0}
        Dim newBuff As Byte()
        Dim newEndPoint As IPEndPoint
        Dim newSocket As Socket = Nothing
        Dim RC As Integer
        Dim count As Integer = 0

        Try
            newSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, 10000)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.SendTimeout, 10000)
            newSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, True)

            newEndPoint = New IPEndPoint(System.Net.IPAddress.Parse(My.Settings.DiscoveryAddress), 2243)

            len = newSocket.SendTo(discoveryString, 0, discoveryString.Length, SocketFlags.None, newEndPoint)

            If len > 0 Then

                timeoutTime = Now.AddMilliseconds(th_timeout)

                Do While Now < timeoutTime

                    If newSocket.Available > 0 Then
                        ReDim newBuff((newSocket.Available) - 1)

                        len = newSocket.ReceiveFrom(newBuff, 0, newSocket.Available, SocketFlags.None, newEndPoint)

                        ' th_devices grows by one per reply and earlier entries are overwritten
                        ' from index 0. If no reply arrives, th_devices keeps whatever it held
                        ' before.
                        ReDim Preserve th_devices(count)
                        th_devices(count) = CommDataToDeviceDetail(newBuff)
                        count += 1
                    End If


                Loop

                ' The count and the error codes stay local; callers read th_devices.
                len = count
            Else
                len = -1
            End If

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            len = -2
        Finally
            If Not IsNothing(newSocket) Then
                newSocket.Close()
            End If
        End Try

        ' Aborts the running thread at the end, so this must not run on the UI thread or any
        ' thread that has more work to do.
        Thread.CurrentThread.Abort()

    End Sub


#End Region

#Region "General Communication Functions - For Devices"
    ''' <summary>
    ''' Returns the raw reply to the identify text, or Nothing when the exchange reports a negative
    ''' code.
    ''' </summary>
    Public Function CommIdentifyDevice(ByRef pConnectionDetails As ConnectionDetails) As Byte()
        ' Send # + CR to remote device 
        Dim stringForThisStep As String = "#" & vbCr
        Dim bytesForThisStep As Byte() = Encoding.ASCII.GetBytes(stringForThisStep)
        Dim rBufferForThisStep As Byte() = Nothing
        Dim RC As Integer

        RC = CommunicateWithDevice(pConnectionDetails, bytesForThisStep, rBufferForThisStep)

        If RC < 0 Then Return Nothing

        Return rBufferForThisStep
    End Function

    ''' <summary>
    ''' Over USB, a two-byte probe counts as a ping only when the exchange succeeds and the reply
    ''' contains OK. Over UDP, any identify reply counts. Serial_COM and other methods return False.
    ''' </summary>
    Public Function CommPingDevice(ByRef pConnectionDetails As ConnectionDetails) As Boolean
        If IsNothing(pConnectionDetails) Then Return False
        If pConnectionDetails._CommunicationMethod = CommunicationMethods.Serial_USB Then
            Dim str As String
            Dim sBuff As Byte() = New Byte(1) {35, 13}
            Dim rBuff As Byte() = Nothing
            Dim RC As Integer
            RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)
            ' The Try only absorbs the exception thrown when rBuff is Nothing; the decision is
            ' made by the checks below.
            Try
                str = System.Text.Encoding.ASCII.GetString(rBuff)
            Catch ex As Exception

            End Try
            If RC < 0 Then
            ElseIf rBuff Is Nothing Then
            ElseIf Not System.Text.Encoding.ASCII.GetString(rBuff).Contains("OK") Then
            Else
                Return True
            End If

            Return False
        ElseIf pConnectionDetails._CommunicationMethod = CommunicationMethods.Ethernet_UDP Then
            ' Ping device by sending #\r, and if reply, then indicate that device is alive.
            Dim IDbytes As Byte()

            IDbytes = CommIdentifyDevice(pConnectionDetails)

            Return IsNothing(IDbytes) = False
        End If

        Return False
    End Function


    ''' <summary>
    ''' Same checks as CommPingDevice: OK in the USB reply, or any identify reply over UDP; every
    ''' other case returns False.
    ''' </summary>
    Public Function CommPingIRCaptureDevice(ByRef pConnectionDetails As ConnectionDetails) As Boolean
        If IsNothing(pConnectionDetails) Then Return False
        If pConnectionDetails._CommunicationMethod = CommunicationMethods.Serial_USB Then
            Dim str As String
            Dim sBuff As Byte() = New Byte(1) {35, 13}
            Dim rBuff As Byte() = Nothing
            Dim RC As Integer
            RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)
            Try
                str = System.Text.Encoding.ASCII.GetString(rBuff)
            Catch ex As Exception

            End Try
            If RC < 0 Then
            ElseIf rBuff Is Nothing Then
            ElseIf Not System.Text.Encoding.ASCII.GetString(rBuff).Contains("OK") Then
            Else
                Return True
            End If

            Return False
        ElseIf pConnectionDetails._CommunicationMethod = CommunicationMethods.Ethernet_UDP Then
            ' Ping device by sending #\r, and if reply, then indicate that device is alive.
            Dim IDbytes As Byte()

            IDbytes = CommIdentifyDevice(pConnectionDetails)

            Return IsNothing(IDbytes) = False
        End If

        Return False
    End Function

    ''' <summary>
    ''' buttonIndex goes into byte 4 of the command. With Option Strict Off, a value outside 0 to
    ''' 255 throws while the array is built. Returns the exchange's code unchanged.
    ''' </summary>
    Public Function CommTestButton(ByRef pConnectionDetails As ConnectionDetails, ByVal buttonIndex As Integer) As Integer
        Dim sBuff As Byte() = New Byte(6) {0, 1, 0, 4, buttonIndex, 0, 0}
        Dim rBuff As Byte() = Nothing
        Dim RC As Integer

        RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)

        Return RC
    End Function

    Public Function CommGetLedsStatus(ByRef pConnectionDetails As ConnectionDetails) As Byte()
        Dim commandBuffer As Byte() = New Byte(6) {0, 0, 0, 7, 0, 0, 0}
        Dim recivedBuffer As Byte() = Nothing
        Dim numberOfItemsInRecivedBuffer As Integer

        Dim numberOfLeds As Byte

        numberOfItemsInRecivedBuffer = CommunicateWithDevice(pConnectionDetails, commandBuffer, recivedBuffer)
        Dim retBuf As Byte() = Nothing
        ' A reply shorter than 40 bytes, a missing reply or a negative code all give Nothing.
        If numberOfItemsInRecivedBuffer < 0 OrElse recivedBuffer Is Nothing OrElse recivedBuffer.Length < 40 Then
            Return Nothing
        End If

        ' Byte 7 holds the LED count and the states follow from byte 8. A count of 4 returns bytes
        ' 8 to 11.
        numberOfLeds = recivedBuffer(7)
        ' A count above 32 is treated as 0, and ReDim to -1 then yields an empty array instead of
        ' Nothing.
        If numberOfLeds > 32 Then
            numberOfLeds = 0
        End If
        ReDim retBuf(numberOfLeds - 1)
        For index As Integer = 0 To numberOfLeds - 1 Step 1
            retBuf(index) = recivedBuffer(8 + index)
        Next
        Return retBuf
    End Function


    Public Function CommGetButtonLabel(ByRef pConnectionDetails As ConnectionDetails, ByVal buttonIndex As Integer) As String
        Dim sBuff As Byte() = New Byte(7) {0, 0, 0, 1, buttonIndex, 0, 1, 0}
        Dim rBuff As Byte() = Nothing
        Dim RC As Integer

        ' Send GETAUX(1) command, first page
        RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)

        If RC < 0 Then
            Return String.Empty
        End If

        ' Any non-negative result hands the reply to CommDataButtonLabel for decoding.
        Return CommDataButtonLabel(rBuff)
    End Function

    Public Function CommGetPortMap(ByRef pConnectionDetails As ConnectionDetails, ByVal portIndex As Integer) As Byte()
        ' portIndex is placed in the last byte of the request; the raw reply is returned, or
        ' Nothing on a negative code.
        Dim sBuff As Byte() = New Byte(7) {0, 0, 0, 13, 0, 0, 0, portIndex}
        Dim rBuff As Byte() = Nothing
        Dim RC As Integer

        RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)
        If RC < 0 Then
            Return Nothing
        End If

        Return rBuff
    End Function

    ''' <summary>
    ''' Sends the caller's command as given. Returns 1 when the reply starts with "OK PORTMAP", -1
    ''' for another reply, -2 for none and -3 when the exchange failed.
    ''' </summary>
    Public Function CommSetPortMap(ByRef pConnectionDetails As ConnectionDetails, ByRef sBuff As Byte()) As Integer
        Dim rBuff As Byte() = Nothing
        Dim RC As Integer

        RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)
        If RC < 0 Then
            Return -3
        End If

        If rBuff Is Nothing Then
            Return -2
        End If

        If Not System.Text.Encoding.ASCII.GetString((rBuff)).StartsWith("OK PORTMAP") Then
            ' No reply from device.
            Return -1
        End If

        Return 1
    End Function

    ' GETSRL(2)
    Public Function CommGetSerialSettings(ByRef pConnectionDetails As ConnectionDetails) As Byte()
        Dim sBuff As Byte() = New Byte(6) {0, 0, 0, 2, 0, 0, 0}
        Dim rBuff As Byte() = Nothing
        Dim RC As Integer

        RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)
        If RC < 0 Then
            Return Nothing
        End If

        Return rBuff
    End Function

    ' SETSRL(2)
    Public Function CommSetSerialSettings(ByRef pConnectionDetails As ConnectionDetails, ByRef sBuff As Byte()) As Integer
        ' Same result codes as CommSetPortMap, with "OK SRL" as the expected reply prefix.
        Dim rBuff As Byte() = Nothing
        Dim RC As Integer

        RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)
        If RC < 0 Then
            Return -3
        End If

        If rBuff Is Nothing Then
            Return -2
        End If

        If Not System.Text.Encoding.ASCII.GetString((rBuff)).StartsWith("OK SRL") Then
            ' No reply from device.
            Return -1
        End If

        Return 1
    End Function

    ' GETRMT(3)
    Public Function CommGetEthernetSettings(ByRef pConnectionDetails As ConnectionDetails) As Byte()
        Dim sBuff As Byte() = New Byte(6) {0, 0, 0, 3, 0, 0, 0}
        Dim rBuff As Byte() = Nothing
        Dim RC As Integer

        RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)
        If RC < 0 Then
            Return Nothing
        End If

        Return rBuff
    End Function

    ''' <summary>
    ''' Same result codes as CommSetPortMap, with "OK RMT" as the expected reply prefix.
    ''' </summary>
    Public Function CommSetEthernetSettings(ByRef pConnectionDetails As ConnectionDetails, ByRef sBuff As Byte()) As Integer
        Dim rBuff As Byte() = Nothing
        Dim RC As Integer

        RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)
        If RC < 0 Then
            Return -3
        End If

        If rBuff Is Nothing Then
            Return -2
        End If

        If Not System.Text.Encoding.ASCII.GetString((rBuff)).StartsWith("OK RMT") Then
            ' No reply from device.
            Return -1
        End If

        Return 1
    End Function

    ' (8)
    Public Function CommGetIRLearningFlag(ByRef pConnectionDetails As ConnectionDetails, ByRef flag As Boolean) As Boolean
        ' The exchange code is not checked; the reply decides. Returns True and sets flag from
        ' byte 8 only when the reply has at least 9 bytes, and otherwise leaves flag unchanged.
        Dim sBuff As Byte() = New Byte(6) {0, 0, 0, 8, 0, 0, 1}
        Dim rBuff As Byte() = Nothing
        Dim RC As Integer

        RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)

        If rBuff Is Nothing Then
            Return False
        End If

        If rBuff.Length < 9 Then
            Return False
        End If

        flag = (rBuff(8) <> 0)
        Return True
    End Function

    ' (8)
    Public Function CommSetIRLearningFlag(ByRef pConnectionDetails As ConnectionDetails, ByVal flag As Boolean) As Boolean
        Dim sBuff As Byte() = New Byte(8) {0, 1, 0, 8, 0, 0, 2, &HFF, 0}
        Dim rBuff As Byte() = Nothing
        Dim RC As Integer
        Dim result As String

        ' Byte 8 carries the new value as 1 or 0. True only when the reply starts with "OK DEVICE
        ' FLAGS".
        sBuff(8) = IIf(flag, 1, 0)
        RC = CommunicateWithDevice(pConnectionDetails, sBuff, rBuff)
        If rBuff Is Nothing Then
            Return False
        End If
        result = Encoding.ASCII.GetString(rBuff)
        '"ERR FLAGS + ?" or "OK DEVICE FLAGS?"
        If result.StartsWith("OK DEVICE FLAGS") Then
            Return True
        Else : Return False
        End If
    End Function

#End Region

#Region "Communication With Device Functions"

    ''' <summary>
    ''' Opens the shared port if needed and runs SendCOMToDevice through the singleton. Returns the
    ''' reply length, 0 for a success with no reply, -1 when the exchange failed and -2 on an
    ''' exception. The port stays open afterwards.
    ''' </summary>
    Public Shared Function CommunicateWithDeviceCOM(ByVal comPort As Integer, ByVal sBuff As Byte(), ByRef rBuff As Byte()) As Integer
        Dim RC As Integer

        Try
            'Open Port 
            GetInstance().InitCOM(comPort)


            If GetInstance().SendCOMToDevice(sBuff, rBuff) Then
                If rBuff Is Nothing Then
                    RC = 0
                Else
                    RC = rBuff.Length
                End If
            Else
                RC = -1
            End If
        Catch ex2 As Exception

            RC = -2
        Finally

        End Try
        Return RC

    End Function


    ''' <summary>
    ''' Writes to the shared port, which must already be open, and waits up to 10 s for the first
    ''' byte. ReadLine then blocks until a newline or the port's read timeout. RC stays 0 on
    ''' success; any exception closes the port and returns -2.
    ''' </summary>
    Public Shared Function CommunicateWithOpenPortCOMForLongprocess(ByVal comPort As Integer, ByVal sBuff As Byte(), ByRef result As String) As Integer
        Dim RC As Integer

        Try
            Dim timeoutTime As DateTime = Now.AddSeconds(10)
            _serialPort.Write(sBuff, 0, sBuff.Length)
            While _serialPort.BytesToRead = 0
                Threading.Thread.Sleep(1)
                If Now > timeoutTime Then
                    Exit While
                End If
            End While
            result = _serialPort.ReadLine()
        Catch ex2 As Exception
            _serialPort.Close()
            RC = -2
        End Try
        Return RC

    End Function

    ''' <summary>
    ''' Passing Nothing makes the exchange use the connection field.
    ''' </summary>
    Public Function CommunicateWithConnectedDevice(ByVal sBuff As Byte(), ByRef rBuff As Byte()) As Integer
        Return CommunicateWithDevice(Nothing, sBuff, rBuff)
    End Function

    Public Function CommunicateWithDevice(ByRef pConnectionDetails As ConnectionDetails, ByVal sBuff As Byte(), ByRef rBuff As Byte()) As Integer
        Return CommunicateWithDeviceSync(pConnectionDetails, sBuff, rBuff)
    End Function

    Public Function CommunicateWithDeviceSync(ByRef pConnectionDetails As ConnectionDetails, ByVal sBuff As Byte(), ByRef rBuff As Byte()) As Integer
        ' Update repaints the main form before the exchange, which blocks until it finishes.
        frmMain.Update()

        Dim RC As Integer

        Dim comType As CommunicationMethods
        Dim ipAddr As String
        Dim port, controller As Integer

        ' With no details given, the target comes from connection. Ethernet uses _EthPort and
        ' serial uses _ComPort as the port number.
        If pConnectionDetails Is Nothing Then
            comType = connection._CommunicationMethod
            ipAddr = connection._IPAddress
            port = connection._EthPort
            controller = connection._ComPort
        Else
            comType = pConnectionDetails._CommunicationMethod
            ipAddr = pConnectionDetails._IPAddress
            port = pConnectionDetails._EthPort
            controller = pConnectionDetails._ComPort
        End If

        If comType = CommunicationMethods.Ethernet_UDP Then
            RC = CommunicateWithDeviceUDP(ipAddr, port, sBuff, rBuff)
        ElseIf comType = CommunicationMethods.Serial_USB Or comType = CommunicationMethods.Serial_COM Then
            RC = CommunicateWithDeviceCOM(controller, sBuff, rBuff)
        Else
            ' Any method other than UDP, USB or COM serial gives -1 without sending.
            RC = -1
        End If

        Return RC
    End Function


#End Region

#Region "CommunicateWithDeviceAsync"

    ''' <summary>
    ''' Runs one exchange from the thread fields and leaves the result in threadRC. The fields must
    ''' be set before it runs, and the reply is in threadRBuff afterwards.
    ''' </summary>
    Public Sub CommunicateWithDeviceAsync()
        frmMain.Update()

        Dim comType As CommunicationMethods
        Dim ipAddr As String
        Dim port, controller As Integer

        If threadConnectionDetails Is Nothing Then
            comType = connection._CommunicationMethod
            ipAddr = connection._IPAddress
            port = connection._UDPPort
            controller = connection._ComPort
        Else
            comType = threadConnectionDetails._CommunicationMethod
            ipAddr = threadConnectionDetails._IPAddress
            ' With explicit details, UDP always goes to port 50000; with connection it uses
            ' _UDPPort.
            port = 50000
            controller = threadConnectionDetails._ComPort
        End If

        If comType = CommunicationMethods.Ethernet_UDP Then
            threadRC = CommunicateWithDeviceUDP(ipAddr, port, threadSBuff, threadRBuff)
        ElseIf comType = CommunicationMethods.Serial_USB Then
            threadRC = CommunicateWithDeviceCOM(controller, threadSBuff, threadRBuff)
        Else
            threadRC = -1
        End If
    End Sub
#End Region
End Class
