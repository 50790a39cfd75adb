' Uploads a firmware file to a device in one of three ways, chosen by the selected model and the
' connection: UDP through CommSocket, framed packets over the shared serial port, or a file copy
' onto a drive whose volume label matches the model. The user picks a file, a model and a
' connection mode (which fix MachineNum), connects through ConnectDeviceDlg, then runs
' btnStart_Click. Serial replies arrive only through Timer1_Tick, which stores the text in
' StringResult, sets flag and extends TimeOut. The sending code clears flag, writes, then pumps
' messages until flag flips or TimeOut passes. So Timer1 must be running before any such wait, or
' the wait can only end by timeout.
Imports System.IO
Imports System.IO.Ports
Imports System.Net.Sockets

Public Class LoadFWUpgrade
    ''' <summary>
    ''' Set by btnConnect_Click from the dialog's chosen method; btnStart_Click compares it to
    ''' ProtocolType members only as a selector: Icmp takes the UDP path, Ggp or Igmp the serial
    ''' path, anything else fails at once.
    ''' </summary>
    Public currentProtocolType As ProtocolType
    Public Event BeforeReceive As EventHandler
    Public Event AfterReceive As EventHandler

    Private WithEvents _serialPort As SerialPort
    Public Delegate Sub MySubDelegate(ByVal cData As Byte())

    Private cmdCounter As Integer = 0
    ''' <summary>
    ''' Payload text of each packet, indexed like the packet array, refilled by
    ''' CreatePacketForUpgrade on every call.
    ''' </summary>
    Dim ss() As String = {}
    ''' <summary>
    ''' True when the form loads with no communication method last used; after a serial upgrade it
    ''' decides between frmMain.ReconnectDevice and marking the connection as No_Communication, and
    ''' it suppresses the reachability ping on the UDP path.
    ''' </summary>
    Dim IsMasterMachineDisconnected As Boolean = False
    ''' <summary>
    ''' Device address written after "#0" in addressed commands; the combo handlers set it to 1 or
    ''' 2. With 2 and a 1000-byte file the load command is "#02@LDFW 1000" followed by CR.
    ''' </summary>
    Dim MachineNum As Integer
    ''' <summary>
    ''' Latest chunk read by Timer1_Tick; each tick replaces it rather than appending, so a waiter
    ''' sees only the most recent read. It stays Nothing until the first tick, hence the IsNot
    ''' Nothing checks in btnStart_Click.
    ''' </summary>
    Dim StringResult As String
    ''' <summary>
    ''' Handshake between the senders and Timer1_Tick: senders clear it before waiting, the tick
    ''' sets it when bytes arrive, and a disconnect also sets it, which releases any pending wait
    ''' loop.
    ''' </summary>
    Dim flag As Boolean = False
    ''' <summary>
    ''' Deadline for the wait loops. Timer1_Tick pushes it forward on every received chunk, so a
    ''' steady trickle of replies keeps a wait alive past its first deadline.
    ''' </summary>
    Dim TimeOut As New DateTime
    ''' <summary>
    ''' Shows the chosen path, but btnStart_Click reads OpenFileDialog1.FileName directly, so the
    ''' text box is display only; cancelling keeps the previously chosen file.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim ret As DialogResult
        ret = OpenFileDialog1.ShowDialog
        If ret = Windows.Forms.DialogResult.OK Then
            txtFirmwareFile.Text = OpenFileDialog1.FileName
        Else
            lblInfo.Text = "Please Select Your Device For Upgrade..."
        End If
    End Sub

    ''' <summary>
    ''' Cuts the stream, from its current position, into packets framed as: a 2-byte big-endian
    ''' packet number starting at 1, a 2-byte length counting everything after the header, the
    ''' payload, then two 'A' bytes. Full packets are 60 bytes with 54 payload bytes; the last holds
    ''' the remainder. For a 120-byte file that gives two 60-byte packets with length 56 and one
    ''' 18-byte packet with length 14. When the size is an exact multiple of 54, the last packet is
    ''' 6 bytes with no payload. LineNum + 1 packets are returned.
    ''' </summary>
    Public Function CreatePacketForUpgrade(ByVal f As FileStream) As Byte()()
        Dim VALUE As Integer = 60
        Dim BinaryDataLine As Integer
        Dim LastLine As Integer
        Dim LineNum As Integer
        Dim PacketNumHigh, PacketNumLow, LengthHigh, LengthLow As Byte

        Dim LocalBuf As Byte()

        ' Integer division counts the full 54-byte payloads; the remainder on the next line goes
        ' into the final packet.
        LineNum = f.Length \ (VALUE - 6)
        LastLine = f.Length Mod (VALUE - 6)
        ReDim LocalBuf(0 To VALUE - 1)
        BinaryDataLine = VALUE - 6
        ' Length field value: payload plus the two trailer bytes, i.e. total packet size minus the
        ' 4-byte header.
        Dim ReadLine As Integer = VALUE - 4
        Dim ErrorCorrectionCode(0 To 1) As Byte
        ' A fixed two-byte trailer of 'A' ends every packet; nothing is computed over the payload.
        ErrorCorrectionCode(0) = Asc("A")
        ErrorCorrectionCode(1) = Asc("A")
        Dim ErrorCorrection As Byte() = ErrorCorrectionCode
        Dim currentLine() As Byte
        Dim Result As String
        Dim packetNum As Integer
        Dim LineCount As Integer
        Dim Temp As Double
        Temp = LineNum / 100
        packetNum = Temp.ToString
        ' LineNum + 1 slots: 0 to LineNum - 1 for full packets, LineNum for the final short one.
        Dim ByteArray2(0 To LineNum)() As Byte
        Temp = LineNum / 25

        packetNum = Temp.ToString
        lblLeftTime.Visible = True
        ReDim Preserve ss(0 To LineNum)
        For i As Integer = 0 To LineNum

            ' The final packet gets its own size, so VALUE and ReadLine are rebound here to place
            ' the length field and trailer correctly.
            If i = LineNum Then
                ReDim currentLine(0 To LastLine + 6 - 1)
                VALUE = LastLine + 6
                ReadLine = VALUE - 4
                f.Read(currentLine, 4, LastLine)
                ' The packet number i + 1 is split into high and low bytes; CByte throws
                ' OverflowException once it reaches 65536, i.e. for files of 65535 × 54 bytes or
                ' more.
                PacketNumHigh = CByte((i + 1) \ 256)
                PacketNumLow = CByte((i + 1) Mod 256)
                LengthHigh = CByte(ReadLine \ 256)
                LengthLow = CByte(ReadLine Mod 256)
                currentLine(0) = PacketNumHigh
                currentLine(1) = PacketNumLow
                currentLine(2) = LengthHigh
                currentLine(3) = LengthLow
                currentLine(VALUE - 2) = ErrorCorrection(0)
                currentLine(VALUE - 1) = ErrorCorrection(1)
                ByteArray2(i) = currentLine
                Result = System.Text.Encoding.ASCII.GetString(currentLine, 4, VALUE - 6)
                ss(i) = Result
            Else

                If i Mod (100) = 0 Then
                    LineCount = 0
                End If

                Dim CurrentLine2() As Byte
                CurrentLine2 = New Byte(0 To VALUE - 1) {}
                ' Payload goes after the 4-byte header, leaving the last two bytes for the
                ' trailer.
                f.Read(CurrentLine2, 4, BinaryDataLine)
                PacketNumHigh = CByte((i + 1) \ 256)
                PacketNumLow = CByte((i + 1) Mod 256)
                LengthHigh = CByte(ReadLine \ 256)
                LengthLow = CByte(ReadLine Mod 256)
                CurrentLine2(0) = PacketNumHigh
                CurrentLine2(1) = PacketNumLow
                CurrentLine2(2) = LengthHigh
                CurrentLine2(3) = LengthLow
                CurrentLine2(VALUE - 2) = ErrorCorrection(0)
                CurrentLine2(VALUE - 1) = ErrorCorrection(1)
                ByteArray2(i) = CurrentLine2
                ' ASCII decoding turns any byte above 127 into '?', so ss is a readable view of
                ' the payload, not a copy of it.
                Result = System.Text.Encoding.ASCII.GetString(CurrentLine2, 4, VALUE - 6)
                ss(i) = Result
            End If
        Next
        Return ByteArray2
    End Function

    ''' <summary>
    ''' Resets the form to its start state: only file and model selection are usable, and Connect
    ''' waits for a model choice. The control box is hidden, so the close button handler is the only
    ''' way out until a run finishes.
    ''' </summary>
    Private Sub LoadFWUpgrade_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnStart.Enabled = False
        btnSet.Enabled = True
        btnConnect.Enabled = False
        cmbxMachineID.Enabled = True
        cmbxMasterSlave.Enabled = True
        cmbxMasterSlave.Visible = False
        txtFirmwareFile.Text = ""
        Me.ControlBox = False
        lblInfo.Text = "Please connect to the device"
        lblInfo.Visible = True
        btnConnect.Text = "Connect"
        lblInfo.BackColor = Color.FromArgb(233, 233, 233)
        btnConnect.BackColor = Color.FromArgb(233, 233, 233)
        cmbxMachineID.Items.Clear()
        cmbxMachineID.Items.Add("SV-551")
        cmbxMachineID.Items.Add("RC-6x")
        cmbxMachineID.Items.Add("RC-2")
        cmbxMachineID.Items.Add("FC-29")
        ProgressBar1.Visible = False
        If OpenFileDialog1.FileName <> "" Then
            txtFirmwareFile.Text = OpenFileDialog1.FileName
        End If
        lblLeftTime.Visible = False
        ProgressBar1.Value = 0
        ' With no communication method used before this form opened, the upgrade later leaves the
        ' connection marked as none instead of reconnecting.
        If GeneralComm.lastCommunicateMetod = GeneralComm.CommunicationMethods.No_Communication Then
            IsMasterMachineDisconnected = True
            btnStart.Enabled = False
        End If
        cmbxMachineID.Text = ""
    End Sub

    ''' <summary>
    ''' Polls the shared serial port on each tick and reads everything buffered into a fresh array.
    ''' It returns early, leaving flag False, when the port is closed or empty. btnStart_Click sets
    ''' the interval to 1 ms. Ticks run on the UI thread, so they fire only while a wait loop calls
    ''' DoEvents.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim ResultBytes As Byte() = New Byte() {}
        Dim ResultCount As Integer

        If CommSocket._serialPort.IsOpen = False Then
            Return
        End If

        If CommSocket._serialPort.BytesToRead > 0 Then
        Else
            Return
        End If

        ReDim Preserve ResultBytes(0 To CommSocket._serialPort.BytesToRead - 1)
        ResultCount = CommSocket._serialPort.Read(ResultBytes, 0, ResultBytes.Length)
        flag = True
        ' Models whose name contains "2" get 10 s after each reply; all others get 30 s.
        If cmbxMachineID.Text.Contains("2") Then
            TimeOut = Now.AddSeconds(10)
        Else
            TimeOut = Now.AddSeconds(30)
        End If

        ' Replaces the previous reply; the log box also shows only this chunk until a sender
        ' appends to it.
        StringResult = System.Text.Encoding.ASCII.GetString(ResultBytes)
        RichTextBox1.Text = StringResult
    End Sub

    ''' <summary>
    ''' Sends the packets from CreatePacketForUpgrade over the serial port one at a time. Each
    ''' packet clears flag, is written, then waits until a reply, a 30-second deadline, or an "ERR"
    ''' reply, which ends the whole transfer with False. From the fifth packet on, an echo "LDFW
    ''' &lt;length&gt;" in the current or any of the three previous replies ends the transfer early
    ''' with True. Otherwise the result depends only on whether the last reply contains "OK".
    ''' Progress is scaled to 85%, leaving the rest for the upgrade and reset steps.
    ''' </summary>
    Private Function SendingUpgardeFileThrowUsb(ByVal f As FileStream) As Boolean
        Dim length As Integer = f.Length
        Dim Cmd As String = "#LDFW " + length.ToString + vbCr
        Dim CmdByte As Byte() = System.Text.Encoding.ASCII.GetBytes(Cmd)
        Dim Value As Integer = 60
        Dim LineNum As Integer

        LineNum = f.Length \ (Value - 6)

        Dim EerPacket As Integer

        Dim LastLineString() As String
        ReDim LastLineString(0 To LineNum)
        Dim ByteArray2()() As Byte

        ' The stream must still be at position 0 here; btnStart_Click passes a freshly opened
        ' file.
        ByteArray2 = CreatePacketForUpgrade(f)
        Dim packetNum As Integer
        packetNum = (ByteArray2.Length \ 100).ToString
        Dim FullString() As String
        ' One reply slot per packet, filled after each wait so the look-back on later packets can
        ' scan earlier replies.
        ReDim FullString(0 To (ByteArray2.Length))
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = 100
        lblInfo.Visible = True

        ProgressBar1.Visible = True
        lblLeftTime.Visible = True

        lblLeftTime.Text = "Uploading ... " + vbCrLf + ProgressBar1.Value.ToString + "% Completed"
        For i As Integer = 0 To ByteArray2.Length - 1 Step 1

            flag = False
            If i = ByteArray2.Length Then
                EerPacket = 0

                'Write on serial port
            Else : CommSocket._serialPort.Write(ByteArray2(i), 0, ByteArray2(i).Length)

            End If
            ' Per-packet deadline; Timer1_Tick may move it further while replies keep arriving.
            TimeOut = Now.AddSeconds(30)
            While flag = False
                System.Windows.Forms.Application.DoEvents()
                ' Starting at i = 4 keeps FullString(i - 3) at index 1 or more.
                If i > 3 Then
                    If StringResult.Contains("LDFW " + length.ToString) Or FullString(i - 1).Contains("LDFW " + length.ToString) Or FullString(i - 2).Contains("LDFW " + length.ToString) Or FullString(i - 3).Contains("LDFW " + length.ToString) Then
                        Return True
                    End If
                End If
                ' On a timeout the loop moves on to the next packet, and the stale StringResult is
                ' recorded as this packet's reply.
                If Now > TimeOut Then
                    If i = ByteArray2.Length Then
                    Else : lblInfo.Text = "No Answer"
                        Exit While
                    End If
                    Exit While
                End If

                ' Any reply containing "ERR" aborts the transfer after logging it.
                If StringResult.Contains("ERR") Then
                    RichTextBox1.Text = RichTextBox1.Text + StringResult
                    Return False
                End If
            End While
            RichTextBox1.Text = RichTextBox1.Text + StringResult
            FullString(i) = StringResult
            ' For example, packet index 40 of 100 shows CInt(40 / 100 × 85) = 34%.
            Dim PercentDone As Integer = CInt((i / ByteArray2.Length) * 85)
            ProgressBar1.Value = PercentDone
            lblLeftTime.Text = "Uploading ... " + vbCrLf + PercentDone.ToString + "% Completed"
        Next

        ' StringResult still holds the last packet's reply, so an earlier "OK" does not count.
        If StringResult.Contains("OK") Then
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Sends "#NAME? " up to 40001 times, waiting after each send until flag is set. There is no
    ''' deadline, so each wait lasts until data arrives or a disconnect sets flag.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Timer1.Enabled = True
        lblInfo.Text = ""
        lblInfo.Visible = True
        lblLeftTime.Visible = True
        lblLeftTime.Text = "0"
        Dim CMDByte As Byte()
        Dim Cmd As String
        If CommSocket._serialPort.IsOpen = False Then
            CommSocket._serialPort.Open()
        End If
        For i As Integer = 0 To 40000

            Cmd = "#NAME? " + vbCr
            CMDByte = System.Text.Encoding.ASCII.GetBytes(Cmd)
            flag = False
            CommSocket._serialPort.Write(CMDByte, 0, CMDByte.Length)

            While flag = False
                System.Windows.Forms.Application.DoEvents()
            End While
        Next

    End Sub
    Private Sub btnStartUpgrade_CursorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnStartUpgrade_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnStartUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    ''' <summary>
    ''' After a Yes confirmation the form is disabled and three commands are built: load (with the
    ''' file length), upgrade, and reset. They carry the "#0&lt;MachineNum&gt;@" address unless the
    ''' connection mode is direct. Models other than the drive-copy one take the UDP or serial path
    ''' by currentProtocolType. The drive-copy model asks for the model over serial, sends the
    ''' upgrade command, then copies the file onto the matching drive. The closing cleanup runs on
    ''' every path, including No and failed validation.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Dim Buf(0 To 255) As Byte
        Dim ByteArray As Byte()
        ReDim ByteArray(0 To -1)
        Dim cnt As Integer = 0
        Dim ResultCount As Integer = 0


        If MsgBox("Warning!" + vbCrLf + "You are going to upgrade your device firmware " + vbCrLf + "and in the end of this process your device will be restarted" + vbCrLf + "Are you sure ?", MsgBoxStyle.YesNo) = vbYes Then


            lblInfo.Visible = True
            lblInfo.Text = ""
            lblLeftTime.Visible = False
            lblLeftTime.Text = "0"
            btnStart.Enabled = False
            btnSet.Enabled = False
            cmbxMachineID.Enabled = False

            ' Disabling the form blocks user clicks while the DoEvents loops pump messages, so the
            ' handler cannot be re-entered mid-upgrade.
            Me.Enabled = False

            If cmbxMachineID.Text <> "" Then
                If OpenFileDialog1.FileName <> "" Then
                    Dim slave As Integer = MachineNum
                    Dim FN As FileStream = Nothing
                    Try
                        FN = New FileStream(OpenFileDialog1.FileName, IO.FileMode.Open, IO.FileAccess.Read)
                        Dim length As Integer = FN.Length

                        Dim CMD As String
                        Dim CMDUpgrade As String
                        Dim CMDReset As String

                        ' With MachineNum 1 and a 2048-byte file this is "#01@LDFW 2048" followed
                        ' by CR.
                        CMD = "#0" & MachineNum.ToString & "@LDFW " & length.ToString & vbCr
                        CMDUpgrade = "#0" & MachineNum.ToString & "@UPGRADE" & vbCr
                        CMDReset = "#0" & MachineNum.ToString & "@RESET" & vbCr
                        Dim type As String = frmMain.currentConn.ProtocolType.ToString

                        ' Direct connection drops the address prefix from all three commands.
                        If cmbxMasterSlave.Text.Contains("Direct") Then
                            CMD = "#LDFW " + length.ToString + vbCr
                            CMDUpgrade = "#UPGRADE" + vbCr
                            CMDReset = "#RESET" + vbCr

                        End If
                        Dim CMDReset_byte() As Byte = System.Text.Encoding.ASCII.GetBytes(CMDReset)
                        Dim CMD_byte() As Byte = System.Text.Encoding.ASCII.GetBytes(CMD)
                        Dim CMDUpgrade_byte() As Byte = System.Text.Encoding.ASCII.GetBytes(CMDUpgrade)

                        lblInfo.Text = "Please Wait ....."

                        If (cmbxMachineID.Text.Contains("FC-29") = False) Then

                            ' UDP sequence, each step gated on the previous reply: load command
                            ' must answer "READY"; the file transfer must answer
                            ' "<MachineNum>@LDFW <length> OK"; upgrade must answer "UPGRADE OK";
                            ' then reset, a 20-second pause, and for models whose name contains
                            ' "1" with the master connected, up to 120 s of pinging before
                            ' reconnecting.
                            If currentProtocolType = ProtocolType.Icmp Then
                                ResultCount = CommSocket.GetInstance.CommunicateWithDeviceUDP(frmMain.currentConn.IP, frmMain.currentConn.Port, CMD_byte, ByteArray)
                                If ResultCount > 0 Then
                                    Dim result As String = System.Text.Encoding.ASCII.GetString(ByteArray)
                                    If result.Contains("READY") Then
                                        ' Copies the current endpoint into CommSocket's connection
                                        ' fields before the file transfer and the later upgrade
                                        ' and reset calls.
                                        CommSocket.GetInstance.connection._CommunicationMethod = frmMain.currentConn.ProtocolType
                                        CommSocket.GetInstance.connection._EthPort = frmMain.currentConn.Port
                                        CommSocket.GetInstance.connection._IPAddress = frmMain.currentConn.IP
                                        CommSocket.GetInstance.connection._UDPPort = frmMain.currentConn.Port

                                        ResultCount = CommSocket.GetInstance.CommunicateWithDeviceUDPForFwFunction(frmMain.currentConn.IP, frmMain.currentConn.Port, FN, ByteArray)
                                        result = System.Text.Encoding.ASCII.GetString(ByteArray)
                                        Dim T2 As String = MachineNum.ToString & "@LDFW " & FN.Length.ToString & " OK"
                                        If result.Contains(T2) Then
                                            ResultCount = CommSocket.GetInstance.CommunicateWithConnectedDevice(CMDUpgrade_byte, ByteArray)
                                            Dim conn As GeneralComm.Connections = frmMain.currentConn
                                            result = System.Text.Encoding.ASCII.GetString(ByteArray)
                                            If result.Contains("UPGRADE OK") Then
                                                lblInfo.Text = "Device is now restarting,please Wait...."
                                                ResultCount = CommSocket.GetInstance.CommunicateWithConnectedDevice(CMDReset_byte, ByteArray)
                                                result = System.Text.Encoding.ASCII.GetString(ByteArray)
                                                ' Endpoint is built before the restart waits and
                                                ' used only by ping.
                                                Dim IP_ = System.Net.IPAddress.Parse(frmMain.currentConn.IP)
                                                Dim connect_ = New System.Net.IPEndPoint(IP_, frmMain.currentConn.Port)
                                                ProgressBar1.Value = 90
                                                lblLeftTime.Text = "Uploading ..." + vbCrLf + ProgressBar1.Value.ToString + "% Completed"
                                                ' Pauses while keeping the UI pumped so the progress
                                                ' bar and labels repaint during the device restart.
                                                SyncSleep(20)
                                                ProgressBar1.Value = 95
                                                lblLeftTime.Text = "Uploading ..." + vbCrLf + ProgressBar1.Value.ToString + "% Completed"
                                                lblInfo.Text = "Device is now initializing,please wait..."
                                                ' Only model names containing "1" are checked for
                                                ' reachability; others are reported done without a
                                                ' check.
                                                If IsMasterMachineDisconnected = False And cmbxMachineID.Text.Contains("1") Then
                                                    If ping(connect_, Now.AddSeconds(120)) Then
                                                        frmMain.ReconnectDevice()
                                                        ProgressBar1.Value = ProgressBar1.Maximum
                                                        lblLeftTime.Text = "Uploading ..." + vbCrLf + ProgressBar1.Value.ToString + "% Completed"
                                                        lblInfo.Text = "Firmware upgrade successfully done."
                                                    Else
                                                        ProgressBar1.Value = ProgressBar1.Maximum
                                                        lblInfo.Text = "Device is not ansewring,please restart your device"
                                                    End If
                                                Else
                                                    ProgressBar1.Value = ProgressBar1.Maximum
                                                    lblInfo.Text = "Firmware upgrade successfully done."
                                                End If
                                                SyncSleep(2)
                                                ProgressBar1.Visible = False
                                                lblLeftTime.Visible = False
                                            Else
                                                lblInfo.Text = "Firmware upgrade failed please yry again."
                                            End If
                                        Else
                                            lblInfo.Text = "Firmware upgrade failed please try again."
                                        End If
                                    Else
                                        lblInfo.Text = "Firmware upgrade failed please try again."
                                    End If
                                Else
                                    lblInfo.Text = "Failed to communicate with device please try again."
                                End If
                                ' FN is closed again after this branch; a second Close on a
                                ' FileStream has no effect.
                                FN.Close()
                            ElseIf currentProtocolType = ProtocolType.Ggp Or currentProtocolType = ProtocolType.Igmp Then
                                If Not CommSocket._serialPort.IsOpen() Then
                                    CommSocket._serialPort.Open()
                                End If
                                ' Dropping stale input makes the first tick after the write carry
                                ' only the reply to the load command.
                                CommSocket._serialPort.DiscardInBuffer()

                                ' Timer1 must run before the write, or no tick sets flag and the
                                ' wait below ends only by timeout.
                                Timer1.Enabled = True
                                Timer1.Interval = 1

                                TimeOut = Now().AddSeconds(10)
                                CommSocket._serialPort.Write(CMD_byte, 0, CMD_byte.Length)
                                ' Clearing flag right after the Write cannot lose the reply,
                                ' because ticks are handled only inside DoEvents.
                                flag = False

                                While flag = False
                                    System.Windows.Forms.Application.DoEvents()
                                    ' Blanking StringResult on timeout makes the "READY" check
                                    ' below fail instead of matching an older reply.
                                    If Now > TimeOut Then
                                        StringResult = ""
                                        Exit While
                                    End If
                                End While

                                If StringResult IsNot Nothing Then
                                    If StringResult.Contains("READY") = False Then
                                        lblInfo.Text = "Failed to communicate with device."
                                    Else
                                        ' A blocking 3-second pause before the packets; the UI
                                        ' does not repaint during it.
                                        System.Threading.Thread.Sleep(3000)
                                        If SendingUpgardeFileThrowUsb(FN) Then
                                            SyncSleep(2)
                                            CommSocket._serialPort.Write(CMDUpgrade_byte, 0, CMDUpgrade_byte.Length)
                                            flag = False
                                            TimeOut = Now.AddSeconds(10)
                                            While flag = False
                                                System.Windows.Forms.Application.DoEvents()
                                                If Now > TimeOut Then
                                                    Exit While
                                                End If
                                            End While
                                            ' Same handshake as the load command; the device must
                                            ' answer "UPGRADE OK" within 10 s, extended by any
                                            ' partial replies.
                                            If StringResult.Contains("UPGRADE OK") Then
                                                lblInfo.Text = "Device is now restarting,please Wait...."
                                                ' Stopping Timer1 first keeps ticks from reading the
                                                ' port while it is being closed, disposed or cleared
                                                ' below.
                                                Timer1.Stop()
                                                SyncSleep(5)
                                                CommSocket._serialPort.Write(CMDReset_byte, 0, CMDReset_byte.Length)
                                                If cmbxMachineID.Text.Contains("RC-2") Or cmbxMachineID.Text.Contains("RC-52") Then
                                                    SyncSleep(5)
                                                End If
                                                Try
                                                    ' If Close throws, the port is disposed and
                                                    ' CommSocket's field cleared instead.
                                                    CommSocket._serialPort.Close()
                                                Catch ex As Exception
                                                    CommSocket._serialPort.Dispose()
                                                    CommSocket._serialPort = Nothing
                                                End Try
                                                ' Progress moves to 90%, then 95%, then 100% as the
                                                ' restart waits pass.
                                                ProgressBar1.Value = ProgressBar1.Maximum - 10
                                                lblLeftTime.Text = "Uploading ..." + vbCrLf + ProgressBar1.Value.ToString + "% Completed"
                                                lblInfo.Text = "Device is now initializing,please wait..."
                                                ' The models named in this check wait 2 s; all
                                                ' others wait 5 s blocked plus 20 s pumped.
                                                If cmbxMachineID.Text.Contains("RC-2") Or cmbxMachineID.Text.Contains("RC-52") Then
                                                    SyncSleep(2)
                                                Else
                                                    System.Threading.Thread.Sleep(5000)
                                                    SyncSleep(20)
                                                End If
                                                ProgressBar1.Value = ProgressBar1.Maximum - 5
                                                lblLeftTime.Text = "Uploading ..." + vbCrLf + ProgressBar1.Value.ToString + "% Completed"
                                                If (cmbxMachineID.Text.Contains("1") And Not IsMasterMachineDisconnected) Then

                                                    frmMain.ReconnectDevice()
                                                End If
                                                ' With no master connection at load, the connection
                                                ' is left marked as none instead of reconnected.
                                                If IsMasterMachineDisconnected Then
                                                    frmMain.currentConn.ProtocolType = GeneralComm.CommunicationMethods.No_Communication
                                                End If
                                                ProgressBar1.Value = ProgressBar1.Maximum
                                                lblLeftTime.Text = "Uploading ..." + vbCrLf + ProgressBar1.Value.ToString + "% Completed"
                                                lblInfo.Text = "Firmware upgrade successfully done."
                                                ProgressBar1.Visible = False
                                                lblLeftTime.Visible = False
                                            Else
                                                ' Even on a failed upgrade, models whose name
                                                ' contains "2" are reset, the port closed, and the
                                                ' connection restored or marked as none before the
                                                ' failure message.
                                                If cmbxMachineID.Text.Contains("2") Then
                                                    CommSocket._serialPort.Write(CMDReset_byte, 0, CMDReset_byte.Length)
                                                    Try
                                                        CommSocket._serialPort.Close()
                                                    Catch ex As Exception
                                                        CommSocket._serialPort.Dispose()
                                                        CommSocket._serialPort = Nothing
                                                    End Try
                                                    System.Threading.Thread.Sleep(5000)
                                                    SyncSleep(20)
                                                    If Not IsMasterMachineDisconnected Then
                                                        frmMain.ReconnectDevice()
                                                    Else
                                                        frmMain.currentConn.ProtocolType = GeneralComm.CommunicationMethods.No_Communication
                                                    End If
                                                End If
                                                lblInfo.Text = "Firmware upgrade failed please try again."
                                            End If
                                        Else
                                            lblInfo.Text = "Firmware upgrade failed please try again."
                                        End If
                                    End If
                                Else
                                    lblInfo.Text = "Firmware upgrade failed please try again."
                                End If
                            Else
                                lblInfo.Text = "Firmware upgrade failed please try again."
                            End If
                            FN.Close()
                        Else
                            ' This path never streams the file, so FN is closed at once; the copy
                            ' later uses the file path.
                            FN.Close()
                            If Not CommSocket._serialPort.IsOpen() Then
                                CommSocket._serialPort.Open()
                            End If
                            CommSocket._serialPort.DiscardInBuffer()

                            Timer1.Enabled = True
                            Timer1.Interval = 1

                            ' The same write-then-wait handshake as the serial path, first asking
                            ' the device for its model.
                            TimeOut = Now().AddSeconds(10)
                            Dim Q As String = "#model?" + vbCr
                            CommSocket._serialPort.Write(Q, 0, Q.Length)
                            flag = False

                            While flag = False
                                System.Windows.Forms.Application.DoEvents()
                                If Now > TimeOut Then
                                    Exit While
                                End If
                            End While
                            ' The device must report the model name before the upgrade command is
                            ' sent; otherwise the run ends with the label unchanged.
                            If StringResult IsNot Nothing AndAlso StringResult.Contains("FC-29") Then
                                TimeOut = Now().AddSeconds(10)
                                CMDUpgrade = "#UPGRADE" + vbCr
                                CommSocket._serialPort.Write(CMDUpgrade)
                                flag = False

                                While flag = False
                                    System.Windows.Forms.Application.DoEvents()
                                    If Now > TimeOut Then
                                        Exit While
                                    End If
                                End While
                                Timer1.Stop()
                                ' Any reply containing "OK" counts, including "UPGRADE OK".
                                If StringResult.Contains("OK") Then

                                    Try
                                        CommSocket._serialPort.Close()
                                    Catch ex As Exception
                                        CommSocket._serialPort.Dispose()
                                        CommSocket._serialPort = Nothing
                                    End Try
                                    ' From here the form treats the device as disconnected; the
                                    ' remaining steps use only the file system.
                                    frmMain.currentConn.ProtocolType = GeneralComm.CommunicationMethods.No_Communication
                                    ' A 4-second pumped pause before the drives are scanned.
                                    SyncSleep(4)
                                    Dim saveTo As String = ""
                                    ' The last ready drive whose volume label matches wins. Its
                                    ' Name is a root path with a trailing separator, so plain
                                    ' concatenation gives a file path.
                                    For Each FileDrive As DriveInfo In DriveInfo.GetDrives()

                                        If FileDrive.IsReady Then
                                            If FileDrive.VolumeLabel.Contains("FC-29") Then
                                                saveTo = FileDrive.Name

                                            End If
                                        End If

                                    Next
                                    Try
                                        ' With no matching drive nothing is copied and lblInfo
                                        ' keeps its previous text.
                                        If Not (saveTo = "") Then
                                            ' File.Delete does nothing when the file is absent.
                                            ' File.Copy does not overwrite, so an existing
                                            ' NewFirmware.kbn throws, and the Catch reports the
                                            ' failure in lblInfo.
                                            File.Delete(saveTo + "firmware.kbn")
                                            File.Copy(OpenFileDialog1.FileName, saveTo + "NewFirmware.kbn")

                                            lblInfo.Text = "Firmware upgrade successfully done,please safely remove the device."
                                            Me.Show()
                                        End If
                                    Catch ex As Exception
                                        lblInfo.Text = "Firmware upgrade failed please try again."
                                    End Try
                                End If
                            End If
                        End If

                    Catch ex As Exception
                        ' Any exception in the whole sequence closes the file and shows the full
                        ' exception text; the cleanup below still runs.
                        If FN IsNot Nothing Then FN.Close()
                        MsgBox(ex.ToString)
                    End Try

                Else
                    lblInfo.Text = "Please select the file for the upgrade process"
                End If
            Else
                lblInfo.Text = "Please select the device for upgrade process"

            End If
        End If

        ' Cleanup runs on every outcome: hides progress, stops ticks, closes the COM port through
        ' CommSocket, and gives back the controls and the close box.
        lblLeftTime.Visible = False
        ProgressBar1.Visible = False
        Timer1.Enabled = False

        CommSocket.GetInstance.CloseCOM()

        ' After a drive-copy run Start stays disabled; only a new connect in btnConnect_Click
        ' enables it again.
        If (cmbxMachineID.Text.Contains("FC-29") = False) Then
            btnStart.Enabled = True
        End If
        cmbxMachineID.Enabled = True
        cmbxMasterSlave.Enabled = True
        btnSet.Enabled = True
        cmbxMachineID.Enabled = True

        Me.Enabled = True
        Me.ControlBox = True


    End Sub

    ''' <summary>
    ''' Sends "#" plus CR over UDP roughly every 100 ms until the deadline, returning True on the
    ''' first reply that contains "OK" and filling the progress bar. Exceptions inside the loop are
    ''' swallowed, so send or receive errors just lead to another try. The socket is closed on both
    ''' exits.
    ''' </summary>
    Private Function ping(ByVal address As Net.IPEndPoint, ByVal deadline As DateTime) As Boolean
        Dim packet As Byte() = System.Text.Encoding.ASCII.GetBytes("#" + vbCr)
        Dim S As Socket = Nothing
        Dim Count As Integer = 0
        S = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        ' 20-second send and receive timeouts bound any single blocking socket call.
        S.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, 20000)
        S.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.SendTimeout, 20000)

        While deadline > Now
            Try
                Count = S.SendTo(packet, 0, packet.Length, SocketFlags.None, address)
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                If S.Available > 0 Then
                    ' Buffer is sized to the bytes waiting at this moment, and exactly that many
                    ' are read.
                    Dim result(0 To S.Available - 1) As Byte
                    Count = S.ReceiveFrom(result, 0, S.Available, SocketFlags.None, address)
                    S.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, False)
                    If System.Text.Encoding.ASCII.GetString(result).Contains("OK") Then
                        ProgressBar1.Value = ProgressBar1.Maximum
                        S.Close()
                        Return True
                    Else
                        Threading.Thread.Sleep(50)

                    End If
                End If
            Catch
            End Try

        End While

        S.Close()
        Return False

    End Function

    ''' <summary>
    ''' Waits the given number of seconds while pumping messages, so labels and the progress bar
    ''' repaint and serial ticks still run. It also resets the progress range to 0–100, which the
    ''' callers' percentage values assume.
    ''' </summary>
    Private Sub SyncSleep(ByVal sec As Double)
        Dim LastSecond_ As DateTime = Now

        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 100
        Dim endTime As DateTime = Now.AddSeconds(sec)
        While Now < endTime
            Application.DoEvents()

            If LastSecond_.Second <> Now.Second Then
                LastSecond_ = Now
            End If
        End While
    End Sub

    ''' <summary>
    ''' Toggles on the button caption. Connecting copies the dialog's method, IP, port and COM port
    ''' into frmMain.currentConn and currentProtocolType, and locks both combos so MachineNum cannot
    ''' change afterwards. Disconnecting sets flag to release any pending wait, closes the COM port
    ''' if open, ignores errors, and disables Start.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        If btnConnect.Text.Contains("Disconnect") = False Then
            If ConnectDeviceDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                btnStart.Enabled = True
                lblInfo.Text = "Connected"
                lblInfo.BackColor = Color.YellowGreen
                btnConnect.Text = "Disconnect"
                btnConnect.BackColor = Color.YellowGreen
                btnStart.Enabled = True
                frmMain.currentConn.ProtocolType = ConnectDeviceDlg.selectedCommunicationMethod
                frmMain.currentConn.IP = ConnectDeviceDlg.selectedIPAddress
                frmMain.currentConn.Port = ConnectDeviceDlg.selectedEthPort
                frmMain.currentConn.SerialPort = ConnectDeviceDlg.selectedComPort
                cmbxMachineID.Enabled = False
                cmbxMasterSlave.Enabled = False
                currentProtocolType = frmMain.currentConn.ProtocolType
            End If
        Else
            btnConnect.Text = "Connect"
            lblInfo.Text = "Disconnected"
            lblInfo.BackColor = Color.FromArgb(233, 233, 233)
            btnConnect.BackColor = Color.FromArgb(233, 233, 233)
            flag = True
            btnStart.BackColor = Color.FromArgb(233, 233, 233)
            btnStart.Enabled = False
            Try
                If CommSocket._serialPort.IsOpen Then
                    CommSocket.GetInstance.CloseCOM()
                End If
            Catch

            End Try
            btnStart.Enabled = False
            cmbxMachineID.Enabled = True
            cmbxMasterSlave.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Closes the form; with the control box hidden during load and runs, this button is the way
    ''' out.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Rebuilds the connection-mode list on every model change. Clearing the items resets the
    ''' selection, so setting SelectedIndex to 0 in the first branch raises
    ''' cmbxMasterSlave_SelectedIndexChanged, which sets MachineNum to 1. The next line then
    ''' overwrites it with 2 while the combo still shows the direct option; btnStart_Click drops the
    ''' address for direct mode anyway. Models matching neither branch keep the previous MachineNum.
    ''' </summary>
    Private Sub cmbxMachineID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxMachineID.SelectedIndexChanged
        cmbxMasterSlave.Items.Clear()
        cmbxMasterSlave.Items.Add("Direct connection")
        cmbxMasterSlave.Items.Add("Connection via SV-551 with K-NET")


        btnConnect.Enabled = True
        If cmbxMachineID.Text.Contains("RC-6") Then
            cmbxMasterSlave.Visible = True
            cmbxMasterSlave.SelectedIndex = 0
            MachineNum = 2
        ElseIf cmbxMachineID.Text.Contains("SV-551") Or cmbxMachineID.Text.Contains("RC-2") Or cmbxMachineID.Text.Contains("RC-52") Then
            cmbxMasterSlave.Visible = False
            MachineNum = 1
        End If
    End Sub

    ''' <summary>
    ''' Address 2 for the relayed connection option, 1 for direct; btnStart_Click also checks this
    ''' text to drop the address entirely.
    ''' </summary>
    Private Sub cmbxMasterSlave_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxMasterSlave.SelectedIndexChanged
        btnConnect.Enabled = True

        If cmbxMasterSlave.Text.Contains("K-NET") Then
            MachineNum = 2
        Else
            MachineNum = 1
        End If
    End Sub

    ''' <summary>
    ''' Shows the volume label of each ready drive that matches the model name, using the same scan
    ''' as the drive-copy upgrade.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        For Each FileDrive As DriveInfo In DriveInfo.GetDrives()

            If FileDrive.IsReady Then
                If FileDrive.VolumeLabel.Contains("FC-29") Then
                    MsgBox(FileDrive.VolumeLabel)
                    Dim saveTo = FileDrive.Name

                End If
            End If

        Next

    End Sub

End Class
