''' <summary>
''' Paints a panel as a rounded frame. It draws an outer rounded rectangle in FadeColor, or in a
''' fixed selected color while IsActive, then a lighter rounded area inset by 10 pixels, then each
''' GroupFrame outline, and last an optional icon at the bottom-left. The BottomLeftIcon, IsActive,
''' FrameBorder and FadeColor setters call Refresh so the panel repaints at once; CornerRadius does
''' not. GroupFrames returns the live list, so frames added to it appear only on the next repaint.
''' </summary>
Public Class FrontPanelDeviceView
    Inherits Panel

    Private _frameBorder As Integer
    Private _fadeColor As Color
    Private _insideColor As Color = Color.FromArgb(&HEE, &HEE, &HE1)
    Private _fadeSelectedColor As Color = Color.FromArgb(&H0, &H51, &H9C)
    Private _cornerRadius As Integer
    Private _isActive As Boolean = False

	Private _groupFrames As New List(Of GroupFrame)
	Private _bottomLeftIcon As Image = Nothing

	Public Property BottomLeftIcon() As Image
		Set(ByVal value As Image)
			_bottomLeftIcon = value
			Refresh()

		End Set
		Get
			Return _bottomLeftIcon
		End Get
	End Property


    Public Property IsActive() As Boolean
        Get
            Return _isActive
        End Get
        Set(ByVal Value As Boolean)
            _isActive = Value
            Refresh()
        End Set
    End Property

    Public Property FrameBorder() As Integer
        Get
            Return _frameBorder
        End Get
        Set(ByVal Value As Integer)
            _frameBorder = Value
            Refresh()
        End Set
    End Property

    Public Property FadeColor() As Color
        Get
            Return _fadeColor
        End Get
        Set(ByVal Value As Color)
            _fadeColor = Value
            Refresh()
        End Set
    End Property

    Public Property CornerRadius() As Integer
        Get
            Return _cornerRadius
        End Get
        Set(ByVal Value As Integer)
            ' Negative values become 0, and no repaint follows, unlike the other setters.
            _cornerRadius = Math.Max(0, Value)
        End Set
    End Property

    Public ReadOnly Property GroupFrames() As List(Of GroupFrame)
        Get
            Return _groupFrames
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        With Me
			Dim g As Graphics = e.Graphics
			Dim rect As Rectangle = .ClientRectangle
            Dim radius As Integer = .CornerRadius
			Dim actualRadius As Integer = radius + .FrameBorder

			If IsActive Then
				' The outer shape covers the whole client area with a fixed corner radius of 10,
				' not CornerRadius.
				KMain.KControls.GraphicsUtils.RoundRectangle(g, _fadeSelectedColor, 0, 0, .Width, .Height, 10)
			Else
				KMain.KControls.GraphicsUtils.RoundRectangle(g, .FadeColor, 0, 0, .Width, .Height, 10)
			End If

			' Inset by 10 on each side, hence the width and height minus 20. A 200x100 panel gets
			' a 180x80 inner area at (10,10).
			KMain.KControls.GraphicsUtils.RoundRectangle(g, _insideColor, 10, 10, .Width - 20, .Height - 20, 10)



			For Each gf As GroupFrame In GroupFrames
				Dim c As Color = gf.Color
				' A disabled panel draws every group frame in one gray, whatever its own color.
				If Not Me.Enabled Then
					c = Color.FromArgb(&HB8, &HB8, &HB8)
				End If

				' A pen is made for each frame and disposed after drawing. Draw uses a corner
				' radius of 5 and also colors the label from this pen.
				Using p As New Pen(c, 2)
					gf.Draw(g, p, gf, 5)
				End Using
			Next

			If _bottomLeftIcon IsNot Nothing Then
				' The icon sits 10 pixels from the left and bottom edges, placed by its own
				' height.
				g.DrawImage(_bottomLeftIcon, New Point(10, Height - _bottomLeftIcon.Height - 10))
			End If

		End With
    End Sub


End Class
