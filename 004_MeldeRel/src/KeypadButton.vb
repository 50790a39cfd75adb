''' <summary>
''' Two small wrappers give the HoldButtonRepeatMode and ButtonToggleMode enums display text.
''' KeypadButton models one keypad button: its label, backlight colors, toggle and backlight-off
''' modes, and the GUI control that shows it. The Label setter cuts input to at most three lines of
''' twelve characters and pushes the text to the control's floating label. The DimColor and
''' FullColor setters copy values into instances the button owns instead of keeping the caller's
''' object.
''' </summary>
Public Class HoldButtonRepeatModeItem
    Private _item As HoldButtonRepeatMode

    Private Shared _descriptions As String() = New String() {"No", "Limited", "Unlimited"}

    Public Property Item() As HoldButtonRepeatMode
        Get
            Return _item
        End Get
        Set(ByVal Value As HoldButtonRepeatMode)
            _item = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' The enum value is used as an array index: 0, 1 and 2 give No, Limited and Unlimited, and
        ' values of 3 or more give an empty string.
        If Item < _descriptions.Length Then
            Return _descriptions(Item)
        End If
        Return String.Empty
    End Function

    Public Sub New(ByVal item As HoldButtonRepeatMode)
        Me.Item = item
    End Sub
End Class

Public Class ButtonToggleModeItem
    Private _item As ButtonToggleMode

    Private Shared _descriptions As String() = New String() {"No Toggle (default)", "Automatic", "Manual"}

    Public Property Item() As ButtonToggleMode
        Get
            Return _item
        End Get
        Set(ByVal Value As ButtonToggleMode)
            _item = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Same lookup as the repeat-mode item: 0..2 map to the three texts, larger values to an
        ' empty string.
        If Item < _descriptions.Length Then
            Return _descriptions(Item)
        End If
        Return String.Empty
    End Function

    Public Sub New(ByVal item As ButtonToggleMode)
        Me.Item = item
    End Sub
End Class

