''' <summary>
''' Asks for the admin password of a device in secure mode and logs in with it (Secure.Login).
''' OK only when the device accepted it; the password is then kept in GeneralComm.AdminPass.
''' </summary>
Public Class LoginForm
    Inherits System.Windows.Forms.Form

    Private txtPassword As New TextBox
    Private WithEvents OK_Button As New Button
    Private Cancel_Button As New Button

    Public Sub New()
        Text = "Login"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        ClientSize = New Size(280, 90)
        Dim lbl As New Label With {.Text = "Admin password:", .AutoSize = True, .Location = New Point(12, 16)}
        txtPassword.SetBounds(110, 12, 158, 20)
        txtPassword.UseSystemPasswordChar = True
        OK_Button.SetBounds(112, 55, 75, 23)
        OK_Button.Text = "OK"
        Cancel_Button.SetBounds(193, 55, 75, 23)
        Cancel_Button.Text = "Cancel"
        Cancel_Button.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {lbl, txtPassword, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        If Secure.Login(txtPassword.Text) Then
            GeneralComm.AdminPass = txtPassword.Text
            DialogResult = DialogResult.OK
        Else
            DialogResult = DialogResult.Cancel
        End If
        Close()
    End Sub
End Class
