' Uploads a firmware file to a unit picked from a list of units found on the current link. The
' upload goes over Ethernet UDP or a serial or USB port; for FC-29 units the file is instead
' copied onto a drive whose volume label names the unit. btnConnect_Click records the chosen
' connection in frmMain.currentConn and in the CommSocket connection, then fills
' lstOptionalDevices by querying the link, and the list selection sets MachineNum, which
' btnStart_Click puts into its addressed commands. On serial links Timer1_Tick reads each reply
' into StringResult and sets the shared flag, while the sending code clears flag and pumps
' Application.DoEvents until flag is set or the shared TimeOut deadline passes. A serial upload
' sends an LDFW length command, then the packets built by CreatePacketForUpgrade one reply at a
' time, then UPGRADE and RESET commands.
Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' The load handler puts every control back into the disconnected state, and btnStart_Click calls
''' that handler again after a successful upgrade to return to the same state.
''' </summary>
Public Class LoadFirmwareUpgrade
    Private WithEvents _serialPort As SerialPort
    Public currentProtocolType As System.Net.Sockets.ProtocolType
    Public Event BeforeReceive As EventHandler
    Public Event AfterReceive As EventHandler

    Private cmdCounter As Integer = 0
    ''' <summary>
    ''' CreatePacketForUpgrade grows this to one entry per packet, each holding that packet's
    ''' payload bytes read as ASCII text. SendingUpgardeFileThrowUsb declares a local ss that hides
    ''' this field inside that function.
    ''' </summary>
    Private ss() As String = {}
    ''' <summary>
    ''' Assigned only in the load handler, and only to True, when GeneralComm records no
    ''' communication method. After an upgrade it decides between calling frmMain.ReconnectDevice
    ''' and setting the protocol type to No_Communication.
    ''' </summary>
    Dim IsMasterMachineDisconnected As Boolean = False
    ''' <summary>
    ''' Unit address used in the commands, e.g. 3 gives "#03@...". The load handler resets it to 0,
    ''' the list selection handler sets it, and btnStart_Click refuses to start while it is 0.
    ''' </summary>
    Dim MachineNum As Integer
    ''' <summary>
    ''' Text of the most recent serial reply as read by Timer1_Tick. Each tick replaces the whole
    ''' value, so a reply that arrives across two ticks leaves only its later part here. The serial
    ''' LDFW wait empties it on timeout.
    ''' </summary>
    Dim StringResult As String
    ''' <summary>
    ''' Handshake between the send loops and Timer1_Tick: the senders clear it after writing, and
    ''' the tick sets it when any bytes arrive. Disconnecting in btnConnect_Click also sets it,
    ''' which ends any wait that is still running.
    ''' </summary>
    Dim flag As Boolean = False
    ''' <summary>
    ''' Shared deadline for the wait loops. Senders set it before waiting, and Timer1_Tick pushes it
    ''' 10 or 30 seconds past each reply.
    ''' </summary>
    Dim TimeOut As DateTime = Nothing
    Dim details As GeneralComm.DeviceDetail = New GeneralComm.DeviceDetail
    Public Delegate Sub MySubDelegate(ByVal cData() As Byte)


    ''' <summary>
    ''' Only the dialog's FileName is used later by btnStart_Click; the text box just displays it.
    ''' </summary>
    Private Sub btnSet_Click(sender As System.Object, e As System.EventArgs) Handles btnSet.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFirmwareFile.Text = OpenFileDialog1.FileName
        Else
            lblInfo.Text = "Please Select Your Device For Upgrade..."
        End If

    End Sub

    ''' <summary>
    ''' Splits the stream from its current position into numbered packets. Each packet holds a
    ''' two-byte big-endian sequence number starting at 1, then two bytes holding the packet length
    ''' minus 4, then the payload, then the two fixed bytes of CheckSum. For example, a 120-byte
    ''' file gives 120 \ 54 = 2 full packets with a remainder of 12. That makes three packets: two
    ''' of 60 bytes with length bytes 0,56, and one of 18 bytes with length bytes 0,14.
    ''' </summary>
    Public Function CreatePacketForUpgrade(ByVal f As FileStream) As Byte()()
        Dim packetLen As Integer = 60
        ' Each full packet carries 54 payload bytes, packetLen minus the 4 header and 2 trailer
        ' bytes.
        Dim numberOfPacketsFullBuffer As Integer = f.Length \ (packetLen - 6)
        ' When the length is an exact multiple of 54 this is 0, and the last packet is a 6-byte
        ' frame with header and trailer only; a 108-byte file yields packets of 60, 60 and 6
        ' bytes.
        Dim numberOfPacketsNotFullBuffer As Integer = f.Length Mod (packetLen - 6)
        Dim Packet As Byte()
        Dim PacketToSend As Byte()
        ReDim Packet(packetLen - 1)
        ' Payload size of a full packet, passed to every full-packet Read.
        Dim LowNum As Integer = packetLen - 6
        ' Value written into header bytes 2 and 3. It is 56 for full packets and is recomputed for
        ' the short last packet.
        Dim LowChk As Integer = packetLen - 4
        Dim hiByte, lowByte, CheckSumHi, CheckSumLow As Byte
        Dim CheckSum As Byte()
        CheckSum = New Byte(1) {65, 65}
        Dim ddd As Double = numberOfPacketsFullBuffer / 100
        Dim Percentage As Integer = ddd.ToString
        Dim TotalPacketsToSend(numberOfPacketsFullBuffer)() As Byte
        Dim PercentCounter As Double = numberOfPacketsFullBuffer / 25
        Percentage = PercentCounter.ToString
        lblLeftTime.Visible = True

        ' Sizes the field so that it holds one entry per packet, the short last packet included.
        ReDim Preserve ss(numberOfPacketsFullBuffer)


        ' Runs numberOfPacketsFullBuffer + 1 times, and the last pass always builds the remainder
        ' packet, even when it is empty.
        For counter As Integer = 0 To numberOfPacketsFullBuffer
            If counter = numberOfPacketsFullBuffer Then
                ' The last packet is the remainder plus the 6 framing bytes. With 12 bytes left,
                ' it is 18 bytes and LowChk becomes 14.
                Packet = New Byte(numberOfPacketsNotFullBuffer + 6 - 1) {}
                packetLen = numberOfPacketsNotFullBuffer + 6
                LowChk = packetLen - 4
                ' The payload goes in at offset 4, after the sequence and length bytes.
                f.Read(Packet, 4, (Packet.Length - 6))
                ' The sequence number is counter + 1 split into high and low bytes, so it fits
                ' only while there are at most 65535 packets; a larger count overflows the Byte
                ' assignment.
                hiByte = (counter + 1) \ 256
                lowByte = (counter + 1) Mod 256
                ' Header bytes 2 and 3 hold LowChk in big-endian order, e.g. 56 becomes 0 and 56.
                CheckSumHi = LowChk \ 256
                CheckSumLow = LowChk Mod 256
                Packet(0) = hiByte
                Packet(1) = lowByte
                Packet(2) = CheckSumHi
                Packet(3) = CheckSumLow
                ' Both trailer bytes come from the fixed CheckSum array and not from the packet
                ' contents.
                Packet(packetLen - 2) = CheckSum(0)
                Packet(packetLen - 1) = CheckSum(1)
                TotalPacketsToSend(counter) = Packet
                ' Only the payload region is decoded, from offset 4 for packetLen minus 6 bytes.
                Dim bufferStr As String = Encoding.ASCII.GetString(Packet, 4, packetLen - 6)
                ss(counter) = bufferStr
            Else
                If counter Mod 100 = 0 Then
                    Dim percent As Integer = 0
                End If
                Dim regularPacket As Byte() = New Byte(packetLen - 1) {}

                f.Read(regularPacket, 4, LowNum)
                hiByte = (counter + 1) \ 256
                lowByte = (counter + 1) Mod 256
                CheckSumHi = LowChk \ 256
                CheckSumLow = LowChk Mod 256
                regularPacket(0) = hiByte
                regularPacket(1) = lowByte
                regularPacket(2) = CheckSumHi
                regularPacket(3) = CheckSumLow
                regularPacket(packetLen - 2) = CheckSum(0)
                regularPacket(packetLen - 1) = CheckSum(1)
                TotalPacketsToSend(counter) = regularPacket
                Dim bufferStr As String = Encoding.ASCII.GetString(regularPacket, 4, packetLen - 6)
                ss(counter) = bufferStr
            End If
        Next

        ' The jagged array is in sending order, index 0 holding sequence number 1.
        Return TotalPacketsToSend
    End Function

    ''' <summary>
    ''' Besides the form's first load, btnStart_Click calls this with Nothing arguments after each
    ''' success message to reset the form.
    ''' </summary>
    Private Sub LoadFirmwareUpgrade_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' With MachineNum at 0, btnStart_Click will not upgrade until a list entry is selected
        ' again.
        MachineNum = 0
        btnStart.Enabled = False
        btnSet.Enabled = True
        btnConnect.Enabled = True
        lstOptionalDevices.Items.Clear()
        txtFirmwareFile.Text = ""

        ' The window close box stays hidden until the cleanup at the end of an upgrade attempt
        ' shows it again; until then Button1 is the way to close the form.
        ControlBox = False
        btnConnect.Text = "Connect"
        lblInfo.Text = "Disconnected"
        lblInfo.ForeColor = Color.Red
        lblInfo.BackColor = Color.FromArgb(233, 233, 233)
        btnConnect.BackColor = Color.FromArgb(233, 233, 233)
        ProgressBar1.Visible = False
        ' Keeps a file chosen earlier on show after the form is reset.
        If OpenFileDialog1.FileName <> "" Then
            txtFirmwareFile.Text = OpenFileDialog1.FileName
        End If
        lblLeftTime.Visible = False
        ProgressBar1.Value = 0

        ' When no communication method is recorded, the master is treated as disconnected for the
        ' rest of this form's life, which changes what happens after an upgrade.
        If GeneralComm.lastCommunicateMetod = GeneralComm.CommunicationMethods.No_Communication Then
            lblInfo.Visible = True
            IsMasterMachineDisconnected = True
            lblInfo.Text = "Please connect to the device"
            btnStart.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Polls the shared CommSocket port, not this form's own _serialPort field. btnStart_Click sets
    ''' the interval to 1 ms, so the tick runs whenever a wait loop calls DoEvents.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        Dim Buf() As Byte = {}
        Dim ReadBytesCount As Integer
        ' Returns quietly when the port is closed, so leaving the timer running after CloseCOM
        ' does no reading.
        If CommSocket._serialPort.IsOpen = False Then Exit Sub
        If CommSocket._serialPort.BytesToRead > 0 Then
            ' Grows the empty array to exactly the number of bytes waiting, so one Read drains the
            ' input buffer.
            ReDim Preserve Buf(CommSocket._serialPort.BytesToRead - 1)
            ReadBytesCount = CommSocket._serialPort.Read(Buf, 0, Buf.Length)
            ' Any bytes at all count as the answer; the wait loops judge the content afterwards
            ' through StringResult.
            flag = True
            ' Auxiliary units get a 10-second extension and all other selections 30 seconds,
            ' measured from this reply.
            If lstOptionalDevices.Text.Contains("Auxiliary") Then
                TimeOut = Now.AddSeconds(10)
            Else
                TimeOut = Now.AddSeconds(30)
            End If

            ' Replaces the previous reply text instead of appending to it.
            StringResult = Encoding.ASCII.GetString(Buf)
            RichTextBox1.Text = StringResult
        End If
    End Sub

    ''' <summary>
    ''' Sends the packets from CreatePacketForUpgrade one at a time over the shared port. After each
    ''' packet it waits until Timer1_Tick reports a reply, the 30-second deadline passes, or the
    ''' last reply contains ERR. The caller must already have sent the LDFW command and received
    ''' READY. It returns True only when the reply present after the last packet contains OK.
    ''' </summary>
    Private Function SendingUpgardeFileThrowUsb(ByVal f As FileStream) As Boolean
        Dim flshlen As Integer = f.Length
        Dim firmwareLength = "#LDFW " + flshlen.ToString + Chr(13)
        Dim cBytes() As Byte = Encoding.ASCII.GetBytes(firmwareLength)
        Dim packetLen As Integer = 60
        Dim numOfPacketsCalc As Integer = f.Length / (packetLen - 6)
        Dim Packets As Byte()()
        Dim ss(numOfPacketsCalc) As String
        ' Reads the stream from its current position, which is the start because btnStart_Click
        ' has only read its Length so far.
        Packets = CreatePacketForUpgrade(f)
        ProgressBar1.Value = 0
        ' Progress here runs only to 85 so that the later steps can set 90, 95 and 100.
        ProgressBar1.Maximum = 100
        Dim ddd As Double = Packets.Length / 100
        Dim Percentage As Integer = ddd.ToString
        Dim TimeProgressBar As Integer
        lblInfo.Visible = True
        ProgressBar1.Visible = True
        lblLeftTime.Visible = True
        lblLeftTime.Text = "Uploading ... " & vbNewLine & ProgressBar1.Value.ToString & "% Completed"
        ' Packet order matters because each packet carries its sequence number.
        For Counter As Integer = 0 To Packets.Length - 1

            ' Cleared for each packet so that only a reply arriving after this write ends the
            ' wait.
            flag = False
            If Counter <> Packets.Length Then
                CommSocket._serialPort.Write(Packets(Counter), 0, Packets(Counter).Length)
            End If

            ' RC-2 units get an extra 50 ms pause after each packet.
            If lstOptionalDevices.SelectedItem.Contains("RC-2") Then Thread.Sleep(50)
            ' Timer1_Tick moves this deadline to 10 or 30 seconds after each reply it sees.
            TimeOut = Now.AddSeconds(30)
            While flag = False
                Application.DoEvents()
                ' A timeout on any packet ends the upload with False and the text "No Answer".
                If Now > TimeOut Then
                    If Counter <> Packets.Length Then
                        lblInfo.Text = "No Answer"
                        Return False
                    End If
                    Exit While
                End If
                ' StringResult may still hold the previous packet's reply here. Exit Function
                ' returns the Boolean default, False.
                If StringResult.Contains("ERR") Then
                    RichTextBox1.Text &= StringResult
                    Exit Function
                End If
            End While

            ' Progress is Counter / Length scaled to 85 and rounded. For 3 packets it shows 0,
            ' then 28 (28.33), then 57 (56.67), so the bar reaches 85 only for large packet
            ' counts.
            TimeProgressBar = (Counter / Packets.Length) * 85
            ProgressBar1.Value = TimeProgressBar
            lblLeftTime.Text = "Uploading ... " & vbNewLine & TimeProgressBar.ToString & "% Completed"
        Next
        ' Only the reply to the final packet decides the result.
        If StringResult.Contains("OK") Then
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' Sends #NAME? over the shared port 40001 times, opening the port first if needed. After each
    ''' write it waits for Timer1_Tick to set flag, and that wait has no deadline.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)
        Timer1.Enabled = True
        lblInfo.Text = ""
        lblInfo.Visible = True
        lblLeftTime.Visible = True
        lblLeftTime.Text = "0"
        Dim cmd As String
        Dim cData As Byte()
        If CommSocket._serialPort.IsOpen = False Then CommSocket._serialPort.Open()
        For index As Integer = 0 To 40000
            cmd = "#NAME? " & Chr(13)
            cData = Encoding.ASCII.GetBytes(cmd)
            flag = False
            CommSocket._serialPort.Write(cData, 0, cData.Length)
            While flag = False
                Application.DoEvents()
            End While
        Next
    End Sub

    Private Sub btnStartUpgrade_CursorChanged(sender As Object, e As System.EventArgs)

    End Sub

    Private Sub btnStartUpgrade_Disposed(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub btnStartUpgrade_Click(sender As System.Object, e As System.EventArgs)


    End Sub


    ''' <summary>
    ''' Accepts a file whose name holds at least one underscore, whose extension is .hex, .kfw, .HEX
    ''' or .KFW, and whose text before the first underscore appears in the list entry. For example,
    ''' "RC-52_v4.hex" matches an entry containing "RC-52". "fw.hex" has no underscore and fails,
    ''' and ".Hex" fails because the case must be all-lower or all-upper.
    ''' </summary>
    Private Function IsValidFileName(ByVal model As String, ByVal fileName As String) As Boolean
        Dim currentFileName As String = System.IO.Path.GetFileName(fileName)
        ' Only the file name is split, so underscores in folder names do not count.
        Dim modelTemp As String() = currentFileName.Split("_")
        If modelTemp.Length > 1 Then
            Dim modelName As String = modelTemp(0) + "-" + modelTemp(1)
            Dim fileExtension As String = System.IO.Path.GetExtension(fileName)
            ' Mixed-case extensions such as ".Kfw" are rejected.
            If fileExtension.Equals(".hex") Or fileExtension.Equals(".kfw") Or fileExtension.Equals(".HEX") Or fileExtension.Equals(".KFW") Then
                ' This is a substring test against the whole list entry, which also contains words
                ' such as Master or Auxiliary.
                If model.Contains(modelTemp(0)) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs one upgrade attempt for the selected unit. Every branch ends in a status text or
    ''' message. The checks run in this order: a selection, a matching file name, user confirmation,
    ''' a non-zero MachineNum, and a chosen file. FC-29 entries take the drive-copy branch. The
    ''' other entries log in and then follow the UDP or serial branch, depending on
    ''' frmMain.currentConn.ProtocolType.
    ''' </summary>
    Private Sub btnStart_Click(sender As System.Object, e As System.EventArgs) Handles btnStart.Click
        Dim buffer As Byte() = New Byte(255) {}
        Dim comunicationResponse As Byte() = New Byte() {}
        Dim result As Integer = 0
        Dim bytesRecieved As Integer = 0
        Dim CommunicationType As System.Net.Sockets.ProtocolType = GeneralComm.lastCommunicateMetod
        Dim IsDeviceDisconnected As Boolean = IsMasterMachineDisconnected

        ' Returns before anything is disabled, so no cleanup is needed on this path.
        If lstOptionalDevices.SelectedItem = Nothing Then
            MsgBox("Please select the device for upgrade.")
            Return

        Else

            ' Checks the dialog's FileName and not the text box, so the file tested is the one
            ' last picked in the dialog.
            If IsValidFileName(lstOptionalDevices.SelectedItem, OpenFileDialog1.FileName) Then
                ' Answering No returns at once and skips the cleanup after the Try block.
                If MsgBox("Warning!" + vbCrLf + "You are going to upgrade your device firmware " + vbCrLf + "and in the end of this process your device will be restarted" & vbCrLf & "Are you sure ?", vbYesNo) = vbYes Then
                    lblInfo.Visible = True
                    lblInfo.Text = ""
                    lblLeftTime.Visible = False
                    lblLeftTime.Text = "0"

                    ' The form stays disabled through the whole attempt. DoEvents keeps it
                    ' painting and Timer1 ticking, but user input is blocked.
                    btnStart.Enabled = False
                    btnSet.Enabled = False
                    lstOptionalDevices.Enabled = False
                    Me.Enabled = False

                    ' MachineNum is set only by selecting a list entry, because the load handler
                    ' resets it to 0.
                    If MachineNum > 0 Then
                        If OpenFileDialog1.FileName <> "" Then
                            Dim boardAddress As Integer = MachineNum
                            Dim fstrm As FileStream = Nothing
                            Try
                                ' Opened read-only. The Finally block closes it on every path
                                ' through the Try.
                                fstrm = New FileStream(OpenFileDialog1.FileName, FileMode.Open, FileAccess.Read)
                                If fstrm.Length Mod 2 <> 0 Then

                                End If
                                ' The file length goes into the LDFW command and is also checked
                                ' in the UDP echo.
                                Dim flshlen As Integer = fstrm.Length
                                ' With MachineNum 3 and a 1000-byte file this gives "#03@LDFW
                                ' 1000", "#03@UPGRADE" and "#03@RESET", each ending in a carriage
                                ' return. The selection handler reads a single digit, so the
                                ' address stays two characters.
                                Dim firmwareLength = "#0" + MachineNum.ToString + "@LDFW " + flshlen.ToString + Chr(13)
                                Dim open As String = "#0" + MachineNum.ToString + "@UPGRADE" + Chr(13)
                                Dim close As String = "#0" + MachineNum.ToString + "@RESET" + Chr(13)
                                Dim cOpenBytes() As Byte = Encoding.ASCII.GetBytes(open)
                                Dim cCloseBytes() As Byte = Encoding.ASCII.GetBytes(close)
                                Dim cBytes() As Byte = Encoding.ASCII.GetBytes(firmwareLength)
                                ' Unlike the addressed commands, these two use a bare reset and
                                ' the fixed address 02.
                                Dim ResetBytes() As Byte = Encoding.ASCII.GetBytes("#RESET" + Chr(13))
                                Dim cMasterClose() As Byte = Encoding.ASCII.GetBytes("#02@RESET" + Chr(13))
                                Dim conType As String = frmMain.currentConn.ProtocolType.ToString

                                lblInfo.Text = "Please Wait ....."
                                ' Substring test on the entry text; FC-29 entries skip the login
                                ' and use the drive-copy branch.
                                If Not lstOptionalDevices.SelectedItem.Contains("FC-29") Then
                                    ' The admin login runs before either transport branch; if it
                                    ' fails, only a status text is shown and the file stream is
                                    ' closed.
                                    If Not Secure.Login(GeneralComm.AdminPass) Then
                                        lblInfo.Text = "Authentication failed please reconnect device"
                                    ElseIf frmMain.currentConn.ProtocolType.Equals(GeneralComm.CommunicationMethods.Ethernet_UDP) Then
                                        result = CommSocket.GetInstance.CommunicateWithDeviceUDP(frmMain.currentConn.IP, frmMain.currentConn.Port, cBytes, comunicationResponse)
                                        If result > 0 Then
                                            Dim bufferString As String = Encoding.ASCII.GetString(comunicationResponse)
                                            If bufferString.Contains("READY") Then

                                                ' Copies the current connection into the CommSocket
                                                ' connection before the firmware transfer and the
                                                ' later CommunicateWithConnectedDevice calls.
                                                CommSocket.GetInstance.connection._CommunicationMethod = frmMain.currentConn.ProtocolType
                                                CommSocket.GetInstance.connection._EthPort = frmMain.currentConn.Port
                                                CommSocket.GetInstance.connection._IPAddress = frmMain.currentConn.IP
                                                CommSocket.GetInstance.connection._UDPPort = frmMain.currentConn.Port
                                                ' This call is given the stream and sends the whole
                                                ' file itself; it does not use
                                                ' CreatePacketForUpgrade.
                                                result = CommSocket.GetInstance.CommunicateWithDeviceUDPForFwFunction(frmMain.currentConn.IP, frmMain.currentConn.Port, fstrm, comunicationResponse)
                                                bufferString = Encoding.ASCII.GetString(comunicationResponse)
                                                ' For MachineNum 1 and a 1000-byte file, the reply
                                                ' must contain "1@LDFW 1000 OK".
                                                If bufferString.Contains(MachineNum.ToString + "@LDFW " + fstrm.Length.ToString + " OK") Then

                                                    ' The reply is expected to contain "UPGRADE OK"
                                                    ' before the reset commands are sent.
                                                    result = CommSocket.GetInstance().CommunicateWithConnectedDevice(cOpenBytes, comunicationResponse)
                                                    Dim connType As GeneralComm.Connections = frmMain.currentConn
                                                    bufferString = Encoding.ASCII.GetString(comunicationResponse)
                                                    If bufferString.Contains("UPGRADE OK") Then
                                                        lblInfo.Text = "Device is now restarting,please Wait...."

                                                        ' With exactly two list entries, the fixed #02@RESET
                                                        ' goes first, then after 2 seconds a bare #RESET.
                                                        ' Any other count gets only the addressed RESET.
                                                        If lstOptionalDevices.Items.Count = 2 Then
                                                            result = CommSocket.GetInstance.CommunicateWithConnectedDevice(cMasterClose, comunicationResponse)
                                                            Call SyncSleep(2)
                                                            result = CommSocket.GetInstance.CommunicateWithConnectedDevice(ResetBytes, comunicationResponse)
                                                        Else
                                                            result = CommSocket.GetInstance.CommunicateWithConnectedDevice(cCloseBytes, comunicationResponse)
                                                        End If
                                                        bufferString = Encoding.ASCII.GetString(comunicationResponse)
                                                        ' This endpoint is where ping sends its probes after
                                                        ' the reset.
                                                        Dim connectedIP As System.Net.IPAddress = System.Net.IPAddress.Parse(frmMain.currentConn.IP)
                                                        Dim connectedEndPoint As New IPEndPoint(connectedIP, frmMain.currentConn.Port)
                                                        ' Fixed progress steps: 90 before a 20-second wait
                                                        ' for the unit to restart, then 95.
                                                        ProgressBar1.Value = 90
                                                        lblLeftTime.Text = "Uploading ..." & vbNewLine & ProgressBar1.Value.ToString & "% Completed"
                                                        SyncSleep(20)
                                                        ProgressBar1.Value = 95
                                                        lblLeftTime.Text = "Uploading ..." & vbNewLine & ProgressBar1.Value.ToString & "% Completed"

                                                        lblInfo.Text = "Device is now initializing,please wait..."

                                                        ' The unit is polled only for a Master entry while
                                                        ' the master is connected. In every other case
                                                        ' success is reported without checking the unit.
                                                        If Not IsMasterMachineDisconnected And lstOptionalDevices.SelectedItem.Contains("Master") Then
                                                            ' Polls for up to 120 seconds, and the reconnect
                                                            ' happens only after a reply containing OK.
                                                            If ping(address:=connectedEndPoint, timeOut:=Now.AddSeconds(120)) Then
                                                                frmMain.ReconnectDevice()
                                                                ProgressBar1.Value = ProgressBar1.Maximum
                                                                lblLeftTime.Text = "Uploading ..." & vbNewLine & ProgressBar1.Value.ToString & "% Completed"

                                                                MsgBox("Firmware upgrade successfully done.")
                                                                LoadFirmwareUpgrade_Load(Nothing, Nothing)
                                                            Else
                                                                ProgressBar1.Value = ProgressBar1.Maximum
                                                                lblInfo.Text = "Device is not ansewring,please restart your device"
                                                            End If
                                                        Else
                                                            ' On this path the bar is set to full without any
                                                            ' reply from the unit.
                                                            ProgressBar1.Value = ProgressBar1.Maximum

                                                            MsgBox("Firmware upgrade successfully done.")
                                                            LoadFirmwareUpgrade_Load(Nothing, Nothing)
                                                        End If

                                                        ' The bar and label are hidden 2 seconds after the
                                                        ' outcome is shown. The cleanup below hides them
                                                        ' again.
                                                        Call SyncSleep(2)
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
                                    ElseIf frmMain.currentConn.ProtocolType = GeneralComm.CommunicationMethods.Serial_USB Or frmMain.currentConn.ProtocolType = GeneralComm.CommunicationMethods.Serial_COM Then

                                        ' Serial path: send LDFW and wait for READY, send the
                                        ' packets, send UPGRADE and wait for UPGRADE OK, then send
                                        ' the close and reset commands and close the port.
                                        If Not CommSocket._serialPort.IsOpen Then CommSocket._serialPort.Open()
                                        ' Drops stale input so that the first reply read is the
                                        ' answer to LDFW.
                                        CommSocket._serialPort.DiscardInBuffer()

                                        ' A 1 ms interval makes Timer1_Tick run on each DoEvents
                                        ' pass of the wait loops.
                                        Timer1.Enabled = True
                                        Timer1.Interval = 1
                                        ' The deadline is set before the write; Timer1_Tick
                                        ' extends it once a reply arrives.
                                        TimeOut = Now.AddSeconds(10)
                                        CommSocket._serialPort.Write(cBytes, 0, cBytes.Length)
                                        ' Timer1 ticks on the UI thread only during DoEvents, so
                                        ' no reply can be handled between the write and this
                                        ' reset.
                                        flag = False
                                        While flag = False
                                            Application.DoEvents()
                                            If Now > TimeOut Then
                                                StringResult = ""
                                                GoTo NoAnswer
                                            End If
                                        End While
' Both a reply and a timeout continue here. The outcome is judged only by StringResult, which is
' emptied on timeout.
NoAnswer:

                                        ' Stays Nothing if no reply has arrived since the form was
                                        ' created.
                                        If StringResult IsNot Nothing Then
                                            If StringResult.Contains("READY") = False Then
                                                lblInfo.Text = "Failed to communicate with device."
                                            Else
                                                ' Pauses 3 seconds between READY and the first
                                                ' packet.
                                                System.Threading.Thread.Sleep(3000)
                                                ' The file stream is still at position 0, because
                                                ' only its Length has been read.
                                                If SendingUpgardeFileThrowUsb(fstrm) Then
                                                    Call SyncSleep(2)

                                                    ' Sent only after the packets were all answered and
                                                    ' the last reply contained OK.
                                                    CommSocket._serialPort.Write(cOpenBytes, 0, cOpenBytes.Length) 'OPEN UPGRADE
                                                    ' This wait reuses the deadline that Timer1_Tick or
                                                    ' the last packet set, so its length is 10 or 30
                                                    ' seconds from the last reply, not from this write.
                                                    flag = False
                                                    While flag = False
                                                        Application.DoEvents()
                                                        ' On timeout StringResult still holds the last
                                                        ' packet's reply, and the next line tests that
                                                        ' reply.
                                                        If Now > TimeOut Then
                                                            GoTo NoAnswer1
                                                        End If
                                                    End While
NoAnswer1:
                                                    ' Success path: stop reading, close the upgrade with
                                                    ' the same two-entry rule as the UDP path, close the
                                                    ' port, wait for the unit to restart, then reconnect
                                                    ' or mark the link as unused.
                                                    If StringResult.Contains("UPGRADE OK") Then
                                                        lblInfo.Text = "Device is now restarting,please Wait...."


                                                        ' Stopped before the reset commands, so their
                                                        ' replies are not read into StringResult.
                                                        Timer1.Stop()
                                                        Call SyncSleep(5)

                                                        ' Same rule as in the UDP branch: exactly two
                                                        ' entries send the fixed master close followed by a
                                                        ' bare reset.
                                                        If lstOptionalDevices.Items.Count = 2 Then
                                                            CommSocket._serialPort.Write(cMasterClose, 0, cMasterClose.Length) 'CLOSE UPGRADE MASTER MACHINE
                                                            Call SyncSleep(2)
                                                            CommSocket._serialPort.Write(ResetBytes, 0, ResetBytes.Length) 'RESET Master Machine
                                                            Try
                                                                ' Closing the port here means the unit must be
                                                                ' reached again by frmMain.ReconnectDevice.
                                                                CommSocket._serialPort.Close()

                                                            Catch ex As Exception
                                                                ' If closing fails, the shared port object is
                                                                ' disposed and CommSocket._serialPort is set to
                                                                ' Nothing.
                                                                CommSocket._serialPort.Dispose()
                                                                CommSocket._serialPort = Nothing
                                                            End Try
                                                        Else
                                                            CommSocket._serialPort.Write(cCloseBytes, 0, cCloseBytes.Length) 'CLOSE UPGRADE

                                                            Try
                                                                CommSocket._serialPort.Close()

                                                            Catch ex As Exception
                                                                CommSocket._serialPort.Dispose()
                                                                CommSocket._serialPort = Nothing
                                                            End Try
                                                        End If
                                                        ' SyncSleep and SendingUpgardeFileThrowUsb leave the
                                                        ' Maximum at 100, so this shows 90.
                                                        ProgressBar1.Value = ProgressBar1.Maximum - 10
                                                        lblLeftTime.Text = "Uploading ..." & vbNewLine & ProgressBar1.Value.ToString & "% Completed"
                                                        lblInfo.Text = "Device is now initializing,please wait..."

                                                        ' RC-2 and RC-52 units get 2 seconds to restart.
                                                        ' Others get a blocking 5 seconds and then 20
                                                        ' seconds of SyncSleep.
                                                        If lstOptionalDevices.SelectedItem.Contains("RC-2") Or lstOptionalDevices.SelectedItem.Contains("RC-52") Then
                                                            Call SyncSleep(2)
                                                        Else
                                                            System.Threading.Thread.Sleep(5000)
                                                            Call SyncSleep(20)
                                                        End If

                                                        ProgressBar1.Value = ProgressBar1.Maximum - 5
                                                        lblLeftTime.Text = "Uploading ..." & vbNewLine & ProgressBar1.Value.ToString & "% Completed"

                                                        ' Reconnects only when a Master entry was upgraded
                                                        ' while the master was connected.
                                                        If lstOptionalDevices.SelectedItem.Contains("Master") And Not IsMasterMachineDisconnected Then
                                                            frmMain.ReconnectDevice()
                                                        End If

                                                        ' With the master disconnected from the start, the
                                                        ' link is recorded as unused instead.
                                                        If IsMasterMachineDisconnected Then

                                                            frmMain.currentConn.ProtocolType = GeneralComm.CommunicationMethods.No_Communication
                                                        End If

                                                        ProgressBar1.Value = ProgressBar1.Maximum
                                                        lblLeftTime.Text = "Uploading ..." & vbNewLine & ProgressBar1.Value.ToString & "% Completed"

                                                        MsgBox("Firmware upgrade successfully done.")
                                                        LoadFirmwareUpgrade_Load(Nothing, Nothing)
                                                        ProgressBar1.Visible = False
                                                        lblLeftTime.Visible = False

                                                    Else

                                                        ' If UPGRADE OK never came, Auxiliary units still
                                                        ' get the close command, the port close and the
                                                        ' 25-second restart wait. All failures then show the
                                                        ' failure text.
                                                        If lstOptionalDevices.SelectedItem.Contains("Auxiliary") Then
                                                            CommSocket._serialPort.Write(cCloseBytes, 0, cCloseBytes.Length) 'CLOSE UPGRADE
                                                            Try
                                                                CommSocket._serialPort.Close()

                                                            Catch ex As Exception
                                                                CommSocket._serialPort.Dispose()
                                                                CommSocket._serialPort = Nothing
                                                            End Try
                                                            System.Threading.Thread.Sleep(5000)
                                                            Call SyncSleep(20)

                                                            ' Same choice as on success: reconnect when the
                                                            ' master was connected, otherwise mark the link as
                                                            ' unused.
                                                            If Not IsMasterMachineDisconnected Then
                                                                frmMain.ReconnectDevice()
                                                            Else

                                                                frmMain.currentConn.ProtocolType = GeneralComm.CommunicationMethods.No_Communication
                                                            End If
                                                        End If
                                                        ' The failure text is shown for every selection,
                                                        ' including after the Auxiliary recovery steps.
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
                                    ' Closing the stream twice is harmless, because the Finally
                                    ' block closes it again.
                                    fstrm.Close()

                                Else
                                    'This Section is for FC-29
                                    fstrm.Close()
                                    ' FC-29 path: confirm the model over serial, send #UPGRADE,
                                    ' and when OK comes back close the port and copy the file onto
                                    ' the drive labelled FC-29.
                                    If Not CommSocket._serialPort.IsOpen Then CommSocket._serialPort.Open()
                                    CommSocket._serialPort.DiscardInBuffer()
                                    Timer1.Enabled = True
                                    Timer1.Interval = 1
                                    TimeOut = Now.AddSeconds(10)
                                    ' The model is confirmed first; any reply without FC-29, or no
                                    ' reply, ends this branch silently and runs the cleanup.
                                    Dim cmd As String = "#model?" & Chr(13)
                                    CommSocket._serialPort.Write(cmd, 0, cmd.Length)
                                    flag = False
                                    While flag = False
                                        Application.DoEvents()
                                        If Now > TimeOut Then
                                            GoTo NoAnswer2
                                        End If
                                    End While
NoAnswer2:
                                    ' Checking for Nothing first keeps a missing reply from
                                    ' throwing here.
                                    If StringResult IsNot Nothing AndAlso StringResult.Contains("FC-29") Then
                                        TimeOut = Now.AddSeconds(10)
                                        ' Sent without an address, unlike the UPGRADE command of
                                        ' the other branches.
                                        open = "#UPGRADE" & Chr(13)
                                        CommSocket._serialPort.Write(open)
                                        flag = False
                                        While flag = False
                                            Application.DoEvents()
                                            If Now > TimeOut Then
                                                GoTo NoResponse
                                            End If
                                        End While
NoResponse:
                                        ' Stopped before the port is closed, so no tick reads from
                                        ' it afterwards.
                                        Timer1.Stop()
                                        ' On timeout StringResult still holds the model reply,
                                        ' which is then tested for OK.
                                        If StringResult.Contains("OK") Then
                                            Try
                                                CommSocket._serialPort.Close()
                                            Catch ex As Exception
                                                CommSocket._serialPort.Dispose()
                                                CommSocket._serialPort = Nothing
                                            End Try
                                            ' The serial link is given up here, because the unit
                                            ' is next reached as a drive.
                                            frmMain.currentConn.ProtocolType = GeneralComm.CommunicationMethods.No_Communication
                                            ' Gives the drive 4 seconds to appear before the scan.
                                            Call SyncSleep(4)

                                            Dim dirName As String = ""
                                            Dim drive As System.IO.DriveInfo
                                            ' Every ready drive is checked, and if several labels
                                            ' contain FC-29, the last one found is used.
                                            For Each drive In System.IO.DriveInfo.GetDrives()
                                                If drive.IsReady Then
                                                    ' Drives that are not ready are skipped above,
                                                    ' because reading their VolumeLabel would throw.
                                                    If (drive.VolumeLabel.Contains("FC-29")) Then
                                                        dirName = drive.Name
                                                    End If
                                                End If
                                            Next

                                            Try
                                                ' With no matching drive nothing is copied and no
                                                ' message appears; only the cleanup runs.
                                                If Not dirName = "" Then
                                                    ' File.Delete does not throw when firmware.kbn is
                                                    ' absent. File.Copy throws if NewFirmware.kbn
                                                    ' already exists, and that or any other failure is
                                                    ' shown in a message below.
                                                    File.Delete(dirName + "firmware.kbn")
                                                    File.Copy(OpenFileDialog1.FileName, dirName + "NewFirmware.kbn")
                                                    MsgBox("Firmware upgrade successfully done,please safely remove the device.")
                                                    LoadFirmwareUpgrade_Load(Nothing, Nothing)
                                                End If

                                            Catch ex As Exception
                                                MsgBox(ex.ToString)
                                            End Try

                                        End If
                                    End If

                                End If

                            Catch ex As Exception
                                ' Any failure in the attempt, including file opening and port
                                ' errors, is shown as full exception text. The cleanup after the
                                ' Try block still runs.
                                MsgBox(ex.ToString)

                            Finally
                                ' The stream may still be Nothing if the FileStream constructor
                                ' threw.
                                If fstrm IsNot Nothing Then fstrm.Close()
                            End Try
                        Else
                            ' Reached only when the dialog has no file name; the cleanup below
                            ' still runs.
                            lblInfo.Text = "Please select the file for the upgrade process"
                        End If
                    Else
                        ' MachineNum is 0 until an entry is selected after the last form reset.
                        lblInfo.Text = "Please select the device for upgrade process"
                    End If
                Else
                    ' Answering No to the warning skips the cleanup entirely; the form was not
                    ' disabled on this path.
                    Return
                End If
                ' This cleanup runs once the file name has passed IsValidFileName. It runs only when
                ' the user answered Yes to the warning, and also after any exception shown
                ' above. It always ends by disconnecting the device in frmMain.
                lblLeftTime.Visible = False
                ProgressBar1.Visible = False
                Timer1.Enabled = False
                CommSocket.GetInstance.CloseCOM()

                ' Unlike the substring tests elsewhere, SelectedItems.Contains looks for a
                ' selected item equal to the whole text "FC-29".
                If Not lstOptionalDevices.SelectedItems.Contains("FC-29") Then
                    btnStart.Enabled = True
                End If

                lstOptionalDevices.Enabled = True
                btnSet.Enabled = True
                Me.Enabled = True
                ControlBox = True
                frmMain.DisconnectDevice()
            Else
                MsgBox("The firmware file doesn't match the device type.")
            End If

        End If

    End Sub




    ''' <summary>
    ''' Sends a "#" plus carriage return probe to the unit's UDP endpoint about every 100 ms until a
    ''' datagram containing OK arrives or the deadline passes. With a 120-second deadline and no
    ''' answer, that is at most about 1,200 probes. Receive errors and timeouts are swallowed, and
    ''' the loop keeps trying until the deadline.
    ''' </summary>
    Private Function ping(ByVal address As IPEndPoint, ByVal timeOut As DateTime) As Boolean
        ' The same probe text that the device list code uses to ask how many units there are.
        Dim cData As Byte() = Encoding.ASCII.GetBytes("#" + Chr(13))
        Dim LClient As Socket = Nothing
        Dim LClientEndPoint As EndPoint
        Dim bytesCounter As Integer = 0

        ' A new datagram socket for each call. It is bound automatically by the first SendTo and
        ' closed on both return paths.
        LClient = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        LClient.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, 20000)
        LClient.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.SendTimeout, 20000)

        ' Compares against the deadline passed by the caller, not against a duration.
        While Date.Compare(timeOut, Now()) > 0
            Try
                bytesCounter = LClient.SendTo(cData, 0, cData.Length, SocketFlags.None, address)
                Application.DoEvents()
                System.Threading.Thread.Sleep(100)
                ' Receives only when data is already waiting, so ReceiveFrom does not block for
                ' its 20-second timeout.
                If LClient.Available > 0 Then
                    Dim bufferReceive(LClient.Available - 1) As Byte
                    LClientEndPoint = address
                    ' ReceiveFrom replaces LClientEndPoint with the sender's endpoint, and the
                    ' code does not compare that sender with address.
                    bytesCounter = LClient.ReceiveFrom(bufferReceive, 0, LClient.Available, SocketFlags.None, LClientEndPoint)
                    LClient.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, False)

                    ' The bar is set to full here as well as by the caller.
                    If Encoding.ASCII.GetString(bufferReceive).Contains("OK") Then
                        ProgressBar1.Value = ProgressBar1.Maximum
                        LClient.Close()
                        Return True
                    Else
                        Thread.Sleep(50)
                    End If
                End If
            Catch
                ' Any socket exception only skips to the next pass, so the deadline alone bounds
                ' the loop.
                Continue While
            End Try
        End While
        ' Reached only when no reply containing OK came before the deadline.
        LClient.Close()
        Return False
    End Function

    ''' <summary>
    ''' Waits the given number of seconds while pumping messages, so Timer1_Tick keeps reading
    ''' serial replies and the window keeps painting. Fractions of a second are allowed, because the
    ''' value is a Double passed to AddSeconds.
    ''' </summary>
    Private Sub SyncSleep(ByVal sec As Double)
        Dim timeCounter As DateTime = Now
        ' Each call resets the bar's range to 0..100, which the fixed values like Maximum - 10
        ' rely on.
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = 100
        Dim timeOut As DateTime = Now.AddSeconds(sec)
        ' A busy loop: it uses a full CPU core for the whole wait.
        While Now < timeOut
            Application.DoEvents()
            If timeCounter.Second <> Now.Second Then
                timeCounter = Now
            End If
        End While
    End Sub

    ''' <summary>
    ''' Toggles on the button's current text. Connecting shows ConnectDeviceDlg, stores the choice
    ''' in two places and fills the device list for serial or UDP links. Disconnecting resets the
    ''' labels, sets flag to end any running wait and closes the COM port.
    ''' </summary>
    Private Sub btnConnect_Click(sender As System.Object, e As System.EventArgs) Handles btnConnect.Click
        Me.Enabled = False
        lblInfo.Visible = True
        lstOptionalDevices.Items.Clear()
        ' The device list is cleared before the branch, so both connecting and disconnecting start
        ' with an empty list.
        If Not btnConnect.Text.Contains("Disconnect") Then
            lblInfo.Text = "Connecting ....."
            ' If the dialog is cancelled, the status stays "Connecting ....." and the list stays
            ' empty.
            If ConnectDeviceDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                btnStart.Enabled = True
                btnConnect.Text = "Disconnect"
                btnConnect.BackColor = Color.YellowGreen
                btnStart.Enabled = True
                ' frmMain.currentConn is what btnStart_Click reads to choose its transport branch.
                frmMain.currentConn.ProtocolType = ConnectDeviceDlg.selectedCommunicationMethod
                frmMain.currentConn.IP = ConnectDeviceDlg.selectedIPAddress
                frmMain.currentConn.Port = ConnectDeviceDlg.selectedEthPort
                frmMain.currentConn.SerialPort = ConnectDeviceDlg.selectedComPort

                ' The CommSocket connection is what CommunicateWithConnectedDevice uses in the UDP
                ' list fill and upgrade.
                CommSocket.GetInstance.connection._CommunicationMethod = ConnectDeviceDlg.selectedCommunicationMethod
                CommSocket.GetInstance.connection._IPAddress = ConnectDeviceDlg.selectedIPAddress
                CommSocket.GetInstance.connection._EthPort = ConnectDeviceDlg.selectedEthPort
                CommSocket.GetInstance.connection._ComPort = ConnectDeviceDlg.selectedComPort
                ' Only the serial, USB and UDP methods fill the list; any other method leaves it
                ' empty.
                If (CommSocket.GetInstance.connection._CommunicationMethod = GeneralComm.CommunicationMethods.Serial_COM Or _
                    CommSocket.GetInstance.connection._CommunicationMethod = GeneralComm.CommunicationMethods.Serial_USB) Then
                    FillDeviceListForSerialMethod()
                ElseIf (CommSocket.GetInstance.connection._CommunicationMethod = GeneralComm.CommunicationMethods.Ethernet_UDP) Then
                    FillDeviceListForUDPMethod()
                End If

            End If

        Else
            ' The button text is the only record of the connected state that this handler checks.
            btnConnect.Text = "Connect"
            lblInfo.Text = "Disconnected"
            lblInfo.ForeColor = Color.Red
            lblInfo.BackColor = Color.FromArgb(233, 233, 233)
            btnConnect.BackColor = Color.FromArgb(233, 233, 233)
            ' Lets a wait loop that is still running see flag set and stop waiting.
            flag = True
            btnStart.BackColor = Color.FromArgb(233, 233, 233)
            btnStart.Enabled = False

            Try
                ' Errors while closing are ignored so that the form still ends up in the
                ' disconnected state.
                If CommSocket._serialPort.IsOpen = True Then CommSocket.GetInstance.CloseCOM()

            Catch ex As Exception
            End Try
            btnStart.Enabled = False
            lstOptionalDevices.Enabled = True
        End If
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Asks the serial link how many units there are, then asks units for their model and fills
    ''' lstOptionalDevices. The reply to "#" must contain a "~" followed by the count and an "@",
    ''' e.g. "x~2@y" gives 2. With a count of 1, addresses 1 to 5 are queried, 1 becoming the Master
    ''' entry and the others Auxiliary entries. With a higher count, only the unit at that address
    ''' is listed, as Auxiliary.
    ''' </summary>
    Private Sub FillDeviceListForSerialMethod()
        Dim MasterBoxList() As Byte
        Dim AuxiliaryBoxList() As Byte
        Dim MasterBoxListString = "#02@" & Chr(13)
        AuxiliaryBoxList = Encoding.ASCII.GetBytes("#01@" & Chr(13))
        Dim CheckDevice() As Byte
        Dim Stringreturn As String
        Dim GetModel = "@MODEL?" & Chr(13)
        Dim CheckIfAlive = "#" & Chr(13)
        Dim numOfDevices As Integer = 0


        MasterBoxList = Encoding.ASCII.GetBytes(MasterBoxListString)
        Try

            ' The port is closed again once the list is built, so btnStart_Click reopens it.
            If Not CommSocket._serialPort.IsOpen Then CommSocket._serialPort.Open()
            CommSocket._serialPort.Write(CheckIfAlive)

            ' Gives the unit 1 second to reply before the bytes waiting are counted.
            Call SyncSleep(1)


            ' Whatever has arrived after that second is taken as the whole reply.
            If CommSocket._serialPort.BytesToRead > 0 Then

                Dim buf(CommSocket._serialPort.BytesToRead - 1) As Byte
                CommSocket._serialPort.Read(buf, 0, buf.Length)
                Stringreturn = Encoding.ASCII.GetString(buf)

                ' A reply without "~" makes t(1) throw, and the Catch below reports that the
                ' device is not answering.
                Dim t As String() = Stringreturn.Split("~")
                Dim TTT As String() = t(1).Split("@")
                ' Integer.Parse throws on a non-numeric count, which also ends in the Catch.
                numOfDevices = Integer.Parse(TTT(0))
                CommSocket._serialPort.DiscardInBuffer()

            Else

                MsgBox("Device is not answering")
                Me.Enabled = True
                Return
            End If


            ' A count of 0 or less adds nothing, so reading item 0 below throws and the Catch
            ' reports no answer.
            If numOfDevices = 1 Then

                ' Each address takes about 2 seconds, a 1-second pause before and one after the
                ' query, so this loop takes about 10 seconds.
                For i = 1 To 5

                    CommSocket._serialPort.DiscardInBuffer()

                    Call SyncSleep(1)
                    ' For i = 2 this sends "#2@MODEL?" followed by a carriage return.
                    Dim CMD As String = "#" & i & GetModel
                    CommSocket._serialPort.Write(CMD)


                    Call SyncSleep(1)
                    If CommSocket._serialPort.BytesToRead > 0 Then
                        Dim buf(CommSocket._serialPort.BytesToRead - 1) As Byte
                        CommSocket._serialPort.Read(buf, 0, buf.Length)
                        Stringreturn = Encoding.ASCII.GetString(buf)
                        ' The model is taken as the second space-separated word of the reply, and
                        ' a reply without a space throws into the Catch.
                        Dim tempAddr As String() = Stringreturn.Split(" ")
                        If i = 1 Then
                            ' The Master entry keeps the whole second word and has no address
                            ' suffix, unlike the UDP list.
                            lstOptionalDevices.Items.Add(tempAddr(1).Substring(0, tempAddr(1).Length) & " - " & "Master")
                        Else
                            ' The auxiliary entry drops the last two characters of the word and
                            ' ends in its address. For "ABCDE" at address 3 it reads "-----  ABC -
                            ' Auxiliary - 3", which the selection handler turns into MachineNum 3.
                            lstOptionalDevices.Items.Add("-----  " & tempAddr(1).Substring(0, tempAddr(1).Length - 2) & " - Auxiliary - " & i.ToString)
                        End If
                    End If

                Next

            ElseIf numOfDevices > 1 Then

                ' Only the unit at the address equal to the count is queried and listed, and no
                ' Master entry is added.
                CommSocket._serialPort.DiscardInBuffer()
                Call SyncSleep(1)
                ' With a count of 3 this sends "#3@MODEL?" followed by a carriage return.
                CommSocket._serialPort.Write("#" & numOfDevices.ToString & GetModel)

                Call SyncSleep(1)

                If CommSocket._serialPort.BytesToRead > 0 Then

                    Dim buf(CommSocket._serialPort.BytesToRead - 1) As Byte
                    CommSocket._serialPort.Read(buf, 0, buf.Length)
                    Stringreturn = Encoding.ASCII.GetString(buf)

                    ' The same word parsing and two-character trim as in the single-unit loop.
                    Dim tempAddr As String() = Stringreturn.Split(" ")
                    lstOptionalDevices.Items.Add("-----  " & tempAddr(1).Substring(0, tempAddr(1).Length - 2) & " - Auxiliary - " & numOfDevices.ToString)

                End If
            End If
            Try
                ' Closes the port even on success; the upgrade reopens it.
                If CommSocket._serialPort.IsOpen = True Then CommSocket.GetInstance.CloseCOM()

            Catch ex As Exception
            End Try
            lblInfo.ForeColor = Color.Green
            ' This throws when no unit answered. The Catch then closes the port and reports it.
            lblInfo.Text = "Connected to " & lstOptionalDevices.Items.Item(0).ToString
        Catch
            ' Reached through any parse error, index error or empty list above, and each is
            ' reported as no answer.
            Try
                If CommSocket._serialPort.IsOpen = True Then CommSocket.GetInstance.CloseCOM()
            Catch ex As Exception
            End Try
            lblInfo.ForeColor = Color.Red
            lblInfo.Text = "Device is not answering"
            btnStart.Enabled = False
        End Try


    End Sub

    ''' <summary>
    ''' UDP version of the serial list fill: the same commands and reply parsing, sent through
    ''' CommunicateWithConnectedDevice, where a positive result means a reply arrived. The Master
    ''' entry here trims two characters and ends in " - Master - 1". No port is opened or closed.
    ''' </summary>
    Private Sub FillDeviceListForUDPMethod()
        Dim MasterBoxList() As Byte
        Dim AuxiliaryBoxList() As Byte
        Dim MasterBoxListString = "#02@" & Chr(13)
        AuxiliaryBoxList = Encoding.ASCII.GetBytes("#01@" & Chr(13))
        Dim CheckDevice() As Byte
        Dim Stringreturn As String
        Dim GetModel = "@MODEL?" & Chr(13)
        Dim CheckIfAlive = "#" & Chr(13)
        Dim numOfDevices As Integer = 0
        Dim bufToGetNumOfDevices As Byte() = New Byte() {}
        Dim result As Integer


        MasterBoxList = Encoding.ASCII.GetBytes(MasterBoxListString)
        Try

            ' The request and its reply happen in this call; the pause after it only spaces out
            ' the requests.
            result = CommSocket.GetInstance.CommunicateWithConnectedDevice(Encoding.ASCII.GetBytes(CheckIfAlive), bufToGetNumOfDevices)

            Call SyncSleep(1)


            ' A result of 0 or less ends the fill with a message, and the caller re-enables the
            ' form.
            If result > 0 Then

                Dim buf As String = Encoding.ASCII.GetString(bufToGetNumOfDevices)

                ' The same "~" and "@" parsing as the serial version; malformed replies throw into
                ' the Catch.
                Dim t As String() = buf.Split("~")
                Dim TTT As String() = t(1).Split("@")
                numOfDevices = Integer.Parse(TTT(0))

            Else

                MsgBox("Device is not answering")
                Me.Enabled = True
                Return
            End If


            If numOfDevices = 1 Then

                ' Queries addresses 1 to 5 with a 1-second pause after each, and units that do not
                ' answer are left out of the list.
                For i = 1 To 5


                    ' The reply buffer is reused, but an entry is added only when this call's
                    ' result is positive.
                    result = CommSocket.GetInstance().CommunicateWithConnectedDevice(Encoding.ASCII.GetBytes("#" + i.ToString + GetModel), bufToGetNumOfDevices)

                    Call SyncSleep(1)

                    If result > 0 Then
                        Dim buf As String = Encoding.ASCII.GetString(bufToGetNumOfDevices)
                        Dim tempAddr As String() = buf.Split(" ")
                        If i = 1 Then
                            ' The Master entry carries " - Master - 1"; the selection handler
                            ' finds "Master" and sets MachineNum to 1.
                            lstOptionalDevices.Items.Add(tempAddr(1).Substring(0, tempAddr(1).Length - 2) & " - Master - 1")
                        Else
                            lstOptionalDevices.Items.Add("-----  " & tempAddr(1).Substring(0, tempAddr(1).Length - 2) & " - Auxiliary - " & i.ToString)
                        End If
                    End If

                Next

            ElseIf numOfDevices > 1 Then

                ' As in the serial version, only the unit at the address equal to the count is
                ' listed.
                result = CommSocket.GetInstance.CommunicateWithConnectedDevice(Encoding.ASCII.GetBytes("#" & numOfDevices.ToString & GetModel), bufToGetNumOfDevices)

                Call SyncSleep(1)

                If result > 0 Then

                    Dim buf As String = Encoding.ASCII.GetString(bufToGetNumOfDevices)

                    Dim tempAddr As String() = buf.Split(" ")
                    lstOptionalDevices.Items.Add("-----  " & tempAddr(1).Substring(0, tempAddr(1).Length - 2) & " - Auxiliary - " & numOfDevices.ToString)

                End If
            End If

            ' An empty list makes item 0 throw, which turns into the "not answering" text.
            lblInfo.ForeColor = Color.Green
            lblInfo.Text = "Connected to " & lstOptionalDevices.Items.Item(0).ToString
        Catch
            ' Unlike the serial version, nothing is closed here because no port was opened.
            lblInfo.ForeColor = Color.Red
            lblInfo.Text = "Device is not answering"
            btnStart.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form; the close box is hidden between form resets, so this button is the way out.
    ''' </summary>
    Private Sub Button1_Click_1(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()

    End Sub

    Private Sub GroupBox1_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Shows, in a message box, the volume label of each ready drive whose label contains FC-29,
    ''' using the same drive scan as the FC-29 upgrade branch.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs)
        Dim dirName As String
        For Each drive In System.IO.DriveInfo.GetDrives()
            If drive.IsReady Then
                If (drive.VolumeLabel.Contains("FC-29")) Then
                    MsgBox(drive.VolumeLabel)
                    dirName = drive.Name
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns the selected entry text into MachineNum. Entries with neither Master nor Auxiliary
    ''' leave MachineNum unchanged.
    ''' </summary>
    Private Sub lstOptionalDevices_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstOptionalDevices.SelectedIndexChanged
        If Not lstOptionalDevices.SelectedItem Is Nothing Then
            ' Master entries from both list fills contain "Master", and all of them map to address
            ' 1.
            If lstOptionalDevices.SelectedItem.Contains("Master") Then
                MachineNum = 1
            ElseIf lstOptionalDevices.SelectedItem.Contains("Auxiliary") Then
                Dim TempString As String
                TempString = lstOptionalDevices.SelectedItem
                ' Reads the single character 12 places after "Auxiliary". In "... - Auxiliary -
                ' 3", "Auxiliary" is 9 characters and " - " is 3, so that character is "3".
                TempString = TempString.Substring(TempString.IndexOf("Auxiliary") + 12, 1)
                ' Only one digit is read, so MachineNum is 1 to 9, and a non-digit there makes
                ' Integer.Parse throw.
                Dim NewMachineNum As Integer = Integer.Parse(TempString)
                MachineNum = NewMachineNum
            End If
        End If
    End Sub

End Class
