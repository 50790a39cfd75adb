' Sets up and runs the docked editor where a user picks an action type, fills in its settings and
' attaches the action to the active trigger. The load handler fills the combo boxes once from the
' action enums. PopulateActionEditor must be called to supply the master controller, control
' module, trigger, action, toggle and state before the buttons are used. The add, update and clear
' buttons all finish by calling PopulateActionEditor again with a blank action, which resets the
' editor while keeping the chosen action type selected.
Imports System
Imports KMain.KControls
Imports WeifenLuo.WinFormsUI.Docking
Partial Public Class ActionEditor
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Private Sub ActionEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cmbButtonState.Items.Clear()
        Dim btnStateIter As Integer = -1
        ' The loop casts each integer from -1 up to the member count minus 2, so it yields as many
        ' values as the enum has, starting at -1. For example, four members give -1, 0, 1 and 2.
        For iter As Integer = btnStateIter To System.Enum.GetValues(GetType(ActionParts.ButtonState)).Length - 2
            Dim btnStateItem As New ActionParts.ButtonStateItem(CType(iter, ActionParts.ButtonState))
            cmbButtonState.Items.Add(btnStateItem)
        Next

        nudStateAction.InitItems()

        cmbLedsState.Items.Clear()

        Dim ledStatesIter As Integer = -1
        ' Same -1 based range as the button state loop, applied to the LED commands.
        For iter As Integer = ledStatesIter To System.Enum.GetValues(GetType(ActionParts.LedsCommand)).Length - 2
            Dim ledStateItem As New ActionParts.LedsCommandItem(CType(iter, ActionParts.LedsCommand))
            cmbLedsState.Items.Add(ledStateItem)
        Next

        CBPanelLockState.InitItems()

        KComboLabel.InitItems()
        CBPowerAmpCmnds.Items.Clear()

        ' Unlike the loops above, this takes the enum's actual values rather than a computed
        ' integer range.
        For Each thePowerAmpCommands As ActionParts.PowerAmpCommand In System.Enum.GetValues(GetType(ActionParts.PowerAmpCommand))
            Dim thePowerAmpCommandsItem As New ActionParts.PowerAmpCommandItem(thePowerAmpCommands)
            CBPowerAmpCmnds.Items.Add(thePowerAmpCommandsItem)
        Next

        CheckBoxQueryUseParesedRes.Checked = False
        CheckBoxQueryUseParesedRes.Visible = False

    End Sub

    Public Property ActiveAction() As BasicAction
        Get
            Return Me._activeAction
        End Get
        Set(ByVal value As BasicAction)
            Me._activeAction = value
        End Set
    End Property

    Public Property ActiveControlModule() As ControlModule
        Get
            Return Me._activeControlModule
        End Get
        Set(ByVal value As ControlModule)
            Me._activeControlModule = value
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

    Public Sub PopulateActionEditor(ByVal activeMasterController As MasterController, ByVal activeControlModule As ControlModule, ByVal activetrigger As BasicTrigger, ByVal ba As BasicAction, ByVal activeToggle As Integer, ByVal activeState As Integer)

        'trigger check button:
        BtnClearAction.ButtonEnabled = False
        '-----
        _keypadAction = New KeypadAction
        ' New keypad and port actions are built on each call, so nothing left over from a previous
        ' edit carries into them.
        _portAction = New PortAction
        _activeToggle = activeToggle
        _activeState = activeState
        _keypadAction.ToggleNumber = _activeToggle
        _keypadAction.StateNumber = _activeState

        _activeTrigger = activetrigger
        Me._activeControlModule = activeControlModule
        Me._activeMasterController = activeMasterController
        ' A missing action is treated as a blank one, so the Type check further down never sees
        ' Nothing.
        If ba Is Nothing Then ba = New BasicAction
        ' Edits go to the duplicate, while the caller's ba stays as it was; _oldAction keeps ba so
        ' the update button can find it in the trigger's list.
        Me._activeAction = ba.Duplicate

        Me.tabsAction.Visible = False
        lstActionType.Items.Clear()
        txtActionDescription.Clear()

        ' With no trigger the editor stays blank, with tabs hidden, the type list empty and the
        ' clear button disabled.
        If activetrigger Is Nothing Then Return

        'trigger check button:
        BtnClearAction.ButtonEnabled = True
        '-----

        InitScriptAction()
        InitPorts()


        If lstActionType.Items.Count > 0 Then

            ' A blank action opens the first type for new input and hides the update button. An
            ' existing action is loaded into the controls, and update is offered only in that
            ' case.
            If _activeAction.Type = ActionType.None Then
                'no selection
                SelectActionType(ActionParts.ScriptActionType.PortCommand) 'init to the first one
                lstActionType.SelectedIndex = 0
                KButtonUpdate.Visible = False
            Else
                'load the selected action
                _oldAction = ba
                SetActiveAction()
                KButtonUpdate.Visible = True

            End If
        End If


    End Sub
    Private Sub KButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KButtonUpdate.Click
        Dim activeTriggerIndex As Integer = 1
        Dim selectedIndex As Integer = lstActionType.SelectedIndex
        ' This relies on _oldAction still being in the trigger's list. The new action is inserted
        ' at the same index, so the order of the trigger's actions stays the same.
        Dim actionIndex As Integer = ActiveTrigger.GetActionList.IndexOf(_oldAction)
        ActiveTrigger.GetActionList.RemoveAt(actionIndex)
        GenerateAction()
        ActiveTrigger.GetActionList.Insert(actionIndex, ActiveAction)

        ' False marks an in-place replacement; the add button raises the same event with True.
        RaiseEvent actionChanged(ActiveTrigger, False)

        PopulateActionEditor(_activeMasterController, _activeControlModule, _activeTrigger, New BasicAction, _activeToggle, _activeState)
        ' PopulateActionEditor clears the type list, so the previous selection has to be restored
        ' afterwards.
        lstActionType.SelectedIndex = selectedIndex
    End Sub


    Private Sub BtnClearAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearAction.Click
        Dim selectedIndex As Integer = lstActionType.SelectedIndex
        ' Resets to a blank action without changing the trigger's list, then keeps the user on the
        ' same action type.
        PopulateActionEditor(_activeMasterController, _activeControlModule, _activeTrigger, New BasicAction, _activeToggle, _activeState)
        lstActionType.SelectedIndex = selectedIndex
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddContinue.Click

        Dim activeTriggerIndex As Integer = 1
        Dim selectedIndex As Integer = lstActionType.SelectedIndex
        GenerateAction()


        ' AddAction receives the action built by GenerateAction, after which the form is reset for
        ' the next entry.
        ActiveTrigger.AddAction(ActiveAction)
        RaiseEvent actionChanged(ActiveTrigger, True)

        PopulateActionEditor(_activeMasterController, _activeControlModule, _activeTrigger, New BasicAction, _activeToggle, _activeState)
        lstActionType.SelectedIndex = selectedIndex
    End Sub

End Class
