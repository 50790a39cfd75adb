''' <summary>
''' Dialog for entering a command's name and data, as either a regular or an IR command. Load fills
''' an array of the eight button radio buttons, which ClearForm and the button handler loop over.
''' Choosing IR enables the copy-from-button group and disables the data group, and choosing regular
''' does the reverse. OK closes with DialogResult.OK only when both name and data are filled in, and
''' Cancel closes with DialogResult.Cancel.
''' </summary>
Public Class EditCommandDlg

    ''' <summary>
    ''' Indexes 0 to 7 hold rbnButton1 to rbnButton8 once InitRadioButtons has run, and the loops
    ''' below rely on that.
    ''' </summary>
    Private radioButtons(8) As RadioButton

    Private Sub NewIRCommandDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitRadioButtons()
    End Sub

    Private Sub InitRadioButtons()
        radioButtons(0) = rbnButton1
        radioButtons(1) = rbnButton2
        radioButtons(2) = rbnButton3
        radioButtons(3) = rbnButton4
        radioButtons(4) = rbnButton5
        radioButtons(5) = rbnButton6
        radioButtons(6) = rbnButton7
        radioButtons(7) = rbnButton8
    End Sub

    Public Sub ClearForm()
        ' The array is filled again here so that ClearForm works even if it is called before Load
        ' has run.
        InitRadioButtons()
        txtCommandName.Clear()
        ' Going back to regular raises the type handler, which re-enables the data group and
        ' disables the copy-from group.
        rbnRegular.Checked = True
        txtCommandData.Clear()
        For i As Integer = 0 To 7
            If radioButtons(i).Checked = True Then
                radioButtons(i).Checked = False
            End If
        Next

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Exit Sub leaves the dialog open with no result set, so the user can correct the input.
        If txtCommandName.Text = "" Then
            MsgBox("Please fill in a command name", MsgBoxStyle.Information)
            Exit Sub
        End If
        If txtCommandData.Text = "" Then
            MsgBox("Please fill in the command data, or copy from a button", MsgBoxStyle.Information)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtIRData_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCommandData.GotFocus
    End Sub

    Private Sub txtIRData_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCommandData.MouseClick
    End Sub

    Private Sub chkManualEdit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManualEdit.CheckedChanged
        ' The data box can be typed into only while manual edit is checked.
        txtCommandData.Enabled = chkManualEdit.Checked
    End Sub

    Private Sub rbnButtons_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    rbnButton1.CheckedChanged, rbnButton2.CheckedChanged, rbnButton3.CheckedChanged, rbnButton4.CheckedChanged, rbnButton5.CheckedChanged, _
    rbnButton6.CheckedChanged, rbnButton7.CheckedChanged, rbnButton8.CheckedChanged

        Dim data As String
        Dim i As Integer = 0
        ' The loop checks every button instead of using sender, so unchecking a button here raises
        ' this handler again but finds no checked button.
        For i = 0 To 7
            If radioButtons(i).Checked = True Then
                data = ""
                txtCommandData.Clear()
                ' Nothing means the device gave no response, and an empty string means the button
                ' has no data; both clear the selection so a button cannot stay selected with an
                ' empty data box.
                If IsNothing(data) Then
                    MsgBox("No response from device", MsgBoxStyle.Exclamation)
                    radioButtons(i).Checked = False
                ElseIf data = "" Then
                    MsgBox("No command data in button", MsgBoxStyle.Exclamation)
                    radioButtons(i).Checked = False
                Else
                    txtCommandData.Text = data
                End If
            End If
        Next

    End Sub

    Private Sub rbnCommandType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        rbnRegular.CheckedChanged, rbnIR.CheckedChanged
        ' A switch fires this handler for both radio buttons, and each call reads the same final
        ' state.
        If rbnIR.Checked = True Then
            grpCommandData.Enabled = False
            grpCopyFrom.Enabled = True
        Else
            grpCommandData.Enabled = True
            grpCopyFrom.Enabled = False

        End If
    End Sub
End Class
