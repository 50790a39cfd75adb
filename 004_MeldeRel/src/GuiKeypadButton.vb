' Flat button that paints its whole face itself. It draws a 30-degree gradient fill that brightens
' while the mouse is over it, then four inset outline rings in the normal or highlighted border
' colour depending on IsActive. Optional extras are concentric spotlight ellipses, a top-left
' index, a top-right number and two corner icons. Mouse enter and leave set IsHighlighted, whose
' setter repaints. Appearance setters repaint on change, except the three border colours, which
' wait for the next paint. A child GuiFloatingLabel created with the button supplies the label
' text, and that text suppresses the top-left index.
Imports System.Windows.Forms
Public Class GuiKeypadButton : Inherits Button

    Private _gradientFill As Boolean = True
    Private _gradientColor1 As Color = Color.FromArgb(255, 255, 255)
    Private _gradientColor2 As Color = Color.FromArgb(214, 214, 214)
    Private _activeGradientColor1 As Color = Color.FromArgb(160, 255, 160)
    Private _activeGradientColor2 As Color = Color.FromArgb(80, 224, 80)
    Private _isActive As Boolean = False
    Private _isEmpty As Boolean = True
    Private _isHighlighted As Boolean = False
    Private _isSpotlighted As Boolean = False
    Private _isNumbered As Boolean = True
    ''' <summary>
    ''' While highlighted, this is added to each RGB channel of both gradient colours and the result
    ''' is clamped to 0..255. A negative value darkens instead.
    ''' </summary>
    Private _highlightDelta As Integer = 24 'lighten
    Private _borderColorNormal As Color = Color.FromArgb(119, 119, 113) 'darkgray
    Private _borderColorHighlighted As Color = Color.FromArgb(0, 81, 156) 'dark blue
    Private _borderColorFocus As Color = Color.White
    Private _textColor As Color = Color.FromArgb(51, 51, 51)  'dark gray
    ''' <summary>
    ''' Only the constructor assigns this field, and the property is read-only, so callers position
    ''' and fill the same label for the button's lifetime. OnPaint reads its Text.
    ''' </summary>
    Private _floatingLabelControl As GuiFloatingLabel = Nothing 'reference to the floating button label
    Private _bottomLeftIcon As Image = Nothing
    Private _bottomRightIcon As Image = Nothing
    ''' <summary>
    ''' Any value other than -1 is painted as text in the top-right corner.
    ''' </summary>
    Private _topRightIndex As Integer = -1 'hide
    Public Property BottomLeftIcon As Image
        Get
            Return _bottomLeftIcon
        End Get
        Set(ByVal value As Image)
            _bottomLeftIcon = value
            Me.Refresh()
        End Set
    End Property
    Public Property BottomRightIcon As Image
        Get
            Return _bottomRightIcon
        End Get
        Set(ByVal value As Image)
            _bottomRightIcon = value
            Me.Refresh()
        End Set
    End Property
    Public Property TopRightIndex As Integer
        Get
            Return _topRightIndex
        End Get
        Set(ByVal value As Integer)
            _topRightIndex = value
            Me.Refresh()
        End Set
    End Property
    Public Property GradientFill As Boolean
        Get
            Return _gradientFill
        End Get
        Set(ByVal value As Boolean)
            _gradientFill = value
            Me.Refresh()
        End Set
    End Property
    Public Property GradientColor1 As Color
        Get
            Return _gradientColor1
        End Get
        Set(ByVal value As Color)
            _gradientColor1 = value
            Me.Refresh()
        End Set
    End Property
    Public Property GradientColor2 As Color
        Get
            Return _gradientColor2
        End Get
        Set(ByVal value As Color)
            _gradientColor2 = value
            Me.Refresh()
        End Set
    End Property
    Public Property ActiveGradientColor1 As Color
        Get
            Return _activeGradientColor1
        End Get
        Set(ByVal value As Color)
            _activeGradientColor1 = value
            Me.Refresh()
        End Set
    End Property
    Public Property ActiveGradientColor2 As Color
        Get
            Return _activeGradientColor2
        End Get
        Set(ByVal value As Color)
            _activeGradientColor2 = value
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
    Public Property IsEmpty As Boolean
        Get
            Return _isEmpty
        End Get
        Set(ByVal value As Boolean)
            _isEmpty = value
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' This property is protected, so only the mouse handlers below or subclasses change it.
    ''' </summary>
    Protected Property IsHighlighted As Boolean
        Get
            Return _isHighlighted
        End Get
        Set(ByVal value As Boolean)
            _isHighlighted = value
            Me.Refresh()
        End Set
    End Property
    Public Property IsSpotlighted As Boolean
        Get
            Return _isSpotlighted
        End Get
        Set(ByVal value As Boolean)
            _isSpotlighted = value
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
    Public Property HighlightDelta As Integer
        Get
            Return _highlightDelta
        End Get
        Set(ByVal value As Integer)
            _highlightDelta = value
            Me.Refresh()
        End Set
    End Property
    ''' <summary>
    ''' The setter does not repaint. The value is read in OnPaint for the flat border and, through
    ''' the field, for the inactive outline rings.
    ''' </summary>
    Public Property BorderColorNormal As Color
        Get
            Return _borderColorNormal
        End Get
        Set(ByVal value As Color)
            _borderColorNormal = value
        End Set
    End Property
    Public Property BorderColorHighlighted As Color
        Get
            Return _borderColorHighlighted
        End Get
        Set(ByVal value As Color)
            _borderColorHighlighted = value
        End Set
    End Property
    Public Property BorderColorFocus As Color
        Get
            Return _borderColorFocus
        End Get
        Set(ByVal value As Color)
            _borderColorFocus = value
        End Set
    End Property
    Public ReadOnly Property FloatingLabelControl As GuiFloatingLabel
        Get
            Return _floatingLabelControl
        End Get
    End Property
    Public Sub New()
        MyBase.new()
        Me.FlatStyle = Windows.Forms.FlatStyle.Flat
        Me.FlatAppearance.BorderSize = 0 'The flat drawing does the border
        Me.BackColor = _borderColorNormal 'Create a border around the gradient fill
        ' The floating label becomes a child control and is drawn over the painted face.
        _floatingLabelControl = New GuiFloatingLabel()
        _floatingLabelControl.Parent = Me
    End Sub
    Protected Overrides Sub OnPaint(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(pevent)
        Dim g As Graphics = pevent.Graphics
        'Since the button's back color is used as the border color, use 
        'save color variables so that we don't leave something dark as the button's color
        Dim theGradientColor1 As Color = Me.GradientColor1
        Dim theGradientColor2 As Color = Me.GradientColor2
        ' With the BorderSize of 0 set in the constructor, the inset is zero and rect equals the
        ' client rectangle. A larger size shrinks rect on all four sides.
        Dim borderSize As Integer = Me.FlatAppearance.BorderSize
        Dim rect As Rectangle = Me.ClientRectangle
        rect.X += borderSize
        rect.Y += borderSize
        rect.Width -= borderSize * 2
        rect.Height -= borderSize * 2
        Dim fillColor1 As Color
        Dim fillColor2 As Color
        ' With the default colours and a delta of 24, white stays (255,255,255) after clamping and
        ' (214,214,214) becomes (238,238,238). Three-channel FromArgb yields opaque colours, so
        ' any alpha in the gradient colours is dropped in this branch.
        If Me.IsHighlighted Then
            fillColor1 = Color.FromArgb(Math.Min(255, Math.Max(0, theGradientColor1.R + Me.HighlightDelta)), Math.Min(255, Math.Max(0, theGradientColor1.G + Me.HighlightDelta)), Math.Min(255, Math.Max(0, theGradientColor1.B + Me.HighlightDelta)))

            fillColor2 = Color.FromArgb(Math.Min(255, Math.Max(0, theGradientColor2.R + Me.HighlightDelta)), Math.Min(255, Math.Max(0, theGradientColor2.G + Me.HighlightDelta)), Math.Min(255, Math.Max(0, theGradientColor2.B + Me.HighlightDelta)))

            Me.FlatAppearance.BorderColor = BorderColorHighlighted
        Else
            fillColor1 = theGradientColor1
            fillColor2 = theGradientColor2
            Me.FlatAppearance.BorderColor = BorderColorNormal
        End If
        ' The brush spans the full client rectangle while only rect is filled, so the gradient run
        ' is set by the control size rather than by the inset.
        Dim gradientBrush As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, fillColor1, fillColor2, 30.0F)
        g.FillRectangle(gradientBrush, rect)
        gradientBrush.Dispose()
        'Draw shadow border
        For i As Integer = 0 To 3
            Dim bottomBorderShadowX As Integer = CInt(rect.X + 1 + i)
            Dim topBorderShadowX As Integer = CInt(rect.Right - 2 - i)
            Dim topBorderShadowY As Integer = CInt(rect.Y + 1 + i)
            Dim bottomBorderShadowY As Integer = CInt(rect.Bottom - 2 - i)
            Dim shadow As Integer = 3 - i
            Dim shadowColor As Color = Color.White
            Dim shadowColorValue As Integer = 255 - shadow * 8
            If Me.IsActive Then
                shadowColor = Me._borderColorHighlighted
            Else
                shadowColor = _borderColorNormal
            End If
            'Draw shadow
            Dim shadowPen As New Pen(shadowColor)
            g.DrawLine(shadowPen, bottomBorderShadowX, topBorderShadowY, topBorderShadowX, topBorderShadowY)
            g.DrawLine(shadowPen, bottomBorderShadowX, topBorderShadowY, bottomBorderShadowX, bottomBorderShadowY)
            g.DrawLine(shadowPen, bottomBorderShadowX, bottomBorderShadowY, topBorderShadowX, bottomBorderShadowY)
            g.DrawLine(shadowPen, topBorderShadowX, topBorderShadowY, topBorderShadowX, bottomBorderShadowY)
            shadowPen.Dispose()

        Next

        'Draw ellipse if spotlighted
        If Me.IsSpotlighted Then
            Dim diffX As Integer = 5
            Dim diffY As Integer = 5
            Dim shadowColor As Color = fillColor2
            Dim spotColor As Integer = 8
            Dim ellipseSize As Integer = 3
            Dim r As Integer = CInt((CInt(fillColor1.R) + fillColor2.R) / 2)
            Dim gr As Integer = CInt((CInt(fillColor1.G) + fillColor2.G) / 2)
            Dim b As Integer = CInt((CInt(fillColor1.B) + fillColor2.B) / 2)
            shadowColor = Color.FromArgb(r, gr, b)
            For i As Integer = 1 To 3
                Dim factor As Integer = 0 - i
                Dim ellipseColor As Color = Color.FromArgb(Math.Min(255, shadowColor.R + factor * spotColor), Math.Min(255, shadowColor.G + factor * spotColor), Math.Min(255, shadowColor.B + factor * spotColor))
                g.FillEllipse(New SolidBrush(ellipseColor), rect.X + diffX + i * ellipseSize, rect.Y + diffY + i * ellipseSize, rect.Width - (i * ellipseSize + diffX) * 2, rect.Height - (i * ellipseSize + diffY) * 2)
            Next
        End If
        'Draw number if necessary
        Dim labelText As String = String.Empty
        Dim indexText As String = Me.Text
        ' Only a KeypadButton in Tag supplies the label (taken from the floating label) and the
        ' index. Otherwise Text is the index and the label stays empty.
        If Me.Tag IsNot Nothing Then
            If TypeOf Me.Tag Is KeypadButton Then
                labelText = FloatingLabelControl.Text
                indexText = CType(Me.Tag, KeypadButton).Index
            End If
        End If
        Dim textColor As Color = _textColor
        ' The index is centred in the top-left box, half the width and half the height, and only
        ' while numbered with no label text.
        If Me.IsNumbered And String.IsNullOrEmpty(labelText) Then
            Dim fnt As New Font("Arial", 8, FontStyle.Bold)
            Dim textBrush As New SolidBrush(textColor)
            Dim textRect As New Rectangle(0, 0, Me.Width / 2, Me.Height / 2)
            Dim format As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Center
            g.DrawString(indexText, fnt, textBrush, textRect, format)
            textBrush.Dispose()
            format.Dispose()
            fnt.Dispose()
        End If
        'Draw the top-right number
        If _topRightIndex <> -1 Then
            Dim fnt As New Font("Arial", 9, FontStyle.Bold)
            Dim textBrush As New SolidBrush(textColor)
            Dim textRect As New Rectangle(2 * Me.Width / 3, 3, Me.Width / 3, Me.Height / 3)
            Dim format As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Center
            g.DrawString(_topRightIndex.ToString(), fnt, textBrush, textRect, format)
            textBrush.Dispose()
            format.Dispose()
            fnt.Dispose()
        End If

        'Draw left and right icons
        If _bottomLeftIcon IsNot Nothing Then
            g.DrawImage(_bottomLeftIcon, New Point(1, Me.Height - _bottomLeftIcon.Height - 1))
        End If
        If _bottomRightIcon IsNot Nothing Then
            g.DrawImage(_bottomRightIcon, New Point(Me.Width - _bottomRightIcon.Width - 1, Me.Height - _bottomRightIcon.Height - 1))
        End If

    End Sub
    ''' <summary>
    ''' The base call comes first, so MouseEnter subscribers run before the highlight repaint.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        Me.IsHighlighted = True
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        Me.IsHighlighted = False
    End Sub
End Class
