' Lets the user select front-panel elements in the action editor and turns what the user enters
' into actions stored on _keypadAction. An element is a keypad button, an LCD group label, an LED
' group or a whole device panel. Each click handler calls SelectActiveKeypadAction, which sets the
' action kind and uses ResetControls to clear selections and marks. On a plain click, ResetPanels
' then returns the editor widgets to defaults, and the widgets are loaded from any action already
' saved for the clicked element. The change handlers walk every active element, add one action
' each, and enable the add and update buttons. The shared ignorePanels flag mutes those handlers
' while code fills the widgets, and InitPanelStatus repaints the device views from a saved keypad
' action.
Partial Public Class ActionEditor
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Repaints the device views to show what a saved keypad action already does, without selecting
    ''' anything. For every device view it checks each child control of the kind matching
    ''' keypad.KeypadType against every action in keypad.Actions. A panel action matches by device
    ''' ID. A button or LCD label action matches by its device ID and index pair. An LED action
    ''' matches by device ID and knob group.
    ''' </summary>
    Private Sub InitPanelStatus(ByVal keypad As KeypadAction)
        ' All four editor panels start disabled; SelectActiveKeypadAction enables one only after
        ' the user clicks an element.
        pnlButtonStatus.Enabled = False
        panelSetLabel.Enabled = False
        panelLockPanel.Enabled = False
        panelLeds.Enabled = False
        For Each c As Control In panelDevicesView.Controls
            If TypeOf c Is FrontPanelDeviceView Then
                Dim deviceGui As FrontPanelDeviceView = c
                ' Each FrontPanelDeviceView carries its ControlModule in Tag, and the module ID is
                ' what panel actions refer to.
                Dim device As ControlModule = deviceGui.Tag
                ' Panel actions mark the device view itself, while the other action kinds mark
                ' child controls inside it.
                If keypad.KeypadType = KeypadActionType.Panel Then
                    For Each p As BasicAction In keypad.Actions
                        ' Every entry in keypad.Actions is cast to the class matching KeypadType,
                        ' so the list must hold only that class, or the cast fails.
                        Dim pnlAction As PanelAction = p
                        If pnlAction.DeviceID = device.ID Then
                            ' The icon index is 1 plus the lock flag, so an unlocked panel uses
                            ' image 1 and a locked one uses image 2. HandlePanelClick uses the
                            ' same mapping for the combo box.
                            deviceGui.BottomLeftIcon = ImageListPanel.Images(1 + Convert.ToInt32(pnlAction.PanelLock))
                        End If
                    Next
                Else
                    For Each kc As Control In c.Controls
                        ' Each control kind is painted only when the action's type matches it, so
                        ' buttons ignore LCD actions and so on.
                        If TypeOf kc Is GuiKeypadButton And keypad.KeypadType = KeypadActionType.Button Then
                            Dim b As KeypadButton = kc.Tag
                            For Each basicAcion As BasicAction In keypad.Actions
                                Dim btnAction As ButtonAction = basicAcion
                                If btnAction.KeypadButton.DeviceId = b.DeviceId And btnAction.KeypadButton.Index = b.Index Then
                                    If btnAction.BtnActionType = ButtonAction.ButtonActionType.Color Then
                                        ' BtnRGBColor holds the integer that the color handler
                                        ' stored with ToArgb, so FromArgb restores the same color.
                                        ' Setting both gradient ends to it gives a flat fill.
                                        b.GuiControl.GradientColor1 = System.Drawing.Color.FromArgb(btnAction.BtnRGBColor)
                                        b.GuiControl.GradientColor2 = System.Drawing.Color.FromArgb(btnAction.BtnRGBColor)
                                        ' The light state indexes ImageListPanelStatus directly,
                                        ' with no offset.
                                        b.GuiControl.BottomRightIcon = ImageListPanelStatus.Images(btnAction.BtnLightState)
                                    Else
                                        If btnAction.BtnActionType = ButtonAction.ButtonActionType.Ignore Then
                                            ' The flag is inverted before the +1. An ignored
                                            ' button gives 1 + 0 = image 1, and an enabled one
                                            ' gives 1 + 1 = image 2, which matches the
                                            ' cmbButtonState index that produced the action.
                                            b.GuiControl.BottomLeftIcon = ImageListButtonEnabled.Images(1 + Convert.ToInt32(Not btnAction.ButtonIgnore))
                                        Else
                                            ' A state action shows its state number in the
                                            ' top-right badge. ResetControls uses -1 there to mean
                                            ' no badge.
                                            b.GuiControl.TopRightIndex = btnAction.ButtonState
                                        End If
                                    End If
                                End If
                            Next
                        ElseIf TypeOf kc Is GuiGroupLabelLcd And keypad.KeypadType = KeypadActionType.LCD Then
                            Dim groupLbl As GroupLabelLcd = kc.Tag
                            For Each ba As BasicAction In keypad.Actions
                                Dim lblAction As LabelAction = ba
                                If lblAction.GroupLabelLcd.DeviceId = groupLbl.DeviceId And lblAction.GroupLabelLcd.Index = groupLbl.Index Then
                                    ' A label with a matching action shows the action's text and
                                    ' is grayed, which marks it as changed by this action.
                                    groupLbl.Label = lblAction.GroupLabelText
                                    groupLbl.GuiControl.IsGrayed = True
                                End If
                            Next
                        ElseIf TypeOf kc Is GuiLed And keypad.KeypadType = KeypadActionType.Leds Then
                            Dim led As LedControl = kc.Tag
                            ' The highlight is cleared before the actions are checked, so an LED
                            ' no action covers ends up plain.
                            led.GuiControl.IsHighlighted = False
                            For Each BaseAction As BasicAction In keypad.Actions
                                Dim ledAct As LedAction = BaseAction
                                ' LED actions point at a knob group through GroupKnobId, which is
                                ' compared with the LED's ParentID, so one action covers every LED
                                ' in that group.
                                If ledAct.DeviceId = led.DeviceId And ledAct.GroupKnobId = led.ParentID Then
                                    ' For a Value command, LEDs with an index up to LedSet are
                                    ' lit. With LedSet = 3, LEDs 1, 2 and 3 are highlighted and 4
                                    ' and 5 are not.
                                    If ledAct.cw = ActionParts.LedsCommand.Value And led.Index <= ledAct.LedSet Then
                                        led.GuiControl.IsHighlighted = True
                                    Else
                                        ' Any other command is shown only once per group, as an
                                        ' icon on LED 1 taken from index cw + 1.
                                        If led.Index = 1 Then
                                            led.GuiControl.BottomLeftIcon = ImageListLeds.Images(CInt(ledAct.cw) + 1)
                                        End If
                                    End If
                                End If
                            Next

                        End If
                    Next
                End If
            End If
        Next
    End Sub

    Private Sub HandleButtonHover(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub HandleButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A plain click starts a new selection. Holding Ctrl makes resetall False, so earlier
        ' selections stay and the click toggles this button in or out.
        Dim resetall As Boolean = (ModifierKeys And Keys.Control) = 0
        ' With resetall True this deactivates every button, including the clicked one, so the
        ' toggle below always activates it. With Ctrl held, same-kind buttons keep their state and
        ' the toggle really flips.
        SelectActiveKeypadAction(KeypadActionType.Button, resetall)

        Dim keyButton As KeypadButton = CType(sender, Control).Tag
        keyButton.GuiControl.IsActive = Not keyButton.GuiControl.IsActive
        If resetall Then
            ' The editor widgets are returned to defaults only for a fresh selection; a Ctrl-click
            ' keeps whatever values the user already set.
            ResetPanels()
        End If
        ' Values are loaded back only when exactly one button has just been activated. A
        ' multi-selection keeps the editor values as they are.
        If keyButton.GuiControl.IsActive Then
            If resetall Then
                ' Setting the widgets below would fire their SelectionChanged handlers and add new
                ' actions; ignorePanels makes those handlers return at once.
                ignorePanels = True
                For Each ba As BasicAction In _keypadAction.Actions
                    Dim btnAction As ButtonAction = ba
                    If btnAction.KeypadButton.DeviceId = keyButton.DeviceId And btnAction.KeypadButton.Index = keyButton.Index Then

                        If btnAction.BtnActionType = ButtonAction.ButtonActionType.Color Then
                            btnButtonLightFullColor.BackColor = System.Drawing.Color.FromArgb(btnAction.BtnRGBColor)
                            ' The stored light state is cast to the ButtonLightAction enum, so the
                            ' label shows the same text the color dialog produced.
                            lblSetColor.Text = (New ActionParts.ButtonLightActionItem(CType(btnAction.BtnLightState, ActionParts.ButtonLightAction))).ToString
                        ElseIf btnAction.BtnActionType = ButtonAction.ButtonActionType.Ignore Then
                            ' This reverses the cmbButtonState mapping: an ignored button selects
                            ' index 1 and an enabled one selects index 2. Index 0 stays No Change.
                            cmbButtonState.SelectedIndex = CInt(IIf(btnAction.ButtonIgnore, 0, 1)) + 1
                        Else
                            ' The saved state number is used directly as the index, and index 0
                            ' stands for No Change.
                            nudStateAction.SelectedIndex = btnAction.ButtonState
                        End If
                    End If
                Next
                ignorePanels = False

            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns every editor widget to its No Change default and clears the LED preview, while
    ''' ignorePanels is raised so none of these assignments creates an action.
    ''' </summary>
    Private Sub ResetPanels()
        ignorePanels = True
        ' The master controller's default button color is shown. The whole color object is also
        ' kept in Tag alongside the RGB value.
        btnButtonLightFullColor.BackColor = _activeMasterController.ButtonDefaultColor.RgbColor
        btnButtonLightFullColor.Tag = _activeMasterController.ButtonDefaultColor
        lblSetColor.Text = (New ActionParts.ButtonLightActionItem(ActionParts.ButtonLightAction.NoChange)).ToString
        cmbButtonState.SelectedIndex = 0
        nudStateAction.SelectedIndex = 0
        KComboLabel.SelectedIndex = 0
        txtChangeGroupLabel.Text = "No Change"
        cmbLedsState.SelectedIndex = 0
        ' The five preview LEDs are disabled and cleared here. HandleLedsClick lights them again
        ' from a saved Value action.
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
        CBPanelLockState.SelectedIndex = 0
        ' The flag is lowered only after every widget is set, because each SelectedIndex
        ' assignment above can raise a change event.
        ignorePanels = False
        ' With the editor back at defaults there is nothing new to add, so the add and update
        ' buttons stay disabled until a change handler enables them.
        AddContinue.ButtonEnabled = False
        If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = False

    End Sub

    ''' <summary>
    ''' Selects a whole device panel for a lock action. It follows the same Ctrl and toggle rules as
    ''' HandleButtonClick, but the sender is the device view itself.
    ''' </summary>
    Private Sub HandlePanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim resetall As Boolean = (ModifierKeys And Keys.Control) = 0
        SelectActiveKeypadAction(KeypadActionType.Panel, resetall)
        Dim panelDeviceview As FrontPanelDeviceView = sender
        panelDeviceview.IsActive = Not panelDeviceview.IsActive
        If resetall Then
            ResetPanels()
        End If
        If panelDeviceview.IsActive Then
            If resetall Then
                ignorePanels = True
                ' The module in Tag supplies the ID that panel actions are matched on.
                Dim ctrlModule As ControlModule = panelDeviceview.Tag
                For Each ba As BasicAction In _keypadAction.Actions
                    Dim pnlAction As PanelAction = ba
                    If pnlAction.DeviceID = ctrlModule.ID Then
                        ' A locked panel selects index 2 and an unlocked one selects index 1,
                        ' which mirrors the icon mapping in InitPanelStatus. Index 0 stays No
                        ' Change.
                        CBPanelLockState.SelectedIndex = CInt(IIf(pnlAction.PanelLock, 1, 0)) + 1
                    End If
                Next
                ignorePanels = False

            End If
        End If
    End Sub
    ''' <summary>
    ''' Selects an LCD group label; a single selection loads its saved text and label type into the
    ''' editor.
    ''' </summary>
    Private Sub HandleLabelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim resetall As Boolean = (ModifierKeys And Keys.Control) = 0
        SelectActiveKeypadAction(KeypadActionType.LCD, resetall)
        Dim groupLabelGui As GuiGroupLabelLcd = sender
        Dim grouplabel As GroupLabelLcd = groupLabelGui.Tag
        ' The GroupLabelLcd in Tag holds a reference to its GUI control, so the toggle goes
        ' through that reference rather than the sender.
        grouplabel.GuiControl.IsActive = Not grouplabel.GuiControl.IsActive
        If resetall Then
            ResetPanels()
        End If
        If grouplabel.GuiControl.IsActive Then
            If resetall Then
                ignorePanels = True
                For Each ba As BasicAction In _keypadAction.Actions
                    Dim lblAction As LabelAction = ba
                    If lblAction.GroupLabelLcd.DeviceId = grouplabel.DeviceId And lblAction.GroupLabelLcd.Index = grouplabel.Index Then
                        ' The text is read from the action's GroupLabelLcd object, not from
                        ' GroupLabelText.
                        txtChangeGroupLabel.Text = lblAction.GroupLabelLcd.Label
                        ' Label action types are shifted up by one, because combo index 0 is the
                        ' No Change entry that ResetPanels selects.
                        KComboLabel.SelectedIndex = lblAction.LblActionType + 1
                    End If
                Next
                ignorePanels = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selects an LED group rather than a single LED. Every LED in the clicked device view with the
    ''' same ParentID is toggled as one.
    ''' </summary>
    Private Sub HandleLedsClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim resetall As Boolean = (ModifierKeys And Keys.Control) = 0
        SelectActiveKeypadAction(KeypadActionType.Leds, resetall)
        Dim led As LedControl = CType(sender, Control).Tag
        Dim parentID As Integer = led.ParentID
        ' The sender's parent must be the FrontPanelDeviceView that holds the LED, because only
        ' its children are searched for group members.
        Dim gpanel As FrontPanelDeviceView = CType(sender, Control).Parent
        Dim setLedIsActive As Boolean = False
        For Each c As Control In gpanel.Controls
            If TypeOf c Is GuiLed Then
                Dim ledc As LedControl = c.Tag
                If ledc.ParentID = parentID Then
                    ledc.GuiControl.IsActive = Not ledc.GuiControl.IsActive
                    ' After the loop this holds the state of the last group member found. The
                    ' whole group is toggled together, so that is the state of the group.
                    setLedIsActive = ledc.GuiControl.IsActive
                End If
            End If
        Next
        If resetall Then
            ResetPanels()
        End If
        If setLedIsActive Then
            If resetall Then
                ignorePanels = True
                For Each ba As BasicAction In _keypadAction.Actions
                    Dim ledAct As LedAction = ba
                    If ledAct.DeviceId = led.DeviceId And ledAct.GroupKnobId = led.ParentID Then
                        ' The command enum is shifted by one for the same No Change slot at index
                        ' 0. InitPanelStatus uses the same cw + 1 offset for the LED icon.
                        cmbLedsState.SelectedIndex = CInt(ledAct.cw) + 1
                        ' Only a Value command uses LedSet. The preview lights LEDs 1 up to
                        ' LedSet, so LedSet = 2 lights GuiLed1 and GuiLed2.
                        If ledAct.cw = ActionParts.LedsCommand.Value Then
                            GuiLed1.IsHighlighted = True
                            If ledAct.LedSet > 1 Then GuiLed2.IsHighlighted = True
                            If ledAct.LedSet > 2 Then GuiLed3.IsHighlighted = True
                            If ledAct.LedSet > 3 Then GuiLed4.IsHighlighted = True
                            If ledAct.LedSet > 4 Then GuiLed5.IsHighlighted = True
                        End If
                    End If
                Next
                ignorePanels = False

            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the chosen action kind on _keypadAction before ResetControls runs, because
    ''' ResetControls decides from KeypadType which marks to keep. It then enables only the editor
    ''' panel for that kind.
    ''' </summary>
    Private Sub SelectActiveKeypadAction(ByVal type As KeypadActionType, ByVal resetall As Boolean)
        _keypadAction.KeypadType = type
        Select Case type
            Case KeypadActionType.Button
                ' The new control instance is only a type marker; ResetControls checks it with
                ' TypeOf and does nothing else with it.
                ResetControls(New GuiKeypadButton, resetall)
                pnlButtonStatus.Enabled = True
            Case KeypadActionType.LCD
                ResetControls(New GuiGroupLabelLcd, resetall)
                panelSetLabel.Enabled = True
            Case KeypadActionType.Leds
                ResetControls(New GuiLed, resetall)
                panelLeds.Enabled = True
            Case KeypadActionType.Panel
                ResetControls(New FrontPanelDeviceView, resetall)
                panelLockPanel.Enabled = True
        End Select
    End Sub
    ''' <summary>
    ''' Deactivates selected elements on every device view. Elements of other kinds are always
    ''' deactivated, and those of the kind in currentControl only when resetall is True. Marks are
    ''' wiped only for kinds that differ from _keypadAction.KeypadType, so the current kind keeps
    ''' showing its saved effects.
    ''' </summary>
    Private Sub ResetControls(ByVal currentControl As Control, ByVal resetall As Boolean)
        ' All editor panels are disabled here, and SelectActiveKeypadAction then re-enables just
        ' one.
        pnlButtonStatus.Enabled = False
        panelSetLabel.Enabled = False
        panelLockPanel.Enabled = False
        panelLeds.Enabled = False

        For Each c As Control In panelDevicesView.Controls
            If TypeOf c Is FrontPanelDeviceView Then
                Dim gparent As FrontPanelDeviceView = c
                ' Device views are kept selected only on a Ctrl-click while panels are the active
                ' kind.
                If resetall Or Not TypeOf currentControl Is FrontPanelDeviceView Then
                    gparent.IsActive = False
                    ' Lock icons survive only while panel actions are being edited.
                    If _keypadAction.KeypadType <> KeypadActionType.Panel Then gparent.BottomLeftIcon = Nothing
                End If

                For Each kc As Control In c.Controls
                    If TypeOf kc Is GuiKeypadButton And (resetall Or Not TypeOf currentControl Is GuiKeypadButton) Then
                        Dim btn As GuiKeypadButton = kc
                        btn.IsActive = False
                        ' When buttons are not the active kind, their colors return to the default
                        ' white to light gray gradient, their icons are removed, and the badge is
                        ' set to -1, which means none.
                        If _keypadAction.KeypadType <> KeypadActionType.Button Then
                            btn.GradientColor1 = Drawing.Color.FromArgb(255, 255, 255)
                            btn.GradientColor2 = Drawing.Color.FromArgb(214, 214, 214)
                            btn.BottomLeftIcon = Nothing
                            btn.BottomRightIcon = Nothing
                            btn.TopRightIndex = -1
                        End If
                    ElseIf TypeOf kc Is GuiGroupLabelLcd And (resetall Or Not TypeOf currentControl Is GuiGroupLabelLcd) Then
                        Dim btn As GuiGroupLabelLcd = kc
                        Dim groupLbl As GroupLabelLcd = kc.Tag
                        btn.IsActive = False
                        ' Text shown on an LCD label by another action kind is cleared once LCD
                        ' actions are no longer edited.
                        If _keypadAction.KeypadType <> KeypadActionType.LCD Then
                            groupLbl.Label = String.Empty
                        End If

                    ElseIf TypeOf kc Is GuiLed And (resetall Or Not TypeOf currentControl Is GuiLed) Then
                        Dim btn As GuiLed = kc
                        btn.IsActive = False
                        ' The LED highlight and command icon drawn by InitPanelStatus are removed
                        ' when LEDs are not the active kind.
                        If _keypadAction.KeypadType <> KeypadActionType.Leds Then
                            btn.IsHighlighted = False
                            btn.BottomLeftIcon = Nothing
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens a color dialog near the cursor and, on OK, writes one color action for each active
    ''' button on all device views. The KMacro branch uses its own dialog, which also supplies a
    ''' device color.
    ''' </summary>
    Private Sub btnButtonLightFullColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnButtonLightFullColor.Click
        If ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KMacro Then
            Dim cdlg As New KMacroKeypadColorDialog
            cdlg.Location = Cursor.Position
            cdlg.pcColor = btnButtonLightFullColor.BackColor
            ' The dialog starts from the current color and from the light action parsed back from
            ' the label text, so the label's text format must match ItemFromString.
            cdlg.lightAction = ActionParts.ButtonLightActionItem.ItemFromString(lblSetColor.Text)
            If cdlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim RGBColor As Drawing.Color
                RGBColor = cdlg.pcColor
                btnButtonLightFullColor.BackColor = RGBColor
                lblSetColor.Text = New ActionParts.ButtonLightActionItem(cdlg.lightAction).ToString

                For Each c As Control In panelDevicesView.Controls
                    If TypeOf c Is FrontPanelDeviceView Then
                        Dim gparent As FrontPanelDeviceView = c

                        For Each kc As Control In c.Controls
                            If TypeOf kc Is GuiKeypadButton Then
                                Dim btn As GuiKeypadButton = kc
                                ' toNoChange becomes True when No Change is chosen and is passed
                                ' to AddButtonAction with the action.
                                Dim toNoChange As Boolean = False
                                If btn.IsActive Then
                                    ' Choosing No Change returns the button to the default
                                    ' gradient with no icon, which is the same look ResetControls
                                    ' gives.
                                    If cdlg.lightAction = ActionParts.ButtonLightAction.NoChange Then
                                        btn.BottomRightIcon = Nothing
                                        btn.GradientColor1 = Drawing.Color.FromArgb(255, 255, 255)
                                        btn.GradientColor2 = Drawing.Color.FromArgb(214, 214, 214)
                                        toNoChange = True
                                    Else
                                        ' Light action icons are offset by one within
                                        ' ImageListButtonAction.
                                        btn.BottomRightIcon = ImageListButtonAction.Images(cdlg.lightAction + 1)
                                        btn.GradientColor1 = RGBColor
                                        btn.GradientColor2 = RGBColor
                                        Dim cm As ControlModule = gparent.Tag
                                        ' The warning is shown inside the loop, so it can appear
                                        ' once for each active button whose device lacks full
                                        ' color.
                                        If Not cm.ControlDevice.KeypadLightFullColor Then
                                            KMain.MessageDialog.ShowDialog(Me, "Please note some of the buttons configured do not support Full Color", False)
                                        End If
                                    End If

                                    ' A new ButtonAction is built for each active button, linked
                                    ' to the KeypadButton taken from the control's Tag.
                                    Dim btnAction As New ButtonAction
                                    btnAction.BtnActionType = ButtonAction.ButtonActionType.Color
                                    btnAction.BtnRGBColor = RGBColor.ToArgb
                                    ' Only the KMacro dialog provides deviceColor, so only this
                                    ' branch fills ButtonKMacroClr.
                                    btnAction.ButtonKMacroClr = cdlg.deviceColor
                                    btnAction.BtnLightState = cdlg.lightAction
                                    btnAction.KeypadButton = btn.Tag
                                    _keypadAction.AddButtonAction(btnAction, toNoChange)

                                End If
                            End If
                        Next
                    End If
                Next
            Else
                ' On cancel nothing is changed, and the description and add buttons are left as
                ' they were.
                Exit Sub
            End If
        Else
            ' Same flow for other protocols, using KeypadColorDialog and leaving ButtonKMacroClr
            ' unset.
            Dim cdlg As New KeypadColorDialog
            cdlg.Location = Cursor.Position
            cdlg.pcColor = btnButtonLightFullColor.BackColor
            cdlg.lightAction = ActionParts.ButtonLightActionItem.ItemFromString(lblSetColor.Text)
            If cdlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim RGBColor As Drawing.Color
                RGBColor = cdlg.pcColor
                btnButtonLightFullColor.BackColor = RGBColor
                lblSetColor.Text = New ActionParts.ButtonLightActionItem(cdlg.lightAction).ToString

                For Each c As Control In panelDevicesView.Controls
                    If TypeOf c Is FrontPanelDeviceView Then
                        Dim gparent As FrontPanelDeviceView = c

                        For Each kc As Control In c.Controls
                            If TypeOf kc Is GuiKeypadButton Then
                                Dim btn As GuiKeypadButton = kc
                                Dim toNoChange As Boolean = False
                                If btn.IsActive Then
                                    If cdlg.lightAction = ActionParts.ButtonLightAction.NoChange Then
                                        btn.BottomRightIcon = Nothing
                                        btn.GradientColor1 = Drawing.Color.FromArgb(255, 255, 255)
                                        btn.GradientColor2 = Drawing.Color.FromArgb(214, 214, 214)
                                        toNoChange = True
                                    Else
                                        btn.BottomRightIcon = ImageListButtonAction.Images(cdlg.lightAction + 1)
                                        btn.GradientColor1 = RGBColor
                                        btn.GradientColor2 = RGBColor
                                        Dim cm As ControlModule = gparent.Tag
                                        If Not cm.ControlDevice.KeypadLightFullColor Then
                                            KMain.MessageDialog.ShowDialog(Me, "Please note some of the buttons configured do not support Full Color", False)
                                        End If
                                    End If

                                    Dim btnAction As New ButtonAction
                                    btnAction.BtnActionType = ButtonAction.ButtonActionType.Color
                                    btnAction.BtnRGBColor = RGBColor.ToArgb
                                    btnAction.BtnLightState = cdlg.lightAction
                                    btnAction.KeypadButton = btn.Tag
                                    _keypadAction.AddButtonAction(btnAction, toNoChange)

                                End If
                            End If
                        Next
                    End If
                Next
            Else
                Exit Sub
            End If
        End If

        ' Reached only after OK in either branch; it labels the pending action and enables adding
        ' or updating it.
        txtActionDescription.Text = "Buttons Action"
        AddContinue.ButtonEnabled = True
        If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub

    ''' <summary>
    ''' Writes an enable or ignore action for every active button from the combo index. Index 0 is
    ''' No Change, 1 is ignore and 2 is enable.
    ''' </summary>
    Private Sub cmbButtonState_SelectionChanged(ByVal sender As Object, ByVal itemText As String) Handles cmbButtonState.SelectionChanged
        ' Returns at once while code is filling the widgets, so loading saved values never creates
        ' actions.
        If ignorePanels Then Exit Sub
        For Each c As Control In panelDevicesView.Controls
            If TypeOf c Is FrontPanelDeviceView Then
                Dim gparent As FrontPanelDeviceView = c

                For Each kc As Control In c.Controls
                    If TypeOf kc Is GuiKeypadButton Then
                        Dim btn As GuiKeypadButton = kc
                        Dim toNoChange As Boolean = False
                        If btn.IsActive Then
                            If cmbButtonState.SelectedIndex = 0 Then  ' No Change 
                                btn.BottomLeftIcon = Nothing
                                toNoChange = True
                            Else
                                ' The combo index is used directly as the icon index, which
                                ' matches InitPanelStatus. Index 1 shows the ignore image and
                                ' index 2 the enabled one.
                                btn.BottomLeftIcon = ImageListButtonEnabled.Images(cmbButtonState.SelectedIndex)
                            End If
                            Dim btnAction As New ButtonAction
                            btnAction.BtnActionType = ButtonAction.ButtonActionType.Ignore
                            btnAction.KeypadButton = btn.Tag
                            ' Only index 1 sets ButtonIgnore; index 2, and index 0 with No Change,
                            ' leave it False.
                            btnAction.ButtonIgnore = cmbButtonState.SelectedIndex = 1
                            _keypadAction.AddButtonAction(btnAction, toNoChange)
                        End If
                    End If
                Next
            End If
        Next
        txtActionDescription.Text = "Buttons Action"
        AddContinue.ButtonEnabled = True
        If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True

    End Sub

    ''' <summary>
    ''' Writes a state action for every active button, but only for buttons whose trigger supports
    ''' the chosen state. Each rejected button gets its own message naming it.
    ''' </summary>
    Private Sub nudStateAction_SelectionChanged(ByVal sender As Object, ByVal itemText As String) Handles nudStateAction.SelectionChanged
        If ignorePanels Then Exit Sub
        For Each c As Control In panelDevicesView.Controls
            If TypeOf c Is FrontPanelDeviceView Then
                Dim gparent As FrontPanelDeviceView = c

                For Each kc As Control In c.Controls
                    If TypeOf kc Is GuiKeypadButton Then
                        Dim btn As GuiKeypadButton = kc
                        Dim toNoChange As Boolean = False
                        If btn.IsActive Then
                            Dim keyButton As KeypadButton = btn.Tag
                            ' The trigger is looked up by the button's index and device ID, and it
                            ' decides whether the state can be set.
                            Dim btnTrigger As ButtonTrigger = ActiveMasterController.Triggers.GetButtonTrigger(keyButton.Index, keyButton.DeviceId, False, 1)
                            ' The trigger must exist, be a States trigger, and have at least the
                            ' chosen number of states. With StatesTotalNumber = 3, index 3 is
                            ' accepted and index 4 is rejected.
                            If (btnTrigger IsNot Nothing) AndAlso (btnTrigger.BtnTriggerType = ButtonTriggerType.States) AndAlso (nudStateAction.SelectedIndex <= btnTrigger.StatesTotalNumber) Then
                                If nudStateAction.SelectedIndex = 0 Then  ' No Change 
                                    ' State 0 means No Change, which is shown as badge -1, the
                                    ' same empty badge ResetControls uses.
                                    btn.TopRightIndex = -1
                                    toNoChange = True
                                Else
                                    btn.TopRightIndex = nudStateAction.SelectedIndex
                                End If
                                Dim btnAction As New ButtonAction
                                btnAction.BtnActionType = ButtonAction.ButtonActionType.State
                                btnAction.KeypadButton = btn.Tag
                                btnAction.ButtonState = nudStateAction.SelectedIndex
                                _keypadAction.AddButtonAction(btnAction, toNoChange)
                            Else
                                ' The message names the button by its label, or by its index when
                                ' the label is empty.
                                KMain.MessageDialog.ShowDialog(Me, "State can be set only to a button with relevant States Trigger, Failed on Button " & IIf(String.IsNullOrEmpty(keyButton.Label), keyButton.Index.ToString, keyButton.Label), False)
                            End If

                        End If
                    End If
                Next
            End If
        Next
        ' These lines run even when every active button was rejected above.
        txtActionDescription.Text = "Buttons Action"
        AddContinue.ButtonEnabled = True
        If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub

    ''' <summary>
    ''' Applies one LCD label setting to every active group label. Passing Nothing means No Change,
    ''' which clears the shown text and the gray marker. Otherwise the text, label type and
    ''' date-time settings are copied.
    ''' </summary>
    Private Sub EditLCDAction(ByVal lblaction As LabelAction)
        For Each c As Control In panelDevicesView.Controls
            If TypeOf c Is FrontPanelDeviceView Then
                Dim gparent As FrontPanelDeviceView = c

                For Each kc As Control In c.Controls
                    If TypeOf kc Is GuiGroupLabelLcd Then
                        Dim btn As GuiGroupLabelLcd = kc
                        Dim groupLbl As GroupLabelLcd = btn.Tag
                        If btn.IsActive Then
                            Dim toNoChange As Boolean = False
                            ' Each label gets its own LabelAction that points at that label's
                            ' GroupLabelLcd, so several selected labels do not share one action
                            ' object.
                            Dim newAction As New LabelAction
                            newAction.GroupLabelLcd = btn.Tag
                            ' With no action, the label's shown text is cleared and toNoChange is
                            ' passed to AddLCDAction as True.
                            If lblaction Is Nothing Then
                                toNoChange = True
                                groupLbl.Label = String.Empty
                                btn.IsGrayed = False
                            Else
                                newAction.GroupLabelText = lblaction.GroupLabelText
                                newAction.LblActionType = lblaction.LblActionType
                                newAction.DateTimeSettings = lblaction.DateTimeSettings
                                groupLbl.Label = lblaction.GroupLabelText
                                ' Graying marks the label as changed by this action, as
                                ' InitPanelStatus does for saved LCD actions.
                                btn.IsGrayed = True
                            End If
                            _keypadAction.AddLCDAction(newAction, toNoChange)
                        End If
                    End If
                Next
            End If
        Next
        ' As with the button handlers, the description is set and the add and update buttons are
        ' enabled even if no label was active.
        txtActionDescription.Text = "LCD Action"
        AddContinue.ButtonEnabled = True
        If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub
End Class
