''' <summary>
''' Names a macro to run as an action group. Duplicate copies it through the copy constructor, which
''' shares the action list with the original. ToString falls back to "Sub Routine - " plus the macro
''' name when Description is empty.
''' </summary>
Public Class ActionGroupTrigger
    Inherits BasicTrigger
    Private _macroName As String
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
		_type = TriggerType.ActionGroup
	End Sub
    ''' <summary>
    ''' The base constructor reads other's fields before the Nothing check, so other must not be
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal other As ActionGroupTrigger)
        MyBase.New(other)
        If other Is Nothing Then
            Return
        End If
        Me.Type = TriggerType.ActionGroup
        Me.MacroName = other.MacroName

    End Sub
    Public Overrides Function Duplicate() As BasicTrigger
        Return New ActionGroupTrigger(Me)
    End Function
	Public Overrides Function ToString() As String
        If [String].IsNullOrEmpty(Description) Then
            Return "Sub Routine - " + Me.MacroName
        Else
            Return Description
        End If
    End Function
End Class
