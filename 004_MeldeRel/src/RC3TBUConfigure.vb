Public Class RC3TBUConfigure

    ''' <summary>
    ''' -1 means no choice. Otherwise a value indexes the combo list: 0-9 are Switch 1-10, 10-11 are
    ''' Display 1-2. Cancel leaves these values unchanged.
    ''' </summary>
    Public Switch1 As Integer = -1
    Public Switch2 As Integer = -1
    Public Switch3 As Integer = -1

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' SelectedIndex is -1 when a box was left empty.
        Switch1 = ComboBox1.SelectedIndex
        Switch2 = ComboBox2.SelectedIndex
        Switch3 = ComboBox3.SelectedIndex
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Process a cmd key combination. Enter is translated to OK, Escape is translated to Cancel
    ''' </summary>
    ''' <param name="msg">the msg object of the cmd</param>
    ''' <param name="keyData">the keys pressed at the cmd</param>
    ''' <returns>if this method handeled the keys object</returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            'Treat pressing enter as OK only if the OK button is enabled
            If OK_Button.ButtonEnabled Then
                OK_Button_Click(Nothing, Nothing)
            End If
            ' Enter is consumed even when OK is disabled, so it never reaches the focused control.
            Return True
        ElseIf keyData = Keys.Escape Then
            Cancel_Button_Click(Nothing, Nothing)
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
