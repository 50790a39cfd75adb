''' <summary>
''' A form that lists the actions of one trigger on a master controller and lets the user add,
''' duplicate, delete and reorder them. The caller sets ActiveTrigger and then calls
''' PopulateActionList or InitActions. These rebuild the list from the trigger, with a fixed "***Add
''' New Action***" entry at index 0. Toggle or state numeric controls then filter the list to one
''' toggle or state. Each selection change updates the buttons and raises actionChanged with the
''' chosen action, or a new BasicAction for the placeholder. Every edit goes to the trigger first
''' and then to the list, so the two stay matched.
''' </summary>
Public Class ActionList
    Private _activeMasterController As MasterController = Nothing
    Private _activeTrigger As BasicTrigger = Nothing
    Private _activeAction As BasicAction = Nothing

    Public Property ActiveToggle() As Integer
        Get
            Return CInt(Me.nudToggleStates.Value)
        End Get
        Set(ByVal value As Integer)
            Me.nudToggleStates.Value = value
        End Set
    End Property

    Public Property ActiveState() As Integer
        Get
            Return CInt(Me.nudStates.Value)
        End Get
        Set(ByVal value As Integer)
            Me.nudStates.Value = value
        End Set
    End Property

    Public Property ActiveAction() As BasicAction
        Get
            Return Me._activeAction
        End Get
        Set(ByVal value As BasicAction)
            Me._activeAction = value
        End Set
    End Property

    Public Property ActiveMasterController() As MasterController
        Get
            Return Me._activeMasterController
        End Get
        Set(ByVal value As MasterController)
            Me._activeMasterController = value
        End Set
    End Property


    Public Property ActiveTrigger() As BasicTrigger
        Get
            Return Me._activeTrigger
        End Get
        Set(ByVal value As BasicTrigger)
            Me._activeTrigger = value
        End Set
    End Property

    Public Event actionChanged(ByVal newAction As BasicAction)

    Public Sub PopulateActionList(ByVal activeMasterController As MasterController)
        Me._activeMasterController = activeMasterController
        InitActions()
    End Sub


    Public Sub InitActionPanel()
        Me.btnDuplicateAction.Enabled = False
        Me.btnDeleteAction.Enabled = False
        Me.btnUpAction.Enabled = False
        Me.btnDownAction.Enabled = False
    End Sub

    'fill the list of actions with all the actions that are available for the selected trigger
    Public Sub InitActions()
        ' The numeric controls are hidden before their values are reset to 1, so the ValueChanged
        ' handlers return early and do not refilter while the list is being rebuilt.
        Me.lstActionsList.Items.Clear()
        Me.lblToggleStates.Visible = False
        Me.nudToggleStates.Visible = False
        Me.nudToggleStates.Value = 1
        Me.lblstates.Visible = False
        Me.nudStates.Visible = False
        Me.nudStates.Value = 1

        If Me.ActiveTrigger IsNot Nothing Then
            Dim isStates As Boolean = False
            Me.Text = "Action List - " + Me.ActiveTrigger.ToString()

            ' Only button triggers use filtering. A toggle trigger with more than one toggle shows
            ' the toggle control. A states trigger shows the state control. All other triggers
            ' filter on ToggleNumber = 1.
            If Me.ActiveTrigger.Type = TriggerType.Button Then
                Dim activeButtonTrigger As ButtonTrigger = CType(Me.ActiveTrigger, ButtonTrigger)
                If activeButtonTrigger.BtnTriggerType = ButtonTriggerType.Toggle And activeButtonTrigger.ToggleTotalNumber > 1 Then
                    Me.nudToggleStates.Maximum = activeButtonTrigger.ToggleTotalNumber
                    Me.lblToggleStates.Visible = True
                    Me.nudToggleStates.Visible = True
                ElseIf activeButtonTrigger.BtnTriggerType = ButtonTriggerType.States Then 'states
                    isStates = True
                    Me.nudStates.Maximum = activeButtonTrigger.StatesTotalNumber
                    Me.lblstates.Visible = True
                    Me.nudStates.Visible = True
                End If
            End If
            Me.lstActionsList.Items.Add("***Add New Action***")
                For Each nextAction As BasicAction In Me.ActiveTrigger.GetActionList
                    ' Not binds tighter than And, and And binds tighter than Or. So this reads as
                    ' (not states and toggle 1) or (states and state 1), which matches the value 1
                    ' that the visible control was just reset to.
                    If Not isStates And nextAction.ToggleNumber = 1 Or (isStates And nextAction.StateNumber = 1) Then ' if is button toggle check that toggle=1 - otherwise this will display all actions - from  all toggles
                        Me.lstActionsList.Items.Add(nextAction)
                    End If
                Next
                ' The list is freshly cleared, so this changes the index from -1 to 0 and raises
                ' SelectedIndexChanged. That reports a new BasicAction through actionChanged.
                Me.lstActionsList.SelectedIndex = 0
        Else
            Me.Text = "Action List"
        End If
        ' This runs last, after the selection handler may have enabled buttons, so the panel
        ' always ends with every edit button disabled.
        InitActionPanel()
    End Sub

    Private Sub nudToggleStates_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudToggleStates.ValueChanged
        If Me.ActiveMasterController Is Nothing Then
            Return
        End If
        If Me.nudToggleStates.Visible = False Then
            Return
        End If
        ' This rebuilds the list for the chosen toggle only, keeping the placeholder at index 0,
        ' the same layout InitActions produces.
        Dim activeToggle As Integer = CInt(Me.nudToggleStates.Value)
        Me.lstActionsList.Items.Clear()
        Me.lstActionsList.Items.Add("***Add New Action***")
        For Each nextAction As BasicAction In Me.ActiveTrigger.GetActionList
            If nextAction.ToggleNumber = activeToggle Then
                Me.lstActionsList.Items.Add(nextAction)
            End If
        Next
        Me.lstActionsList.SelectedIndex = 0
        InitActionPanel()
    End Sub

    Private Sub nudStates_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudStates.ValueChanged
        If Me.ActiveMasterController Is Nothing Then
            Return
        End If
        If Me.nudStates.Visible = False Then
            Return
        End If
        ' This works the same way as the toggle handler but matches StateNumber against the chosen
        ' state.
        Dim activeState As Integer = CInt(Me.nudStates.Value)
        Me.lstActionsList.Items.Clear()
        Me.lstActionsList.Items.Add("***Add New Action***")
        For Each nextAction As BasicAction In Me.ActiveTrigger.GetActionList
            If nextAction.StateNumber = activeState Then
                Me.lstActionsList.Items.Add(nextAction)
            End If
        Next
        Me.lstActionsList.SelectedIndex = 0
        InitActionPanel()
    End Sub


    Private Sub lstActionsList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstActionsList.SelectedIndexChanged
        ' Index 0 is the placeholder and -1 means nothing is selected. Both fall to the Else
        ' branch, which clears the buttons and reports a blank action.
        If Me.lstActionsList.Items.Count > 1 And (Me.lstActionsList.SelectedIndex > 0) Then
            ' Count includes the placeholder. Take a device with an action limit: a count of 4
            ' means 3 actions, so duplicating is allowed and gives 4, while a count of 5 disables
            ' it. Without a limit the cut-off is a count of 9, so at most 8 actions. KScript
            ' devices are never limited here.
            If Me.ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KScript OrElse
                (Not Me.ActiveMasterController.ControlDevice.HasActionLimit And Me.lstActionsList.Items.Count < 9 Or Me.lstActionsList.Items.Count < 5) Then
                ' if doesnt have limit and is smaller than 9 (0-8) - or action of has limit but smaller 5 (actions - 1-4)-  then enable duplicate btn
                Me.btnDuplicateAction.Enabled = True
            Else
                Me.btnDuplicateAction.Enabled = False
            End If
            Me.btnDeleteAction.Enabled = True
            ' Reordering needs at least two real actions. Up is blocked on index 1, the first real
            ' action, and Down on the last index.
            If Me.lstActionsList.Items.Count > 2 Then ' has actions - insert or remove needs to enable UP and down btn
                Me.btnUpAction.Enabled = True
                Me.btnDownAction.Enabled = True
                If Me.lstActionsList.SelectedIndex = 1 Then 'if first action
                    Me.btnUpAction.Enabled = False
                End If
                If Me.lstActionsList.SelectedIndex = Me.lstActionsList.Items.Count - 1 Then 'if last action
                    Me.btnDownAction.Enabled = False
                End If
            Else
                Me.btnUpAction.Enabled = False
                Me.btnDownAction.Enabled = False
            End If

            If Me.lstActionsList.SelectedIndex > 0 Then
                Dim myActiveAction As BasicAction = CType(Me.lstActionsList.SelectedItem, BasicAction)
                'noaction selected don't send any info
                If myActiveAction Is Nothing Then
                    Return
                End If
                Me._activeAction = myActiveAction
            Else
                Me._activeAction = New BasicAction
            End If
        Else
            Me.btnDuplicateAction.Enabled = False
            Me.btnDeleteAction.Enabled = False
            Me.btnUpAction.Enabled = False
            Me.btnDownAction.Enabled = False
            Me._activeAction = New BasicAction
        End If
        ' This fires on every selection change, including ones caused by code, so listeners also
        ' see the blank action when the list is rebuilt.
        RaiseEvent actionChanged(Me.ActiveAction)
    End Sub

    'duplicate selected action and add it into the actions list if the device that is being control doesn't have a limit of actions on each trigger
    Private Sub btnDuplicateAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicateAction.Click
        Dim myActionToDuplicate As BasicAction = CType(Me.lstActionsList.SelectedItem, BasicAction)
        If myActionToDuplicate Is Nothing Then
            Return
        End If
        ' The copy is added to the trigger before the list, so the trigger holds it when the
        ' selection change below reports it.
        Dim myNewAction As BasicAction = myActionToDuplicate.Duplicate()
        Me.ActiveTrigger.AddAction(myNewAction)
        Me.lstActionsList.Items.Add(myNewAction)
        ' Selecting the new item raises SelectedIndexChanged, which updates the buttons and raises
        ' actionChanged for the copy.
        Me.lstActionsList.SelectedItem = myNewAction
    End Sub

    'delete selected action from the actions list
    Private Sub btnDeleteAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAction.Click
        Dim selectedIndex As Integer = Me.lstActionsList.SelectedIndex
        If selectedIndex < 0 Then
            Return
        End If
        Dim selectedAction As BasicAction = CType(Me.lstActionsList.SelectedItem, BasicAction)
        Me.ActiveTrigger.RemoveAction(selectedAction)
        ' Removing the item shifts later entries up by one. The next line keeps the same index, or
        ' the last one if the end was removed. Example: with placeholder plus two actions,
        ' deleting index 2 leaves a count of 2 and selects index 1.
        Me.lstActionsList.Items.Remove(selectedAction)
        If Me.lstActionsList.Items.Count > 0 Then
            Me.lstActionsList.Focus()
            Me.lstActionsList.SelectedIndex = Math.Min(selectedIndex, (Me.lstActionsList.Items.Count - 1))
        End If
    End Sub

    'lower the order of selected action in actions list
    Private Sub btnUpPressAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpAction.Click
        Dim firstAction As BasicAction = CType(Me.lstActionsList.SelectedItem, BasicAction)
        ' The toggle and state are saved here because InitActions below resets both controls to 1.
        Dim toggle As Decimal = Me.nudToggleStates.Value
        Dim state As Decimal = Me.nudStates.Value
        Dim secondAction As BasicAction = CType(Me.lstActionsList.Items((Me.lstActionsList.SelectedIndex - 1)), BasicAction)
        ' The earlier item is passed first, the same as in the Down handler. The list is then
        ' rebuilt from the trigger, so it shows the trigger's new order.
        Me.ActiveTrigger.SwitchActions(secondAction, firstAction)
        InitActions()

        ' If the saved value differs from 1, restoring it raises ValueChanged and refilters to
        ' that toggle or state before firstAction is reselected.
        Me.nudToggleStates.Value = toggle
        Me.nudStates.Value = state
        Me.lstActionsList.SelectedItem = firstAction

        If Me.lstActionsList.SelectedIndex = 0 Then ' if first action "up" is disabled
            Me.btnUpAction.Enabled = False
        End If
    End Sub

    'raise selected action order in actions list
    Private Sub btnDownPressAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownAction.Click
        Dim firstAction As BasicAction = CType(Me.lstActionsList.SelectedItem, BasicAction)
        Dim toggle As Decimal = Me.nudToggleStates.Value
        Dim state As Decimal = Me.nudStates.Value
        ' Down is enabled only when a later item exists, so SelectedIndex + 1 stays inside the
        ' list.
        Dim secondAction As BasicAction = CType(Me.lstActionsList.Items((Me.lstActionsList.SelectedIndex + 1)), BasicAction)
        Me.ActiveTrigger.SwitchActions(firstAction, secondAction)
        InitActions()

        Me.nudToggleStates.Value = toggle
        Me.nudStates.Value = state
        ' Reselecting raises SelectedIndexChanged, which recomputes the buttons before the
        ' last-item check that follows.
        Me.lstActionsList.SelectedItem = firstAction

        If Me.lstActionsList.SelectedIndex = Me.lstActionsList.Items.Count - 1 Then ' if last action "down" is disabled
            Me.btnDownAction.Enabled = False
        End If
    End Sub
End Class
