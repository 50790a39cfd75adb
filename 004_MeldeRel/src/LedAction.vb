''' <summary>
''' Carries an LED command (cw) for a knob group on a device, along with an LedSet number.
''' KeypadAction.AddLedAction treats DeviceId plus GroupKnobId as the identity of an entry, so two
''' LedActions with the same pair replace each other there.
''' </summary>
Public Class LedAction
    Inherits BasicAction
    Private _groupKnobId As Integer = 1
    ''' <summary>
    ''' Left at the enum's zero value until cw is assigned.
    ''' </summary>
    Private _ledAction As ActionParts.LedsCommand
    Private _ledSet As Integer = 0
    Private _deviceId As Integer = 0
    Public Property GroupKnobId() As Integer
        Get
            Return _groupKnobId
        End Get
        Set(ByVal value As Integer)
            _groupKnobId = value
        End Set
    End Property
    Public Property cw() As ActionParts.LedsCommand
        Get
            Return _ledAction
        End Get
        Set(ByVal value As ActionParts.LedsCommand)
            _ledAction = value
        End Set
    End Property
    Public Property LedSet() As Integer
        Get
            Return _ledSet
        End Get
        Set(ByVal value As Integer)
            _ledSet = value
        End Set
    End Property
    Public Property DeviceId() As Integer
        Get
            Return _deviceId
        End Get
        Set(ByVal value As Integer)
            _deviceId = value
        End Set
    End Property
    Public Sub New()
        MyBase.new()
        Me.Type = ActionType.Leds
    End Sub

    Public Sub New(other As LedAction)
        MyBase.new(other)
        ' Type is set before the null check here, so even a copy made from Nothing is tagged as a
        ' Leds action.
        Me.Type = ActionType.Leds
        If other Is Nothing Then
            Exit Sub
        End If
        Me.GroupKnobId = other.GroupKnobId
        Me.cw = other.cw
        Me.LedSet = other.LedSet
        Me.DeviceId = other.DeviceId
    End Sub

    Public Overrides Function Duplicate() As BasicAction
        Return New LedAction(Me)
    End Function
End Class
