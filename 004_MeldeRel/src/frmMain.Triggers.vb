' Edits the active master's triggers and builds actions and settings from frmMain's controls.
' Every trigger change except a delete ends in ShowTrigger, which rebuilds the list and reselects
' the trigger. That reselection runs LBConfiguredTriggers_SelectedIndexChanged, which sets
' _activeTrigger, the button states and the in-place editors, then calls ShowTriggerActions. The
' buttons act on _activeTrigger and rely on that handler having run for the current selection. The
' action choices fill _activeAction or _portAction, write a description and enable AddContinue.
' The web inputs write straight into ActiveMasterController.DeviceWebSettings, with defaults for
' empty text.
Imports System.IO

''' <summary>
''' The handlers of frmMain's own controls: the trigger list and its buttons, the action creator's
''' choices, the web settings and the general settings' inputs. They work as the Triggers,
''' ActionList, ActionEditor, WebForm and DeviceSettings panels do, on frmMain's own controls and
''' active items.
''' </summary>
Partial Public Class frmMain

#Region "Triggers"

    ''' <summary>
    ''' Triggers that hold actions are drawn in bold, empty ones regular, as in the Triggers panel.
    ''' </summary>
    Private Sub LBConfiguredTriggers_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles LBConfiguredTriggers.DrawItem
        ' The index is -1 when there is no item to draw.
        If e.Index < 0 Then Return
        Dim item As Object = LBConfiguredTriggers.Items(e.Index)
        Dim style As FontStyle = FontStyle.Regular
        ' Only BasicTrigger items are weighed; any other item is drawn regular with its ToString
        ' text.
        If TypeOf item Is BasicTrigger AndAlso CType(item, BasicTrigger).GetActionList.Count > 0 Then style = FontStyle.Bold
        e.DrawBackground()
        ' The bold or regular font is made for each item and disposed, with the brush, when the
        ' drawing ends.
        Using itemFont As New Font(e.Font, style), textBrush As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(item.ToString, itemFont, textBrush, e.Bounds.X, e.Bounds.Y)
        End Using
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Makes the selected trigger the active one, sets which trigger buttons apply to it, shows its
    ''' time-out, timer or toggle picker, and lists its actions.
    ''' </summary>
    Private Sub LBConfiguredTriggers_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LBConfiguredTriggers.SelectedIndexChanged
        ' TryCast leaves Nothing when no trigger is selected, so selected is False and every
        ' trigger button below turns off.
        _activeTrigger = TryCast(LBConfiguredTriggers.SelectedItem, BasicTrigger)
        Dim trigger As BasicTrigger = _activeTrigger
        Dim index As Integer = LBConfiguredTriggers.SelectedIndex
        Dim selected As Boolean = trigger IsNot Nothing
        Dim hasActions As Boolean = selected AndAlso trigger.GetActionList.Count > 0

        ' AllOn and AllOff schedules, Startup and Inactivity triggers cannot be deleted; only the kinds
        ' BtnEditTrigger_Click has a dialog for are edited.
        Dim isFixed As Boolean = TypeOf trigger Is ScheduleTrigger AndAlso CType(trigger, ScheduleTrigger).ScheduleType <> ScheduleTriggerType.Basic
        BtnDeleteTrigger.Enabled = selected AndAlso Not isFixed AndAlso trigger.Type <> TriggerType.Startup AndAlso trigger.Type <> TriggerType.Inactivity
        BtnEditTrigger.Enabled = selected AndAlso {TriggerType.MonitorEvents, TriggerType.Inactivity, TriggerType.Schedule, TriggerType.Timer, TriggerType.ADIO}.Contains(trigger.Type)
        BtnSetSchedule.Enabled = selected AndAlso trigger.Type = TriggerType.Schedule
        BtnClearTrigger.Enabled = hasActions
        BtnCopyTrigger.Enabled = hasActions
        ' Paste needs a selection and a copy made earlier, which may come from another trigger.
        BtnPasteTrigger.Enabled = selected AndAlso CopiedActionList IsNot Nothing
        ' With three triggers and index 2 selected, Up is on and Down is off, since 2 is not below
        ' 3 - 1.
        BtnUpTrigger.Enabled = selected AndAlso index > 0
        BtnDownTrigger.Enabled = selected AndAlso index < LBConfiguredTriggers.Items.Count - 1

        ' The inactivity time-out and a timer's time are edited in place.
        InactivityPanel.Visible = TypeOf trigger Is InactivityTrigger
        ' Writing the value raises nudInactivityTimeoutMinutes_ValueChanged, which stores the same
        ' value back into the trigger.
        If InactivityPanel.Visible Then nudInactivityTimeoutMinutes.Value = CType(trigger, InactivityTrigger).TimeOut
        pnlTimer.Visible = TypeOf trigger Is TimerTrigger
        If pnlTimer.Visible Then
            nudTimerMinutes.Value = CType(trigger, TimerTrigger).Minutes
            nudTimerSeconds.Value = CType(trigger, TimerTrigger).Seconds
        End If

        ' The picker is hidden before its reset, so its handler does not list the actions twice.
        lblToggleStates.Visible = False
        nudToggleStates.Visible = False
        nudToggleStates.Value = 1
        If TypeOf trigger Is ButtonTrigger Then
            Dim buttonTrigger As ButtonTrigger = CType(trigger, ButtonTrigger)
            ' The picker appears only for toggle buttons with more than one state; with
            ' ToggleTotalNumber 4 it runs from 1 to 4. Every other trigger shows toggle 1.
            If buttonTrigger.BtnTriggerType = ButtonTriggerType.Toggle And buttonTrigger.ToggleTotalNumber > 1 Then
                nudToggleStates.Maximum = buttonTrigger.ToggleTotalNumber
                lblToggleStates.Visible = True
                nudToggleStates.Visible = True
            End If
        End If

        tbTrigger.Text = If(selected, trigger.ToString, String.Empty)
        ShowTriggerActions()
    End Sub

    ''' <summary>
    ''' Lists the active trigger's actions of the toggle shown (toggle 1 without a picker) under the
    ''' "Add New Action" entry, which is selected.
    ''' </summary>
    Private Sub ShowTriggerActions()
        lstActionsList.Items.Clear()
        If _activeTrigger Is Nothing Then Return
        ' The picker's value is used even while hidden; the selection handler has reset it to 1 by
        ' then.
        Dim activeToggle As Integer = CInt(nudToggleStates.Value)
        ' The entry stays at index 0, so the listed actions start at index 1.
        lstActionsList.Items.Add("***Add New Action***")
        For Each nextAction As BasicAction In _activeTrigger.GetActionList
            If nextAction.ToggleNumber = activeToggle Then lstActionsList.Items.Add(nextAction)
        Next
        ' Selecting index 0 after each listing means no selection is left pointing at an action
        ' from an earlier listing.
        lstActionsList.SelectedIndex = 0
    End Sub

    Private Sub nudToggleStates_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudToggleStates.ValueChanged
        If nudToggleStates.Visible = False Then Return
        ShowTriggerActions()
    End Sub

    Private Sub nudInactivityTimeoutMinutes_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudInactivityTimeoutMinutes.ValueChanged
        ' The type check makes this do nothing when no trigger, or a trigger of another kind, is
        ' active.
        If TypeOf _activeTrigger Is InactivityTrigger Then CType(_activeTrigger, InactivityTrigger).TimeOut = CInt(nudInactivityTimeoutMinutes.Value)
    End Sub

    Private Sub nudTimerMinutes_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudTimerMinutes.ValueChanged
        ' Minutes and seconds are stored separately, each as its own control changes.
        If TypeOf _activeTrigger Is TimerTrigger Then CType(_activeTrigger, TimerTrigger).Minutes = CInt(nudTimerMinutes.Value)
    End Sub

    Private Sub nudTimerSeconds_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudTimerSeconds.ValueChanged
        If TypeOf _activeTrigger Is TimerTrigger Then CType(_activeTrigger, TimerTrigger).Seconds = CInt(nudTimerSeconds.Value)
    End Sub

    ''' <summary>
    ''' Lists the triggers again and selects this one.
    ''' </summary>
    Private Sub ShowTrigger(ByVal trigger As BasicTrigger)
        InitConfiguredTriggers()
        ' Setting SelectedItem raises LBConfiguredTriggers_SelectedIndexChanged, which sets
        ' _activeTrigger and refreshes the buttons and the action list.
        LBConfiguredTriggers.SelectedItem = trigger
    End Sub

    Private Sub AddTrigger(ByVal trigger As BasicTrigger)
        ' Appended to the master's trigger list before it is shown, so the rebuilt list contains
        ' it.
        ActiveMasterController.Triggers.Add(trigger)
        ShowTrigger(trigger)
    End Sub

    Private Sub BtnCreateTrigger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCreateTrigger.Click
        Dim triggerName As String = String.Empty

        If KMain.InputBoxDialog.ShowDialog("Enter Custom Trigger Name", triggerName, 1, True, 30) = DialogResult.Cancel Then Return
        ' Cancel and an empty name both leave the triggers unchanged.
        If String.IsNullOrEmpty(triggerName) Then Return

        Dim chosenTrigger As New ScheduleTrigger
        chosenTrigger.Description = triggerName
        ' The macro name is taken from the master's trigger list rather than typed.
        chosenTrigger.MacroName = ActiveMasterController.Triggers.GetAvailableScheduleTriggerName()
        AddTrigger(chosenTrigger)

        ' The new trigger is added and selected whatever the scheduling dialog returns.
        BtnSetSchedule_Click(Nothing, Nothing)
    End Sub

    Private Sub BtnSetSchedule_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSetSchedule.Click
        Dim Dialog As New Scheduling
        ' The Scheduling dialog gets the master and the active trigger. Its result is not checked;
        ' whatever it does, it does to the trigger in place.
        Dialog.ShowDialog(ActiveMasterController, _activeTrigger)
    End Sub

    Private Sub BtnMonitorEvent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMonitorEvent.Click
        Dim Dialog As New MonitorEvents

        Dialog.ActiveMasterController = ActiveMasterController
        If Dialog.ShowDialog = DialogResult.OK Then
            ' A second trigger for the same port action is refused, and nothing is added.
            If ActiveMasterController.Triggers.HasMonitorEventTriggerByPortAction(Dialog.PortAction) Then
                KMain.ErrorDialog.ShowDialog(Me, "Trigger already exists!", True)
                Return
            End If

            Dim chosenTrigger As New MonitorEventsTrigger
            chosenTrigger.PortAction = Dialog.PortAction
            chosenTrigger.Description = Dialog.Description
            AddTrigger(chosenTrigger)
        End If
    End Sub

    Private Sub BtnTimer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnTimer.Click
        Dim Dialog As New TimerProperties

        If Dialog.ShowDialog = DialogResult.OK Then
            Dim trgr As New TimerTrigger
            ' Stored with the "Timer - " prefix, which BtnEditTrigger_Click strips for its dialog
            ' and puts back.
            trgr.Description = "Timer - " & Dialog.TriggerName
            trgr.Minutes = Dialog.Minutes
            trgr.Seconds = Dialog.Seconds
            trgr.MacroName = ActiveMasterController.Triggers.GetAvailableTimerTriggerName()
            AddTrigger(trgr)
        End If
    End Sub

    Private Sub BtnADIOTrigger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnADIOTrigger.Click
        Dim Dialog As New ADIOTriggerPropertiesDialog

        Dialog.mastercontroller = ActiveMasterController
        If Dialog.ShowDialog() <> DialogResult.OK Then Return

        Dim trgr As ADIOTrigger = Nothing
        ' Only a digital port can reuse a trigger, looked up by address and mode; an analog port
        ' always gets a new trigger.
        If Dialog.adioport.Properties.Isdigital Then
            trgr = ActiveMasterController.Triggers.GetADIOTrigger(Dialog.adioport.PortAddress, Dialog.adiomode)
        End If

        If trgr Is Nothing Then
            trgr = New ADIOTrigger
            trgr.AdioMode = Dialog.adiomode
            trgr.Port = Dialog.adioport
            ' A new trigger joins the list before its limits and time are set; they are set on the
            ' same object below.
            ActiveMasterController.Triggers.Add(trgr)
        ElseIf KMain.MessageDialog.ShowDialog(Me, "Warning", "You are about to overwrite the existing trigger of this kind, continue?", 1, True) <> DialogResult.OK Then
            Return
        End If
        ' Both paths end here: the dialog's limits and time overwrite the trigger's, whether it is
        ' new or reused.
        trgr.LowerThreshold = Dialog.minvalue
        trgr.UpperThreshold = Dialog.maxvalue
        trgr.Minutes = Dialog.minutes
        trgr.Seconds = Dialog.seconds
        ShowTrigger(trgr)
    End Sub

    ''' <summary>
    ''' Opens the dialog of the selected trigger's kind; an inactivity time-out and a timer's time
    ''' are also edited in place.
    ''' </summary>
    Private Sub BtnEditTrigger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEditTrigger.Click
        Dim trigger As BasicTrigger = _activeTrigger
        Select Case trigger.Type
            Case TriggerType.MonitorEvents
                Dim existingTrigger As MonitorEventsTrigger = trigger
                Dim Dialog As New MonitorEvents
                Dialog.ActiveMasterController = ActiveMasterController
                ' The dialog edits a Duplicate, so Cancel leaves the trigger's own port action
                ' untouched.
                Dialog.PortAction = existingTrigger.PortAction.Duplicate
                ' An unchanged port action returns here, before the duplicate check, which would
                ' otherwise find this trigger itself.
                If Dialog.ShowDialog <> DialogResult.OK OrElse existingTrigger.PortAction.Equals(Dialog.PortAction) Then Return
                If ActiveMasterController.Triggers.HasMonitorEventTriggerByPortAction(Dialog.PortAction) Then
                    KMain.ErrorDialog.ShowDialog(Me, "Trigger already exists!", True)
                    Return
                End If
                existingTrigger.PortAction = Dialog.PortAction
                existingTrigger.Description = Dialog.Description
            Case TriggerType.Inactivity
                Dim Dialog As New DeviceInactivity
                Dialog.Inactivity = CType(trigger, InactivityTrigger).TimeOut
                If Dialog.ShowDialog() <> DialogResult.OK Then Return
                CType(trigger, InactivityTrigger).TimeOut = Dialog.Inactivity
            Case TriggerType.Schedule
                ' The schedule is edited by the Scheduling dialog on the active trigger.
                BtnSetSchedule_Click(Nothing, Nothing)
            Case TriggerType.Timer
                Dim existingTrigger As TimerTrigger = trigger
                Dim Dialog As New TimerProperties
                Dialog.Minutes = existingTrigger.Minutes
                Dialog.Seconds = existingTrigger.Seconds
                ' The prefix is stripped for the dialog and put back on save, so "Timer - Lobby"
                ' is shown as "Lobby".
                Dialog.TriggerName = existingTrigger.Description.Replace("Timer - ", "")
                If Dialog.ShowDialog <> DialogResult.OK Then Return
                existingTrigger.Minutes = Dialog.Minutes
                existingTrigger.Seconds = Dialog.Seconds
                existingTrigger.Description = "Timer - " & Dialog.TriggerName
            Case TriggerType.ADIO
                Dim existingTrigger As ADIOTrigger = trigger
                Dim Dialog As New ADIOTriggerPropertiesDialog
                Dialog.mastercontroller = ActiveMasterController
                Dialog.adioport = existingTrigger.Port
                Dialog.adiomode = existingTrigger.AdioMode
                Dialog.minutes = existingTrigger.Minutes
                Dialog.seconds = existingTrigger.Seconds
                Dialog.minvalue = existingTrigger.LowerThreshold
                Dialog.maxvalue = existingTrigger.UpperThreshold
                ' Fields are written back only on OK; a cancel returns before ShowTrigger, like
                ' every other cancelled dialog above.
                If Dialog.ShowDialog() <> DialogResult.OK Then Return
                existingTrigger.AdioMode = Dialog.adiomode
                existingTrigger.Port = Dialog.adioport
                existingTrigger.LowerThreshold = Dialog.minvalue
                existingTrigger.UpperThreshold = Dialog.maxvalue
                existingTrigger.Minutes = Dialog.minutes
                existingTrigger.Seconds = Dialog.seconds
        End Select
        ' Rebuilds and reselects so the list, the bold state and the in-place editors show the
        ' edited values.
        ShowTrigger(trigger)
    End Sub

    Private Sub BtnDeleteTrigger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDeleteTrigger.Click
        If KMain.MessageDialog.ShowDialog(Me, "Are you sure you want to delete this Trigger and all its actions?", True) = DialogResult.Cancel Then Return
        ActiveMasterController.Triggers.Remove(_activeTrigger)
        ' The list is rebuilt without reselecting, since the removed trigger is no longer in it.
        InitConfiguredTriggers()
    End Sub

    Private Sub BtnClearTrigger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClearTrigger.Click
        If KMain.MessageDialog.ShowDialog(Me, "Are you sure you want to clear this Trigger's actions?", True) = DialogResult.Cancel Then Return
        Dim trigger As BasicTrigger = _activeTrigger
        ' Only the actions go; the trigger stays in the list and is reselected.
        trigger.ActionList.Clear()
        ShowTrigger(trigger)
    End Sub

    ''' <summary>
    ''' The copy holds the same action objects as the trigger; each copy replaces the previous one.
    ''' </summary>
    Private Sub BtnCopyTrigger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCopyTrigger.Click
        CopiedActionList = New List(Of BasicAction)(_activeTrigger.GetActionList())
        BtnPasteTrigger.Enabled = True
    End Sub

    Private Sub BtnPasteTrigger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPasteTrigger.Click
        If KMain.MessageDialog.ShowDialog(Me, "This will add all copied actions to the selected Trigger's actions, continue?", True) = DialogResult.Cancel Then Return
        Dim trigger As BasicTrigger = _activeTrigger
        For Each action As BasicAction In CopiedActionList
            ' Each copied action is added through AddAction, so the source and this trigger now
            ' share the same action objects, and pasting twice adds them twice.
            trigger.AddAction(action)
        Next
        ShowTrigger(trigger)
    End Sub

    ''' <summary>
    ''' Up and Down both pass the later trigger of the pair first, as TriggerList.Switch needs.
    ''' </summary>
    Private Sub BtnUpTrigger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnUpTrigger.Click
        Dim trigger As BasicTrigger = _activeTrigger
        ' With index 2 selected, Up calls Switch(item 2, item 1), and Down calls Switch(item 3,
        ' item 2).
        ActiveMasterController.Triggers.Switch(trigger, LBConfiguredTriggers.Items(LBConfiguredTriggers.SelectedIndex - 1))
        ShowTrigger(trigger)
    End Sub

    Private Sub BtnDownTrigger_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnDownTrigger.Click
        Dim trigger As BasicTrigger = _activeTrigger
        ActiveMasterController.Triggers.Switch(LBConfiguredTriggers.Items(LBConfiguredTriggers.SelectedIndex + 1), trigger)
        ShowTrigger(trigger)
    End Sub

