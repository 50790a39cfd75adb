''' <summary>
''' Action naming an action group through TriggerName, which starts empty rather than Nothing.
''' </summary>
Public Class ActionGroupAction
    Inherits BasicAction
    Private _triggerName As String = String.Empty
    Public Property TriggerName() As String
        Get
            Return _triggerName
        End Get
        Set(ByVal value As String)
            _triggerName = value
        End Set
    End Property
    Public Sub New()
        MyBase.new()
        Me.Type = ActionType.ActionGroup
    End Sub
    Public Sub New(other As ActionGroupAction)
        MyBase.New(other)
        ' When other is Nothing, the constructor stops after the base call, so this class neither
        ' sets Type nor copies a name, and TriggerName stays empty.
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.ActionGroup
        Me.TriggerName = other.TriggerName
    End Sub
    Public Overrides Function Duplicate() As BasicAction
        ' The copy goes through the copy constructor, which carries over TriggerName and resets
        ' Type to ActionGroup.
        Return New ActionGroupAction(Me)
    End Function
End Class
