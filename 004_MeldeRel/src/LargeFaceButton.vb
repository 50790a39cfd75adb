' Supplies a Button that paints LargeText over its normal rendering.
Imports System.Windows.Forms
Imports System.Drawing
Public Class LargeFaceButton
	Inherits Button

	Private _largeText As String
	Public Property LargeText() As String

		Get
			Return _largeText

		End Get

		Set(ByVal value As String)
			_largeText = value
		End Set
	End Property

	Public Sub New()
	End Sub

	Protected Overloads Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
		' The base button paints first so that LargeText lands on top, drawn in Font and ForeColor
		' from the top-left of the full client area without clipping.
		MyBase.OnPaint(pevent)

		Dim gr As Graphics = pevent.Graphics

		Using brush As New SolidBrush(ForeColor), format As New StringFormat(StringFormatFlags.NoClip)
			gr.DrawString(LargeText, Font, brush, New Rectangle(0, 0, Width, Height), format)
		End Using

	End Sub

End Class
