' Reads and writes three identity values of the connected device (MAC, serial number and model)
' over the shared CommSocket connection and shows them in three text boxes. On load, the boxes are
' cleared and getMac opens the connection's COM port. It then sends one query per value and picks
' each answer out of the space-split reply. btnSet_Click sends the edited values back as three set
' commands and then calls getMac again, so the boxes end up showing what the device reports.
' getMac is the only method here that calls InitCOM, so the set commands rely on a port opened by
' an earlier read.
Imports Device_Communicator.COM_Classes
Public Class AdvancedDeviceDetailsDlg

    Public isChanged As Boolean
    Private details As GeneralComm.DeviceDetail
    Dim str As String


    ''' <summary>
    ''' Each query is ASCII text ended by a carriage return, and buf starts as an empty array; the
    ''' reply is read from buf after every exchange. A reply such as 'Nmac mac: 00-60-91-93-72-E4.'
    ''' splits on spaces into three tokens, so token 2 is shown. With exactly two tokens, token 1 is
    ''' used instead.
    ''' </summary>
    Private Sub getMac()
        Dim cmd2send As String = "#NTMC?" & vbCr
        Dim cmd2 As String = "#SN?" & vbCr
        Dim cmd3 As String = "#MODEL?" & vbCr

        Dim buf() As Byte
        Dim count As Integer
        Dim res As String

        Dim sendData() As Byte = System.Text.Encoding.ASCII.GetBytes(cmd2send)
        ReDim buf(-1)
        Try
            ' Opens the port stored on the singleton's current connection before the first
            ' exchange; the serial and model queries reuse it.
            CommSocket.GetInstance().InitCOM(CommSocket.GetInstance().connection._ComPort)
            count = CommSocket.GetInstance().CommunicateWithConnectedDevice(sendData, buf)
            res = System.Text.Encoding.ASCII.GetString(buf)
            Dim newmac() As String
            newmac = res.Split(" ")
            If newmac.Length > 2 Then
                txtMAC.Text = newmac(2)
            Else
                ' A reply with no space gives a single token, so this index throws. The Catch then
                ' shows the message and leaves this box and the later ones unfilled.
                txtMAC.Text = newmac(1)
            End If
            newmac.Initialize()
            res = ""

            sendData = System.Text.Encoding.ASCII.GetBytes(cmd2)
            count = CommSocket.GetInstance().CommunicateWithConnectedDevice(sendData, buf)
            res = System.Text.Encoding.ASCII.GetString(buf)
            newmac = res.Split(" ")
            If newmac.Length > 2 Then
                txtSerialNum.Text = newmac(2)
            Else
                txtSerialNum.Text = newmac(1)
            End If
            res = ""
            newmac.Initialize()

            sendData = System.Text.Encoding.ASCII.GetBytes(cmd3)
            count = CommSocket.GetInstance().CommunicateWithConnectedDevice(sendData, buf)
            res = System.Text.Encoding.ASCII.GetString(buf)
            newmac = res.Split(" ")
            If newmac.Length > 2 Then
                txtModel.Text = newmac(2)
            Else
                txtModel.Text = newmac(1)
            End If
        Catch
            MsgBox("Failed to get the mac")
        End Try
    End Sub
    ''' <summary>
    ''' Sends the three box values in the order MAC, serial, model. A reply counts as confirmed only
    ''' when it has at least three space-separated tokens and token 2 contains OK; token 1 is then
    ''' written back to the box, so 'x 12345678 OK' sets the serial box to 12345678.
    ''' </summary>
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim cmd2send As String = "#fct-mac " & txtMAC.Text & vbCr
        Dim cmd2 As String = "#fct-sn " & txtSerialNum.Text & vbCr
        Dim cmd3 As String = "#fct-model " & txtModel.Text & vbCr
        Dim buf() As Byte
        Dim count As Integer
        Dim res As String

        Dim sendData() As Byte = System.Text.Encoding.ASCII.GetBytes(cmd2send)
        ReDim buf(-1)
        Try
            count = CommSocket.GetInstance().CommunicateWithConnectedDevice(sendData, buf)
            res = System.Text.Encoding.ASCII.GetString(buf)
            'if the command went OK                                
            Dim messages() As String = res.Split(" ")
            If (messages.Length > 2 AndAlso messages(2).Contains("OK")) Then
                txtMAC.Text = messages(1)
            End If
            ' Blocks the UI thread for one second after each of the first two writes; the third
            ' write is followed straight away by the re-read.
            System.Threading.Thread.Sleep(1000)

            sendData = System.Text.Encoding.ASCII.GetBytes(cmd2)
            count = CommSocket.GetInstance().CommunicateWithConnectedDevice(sendData, buf)
            res = System.Text.Encoding.ASCII.GetString(buf)
            'if the command went OK                                
            messages = res.Split(" ")
            If (messages.Length > 2 AndAlso messages(2).Contains("OK")) Then
                txtSerialNum.Text = messages(1)
            End If
            System.Threading.Thread.Sleep(1000)

            sendData = System.Text.Encoding.ASCII.GetBytes(cmd3)
            count = CommSocket.GetInstance().CommunicateWithConnectedDevice(sendData, buf)
            res = System.Text.Encoding.ASCII.GetString(buf)
            'if the command went OK
            messages = res.Split(" ")
            If (messages.Length > 2 AndAlso messages(2).Contains("OK")) Then
                txtModel.Text = messages(1)
            End If
            ' Re-reads all three values, calling InitCOM again, so the boxes hold the device's own
            ' answers rather than the typed text.
            getMac()
        Catch
            MsgBox("Failed to set the values")
        End Try
    End Sub

    Private Function setTxtMac() As String
        Dim temp() As Char = txtMAC.Text
        Dim result(temp.Length + 4) As Char
        Dim r As Char = vbNullChar
        Dim sub_index As Integer = 0

        If txtMAC.Text.Length <= 11 Then
            For i As Integer = 0 To temp.Length - 1
                If i > 0 And i Mod 2 = 0 Then
                    result(i + sub_index) = "-"
                    sub_index += 1
                End If
                result(i + sub_index) = temp(i)
            Next
        Else
            result = temp
        End If
        Return result

    End Function

    Private Sub AdvancedDeviceDetailsDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing before the read means any box the read does not reach stays empty.
        ClearFields()
        getMac()
    End Sub
    Private Sub ClearFields()
        txtMAC.Clear()
        txtModel.Clear()
        txtSerialNum.Clear()
    End Sub

    Private Sub RefreshFields()
        getMac()
    End Sub

    Private Sub txtMAC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMAC.GotFocus
        ToolTip1.Active = True
        ' Shows the format hint to the right of the box, offset by the box width; LostFocus
        ' deactivates the tooltip again.
        ToolTip1.Show("Hex values" & vbCrLf & "e.g. 2E.45.6A.0D.81.FF", txtMAC, txtMAC.Width, 0)
    End Sub

    Private Sub txtMAC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMAC.LostFocus
        ToolTip1.Active = False
    End Sub

End Class
'#NTMC? /r
'resp: Nmac mac: 00-60-91-93-72-E4.
'#SN? 
'resp~SN 1366003987.
'#fct-sn 12345678
'resp~fct-sn 12345678.
'#fct-mac 00-11-22-33-44-55
'resp~fct-mac 00-11-22-33-44-55.
