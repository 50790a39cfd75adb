''' <summary>
''' Holds a single unsigned delay value for a Delay-type action, with a copy constructor and
''' Duplicate that carry it over.
''' </summary>
Public Class DelayAction
    Inherits BasicAction

    ''' <summary>
    ''' New UInteger() yields 0, so a fresh action has no delay until one is assigned.
    ''' </summary>
    Private _delay As UInteger = New UInteger()

    Public Property Delay() As UInteger
        Get
            Return _delay
        End Get
        Set(ByVal value As UInteger)
            _delay = value
        End Set
    End Property
    Public Sub New()
        MyBase.New()
        Me.Type = ActionType.Delay
    End Sub
    Public Sub New(other As DelayAction)
        MyBase.New(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.Delay
        Me._delay = other.Delay
    End Sub
    Public Overrides Function Duplicate() As BasicAction
        Return New DelayAction(Me)
    End Function

End Class
