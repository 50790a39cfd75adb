' Groups child actions of one kind under a single keypad action. KeypadType picks the kind (Panel,
' Button, LCD or Leds), and the matching Add...Action method inserts, replaces or removes children
' in Actions. Each add method returns without effect when the keypad type does not match, and
' changing KeypadType empties the list. Together these keep every child the same concrete type
' that the add methods cast to. ToggleNumber and StateNumber are pushed down to the children
' present at the time they are set.
Option Strict On
Option Explicit On
Option Infer Off

Public Class KeypadAction
    Inherits BasicAction
    Private _actions As New List(Of BasicAction)
    Private _keypadType As KeypadActionType = KeypadActionType.None
    Public Property KeypadType() As KeypadActionType
        Get
            Return _keypadType
        End Get
        Set(value As KeypadActionType)
            If _keypadType <> value Then
                'since the type is different, we need to clear the lists
                _actions.Clear()
            End If
            _keypadType = value
            ' _description is a BasicAction field; the enum name plus " Action" gives, for
            ' example, "Panel Action" for KeypadActionType.Panel.
            Me._description = System.Enum.GetName(GetType(KeypadActionType), _keypadType) & " Action"
        End Set
    End Property
    Public ReadOnly Property Actions() As List(Of BasicAction)
        Get
            Return _actions
        End Get
    End Property
    Public Sub New()
        MyBase.New()
        Me.Type = ActionType.Keypad
    End Sub
    Public Sub New(_keypadtype As KeypadActionType)
        MyBase.New()
        Me.Type = ActionType.Keypad
        ' Going through the property also sets _description; because _keypadType starts as None,
        ' passing None leaves the list untouched.
        Me.KeypadType = _keypadtype
    End Sub
    Public Sub New(other As KeypadAction)
        MyBase.New(other)
        If other Is Nothing Then
            Exit Sub
        End If
        Me.Type = ActionType.Keypad
        ' The type is set before the children are copied because a changed type clears the list;
        ' reversing these two lines would drop the copied children whenever the source type is not
        ' None. AddRange copies the references, so both keypad actions hold the same child objects
        ' in separate lists.
        Me.KeypadType = other.KeypadType
        Me._actions.AddRange(other.Actions)
    End Sub
    Public Overrides Function Duplicate() As BasicAction
        Return New KeypadAction(Me)
    End Function

    Public Property ToggleNumber() As Integer
        Get
            Return _toggleNumber
        End Get
        Set(value As Integer)
            ' Children added after this assignment do not receive the value automatically.
            _toggleNumber = value
            'also set the toggle number for the basic actions
            For Each act As BasicAction In _actions
                act.ToggleNumber = value
            Next
        End Set
    End Property
    Public Property StateNumber() As Integer
        Get
            Return _stateNumber
        End Get
        Set(value As Integer)
            ' As with ToggleNumber, only the children in the list right now are updated.
            _stateNumber = value
            'also set the state number for the basic actions
            For Each act As BasicAction In _actions
                act.StateNumber = value
            Next
        End Set
    End Property

    Public Sub AddPanelAction(panel As PanelAction, Optional removeOnly As Boolean = False)
        If Me.KeypadType <> KeypadActionType.Panel Then
            Exit Sub
        End If
        ' The loop does not stop at a match, so index ends at the last matching entry and at most
        ' one entry is removed per call. For panels with DeviceID 1 and 2, adding a new DeviceID 1
        ' panel removes the old one and appends the new one, giving the order 2, 1. With
        ' removeOnly True the match is just deleted; with no match nothing is removed.
        Dim index As Integer = -1
        For i As Integer = 0 To _actions.Count - 1
            If CType(_actions(i), PanelAction).DeviceID = panel.DeviceID Then
                index = i
            End If
        Next
        If index >= 0 Then
            _actions.RemoveAt(index)
        End If
        If Not removeOnly Then
            _actions.Add(panel)
        End If
    End Sub
    Public Sub AddButtonAction(act As ButtonAction, Optional removeOnly As Boolean = False)
        If Me.KeypadType <> KeypadActionType.Button Then
            Exit Sub
        End If
        Dim index As Integer = -1
        For i As Integer = 0 To _actions.Count - 1
            Dim item As ButtonAction = DirectCast(_actions(i), ButtonAction)
            'Same device ID (Panel) with same button ID (index within panel) - delete it
            If item.BtnActionType = act.BtnActionType And item.KeypadButton.DeviceId = act.KeypadButton.DeviceId And item.KeypadButton.Index = act.KeypadButton.Index Then
                index = i
            End If
        Next
        If index >= 0 Then
            _actions.RemoveAt(index)
        End If
        If Not removeOnly Then
            _actions.Add(act)
        End If
    End Sub
    Public Sub AddLCDAction(act As LabelAction, Optional removeOnly As Boolean = False)
        If Me.KeypadType <> KeypadActionType.LCD Then
            Exit Sub
        End If
        Dim index As Integer = -1
        For i As Integer = 0 To _actions.Count - 1
            Dim item As LabelAction = DirectCast(_actions(i), LabelAction)
            If item.GroupLabelLcd.DeviceId = act.GroupLabelLcd.DeviceId And item.GroupLabelLcd.Index = act.GroupLabelLcd.Index Then
                index = i
            End If
        Next
        If index >= 0 Then
            _actions.RemoveAt(index)
        End If
        If Not removeOnly Then
            _actions.Add(act)
        End If
    End Sub
    Public Sub AddLedAction(act As LedAction, Optional removeOnly As Boolean = False)
        If Me.KeypadType <> KeypadActionType.Leds Then
            Exit Sub
        End If
        Dim index As Integer = -1
        For i As Integer = 0 To _actions.Count - 1
            Dim item As LedAction = DirectCast(_actions(i), LedAction)
            If item.DeviceId = act.DeviceId And item.GroupKnobId = act.GroupKnobId Then
                index = i
            End If
        Next
        If index >= 0 Then
            _actions.RemoveAt(index)
        End If
        If Not removeOnly Then
            _actions.Add(act)
        End If
    End Sub
End Class