#End Region

#Region "Actions"

    Private Sub BtnClearAction_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClearAction.Click
        ' Replaces the action with an empty BasicAction and keeps AddContinue off until a new
        ' choice is made.
        _activeAction = New BasicAction
        txtActionDescription.Clear()
        AddContinue.Enabled = False
    End Sub

    ''' <summary>
    ''' Once a keypad and a state are chosen, the action locks (item 0) or unlocks that keypad.
    ''' </summary>
    Private Sub CBPanelLockState_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBPanelLockState.SelectedIndexChanged, CBPanelLockDevice.SelectedIndexChanged
        Dim device As ControlModule = TryCast(CBPanelLockDevice.SelectedItem, ControlModule)
        ' Either combo can change first, and nothing is built until both hold a choice.
        If device Is Nothing Or CBPanelLockState.SelectedIndex < 0 Then Exit Sub
        Dim panelAction As New PanelAction()
        panelAction.DeviceID = device.ID
        panelAction.PanelLock = CBPanelLockState.SelectedIndex = 0
        Dim keypadAction As New KeypadAction(KeypadActionType.Panel)
        ' The keypad action carries one panel action for the chosen keypad's ID.
        keypadAction.AddPanelAction(panelAction)
        _activeAction = keypadAction
        txtActionDescription.Text = "Panels Action - " & CBPanelLockDevice.Text & " " & CBPanelLockState.Text
        AddContinue.Enabled = True
    End Sub

    ''' <summary>
    ''' The LEDs to light can only be set for the "Custom" entry.
    ''' </summary>
    Private Sub cmbLedsState_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbLedsState.SelectedIndexChanged
        nudLedsToLight.Enabled = cmbLedsState.Text.Contains("Custom")
        txtActionDescription.Text = "Leds Action"
        ' Any LED state choice is enough to enable adding.
        AddContinue.Enabled = True
    End Sub

    ''' <summary>
    ''' The volume controls are hidden first; each command then shows only what it needs.
    ''' </summary>
    Private Sub CBPowerAmpCmnds_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CBPowerAmpCmnds.SelectedIndexChanged
        If CBPowerAmpCmnds.SelectedIndex = -1 Then Exit Sub
        Dim CItem As ActionParts.PowerAmpCommandItem = DirectCast(CBPowerAmpCmnds.SelectedItem, ActionParts.PowerAmpCommandItem)
        CBVolumeAction.Visible = False
        VolumeMuteLabel.Visible = False
        trbDbValue.Visible = False
        lblDbValue.Visible = False
        AddContinue.Enabled = False
        If CItem.Item = ActionParts.PowerAmpCommand.Mute Then
            CBVolumeAction.Visible = True
            VolumeMuteLabel.Visible = True
            ' A mute command is complete only once a mute action is chosen; until then the
            ' description is cleared and adding stays off.
            If CBVolumeAction.Text.Length > 0 Then
                txtActionDescription.Text = CBPowerAmpCmnds.Text & " - " & CBVolumeAction.Text
                AddContinue.Enabled = True
            Else
                txtActionDescription.Clear()
            End If
        Else
            If CItem.Item = ActionParts.PowerAmpCommand.VolumeSet Then
                trbDbValue.Visible = True
                lblDbValue.Visible = True
                ' Each VolumeSet choice starts the slider at 0 dB, and trbDbValue_ValueChanged
                ' keeps the label in step afterwards.
                trbDbValue.Value = 0
                lblDbValue.Text = "Value = " + trbDbValue.Value.ToString + " dB"
            End If
            ' Master ID 1 with model "X" gives "[1-X] " followed by the command text.
            txtActionDescription.Text = "[" & _activeMasterController.ID & "-" & _activeMasterController.ControlDevice.Model & "] " & CBPowerAmpCmnds.Text
            AddContinue.Enabled = True
        End If
    End Sub

    Private Sub trbDbValue_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles trbDbValue.ValueChanged
        lblDbValue.Text = "Value = " + trbDbValue.Value.ToString + " dB"
    End Sub

    Private Sub cbTimerTrigger_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbTimerTrigger.SelectedIndexChanged
        ' Changing the timer only refreshes the description, and only once a state has been
        ' chosen.
        If cbTimerState.Text.Length > 0 Then
            txtActionDescription.Text = cbTimerTrigger.Text + " - " + cbTimerState.Text
        End If
    End Sub

    Private Sub cbTimerState_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbTimerState.SelectedIndexChanged
        ' Add is enabled only from the state combo, and only when a timer is already selected.
        If cbTimerTrigger.SelectedIndex < 0 Then Exit Sub
        txtActionDescription.Text = cbTimerTrigger.Text + " - " + cbTimerState.Text
        AddContinue.Enabled = True
    End Sub

    ''' <summary>
    ''' Up and Down choose a table by name, Set a table command. It runs for both the unchecked and
    ''' the checked radio on each switch.
    ''' </summary>
    Private Sub rbTableUp_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbTableDown.CheckedChanged, rbTableSet.CheckedChanged, rbTableUp.CheckedChanged
        ' Up and Down show the table names, and Set shows the table commands.
        cbTableNames.Visible = rbTableUp.Checked Or rbTableDown.Checked
        cmbTableCmds.Visible = Not cbTableNames.Visible
        ' Rerun so the description follows a switch between Up and Down for a name already chosen.
        If cbTableNames.Visible And cbTableNames.SelectedIndex > -1 Then cbTableNames_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub cbTableNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbTableNames.SelectedIndexChanged
        If cbTableNames.SelectedIndex = -1 Then Exit Sub
        Dim port As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)
        ' Created on first use and then kept across the table choices.
        If _portAction Is Nothing Then _portAction = New PortAction
        ' Cloned so the action holds its own address rather than the port's.
        _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)
        ' Only one of the command lists may hold a selection.
        cmbSerialDriversCommand.SelectedIndex = -1
        ' Clearing the other combos raises their handlers, which exit at once on index -1.
        cmbTableCmds.SelectedIndex = -1
        ' IIf gives " - Table Down: " whenever Up is not checked, producing "<port> - Table Down:
        ' <name>".
        txtActionDescription.Text = cmbSerialPort.Text + IIf(rbTableUp.Checked, " - Table Up: ", " - Table Down: ") + cbTableNames.Text
        AddContinue.Enabled = True
    End Sub

    Private Sub cmbTableCmds_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTableCmds.SelectedIndexChanged
        If cmbTableCmds.SelectedIndex = -1 Then Exit Sub
        Dim comm As DriverManager.Command = CType(cmbTableCmds.SelectedItem, DriverManager.Command)
        Dim port As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)
        If _portAction Is Nothing Then _portAction = New PortAction
        _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)
        ' The command's name, group, action, bytes and table fields are copied into the action.
        _portAction.DriversCommandName = comm.Description
        _portAction.DriversCommandGroup = comm.CommandGroup
        _portAction.DriversCommandAction = comm.DriverCommand
        _portAction.DriversCommandBytes = comm.Bytes
        _portAction.CommandTableLevel = comm.CommandTableLevel
        _portAction.CommandTableName = comm.CommandTable
        ' The index is the position among the listed commands of the same table.
        _portAction.CommandTableIndex = cmbTableCmds.Items.Cast(Of DriverManager.Command)().Where(Function(c) c.CommandTable.Equals(comm.CommandTable)).ToList().FindIndex(Function(c) c.Description = comm.Description)
        cmbSerialDriversCommand.SelectedIndex = -1
        cbTableNames.SelectedIndex = -1
        txtActionDescription.Text = cmbSerialPort.Text + " - " + cmbTableCmds.Text
        AddContinue.Enabled = True
    End Sub

#End Region

#Region "Web settings"

    ''' <summary>
    ''' An empty path or "N/A" falls back to the default logo.
    ''' </summary>
    Private Sub txtLogoPath_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtLogoPath.TextChanged
        If ActiveMasterController Is Nothing Then Exit Sub
        ' Writing the default into the box raises this handler again, which then stores the
        ' default path as the logo.
        If txtLogoPath.Text <> "" And txtLogoPath.Text <> "N/A" Then
            ActiveMasterController.DeviceWebSettings.LogoFileName = txtLogoPath.Text
        Else
            txtLogoPath.Text = GLTelvilorFilesFolder & "TelvilorLogo.png"
        End If
    End Sub

    Private Sub txtLogoURL_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtLogoURL.TextChanged
        If ActiveMasterController Is Nothing Then Exit Sub
        ' An empty box stores a default address in place of the text.
        ActiveMasterController.DeviceWebSettings.LogoURL = If(txtLogoURL.Text = "", "http://www.av-devices.example", txtLogoURL.Text)
    End Sub

    Private Sub txtRoomName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtRoomName.TextChanged
        If ActiveMasterController Is Nothing Then Exit Sub
        ' An empty box stores "Room 1".
        ActiveMasterController.DeviceWebSettings.RoomName = If(txtRoomName.Text = "", "Room 1", txtRoomName.Text)
    End Sub

    Private Sub cmbxWeekStart_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbxWeekStart.SelectedIndexChanged
        If ActiveMasterController Is Nothing Then Exit Sub
        ' Stored as the text shown in the combo.
        ActiveMasterController.DeviceWebSettings.WeekStart = cmbxWeekStart.Text
    End Sub

    ''' <summary>
    ''' An entry that names one of Globals.Language sets the pages' language.
    ''' </summary>
    Private Sub cmbxLang_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbxLang.SelectedIndexChanged
        Dim language As Globals.Language
        ' Text that names no Globals.Language member leaves the language as it was.
        If ActiveMasterController Is Nothing OrElse Not [Enum].TryParse(cmbxLang.Text, language) Then Exit Sub
        ActiveMasterController.DeviceWebSettings.Language = language
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        If ActiveMasterController Is Nothing Then Exit Sub
        OpenFileDialog1.Filter = "Image Files|*.jpg;*.jpeg;*.png"
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        With New FileInfo(OpenFileDialog1.FileName)
            ' The limit is 500 × 1024 = 512,000 bytes, so a file of 512,001 bytes is refused.
            If .Length > 500 * 1024 Then
                KMain.ErrorDialog.ShowDialog("Logo file is too big (up to 500k)!", True)
                Exit Sub
            End If
            ' The extension is compared in lower case, so ".PNG" passes.
            If .Extension.ToLower() <> ".jpg" And .Extension.ToLower() <> ".jpeg" And .Extension.ToLower() <> ".png" Then
                KMain.ErrorDialog.ShowDialog("Logo file must be .jpg or .png only", True)
                Exit Sub
            End If
        End With
        ' Setting the box raises txtLogoPath_TextChanged, which stores the lowercased path in the
        ' web settings.
        txtLogoPath.Text = OpenFileDialog1.FileName.ToLower()
    End Sub

#End Region

#Region "General settings"

    ''' <summary>
    ''' With DHCP on, the device takes its addresses from the network, so they are not edited.
    ''' </summary>
    Private Sub chkDhcpEnabeld_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDhcpEnabeld.CheckedChanged
        ipboxIP.Enabled = Not chkDhcpEnabeld.Checked
        ipboxGateway.Enabled = Not chkDhcpEnabeld.Checked
        ipboxMask.Enabled = Not chkDhcpEnabeld.Checked
    End Sub

    ''' <summary>
    ''' The passwords are edited only while secure mode is ON (item 0).
    ''' </summary>
    Private Sub cmbxSecureMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbxSecureMode.SelectedIndexChanged
        ' Index 0 of the secure mode combo is ON; any other choice disables both password boxes.
        txtUserPass.Enabled = cmbxSecureMode.SelectedIndex = 0
        txtAdminPass.Enabled = cmbxSecureMode.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Only the keys '1' to '6' and backspace get through.
    ''' </summary>
    Private Sub txtPINCode_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPINCode.KeyPress
        ' ChrW(8) is backspace. Keys such as '0', '7' or a letter get Handled set to True and are
        ' dropped.
        e.Handled = Not ((e.KeyChar >= "1"c And e.KeyChar <= "6"c) Or e.KeyChar = ChrW(8))
    End Sub

#End Region

End Class
