' LCD-style label with a dark blue back, light blue bold Courier text and a fixed 76 by 20 size.
' Painting lets the base Label draw Text first. It then lays three nested outlines whose colour
' shows IsActive. When numbered and the Tag's label is empty, it draws a small index in the
' top-left corner. Label and index come from a GroupLabelLcd object held in Tag; without one, Text
' serves as the index. IsNumbered, IsActive and IsGrayed repaint as soon as they are set.
Imports System.Windows.Forms

Public Class GuiGroupLabelLcd
    Inherits Label

    Private _isActive As Boolean
    Private _isHighlighted As Boolean
    Private _isNumbered As Boolean = True
    Private _isGrayed As Boolean = False

    Public Property IsNumbered As Boolean
        Get
            Return _isNumbered
        End Get
        Set(value As Boolean)
            _isNumbered = value
            Me.Refresh()
        End Set
    End Property

    Public Property IsActive As Boolean
        Get
            Return _isActive
        End Get
        Set(value As Boolean)
            _isActive = value
            Me.Refresh()
        End Set
    End Property

    Public Property IsHighlighted As Boolean
        Get
            Return _isHighlighted
        End Get
        Set(value As Boolean)
            _isHighlighted = value
        End Set
    End Property
    Public Property IsGrayed As Boolean
        Get
            Return _isGrayed
        End Get
        Set(value As Boolean)
            _isGrayed = value
            Me.Refresh()
        End Set
    End Property
    Public Sub New()
        Me.BackColor = Color.FromArgb(0, 0, 102)
        Me.ForeColor = Color.FromArgb(152, 203, 255)
        Me.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        Me.Font = New Font("Courier New", 10, FontStyle.Bold)
        Me.TextAlign = ContentAlignment.MiddleCenter
        Me.AutoSize = False
        Me.Height = 20
        Me.Width = 76
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        'Get graphics
        Dim g As Graphics = e.Graphics
        'Try to avoid grainy pics from resizing
        g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ' Width and height are reduced by one so the outermost one-pixel outline stays inside the
        ' client area. Here x holds ClientRectangle.Y, and y and z hold the reduced size.
        Dim w As Integer = Me.ClientRectangle.X
        Dim x As Integer = Me.ClientRectangle.Y
        Dim y As Integer = Me.ClientRectangle.Width - 1
        Dim z As Integer = Me.ClientRectangle.Height - 1
        Dim borderRect As New Rectangle(w, x, y, z)

        Dim borderColor_ As Color
        ' When inactive, the border colour equals the back colour set below, so the rings blend in
        ' and only an active label shows a visible frame.
        If _isActive Then borderColor_ = Color.FromArgb(0, 81, 156) Else borderColor_ = Color.FromArgb(0, 0, 102)

        Me.BackColor = Color.FromArgb(0, 0, 102)
        Me.ForeColor = Color.FromArgb(152, 203, 255)

        ' Three outlines inset by 0, 1 and 2 pixels form a frame three pixels thick. For a 74 by
        ' 18 client they are (0,0,73,17), (1,1,71,15) and (2,2,69,13).
        Using borderPen As New Pen(borderColor_)
            g.DrawRectangle(borderPen, borderRect.X + 0, borderRect.Y + 0, borderRect.Width, borderRect.Height)
            g.DrawRectangle(borderPen, borderRect.X + 1, borderRect.Y + 1, borderRect.Width - 2, borderRect.Height - 2)
            g.DrawRectangle(borderPen, borderRect.X + 2, borderRect.Y + 2, borderRect.Width - 4, borderRect.Height - 4)
        End Using

        'Draw number if necessary
        Dim labelText As String = String.Empty
        Dim indexText As String = Me.Text

        If Me.Tag IsNot Nothing Then
            If TypeOf Me.Tag Is GroupLabelLcd Then
                labelText = CType(Me.Tag, GroupLabelLcd).Label
                indexText = CType(Me.Tag, GroupLabelLcd).Index
            End If
        End If

        ' The index appears only when there is no label text. It is centred in a box a quarter of
        ' the width and half of the height at the top left, in a colour derived from BackColor
        ' with offset 50.
        If Me.IsNumbered And String.IsNullOrEmpty(labelText) Then
            Dim fnt As New Font("Arial", 8, FontStyle.Bold)
            Dim rect As New Rectangle(0, 0, Me.Width / 4, Me.Height / 2)
            Dim format As New StringFormat(StringFormatFlags.NoWrap Or StringFormatFlags.NoClip)
            Dim numberColor As Color = Globals.ColorOffset(Me.BackColor, 50)
            format.Alignment = StringAlignment.Center
            format.LineAlignment = StringAlignment.Center
            Using numberBrush As New SolidBrush(numberColor)
                g.DrawString(indexText, fnt, numberBrush, rect, format)
            End Using
            fnt.Dispose()
            format.Dispose()
        End If


    End Sub
End Class
