''' <summary>
''' A small window that pops up if duplicate files are found when importing files
''' via the "Import Driver" menu.
''' </summary>
Public Class DuplicateCommandDlg

    ''' <summary>
    ''' These codes are assigned straight into DialogResult, so they share that enum's values: 1 is
    ''' OK, 2 Cancel, 3 Abort, 4 Retry. Callers should compare the ShowDialog result with these
    ''' fields, not with named DialogResult members.
    ''' </summary>
    Public Shared OVERWRITE_YES As Integer = 1
    Public Shared OVERWRITE_YES_ALL As Integer = 3
    Public Shared OVERWRITE_NO As Integer = 2
    Public Shared OVERWRITE_NO_ALL As Integer = 4

    ''' <summary>
    ''' Overwrites the dialog result to OK, then closes the dialog.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Overwrites the dialog result to cancel, then closes the dialog.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Before the dialog loads, set the name of the new file instance that's being
    ''' imported.
    ''' </summary>
    Private Sub DuplicateCommandDlg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The name is read on Load, so it shows the driver file that is current when the dialog
        ' opens.
        txtFileName.Text = Drivers.GetInstance.GetCurrentDriverFileName()
    End Sub

    Public Sub SetVendor(ByVal s As String)
        Me.lblVendorName.Text = s
    End Sub
    Public Sub SetDevice(ByVal s As String)
        Me.lblDeviceName.Text = s
    End Sub
    Public Sub SetRevision(ByVal s As String)
        Me.lblRevisionName.Text = s
    End Sub
    Public Sub SetCommand(ByVal s As String)
        Me.lblCommandName.Text = s
    End Sub

    ''' <summary>
    ''' Closes the dialog and reports that the file should be overwritten. The responsibility
    ''' for actually overwriting the file is left for the calling object.
    ''' </summary>
    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        Me.DialogResult = OVERWRITE_YES
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes the dialog and reports that the file should be overwritten. The responsibility
    ''' for actually overwriting the file is left for the calling object.
    ''' </summary>
    Private Sub btnYesAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYesAll.Click
        Me.DialogResult = OVERWRITE_YES_ALL
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes the dialog and forbids the file from overwriting the existing file.
    ''' </summary>
    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        ' btnNo is also the CancelButton, so Escape runs this handler, which replaces the button's
        ' own Cancel result with OVERWRITE_NO.
        Me.DialogResult = OVERWRITE_NO
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes the dialog and forbids the file from overwriting the existing file.
    ''' </summary>
    Private Sub btnNoAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoAll.Click
        Me.DialogResult = OVERWRITE_NO_ALL
        Me.Close()
    End Sub

End Class
