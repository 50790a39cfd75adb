''' <summary>
''' A dialog whose caller sets VolumeControlType before showing it and reads the field back
''' afterward. On load, the combo box selects the item matching that text, or "Digital" when the
''' text is empty. The Set button copies the chosen text back into the field and closes the dialog.
''' AudioDetails holds integer audio settings and can clone itself.
''' </summary>
Public Class VolumeProperties
    Public VolumeControlType As String = String.Empty
    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        VolumeControlType = cmbxControlType.Text
        Me.Close()
    End Sub

    Private Sub VolumeProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim tCurrentControlType As String
        tCurrentControlType = VolumeControlType
        Select Case tCurrentControlType
            Case Is <> ""
                ' FindStringExact returns -1 when no item matches, which leaves the combo box with
                ' no selection.
                cmbxControlType.SelectedIndex = cmbxControlType.FindStringExact(tCurrentControlType)
            Case Else
                cmbxControlType.SelectedIndex = cmbxControlType.FindStringExact("Digital")
        End Select
    End Sub
End Class
 
Public Class AudioDetails
    Public Mix As Integer = 0
    Public AudioLvl As Integer = 0
    Public LoudNess As Integer = 0
    Public Balance As Integer = 0
    Public Bass As Integer = 0
    Public Mid As Integer = 0
    Public Treble As Integer = 0
    Public Mute As Integer = 0
    ''' <summary>
    ''' Every field is an Integer, so the returned copy can be changed without affecting this
    ''' instance.
    ''' </summary>
    Friend Function CopyMe() As AudioDetails
        Dim tNewAudio As New AudioDetails
        tNewAudio.AudioLvl = AudioLvl
        tNewAudio.Mix = Mix
        tNewAudio.LoudNess = LoudNess
        tNewAudio.Balance = Balance
        tNewAudio.Bass = Bass
        tNewAudio.Mid = Mid
        tNewAudio.Treble = Treble
        tNewAudio.Mute = Mute
        Return tNewAudio
    End Function
End Class
