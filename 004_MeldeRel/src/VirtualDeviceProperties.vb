Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Edits a device view (the device XML) as its XML text. The caller sets _deviceXml; after OK it
''' holds the edited device.
''' </summary>
Public Class VirtualDeviceProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set this public field before showing the form. After OK it holds a new object deserialized
    ''' from the text, not the one passed in; after Cancel it is unchanged.
    ''' </summary>
    Public _deviceXml As DeviceXml

    Private txtXml As New TextBox
    Private WithEvents OK_Button As New Button
    Private Cancel_Button As New Button

    Public Sub New()
        Text = "Device View"
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        ClientSize = New Size(600, 500)
        txtXml.Multiline = True
        txtXml.ScrollBars = ScrollBars.Both
        txtXml.WordWrap = False
        ' A monospaced font with no word wrap keeps each XML line on one line with its indentation
        ' aligned.
        txtXml.Font = New Font(FontFamily.GenericMonospace, 9.0!)
        txtXml.SetBounds(8, 8, 584, 448)
        ' The text box is anchored on all sides so it grows with the form, while the buttons stay
        ' at the bottom right.
        txtXml.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        OK_Button.SetBounds(436, 464, 75, 26)
        OK_Button.Text = "OK"
        OK_Button.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Cancel_Button.SetBounds(517, 464, 75, 26)
        Cancel_Button.Text = "Cancel"
        Cancel_Button.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Cancel_Button.DialogResult = DialogResult.Cancel
        Controls.AddRange(New Control() {txtXml, OK_Button, Cancel_Button})
        CancelButton = Cancel_Button
    End Sub

    Private Sub VirtualDeviceProperties_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' With no device set, the box starts empty; OK still requires text that deserializes as a
        ' DeviceXml.
        If _deviceXml Is Nothing Then Return
        Dim sw As New StringWriter
        Dim serializer As New XmlSerializer(GetType(DeviceXml))
        serializer.Serialize(sw, _deviceXml)
        txtXml.Text = sw.ToString()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Try
            Dim serializer As New XmlSerializer(GetType(DeviceXml))
            ' The field is only assigned once Deserialize succeeds. Malformed XML or a wrong root
            ' element throws before that, leaving the old device in place.
            _deviceXml = CType(serializer.Deserialize(New StringReader(txtXml.Text)), DeviceXml)
        Catch ex As Exception
            KMain.ErrorDialog.ShowDialog(Me, "The device XML is not valid: " & ex.Message, True)
            ' The dialog stays open after the error so the text can be corrected.
            Return
        End Try
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
