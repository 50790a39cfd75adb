''' <summary>
''' Notice shown when the working directory holds no device XML files; built like
''' NoDriversNoticeDlg.
''' </summary>
Public Class NoXmlsNoticeDlg
    Inherits System.Windows.Forms.Form

    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    Public Sub New()
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        ' Layout is suspended while the controls are set up, then done once by ResumeLayout and
        ' PerformLayout at the end.
        Me.SuspendLayout()
        ' The button's own DialogResult is Cancel, but its Click handler sets OK. Clicking it
        ' therefore ends the dialog with OK, while closing the window another way gives Cancel.
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OK_Button.Location = New System.Drawing.Point(175, 115)
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.Text = "OK"
        ' AutoSize labels size themselves to their text, so the two-line bold heading and the
        ' three-line hint need no fixed size.
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(12, 19)
        Me.Label3.Text = "No device files were found in the working directory."
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 55)
        ' The two CrLf pairs leave a blank line before the menu path.
        Me.Label1.Text = "Add the device XML files to it:" & ControlChars.CrLf & ControlChars.CrLf & "File --> Import Devices"
        Me.AcceptButton = Me.OK_Button
        ' One button serves as both the Enter and the Escape button, since the notice offers no
        ' choice.
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New System.Drawing.Size(418, 150)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NoXmlsNoticeDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Device Files Notice"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
