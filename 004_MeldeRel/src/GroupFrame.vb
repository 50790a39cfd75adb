''' <summary>
''' Describes one labeled outline box and draws it with a given pen. Draw splits the top edge into
''' two segments around a centered gap of Opening pixels and writes Label centered on that edge. It
''' then draws the left, bottom and right edges and four quarter-circle corners.
''' FrontPanelDeviceView calls Draw once for each frame, passing the frame itself as gf; the pen's
''' brush colors the text as well as the lines.
''' </summary>
Public Class GroupFrame

    Private _bounds As Rectangle
    Private _opening As Integer
    Private _color As Color
    Private _label As String

    Public Property Bounds() As Rectangle
        Get
            Return _bounds
        End Get
        Set(ByVal Value As Rectangle)
            _bounds = Value
        End Set
    End Property

    Public Property Opening() As Integer
        Get
            Return _opening
        End Get
        Set(ByVal Value As Integer)
            _opening = Value
        End Set
    End Property


    Public Property Label() As String
        Get
            Return _label
        End Get
        Set(ByVal Value As String)
            _label = Value
        End Set
    End Property

    Public Property Color() As Color
        Get
            Return _color
        End Get
        Set(ByVal Value As Color)
            _color = Value
        End Set
    End Property

    Public Sub New(ByVal bounds As Rectangle, ByVal opening As Integer, ByVal color As Color, ByVal label As String)
        Me.Bounds = bounds
        Me.Opening = opening
        Me.Color = color
        Me.Label = label
    End Sub

    ''' <summary>
    ''' Draws gf, not Me, and the caller passes the same object. radius is the corner radius in
    ''' pixels. A Nothing Graphics draws nothing.
    ''' </summary>
    Public Sub Draw(ByVal g As Graphics, ByVal p As Pen, ByVal gf As GroupFrame, ByVal radius As Integer)
        If g Is Nothing Then Return
        g.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Dim rect As Rectangle = gf.Bounds
        Dim p1 As New Point(rect.X, gf.Bounds.Y)
        Dim p2 As Point

        With gf.Bounds
            ' p2 is the bottom-right corner, X+Width and Y+Height.
            p2 = New Point(.X + .Width, gf.Bounds.Y + .Height)

            ' First, draw straight lines around the box
            Dim length As Integer = (p2.X - radius + 1 - (p1.X + radius) - gf.Opening) / 2
            ' Each top segment starts just past the left corner. length is half the straight top
            ' span minus the gap. Example: X=0, Width=100, radius 5, Opening 40 gives
            ' (100-5+1-5-40)/2 = 25.5, which the Integer assignment rounds to the even 26. The
            ' segments then run 5..31 and 71..97.
            Dim gapstart1 As Integer = p1.X + radius
            Dim gapstart2 As Integer = gapstart1 + length + gf.Opening
            ' When the gap is as wide as the straight span or wider, length is zero or less and
            ' the top edge is left out, leaving only the label and the corners.
            If length > 0 Then
                g.DrawLine(p, gapstart1, p1.Y, gapstart1 + length, p1.Y)
                g.DrawLine(p, gapstart2, p1.Y, gapstart2 + length, p1.Y)
            End If

            Dim fmt As New StringFormat
            fmt.Alignment = StringAlignment.Center
            fmt.LineAlignment = StringAlignment.Center
            fmt.Trimming = StringTrimming.None
            fmt.FormatFlags = StringFormatFlags.NoWrap Or StringFormatFlags.LineLimit

            Dim r1 As New RectangleF
            ' A 16-pixel band centered on the top edge (Y-8 to Y+8) and as wide as the box, so the
            ' centered label falls into the gap.
            r1.Location = New PointF(p1.X, p1.Y - 8)
            r1.Size = New SizeF(.Width, 16)
            ' The label takes the pen's brush, so it matches the line color. The Using block
            ' disposes both the font and that brush.
            Using labelFont As New Font("Arial", 10, FontStyle.Bold), labelBrush As Brush = p.Brush
                g.DrawString(gf.Label, labelFont, labelBrush, r1, fmt)
            End Using
            fmt.Dispose()

            ' The left, bottom and right edges stop radius pixels short of each corner so that the
            ' arcs below close the ends.
            g.DrawLine(p, p1.X, p1.Y + radius, p1.X, p2.Y - radius + 1)
            g.DrawLine(p, p1.X + radius, p2.Y, p2.X - radius + 1, p2.Y)
            g.DrawLine(p, p2.X, p1.Y + radius, p2.X, p2.Y - radius + 1)

            ' Now draw the rounded corners
            Dim diameter As Integer = radius * 2
            ' Each corner arc sits in a square of side 2*radius. Angles run clockwise from the
            ' positive X axis, so 180..270 is top-left, 270..360 top-right, 90..180 bottom-left
            ' and 0..90 bottom-right.
            g.DrawArc(p, New Rectangle(p1.X, p1.Y, diameter, diameter), 180, 90)
            g.DrawArc(p, New Rectangle(p2.X - diameter - 1, p1.Y, diameter + 1, diameter), 270, 90)
            g.DrawArc(p, New Rectangle(p1.X, p2.Y - diameter - 1, diameter, diameter + 1), 90, 90)
            g.DrawArc(p, New Rectangle(p2.X - diameter, p2.Y - diameter, diameter, diameter), 0, 90)
        End With
    End Sub
End Class
