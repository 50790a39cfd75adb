' Round LED painted entirely in OnPaint. A filled outer ellipse is blue when IsActive and black
' otherwise. An inner body takes EnabledColor while IsHighlighted and DisabledColor otherwise. An
' index comes from an LedControl held in Tag, and an optional icon sits at the top left. Active
' LEDs get a smaller body and so a wider coloured ring. The two colour setters do not repaint, so
' a caller must refresh after changing them; the other setters repaint immediately.
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Public Class GuiLed
    Inherits UserControl
    Private _isActive As Boolean
    Private _isHighlighted As Boolean
    Private _pointerStartAngle As Integer = 250
    Private _pointerSweepAngle As Integer = 40
    Private _isNumbered As Boolean = True
    Private _enabledColor As Color
    Private _disabledColor As Color
    Private _borderColorHighlighted As System.Drawing.Color = Color.FromArgb(0, 81, 156)
    Private _bottomLeftIcon As Image = Nothing
    Public Sub New()
        MyBase.new()
    End Sub
    Public Property EnabledColor As Color
        Get
            Return _enabledColor
        End Get
        Set(value As Color)
            _enabledColor = value
        End Set
    End Property
    Public Property DisabledColor As Color
        Get
            Return _disabledColor
        End Get
        Set(value As Color)
            _disabledColor = value
        End Set
    End Property
    Public Property BottomLeftIcon As Image
        Get
            Return _bottomLeftIcon
        End Get
        Set(ByVal value As Image)
            _bottomLeftIcon = value
            Me.Refresh()
        End Set
    End Property
    Public Property IsNumbered As Boolean
        Get
            Return _isNumbered
        End Get
        Set(ByVal value As Boolean)
            _isNumbered = value
            Me.Refresh()
        End Set
    End Property
    Public Property IsActive As Boolean
        Get
            Return _isActive
        End Get
        Set(ByVal value As Boolean)
            _isActive = value
            Me.Refresh()
        End Set
    End Property
    Public Property IsHighlighted As Boolean
        Get
            Return _isHighlighted
        End Get
        Set(ByVal value As Boolean)
            _isHighlighted = value
            Me.Refresh()
        End Set
    End Property
    Public Property PointerStartAngle As Integer
        Get
            Return _pointerStartAngle
        End Get
        Set(ByVal value As Integer)
            _pointerStartAngle = value
            Me.Refresh()
        End Set
    End Property
    Public Property PointerSweepAngle As Integer
        Get
            Return _pointerSweepAngle
        End Get
        Set(ByVal value As Integer)
            _pointerSweepAngle = value
            Me.Refresh()
        End Set
    End Property
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        'Get the graphics context
        Dim g As Graphics = e.Graphics
        'Try to avoid grainy pics from resizing
        g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        'Draw the body
        Dim theColor As Color
        If Me.IsHighlighted Then
            theColor = Me.EnabledColor
        Else
            theColor = Me.DisabledColor
        End If
        ' The body is painted with the colour returned by Globals.ColorOffset with 48, not with
        ' the raw property value.
        theColor = Globals.ColorOffset(theColor, 48)
        Dim bodyBrush As New SolidBrush(theColor)
        Dim x As Integer = Me.ClientRectangle.X
        Dim y As Integer = Me.ClientRectangle.Y
        Dim w As Integer = Me.ClientRectangle.Width - 1
        Dim h As Integer = Me.ClientRectangle.Height - 1
        ' The body is inset 1/8 and is 3/4 wide normally, or inset 1/6 and 2/3 wide when active.
        ' For a 33 by 33 client (w=h=32) that is (4,4,24,24) versus (5,5,21,21), with fractions
        ' rounded to whole pixels.
        Dim bodyRect As New Rectangle(x + w / 8, y + h / 8, w * 3 / 4, h * 3 / 4)
        If Me.IsActive Then
            bodyRect = New Rectangle(x + w / 6, y + h / 6, w * 2 / 3, h * 2 / 3)
        End If
        ' Subtracting one from width and height keeps the outer ellipse inside the client area.
        Dim borderRect As New Rectangle(x, y, w, h)
        If Me.IsActive Then
            'Draw the border for the LED that is on
            Using borderBrush As New SolidBrush(_borderColorHighlighted)
                g.FillEllipse(borderBrush, borderRect)
            End Using
        Else
            Using borderBrush As New SolidBrush(Color.Black)
                g.FillEllipse(borderBrush, borderRect)
            End Using
        End If
        g.FillEllipse(bodyBrush, bodyRect)
        bodyBrush.Dispose()
        'Draw number if necessary
        If Me.IsNumbered Then
            Dim font_ As New Font("Arial", 8, FontStyle.Bold)
            ' The layout box reaches 50 pixels past each side, so the index stays centred on the
            ' control without being wrapped or cut by a box narrower than the text.
            Dim textRect As New Rectangle(-50, 0, Me.Width + 100, Me.Height)
            Dim format As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
            Dim textColor As Color = Color.White
            ' No index is drawn unless Tag holds an LedControl.
            If Me.Tag IsNot Nothing Then
                If TypeOf Me.Tag Is LedControl Then
                    Dim labelIndex As String = CType(Me.Tag, LedControl).Index
                    format.Alignment = StringAlignment.Center
                    format.LineAlignment = StringAlignment.Center
                    Using textBrush As New SolidBrush(textColor)
                        g.DrawString(labelIndex, font_, textBrush, textRect, format)
                    End Using
                End If
            End If
            font_.Dispose()
            format.Dispose()
        End If
        If _bottomLeftIcon IsNot Nothing Then
            ' The icon is drawn at its own size, one pixel up and left of the corner.
            g.DrawImage(_bottomLeftIcon, New Point(-1, -1))
        End If
    End Sub
    ''' <summary>
    ''' These overrides are empty and skip the base call, so this control raises no MouseEnter or
    ''' MouseLeave events and IsHighlighted changes only from outside.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)

    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)

    End Sub
End Class
