''' <summary>
''' Holds a trigger name and an on/off flag for a Timer action, with a copy constructor and
''' Duplicate that copy both onto a new instance tagged as Timer.
''' </summary>
Public Class TimerAction
    Inherits BasicAction

    Private _timerOn As Boolean = False
    Private _triggerName As String = String.Empty
    Public Property TriggerName() As String
        Get
            Return _triggerName
        End Get
        Set(ByVal value As String)
            _triggerName = value
        End Set
    End Property
    Public Property TimerOn() As Boolean
        Get
            Return _timerOn
        End Get
        Set(value As Boolean)
            _timerOn = value
        End Set
    End Property
    Public Sub New()
        MyBase.new()
        Me.Type = ActionType.Timer
    End Sub
    Public Sub New(other As TimerAction)
        MyBase.New(other)
        ' On Nothing only the base copy runs; TriggerName then stays empty and TimerOn stays
        ' False.
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.Timer
        Me.TimerOn = other.TimerOn
        Me.TriggerName = other.TriggerName
    End Sub
    Public Overrides Function Duplicate() As BasicAction
        Return New TimerAction(Me)
    End Function
End Class
