' Label that paints its own text, centred and capped at MaxLines lines; OnPaint rebuilds the
' visible text from Text on every paint.
Imports System.Drawing
Imports System.Windows.Forms

Public Class LabelForButton
    Inherits Label

    Private _maxLines As Byte = 3

    Public Property MaxLines()
        Get
            Return _maxLines
        End Get
        Set(value)
            ' CByte rounds the value and throws OverflowException for values outside 0 to 255.
            _maxLines = CByte(value)
        End Set
    End Property

    Sub New()
        MyBase.New()
        ' OnPaint never calls the base painting and always uses ForeColor, so the disabled state
        ' does not grey the text.
        Enabled = False
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim lineTextArray() As String
        Dim maxLinesToPrint As Integer
        Dim lineText As String = String.Empty

        ' RemoveEmptyEntries drops blank lines, so the lines A, empty, B, C, D with MaxLines 3
        ' show A, B, C.
        lineTextArray = Text.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        If IsNothing(lineTextArray) = False Then
            maxLinesToPrint = CInt(IIf(lineTextArray.Length > _maxLines, _maxLines, lineTextArray.Length))
            For i = 0 To maxLinesToPrint - 1
                If i > 0 Then
                    lineText &= vbCrLf
                End If
                lineText &= lineTextArray(i)
            Next
        End If

        Dim b As New SolidBrush(Me.ForeColor)
        Dim strFormat As New StringFormat
        strFormat.Alignment = StringAlignment.Center
        strFormat.LineAlignment = StringAlignment.Center
        strFormat.Trimming = StringTrimming.None
        ' NoWrap keeps each line on one row, and LineLimit draws only lines that fit fully in the
        ' height, so extra lines are hidden rather than cut in half.
        strFormat.FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.LineLimit

        Dim rect As New RectangleF
        rect.Location = New PointF(0, 0)
        rect.Size = New SizeF(Width, Height)

        e.Graphics.DrawString(lineText, Font, b, rect, strFormat)
        strFormat.Dispose()
        b.Dispose()
    End Sub
End Class
