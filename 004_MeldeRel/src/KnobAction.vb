''' <summary>
''' Stores a knob group id (default 1) and its text, with a copy constructor and Duplicate that copy
''' both; neither constructor sets Type, so it keeps whatever BasicAction assigns.
''' </summary>
Public Class KnobAction
    Inherits BasicAction
    Private _groupKnobId As Integer = 1
    Private _groupKnobText As String = String.Empty
    Public Property GroupKnobId() As Integer
        Get
            Return _groupKnobId
        End Get
        Set(ByVal value As Integer)
            _groupKnobId = value
        End Set
    End Property
    Public Property GroupKnobText() As String
        Get
            Return _groupKnobText
        End Get
        Set(ByVal value As String)
            _groupKnobText = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' When other is Nothing only the base copy runs, and the fields keep their defaults.
    ''' </summary>
    Public Sub New(other As KnobAction)
        MyBase.new(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.GroupKnobId = other.GroupKnobId
        Me.GroupKnobText = other.GroupKnobText
    End Sub
    Public Overrides Function Duplicate() As BasicAction
        Return New KnobAction(Me)
    End Function
End Class
