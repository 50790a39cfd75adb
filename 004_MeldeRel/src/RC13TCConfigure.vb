''' <summary>
''' The dialog lists a control module's serial, IR and Ethernet ports that have a default driver.
''' The user ticks the ports to use and edits their descriptions, and on OK the dialog replaces the
''' module's panel button triggers. Load fills three parallel lists (ports, include flags, names)
''' indexed by the row number kept in each checkbox and textbox Tag, and the change handlers keep
''' those lists in step with the controls. CreateTriggersActions reads the lists: each Transport
''' keypad button gets a state trigger with one state per selected port, and a toggle trigger on the
''' "Source" button steps through the selected ports. The lists are empty until Load has run.
''' </summary>
Public Class RC13TCConfigure
    Public activeControlModule As ControlModule
    Public activeMasterController As MasterController

    ''' <summary>
    ''' The three lists are parallel: entry k of each belongs to table row k, the same number stored
    ''' in that row's control Tags.
    ''' </summary>
    Private portsList As List(Of GeneralPort) = New List(Of GeneralPort)
    Private includeList As List(Of Boolean) = New List(Of Boolean)
    Private namesList As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Enter is swallowed even when OK is disabled, so it never reaches other controls; Escape
    ''' always cancels; other keys go to the base handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            If OK_Button.ButtonEnabled Then OK_Button_Click(Nothing, Nothing)
            Return True
        ElseIf keyData = Keys.Escape Then
            Cancel_Button_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The dialog closes only on success; on False it stays open so the user can correct the
        ' selection.
        If CreateTriggersActions() Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only after both kinds of trigger are added. Any exception is reported and gives
    ''' False, and triggers already removed or added before the failure stay that way.
    ''' </summary>
    Private Function CreateTriggersActions() As Boolean

        Try
            Dim selectedPortsNumber As Integer = 0
            Dim ports As List(Of GeneralPort) = New List(Of GeneralPort)
            Dim names As List(Of String) = New List(Of String)

            ' Rows are walked from last to first, so ports(0) is the last ticked row. For example,
            ' rows 0, 1 and 2 with row 1 unticked give ports [row 2, row 0], and state or toggle 1
            ' then means row 2.
            For i As Integer = 0 To includeList.Count - 1
                Dim j As Integer = includeList.Count - 1 - i
                If includeList(j) Then
                    selectedPortsNumber += 1
                    names.Add(namesList(j))
                    ports.Add(portsList(j))
                End If
            Next

            ' With nothing selected, it returns before any existing trigger is removed.
            If selectedPortsNumber = 0 Then
                KMain.MessageDialog.ShowDialog("Please select at list one port.", False)
                Return (False)
            End If

            ' Stays 1 unless a first-panel button has the fixed label "Source"; if several have
            ' it, the last one wins.
            Dim controlIndex As Integer = 1

            'Remove previous triggers
            For Each ctrl As DeviceXml.Panel.Button In activeControlModule.ControlDevice.Panels(0).Buttons
                ' Every button of the first panel has its existing trigger for this module looked
                ' up and removed, so each run starts from scratch.
                If ctrl.FixedLabel.Equals("Source") Then controlIndex = ctrl.Id
                Dim buttonTrigger As ButtonTrigger = activeMasterController.Triggers.GetButtonTrigger(ctrl.Id, activeControlModule.ID, False, 1)
                activeMasterController.Triggers.Remove(buttonTrigger)
            Next

            ' Only keypad buttons whose label appears in the driver's Transport command group get
            ' a state trigger.
            Dim cmdTransportList As List(Of String) = DriverManager.Drivers.GetInstance.GetCommandsListByGroup("Transport")
            For Each col As KeypadButton In activeControlModule.KeypadButtons
                If cmdTransportList.IndexOf(col.Label) >= 0 Then
                    Dim buttonTrigger As ButtonTrigger = New ButtonTrigger(col.Index, col.Label, activeControlModule.ID, activeControlModule.ControlDevice.Model, ButtonTriggerType.States)
                    ' One state per selected port, so pressing the button once per state walks
                    ' through all the selected ports.
                    buttonTrigger.StatesTotalNumber = selectedPortsNumber

                    ' Each state i lights the button, sends the command named by the button label
                    ' to port i, waits, then turns the light off.
                    For i As Integer = 1 To selectedPortsNumber
                        Dim keypadAction As KeypadAction = New KeypadAction(KeypadActionType.Button)
                        Dim buttonAction As ButtonAction = New ButtonAction()
                        buttonAction.BtnActionType = ButtonAction.ButtonActionType.Color
                        buttonAction.BtnLightState = ButtonAction.ButtonLightState.Light_On
                        buttonAction.KeypadButton = col
                        buttonAction.StateNumber = i
                        keypadAction.Actions.Add(buttonAction)
                        keypadAction.StateNumber = i
                        keypadAction.Description = "Buttons Action"
                        buttonTrigger.AddAction(keypadAction)

                        Dim portAction As PortAction = New PortAction()
                        ' States are numbered from 1 and the list from 0, so state i uses ports(i
                        ' - 1).
                        Dim port As GeneralPort = ports(i - 1)
                        portAction.StateNumber = i
                        portAction.PortAddress = CType(port.PortAddress.Clone(), PortsInfo.PortAddress)
                        ' Driver vendor, device and revision are copied only when the port has a
                        ' driver node; otherwise those fields keep their defaults.
                        If Not port.DriverTreeNode Is Nothing Then
                            portAction.DriverManufacturer = port.DriverTreeNode.strVendor
                            portAction.DriverModel = port.DriverTreeNode.strDevice
                            portAction.DriverRevision = port.DriverTreeNode.strRevision
                        End If
                        portAction.DriversCommandName = col.Label
                        portAction.Description = port.ToString() + " - " + col.Label
                        buttonTrigger.AddAction(portAction)

                        Dim delayAction As DelayAction = New DelayAction()

                        delayAction.StateNumber = i
                        ' The value is 3000, while the description reports 3 seconds.
                        delayAction.Delay = 3000
                        delayAction.Description = "Delay in Seconds - " & 3
                        buttonTrigger.AddAction(delayAction)

                        keypadAction = New KeypadAction(KeypadActionType.Button)
                        buttonAction = New ButtonAction()
                        buttonAction.BtnActionType = ButtonAction.ButtonActionType.Color
                        buttonAction.BtnLightState = ButtonAction.ButtonLightState.Light_Off
                        buttonAction.KeypadButton = col
                        buttonAction.StateNumber = i
                        keypadAction.Actions.Add(buttonAction)
                        keypadAction.Description = "Buttons Action"
                        keypadAction.StateNumber = i
                        buttonTrigger.AddAction(keypadAction)
                    Next
                    activeMasterController.Triggers.Add(buttonTrigger)
                End If
            Next

            ' The toggle goes on the "Source" button found above and has one position per selected
            ' port.
            Dim toggleTrigger As ButtonTrigger = New ButtonTrigger(controlIndex, "Source", activeControlModule.ID, activeControlModule.ControlDevice.Model, ButtonTriggerType.Toggle)
            toggleTrigger.ToggleTotalNumber = selectedPortsNumber

            For i As Integer = 1 To selectedPortsNumber
                ' The LCD text is set only if the module has a group LCD; it always uses the first
                ' one and shows names(i - 1).
                If activeControlModule.GroupLabelLcds.Count > 0 Then
                    Dim keypadActionLCD = New KeypadAction(KeypadActionType.LCD)
                    Dim labelAction As LabelAction = New LabelAction()
                    labelAction.GroupLabelLcd = activeControlModule.GroupLabelLcds(0)
                    labelAction.GroupLabelText = names(i - 1)
                    labelAction.ToggleNumber = i
                    keypadActionLCD.Actions.Add(labelAction)
                    keypadActionLCD.ToggleNumber = i
                    keypadActionLCD.Description = "LCD Action"
                    toggleTrigger.AddAction(keypadActionLCD)
                End If

                ' At toggle position i, every keypad button (not only Transport ones) is set to
                ' state i. The transport buttons' state i targets ports(i - 1), so the toggle
                ' chooses which port they command.
                For Each col As KeypadButton In activeControlModule.KeypadButtons
                    Dim keypadAction As KeypadAction = New KeypadAction(KeypadActionType.Button)
                    Dim buttonAction As ButtonAction = New ButtonAction()
                    buttonAction.BtnActionType = ButtonAction.ButtonActionType.State
                    buttonAction.ButtonState = i
                    buttonAction.KeypadButton = col
                    buttonAction.ToggleNumber = i
                    keypadAction.Actions.Add(buttonAction)
                    keypadAction.ToggleNumber = i
                    keypadAction.Description = "Buttons Action"
                    toggleTrigger.AddAction(keypadAction)
                Next
            Next
            ' The toggle trigger is added after all the state triggers it refers to.
            activeMasterController.Triggers.Add(toggleTrigger)
            Return (True)

        Catch ex As Exception
            KMain.MessageDialog.ShowDialog("Error creating Triggers " & ex.Message, False)
            Return (False)
        End Try

    End Function

    ''' <summary>
    ''' Called for every port checkbox; the Tag holds the row index from Load. Senders that are not
    ''' checkboxes, or whose Tag is missing or not an Integer, are ignored.
    ''' </summary>
    Private Sub HandlePortsCheckBoxChanged(ByVal sender As Object, ByVal e As EventArgs)
        If (Not sender Is Nothing) Then
            If (Not TypeOf (sender) Is CheckBox) Then
                Return
            End If

            Dim checkBox As CheckBox = CType(sender, CheckBox)
            If (Not checkBox.Tag Is Nothing) Then
                If (Not TypeOf (checkBox.Tag) Is Integer) Then
                    Return
                End If

                Dim index As Integer = CInt(checkBox.Tag)
                ' Unticking only clears the flag; the port stays in portsList and is filtered out
                ' when triggers are built.
                includeList(index) = checkBox.Checked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the checkbox handler. The text is stored as typed, so an empty description
    ''' becomes an empty LCD label.
    ''' </summary>
    Private Sub HandlePortsDescriptionChanged(ByVal sender As Object, ByVal e As EventArgs)
        If (Not sender Is Nothing) Then
            If (Not TypeOf (sender) Is TextBox) Then
                Return
            End If

            Dim descriptionBox As TextBox = CType(sender, TextBox)
            If (Not descriptionBox.Tag Is Nothing) Then
                If (Not TypeOf (descriptionBox.Tag) Is Integer) Then
                    Return
                End If

                Dim index As Integer = CInt(descriptionBox.Tag)
                namesList(index) = descriptionBox.Text
            End If
        End If
    End Sub

    Private Sub RC3TBUConfigure_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '' build up the ports and the corresponding descriptions
        Dim index As Integer = 0
        ' index counts only rows actually added, so skipped ports leave no gaps between Tags and
        ' list positions.
        For Each port As GeneralPort In activeControlModule.Ports
            '' only show the default drivers
            If (TypeOf (port) Is SerPort Or TypeOf (port) Is IrPort Or TypeOf (port) Is EthernetPort) Then
                '' if there is no driver, then do not add the row to the ports
                If (String.IsNullOrEmpty(port.DriverTreeNode.strDevice)) Then
                    ' Ports without a default driver device are skipped and do not use up a row
                    ' index.
                    Continue For
                End If

                '' add a port in the table only if there is a default driver
                portsList.Add(port)

                '' add a checkbox
                Dim checkBox As CheckBox = New CheckBox()
                ' Every row starts ticked, matching the True added to includeList.
                checkBox.Checked = True
                checkBox.Tag = index
                AddHandler checkBox.CheckedChanged, AddressOf HandlePortsCheckBoxChanged
                TableLayoutPanelPorts.Controls.Add(checkBox, 0, index)
                includeList.Add(True)

                '' add the ports name
                Dim label As Label = New Label()
                label.Text = port.ToString()
                label.Anchor = AnchorStyles.Left
                label.AutoSize = True
                TableLayoutPanelPorts.Controls.Add(label, 1, index)

                '' add a textbox with the description
                Dim descriptionBox As TextBox = New TextBox()
                descriptionBox.Width = 150
                descriptionBox.Tag = index
                ' Caps typed descriptions at 50 characters; the initial text comes from
                ' port.Description as is.
                descriptionBox.MaxLength = 50
                descriptionBox.Text = port.Description
                ' The handler is attached after Text is set, so filling the box does not fire it;
                ' namesList is seeded directly on the next line instead.
                AddHandler descriptionBox.TextChanged, AddressOf HandlePortsDescriptionChanged
                TableLayoutPanelPorts.Controls.Add(descriptionBox, 2, index)
                namesList.Add(port.Description)

                '' increment the index
                index += 1
            End If
        Next

        ' With no eligible port, the dialog closes as Cancel right after loading, before the user
        ' can press OK.
        If (portsList.Count = 0) Then
            KMain.MessageDialog.ShowDialog("Please select default drivers in Port Manager first.", False)
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If
    End Sub

End Class
