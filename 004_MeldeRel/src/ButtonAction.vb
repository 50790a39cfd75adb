''' <summary>
''' Holds the settings for one keypad button action: which button (KeypadButton), what kind of
''' change (BtnActionType), and the colour, light state, macro colours and state number used for it.
''' The parameterless constructor tags the instance as a Button action. The copy constructor and
''' Duplicate produce a field-by-field copy, so a configured action can be cloned.
''' KeypadAction.AddButtonAction identifies entries by BtnActionType together with the button's
''' DeviceId and Index, so those three values act as the key when such actions are grouped.
''' </summary>
Public Class ButtonAction
    Inherits BasicAction
    Private _buttonLightState As ButtonLightState = ButtonLightState.Light_On
    Private _buttonLightFullColor As New BacklightColor(3, 3, 3, 1)
    Private _buttonActiontype As ButtonActionType = ButtonActionType.Color
    ''' <summary>
    ''' Starts as Nothing; KeypadAction.AddButtonAction reads DeviceId and Index from it, so it must
    ''' be assigned before the action is added there.
    ''' </summary>
    Private _button As KeypadButton = Nothing
    Private _buttonIgnoreOn As Boolean = False
    ''' <summary>
    ''' Six entries, all YELLOW by default; the property setter can replace the array with one of
    ''' any length.
    ''' </summary>
    Private _buttonKMacroColor() As ButtonKMacroColors = {ButtonKMacroColors.YELLOW, ButtonKMacroColors.YELLOW, ButtonKMacroColors.YELLOW, ButtonKMacroColors.YELLOW, ButtonKMacroColors.YELLOW, ButtonKMacroColors.YELLOW}
    Private _buttonKMacroClr As ButtonKMacroColors = ButtonKMacroColors.YELLOW
    ''' <summary>
    ''' A plain Integer with default 1; nothing in this class limits its range.
    ''' </summary>
    Private _buttonState As Integer = 1
    Public Property ButtonState As Integer
        Get
            Return _buttonState
        End Get
        Set(value As Integer)
            _buttonState = value
        End Set
    End Property
    Public Property ButtonKMacroColor() As ButtonKMacroColors()
        Get
            Return _buttonKMacroColor
        End Get
        Set(ByVal value As ButtonKMacroColors())
            _buttonKMacroColor = value
        End Set
    End Property
    Public Property ButtonKMacroClr() As ButtonKMacroColors
        Get
            Return _buttonKMacroClr
        End Get
        Set(ByVal value As ButtonKMacroColors)
            _buttonKMacroClr = value
        End Set
    End Property
    Public Property ButtonIgnore() As Boolean
        Get
            Return _buttonIgnoreOn
        End Get
        Set(ByVal value As Boolean)
            _buttonIgnoreOn = value
        End Set
    End Property
    Public Property KeypadButton() As KeypadButton
        Get
            Return _button
        End Get
        Set(ByVal value As KeypadButton)
            _button = value
        End Set
    End Property
    Public Property BtnLightFullColor() As BacklightColor
        Get
            Return _buttonLightFullColor
        End Get
        Set(ByVal value As BacklightColor)
            _buttonLightFullColor = value
        End Set
    End Property
    Private _buttonRGBColor As Integer
    Public Property BtnRGBColor() As Integer
        Get
            Return _buttonRGBColor
        End Get
        Set(ByVal value As Integer)
            _buttonRGBColor = value
        End Set
    End Property
    Public Property BtnLightState() As ButtonLightState
        Get
            Return _buttonLightState
        End Get
        Set(ByVal value As ButtonLightState)
            _buttonLightState = value
        End Set
    End Property
    Public Property BtnActionType() As ButtonActionType
        Get
            Return _buttonActiontype
        End Get
        Set(ByVal value As ButtonActionType)
            _buttonActiontype = value
        End Set
    End Property
    ''' <summary>
    ''' Numbering starts at 1, so RED is 1 through CYAN at 6 and no member has the value 0; a
    ''' variable of this type left at its default would hold 0 and match no named colour.
    ''' </summary>
    Public Enum ButtonKMacroColors As Integer
        RED = 1
        GREEN
        BLUE
        YELLOW
        MAGENTA
        CYAN
    End Enum
    Public Enum ButtonLightState As Integer
        Light_On = 0
        Light_Off
        Blink_Fast
        Blink_Slow
    End Enum
    Public Enum ButtonActionType As Integer
        Color = 0
        Ignore
        State
    End Enum
    Public Sub New()
        MyBase.new()
        Me.Type = ActionType.Button
    End Sub
    ''' <summary>
    ''' The base copy runs first; when other is Nothing the constructor returns early, leaving the
    ''' fields at their initializer values. BtnLightFullColor is rebuilt as a new BacklightColor
    ''' from the source, while the other members are assigned directly.
    ''' </summary>
    Public Sub New(other As ButtonAction)
        MyBase.New(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.Button
        Me.BtnLightFullColor = New BacklightColor(other.BtnLightFullColor)
        Me.BtnLightState = other.BtnLightState
        Me.BtnActionType = other.BtnActionType
        Me.KeypadButton = other.KeypadButton
        Me.ButtonIgnore = other.ButtonIgnore
        Me.ButtonKMacroColor = other.ButtonKMacroColor
        Me.ButtonKMacroClr = other.ButtonKMacroClr
        Me.ButtonState = other.ButtonState
    End Sub
    Public Overrides Function Duplicate() As BasicAction
        Return New ButtonAction(Me)
    End Function
End Class
