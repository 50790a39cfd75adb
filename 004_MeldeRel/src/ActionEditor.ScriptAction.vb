' Loads script actions into the ActionEditor's editing controls and decides which kinds of action
' can be offered. InitScriptAction reads the capabilities of the active master controller and of
' each of its control modules, and fills the action-type list from them. It also fills the timer,
' action-group, query and LED-device lists. SetActiveAction then shows an existing action by
' calling SelectActionType, which opens a single tab and clears earlier selections, and then picks
' matching entries in the lists InitScriptAction filled. Because of that, InitScriptAction has to
' run before SetActiveAction.
Imports DriverManager

Partial Public Class ActionEditor
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region " Members "

    'Serial ports--------------------------
    'Keypad panels Status------------------
    'Drivers Commands----------------------

#End Region

#Region " Private Functions/Subroutines "

    ''' <summary>
    ''' Shows _activeAction in the editor. The action is cast according to its Type,
    ''' SelectActionType clears the old selections, and only then are matching items selected, so
    ''' the order inside each case matters. Nothing happens when there is no active action.
    ''' </summary>
    Private Sub SetActiveAction()
        If (_activeAction Is Nothing) Then
            Exit Sub
        End If

        ' An exception anywhere in the cases stops the filling of the remaining controls, is
        ' swallowed by the empty Catch, and control goes on to the description line.
        Try
            Select Case (_activeAction.Type)
                Case ActionType.Keypad
                    ' The cast keypad action is kept in _keypadAction and handed to
                    ' InitPanelStatus to set up the keypad tab.
                    _keypadAction = DirectCast(_activeAction, KeypadAction)
                    SelectActionType(ActionParts.ScriptActionType.PanelsStatus)
                    InitPanelStatus(_keypadAction)

                Case ActionType.Port
                    Dim tgAction As PortAction = DirectCast(_activeAction, PortAction)
                    ' A port action whose GroupId is 4 or 6 opens the relay tab. Any other GroupId
                    ' opens the serial command tab.
                    If tgAction.PortAddress.GroupId = 4 Or tgAction.PortAddress.GroupId = 6 Then
                        SelectActionType(ActionParts.ScriptActionType.RelayCommand)
                        ' The loop does not stop at the first match, so if several ports share the
                        ' address the last one is selected. If none matches, the index stays at
                        ' the -1 that SelectActionType set.
                        For i As Integer = 0 To cmbRelayPort.Items.Count - 1
                            Dim port As GeneralPort = DirectCast(cmbRelayPort.Items(i), GeneralPort)
                            If port.PortAddress.Equals(tgAction.PortAddress) Then
                                cmbRelayPort.SelectedIndex = i
                            End If
                        Next

                        ' RelayCommand.Off checks the Close radio button. Any other value checks
                        ' Open.
                        If tgAction.RelayCommand = ActionParts.RelayCommand.Off Then rbRelayCommandClose.Checked = True Else rbRelayCommandOpen.Checked = True
                    Else
                        SelectActionType(ActionParts.ScriptActionType.PortCommand)
                        For i As Integer = 0 To cmbSerialPort.Items.Count - 1
                            Dim port As GeneralPort = DirectCast(cmbSerialPort.Items(i), GeneralPort)
                            If port.PortAddress.Equals(tgAction.PortAddress) Then
                                cmbSerialPort.SelectedIndex = i
                            End If
                        Next

                        ' The driver tree is positioned at the serial level for this manufacturer,
                        ' model and revision. The last two flags come from GroupId: a GroupId of 1
                        ' passes True and False, and a GroupId of 2 passes False and True.
                        Dim drvNode As New DriverTreeNode(tgAction.DriverManufacturer, tgAction.DriverModel, tgAction.DriverRevision)
                        _driversTreeView.SetTreeView(driverTreeView, drvNode, False, DriversTreeDlg.DriverLevels.Serial, tgAction.PortAddress.GroupId = 1, tgAction.PortAddress.GroupId <> 1)
                        ' This runs before the loops below search cmbTableCmds and
                        ' cmbSerialDriversCommand for the saved command name.
                        RefreshSerialCommands(drvNode)
                        ' A non-empty table name means the action used a command table, so the
                        ' Table radio is checked and the table command is matched by its
                        ' Description.
                        If Not String.IsNullOrEmpty(tgAction.CommandTableName) Then
                            rbTableSet.Checked = True
                            For Each _cmd As Command In cmbTableCmds.Items
                                If _cmd.Description = tgAction.DriversCommandName Then cmbTableCmds.SelectedItem = _cmd
                            Next
                            ' The loop starts at 1 because index 0 is the "None" entry that
                            ' InitScriptAction adds. When no module ID matches, the previous
                            ' selection is left as it was.
                            For i As Integer = 1 To cmbLedsTableDevice.Items.Count - 1
                                Dim cm As ControlModule = DirectCast(cmbLedsTableDevice.Items(i), ControlModule)
                                If cm.ID = tgAction.LedsTableDevice Then cmbLedsTableDevice.SelectedIndex = i
                            Next
                        End If
                        ' This is the fallback to the plain driver command list. It is used when
                        ' there is no table name, when the table group box is hidden, or when no
                        ' table command matched.
                        If String.IsNullOrEmpty(tgAction.CommandTableName) Or Not gbTable.Visible Or cmbTableCmds.SelectedIndex = -1 Then
                            For Each _cmd As Command In cmbSerialDriversCommand.Items
                                If _cmd.Description = tgAction.DriversCommandName Then cmbSerialDriversCommand.SelectedItem = _cmd
                            Next
                        End If
                    End If
                    ' Both the relay and the serial branches end by replacing _portAction with a
                    ' new PortAction built from the loaded action.
                    _portAction = New PortAction(tgAction)

                Case ActionType.Table
                    Dim tgAction As TableAction = DirectCast(_activeAction, TableAction)
                    SelectActionType(ActionParts.ScriptActionType.PortCommand)
                    For i As Integer = 0 To cmbSerialPort.Items.Count - 1
                        Dim port As GeneralPort = DirectCast(cmbSerialPort.Items(i), GeneralPort)
                        If port.PortAddress.Equals(tgAction.PortAddress) Then
                            cmbSerialPort.SelectedIndex = i
                        End If
                    Next

                    ' A table action does not create a new PortAction. It writes its driver and
                    ' port fields into the existing _portAction, so that field must already be
                    ' set, or the assignment fails and the Try is left.
                    _portAction.DriverDeviceType = tgAction.DriverDeviceType
                    _portAction.DriverManufacturer = tgAction.DriverManufacturer
                    _portAction.DriverModel = tgAction.DriverModel
                    _portAction.PortAddress = tgAction.PortAddress
                    _portAction.DriverRevision = tgAction.DriverRevision
                    Dim drvNode As New DriverTreeNode(tgAction.DriverManufacturer, tgAction.DriverModel, tgAction.DriverRevision)
                    _driversTreeView.SetTreeView(driverTreeView, drvNode, False, DriversTreeDlg.DriverLevels.Serial, tgAction.PortAddress.GroupId = 1, tgAction.PortAddress.GroupId <> 1)
                    RefreshSerialCommands(drvNode)

                    ' Up set to True checks rbTableUp. Anything else checks rbTableDown.
                    If (tgAction.Up = True) Then rbTableUp.Checked = True Else rbTableDown.Checked = True
                    For Each name As String In cbTableNames.Items
                        If name = tgAction.DriversTableName Then cbTableNames.SelectedItem = name
                    Next
                    ' This uses the same skip-the-"None" matching as the port case: it starts at
                    ' index 1 and matches on ControlModule ID.
                    For i As Integer = 1 To cmbLedsTableDevice.Items.Count - 1
                        Dim cm As ControlModule = DirectCast(cmbLedsTableDevice.Items(i), ControlModule)
                        If cm.ID = tgAction.LedsTableDevice Then cmbLedsTableDevice.SelectedIndex = i
                    Next

                Case ActionType.Timer
                    Dim tgAction As TimerAction = DirectCast(_activeAction, TimerAction)
                    SelectActionType(ActionParts.ScriptActionType.Timer)
                    ' A timer trigger is matched by its MacroName against the action's
                    ' TriggerName.
                    For Each cnt As TimerTrigger In cbTimerTrigger.Items
                        If cnt.MacroName = tgAction.TriggerName Then cbTimerTrigger.SelectedItem = cnt
                    Next
                    ' Index 0 of cbTimerState stands for on and index 1 for off.
                    cbTimerState.SelectedIndex = IIf(tgAction.TimerOn = True, 0, 1)

                Case ActionType.ActionGroup
                    Dim tgAction As ActionGroupAction = DirectCast(_activeAction, ActionGroupAction)
                    SelectActionType(ActionParts.ScriptActionType.ActionGroup)
                    ' The action group is found by comparing each trigger's MacroName with
                    ' TriggerName. The list was filled by InitScriptAction.
                    For Each agTrg As ActionGroupTrigger In ComboBoxActionGroups.Items
                        If agTrg.MacroName = tgAction.TriggerName Then
                            ComboBoxActionGroups.SelectedItem = agTrg
                        End If
                    Next
                Case ActionType.Query
                    Dim tgAction As QueryAction = DirectCast(_activeAction, QueryAction)
                    SelectActionType(ActionParts.ScriptActionType.Query)
                    ' A query row is selected only when the port action in its Tag matches on
                    ' address, query name, manufacturer, model and revision all at once. Every row
                    ' that matches is selected.
                    For Each item As ListViewItem In ListViewQueryTriggers.Items
                        Dim qTrg As QueryTrigger = DirectCast(item.Tag, QueryTrigger)
                        If qTrg.PortAction.PortAddress.Equals(tgAction.PortAddress) And qTrg.PortAction.QueryName = tgAction.QueryName _
                                And qTrg.PortAction.DriverManufacturer = tgAction.DriverManufacturer And qTrg.PortAction.DriverModel = tgAction.DriverModel _
                                And qTrg.PortAction.DriverRevision = tgAction.DriverRevision Then
                            item.Selected = True
                        End If
                    Next
                    ' This uses the same mapping as the timer state: on is index 0 and off is
                    ' index 1.
                    cbQueryState.SelectedIndex = IIf(tgAction.IsOn = True, 0, 1)
                Case ActionType.SiteCtrlMsg
                    Dim tgAction As SiteCtrlMsgAction = DirectCast(_activeAction, SiteCtrlMsgAction)
                    SelectActionType(ActionParts.ScriptActionType.SitCtrlMsg)
                    ' The port, query name and status are each matched by equality against the
                    ' items already in their combos. A value that is not found leaves that combo
                    ' unselected.
                    For Each tmpPort As GeneralPort In ComboBoxSiteCtrlPort.Items
                        If tmpPort.PortAddress.Equals(tgAction.PortAddress) Then
                            ComboBoxSiteCtrlPort.SelectedItem = tmpPort
                        End If
                    Next
                    For Each tmpQuery As String In ComboBoxSiteCtrlQueries.Items
                        If tgAction.QueryName.Equals(tmpQuery) Then
                            ComboBoxSiteCtrlQueries.SelectedItem = tmpQuery
                        End If
                    Next
                    For Each tmpStatus As String In ComboBoxSiteCtrlStatus.Items
                        If tmpStatus.Equals(tgAction.Status) Then
                            ComboBoxSiteCtrlStatus.SelectedItem = tmpStatus
                        End If
                    Next
                    TextBoxSiteCtrlMsg.Text = tgAction.Message
                    CheckBoxQueryUseParesedRes.Checked = tgAction.UseParsedResponse
                Case ActionType.PowerAmp
                    Dim tgAction As PowerAmpAction = DirectCast(_activeAction, PowerAmpAction)
                    SelectActionType(ActionParts.ScriptActionType.PowerAmpCommand)
                    ' The mapping here is the reverse of the timer and query states. OnOff True
                    ' selects index 1, and False selects index 0.
                    CBVolumeAction.SelectedIndex = IIf(tgAction.OnOff = True, 1, 0)
                    For Each item As ActionParts.PowerAmpCommandItem In CBPowerAmpCmnds.Items
                        If item.Item = tgAction.Command Then CBPowerAmpCmnds.SelectedItem = item
                    Next
                    ' A SliderValue outside the track bar's Minimum to Maximum range makes the
                    ' WinForms TrackBar throw, which ends the Try.
                    trbDbValue.Value = tgAction.SliderValue

                Case ActionType.Switcher
                    Dim tgAction As SwitcherAction = DirectCast(_activeAction, SwitcherAction)
                    SelectActionType(ActionParts.ScriptActionType.SwitcherCommand)
                    For Each item As KeypadButton In CBSwitcherCmds.Items
                        ' A switcher command is matched by the KeypadButton Index against the
                        ' saved CommandID.
                        If item.Index = tgAction.CommandID Then CBSwitcherCmds.SelectedItem = item
                    Next

                Case ActionType.Delay
                    Dim tgAction As DelayAction = DirectCast(_activeAction, DelayAction)
                    SelectActionType(ActionParts.ScriptActionType.Delay)
                    ' The stored Delay is divided by 1000 for the wait box, and VB's / operator
                    ' gives a fraction. For example, 2500 becomes 2.5.
                    nudWaitDuration.Value = CType(tgAction.Delay / 1000, Decimal)
            End Select

        Catch
        End Try
        ' This line sits outside the Try, so the description text is refreshed even when filling
        ' the controls failed.
        txtActionDescription.Text = _activeAction.ToString()
    End Sub

    ''' <summary>
    ''' Builds the list of action types the current hardware supports and refills the trigger, query
    ''' and LED-device lists. Nothing is done when there is no master controller.
    ''' </summary>
    Private Sub InitScriptAction()
        If (ActiveMasterController Is Nothing) Then
            Exit Sub
        End If

        ' Relay support comes from the relay entry of the control device being greater than zero.
        ' The modules are checked further down.
        Dim hasRelay As Boolean = ActiveMasterController.ControlDevice(PortsInfo.PortType.Relay) > 0

        Dim keypadActive As Boolean = ActiveMasterController.ControlDevice.KeypadActive
        Dim labelsActive As Boolean = ActiveMasterController.ControlDevice.LabelsCount > 0

        Dim hasSwitcher As Boolean = ActiveMasterController.ControlDevice.HasSwitcher
        Dim hasPowerAmp As Boolean = ActiveMasterController.ControlDevice.HasPowerAmp
        Dim keypadLighted As Boolean = ActiveMasterController.ControlDevice.KeypadLightActive
        Dim hasStates As Boolean = ActiveMasterController.ControlDevice.KeypadButtonsCount > 0
        Dim hasLeds As Boolean = ActiveMasterController.ControlDevice.HasLeds

        Dim HasTimer As Boolean
        Dim hasQuery As Boolean
        Dim hasActionGroup As Boolean
        Dim hasEthernet As Boolean

        Dim stateTriggers As New List(Of BasicTrigger)
        ' GetTriggersByType returns whether any trigger of that type exists, and that result is
        ' used as the flag. Each call gets a fresh list.
        HasTimer = ActiveMasterController.Triggers.GetTriggersByType(TriggerType.Timer, stateTriggers)
        Dim buttonTriggers As New List(Of ButtonTrigger)
        Dim IRTriggerExist As Boolean = ActiveMasterController.Triggers.GetStateTriggers(buttonTriggers)
        stateTriggers = New List(Of BasicTrigger)
        hasQuery = ActiveMasterController.Triggers.GetTriggersByType(TriggerType.Query, stateTriggers)
        stateTriggers = New List(Of BasicTrigger)
        ' The action-group type is offered only when groups exist and the trigger being edited is
        ' not itself an action group. Because And does not short-circuit, ActiveTrigger is read in
        ' every case.
        hasActionGroup = ActiveMasterController.Triggers.GetTriggersByType(TriggerType.ActionGroup, stateTriggers) And ActiveTrigger.Type <> TriggerType.ActionGroup
        hasEthernet = ActiveMasterController.ControlDevice.HasEthernet
        ' Each flag is updated only while it is still False, so any single module that has a
        ' feature turns it on. For hasStates, modules whose SlaveType is IRInSlave do not count,
        ' while the master's own check above has no such exclusion.
        For Each cnt As ControlModule In ActiveMasterController.ControlModules
            If Not hasRelay Then hasRelay = (cnt.ControlDevice(PortsInfo.PortType.Relay) > 0)
            If Not keypadActive Then keypadActive = cnt.ControlDevice.KeypadActive
            If Not keypadLighted Then keypadLighted = cnt.ControlDevice.KeypadLightActive
            If Not labelsActive Then labelsActive = (cnt.ControlDevice.LabelsCount > 0)
            If Not hasSwitcher Then hasSwitcher = cnt.ControlDevice.HasSwitcher
            If Not hasPowerAmp Then hasPowerAmp = cnt.ControlDevice.HasPowerAmp
            If Not hasStates Then hasStates = (cnt.ControlDevice.KeypadButtonsCount > 0 And cnt.ControlDevice.SlaveType <> ControlDevice.DeviceSlaveType.IRInSlave)
            If Not hasLeds Then hasLeds = cnt.ControlDevice.HasLeds
        Next

        ' Every ScriptActionType value is visited in enum order. PortCommand and Delay are always
        ' added, SitCtrlMsg is added exactly when Ethernet is present, and a value not handled in
        ' the Select stays added by default.
        For Each at As ActionParts.ScriptActionType In [Enum].GetValues(GetType(ActionParts.ScriptActionType))
            Dim atI As New ActionParts.ScriptActionTypeItem(at)
            Dim add As Boolean = True
            Select Case at
                Case ActionParts.ScriptActionType.PortCommand
                    add = True
                Case ActionParts.ScriptActionType.Delay
                    add = True
                Case ActionParts.ScriptActionType.RelayCommand
                    If Not hasRelay Then add = False
                Case ActionParts.ScriptActionType.PanelsStatus
                    ' Panel status is offered if any one of keypad, labels, button states or LEDs
                    ' is present.
                    If Not (keypadActive Or labelsActive Or hasStates Or hasLeds) Then add = False
                Case ActionParts.ScriptActionType.SwitcherCommand
                    If Not hasSwitcher Then add = False
                Case ActionParts.ScriptActionType.PowerAmpCommand
                    If Not hasPowerAmp Then add = False
                Case ActionParts.ScriptActionType.Timer
                    If Not HasTimer Then add = False
                Case ActionParts.ScriptActionType.Query
                    If Not hasQuery Then add = False
                Case ActionParts.ScriptActionType.ActionGroup
                    If Not hasActionGroup Then add = False
                Case ActionParts.ScriptActionType.SitCtrlMsg
                    add = hasEthernet
            End Select
            If add Then lstActionType.Items.Add(atI)
        Next

        ' After the type list is built, the power-amp volume controls start hidden and with
        ' nothing selected, and the panel lock state starts at index 0.
        InitButtons()
        ResetPanels()
        CBVolumeAction.SelectedIndex = -1
        trbDbValue.Visible = False
        lblDbValue.Visible = False
        CBVolumeAction.Visible = False
        VolumeMuteLabel.Visible = False
        CBPanelLockState.SelectedIndex = 0
        ' Each list below is cleared before it is refilled, so calling InitScriptAction again does
        ' not add duplicates.
        cbTimerTrigger.Items.Clear()
        Dim timersTriggers As New List(Of BasicTrigger)
        If (ActiveMasterController.Triggers.GetTriggersByType(TriggerType.Timer, timersTriggers)) Then
            For Each cnt As TimerTrigger In timersTriggers
                cbTimerTrigger.Items.Add(cnt)
            Next
        End If
        cbTimerState.SelectedIndex = -1

        ComboBoxActionGroups.Items.Clear()
        Dim agTriggers As New List(Of BasicTrigger)
        If (ActiveMasterController.Triggers.GetTriggersByType(TriggerType.ActionGroup, agTriggers)) Then
            For Each agt As ActionGroupTrigger In agTriggers
                ComboBoxActionGroups.Items.Add(agt)
            Next
        End If
        ComboBoxActionGroups.SelectedIndex = -1

        ListViewQueryTriggers.Items.Clear()
        Dim qTriggersHash As New List(Of QueryTrigger)
        ' Each query trigger becomes a row whose text is "Query:" followed by the query name, " -
        ' " and the matching serial port's text, or nothing after the dash when no port matches.
        ' This depends on cmbSerialPort already holding its ports. The Tag keeps the trigger for
        ' SetActiveAction to match against.
        If (ActiveMasterController.Triggers.GetQueryTriggersPerQuery(qTriggersHash)) Then
            For Each qTrg As QueryTrigger In qTriggersHash
                Dim portName = String.Empty
                For i As Integer = 0 To cmbSerialPort.Items.Count - 1
                    Dim port As GeneralPort = DirectCast(cmbSerialPort.Items(i), GeneralPort)
                    If port.PortAddress.Equals(qTrg.PortAction.PortAddress) Then portName = port.ToString()
                Next
                Dim it As New ListViewItem("Query:" & qTrg.PortAction.QueryName & " - " & portName)
                it.Tag = qTrg
                ListViewQueryTriggers.Items.Add(it)
            Next
        End If
        cbQueryState.SelectedIndex = -1
        cmbLedsTableDevice.Items.Clear()
        ' "None" always takes index 0, which is why SetActiveAction's LED-device loops start at 1.
        ' The master controller is added only if it has LEDs, and a module only if its SameAsID is
        ' -1 and it has LEDs.
        cmbLedsTableDevice.Items.Add("None")
        If (_activeMasterController.ControlDevice.HasLeds) Then
            cmbLedsTableDevice.Items.Add(_activeMasterController)
        End If
        For Each cm As ControlModule In _activeMasterController.ControlModules
            If cm.SameAsID = -1 AndAlso cm.ControlDevice.HasLeds Then cmbLedsTableDevice.Items.Add(cm)
        Next

        cmbLedsTableDevice.SelectedIndex = -1

        InitSiteCtrlMsgTab()

        nudWaitDuration.Value = 0
    End Sub

    ''' <summary>
    ''' Switches the editor to one action type. It selects that type's entry in lstActionType, shows
    ''' only its tab and clears every selection, so callers must set their values after calling it.
    ''' </summary>
    Private Sub SelectActionType(ByVal at As ActionParts.ScriptActionType)
        If Not tabsAction.Visible Then tabsAction.Visible = True
        Dim i As Integer = 0
        ' If the type is not in the list, i stays 0 and the first entry is selected. The list is
        ' never empty after InitScriptAction, which always adds PortCommand and Delay.
        For index As Integer = 0 To lstActionType.Items.Count - 1
            If lstActionType.Items(index).Item = at Then i = index
        Next
        lstActionType.SelectedIndex = i

        ' Clearing and then adding leaves exactly one tab page. A type with no branch here leaves
        ' the tab control empty.
        tabsAction.TabPages.Clear()
        If (at = ActionParts.ScriptActionType.PortCommand) Then
            tabsAction.TabPages.Add(TabPageSerial)
        ElseIf (at = ActionParts.ScriptActionType.RelayCommand) Then
            tabsAction.TabPages.Add(TabPageRelay)
        ElseIf (at = ActionParts.ScriptActionType.PanelsStatus) Then
            tabsAction.TabPages.Add(TabPageKeypad)
        ElseIf (at = ActionParts.ScriptActionType.SwitcherCommand) Then
            tabsAction.TabPages.Add(TabPageSwitcher)
        ElseIf (at = ActionParts.ScriptActionType.PowerAmpCommand) Then
            tabsAction.TabPages.Add(TabPagePowerAmp)
        ElseIf (at = ActionParts.ScriptActionType.Timer) Then
            tabsAction.TabPages.Add(TabPageTimer)
        ElseIf (at = ActionParts.ScriptActionType.Delay) Then
            tabsAction.TabPages.Add(TabPageDelay)
        ElseIf (at = ActionParts.ScriptActionType.Query) Then
            tabsAction.TabPages.Add(TabPageQuery)
        ElseIf (at = ActionParts.ScriptActionType.ActionGroup) Then
            tabsAction.TabPages.Add(TabPageActionGroup)
        ElseIf (at = ActionParts.ScriptActionType.SitCtrlMsg) Then
            tabsAction.TabPages.Add(TabPageSiteCtrlMsg)
        End If

        ' Clearing these selections stops the choices of a previously shown action from carrying
        ' over into the new one. The add button is disabled, and the update button is disabled
        ' only when it is visible.
        cmbRelayPort.SelectedIndex = -1
        cmbSerialDriversCommand.SelectedIndex = -1
        CBSwitcherCmds.SelectedIndex = -1
        CBPowerAmpCmnds.SelectedIndex = -1
        cbTimerState.SelectedIndex = -1
        nudWaitDuration.Value = 0
        cbQueryState.SelectedIndex = -1
        ComboBoxActionGroups.SelectedIndex = -1
        ComboBoxSiteCtrlStatus.SelectedIndex = -1
        AddContinue.ButtonEnabled = False
        If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = False
    End Sub

#End Region

End Class
