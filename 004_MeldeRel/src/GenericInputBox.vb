''' <summary>
''' Modal text prompt: the shared ShowDialog sets up a new form, shows it, and writes the typed text
''' to the ByRef argument only when OK closed it, so on cancel the caller's variable keeps its old
''' value.
''' </summary>
Public Class GenericInputBox

	Public Overloads Shared Function ShowDialog(ByVal title As String, ByVal message As String, ByVal defaultValue As String, ByVal maxInputLength As Integer, ByRef input As String) As DialogResult
		Dim dlg As New GenericInputBox
		dlg.Text = title
		dlg.lblMessage.Text = message
		dlg.txtInput.MaxLength = maxInputLength
		dlg.txtInput.Text = defaultValue
		If Not String.IsNullOrEmpty(defaultValue) Then
			' Selecting a non-empty default means the first keystroke replaces it.
			dlg.txtInput.SelectAll()
		End If
		Dim result As DialogResult = dlg.ShowDialog
		If result = DialogResult.OK Then
			input = dlg.GetInput
		End If
		' A form shown modally is only hidden when closed, so it must be disposed here.
		dlg.Dispose()
		Return result
	End Function

	Dim _input As String
	Public Function GetInput() As String
		Return _input
	End Function

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		_input = txtInput.Text
		DialogResult = DialogResult.OK
		Close()
	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		' The cleared text is never handed out, because ShowDialog reads it only after OK.
		_input = String.Empty
		DialogResult = DialogResult.Cancel
		Close()
	End Sub

	Private Sub GenericInputBox_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
		txtInput.Focus()
	End Sub
End Class
