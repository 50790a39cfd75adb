''' <summary>
''' Modal notice dialog that closes with an OK result when its OK button is clicked, and opens a
''' fixed web page through the shell's default handler when its link is clicked.
''' </summary>
Public Class NoDriversNoticeDlg

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub NoDriversNoticeDlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Only a left click opens the page; clicks with other mouse buttons are ignored.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Process.Start("http://www.vendor.example/software/software.asp?i=144")
        End If
    End Sub
End Class
