' Event handlers for an action-editing dock window that turn the user's picks into a description
' in txtActionDescription and, for several action types, into action objects. Label choices build
' a LabelAction passed to EditLCDAction, while panel-lock and LED choices walk each
' FrontPanelDeviceView in panelDevicesView (Tag holds a ControlModule) and its GuiLed children
' (Tag holds a LedControl), feeding PanelAction or LedAction objects to _keypadAction. The panel
' handlers do nothing while ignorePanels is set. Most handlers end by enabling AddContinue and,
' when it is visible, KButtonUpdate. Every change to txtActionDescription is copied into
' ActiveAction.Description by its TextChanged handler.
Partial Public Class ActionEditor
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Maps the label combo to a label action: index 0 passes Nothing, 1 asks for free text, 2 asks
    ''' for a date/time format, and 3 stores a blank label.
    ''' </summary>
    Private Sub KComboLabel_SelectionChanged(ByVal sender As Object, ByVal itemText As String) Handles KComboLabel.SelectionChanged
        ' While ignorePanels is set, a selection change touches neither the actions nor the
        ' controls.
        If ignorePanels Then Exit Sub
        Select Case KComboLabel.SelectedIndex
            Case 0
                ' Index 0 passes Nothing to EditLCDAction and leaves txtChangeGroupLabel as it is.
                Me.EditLCDAction(Nothing)
            Case 1
                Dim tmpText As String = txtChangeGroupLabel.Text
                ' The "No Change" placeholder is not offered as the starting text, so the input
                ' box opens empty rather than showing the placeholder.
                If tmpText.Equals("No Change") Then tmpText = String.Empty
                Dim CResult As DialogResult = KMain.InputBoxDialog.ShowDialog("Enter Label Text:", tmpText, 1, True, 40)
                ' On Cancel neither the action nor the label box changes.
                If CResult = DialogResult.OK Then
                    Dim newAction As New LabelAction()
                    newAction.LblActionType = LabelAction.LabelActionType.Text
                    newAction.GroupLabelText = tmpText
                    Me.EditLCDAction(newAction)
                    ' The box shows the GroupLabelText of the action that EditLCDAction received.
                    Me.txtChangeGroupLabel.Text = newAction.GroupLabelText
                End If
            Case 2 ' Send input time
                Dim CTimeDialog As New LCDDateDialog()
                CTimeDialog.Location = Cursor.Position
                ' The previous choice is parsed back from the label text. That text was written by
                ' DateFormatToString on an earlier pick, so reopening the dialog starts from that
                ' pick.
                CTimeDialog.DateFormat = LCDDateDialog.StringToDateFormat(Me.txtChangeGroupLabel.Text)
                Dim CResult As DialogResult = CTimeDialog.ShowDialog(Me)
                If CResult = DialogResult.OK Then
                    Dim newAction As New LabelAction()
                    newAction.LblActionType = LabelAction.LabelActionType.DateTime
                    newAction.DateTimeSettings = CTimeDialog.DateFormat
                    ' GroupLabelText holds the format in the string form that StringToDateFormat
                    ' parses when the dialog is opened again.
                    newAction.GroupLabelText = LCDDateDialog.DateFormatToString(CTimeDialog.DateFormat)
                    Me.EditLCDAction(newAction)
                    Me.txtChangeGroupLabel.Text = newAction.GroupLabelText
                End If
            Case 3
                ' A blank label empties both the text box and the action's GroupLabelText.
                Me.txtChangeGroupLabel.Text = String.Empty
                Dim newAction As New LabelAction()
                newAction.LblActionType = LabelAction.LabelActionType.Blank
                newAction.GroupLabelText = String.Empty
                Me.EditLCDAction(newAction)
        End Select
    End Sub

    ''' <summary>
    ''' For each active FrontPanelDeviceView, sets the bottom-left icon to the chosen lock state and
    ''' records one PanelAction keyed by that view's ControlModule ID. Inactive views are skipped.
    ''' </summary>
    Private Sub CBPanelLockState_SelectionChanged(ByVal sender As Object, ByVal itemText As String) Handles CBPanelLockState.SelectionChanged
        If ignorePanels Then Exit Sub
        For Each aControl As Control In panelDevicesView.Controls
            If TypeOf aControl Is FrontPanelDeviceView Then
                Dim newFrontPanelView As FrontPanelDeviceView = DirectCast(aControl, FrontPanelDeviceView)
                If newFrontPanelView.IsActive Then
                    Dim bIsNoChange As Boolean = False
                    ' Index 0 is the No Change choice. It shows no icon, and the stored action is
                    ' removed.
                    If CBPanelLockState.SelectedIndex = 0 Then
                        newFrontPanelView.BottomLeftIcon = Nothing
                        bIsNoChange = True
                    Else
                        ' Icons are picked by combo index directly, so ImageListPanel must hold an
                        ' image at every combo index from 1 up.
                        newFrontPanelView.BottomLeftIcon = ImageListPanel.Images(CBPanelLockState.SelectedIndex)
                    End If

                    Dim newPanelAction As New PanelAction()
                    ' DirectCast throws InvalidCastException if the Tag is not a ControlModule. A
                    ' Tag of Nothing passes the cast and then fails on .ID.
                    Dim newControlModule As ControlModule = DirectCast(newFrontPanelView.Tag, ControlModule)
                    newPanelAction.DeviceID = newControlModule.ID

                    ' PanelLock is true unless SelectedIndex is 1. Index 1 gives 0, so unlocked;
                    ' index 2 gives 1, so locked. Index 0 also yields true but only removes
                    ' the stored action.
                    newPanelAction.PanelLock = ((CBPanelLockState.SelectedIndex - 1) <> 0)
                    _keypadAction.AddPanelAction(newPanelAction, bIsNoChange)
                End If
            End If
        Next
        ' The description and buttons are set even when no panel view is active.
        txtActionDescription.Text = "Panels Action"
        AddContinue.ButtonEnabled = True
        If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub

    ''' <summary>
    ''' Applies the chosen LED state to every active GuiLed on every device view. Within a group
    ''' only the LedControl with Index 1 gets the icon and carries the LedAction, and its siblings
    ''' only lose their highlight. The combo's item text then decides whether the five level pickers
    ''' are usable.
    ''' </summary>
    Private Sub cmbLedsState_SelectionChanged(ByVal sender As Object, ByVal itemText As String) Handles cmbLedsState.SelectionChanged
        If ignorePanels Then Exit Sub
        For Each aControl As Control In panelDevicesView.Controls
            If TypeOf aControl Is FrontPanelDeviceView Then
                Dim newFrontPanelView As FrontPanelDeviceView = DirectCast(aControl, FrontPanelDeviceView)
                Dim newControlModule As ControlModule = DirectCast(newFrontPanelView.Tag, ControlModule)
                For Each curCtrl As Control In aControl.Controls
                    If TypeOf curCtrl Is GuiLed Then
                        Dim newGuiLed As GuiLed = DirectCast(curCtrl, GuiLed)
                        Dim curLedControl As LedControl = DirectCast(newGuiLed.Tag, LedControl)
                        If newGuiLed.IsActive Then
                            Dim bIsNoChange As Boolean = False
                            ' Only index 0 is the No Change case; it is passed through to
                            ' AddLedAction.
                            If cmbLedsState.SelectedIndex = 0 Then
                                bIsNoChange = True
                            End If
                            ' SelectedIndex 0 and SelectedIndex 3 (3 - 1 = 2) clear the icon.
                            ' SelectedIndex 3 adds no LedAction; SelectedIndex 0 (No Change)
                            ' removes the stored one, once per ParentID.
                            If cmbLedsState.SelectedIndex = 0 Or cmbLedsState.SelectedIndex - 1 = 2 Then
                                curLedControl.GuiControl.BottomLeftIcon = Nothing
                                ' Both index 0 and index 3 clear the icon, but only No Change on
                                ' the Index 1 LED posts a LedAction. That action has no cw set and
                                ' tells AddLedAction to drop the stored one.
                                If bIsNoChange AndAlso curLedControl.Index = 1 Then
                                    Dim ledAct As New LedAction()
                                    ledAct.DeviceId = newControlModule.ID
                                    ledAct.GroupKnobId = curLedControl.ParentID
                                    _keypadAction.AddLedAction(ledAct, bIsNoChange)
                                End If
                            Else
                                If curLedControl.Index = 1 Then
                                    ' Unlike the command value below, the image index is not
                                    ' shifted, so ImageListLeds is aligned with the combo items,
                                    ' No Change included.
                                    curLedControl.GuiControl.BottomLeftIcon = ImageListLeds.Images(cmbLedsState.SelectedIndex)
                                    curLedControl.GuiControl.IsHighlighted = False
                                    Dim ledAct As New LedAction()
                                    ' The combo list is offset by one from LedsCommand because
                                    ' item 0 is the No Change entry. For example, SelectedIndex 2 is
                                    ' cast to LedsCommand value 1.
                                    ledAct.cw = CType(cmbLedsState.SelectedIndex - 1, ActionParts.LedsCommand)
                                    ledAct.DeviceId = newControlModule.ID
                                    ledAct.GroupKnobId = curLedControl.ParentID
                                    _keypadAction.AddLedAction(ledAct, bIsNoChange)
                                Else
                                    ' LEDs other than Index 1 in an active group get no icon or
                                    ' action; their highlight is cleared so an earlier level pick
                                    ' no longer shows.
                                    curLedControl.GuiControl.IsHighlighted = False
                                End If
                            End If
                        End If
                    End If
                Next curCtrl
            End If
        Next aControl
        ' Any item whose text contains "Custom" enables the five level pickers GuiLed1 to GuiLed5.
        ' Any other item disables them and clears their active and highlighted flags, so a level
        ' picked earlier is not left showing.
        If itemText.Contains("Custom") Then
            GuiLed1.Enabled = True
            GuiLed2.Enabled = True
            GuiLed3.Enabled = True
            GuiLed4.Enabled = True
            GuiLed5.Enabled = True
        Else
            GuiLed1.Enabled = False
            GuiLed2.Enabled = False
            GuiLed3.Enabled = False
            GuiLed4.Enabled = False
            GuiLed5.Enabled = False
            GuiLed1.IsActive = False
            GuiLed2.IsActive = False
            GuiLed3.IsActive = False
            GuiLed4.IsActive = False
            GuiLed5.IsActive = False

            GuiLed1.IsHighlighted = False
            GuiLed2.IsHighlighted = False
            GuiLed3.IsHighlighted = False
            GuiLed4.IsHighlighted = False
            GuiLed5.IsHighlighted = False
        End If
        txtActionDescription.Text = "Leds Action"
        AddContinue.ButtonEnabled = True
        If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub

    ''' <summary>
    ''' Clicking level picker n highlights pickers 1 to n. Then, on each active device LED, LEDs
    ''' with Index up to n are highlighted and the LED with Index n records a Value LedAction with
    ''' LedSet n. For example, clicking GuiLed3 lights pickers 1 to 3, lights device LEDs 1 to 3 but
    ''' not 4 or 5, and adds one action per group with LedSet 3 and that LED's ParentID.
    ''' </summary>
    Private Sub GuiLeds_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GuiLed1.Click, GuiLed5.Click, GuiLed4.Click, GuiLed3.Click, GuiLed2.Click
        ' Pickers are disabled unless the LED combo shows a "Custom" item, so clicks on them are
        ' ignored then.
        If Not DirectCast(sender, GuiLed).Enabled Then Exit Sub
        'First determine how many LEDs were active
        GuiLed1.IsHighlighted = False
        GuiLed2.IsHighlighted = False
        GuiLed3.IsHighlighted = False
        GuiLed4.IsHighlighted = False
        GuiLed5.IsHighlighted = False
        Dim clickedLed As GuiLed = DirectCast(sender, GuiLed)
        ' The level comes from the control's Name. A picker whose Name matches none of the five
        ' cases leaves clickedLedNum at -1.
        Dim clickedLedNum As Integer = -1
        Select Case clickedLed.Name
            Case "GuiLed1"
                GuiLed1.IsHighlighted = True
                clickedLedNum = 1
            Case "GuiLed2"
                GuiLed1.IsHighlighted = True
                GuiLed2.IsHighlighted = True
                clickedLedNum = 2
            Case "GuiLed3"
                GuiLed1.IsHighlighted = True
                GuiLed2.IsHighlighted = True
                GuiLed3.IsHighlighted = True
                clickedLedNum = 3
            Case "GuiLed4"
                GuiLed1.IsHighlighted = True
                GuiLed2.IsHighlighted = True
                GuiLed3.IsHighlighted = True
                GuiLed4.IsHighlighted = True
                clickedLedNum = 4
            Case "GuiLed5"
                GuiLed1.IsHighlighted = True
                GuiLed2.IsHighlighted = True
                GuiLed3.IsHighlighted = True
                GuiLed4.IsHighlighted = True
                GuiLed5.IsHighlighted = True
                clickedLedNum = 5
        End Select

        For Each aControl As Control In panelDevicesView.Controls
            If TypeOf aControl Is FrontPanelDeviceView Then
                Dim newFrontPanelView As FrontPanelDeviceView = DirectCast(aControl, FrontPanelDeviceView)
                Dim newControlModule As ControlModule = DirectCast(newFrontPanelView.Tag, ControlModule)
                For Each curCtrl As Control In aControl.Controls
                    If TypeOf curCtrl Is GuiLed Then
                        Dim newGuiLed As GuiLed = DirectCast(curCtrl, GuiLed)
                        Dim curLedControl As LedControl = DirectCast(newGuiLed.Tag, LedControl)
                        If newGuiLed.IsActive Then
                            ' Highlighting follows the level bar: each LED at or below the clicked
                            ' level is lit and each LED above it is dimmed.
                            If curLedControl.Index <= clickedLedNum Then
                                curLedControl.GuiControl.IsHighlighted = True
                            Else
                                curLedControl.GuiControl.IsHighlighted = False
                            End If
                            ' One LedAction per group is added, on the LED whose Index equals the
                            ' level, with isNoChange False so it is stored rather than removed.
                            If curLedControl.Index = clickedLedNum Then
                                'Here we have the desired Led
                                Dim ledAct As New LedAction()
                                ledAct.cw = ActionParts.LedsCommand.Value
                                ledAct.LedSet = clickedLedNum
                                ledAct.DeviceId = newControlModule.ID
                                ledAct.GroupKnobId = curLedControl.ParentID
                                _keypadAction.AddLedAction(ledAct, False)
                            End If
                        End If
                    End If
                Next curCtrl
            End If
        Next aControl
        txtActionDescription.Text = "Leds Action"
        AddContinue.ButtonEnabled = True
        If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub

    Private Sub panelLockPanel_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles panelLockPanel.EnabledChanged
        ' Mirrors the panel's Enabled state onto the lock-state combo's own IsEnabled flag.
        If panelLockPanel.Enabled Then
            CBPanelLockState.IsEnabled = True
        Else
            CBPanelLockState.IsEnabled = False
        End If
    End Sub

    Private Sub panelLeds_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles panelLeds.EnabledChanged
        ' Mirrors the LED panel's Enabled state onto the LED-state combo's IsEnabled flag.
        If panelLeds.Enabled Then
            cmbLedsState.IsEnabled = True
        Else
            cmbLedsState.IsEnabled = False
        End If
    End Sub

    Private Sub pnlButtonStatus_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles pnlButtonStatus.EnabledChanged
        If pnlButtonStatus.Enabled Then
            ' The button-state combo is only enabled for KScript controllers. The state action
            ' combo is enabled for every protocol. Under Mono a closing dialog re-enables the main
            ' window, and so this panel, before any project is open.
            If Me.ActiveMasterController IsNot Nothing AndAlso Me.ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KScript Then
                cmbButtonState.IsEnabled = True
            End If
            nudStateAction.IsEnabled = True
        Else
            ' Disabling the panel turns off both combos whatever the protocol.
            cmbButtonState.IsEnabled = False
            nudStateAction.IsEnabled = False
        End If
    End Sub

    Private Sub panelSetLabel_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles panelSetLabel.EnabledChanged
        ' Mirrors the label panel's Enabled state onto the label combo's IsEnabled flag.
        If panelSetLabel.Enabled Then
            KComboLabel.IsEnabled = True
        Else
            KComboLabel.IsEnabled = False
        End If
    End Sub


    ''' <summary>
    ''' First hides every sub-control and disables both buttons, then shows only what the chosen
    ''' power-amp command needs. Mute shows the volume-action combo and is ready only once that
    ''' combo has text. VolumeSet shows the dB trackbar reset to 0. Every other command is ready at
    ''' once. A SelectedIndex of -1 changes nothing.
    ''' </summary>
    Private Sub CBPowerAmpCmnds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBPowerAmpCmnds.SelectedIndexChanged
        If Me.CBPowerAmpCmnds.SelectedIndex <> -1 Then
            Dim CItem As ActionParts.PowerAmpCommandItem = DirectCast(Me.CBPowerAmpCmnds.SelectedItem, ActionParts.PowerAmpCommandItem)
            Me.CBVolumeAction.Visible = False
            Me.VolumeMuteLabel.Visible = False
            Me.trbDbValue.Visible = False
            Me.AddContinue.ButtonEnabled = False
            If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = False
            Me.lblDbValue.Visible = False
            If CItem.Item = ActionParts.PowerAmpCommand.Mute Then
                Me.CBVolumeAction.Visible = True
                Me.VolumeMuteLabel.Visible = True
                If Me.CBVolumeAction.Text.Length > 0 Then
                    ' The Mute description has no controller prefix, for example "Mute - On" when
                    ' the two combos show "Mute" and "On".
                    Me.txtActionDescription.Text = Me.CBPowerAmpCmnds.Text & " - " & Me.CBVolumeAction.Text
                    Me.AddContinue.ButtonEnabled = True
                    If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
                Else
                    Me.txtActionDescription.Clear()
                End If
            Else
                If CItem.Item = ActionParts.PowerAmpCommand.VolumeSet Then
                    Me.trbDbValue.Visible = True
                    Me.lblDbValue.Visible = True
                    Me.trbDbValue.Value = 0
                    ' The label is written here as well as in ValueChanged because setting Value
                    ' to 0 raises no event when the trackbar is already at 0.
                    Me.lblDbValue.Text = "Value = " + Me.trbDbValue.Value.ToString + " dB"
                End If
                ' Prefixes the controller ID and model. With ID 2, model "M1" and command text
                ' "Power On", the result is "[2-M1] Power On".
                Me.txtActionDescription.Text = "[" & _activeMasterController.ID & "-" & _activeMasterController.ControlDevice.Model & "] " & Me.CBPowerAmpCmnds.Text
                Me.AddContinue.ButtonEnabled = True
                If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Wired to MouseUp despite its name. Giving the trackbar focus after a mouse release lets the
    ''' arrow keys adjust it afterwards.
    ''' </summary>
    Private Sub trbDbValue_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trbDbValue.MouseUp
        Me.trbDbValue.Focus()
    End Sub

    Private Sub trbDbValue_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trbDbValue.ValueChanged
        ' Runs for every change, whether it comes from the mouse, the keyboard or the reset in the
        ' command handler.
        Me.lblDbValue.Text = "Value = " + Me.trbDbValue.Value.ToString + " dB"
    End Sub

    Private Sub CBVolumeAction_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBVolumeAction.SelectedIndexChanged
        ' Gives the same "command - volume action" form that the Mute branch above writes once a
        ' volume action exists.
        Me.txtActionDescription.Text = Me.CBPowerAmpCmnds.Text & " - " & Me.CBVolumeAction.Text
        Me.AddContinue.ButtonEnabled = True
        If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
    End Sub

    Private Sub CBSwitcherCmnds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBSwitcherCmds.SelectedIndexChanged
        ' Uses the same "[ID-Model]" prefix as the power-amp commands, followed by "Switch to" and
        ' the chosen input.
        Me.txtActionDescription.Text = "[" & _activeMasterController.ID & "-" & _activeMasterController.ControlDevice.Model & "] " & "Switch to " & Me.CBSwitcherCmds.Text
        Me.AddContinue.ButtonEnabled = True
        If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
    End Sub

    Private Sub cbTimerTrigger_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTimerTrigger.SelectedIndexChanged
        ' Changing the trigger only refreshes the description, and only once a state is chosen.
        ' The buttons are enabled by the state handler, which in turn needs a trigger.
        If Me.cbTimerState.Text.Length > 0 Then
            Me.txtActionDescription.Text = cbTimerTrigger.Text + " - " + cbTimerState.Text
        End If
    End Sub

    Private Sub cbTimerState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTimerState.SelectedIndexChanged
        ' No state description is written until a trigger is selected.
        If cbTimerTrigger.SelectedIndex < 0 Then Exit Sub
        Me.txtActionDescription.Text = cbTimerTrigger.Text + " - " + cbTimerState.Text
        Me.AddContinue.ButtonEnabled = True
        If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
    End Sub
    Private Sub ComboBoxQueryTriggers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewQueryTriggers.SelectedIndexChanged
        ' Needs both a state and a selected list item. Only the first selected item is used in the
        ' description.
        If Me.cbQueryState.Text.Length > 0 AndAlso ListViewQueryTriggers.SelectedItems.Count > 0 Then
            Me.txtActionDescription.Text = ListViewQueryTriggers.SelectedItems(0).Text + " - " + cbQueryState.Text
            Me.AddContinue.ButtonEnabled = True
            If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
        End If
    End Sub

    Private Sub cbQueryState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbQueryState.SelectedIndexChanged
        ' Nothing happens until a query trigger is selected in the list view.
        If Me.ListViewQueryTriggers.SelectedIndices.Count <= 0 Then Exit Sub
        Me.txtActionDescription.Text = Me.ListViewQueryTriggers.SelectedItems(0).Text + " - " + Me.cbQueryState.Text
        Me.AddContinue.ButtonEnabled = True
        If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
    End Sub

    ''' <summary>
    ''' Typed digits may not reach Value until the NumericUpDown commits them, so a keystroke alone
    ''' enables the buttons.
    ''' </summary>
    Private Sub nudWaitDuration_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles nudWaitDuration.KeyUp
        Me.AddContinue.ButtonEnabled = True
        If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
    End Sub

    Private Sub nudWaitDuration_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudWaitDuration.ValueChanged
        ' A zero delay disables both buttons but leaves the previous description in place. A value
        ' of 5 gives "Delay in Seconds - 5".
        If Me.nudWaitDuration.Value = 0 Then
            Me.AddContinue.ButtonEnabled = False
            If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = False
        Else
            Me.txtActionDescription.Text = "Delay in Seconds - " & Me.nudWaitDuration.Value
            Me.AddContinue.ButtonEnabled = True
            If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Signature for handlers that take a BasicTrigger and a flag telling whether it is new.
    ''' </summary>
    Public Delegate Sub ActionChangedEventHandler(ByVal newTigger As BasicTrigger, ByVal isNew As Boolean)

    Private Sub txtActionDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtActionDescription.TextChanged
        If (Me.ActiveAction Is Nothing) Then Exit Sub
        ' Each handler that writes the description therefore updates the active action as well,
        ' with surrounding spaces trimmed. With no active action the text stays only in the box.
        Me.ActiveAction.Description = Trim(Me.txtActionDescription.Text)
    End Sub

    Private Sub ComboBoxActionGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxActionGroups.SelectedIndexChanged
        If Me.ComboBoxActionGroups.SelectedIndex >= 0 Then
            ' A group shown as "Startup" gives "Run - Startup". Clearing the selection to -1
            ' leaves the old description.
            Me.txtActionDescription.Text = "Run - " & Me.ComboBoxActionGroups.Text
            Me.AddContinue.ButtonEnabled = True
            If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
        End If
    End Sub
    ''' <summary>
    ''' Resets the site-control message tab to no port, query or status, with an empty message. If a
    ''' port was selected, clearing it raises the port handler, which empties the query list.
    ''' </summary>
    Private Sub InitSiteCtrlMsgTab()
        Me.ComboBoxSiteCtrlPort.SelectedIndex = -1
        Me.ComboBoxSiteCtrlQueries.SelectedIndex = -1
        Me.ComboBoxSiteCtrlStatus.SelectedIndex = -1
        Me.TextBoxSiteCtrlMsg.Text = String.Empty
        Me.ComboBoxSiteCtrlQueries.Enabled = False
    End Sub
    Private Sub ComboBoxSiteCtrlPort_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxSiteCtrlPort.SelectedIndexChanged
        ' The query list is rebuilt on every port change, and stays empty and disabled when no
        ' port is selected.
        Me.ComboBoxSiteCtrlQueries.Items.Clear()
        Me.ComboBoxSiteCtrlQueries.Enabled = False
        If Me.ComboBoxSiteCtrlPort.SelectedIndex <> -1 Then
            Dim actualPort As GeneralPort = ComboBoxSiteCtrlPort.SelectedItem
            Dim drNode As DriverManager.DriverTreeNode = actualPort.DriverTreeNode
            ' Queries are listed only when the port's driver revision exists and has at least one
            ' query; otherwise the query combo stays disabled.
            If drNode.GetRevision IsNot Nothing AndAlso
                    drNode.GetRevision.Queries IsNot Nothing AndAlso
                    drNode.GetRevision.Queries.Count > 0 Then
                For Each lcCommand As DriverManager.Query In drNode.GetRevision.Queries
                    Me.ComboBoxSiteCtrlQueries.Items.Add(lcCommand.QueryName)
                Next
                Me.ComboBoxSiteCtrlQueries.Enabled = True
            End If
            ' Throughout this tab, KButtonUpdate is enabled only once a status is chosen and only
            ' while the button is visible. AddContinue is enabled only by the status handler.
            If Me.ComboBoxSiteCtrlStatus.SelectedIndex >= 0 And Me.KButtonUpdate.Visible Then
                Me.KButtonUpdate.ButtonEnabled = True
            End If
        End If
    End Sub

    Private Sub ComboBoxSiteCtrlStatus_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxSiteCtrlStatus.SelectedIndexChanged
        If Me.ComboBoxSiteCtrlStatus.SelectedIndex >= 0 Then
            ' The status picks the description, for example "Site Control Message - Online" for a
            ' status shown as "Online".
            Me.txtActionDescription.Text = "Site Control Message - " & Me.ComboBoxSiteCtrlStatus.Text
            Me.AddContinue.ButtonEnabled = True
            If Me.KButtonUpdate.Visible Then Me.KButtonUpdate.ButtonEnabled = True
        End If
    End Sub

    Private Sub BtnClearPort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnClearPort.Click
        ' Clearing the port raises its handler, which empties and disables the query list.
        Me.ComboBoxSiteCtrlPort.SelectedIndex = -1
        If Me.ComboBoxSiteCtrlStatus.SelectedIndex >= 0 And Me.KButtonUpdate.Visible Then
            Me.KButtonUpdate.ButtonEnabled = True
        End If
    End Sub


    Private Sub BtnClearQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnClearQuery.Click
        ' Clearing the query raises its handler, which hides the parsed-result checkbox.
        Me.ComboBoxSiteCtrlQueries.SelectedIndex = -1
        If Me.ComboBoxSiteCtrlStatus.SelectedIndex >= 0 And Me.KButtonUpdate.Visible Then
            Me.KButtonUpdate.ButtonEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the "use parsed result" checkbox applies to the chosen query. Names
    ''' containing "lamphour" in any case force it on; for example "GetLampHours" lowercases to
    ''' "getlamphours". Other queries are found by name in the port's driver revision, and the
    ''' checkbox is hidden when that query's AnswerFormat is None.
    ''' </summary>
    Private Sub ComboBoxSiteCtrlQueries_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxSiteCtrlQueries.SelectedIndexChanged
        If ComboBoxSiteCtrlQueries.SelectedIndex >= 0 Then
            CheckBoxQueryUseParesedRes.Checked = False
            CheckBoxQueryUseParesedRes.Visible = True
            If ComboBoxSiteCtrlQueries.SelectedItem.ToString.ToLower.Contains("lamphour") Then
                CheckBoxQueryUseParesedRes.Checked = True
            Else
                CheckBoxQueryUseParesedRes.Checked = False
                Dim actualPort As GeneralPort = ComboBoxSiteCtrlPort.SelectedItem
                Dim drNode As DriverManager.DriverTreeNode = actualPort.DriverTreeNode
                If drNode.GetRevision IsNot Nothing AndAlso
                    drNode.GetRevision.Queries IsNot Nothing AndAlso
                    drNode.GetRevision.Queries.Count > 0 Then
                    ' Items were filled from QueryName, so the lookup matches on the displayed
                    ' text. If two queries share a name, the first one wins.
                    Dim q As DriverManager.Query = drNode.GetRevision.Queries.FirstOrDefault(Function(x) x.QueryName = ComboBoxSiteCtrlQueries.SelectedItem.ToString)
                    If q IsNot Nothing Then
                        If q.QueryFormat.AnswerFormat = DriverManager.AnswerFormat.None Then
                            ' Query does not return a value
                            ' hide the checkbox
                            CheckBoxQueryUseParesedRes.Visible = False
                        Else
                            CheckBoxQueryUseParesedRes.Visible = True
                        End If
                    End If
                End If
            End If
        Else
            ' With no query selected the checkbox is hidden, though its Checked value is left as
            ' it was.
            CheckBoxQueryUseParesedRes.Visible = False
        End If
        If Me.ComboBoxSiteCtrlStatus.SelectedIndex >= 0 And Me.KButtonUpdate.Visible Then
            Me.KButtonUpdate.ButtonEnabled = True
        End If
    End Sub

    Private Sub CheckBoxQueryUseParesedRes_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxQueryUseParesedRes.CheckedChanged
        ' Using the parsed result replaces free text, so the message is cleared and locked.
        ' Unchecking only unlocks the box and does not restore the old text.
        If CheckBoxQueryUseParesedRes.Checked Then
            TextBoxSiteCtrlMsg.Text = String.Empty
            TextBoxSiteCtrlMsg.Enabled = False
        Else
            TextBoxSiteCtrlMsg.Enabled = True
        End If
        If Me.ComboBoxSiteCtrlStatus.SelectedIndex >= 0 And Me.KButtonUpdate.Visible Then
            Me.KButtonUpdate.ButtonEnabled = True
        End If
    End Sub

    Private Sub TextBoxSiteCtrlMsg_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBoxSiteCtrlMsg.TextChanged
        If Me.ComboBoxSiteCtrlStatus.SelectedIndex >= 0 And Me.KButtonUpdate.Visible Then
            Me.KButtonUpdate.ButtonEnabled = True
        End If
        ' AvoidQuotes may rewrite the text, which raises this handler once more. On that pass no
        ' quote is left, so it returns.
        AvoidQuotes()
    End Sub
    ''' <summary>
    ''' Rejects double quotes in the site-control message. The box flashes LightCoral for about 200
    ''' ms with a system beep, then every quote is removed. For example, typing say "hi" leaves say
    ''' hi.
    ''' </summary>
    Private Sub AvoidQuotes()
        If Not String.IsNullOrEmpty(TextBoxSiteCtrlMsg.Text) AndAlso
            TextBoxSiteCtrlMsg.Text.Contains("""") Then
            Dim origColor As Color = TextBoxSiteCtrlMsg.BackColor
            TextBoxSiteCtrlMsg.BackColor = Color.LightCoral
            System.Media.SystemSounds.Beep.Play()
            ' Pumps pending messages so the red background is painted before Sleep blocks the UI
            ' thread.
            Application.DoEvents()
            Threading.Thread.Sleep(200)
            TextBoxSiteCtrlMsg.BackColor = origColor
            TextBoxSiteCtrlMsg.Text = TextBoxSiteCtrlMsg.Text.Replace("""", "")
            If TextBoxSiteCtrlMsg.Text.Length > 0 Then
                ' Assigning Text resets the caret, so the selection is moved to the end of the
                ' text to let typing carry on where it stopped.
                TextBoxSiteCtrlMsg.Select(TextBoxSiteCtrlMsg.Text.Length, 1)
            End If
        End If
    End Sub

End Class
