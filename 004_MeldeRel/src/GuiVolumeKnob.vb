' Round knob painted in OnPaint from concentric ellipses. The outer ring is solid blue when
' IsActive and a gray-to-white gradient otherwise. Inside it sit a gradient middle disc with a
' light outline and a white inner disc. On top, centred, is a line image from the project
' resources scaled to half the control size. When IsNumbered is set (off by default), the Index of
' a VolumeKnob held in Tag is drawn. The mouse overrides do nothing and skip the base call.
Imports System.Windows.Forms
Imports MeldeRel.My

Public Class GuiVolumeKnob
    Inherits UserControl
    Private _isActive As Boolean
    Private _isHighlighted As Boolean
    Private _pointerStartAngle As Integer = 250
    Private _pointerSweepAngle As Integer = 40
    Private _isNumbered As Boolean = False
    ''' <summary>
    ''' Shared, so the resource is read once for the class and every knob draws the same image.
    ''' </summary>
    Private Shared ReadOnly _lineImage As Image = My.Resources.potentiometerWPline
    Public Sub New()
        MyBase.new()
    End Sub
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
    Protected Property IsHighlighted As Boolean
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
        'Clear the back
        Using backBrush As New SolidBrush(Me.BackColor)
            g.FillRectangle(backBrush, Me.ClientRectangle)
        End Using
        Dim x As Integer = Me.ClientRectangle.X
        Dim y As Integer = Me.ClientRectangle.Y
        Dim w As Integer = Me.ClientRectangle.Width - 1
        Dim h As Integer = Me.ClientRectangle.Height - 1
        ' For a 41 by 41 client (w=h=40), body is (7,7,27,27), the middle disc (5,5,30,30), the
        ' border (0,0,40,40) and the line image box (10,10,20,20). Fractions round to whole
        ' pixels.
        Dim bodyRect As New Rectangle(x + w / 6, y + h / 6, w * 2 / 3, h * 2 / 3)
        Dim horizontalBodyRect As New Rectangle(x + w / 8, y + h / 8, w * 3 / 4, h * 3 / 4)
        Dim borderRect As New Rectangle(x, y, w, h)
        'Colors for drawing
        Dim borderColor As Color = Color.FromArgb(153, 153, 153)
        Dim bodyColor1 As Color = Color.White
        Dim bodyColor2 As Color = Color.FromArgb(214, 214, 214)
        Dim bodyShadowColor As Color = Color.FromArgb(204, 204, 204)
        Dim bodyActiveColor As Color = Color.FromArgb(0, 81, 156)
        ' One brush over the border rectangle serves both the inactive outer ring and the middle
        ' disc, so they share one gradient run.
        Dim bodyBrush As New Drawing2D.LinearGradientBrush(borderRect, borderColor, bodyColor1, 30.0F)
        If Me.IsActive Then
            Using activeBrush As New SolidBrush(bodyActiveColor)
                g.FillEllipse(activeBrush, borderRect)
            End Using
        Else
            g.FillEllipse(bodyBrush, borderRect)
        End If
        g.FillEllipse(bodyBrush, horizontalBodyRect)
        bodyBrush.Dispose()
        ' The white disc is painted after the middle disc so the centre covers it.
        g.FillEllipse(Brushes.White, bodyRect)
        Using borderPen As New Pen(borderColor), shadowPen As New Pen(bodyShadowColor)
            g.DrawEllipse(borderPen, borderRect)
            g.DrawEllipse(shadowPen, horizontalBodyRect)
        End Using
        Dim lineRect As New Rectangle(x + w / 4, y + h / 4, w * 1 / 2, h * 1 / 2)
        g.DrawImage(_lineImage, lineRect)

        'Draw number if necessary
        If Me.IsNumbered Then
            Dim font_ As New Font("Arial", 8, FontStyle.Bold)
            Dim textRect As New Rectangle(-50, 0, Me.Width + 100, Me.Height)
            Dim format As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
            ' The index colour is BackColor passed through Globals.ColorOffset with 128.
            Dim textColor As Color = Globals.ColorOffset(Me.BackColor, 128)
            If Me.Tag IsNot Nothing Then
                If TypeOf Me.Tag Is VolumeKnob Then
                    Dim labelIndex As String = CType(Me.Tag, VolumeKnob).Index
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

    End Sub
    ''' <summary>
    ''' These overrides are empty and skip the base call, so MouseEnter and MouseLeave are not
    ''' raised and IsHighlighted is never set here.
    ''' </summary>
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)

    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)

    End Sub
End Class
