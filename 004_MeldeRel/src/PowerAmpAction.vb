''' <summary>
''' Holds a power-amplifier command for a device: the command itself, an integer slider value and an
''' on/off flag, with DeviceID defaulting to 1. The copy constructor and Duplicate transfer all four
''' values to a new PowerAmp action.
''' </summary>
Public Class PowerAmpAction
    Inherits BasicAction
    ''' <summary>
    ''' Not initialised, so it starts at the enum's zero value; _sliderValue likewise starts at 0
    ''' and _onOff at False.
    ''' </summary>
    Private _command As ActionParts.PowerAmpCommand
    Private _sliderValue As Integer
    Private _onOff As Boolean
    Private _deviceID As Integer = 1

    Public Property OnOff() As Boolean
        Get
            Return _onOff
        End Get
        Set(ByVal value As Boolean)
            _onOff = value
        End Set
    End Property
    Public Property SliderValue() As Integer
        Get
            Return _sliderValue
        End Get
        Set(ByVal value As Integer)
            _sliderValue = value
        End Set
    End Property
    Public Property DeviceID() As Integer
        Get
            Return _deviceID
        End Get
        Set(ByVal value As Integer)
            _deviceID = value
        End Set
    End Property
    Public Property Command() As ActionParts.PowerAmpCommand
        Get
            Return _command
        End Get
        Set(ByVal value As ActionParts.PowerAmpCommand)
            _command = value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
        Me.Type = ActionType.PowerAmp
    End Sub
    Public Sub New(other As PowerAmpAction)
        MyBase.new(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.PowerAmp
        ' Backing fields are written directly; because the setters only store the value, this
        ' matches going through the properties.
        Me._command = other.Command
        Me._deviceID = other.DeviceID
        Me._sliderValue = other.SliderValue
        Me._onOff = other.OnOff
    End Sub
    Public Overrides Function Duplicate() As BasicAction
        Return New PowerAmpAction(Me)
    End Function
End Class
