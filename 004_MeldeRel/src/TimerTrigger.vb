''' <summary>
''' Pairs a macro name with minutes and seconds values, both starting at 5, under the Timer trigger
''' type. Duplicate builds a new TimerTrigger through the copy constructor, which copies these three
''' fields and shares the action list with the original.
''' </summary>
Public Class TimerTrigger
    Inherits BasicTrigger
    Private _macroName As String
    Private _seconds As Integer = 5
    Private _minutes As Integer = 5
    Public Property Seconds() As Integer
        Get
            Return _seconds
        End Get
        Set(ByVal value As Integer)
            _seconds = value
        End Set
    End Property
    Public Property Minutes() As Integer
        Get
            Return _minutes
        End Get
        Set(ByVal value As Integer)
            _minutes = value
        End Set
    End Property
    Public Property MacroName() As String
        Get
            Return _macroName
        End Get
        Set(ByVal value As String)
            _macroName = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        _type = TriggerType.Timer
    End Sub
    ''' <summary>
    ''' The base constructor reads other's fields first, so other must not be Nothing.
    ''' </summary>
    Public Sub New(ByVal other As TimerTrigger)
        MyBase.New(other)
        If other Is Nothing Then
            Return
        End If
        Me.Type = TriggerType.Timer

        Me.MacroName = other.MacroName
        Me.Minutes = other.Minutes
        Me.Seconds = other.Seconds
    End Sub
    Public Overrides Function Duplicate() As BasicTrigger
        Return New TimerTrigger(Me)
    End Function
    Public Overrides Function ToString() As String
        If [String].IsNullOrEmpty(Description) Then
            ' A Nothing MacroName joined with + gives just "Timer - ".
            Return "Timer - " + Me.MacroName
        Else
            Return Description
        End If
    End Function
End Class