Partial Public Class KeypadButton
	Private Const MaxColorValue As Byte = 6
	''' <summary>
	''' Limits applied by the Label setter: three lines of at most twelve characters each.
	''' </summary>
	Private Const MaxLabelLines As Byte = 3
	Private Const MaxLavelLineLength As Byte = 12

	Private _index As Integer

    Private _label As String

    Private _dimColor As BacklightColor
    Private _fullColor As BacklightColor
	Private _defaultColor As BacklightColor

    Private _backlightOffMode As ButtonLightOffMode
    Private _toggleMode As ButtonToggleMode

    Private _guiPosition As Point
    Private _guiControl As GuiKeypadButton

    Private _deviceName As String
    Private _deviceId As Integer

    Private _configurable As Boolean


	Private _switcher As Boolean
	Private _light As Integer

	Public Property Switcher() As Boolean
		Get
			Return _switcher
		End Get
		Set(ByVal Value As Boolean)
			_switcher = Value
		End Set
	End Property

	Public Property Light() As Integer
		Get
			Return _light
		End Get
		Set(ByVal Value As Integer)
			_light = Value
		End Set
	End Property

    Public Property Configurable() As Boolean
        Get
            Return _configurable
        End Get
        Set(ByVal Value As Boolean)
            _configurable = Value
        End Set
    End Property

    Public Property DeviceId() As Integer
        Get
            Return _deviceId
        End Get
        Set(ByVal Value As Integer)
            _deviceId = Value
        End Set
    End Property

    Public Property DeviceName() As String
        Get
            Return _deviceName
        End Get
        Set(ByVal Value As String)
            _deviceName = Value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return _index
        End Get
        Set(ByVal Value As Integer)
            _index = Value
        End Set
    End Property

    Public Property Label() As String
		Get
			Return _label
		End Get
        Set(ByVal Value As String)
            _label = ""
			' Splits only on CR+LF, so a bare LF stays inside a line and counts toward its twelve
			' characters.
			Dim lines As String() = Value.Split(New String() {ControlChars.NewLine}, StringSplitOptions.None)
			If lines IsNot Nothing AndAlso lines.Length > 0 Then
				For i As Integer = 0 To Math.Min(lines.Length, MaxLabelLines) - 1
					If i > 0 Then
						_label += ControlChars.NewLine
					End If
					_label += lines(i).Substring(0, Math.Min(lines(i).Length, MaxLavelLineLength))
				Next
			End If
			RefreshGuiControl()
		End Set
	End Property

	Public Property DimColor() As BacklightColor
		Get
			Return _dimColor
		End Get
        Set(ByVal Value As BacklightColor)
            ' Creates the owned instance on first use, then copies Value's fields into it. The
            ' channels are read through Value's getters, so a Value with Level 0 stores channels
            ' of 0. Unlike FullColor, no GUI refresh follows.
            If _dimColor Is Nothing Then
                _dimColor = New BacklightColor(0, 0, 0, 0)
            End If
            _dimColor.Level = Value.Level
            _dimColor.R = Value.R
            _dimColor.G = Value.G
            _dimColor.B = Value.B
        End Set
    End Property

	Public Property DefaultColor() As BacklightColor
		Get
			' With nothing assigned, each read returns a new black color at Level 1, so changes
			' made to that object are not kept.
			If _defaultColor Is Nothing Then
				Return New BacklightColor(0, 0, 0, 1)
			End If
			Return _defaultColor
		End Get
		Set(ByVal Value As BacklightColor)
			' Keeps the caller's object itself, unlike DimColor and FullColor.
			_defaultColor = Value
		End Set
	End Property


	Public Property FullColor() As BacklightColor
        Get
            Return _fullColor
        End Get
        Set(ByVal Value As BacklightColor)
            ' Nothing clears the full color. Any other value is copied field by field into the
            ' owned instance, as DimColor does.
            If Value Is Nothing Then
                _fullColor = Nothing
            Else
                If _fullColor Is Nothing Then
                    _fullColor = New BacklightColor(0, 0, 0, 0)
                End If
                _fullColor.Level = Value.Level
                _fullColor.R = Value.R
                _fullColor.G = Value.G
                _fullColor.B = Value.B
            End If
            ' Refreshes only the label text; no color is pushed to the control.
            RefreshGuiControl()
        End Set
    End Property

    Sub RefreshGuiControl()
        If GuiControl IsNot Nothing Then
            ' GuiKeypadButton shows the label on its FloatingLabelControl.
            GuiControl.FloatingLabelControl.Text = Label
        End If
    End Sub

    Property BacklightOffMode() As ButtonLightOffMode
		Get
			Return _backlightOffMode
		End Get
		Set(ByVal Value As ButtonLightOffMode)
			_backlightOffMode = Value
		End Set
	End Property

	Property ToggleMode() As ButtonToggleMode
		Get
			Return _toggleMode
		End Get
		Set(ByVal Value As ButtonToggleMode)
			_toggleMode = Value
		End Set
	End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property GuiPosition() As Point
        Get
            Return _guiPosition
        End Get
        Set(ByVal Value As Point)
            _guiPosition = Value
        End Set
    End Property

    <Xml.Serialization.XmlIgnore()> _
    Public Property GuiControl() As GuiKeypadButton
        Get
            Return _guiControl
        End Get
        Set(ByVal Value As GuiKeypadButton)
            _guiControl = Value
        End Set
    End Property

    Public Sub New()
        _label = String.Empty
    End Sub

	Public Sub New(ByVal index As Integer)
		Me.New()
		Me.Index = index

	End Sub

    Public Overrides Function ToString() As String
        Dim ret = _index.ToString()
        ' Same scheme as the LCD label with Button inserted, e.g. [2-X] Button 4.
        If Label.Length > 0 Then ret = Label
        Return "[" & DeviceId.ToString() & "-" & DeviceName & "] Button " & ret
    End Function

    Sub Clear()
		' Resets only the toggle mode. The label, colors and backlight-off mode stay as they are.
		ToggleMode = ButtonToggleMode.None
        RefreshGuiControl()
	End Sub

End Class
