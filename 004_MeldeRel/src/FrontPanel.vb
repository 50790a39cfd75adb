' Shows one control module's front panel of keypad buttons, volume knobs and group label LCDs, and
' turns clicks on them into triggers kept in the active master controller's trigger list.
' PopulateFrontPanel stores the controller and module, clears the wall panel, has the module draw
' its controls with the three mouse handlers wired in, then refreshes titles and colours; a resize
' redraws the same way. Button and knob handlers look up or create a trigger, then raise
' triggersChanged with it. ActiveKeypadButton and ActiveVolumeKnob exclude each other: setting one
' to a value clears the other. The handlers dereference ActiveMasterController, so
' PopulateFrontPanel must have supplied one first.
Imports MeldeRel.DeviceXml

Public Class FrontPanel

    Private _activeControlModule As ControlModule = Nothing
    Private _activeKeypadButton As KeypadButton = Nothing
    Private _activeVolumeKnob As VolumeKnob = Nothing
    Private _activeGroupLabelLcd As GroupLabelLcd = Nothing
    ''' <summary>
    ''' Defaults to on, and is forwarded to the module only when the property is set;
    ''' PopulateFrontPanel does not reapply it to a newly shown module.
    ''' </summary>
    Private _showNumbering As Boolean = True
    Private _activeMasterController As MasterController = Nothing

    Public Property ActiveMasterController() As MasterController
        Get
            Return _activeMasterController
        End Get
        Set(ByVal value As MasterController)
            _activeMasterController = value
        End Set
    End Property
    Public Property ActiveKeypadButton() As KeypadButton
        Get
            Return _activeKeypadButton
        End Get
        Set(ByVal value As KeypadButton)
            ' Clearing the knob calls the ActiveVolumeKnob setter with Nothing, which takes its
            ' empty branch, so the two setters never recurse into each other.
            _activeKeypadButton = value
            If _activeKeypadButton Is Nothing Then
            Else
                ActiveVolumeKnob = Nothing
            End If
        End Set
    End Property

    Public Property ActiveVolumeKnob() As VolumeKnob
        Get
            Return _activeVolumeKnob
        End Get
        Set(ByVal value As VolumeKnob)
            _activeVolumeKnob = value
            If _activeVolumeKnob Is Nothing Then
            Else
                ActiveKeypadButton = Nothing
            End If
        End Set
    End Property

    Public Property ShowNumbering() As Boolean
        Get
            Return _showNumbering
        End Get
        Set(ByVal value As Boolean)
            _showNumbering = value
            ' With no module shown the value is only stored.
            If ActiveControlModule IsNot Nothing Then
                ActiveControlModule.ShowNumbering(_showNumbering)
            End If
        End Set
    End Property

    Public Property ActiveControlModule() As ControlModule
        Get
            Return _activeControlModule
        End Get
        Set(ByVal value As ControlModule)
            ' Storing a module here does not redraw anything; PopulateFrontPanel does the drawing.
            _activeControlModule = value
        End Set
    End Property

    ''' <summary>
    ''' Raised with each trigger that a click creates, edits, renames or selects, so listeners can
    ''' show it.
    ''' </summary>
    Public Event triggersChanged(ByVal newTigger As BasicTrigger)

    Public Sub PopulateFrontPanel(ByVal activeMasterController As MasterController, ByVal activeControlModule As ControlModule)
        _activeMasterController = activeMasterController
        _activeControlModule = activeControlModule
        ' The title and wall are reset first, so a null module or one without a visible front
        ' panel leaves an empty wall and the plain title.
        Me.Text = "Device View"
        Me.pnlFrontPanelWall.Controls.Clear()
        If Not activeControlModule Is Nothing Then
            If activeControlModule.ControlDevice.HasVisibleFrontPanel Then
                ' The module draws itself onto the wall with this background colour; the three
                ' handlers receive clicks on buttons, knobs and labels, each control carrying its
                ' model object in Tag.
                activeControlModule.Display(Me.pnlFrontPanelWall, Color.FromArgb(48, 48, 32), New MouseEventHandler(AddressOf HandleButtonClick), _
                                            New MouseEventHandler(AddressOf HandleVolumeKnobClick), New MouseEventHandler(AddressOf HandleLabelClick))
                Me.RefreshFrontPanel()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Requires ActiveControlModule to be set; both callers check that before calling.
    ''' </summary>
    Private Sub RefreshFrontPanel()
        Me.pnlFrontPanelWall.Enabled = True
        ' For example a module with ID 3 gives "Device View - 3 - " followed by the model, two
        ' spaces and the description.
        Me.Text = "Device View" & " - " & _
                    Me.ActiveControlModule.ID.ToString & " - " & _
                    Me.ActiveControlModule.ControlDevice.Model & "  " & _
                    Me.ActiveControlModule.Description
        RefreshKeypadButtons()
        RefreshGroupLabelLcds()
        ' The wall is enabled first and disabled again when SameAsID is anything other than -1, so
        ' such a module is drawn but cannot be clicked.
        If ActiveControlModule.SameAsID <> -1 Then
            pnlFrontPanelWall.Enabled = False
        End If
    End Sub
    Private Sub RefreshGroupLabelLcds()
        If ActiveControlModule Is Nothing Then Exit Sub
        With ActiveControlModule
            For i As Integer = 0 To ActiveControlModule.GroupLabelLcds.Count - 1
                ActiveControlModule.GroupLabelLcds(i).RefreshGuiControl()
            Next
        End With
    End Sub

    Private Sub RefreshKeypadButtons()
        If ActiveControlModule Is Nothing Then Exit Sub
        With ActiveControlModule
            For i As Integer = 0 To ActiveControlModule.KeypadButtons.Count - 1
                ' Each button's default colour is reset to the module's main button colour before
                ' its control is redrawn. CByte limits the index to 0 to 255; a larger index
                ' throws an OverflowException.
                ActiveControlModule(CByte(i)).DefaultColor = .ButtonMainColor
                ActiveControlModule(CByte(i)).RefreshGuiControl()
            Next
        End With
    End Sub

    Private Sub DeactivateActiveKeypadButton()
        ActiveKeypadButton = Nothing
        ResetFrontPanelControls()
    End Sub

    ''' <summary>
    ''' Clears the highlight on every button, knob and label control; items not yet drawn have no
    ''' GuiControl and are skipped. Callers run this before highlighting the clicked item so at most
    ''' one shows as active.
    ''' </summary>
    Private Sub ResetFrontPanelControls()
        If ActiveControlModule Is Nothing Then Exit Sub
        For i As Integer = 0 To ActiveControlModule.KeypadButtons.Count - 1
            If ActiveControlModule(CByte(i)).GuiControl IsNot Nothing Then
                ActiveControlModule(CByte(i)).GuiControl.IsActive = False
            End If

        Next
        For i As Integer = 0 To ActiveControlModule.VolumeKnobs.Count - 1
            If ActiveControlModule.VolumeKnobs(i).GuiControl IsNot Nothing Then
                ActiveControlModule.VolumeKnobs(i).GuiControl.IsActive = False
            End If
        Next
        For i As Integer = 0 To ActiveControlModule.GroupLabelLcds.Count - 1
            If ActiveControlModule.GroupLabelLcds(i).GuiControl IsNot Nothing Then
                ActiveControlModule.GroupLabelLcds(i).GuiControl.IsActive = False
            End If
        Next

    End Sub


    ''' <summary>
    ''' Runs from the button context menu opened by a right-click in HandleButtonClick, which has
    ''' already made the clicked button the active one; the menu's Tag holds that button.
    ''' </summary>
    Private Sub EditTriggerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditTriggerToolStripMenuItem.Click
        With ActiveControlModule
            Dim mySender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim clickedButton As KeypadButton = CType(mySender.Owner.Tag, KeypadButton)
            Dim dialog As New ButtonTriggerPropertiesDialog
            ' Looks the trigger up by the active button's index and the module ID, with the IR
            ' flag False; the dialog opens with it, or with Nothing when none exists yet.
            Dim myTrigger As ButtonTrigger = ActiveMasterController.Triggers.GetButtonTrigger(ActiveKeypadButton.Index, ActiveControlModule.ID, False, 1)
            dialog.isKMacro = CBool(IIf(ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KMacro, True, False))
            dialog.buttonTrigger = myTrigger
            Dim mode As ButtonTriggerType
            If dialog.ShowDialog = DialogResult.OK Then
                ' Maps the dialog mode: MACRO_ON_HOLD gives Hold, MACRO_STATES gives States, and
                ' any other mode gives Toggle.
                mode = CType(CInt(IIf(dialog.selectedMode = ButtonModes.MACRO_ON_HOLD, ButtonTriggerType.Hold, ButtonTriggerType.Toggle)), ButtonTriggerType)
                If dialog.selectedMode = ButtonModes.MACRO_STATES Then
                    mode = ButtonTriggerType.States
                End If
                ' For an existing trigger, choosing Hold over a different type removes it so the
                ' block below creates a fresh Hold trigger; an existing Hold trigger only gets new
                ' timing and raises no event. States and Toggle update their count in place and
                ' raise the event only when the type changes.
                If myTrigger IsNot Nothing Then
                    If mode = ButtonTriggerType.Hold Then
                        If myTrigger.BtnTriggerType <> ButtonTriggerType.Hold Then
                            ActiveMasterController.Triggers.Remove(myTrigger)
                            myTrigger = Nothing
                        Else
                            myTrigger.StartAfter = dialog.startAfter
                            myTrigger.RepeatEvery = dialog.repeatEvery
                        End If
                    ElseIf mode = ButtonTriggerType.States Then
                        myTrigger.StatesTotalNumber = dialog.numStates
                        If myTrigger.BtnTriggerType <> ButtonTriggerType.States Then
                            myTrigger.BtnTriggerType = mode
                            RaiseEvent triggersChanged(myTrigger)
                        End If
                    Else
                        myTrigger.ToggleTotalNumber = dialog.numToggles
                        If myTrigger.BtnTriggerType <> ButtonTriggerType.Toggle Then
                            myTrigger.BtnTriggerType = mode
                            RaiseEvent triggersChanged(myTrigger)
                        End If
                    End If


                End If
                ' Reached for a button with no trigger or after a removal above; for example a
                ' Toggle trigger switched to Hold ends up as a new Hold trigger with the dialog's
                ' timing and counts.
                If myTrigger Is Nothing Then
                    ' An empty label falls back to the index text, so button 5 with no label is
                    ' named "5".
                    myTrigger = New ButtonTrigger(clickedButton.Index, _
                                                  CStr(IIf(String.IsNullOrEmpty(clickedButton.Label), clickedButton.Index.ToString, clickedButton.Label)), _
                                                  clickedButton.DeviceId, _
                                                  ActiveControlModule.ControlDevice.Model, mode)
                    myTrigger.StartAfter = dialog.startAfter
                    myTrigger.RepeatEvery = dialog.repeatEvery
                    myTrigger.ToggleTotalNumber = dialog.numToggles
                    myTrigger.StatesTotalNumber = dialog.numStates
                    ActiveMasterController.Triggers.Add(myTrigger)
                    RaiseEvent triggersChanged(myTrigger)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Opens the prompt with the button's current label; on OK the new text goes into the device
    ''' description, the button object and its trigger.
    ''' </summary>
    Private Sub SetLabelToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SetLabelToolStripMenuItem.Click
        With ActiveControlModule
            Dim mySender As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Dim clickedButton As KeypadButton = CType(mySender.Owner.Tag, KeypadButton)
            Dim buttonLabel As String = clickedButton.Label
            If KMain.InputBoxDialog.ShowDialog("Enter Button Label:", buttonLabel, 1, True, 30) = Windows.Forms.DialogResult.OK Then
                ' Every panel is searched and every button whose Id equals the clicked index is
                ' updated, so a duplicate Id in several panels gets the same label.
                For Each myPanel As DeviceXml.Panel In .ControlDevice.FrontPanel
                    For Each myButton As DeviceXml.Panel.Button In myPanel.Buttons
                        If myButton.Id = clickedButton.Index Then
                            myButton.FixedLabel = buttonLabel
                        End If
                    Next
                Next
                clickedButton.Label = buttonLabel
                ' The IR flag is True only for IR-in slave devices, matching how the left-click
                ' path looks up and creates triggers for those devices.
                Dim myTrigger As ButtonTrigger = ActiveMasterController.Triggers.GetButtonTrigger(clickedButton.Index, clickedButton.DeviceId, ActiveControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.IRInSlave, 1)
                If myTrigger IsNot Nothing Then
                    myTrigger.ButtonName = buttonLabel
                    RaiseEvent triggersChanged(myTrigger)
                End If
            End If
        End With


    End Sub


    ''' <summary>
    ''' Handles the click of a front panel keypad button.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HandleButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim currentModule As ControlModule = ActiveControlModule
        ' The button model travels in the clicked control's Tag; the casts happen before the
        ' module check, so a sender of another type throws even when no module is shown.
        Dim clickedButton As KeypadButton = CType(CType(sender, Control).Tag, KeypadButton)
        Dim btnSender As System.Windows.Forms.Button = CType(sender, System.Windows.Forms.Button)
        If currentModule Is Nothing Then Return
        ' Selecting the button clears any active knob, then all highlights are cleared and only
        ' this button's control is highlighted.
        ActiveKeypadButton = clickedButton
        ResetFrontPanelControls()
        clickedButton.GuiControl.IsActive = True
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            'edit trigger
            If ActiveControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.IRInSlave Then
                ' IR-in slave devices get no trigger editor, so their menu offers only the label
                ' entry.
                EditTriggerToolStripMenuItem.Visible = False
            Else
                EditTriggerToolStripMenuItem.Visible = True
            End If
            ' The menu item handlers read the clicked button back from the menu's Tag.
            ContextMenuStripBtn.Tag = clickedButton
            ContextMenuStripBtn.Show(CType(sender, Control), e.Location)
        Else
            If ActiveControlModule.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.IRInSlave Then
                ' For IR-in slave devices a left-click finds or creates an IRIn trigger without
                ' any dialog and always announces it.
                Dim myIRTrigger As ButtonTrigger = ActiveMasterController.Triggers.GetButtonTrigger(clickedButton.Index, clickedButton.DeviceId, True, 1)
                If myIRTrigger Is Nothing Then
                    myIRTrigger = New ButtonTrigger(clickedButton.Index, CStr(IIf(String.IsNullOrEmpty(clickedButton.Label), clickedButton.Index.ToString, clickedButton.Label)), clickedButton.DeviceId, ActiveControlModule.ControlDevice.Model, ButtonTriggerType.IRIn)
                    ActiveMasterController.Triggers.Add(myIRTrigger)
                End If
                RaiseEvent triggersChanged(myIRTrigger)
            Else
                Dim dialog As New ButtonTriggerPropertiesDialog
                Dim myTrigger As ButtonTrigger = ActiveMasterController.Triggers.GetButtonTrigger(ActiveKeypadButton.Index, ActiveControlModule.ID, False, 1)
                ' An existing trigger is only announced; editing it goes through the context menu
                ' instead.
                If myTrigger IsNot Nothing Then
                    RaiseEvent triggersChanged(myTrigger)
                Else
                    dialog.isKMacro = CBool(IIf(ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KMacro, True, False))
                    dialog.buttonTrigger = myTrigger
                    Dim mode As ButtonTriggerType
                    ' Cancelling the dialog leaves the button without a trigger and raises no
                    ' event.
                    If dialog.ShowDialog = DialogResult.OK Then
                        mode = CType(CInt(IIf(dialog.selectedMode = ButtonModes.MACRO_ON_HOLD, ButtonTriggerType.Hold, ButtonTriggerType.Toggle)), ButtonTriggerType)
                        If dialog.selectedMode = ButtonModes.MACRO_STATES Then
                            mode = ButtonTriggerType.States
                        End If
                        myTrigger = New ButtonTrigger(clickedButton.Index, _
                                                      CStr(IIf(String.IsNullOrEmpty(clickedButton.Label), clickedButton.Index.ToString, clickedButton.Label)), _
                                                      clickedButton.DeviceId, _
                                                      ActiveControlModule.ControlDevice.Model, mode)
                        myTrigger.StartAfter = dialog.startAfter
                        myTrigger.RepeatEvery = dialog.repeatEvery
                        myTrigger.ToggleTotalNumber = dialog.numToggles
                        myTrigger.StatesTotalNumber = dialog.numStates
                        ActiveMasterController.Triggers.Add(myTrigger)
                        RaiseEvent triggersChanged(myTrigger)
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Only a right-click does anything: it prompts for the LCD text and writes it to every device
    ''' description label whose Id matches and to the label object. No trigger is involved and no
    ''' event is raised.
    ''' </summary>
    Private Sub HandleLabelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim currentModule As ControlModule = ActiveControlModule
        Dim clickedLabel As GroupLabelLcd = CType(CType(sender, Control).Tag, GroupLabelLcd)
        If currentModule Is Nothing Then Return
        If (e.Button = Windows.Forms.MouseButtons.Right) Then
            Dim buttonLabel As String = clickedLabel.Label
            If KMain.InputBoxDialog.ShowDialog("Enter LCD Text:", buttonLabel, 1, True, 40) = Windows.Forms.DialogResult.OK Then
                For Each myPanel As DeviceXml.Panel In currentModule.ControlDevice.FrontPanel
                    For Each myLabel As DeviceXml.Panel.Label In myPanel.Labels
                        If myLabel.Id = clickedLabel.Index Then
                            myLabel.FixedLabel = buttonLabel
                        End If
                    Next
                Next
                clickedLabel.Label = buttonLabel

            End If
        End If
    End Sub


    Private Sub lvScript_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
    End Sub

    ''' <summary>
    ''' Handles the click of a front panel volume knob.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HandleVolumeKnobClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only left-clicks count; clicking the knob that is already active deselects it, clears
        ' the highlights and changes no trigger.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        Dim knobSender As VolumeKnob = CType(CType(sender, Control).Tag, VolumeKnob)
        If Object.ReferenceEquals(knobSender, ActiveVolumeKnob) Then
            ActiveVolumeKnob = Nothing
            ResetFrontPanelControls()
            Exit Sub
        End If
        ActiveVolumeKnob = knobSender
        ResetFrontPanelControls()
        knobSender.GuiControl.IsActive = True
        Dim isInc As Boolean = False
        ' The click location is relative to the knob control, and a point above its top-left to
        ' bottom-right diagonal means increase: (30,10) increases, while (10,30) and (20,20)
        ' decrease.
        If e.Location.Y < e.Location.X Then 'increase
            isInc = True
        End If
        ' Each knob has separate increase and decrease triggers, keyed by knob index, module ID
        ' and direction; a missing one is created and added before being announced.
        Dim myTrigger As KnobTrigger = ActiveMasterController.Triggers.GetKnobTrigger(ActiveVolumeKnob.Index, ActiveControlModule.ID, isInc)
        If myTrigger Is Nothing Then
            myTrigger = New KnobTrigger(knobSender.Index, ActiveControlModule.ID, ActiveControlModule.ControlDevice.Model, isInc)
            ActiveMasterController.Triggers.Add(myTrigger)
        End If
        RaiseEvent triggersChanged(myTrigger)


    End Sub


    ''' <summary>
    ''' Resizing the form redraws the module with the same handlers and refreshes it, as
    ''' PopulateFrontPanel does, so the layout follows the new size.
    ''' </summary>
    Private Sub FrontPanel_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If ActiveControlModule IsNot Nothing Then
            If ActiveControlModule.ControlDevice.HasVisibleFrontPanel Then
                ActiveControlModule.Display(Me.pnlFrontPanelWall, Color.FromArgb(48, 48, 32), New MouseEventHandler(AddressOf HandleButtonClick), _
                                            New MouseEventHandler(AddressOf HandleVolumeKnobClick), New MouseEventHandler(AddressOf HandleLabelClick))
                Me.RefreshFrontPanel()
            End If
        End If
    End Sub
End Class
