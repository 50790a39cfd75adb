''' <summary>
''' Binds the web-settings controls to the DeviceWebSettings of the current MasterController in both
''' directions. PopulateWebSettings stores the controller and files folder, then fills the controls.
''' Each change handler writes its control's value back, using a default when a box is emptied.
''' Every handler exits while no controller is set. The logo path comes from a checked file dialog,
''' and the text box widths follow the layout panel.
''' </summary>
Public Class WebForm

    Private _activeMasterController As MasterController = Nothing

#Region "Properties"
    Public Property ActiveMasterController() As MasterController
        Get
            Return _activeMasterController
        End Get
        Set(ByVal value As MasterController)
            _activeMasterController = value
        End Set
    End Property

#End Region

    Private _GLTelvilorFilesFolder As String

    ''' <summary>
    ''' The folder and controller are stored before any control is touched, so the TextChanged
    ''' handlers fired below already see the controller and write the shown values straight back
    ''' into DeviceWebSettings.
    ''' </summary>
    Sub PopulateWebSettings(ByVal activeMasterController As MasterController, ByVal gLTelvilorFilesFolder As String)

        _GLTelvilorFilesFolder = gLTelvilorFilesFolder
        _activeMasterController = activeMasterController

        ' With no controller the form is disabled and keeps whatever it showed before.
        If _activeMasterController Is Nothing Then Me.Enabled = False : Exit Sub

        Me.Enabled = True

        With activeMasterController.DeviceWebSettings

            If activeMasterController.DeviceWebSettings IsNot Nothing Then
                ' The folder is joined without a separator, so it must end with one, e.g. "C:\T\"
                ' gives "C:\T\TelvilorLogo.png".
                txtLogoPath.Text = If(String.IsNullOrEmpty(.LogoFileName), gLTelvilorFilesFolder & "TelvilorLogo.png", .LogoFileName)
                txtLogoURL.Text = .LogoURL
                txtRoomName.Text = .RoomName
                cmbxWeekStart.Text = .WeekStart
                cbEnableWeb.Checked = .Enabled
            Else  ' New file, defaults
                txtLogoPath.Text = gLTelvilorFilesFolder & "TelvilorLogo.png"
                txtLogoURL.Text = "http://www.av-devices.example"
                txtRoomName.Text = "Room 1"
                cmbxWeekStart.Text = "Monday"
            End If

        End With

    End Sub

#Region "Devices Events"

    Private Sub txtLogoPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLogoPath.TextChanged

        If ActiveMasterController Is Nothing Then Exit Sub

        ' Both "" and "N/A" mean no logo. Writing the default back into the box fires this handler
        ' again, and on that pass the text is non-empty, so it is stored and set as the tooltip.
        If txtLogoPath.Text <> "" And txtLogoPath.Text <> "N/A" Then
            ActiveMasterController.DeviceWebSettings.LogoFileName = txtLogoPath.Text
            ToolTip1.SetToolTip(txtLogoPath, ActiveMasterController.DeviceWebSettings.LogoFileName)
        Else
            ActiveMasterController.DeviceWebSettings.LogoFileName = _GLTelvilorFilesFolder & "TelvilorLogo.png"
            txtLogoPath.Text = _GLTelvilorFilesFolder & "TelvilorLogo.png"
        End If

    End Sub

    Private Sub txtLogoURL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLogoURL.TextChanged

        If ActiveMasterController Is Nothing Then Exit Sub

        ' An emptied box stores the default URL but, unlike the logo path, the box itself stays
        ' empty.
        If Not txtLogoURL.Text = "" Then
            ActiveMasterController.DeviceWebSettings.LogoURL = txtLogoURL.Text
        Else
            ActiveMasterController.DeviceWebSettings.LogoURL = "http://www.av-devices.example"
        End If

    End Sub

    Private Sub txtRoomName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoomName.TextChanged

        If ActiveMasterController Is Nothing Then Exit Sub

        If Not txtRoomName.Text = "" Then
            ActiveMasterController.DeviceWebSettings.RoomName = txtRoomName.Text
        Else
            ActiveMasterController.DeviceWebSettings.RoomName = "Room 1"
        End If

    End Sub

    Private Sub cmbxWeekStart_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbxWeekStart.SelectedIndexChanged

        If ActiveMasterController Is Nothing Then Exit Sub

        ActiveMasterController.DeviceWebSettings.WeekStart = cmbxWeekStart.Text

    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click

        If ActiveMasterController Is Nothing Then Exit Sub

        OpenFileDialog1.Filter = "Image Files|*.jpg;*.jpeg;*.png"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            With New IO.FileInfo(OpenFileDialog1.FileName)
                ' Files over 512000 bytes are rejected. Either rejection leaves the current path
                ' unchanged.
                If .Length > 500 * 1024 Then
                    KMain.ErrorDialog.ShowDialog("Logo file is too big (up to 500k)!", True)
                    Exit Sub
                End If

                If .Extension.ToLower() <> ".jpg" And .Extension.ToLower() <> ".jpeg" And .Extension.ToLower() <> ".png" Then
                    KMain.ErrorDialog.ShowDialog("Logo file must be .jpg or .png only", True)
                    Exit Sub
                End If
            End With

            ' Assigning the lower-cased path raises txtLogoPath_TextChanged, which stores it in
            ' the settings.
            txtLogoPath.Text = OpenFileDialog1.FileName.ToLower()
        End If

    End Sub

    Private Sub cbEnableWeb_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbEnableWeb.CheckedChanged

        If ActiveMasterController Is Nothing Then Exit Sub

        ActiveMasterController.DeviceWebSettings.Enabled = cbEnableWeb.Checked

    End Sub

#End Region

    Private Sub TableLayoutPanel2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TableLayoutPanel2.Resize

        ' A 520-pixel panel gives 300-pixel boxes. A 250-pixel panel gives 30, raised to the 100
        ' minimum.
        Dim ctlWidth As Integer = TableLayoutPanel2.Width - 220

        txtLogoPath.Width = If(ctlWidth > 100, ctlWidth, 100)
        txtLogoURL.Width = txtLogoPath.Width
        txtRoomName.Width = txtLogoPath.Width

    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' The box does not stay empty: the TextChanged handler replaces an empty path with the
        ' default logo.
        txtLogoPath.Text = String.Empty
    End Sub
End Class

''' <summary>
''' Text box that draws its own text so a long file path is shortened with an ellipsis in the
''' middle.
''' </summary>
Public Class PathEllipsisTextBox
    Inherits TextBox
	Public Sub New()

		' UserPaint makes the control route its drawing through OnPaint.
		SetStyle(ControlStyles.UserPaint, True)

		AddHandler GotFocus, _
		AddressOf PathEllipsisTextBox_GotFocus

	End Sub

	Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

		MyBase.OnPaint(e)

		TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, Me.ClientRectangle, _
		 Me.ForeColor, TextFormatFlags.ModifyString Or _
		 TextFormatFlags.PathEllipsis)

	End Sub

	Private Sub PathEllipsisTextBox_GotFocus(ByVal o As Object, ByVal e As System.EventArgs)

		' Disabling the box while it holds focus moves focus away, so the path is changed through
		' code such as the browse and clear buttons rather than typed.
		Me.Enabled = False : Me.Enabled = True

	End Sub
End Class
