''' <summary>
''' Tool window that rebuilds the whole output from the current controls on every change and keeps
''' no state between refreshes.
''' </summary>
Public Class FormatConverterFrm

    Private Sub FormatConverterFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkTopmost.Checked = False
    End Sub

    ''' <summary>
    ''' Change topmost property
    ''' </summary>
    ''' <param name="sender"> The sender. </param>
    ''' <param name="e"> Event information to send to registered event handlers. </param>
    Private Sub chkTopmost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTopmost.CheckedChanged
        Me.TopMost = chkTopmost.Checked
    End Sub

    ''' <summary>
    ''' Event handler. Called by rbnDelimiterSpace, rbnDelimiterOther and rbnDelimiterComma for CheckedChanged events.
    ''' </summary>
    ''' <param name="sender"> The sender. </param>
    ''' <param name="e"> Event information to send to registered event handlers. </param>
    Private Sub rbnDelimiter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnDelimiterSpace.CheckedChanged, rbnDelimiterOther.CheckedChanged, rbnDelimiterComma.CheckedChanged
        Dim rbn As RadioButton = CType(sender, RadioButton)
        ' The event also fires for the button losing its check, so each switch runs this twice;
        ' the box is enabled only for the Other button's checked event.
        If rbn.Name = "rbnDelimiterOther" And rbn.Checked Then
            txtDelimiterOther.Enabled = True
        Else
            txtDelimiterOther.Enabled = False
        End If
        RefreshConverted()
    End Sub
    ''' <summary>
    ''' Event handler. Called by rbnConvertHex, rbnConvertDecimal, rbnConvertASCII1 and rbnConvertASCII2 for CheckedChanged events.
    ''' </summary>
    ''' <param name="sender"> The sender. </param>
    ''' <param name="e"> Event information to send to registered event handlers. </param>
    Private Sub rbnConvert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnConvertHex.CheckedChanged, rbnConvertDecimal.CheckedChanged, rbnConvertASCII1.CheckedChanged, rbnConvertASCII2.CheckedChanged
        RefreshConverted()
    End Sub

    ''' <summary>
    ''' Event handler. Called by txtBytesSource for TextChanged events.
    ''' </summary>
    ''' <param name="sender"> The sender. </param>
    ''' <param name="e"> Event information to send to registered event handlers. </param>
    Private Sub txtBytesSource_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBytesSource.TextChanged
        RefreshConverted()
    End Sub

    ''' <summary>
    ''' Refreshes the converted.
    ''' </summary>
    Private Sub RefreshConverted()
        Dim byteVector() As Byte = Nothing
        ' Nothing means the text could not be turned into bytes; the Else branch treats blank and
        ' invalid input differently.
        byteVector = Drivers.GetInstance.MixList2Bytes(txtBytesSource.Text, False)
        If byteVector IsNot Nothing Then
            Dim delimiter As String = ""
            If rbnDelimiterComma.Checked Then
                delimiter = ","
            ElseIf rbnDelimiterSpace.Checked Then
                delimiter = " "
            ElseIf rbnDelimiterOther.Checked Then
                ' Up to three characters from the designer's MaxLength; it may also be empty.
                delimiter = txtDelimiterOther.Text
            End If
            If rbnConvertHex.Checked Then
                txtBytesConverted.Text = Drivers.BytesVectorToHex(byteVector, txtHexPrefix.Text, txtHexSuffix.Text, delimiter)
            ElseIf rbnConvertDecimal.Checked Then
                txtBytesConverted.Text = Drivers.BytesVectorToDecimal(byteVector, txtDecimalPrefix.Text, txtDecimalSuffix.Text, delimiter)
            ElseIf rbnConvertASCII1.Checked Then
                ' Both ASCII modes take the hex prefix and suffix; the decimal fields are ignored
                ' here.
                txtBytesConverted.Text = Drivers.BytesVectorToMix(byteVector, False, txtHexPrefix.Text, txtHexSuffix.Text, delimiter)
            ElseIf rbnConvertASCII2.Checked Then
                txtBytesConverted.Text = Drivers.BytesVectorToMix(byteVector, True, txtHexPrefix.Text, txtHexSuffix.Text, delimiter)
            End If
            txtBytesSource.BackColor = Color.LightGreen
        Else
            txtBytesConverted.Text = ""
            ' Blank input is not an error, so it gets the default color instead of red.
            If txtBytesSource.Text.Trim = "" Then
                ' Window is the system color name for the normal text box background.
                txtBytesSource.BackColor = Color.FromName("Window")
            Else
                txtBytesSource.BackColor = Color.LightCoral
            End If
        End If
    End Sub

    ''' <summary>
    ''' Event handler. Called by txts for TextChanged events.
    ''' </summary>
    ''' <param name="sender"> The sender. </param>
    ''' <param name="e"> Event information to send to registered event handlers. </param>
    Private Sub txts_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelimiterOther.TextChanged, txtHexPrefix.TextChanged, txtHexSuffix.TextChanged, txtDecimalPrefix.TextChanged, txtDecimalSuffix.TextChanged
        ' Refreshes even when the edited field is not used by the selected mode.
        RefreshConverted()
    End Sub

End Class
