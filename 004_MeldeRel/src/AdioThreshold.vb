''' <summary>
''' Lets the user edit the lower and upper thresholds of an AdioProperties object with two trackbars
''' that hold ten times the threshold, so a track value of 25 means 2.5. The AdioProperties property
''' must be set before the form loads, because Load reads it. OK writes the track values back, and
''' the scroll handlers keep the lower track strictly below the upper one.
''' </summary>
Public Class AdioThreshold
    Private _adioprop As AdioProperties

    Public Property AdioProperties() As AdioProperties
        Get
            Return _adioprop
        End Get
        Set(ByVal value As AdioProperties)
            _adioprop = value
        End Set
    End Property

    Private Sub AdioThreshold_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The thresholds are scaled by ten to give integer track positions, and a result outside a
        ' trackbar's range throws here.
        trbMin.Value = _adioprop.LowerThreshold * 10
        trbMax.Value = _adioprop.UpperThreshold * 10
        lblMin.Text = _adioprop.LowerThreshold
        lblMax.Text = _adioprop.UpperThreshold
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Dividing by ten undoes the load scaling, so a position of 37 is stored as 3.7.
        _adioprop.LowerThreshold = trbMin.Value / 10
        _adioprop.UpperThreshold = trbMax.Value / 10
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub trbMin_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trbMin.Scroll
        lblMin.Text = CDec(trbMin.Value / 10)
        ' If the tracks meet or cross, the upper one is pushed one step (0.1) above the lower. For
        ' example, moving min to 50 while max is 48 sets max to 51.
        If trbMax.Value <= trbMin.Value Then
            trbMax.Value = trbMin.Value + 1
            lblMax.Text = CDec(trbMax.Value / 10)
        End If
    End Sub

    Private Sub trbMax_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trbMax.Scroll
        lblMax.Text = CDec(trbMax.Value / 10)
        If trbMax.Value <= trbMin.Value Then
            ' The lower track drops one step below the upper one when they meet or cross.
            trbMin.Value = trbMax.Value - 1
            lblMin.Text = CDec(trbMin.Value / 10)
        End If
    End Sub

    Private Sub btnSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDefault.Click
        ' The defaults are written into the properties object right away, then the tracks and
        ' labels are refreshed from it.
        _adioprop.SetDefaultThreshold()
        trbMin.Value = _adioprop.LowerThreshold * 10
        trbMax.Value = _adioprop.UpperThreshold * 10
        lblMin.Text = _adioprop.LowerThreshold
        lblMax.Text = _adioprop.UpperThreshold
    End Sub
End Class
