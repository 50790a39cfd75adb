''' <summary>
''' Form telling the user that a USB driver is missing and where to get it. Its checkbox sets the
''' global flag that decides whether the notice appears again, the button closes the form, and the
''' link opens the download page.
''' </summary>
Public Class UsbDriverMsg

    Private Sub chbxDontShow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbxDontShow.CheckedChanged
        ' Checked means "don't show", so the flag is stored inverted.
        If chbxDontShow.Checked Then
            Globals.ShowUsbDriverMsg = False
        Else
            Globals.ShowUsbDriverMsg = True
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub UsbDriverMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Chr(13) & Chr(10) split the label text into separate lines.
        Label1.Text = "Please note: Telvilor USB driver is not installed." & Chr(13) & Chr(10) & "If you wish to connect to a Telvilor device with a USB cable you may install it from the " & Chr(13) & Chr(10) & "installation disc, or from Telvilor's Web site: "
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.av-vendor.example/support/downloads.asp")
    End Sub
End Class
