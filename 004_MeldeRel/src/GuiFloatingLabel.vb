' Label that paints its own text: it keeps only the first MaxLines lines of Text, draws them
' centred in the whole control without wrapping, and switches to Arial 8 regular when the text is
' wider than the control. The constructor disables the label and makes its background transparent
' so the parent shows through.
Imports System.Windows.Forms
Public Class GuiFloatingLabel
    Inherits Label
    Private _maxLines As Byte = 3 'limits the displayed lines
    Public Property MaxLines
        Get
            Return _maxLines
        End Get
        Set(ByVal value)
            _maxLines = value
        End Set
    End Property
    Public Sub New()
        MyBase.new()
        Me.Enabled = False
        Me.BackColor = Color.Transparent 'will take parent's back color or use parent's backgroundimage and display it
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        'Get the displayed text
        Dim displayedText As String = String.Empty
        ' Empty entries are kept, so blank lines still count toward the limit; text without
        ' vbNewLine gives a single entry.
        Dim wantedLines As String() = Me.Text.Split(New String() {vbNewLine}, System.StringSplitOptions.None)

        'Limit the number of lines
        If wantedLines IsNot Nothing Then
            Dim maxLinesX As Integer = CInt(IIf(wantedLines.Length > MaxLines, MaxLines, wantedLines.Length)) - 1
            For i As Integer = 0 To maxLinesX
                If i > 0 Then displayedText += vbNewLine
                displayedText += wantedLines(i)
            Next
        End If
        'Setup drawing
        Dim TextBrush As New SolidBrush(Me.ForeColor)
        Dim StrFormat As New StringFormat
        StrFormat.Alignment = StringAlignment.Center
        StrFormat.LineAlignment = StringAlignment.Center
        StrFormat.Trimming = StringTrimming.None
        StrFormat.FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.LineLimit
        'Setup bounds
        Dim txtBounds As New RectangleF()
        txtBounds.Location = New PointF(0, 0)
        txtBounds.Size = New SizeF(Me.Width, Me.Height)
        'Modify font if required
        Dim textSize As SizeF = e.Graphics.MeasureString(displayedText, Me.Font)
        ' The replacement font is assigned to the control and kept for later paints. The name,
        ' size and style test stops it from being recreated on every paint. Only width is tested,
        ' not height.
        If textSize.Width > txtBounds.Size.Width AndAlso Not (Me.Font.Name = "Arial" AndAlso Me.Font.Size = 8 AndAlso Me.Font.Style = FontStyle.Regular) Then Me.Font = New Font("Arial", 8, FontStyle.Regular)
        'Draw text
        e.Graphics.DrawString(displayedText, Me.Font, TextBrush, txtBounds, StrFormat)
        TextBrush.Dispose()
        StrFormat.Dispose()
    End Sub
End Class
