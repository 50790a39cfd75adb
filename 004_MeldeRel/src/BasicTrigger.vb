' Holds a trigger's type, description and ordered action list, with methods to add, remove,
' insert, reorder and look up actions. Subclasses set _type in their constructors. Where they
' override Duplicate, they copy their own fields through a copy constructor that chains to the one
' here.
Imports System.Collections.Generic
Imports Telvilor.DriverManager

Public Class BasicTrigger
    Protected _type As TriggerType
    Protected _actionList As New List(Of BasicAction)
    Protected _description As String = String.Empty

    Public Sub New()
        _type = TriggerType.Basic
    End Sub
    ''' <summary>
    ''' Copies the list reference, not the items, so the copy and the original share one action list
    ''' and editing one edits the other.
    ''' </summary>
    Public Sub New(ByVal other As BasicTrigger)
        _type = other.Type
        _actionList = other.ActionList
        _description = other.Description
    End Sub
    Public overridable Function Duplicate() As BasicTrigger
        Return New BasicTrigger(Me)
    End Function
    Public Property Type() As TriggerType
        Get
            Return _type
        End Get
        Set(ByVal value As TriggerType)
            _type = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value
        End Set
    End Property

    <Xml.Serialization.XmlElement("ActionList")> _
    Public Property ActionList() As List(Of BasicAction)
        Get
            Return _actionList
        End Get
        Set(ByVal value As List(Of BasicAction))
            _actionList = value
        End Set
    End Property

    Public Function GetActionList() As List(Of BasicAction)
        Return _actionList
    End Function
    ''' <summary>
    ''' Returns the first Keypad action whose KeypadType matches, or Nothing; the Type check guards
    ''' the DirectCast.
    ''' </summary>
    Public Function GetKeypadAction(ByVal type As KeypadActionType) As KeypadAction
        For Each action As BasicAction In _actionList
            If action.Type = ActionType.Keypad Then
                Dim kAction As KeypadAction = DirectCast(action, KeypadAction)
                If kAction.KeypadType = type Then
                    Return kAction
                End If
            End If
        Next
        Return Nothing
    End Function
    Public Sub AddAction(ByVal action As BasicAction)
        _actionList.Add(action)
    End Sub
    Public Sub RemoveAction(ByVal action As BasicAction)
        _actionList.Remove(action)
    End Sub

    Public Sub InsertAction(ByVal index As Integer, ByVal action As BasicAction)
        _actionList.Insert(index, action)
    End Sub
    Public Sub MoveUpAction(ByVal action As BasicAction)
        Dim index As Integer = _actionList.IndexOf(action)
        ' Stops for a missing action (-1) or one that is already first (0). For example, moving C
        ' in [A,B,C] gives index 2; the remove leaves [A,B] and the insert at 1 gives [A,C,B].
        If index < 1 Then
            Return
        End If

        _actionList.Remove(action)
        _actionList.Insert(index - 1, action)
    End Sub
    Public Sub SwitchActions(ByVal action1 As BasicAction, ByVal action2 As BasicAction)
        Dim index1 As Integer = _actionList.IndexOf(action1)
        Dim index2 As Integer = _actionList.IndexOf(action2)
        ' The arguments are swapped so index1 is never after index2. Removing action2 then leaves
        ' index1 valid, and inserting action2 there pushes action1 one place right. Moving action1
        ' to index2 finishes the swap. For B and D in [A,B,C,D]: [A,B,C], then [A,D,B,C], then
        ' [A,D,C], then [A,D,C,B].
        If index1 > index2 Then
            SwitchActions(action2, action1)
            Return
        End If
        _actionList.Remove(action2)
        _actionList.Insert(index1, action2)

        _actionList.Remove(action1)
        _actionList.Insert(index2, action1)
    End Sub
    Public Sub MoveDownAction(ByVal action As BasicAction)
        Dim index As Integer = _actionList.IndexOf(action)
        ' Leaves the last item in place. This also stops on an empty list, where Count - 1 equals
        ' the -1 that IndexOf returns.
        If index = _actionList.Count - 1 Then
            Return
        End If

        _actionList.Remove(action)
        _actionList.Insert(index + 1, action)
    End Sub

End Class
