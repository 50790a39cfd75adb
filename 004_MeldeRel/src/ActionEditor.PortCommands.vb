' Turns the editor's current selections into a script action and fills the lists those selections
' come from. InitPorts and InitButtons fill the port, device and switcher lists from the active
' master controller and its control modules. The event handlers then record the chosen port,
' driver, command or table into the shared _portAction, write a suggested description and enable
' the add/update buttons. GenerateAction finally reads _portAction, _keypadAction and the controls
' directly to build _activeAction for the chosen action type. Handlers that pick one kind of
' serial command clear the other kinds, so that only one of them stays selected.
Imports ActionParts
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports WeifenLuo.WinFormsUI.Docking

Partial Public Class ActionEditor
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Builds _activeAction from the selected action type, reading both the controls and the state
    ''' that the handlers below have stored in _portAction. Every branch except the relay branch
    ''' assumes its own combo or list has a selection.
    ''' </summary>
    Private Sub GenerateAction()

        ' Exits without changing _activeAction when nothing is selected or the item is not a
        ' ScriptActionTypeItem.
        If lstActionType.SelectedItem Is Nothing Or Not TypeOf lstActionType.SelectedItem Is ScriptActionTypeItem Then Exit Sub

        Dim actionSelected As ScriptActionTypeItem = lstActionType.SelectedItem

        Select Case actionSelected.Item
            Case ScriptActionType.PanelsStatus 'keypads
                ' The keypad action takes the toggle and state currently being edited before the
                ' active action is built from it.
                Me._keypadAction.ToggleNumber = _activeToggle
                Me._keypadAction.StateNumber = _activeState
                _activeAction = New KeypadAction(_keypadAction)
            Case ScriptActionType.PortCommand
                Dim onTable As Integer
                ' onTable is 1 only when the table group is shown and Up or Down is chosen. The
                ' Set option counts as a single command, not a table command.
                If gbTable.Visible AndAlso (rbTableUp.Checked Or rbTableDown.Checked) Then onTable = 1 Else onTable = 0
                ' Mixes Integer and Boolean in a bitwise And. True converts to -1, so 1 And -1 = 1
                ' and the test passes. If onTable is 0 or no table name is selected, the result is
                ' 0 and the plain port branch runs.
                If (onTable And Me.cbTableNames.SelectedIndex >= 0) > 0 Then 'table command
                    ' A table action inherits the port and driver identity stored in _portAction
                    ' by the serial handlers, and takes the table name straight from the combo.
                    Dim newAction As New TableAction
                    newAction.DriverDeviceType = _portAction.DriverDeviceType
                    newAction.DriverManufacturer = _portAction.DriverManufacturer
                    newAction.DriverModel = _portAction.DriverModel
                    newAction.PortAddress = _portAction.PortAddress
                    newAction.DriverRevision = _portAction.DriverRevision
                    newAction.DriversTableName = cbTableNames.SelectedItem
                    ' Index 0 of the LED device list is treated as "no device", so selecting index
                    ' 0 or nothing both store -1.
                    If Me.cmbLedsTableDevice.SelectedIndex > 0 Then
                        Dim selectedDevice As ControlModule = Me.cmbLedsTableDevice.SelectedItem
                        If Not selectedDevice Is Nothing Then newAction.LedsTableDevice = selectedDevice.ID
                    Else
                        newAction.LedsTableDevice = -1
                    End If
                    newAction.Up = Me.rbTableUp.Checked
                    ' The table's command list is looked up again from the driver named by
                    ' manufacturer, model and revision, so it matches the driver chosen in the
                    ' tree.
                    Dim newDriver As New DriverManager.DriverTreeNode(newAction.DriverManufacturer, newAction.DriverModel, newAction.DriverRevision)
                    newAction.CommandList = newDriver.GetRevision.GetTableCommands(newAction.DriversTableName, False)
                    _activeAction = New TableAction(newAction)
                Else 'no table command
                    ' Applies the same LED device rule as the table branch, but writes it onto the
                    ' shared _portAction.
                    If Me.cmbLedsTableDevice.SelectedIndex > 0 Then
                        Dim selectedDevice As ControlModule = Me.cmbLedsTableDevice.SelectedItem
                        If Not selectedDevice Is Nothing Then _portAction.LedsTableDevice = selectedDevice.ID
                    Else
                        _portAction.LedsTableDevice = -1
                    End If
                    ' Drops any stale table name when no valid table choice exists. That covers
                    ' three cases: the table group is hidden, Up or Down is chosen with no name
                    ' selected, or Set is chosen with no table command selected.
                    If (gbTable.Visible = False) Or (rbTableSet.Checked = False And cbTableNames.SelectedIndex = -1) Or (rbTableSet.Checked And cmbTableCmds.SelectedIndex = -1) Then _portAction.CommandTableName = String.Empty
                    _activeAction = New PortAction(_portAction)
                End If

            Case ScriptActionType.RelayCommand
                ' Reads the relay port straight from the combo. Open maps to On_ and Close maps to
                ' Off, the same mapping rbRelayCommandOpen_CheckedChanged uses.
                _portAction.PortAddress = TryCast(cmbRelayPort.SelectedItem, GeneralPort).PortAddress
                _portAction.RelayCommand = CType(IIf(rbRelayCommandClose.Checked, RelayCommand.Off, RelayCommand.On_), RelayCommand)
                _activeAction = New PortAction(_portAction)
            Case ScriptActionType.SwitcherCommand
                Dim newAction As New SwitcherAction
                Dim selectedButton As KeypadButton = CBSwitcherCmds.SelectedItem
                ' A switcher action is identified only by the chosen keypad button's index and the
                ' ID of the device that owns it.
                newAction.CommandID = selectedButton.Index
                newAction.DeviceID = selectedButton.DeviceId
                _activeAction = New SwitcherAction(newAction)
            Case ScriptActionType.Timer
                Dim newAction As New TimerAction
                Dim selectedTrigger As TimerTrigger = cbTimerTrigger.SelectedItem
                newAction.TriggerName = selectedTrigger.MacroName
                ' Index 0 of the state combo means on; any other index means off.
                newAction.TimerOn = IIf(cbTimerState.SelectedIndex = 0, True, False)
                _activeAction = New TimerAction(newAction)
            Case ScriptActionType.ActionGroup
                Dim newAction As New ActionGroupAction
                Dim selectedActionGroup As ActionGroupTrigger = ComboBoxActionGroups.SelectedItem
                newAction.TriggerName = selectedActionGroup.MacroName
                _activeAction = New ActionGroupAction(newAction)
            Case ScriptActionType.Query
                Dim newAction As New QueryAction
                ' Uses the first selected query trigger and takes its name, port and driver
                ' identity from that trigger's own port action.
                Dim selectedItem As ListViewItem = ListViewQueryTriggers.SelectedItems(0)
                Dim selectedTrigger As QueryTrigger = selectedItem.Tag
                newAction.QueryName = selectedTrigger.PortAction.QueryName
                newAction.PortAddress = selectedTrigger.PortAction.PortAddress
                newAction.DriverManufacturer = selectedTrigger.PortAction.DriverManufacturer
                newAction.DriverModel = selectedTrigger.PortAction.DriverModel
                newAction.DriverRevision = selectedTrigger.PortAction.DriverRevision
                newAction.IsOn = IIf(cbQueryState.SelectedIndex = 0, True, False)
                _activeAction = New QueryAction(newAction)
            Case ScriptActionType.SitCtrlMsg
                Dim newAction As New SiteCtrlMsgAction
                ' With no query selected, the name falls back to the value described in the
                ' comment below.
                If Me.ComboBoxSiteCtrlQueries.SelectedIndex >= 0 Then
                    newAction.QueryName = Me.ComboBoxSiteCtrlQueries.SelectedItem
                Else
                    newAction.QueryName = "Alert" ' the older versions supported only Site contrl module communication via alert 
                End If
                If Me.ComboBoxSiteCtrlPort.SelectedIndex >= 0 Then
                    newAction.PortAddress = Me.ComboBoxSiteCtrlPort.SelectedItem.PortAddress
                Else
                    ' With no port selected, the address is set to 0,0,0.
                    newAction.PortAddress = New PortsInfo.PortAddress(0, 0, 0)
                End If
                newAction.Status = Me.ComboBoxSiteCtrlStatus.SelectedItem
                newAction.Message = Me.TextBoxSiteCtrlMsg.Text
                newAction.UseParsedResponse = Me.CheckBoxQueryUseParesedRes.Checked
                _activeAction = New SiteCtrlMsgAction(newAction)
            Case ScriptActionType.PowerAmpCommand
                Dim newAction As New PowerAmpAction
                Dim selectedPowerAmpCmnd As PowerAmpCommandItem = CBPowerAmpCmnds.SelectedItem
                newAction.Command = selectedPowerAmpCmnd.Item
                ' OnOff stores the index of the volume action combo, not a Boolean.
                newAction.OnOff = CBVolumeAction.SelectedIndex
                newAction.SliderValue = Me.trbDbValue.Value
                _activeAction = New PowerAmpAction(newAction)
            Case ScriptActionType.Delay
                Dim newAction As New DelayAction
                ' The duration box value is multiplied by 1000. For example, 2.5 in the box
                ' becomes 2500.
                newAction.Delay = nudWaitDuration.Value * 1000
                _activeAction = New DelayAction(newAction)
        End Select
        ' These shared fields are set after the Select on whichever action the matching case
        ' built.
        _activeAction.Description = Me.txtActionDescription.Text
        _activeAction.ToggleNumber = _activeToggle
        _activeAction.StateNumber = _activeState

    End Sub

    ''' <summary>
    ''' Lays out selectable device panels in panelDevicesView from top to bottom and fills the
    ''' switcher command list. The value each Display call returns is used as the vertical offset
    ''' for the next panel.
    ''' </summary>
    Private Sub InitButtons()
        ' A device is selectable if it has an active keypad, labels, keypad buttons, or LEDs whose
        ' first LED belongs to a knob.
        Dim left As Boolean = ActiveMasterController.ControlDevice.KeypadActive
        Dim middle As Boolean = ActiveMasterController.ControlDevice.LabelsCount > 0
        Dim right As Boolean = ActiveMasterController.ControlDevice.KeypadButtonsCount > 0
        ' AndAlso ensures Panels(0).Leds(0) is only indexed when the device reports LEDs.
        Dim bottom As Boolean = ActiveMasterController.ControlDevice.HasLeds AndAlso ActiveMasterController.ControlDevice.DeviceXml.Panels(0).Leds(0).ParentType = "Knob"
        Dim availableToSelect As Boolean = left Or middle Or right Or bottom

        Dim psBttom As Integer = 0
        If availableToSelect Then
            ' The master controller is drawn at the top left. Its returned value plus a 10 pixel
            ' gap becomes the Y position for the first module.
            psBttom = ActiveMasterController.Display(Me.panelDevicesView, New Point(0, 0), Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(32, Byte), Integer)), New MouseEventHandler(AddressOf HandleButtonClick), New MouseEventHandler(AddressOf HandleLedsClick), New MouseEventHandler(AddressOf HandleLabelClick), New MouseEventHandler(AddressOf HandlePanelClick))
            psBttom = psBttom + 10
        End If

        ' Worked example: the master returns 120, so psBttom is 130. A module returning 80 is
        ' drawn at Y 130, and the next module starts at 130 + 80 + 10 = 220.
        For Each controlMod As ControlModule In ActiveMasterController.ControlModules
            ' IR-input slaves and slaves with no KNET function are never drawn.
            If controlMod.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.IRInSlave Or controlMod.ControlDevice.SlaveType = ControlDevice.DeviceSlaveType.NoKNETFuncSlaveOnly Then Continue For
            left = controlMod.ControlDevice.KeypadActive
            middle = controlMod.ControlDevice.LabelsCount > 0
            right = controlMod.ControlDevice.KeypadButtonsCount > 0
            bottom = controlMod.ControlDevice.HasLeds AndAlso controlMod.ControlDevice.DeviceXml.Panels(0).Leds(0).ParentType = "Knob"
            availableToSelect = left Or middle Or right Or bottom
            ' Modules that mirror another module (SameAsID other than -1) or have nothing
            ' selectable are skipped, and they take no vertical space.
            If controlMod.SameAsID <> -1 Or Not availableToSelect Then Continue For
            psBttom = psBttom + _
                controlMod.Display(Me.panelDevicesView, New Point(0, psBttom), Color.FromArgb(CType(CType(48, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(32, Byte), Integer)), New MouseEventHandler(AddressOf HandleButtonClick), New MouseEventHandler(AddressOf HandleLedsClick), New MouseEventHandler(AddressOf HandleLabelClick), New MouseEventHandler(AddressOf HandlePanelClick))
            psBttom = psBttom + 10
        Next

        ' The detail panels start disabled, whatever was drawn above.
        Me.pnlButtonStatus.Enabled = False
        Me.panelSetLabel.Enabled = False
        Me.panelLockPanel.Enabled = False
        Me.panelLeds.Enabled = False

        ' Only buttons marked as switcher buttons are offered. They come from the master
        ' controller and from modules that do not mirror another module, in that order.
        Me.CBSwitcherCmds.Items.Clear()
        For Each key As KeypadButton In _activeMasterController.KeypadButtons
            If key.Switcher Then CBSwitcherCmds.Items.Add(key)
        Next
        For Each controlMod As ControlModule In _activeMasterController.ControlModules
            If controlMod.SameAsID = -1 Then
                For Each key As KeypadButton In controlMod.KeypadButtons
                    If key.Switcher Then CBSwitcherCmds.Items.Add(key)
                Next key
            End If
        Next


    End Sub

    ''' <summary>
    ''' Fills three port combos from the master controller's ports and then from each control
    ''' module's ports, sorting by port type. Serial (RS232/RS485) and non-reserved Ethernet ports
    ''' go to both the serial and site-control lists. IR ports go only to the serial list. Relay
    ''' ports and digital output ADIO ports go to the relay list.
    ''' </summary>
    Private Sub InitPorts()
        Me.cmbSerialPort.Items.Clear()
        Me.cmbRelayPort.Items.Clear()
        Me.ComboBoxSiteCtrlPort.Items.Clear()

        ' The combos are cleared before this check, so they stay empty when there is no
        ' controller.
        If ActiveMasterController Is Nothing Then Exit Sub

        Dim ports As List(Of GeneralPort) = ActiveMasterController.Ports
        For Each port As GeneralPort In ports
            'Serial Port combo box
            If TypeOf port Is Rs232Port OrElse TypeOf port Is Rs485Port Then
                Me.cmbSerialPort.Items.Add(port) 'serial combobox
                Me.ComboBoxSiteCtrlPort.Items.Add(port)
            ElseIf TypeOf port Is IrPort Then
                Me.cmbSerialPort.Items.Add(port)
            ElseIf TypeOf port Is EthernetPort Then
                Dim netport As EthernetPort = port
                ' Ethernet ports whose protocol is Reserved are left out of both lists.
                If netport.Properties.Protocol <> EthernetProtocol.Reserved Then
                    Me.cmbSerialPort.Items.Add(port) 'serial combobox
                    Me.ComboBoxSiteCtrlPort.Items.Add(port)
                End If
            ElseIf TypeOf port Is RelayPort Then
                Me.cmbRelayPort.Items.Add(port)
            ElseIf TypeOf port Is AdioPort Then
                Dim tportGeneral As AdioPort = port
                ' Only ADIO ports that are digital and not inputs can be driven as relays. Analog
                ' or input ADIO ports are skipped.
                If tportGeneral.Properties.Isdigital AndAlso Not tportGeneral.Properties.IsInput Then Me.cmbRelayPort.Items.Add(port)
            End If
        Next port
        'merging ports from additional cm
        For Each controlMod As ControlModule In ActiveMasterController.ControlModules
            ' Applies the same classification to every control module, with no SameAsID filtering
            ' here.
            ports = controlMod.Ports
            For Each port As GeneralPort In ports
                'Serial Port combo box
                If TypeOf port Is Rs232Port OrElse TypeOf port Is Rs485Port Then
                    Me.cmbSerialPort.Items.Add(port) 'serial combobox
                    Me.ComboBoxSiteCtrlPort.Items.Add(port)
                ElseIf TypeOf port Is IrPort Then
                    Me.cmbSerialPort.Items.Add(port)
                ElseIf TypeOf port Is EthernetPort Then
                    Dim netport As EthernetPort = port
                    If netport.Properties.Protocol <> EthernetProtocol.Reserved Then
                        Me.cmbSerialPort.Items.Add(port) 'serial combobox
                        Me.ComboBoxSiteCtrlPort.Items.Add(port)
                    End If
                ElseIf TypeOf port Is RelayPort Then
                    Me.cmbRelayPort.Items.Add(port)
                ElseIf TypeOf port Is AdioPort Then
                    Dim tportGeneral As AdioPort = port
                    If tportGeneral.Properties.Isdigital AndAlso Not tportGeneral.Properties.IsInput Then Me.cmbRelayPort.Items.Add(port)
                End If
            Next port
        Next

        ' Selecting the first serial port raises cmbSerialPort_SelectedIndexChanged, which loads
        ' that port's driver tree and commands. With no serial ports the selection stays empty.
        If Me.cmbSerialPort.Items.Count > 0 Then Me.cmbSerialPort.SelectedIndex = 0
    End Sub

#Region "Event handlers"

    ''' <summary>
    ''' Shows the action tabs only for a valid action type, and clears the description so text from
    ''' the previous type is not kept.
    ''' </summary>
    Private Sub lstActionType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstActionType.SelectedIndexChanged
        If lstActionType.SelectedItem Is Nothing Or Not TypeOf lstActionType.SelectedItem Is ScriptActionTypeItem Then
            tabsAction.Visible = False
            Exit Sub
        End If

        Dim actionSelected As ScriptActionTypeItem = lstActionType.SelectedItem
        SelectActionType(actionSelected.Item)
        txtActionDescription.Clear()
        tabsAction.Visible = True

    End Sub

    ''' <summary>
    ''' On a port change, points _portAction at the new port, adopts that port's own driver (or
    ''' blank driver fields if it has none) and clears any chosen command before the driver tree and
    ''' command list are rebuilt.
    ''' </summary>
    Private Sub cmbSerialPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSerialPort.SelectedIndexChanged

        Dim port As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)
        If Not _portAction Is Nothing AndAlso Not port Is Nothing Then
            _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)
            If Not port.DriverTreeNode Is Nothing Then
                _portAction.DriverManufacturer = port.DriverTreeNode.strVendor
                _portAction.DriverModel = port.DriverTreeNode.strDevice
                _portAction.DriverRevision = port.DriverTreeNode.strRevision

                _portAction.DriversCommandAction = String.Empty
                _portAction.DriversCommandName = String.Empty
                _portAction.DriversCommandGroup = String.Empty
            Else
                _portAction.DriverManufacturer = String.Empty
                _portAction.DriverModel = String.Empty
                _portAction.DriverRevision = String.Empty

                _portAction.DriversCommandAction = String.Empty
                _portAction.DriversCommandName = String.Empty
                _portAction.DriversCommandGroup = String.Empty
            End If
            RefreshSerialDriver()
        End If


        ' The description is refreshed only when the command combo still shows text after the
        ' refresh.
        If cmbSerialDriversCommand.Text.Length > 0 Then
            txtActionDescription.Text = cmbSerialPort.Text + " - " + cmbSerialDriversCommand.Text
        End If

        ' Adding or updating stays disabled until a command, table or table command is picked for
        ' the new port.
        AddContinue.ButtonEnabled = False : If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = False


    End Sub

    ''' <summary>
    ''' Expects a serial port to be selected. Rebuilds the driver tree for the port's driver and
    ''' keeps the new dialog in _driversTreeView, which driverTreeView_AfterSelect uses to read the
    ''' chosen node.
    ''' </summary>
    Private Sub RefreshSerialDriver()
        If _portAction Is Nothing Then Exit Sub
        Dim port As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)
        _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)
        _driversTreeView = New DriverManager.DriversTreeDlg
        ' The IR flag and its inverse are passed so the tree fits whether the port is IR or not.
        _driversTreeView.setTreeView(Me.driverTreeView, port.DriverTreeNode, False, DriverManager.DriversTreeDlg.DriverLevels.DeviceRevision, (port.PortType = PortsInfo.PortType.IR), port.PortType <> PortsInfo.PortType.IR)
        RefreshSerialCommands(port.DriverTreeNode())
    End Sub

    ''' <summary>
    ''' Owner-draws each driver command in a colour chosen by its CommandColor: 1 is red, 2 is blue,
    ''' 3 is green, and any other value is black.
    ''' </summary>
    Private Sub cmbSerialDriversCommand_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbSerialDriversCommand.DrawItem
        If Me.cmbSerialDriversCommand.Items.Count = 0 Then Exit Sub
        If e.Index = -1 Then Exit Sub

        e.DrawBackground()
        Dim brush As Color = Color.Black
        Dim cmd As DriverManager.Command = CType(cmbSerialDriversCommand.Items(e.Index), DriverManager.Command)

        If cmd.CommandColor = 1 Then
            brush = Color.Red
        ElseIf cmd.CommandColor = 2 Then
            brush = Color.Blue
        ElseIf cmd.CommandColor = 3 Then
            brush = Color.Green
        End If
        ' The font and brush are created for each item and disposed by Using once the text is
        ' drawn.
        Using f As New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular), b As New SolidBrush(brush)
            e.Graphics.DrawString(cmd.ToString(), f, b, CSng(e.Bounds.X), CSng(e.Bounds.Y))
        End Using
        e.DrawFocusRectangle()

    End Sub

    ''' <summary>
    ''' Rebuilds the plain command list, the table command list and the table name list from the
    ''' driver's current revision. It exits with the lists empty if the revision cannot be found.
    ''' </summary>
    Private Sub RefreshSerialCommands(ByVal driver As DriverManager.DriverTreeNode)
        If driver Is Nothing Then Exit Sub
        Dim port As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)
        _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)
        cmbSerialDriversCommand.Items.Clear()
        cmbTableCmds.Items.Clear() : cbTableNames.Items.Clear()
        Dim revision As DriverManager.Revision = driver.GetRevision
        If revision Is Nothing Then Exit Sub
        If TypeOf port Is SerPort Then
            Dim ser As SerPort = CType(port, SerPort)
            ' Only a warning is shown when the driver's baud rate differs from the port's. The
            ' commands are still listed.
            If Not revision.SerialSettings.BaudRate.Equals(ser.Properties.BaudRate) Then
                KMain.MessageDialog.ShowDialog(Me, "You are using a protocol with a different Baud rate than the one specified in the port manager.", False)
            End If
        End If
        ' The table group is hidden first and shown again only if a usable table command is found
        ' below.
        gbTable.Visible = False
        ' Add all the commands, based on port types
        For Each cmd As DriverManager.Command In revision.GetCommands()
            ' Reply commands and commands with no bytes are never offered.
            If Not cmd.IsSerialReply AndAlso Not cmd.Bytes Is Nothing AndAlso cmd.Bytes.Length > 0 Then
                cmd.isDriverCommand = True
                If String.IsNullOrEmpty(cmd.CommandTable) Then
                    ' Plain commands are listed only when their IR flag matches the port. For
                    ' example, an IR command is skipped on an RS232 port, and a non-IR command is
                    ' skipped on an IR port.
                    If (cmd.IsIR And port.PortType = PortsInfo.PortType.IR) Or (Not cmd.IsIR And port.PortType <> PortsInfo.PortType.IR) Then
                        cmbSerialDriversCommand.Items.Add(cmd)
                    End If
                ElseIf cmd.CommandTableUse AndAlso ActiveMasterController.ControlDevice.Protocol = ControlDevice.DeviceProtocol.KScript Then 'table group action
                    gbTable.Visible = True
                    ' The LED device selector is shown only if its list already has entries.
                    If Me.cmbLedsTableDevice.Items.Count > 0 Then
                        Me.lblLeds.Visible = True
                        Me.cmbLedsTableDevice.Visible = True
                    Else
                        Me.lblLeds.Visible = False
                        Me.cmbLedsTableDevice.Visible = False
                    End If
                    ' Checking Up raises rbTableUp_CheckedChanged, which shows the table names
                    ' combo and hides the table commands combo.
                    rbTableUp.Checked = True
                    cmbTableCmds.Items.Add(cmd)
                    Dim found As Boolean = False
                    ' Each table name is added once, however many commands that table holds.
                    For Each item As String In cbTableNames.Items
                        If item.Equals(cmd.CommandTable) Then found = True
                    Next
                    If Not found Then cbTableNames.Items.Add(cmd.CommandTable)
                End If
            End If
        Next
        ' Any earlier command choice is gone, so adding or updating is disabled again.
        AddContinue.ButtonEnabled = False : If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = False
    End Sub

    ''' <summary>
    ''' One handler serves all three table radios. Up and Down choose a whole table by name, while
    ''' Set chooses one command from a table.
    ''' </summary>
    Private Sub rbTableUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTableDown.CheckedChanged, rbTableSet.CheckedChanged, rbTableUp.CheckedChanged
        If (rbTableUp.Checked Or rbTableDown.Checked) Then
            Me.cbTableNames.Visible = True
            Me.cmbTableCmds.Visible = False
            ' Re-runs the table name handler so the description shows the new direction. For
            ' example, switching to Down with "Volume" selected gives "port - Table Down: Volume".
            If Me.cbTableNames.SelectedIndex > -1 Then cbTableNames_SelectedIndexChanged(Nothing, Nothing)
        Else
            Me.cbTableNames.Visible = False
            Me.cmbTableCmds.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Records the chosen plain command in _portAction and clears any table name, so GenerateAction
    ''' treats it as a single command.
    ''' </summary>
    Private Sub cmbSerialDriversCommand_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSerialDriversCommand.SelectedIndexChanged
        If cmbSerialDriversCommand.SelectedIndex = -1 Then Exit Sub

        Dim comm As DriverManager.Command = CType(cmbSerialDriversCommand.SelectedItem, DriverManager.Command)
        Dim port As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)
        _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)

        If Not comm Is Nothing Then
            _portAction.DriversCommandName = comm.Description
            _portAction.DriversCommandGroup = comm.CommandGroup
            _portAction.DriversCommandAction = comm.DriverCommand
            _portAction.DriversCommandBytes = comm.Bytes
            _portAction.CommandTableName = String.Empty
        End If

        ' Clearing the table selections raises their handlers, which exit at once on index -1.
        ' This leaves only the plain command selected.
        cbTableNames.SelectedIndex = -1
        Me.cmbTableCmds.SelectedIndex = -1

        txtActionDescription.Text = cmbSerialPort.Text + " - " + cmbSerialDriversCommand.Text

        AddContinue.ButtonEnabled = True : If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub

    ''' <summary>
    ''' The table name itself is not stored in _portAction. GenerateAction reads it from this combo.
    ''' Only the other two selections are cleared here.
    ''' </summary>
    Private Sub cbTableNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTableNames.SelectedIndexChanged
        If cbTableNames.SelectedIndex = -1 Then Exit Sub
        Dim up As String
        Dim port As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)
        _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)
        up = IIf(rbTableUp.Checked, " - Table Up: ", " - Table Down: ")
        Me.cmbSerialDriversCommand.SelectedIndex = -1
        Me.cmbTableCmds.SelectedIndex = -1
        txtActionDescription.Text = cmbSerialPort.Text + up + Me.cbTableNames.Text
        AddContinue.ButtonEnabled = True : If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub

    ''' <summary>
    ''' A new LED device re-enables adding or updating only when a table name or table command is
    ''' already chosen.
    ''' </summary>
    Private Sub cmbLedsTableDevice_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLedsTableDevice.SelectedIndexChanged
        If cbTableNames.SelectedIndex = -1 And Me.cmbTableCmds.SelectedIndex = -1 Then Exit Sub
        AddContinue.ButtonEnabled = True : If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub

    ''' <summary>
    ''' Records a single table command, including its table name and level.
    ''' </summary>
    Private Sub cmbTableCmds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTableCmds.SelectedIndexChanged
        If cmbTableCmds.SelectedIndex = -1 Then Exit Sub
        Dim comm As DriverManager.Command = CType(cmbTableCmds.SelectedItem, DriverManager.Command)
        Dim port As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)
        _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)

        If Not comm Is Nothing Then
            _portAction.DriversCommandName = comm.Description
            _portAction.DriversCommandGroup = comm.CommandGroup
            _portAction.DriversCommandAction = comm.DriverCommand
            _portAction.DriversCommandBytes = comm.Bytes
            _portAction.CommandTableIndex = comm.CommandTableIndex
            _portAction.CommandTableLevel = comm.CommandTableLevel
            _portAction.CommandTableName = comm.CommandTable
            Try
                ' Replaces the command's own table index with its position among the listed
                ' commands of the same table. For example, if the combo holds A, B and C from one
                ' table, picking C gives 2. If no description matches, FindIndex gives -1. If an
                ' exception occurs, the index set just above is kept.
                Dim cmdList As List(Of DriverManager.Command) = _
                    (From ccomm As DriverManager.Command In cmbTableCmds.Items Where ccomm.CommandTable.Equals(comm.CommandTable)).ToList()
                _portAction.CommandTableIndex = cmdList.FindIndex(Function(ccmd As DriverManager.Command) ccmd.Description = comm.Description)
            Catch ex As Exception

            End Try

        End If
        ' Clears the other two selections so that only the table command stays selected.
        Me.cmbSerialDriversCommand.SelectedIndex = -1
        Me.cbTableNames.SelectedIndex = -1

        txtActionDescription.Text = cmbSerialPort.Text + " - " + Me.cmbTableCmds.Text

        AddContinue.ButtonEnabled = True : If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub

    Private Sub btnSerialDefaultDriver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerialDefaultDriver.Click
        ResetToDefaultDriver()
    End Sub

    ''' <summary>
    ''' Returns _portAction to the selected port's own driver, clears any command and rebuilds the
    ''' tree and lists. Unlike a port change, it leaves the description and buttons untouched.
    ''' </summary>
    Private Sub ResetToDefaultDriver()
        Dim port As GeneralPort = Nothing
        port = CType(cmbSerialPort.SelectedItem, GeneralPort)
        If Not _portAction Is Nothing AndAlso Not port Is Nothing Then
            _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)
            If Not port.DriverTreeNode Is Nothing Then
                _portAction.DriverManufacturer = port.DriverTreeNode.strVendor
                _portAction.DriverModel = port.DriverTreeNode.strDevice
                _portAction.DriverRevision = port.DriverTreeNode.strRevision

                _portAction.DriversCommandAction = String.Empty
                _portAction.DriversCommandName = String.Empty
                _portAction.DriversCommandGroup = String.Empty
            Else
                _portAction.DriverManufacturer = String.Empty
                _portAction.DriverModel = String.Empty
                _portAction.DriverRevision = String.Empty

                _portAction.DriversCommandAction = String.Empty
                _portAction.DriversCommandName = String.Empty
                _portAction.DriversCommandGroup = String.Empty
            End If
            RefreshSerialDriver()
        End If
    End Sub

    ''' <summary>
    ''' A driver picked in the tree replaces the driver fields in _portAction only. The port's own
    ''' driver is left as it is. The command list is then rebuilt from the picked driver.
    ''' </summary>
    Private Sub driverTreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles driverTreeView.AfterSelect
        Dim port As GeneralPort = CType(cmbSerialPort.SelectedItem, GeneralPort)
        Dim DriversTreeView As New DriverManager.DriversTreeDlg
        ' Reads the node through the dialog stored by RefreshSerialDriver. If nothing usable is
        ' selected, the action is left unchanged.
        Dim driverTreeNode As DriverManager.DriverTreeNode = _driversTreeView.GetSelectedDriverTreeNode(driverTreeView)
        If driverTreeNode Is Nothing Then Exit Sub

        _portAction.DriverManufacturer = driverTreeNode.strVendor
        _portAction.DriverModel = driverTreeNode.strDevice
        _portAction.DriverRevision = driverTreeNode.strRevision
        _portAction.DriversCommandAction = String.Empty
        _portAction.DriversCommandName = String.Empty
        _portAction.DriversCommandGroup = String.Empty

        RefreshSerialCommands(driverTreeNode)
    End Sub

    ''' <summary>
    ''' A relay port change only updates the address and description. The relay command itself is
    ''' set by the radio handler or read again in GenerateAction.
    ''' </summary>
    Private Sub cmbRelayPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRelayPort.SelectedIndexChanged
        'refresh relay actions
        Dim port As GeneralPort = CType(cmbRelayPort.SelectedItem, GeneralPort)
        If Not _portAction Is Nothing AndAlso Not port Is Nothing Then _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)
        Dim text As String = IIf(rbRelayCommandClose.Checked, "Close", "Open")
        txtActionDescription.Text = cmbRelayPort.Text + " - " + text
        AddContinue.ButtonEnabled = True : If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
    End Sub

    ''' <summary>
    ''' Both radios share this handler, so a switch runs it twice with the same result: Open maps to
    ''' On_ and Close maps to Off.
    ''' </summary>
    Private Sub rbRelayCommandOpen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRelayCommandClose.CheckedChanged, rbRelayCommandOpen.CheckedChanged
        Dim command As RelayCommand
        Dim statusText As String = ""
        If rbRelayCommandOpen.Checked Then
            command = RelayCommand.On_
            statusText = "Open"
        Else
            command = RelayCommand.Off
            statusText = "Close"
        End If

        Dim port As GeneralPort = CType(cmbRelayPort.SelectedItem, GeneralPort)
        ' Without a selected relay port, nothing is stored and the buttons keep their state.
        If Not _portAction Is Nothing AndAlso Not port Is Nothing Then
            _portAction.PortAddress = CType(port.PortAddress.Clone, PortsInfo.PortAddress)
            _portAction.RelayCommand = command
            txtActionDescription.Text = cmbRelayPort.Text + " - " + statusText
            AddContinue.ButtonEnabled = True : If KButtonUpdate.Visible Then KButtonUpdate.ButtonEnabled = True
        End If

    End Sub
#End Region

End Class
