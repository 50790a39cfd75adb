''' <summary>
''' Holds a backlight color as three channel steps plus a brightness level. Each channel setter
''' clamps its step to 0..3, and each channel getter reports 0 while Level is 0, so an unlit color
''' reads as black. RgbColor turns the three steps into a display Color through the ValueSteps
''' table.
''' </summary>
Public Class BacklightColor
    Private _r As Byte = 0
    Private _g As Byte = 0
    Private _b As Byte = 0
    Private _level As Byte = 0

    ''' <summary>
    ''' Lookup from a channel step to an 8-bit component. RgbColor indexes it with R, G and B, which
    ''' the setters keep within its four entries.
    ''' </summary>
    Private Shared _valueSteps() As Byte = New Byte() {&H0, &H72, &HAB, &HFF}

	Public Shared ReadOnly Property ValueSteps() As Byte()
		Get
			Return _valueSteps
		End Get
	End Property

	Private Shared _maxValue As Byte = 3
    Private Shared _maxLevel As Byte = 5

    Property R() As Byte
        Get
            ' Level 0 hides the stored step without erasing it, so raising Level again brings the
            ' color back.
            If Level = 0 Then Return 0
            Return _r
        End Get
        Set(ByVal value As Byte)
            ' Out-of-range steps are clamped, not rejected: setting 7 stores 3.
            _r = Math.Min(value, _maxValue)
        End Set
    End Property

    Property G() As Byte
        Get
            If Level = 0 Then Return 0
            Return _g
        End Get
        Set(ByVal value As Byte)
            _g = Math.Min(value, _maxValue)
        End Set
    End Property

    Property B() As Byte
        Get
            If Level = 0 Then Return 0
            Return _b
        End Get
        Set(ByVal value As Byte)
            _b = Math.Min(value, _maxValue)
        End Set
    End Property

    ReadOnly Property RgbColor() As Color
        Get
            ' Example: R=3, G=0, B=1 picks entries 3, 0 and 1 of the table; with Level 0 every
            ' channel reads 0, so all three use entry 0.
            Return Color.FromArgb(_valueSteps(R), _valueSteps(G), _valueSteps(B))
        End Get
    End Property

    Public Property Level() As Byte
        Get
            Return _level
        End Get
        Set(ByVal value As Byte)
            _level = value
        End Set
    End Property

    Public Sub New(ByVal r As Byte, ByVal g As Byte, ByVal b As Byte, ByVal level As Byte)
        Me.R = r
        Me.G = g
        Me.B = b
        Me.Level = level
    End Sub
    Public Sub New()
    End Sub

	Public Sub New(ByVal other As BacklightColor)
		' A Nothing source leaves the defaults: every channel and Level at 0.
		If other Is Nothing Then
			Return
		End If
		' The copy reads the source through its getters, so a source with Level 0 yields channels
		' of 0 here.
		Me.R = other.R
		Me.G = other.G
		Me.B = other.B
		Me.Level = other.Level
	End Sub
End Class
