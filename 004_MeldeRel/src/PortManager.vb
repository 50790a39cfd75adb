''' <summary>
''' A docking panel that shows the ports of one control module as a grid of editable rows and writes
''' every edit straight back into the port, module and controller objects. PopulatePortManager
''' stores the active module and master controller, then rebuilds the grid; the handlers wired
''' during the rebuild read those two properties later. Each row control carries its port, an EDID
''' index or the module in Tag, and handlers reach the other controls of the same row through
''' GetNextControl, which follows the order in which the controls were added. Changes are announced
''' through projectManagerChanged and triggersChanged. When a port's driver is replaced, triggers
''' and actions that used the old driver can be rewritten and a PDF log is written.
''' </summary>
Public Class PortManager
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

#Region "Private Fields"

    ''' <summary>
    ''' Set when HandleADIOSelectedIndexChanged puts a combo back to its old selection after the
    ''' user declines the warning; the SelectedIndexChanged raised by that restore then skips the
    ''' dialog and clears the flag.
    ''' </summary>
    Private ignoreAdioChange As Boolean = False
    ''' <summary>
    ''' Backing field for ActiveControlModule, assigned by PopulatePortManager.
    ''' </summary>
    Private _activeControlModule As ControlModule = Nothing
    ''' <summary>
    ''' Backing field for ActiveMasterController, assigned by PopulatePortManager.
    ''' </summary>
    Private _activeMasterController As MasterController = Nothing
    Private CopiedActionList As New List(Of BasicAction)
    ''' <summary>
    ''' Tooltips created during a rebuild are kept here so that the next rebuild can dispose them.
    ''' </summary>
    Private rowToolTips As New List(Of ToolTip)

#End Region

#Region "Properties"
    ''' <summary>
    ''' Module whose ports are shown; the handlers write EDID file paths and the volume type into it
    ''' and read its device description.
    ''' </summary>
    Public Property ActiveControlModule() As ControlModule
        Get
            Return _activeControlModule
        End Get
        Set(ByVal value As ControlModule)
            _activeControlModule = value
        End Set
    End Property

    ''' <summary>
    ''' Controller whose triggers, modules and ports the handlers read and change, for example
    ''' during the driver exchange and the main display choice.
    ''' </summary>
    Public Property ActiveMasterController() As MasterController
        Get
            Return _activeMasterController
        End Get
        Set(ByVal value As MasterController)
            _activeMasterController = value
        End Set
    End Property


#End Region

#Region "Events"
    ''' <summary>
    ''' Raised with clear = True by the Clear button, and with clear = False after a description or
    ''' driver edit.
    ''' </summary>
    Public Event projectManagerChanged(ByVal port As GeneralPort, ByVal clear As Boolean)
    ''' <summary>
    ''' Raised with Nothing after ADIO triggers are deleted or when an ADIO port changes between
    ''' input and output.
    ''' </summary>
    Public Event triggersChanged(ByVal trigger As BasicTrigger)
#End Region

    ''' <summary>
    ''' Populate and refresh the ports view of the active control module
    ''' </summary>
    Public Sub PopulatePortManager(ByVal activeControlModule As ControlModule, ByVal activeMasterController As MasterController)
        ' Both fields are set before the rebuild because the handlers attached during the rebuild
        ' read them when the user acts.
        _activeMasterController = activeMasterController
        _activeControlModule = activeControlModule
        RefreshPortsManagerView(_activeControlModule)
    End Sub

#Region "PortManager data filling"

    ''' <summary>
    ''' Rebuilds the whole view from cm. Grid columns are: 0 port name, 1 description, 2 driver
    ''' label, ADIO mode or EDID file, 3 properties or pullup, 4 Clear, 5 main display or threshold.
    ''' Each section raises tb.RowCount and then places its controls at row RowCount, so row 0 stays
    ''' empty: the title goes in row 1, the headers in row 2 and the first port in row 3.
    ''' </summary>
    Private Sub RefreshPortsManagerView(ByVal cm As ControlModule)
        ' The controls are copied to an array before Clear, because Clear only removes them from
        ' the panel and they still have to be disposed.
        Dim oldControls(tblPortsView.Controls.Count - 1) As Control
        tblPortsView.Controls.CopyTo(oldControls, 0)
        tblPortsView.Controls.Clear()
        For Each oldControl As Control In oldControls
            oldControl.Dispose()
        Next
        ' ToolTip components are not children of any control, so the disposal of the controls does
        ' not release them.
        For Each oldToolTip As ToolTip In rowToolTips
            oldToolTip.Dispose()
        Next
        rowToolTips.Clear()

        ' With no module the panel is left empty after the teardown.
        If cm Is Nothing Then
            Exit Sub
        End If

        ' Hidden while the rows are added and shown again at the end, so the grid is not drawn
        ' half built.
        tblPortsView.Visible = False
        tblPortsView.AutoSize = False
        tblPortsView.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tblPortsView.RowCount = 0
        tblPortsView.ColumnCount = 1
        tblPortsView.RowStyles.Clear()
        tblPortsView.ColumnStyles.Clear()

        ' The outer panel holds one auto-sized cell, which receives the bordered container that
        ' wraps the grid.
        tblPortsView.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        tblPortsView.RowCount = tblPortsView.RowCount + 1

        tblPortsView.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        Dim tb As New TableLayoutPanel
        Dim container As New TableLayoutPanel

        tb.AutoSize = False
        tb.AutoSizeMode = AutoSizeMode.GrowAndShrink
        tb.RowCount = 0
        tb.ColumnCount = 6
        tb.RowStyles.Clear()
        tb.ColumnStyles.Clear()
        tb.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        tb.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        tb.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        tb.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        tb.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))

        container.AutoSize = False
        container.AutoSizeMode = AutoSizeMode.GrowAndShrink
        container.RowCount = 1
        container.RowStyles.Clear()
        container.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        container.ColumnCount = 1
        container.ColumnStyles.Clear()
        container.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
        container.CellBorderStyle = TableLayoutPanelCellBorderStyle.Inset
        container.BackColor = Color.White

        tb.RowCount = tb.RowCount + 1
        tb.RowStyles.Add(New RowStyle(SizeType.AutoSize))

        Dim l, header As Label
        l = New Label

        ' The title row shows the device model, the module ID and the module description.
        l.Text = cm.ControlDevice.Model & " (ID " & cm.ID & ")  " & cm.Description
        l.AutoSize = False
        l.Height = 19
        l.Width = 430
        l.TextAlign = ContentAlignment.MiddleCenter
        l.Anchor = AnchorStyles.None
        l.ForeColor = Color.Blue
        l.Font = New Font(l.Font.FontFamily, 10, FontStyle.Bold)
        l.Margin = New Padding(3, 9, 3, 9)
        ' The title spans columns 0 to 2.
        tb.SetColumnSpan(l, 3)
        tb.Controls.Add(l, 0, tb.RowCount)
        tb.RowCount = tb.RowCount + 1
        tb.RowStyles.Add(New RowStyle(SizeType.AutoSize))

        header = New Label
        header.AutoSize = True
        header.Text = "Description"
        header.Anchor = AnchorStyles.None

        tb.Controls.Add(header, 1, tb.RowCount)
        header = New Label
        header.AutoSize = True
        header.Text = "Driver"
        header.Anchor = AnchorStyles.None
        tb.Controls.Add(header, 2, tb.RowCount)
        header = New Label
        header.AutoSize = True
        header.Text = "Properties"
        header.Anchor = AnchorStyles.None
        tb.Controls.Add(header, 3, tb.RowCount)
        header = New Label
        header.AutoSize = True
        ' Blank header over the Clear column.
        header.Text = "     "
        header.Anchor = AnchorStyles.None
        tb.Controls.Add(header, 4, tb.RowCount)
        ' The main display column exists only for devices with Ethernet; each port row checks the
        ' same condition, so the header and the cells line up.
        If cm.ControlDevice.HasEthernet Then
            header = New Label
            header.AutoSize = True
            header.Text = "Main Display" & Environment.NewLine & "(Site-CTRL)"
            header.Anchor = AnchorStyles.Left
            tb.Controls.Add(header, 5, tb.RowCount)
            Dim toolTipMainDisplay As New ToolTip
            toolTipMainDisplay.IsBalloon = True
            toolTipMainDisplay.ShowAlways = True
            toolTipMainDisplay.SetToolTip(header, "Selected port for main display in Web Access and Site-CTRL")
            rowToolTips.Add(toolTipMainDisplay)
        End If
        ' One row per port, in the order of cm.Ports.
        For i As Integer = 0 To cm.Ports.Count - 1
            tb.RowCount = tb.RowCount + 1
            tb.RowStyles.Add(New RowStyle(SizeType.AutoSize))

            Dim p As GeneralPort
            p = cm.Ports(i)
            Dim portName As Label
            portName = New Label
            portName.Text = p.ToString
            portName.Anchor = AnchorStyles.Left
            portName.AutoSize = True
            tb.Controls.Add(portName, 0, tb.RowCount)

            'Description 
            Dim tbDescription As New TextBox
            ' The description box holds the port in Tag so that HandlePortsViewDescriptionChanged
            ' can write the text back to it.
            tbDescription.Width = 150

            tbDescription.Tag = p
            tbDescription.MaxLength = 50
            tbDescription.Text = p.Description
            ' Colour rule shared with the description handler: empty text uses the window colour
            ' and any text uses the user-data colour.
            If String.IsNullOrEmpty(tbDescription.Text) Then
                tbDescription.BackColor = Color.FromName("Window")
            Else
                tbDescription.BackColor = Globals.ControlColorUserData
            End If

            ' The handler is attached after Text is filled, so loading the row does not write to
            ' the port or raise projectManagerChanged.
            AddHandler tbDescription.TextChanged, AddressOf HandlePortsViewDescriptionChanged
            tb.Controls.Add(tbDescription, 1, tb.RowCount)

            ' Serial, IR and Ethernet ports get a clickable driver label in column 2, ADIO ports
            ' get a mode combo, and other port types leave the column empty.
            If TypeOf p Is SerPort Or TypeOf p Is IrPort Or TypeOf p Is EthernetPort Then
                'Drivers
                portName = New Label
                portName.BorderStyle = BorderStyle.Fixed3D
                portName.TextAlign = ContentAlignment.MiddleLeft
                portName.Margin = New Padding(3)
                portName.Height = 20
                portName.Width = 200
                portName.Tag = p

                ' The label text and colour are filled from the port's current driver before the
                ' click handler is attached.
                RefreshPortsViewDriverControl(portName)
                AddHandler portName.MouseClick, AddressOf HandlePortsViewClickDriver
                tb.Controls.Add(portName, 2, tb.RowCount)
            ElseIf TypeOf p Is AdioPort Then
                Dim cmbBx As ComboBox
                cmbBx = New ComboBox
                cmbBx.Width = 200
                ' The item order fixes the index mapping: 0 is analog input, 1 is digital input
                ' and 2 is digital output. HandleADIOSelectedIndexChanged restores selections with
                ' the same mapping.
                cmbBx.Items.Add("Analog Input")
                cmbBx.Items.Add("Digital Input")
                cmbBx.Items.Add("Digital Output")
                cmbBx.DropDownStyle = ComboBoxStyle.DropDownList
                cmbBx.Tag = p
                Dim adioport As AdioPort = p
                ' Digital input selects 1 and digital output selects 2; any non-digital port
                ' selects 0 whatever IsInput holds.
                If adioport.Properties.Isdigital Then
                    If adioport.Properties.IsInput Then
                        cmbBx.SelectedIndex = 1
                    Else
                        cmbBx.SelectedIndex = 2
                    End If
                Else
                    cmbBx.SelectedIndex = 0
                End If
                ' The handler is attached after the initial selection, so building the row shows
                ' no warning dialog.
                AddHandler cmbBx.SelectedIndexChanged, AddressOf HandleADIOSelectedIndexChanged
                tb.Controls.Add(cmbBx, 2, tb.RowCount)
            End If

            ' Column 3 holds a properties label for serial and Ethernet ports and a pullup
            ' checkbox for ADIO ports. IR ports have nothing here, which changes how many steps
            ' back the Clear handler must take.
            If TypeOf p Is SerPort Then
                Dim serPort As SerPort = p

                portName = New Label
                portName.BorderStyle = BorderStyle.Fixed3D
                portName.TextAlign = ContentAlignment.MiddleCenter
                portName.Margin = New Padding(3)
                portName.Height = 20
                portName.Width = 100
                portName.Tag = p

                RefreshPortsViewPropertiesControl(portName)
                AddHandler portName.MouseClick, AddressOf HandlePortsViewClickProperties
                tb.Controls.Add(portName, 3, tb.RowCount)
            ElseIf TypeOf p Is EthernetPort Then
                Dim ethernetport As EthernetPort = p

                portName = New Label
                portName.BorderStyle = BorderStyle.Fixed3D
                portName.TextAlign = ContentAlignment.MiddleCenter
                portName.Margin = New Padding(3)
                portName.Height = 20
                portName.Width = 100
                portName.Tag = p

                RefreshPortsViewPropertiesControl(portName)
                AddHandler portName.MouseClick, AddressOf HandlePortsViewClickProperties
                tb.Controls.Add(portName, 3, tb.RowCount)
            ElseIf TypeOf p Is AdioPort Then
                ' Pullup can only be changed while the port is digital.
                Dim checkBox As New CheckBox
                checkBox.Tag = p
                checkBox.Anchor = AnchorStyles.Left
                checkBox.AutoSize = True
                Dim adioport As AdioPort = p
                checkBox.Checked = adioport.Properties.IsPullup
                checkBox.Enabled = adioport.Properties.Isdigital
                checkBox.Text = "Pullup"
                tb.Controls.Add(checkBox, 3, tb.RowCount)
                ' Click is raised by user clicks and not when code sets Checked, so
                ' HandleADIOSelectedIndexChanged can set the box without running this handler.
                AddHandler checkBox.Click, AddressOf HandleChBxPullup
            End If

            ' The Clear button holds the port; HandlePortsViewClickClear walks backwards from it
            ' through the row's controls, so their order of addition matters.
            Dim clearButton As Button
            clearButton = New Button
            clearButton.Tag = p
            clearButton.Width = 65
            clearButton.Anchor = AnchorStyles.Left

            clearButton.Text = "Clear"
            tb.Controls.Add(clearButton, 4, tb.RowCount)
            AddHandler clearButton.MouseClick, AddressOf HandlePortsViewClickClear
            ' Column 5 holds a main display radio for driver ports and a threshold button for ADIO
            ' ports, only on devices with Ethernet.
            If cm.ControlDevice.HasEthernet Then
                If TypeOf p Is SerPort Or TypeOf p Is IrPort Or TypeOf p Is EthernetPort Then
                    ' All radios share the grid as parent, so checking one unchecks the others on
                    ' screen; HandleCmbxMainDisplay keeps the port flags in step.
                    Dim mainport As New RadioButton
                    mainport.Tag = p
                    mainport.Anchor = AnchorStyles.None
                    mainport.AutoSize = True
                    mainport.Checked = p.MainDisplay

                    tb.Controls.Add(mainport, 5, tb.RowCount)
                    AddHandler mainport.Click, AddressOf HandleCmbxMainDisplay
                    Dim toolTipMainDisplay As New ToolTip
                    toolTipMainDisplay.IsBalloon = True
                    toolTipMainDisplay.ShowAlways = True
                    toolTipMainDisplay.SetToolTip(mainport, "Selected port for main display in Web Access and Site-CTRL")
                    rowToolTips.Add(toolTipMainDisplay)
                ElseIf TypeOf p Is AdioPort Then
                    Dim threshold As New Button
                    threshold.Tag = p
                    threshold.Text = "Threshold"
                    Dim adioport As AdioPort = p
                    ' Threshold is enabled only for a digital input without pullup;
                    ' HandleChBxPullup and HandleADIOSelectedIndexChanged maintain the same rule.
                    threshold.Enabled = adioport.Properties.IsInput And adioport.Properties.Isdigital And Not adioport.Properties.IsPullup
                    tb.Controls.Add(threshold, 5, tb.RowCount)
                    AddHandler threshold.MouseClick, AddressOf HandleThresholdClick
                End If
            End If
        Next
        'if this is a master controller, list its EDID there too
        If TypeOf cm Is MasterController And cm.ControlDevice.NumEDID > 0 Then
            For i As Integer = 0 To cm.ControlDevice.NumEDID - 1

                tb.RowCount = tb.RowCount + 1
                tb.RowStyles.Add(New RowStyle(SizeType.AutoSize))

                Dim portName As Label
                portName = New Label
                Dim tmpString As String
                ' Numbers are shown from 1, so i = 0 reads "EDID port number 1".
                tmpString = "EDID port number " + (i + 1).ToString
                portName.Text = tmpString
                portName.Anchor = AnchorStyles.Left
                portName.AutoSize = True
                tb.Controls.Add(portName, 0, tb.RowCount)
                'EDID file
                Dim edidLabel As Label
                edidLabel = New Label
                edidLabel.Text = "Please select EDID file:"
                edidLabel.Anchor = AnchorStyles.Left
                edidLabel.AutoSize = True
                tb.Controls.Add(edidLabel, 1, tb.RowCount)

                Dim portFile As New Label
                portFile = New Label
                ' Only the part after the last backslash is shown: "dir\a.bin" shows "a.bin". A
                ' value without a backslash gives LastIndexOf -1, and Substring(0) shows it whole.
                tmpString = cm.EDIDFiles(i).Substring(cm.EDIDFiles(i).LastIndexOf("\") + 1)
                portFile.Text = tmpString
                portFile.BorderStyle = BorderStyle.Fixed3D
                portFile.TextAlign = ContentAlignment.MiddleLeft
                portFile.Margin = New Padding(3)
                portFile.Height = 20
                portFile.Width = 200
                ' The Integer Tag is the EDID index; the Clear handler tells EDID rows, power amp
                ' rows and port rows apart by the type of Tag.
                portFile.Tag = i
                portFile.BackColor = Color.FromName("Window")
                AddHandler portFile.MouseClick, AddressOf HandleEDIDClickFile
                tb.Controls.Add(portFile, 2, tb.RowCount)
                Dim clearButton As Button
                clearButton = New Button
                clearButton.Text = "Clear"
                clearButton.Tag = i
                clearButton.Width = 65
                clearButton.Anchor = AnchorStyles.Left
                ' Column 3 stays empty in EDID rows, so the control added just before this button
                ' is the file label, which the Clear handler reaches in one step back.
                tb.Controls.Add(clearButton, 4, tb.RowCount)
                AddHandler clearButton.MouseClick, AddressOf HandlePortsViewClickClear
            Next
        End If

        ' A row for the internal power amplifier, placed after all ports and EDID rows.
        If cm.ControlDevice.HasPowerAmp Then
            tb.RowCount = tb.RowCount + 1
            tb.RowStyles.Add(New RowStyle(SizeType.AutoSize))

            Dim powerLabel As New Label
            powerLabel.Text = "[" & cm.ID & "-" & cm.ControlDevice.Model & "] Internal PowerAmp"
            powerLabel.Anchor = AnchorStyles.Left
            powerLabel.AutoSize = True
            tb.Controls.Add(powerLabel, 0, tb.RowCount)

            Dim volumeCombo As New ComboBox
            volumeCombo.Items.Add("Analog Volume")
            volumeCombo.Items.Add("Digital Volume")
            volumeCombo.DropDownStyle = ComboBoxStyle.DropDownList
            volumeCombo.Width = 150
            ' Any volume type containing "Digital" selects index 1 and everything else selects 0;
            ' the handler stores "Analog" or "Digital".
            If cm.VolumeControlType.Contains("Digital") Then
                volumeCombo.SelectedIndex = 1
            Else
                volumeCombo.SelectedIndex = 0
            End If
            AddHandler volumeCombo.SelectedIndexChanged, AddressOf HandleVolumeSelectedIndexChanged
            tb.Controls.Add(volumeCombo, 1, tb.RowCount)

            ' HasPowerAmp already holds inside this block, so only the master controller test
            ' decides whether the knob combo and its Clear button are added.
            If cm.ControlDevice.HasPowerAmp And TypeOf cm Is MasterController Then
                Dim MasterController As MasterController = CType(cm, MasterController)
                Dim knobsCombo As ComboBox = New ComboBox
                knobsCombo.DropDownStyle = ComboBoxStyle.DropDownList
                For Each dev As ControlModule In MasterController.ControlModules()
                    ' Because And binds tighter than AndAlso, the first knob of the first front
                    ' panel is read only for modules that have volume knobs and SameAsID = -1.
                    ' Under an analog volume type no module qualifies and the combo is left empty
                    ' and disabled.
                    If dev.VolumeKnobs.Count > 0 And dev.SameAsID = -1 _
                        AndAlso (cm.VolumeControlType.Contains("Digital") _
                        And dev.ControlDevice.FrontPanel(0).Knobs(0).Configurable) Then
                        knobsCombo.Items.Add(dev)
                        ' The module whose ID equals PowerAmpDeviceId is preselected before the
                        ' handler is attached, so loading does not write the ID back.
                        If dev.ID = MasterController.PowerAmpDeviceId Then knobsCombo.SelectedItem = dev
                    End If
                Next
                If knobsCombo.Items.Count > 0 Then
                    knobsCombo.Enabled = True
                Else
                    knobsCombo.Enabled = False
                End If
                knobsCombo.Width = 200
                AddHandler knobsCombo.SelectedIndexChanged, AddressOf HandleKnobsSelectedIndexChanged
                tb.Controls.Add(knobsCombo, 2, tb.RowCount)
                Dim clearButton As Button
                clearButton = New Button
                clearButton.Text = "Clear"
                ' The module in Tag marks this as the power amp Clear; the handler then resets the
                ' knob combo that was added just before the button.
                clearButton.Tag = cm
                clearButton.Width = 65
                clearButton.Anchor = AnchorStyles.Left
                tb.Controls.Add(clearButton, 4, tb.RowCount)
                AddHandler clearButton.MouseClick, AddressOf HandlePortsViewClickClear
            End If
        End If

        ' Auto sizing is turned on only after all rows exist.
        tb.AutoSize = True
        container.Controls.Add(tb)
        container.AutoSize = True
        tblPortsView.Controls.Add(container)
        tblPortsView.AutoSize = True
        tblPortsView.Top = 5
        tblPortsView.Visible = True
    End Sub

    ''' <summary>
    ''' Stores the volume type on the shown module and rebuilds the knob list under the same
    ''' rules as the view. The knob combo, when the row has one, is the next control after the volume combo.
    ''' </summary>
    Private Sub HandleVolumeSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Index 0 stores "Analog" and any other index stores "Digital" on the shown module.
        If sender Is Nothing OrElse Not TypeOf (sender) Is ComboBox Then Exit Sub
        Dim cmbx As ComboBox = CType(sender, ComboBox)
        If cmbx.SelectedIndex = 0 Then
            ActiveControlModule.VolumeControlType = "Analog"
        Else
            ActiveControlModule.VolumeControlType = "Digital"
        End If
        Dim cmbKnobs As ComboBox = Nothing
        Dim tb As TableLayoutPanel = CType(cmbx.Parent, TableLayoutPanel)
        ' GetNextControl follows the order of addition, and the knob combo is the only control
        ' added after the volume combo. Without it the call yields no ComboBox and the method ends
        ' after storing the type.
        cmbKnobs = TryCast(tb.GetNextControl(cmbx, True), ComboBox) ' Indication for the next index
        If cmbKnobs Is Nothing Then Exit Sub
        cmbKnobs.Items.Clear()
        ' The test is made on the shown module, while the list is built from the active master
        ' controller's modules.
        If TypeOf ActiveControlModule Is MasterController Then
            For Each dev As ControlModule In ActiveMasterController.ControlModules()
                ' Same filter as RefreshPortsManagerView, with the selected index standing in for
                ' the stored type: index 0 leaves the list empty.
                If dev.VolumeKnobs.Count > 0 And dev.SameAsID = -1 _
                    AndAlso (cmbx.SelectedIndex = 1 _
                    And dev.ControlDevice.FrontPanel(0).Knobs(0).Configurable) Then
                    cmbKnobs.Items.Add(dev)
                End If
            Next
            If cmbKnobs.Items.Count > 0 Then
                cmbKnobs.Enabled = True
            Else
                cmbKnobs.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen knob module's ID as PowerAmpDeviceId; no selection, for example after
    ''' Clear sets index -1, stores -1.
    ''' </summary>
    Private Sub HandleKnobsSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is Nothing OrElse Not TypeOf (sender) Is ComboBox Then Exit Sub
        Dim cmbx As ComboBox = CType(sender, ComboBox)
        Dim knobModel As ControlModule = CType(cmbx.SelectedItem, ControlModule)
        If knobModel Is Nothing Then
            ActiveMasterController.PowerAmpDeviceId = -1
        Else
            ActiveMasterController.PowerAmpDeviceId = knobModel.ID
        End If
    End Sub

    ''' <summary>
    ''' Clears one row, chosen by the type of the button's Tag: a module clears the knob selection,
    ''' an Integer clears an EDID file, and a port loses its driver.
    ''' </summary>
    Private Sub HandlePortsViewClickClear(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is Nothing OrElse Not TypeOf (sender) Is Button Then Exit Sub
        Dim button As Button = CType(sender, Button)
        If button.Tag Is Nothing Then Exit Sub
        Dim tb As TableLayoutPanel = CType(button.Parent, TableLayoutPanel)
        If TypeOf button.Tag Is ControlModule Then
            Dim cmbx As ComboBox
            ' One step back from the power amp Clear button is the knob combo; setting index -1
            ' runs HandleKnobsSelectedIndexChanged, which stores -1.
            Dim current As Control = tb.GetNextControl(button, False) ' Indication for the next index

            cmbx = CType(current, ComboBox)
            cmbx.SelectedIndex = -1

        ElseIf TypeOf button.Tag Is Integer Then
            ' One step back from an EDID Clear button is the file label; the label and the stored
            ' path are both emptied.
            Dim current As Control = tb.GetNextControl(button, False)
            Dim FileLabel As Label = CType(current, Label)
            FileLabel.Text = String.Empty
            ActiveControlModule.EDIDFiles(button.Tag) = String.Empty

        ElseIf TypeOf button.Tag Is GeneralPort Then
            Dim port As GeneralPort = CType(button.Tag, GeneralPort)
            ' The port gets a fresh, empty driver node; the refresh calls below then show the
            ' empty state.
            port.DriverTreeNode = New DriverManager.DriverTreeNode
            Dim preNext As Control = Nothing
            Dim current As Control = Nothing
            ' Rows were built as name, description, column 2, column 3, Clear. Serial and Ethernet
            ' rows step back over the properties label (preNext) to the driver label; other rows
            ' reach column 2 or 3 in one step.
            If TypeOf port Is SerPort Then
                preNext = tb.GetNextControl(button, False)
                current = tb.GetNextControl(preNext, False)
            ElseIf TypeOf port Is EthernetPort Then
                preNext = tb.GetNextControl(button, False)
                current = tb.GetNextControl(preNext, False)
            Else
                current = tb.GetNextControl(button, False)
            End If

            ' One more step back reaches the description box for driver rows; ADIO rows need a
            ' second step, from the pullup box over the mode combo.
            Dim desc As Control = tb.GetNextControl(current, False) ' Indication for the next index
            If TypeOf port Is AdioPort Then desc = tb.GetNextControl(desc, False)
            ' preNext is Nothing for all ports except serial and Ethernet, and the refresh method
            ' ignores Nothing.
            RefreshPortsViewPropertiesControl(preNext)
            If Not TypeOf port Is AdioPort Then RefreshPortsViewDriverControl(current)
            ' The description box receives the empty driver name, and setting its Text raises
            ' TextChanged, so HandlePortsViewDescriptionChanged also writes an empty description
            ' to the port.
            RefreshPortsViewDescriptionControl(desc)
            RaiseEvent projectManagerChanged(port, True)
        End If
    End Sub

    ''' <summary>
    ''' Writes the text to the port on every change, raises projectManagerChanged with clear = False
    ''' and recolours the box by the same rule as the view.
    ''' </summary>
    Private Sub HandlePortsViewDescriptionChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is Nothing OrElse Not TypeOf (sender) Is TextBox Then Exit Sub
        Dim tb As TextBox = CType(sender, TextBox)
        If tb.Tag Is Nothing Then Exit Sub
        If Not TypeOf tb.Tag Is GeneralPort Then Exit Sub
        Dim port As GeneralPort = CType(tb.Tag, GeneralPort)
        port.Description = tb.Text
        RaiseEvent projectManagerChanged(port, False)
        If String.IsNullOrEmpty(tb.Text) Then
            tb.BackColor = Color.FromName("Window")
        Else
            tb.BackColor = Globals.ControlColorUserData
        End If
    End Sub

    ''' <summary>
    ''' The label's Tag is the EDID index. The label shows only the file name while EDIDFiles keeps
    ''' the full path; a cancelled dialog changes nothing.
    ''' </summary>
    Private Sub HandleEDIDClickFile(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim label As Label = CType(sender, Label)
        Dim index As Integer = label.Tag
        Dim openFileDlg As New System.Windows.Forms.OpenFileDialog
        openFileDlg.Multiselect = False
        If openFileDlg.ShowDialog() = DialogResult.OK Then
            Dim newfilename As String = openFileDlg.FileName.Substring(openFileDlg.FileName.LastIndexOf("\") + 1)
            label.Text = newfilename
            ActiveControlModule.EDIDFiles(index) = openFileDlg.FileName
        End If
    End Sub

    Private Sub HandlePortsViewClickDriver(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Only left clicks open the driver dialog.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        If sender Is Nothing OrElse Not TypeOf (sender) Is Control Then
            Exit Sub
        End If
        Dim control As Control = CType(sender, Control)
        If control.Tag Is Nothing Then Exit Sub

        If Not TypeOf control.Tag Is GeneralPort Then Exit Sub
        Dim port As GeneralPort = CType(control.Tag, GeneralPort)

        Dim driverTreeNode As DriverManager.DriverTreeNode = Nothing

        Dim sDlg As New DriverManager.DriversTreeDlg
        ' The dialog opens at the port's current driver; two of its flags are passed as "port is
        ' IR" and its negation.
        If sDlg.ShowDialog(port.DriverTreeNode, _
                            False, _
                            DriverManager.DriversTreeDlg.DriverLevels.DriversList, _
                            port.PortType = PortsInfo.PortType.IR, _
                            Not port.PortType = PortsInfo.PortType.IR, _
                            False) = Windows.Forms.DialogResult.OK And Not (sDlg.GetSelectedDriver() Is Nothing) Then
            driverTreeNode = sDlg.GetSelectedDriver()
            Dim revision As DriverManager.Revision = driverTreeNode.GetRevision()
            ' A driver without a revision leaves the port unchanged.
            If revision IsNot Nothing Then
                ' The exchange is offered only when the port already had a driver. It must run
                ' before the next assignment, because it receives the old node from
                ' port.DriverTreeNode.
                If port.DriverTreeNode IsNot Nothing AndAlso Not String.IsNullOrEmpty(port.DriverTreeNode.strDevice) Then
                    If KMain.MessageDialog.ShowDialog(Me, _
                        "AV Resource Exchange", _
                        "Would you like all Triggers and Actions Driver Commands to be replaced automatically by the new Driver Commands?" & vbNewLine & _
                        "Please Note: Previous Driver Query Triggers will not be replaced.", 2, True) = Windows.Forms.DialogResult.OK Then
                        AVResourceExchange(port.PortAddress, port.DriverTreeNode, sDlg.GetSelectedDriver())
                    End If
                End If
                port.DriverTreeNode = sDlg.GetSelectedDriver()
                Dim preNext As Control = Nothing   ' Indication for the next index
                Dim desc As Control = Nothing
                ' RS232 and RS485 ports take their serial settings from the new revision.
                If port.PortType = PortsInfo.PortType.RS232 Or port.PortType = PortsInfo.PortType.RS485 Then
                    Dim serPort As SerPort = CType(control.Tag, SerPort)
                    serPort.Properties = New DriverManager.SerialParams(revision.SerialSettings)
                End If
                Dim container As TableLayoutPanel = CType(control.Parent, TableLayoutPanel)
                ' Seen from the driver label, one step back is the description box and one step
                ' forward is the properties label; for IR rows the forward step reaches the Clear
                ' button, whose IrPort tag the properties refresh ignores.
                preNext = container.GetNextControl(control, False)
                desc = container.GetNextControl(control, True)
                RefreshPortsViewDriverControl(control)
                RefreshPortsViewPropertiesControl(desc)
                If ActiveControlModule.ControlDevice.DeviceXml.SupportsTransportOptions Then
                    KMain.MessageDialog.ShowDialog(Me, "Setting Device Automatic Behaviour", _
                    "If you'd like this Driver's Transport commands to be assigned automatically to device buttons, " & vbNewLine & _
                    "right click the device in Project Navigator tree after selecting drivers.", 2, False)
                End If
                ' The description box receives the driver's device name, which through TextChanged
                ' also becomes the port description.
                RefreshPortsViewDescriptionControl(preNext)
                RaiseEvent projectManagerChanged(port, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Points a port action at the new driver and looks up the command with the same name in the
    ''' new revision, using group 1 as the main flag. The vendor, revision and model fields are
    ''' written even when the lookup fails; False means no command or no bytes were found.
    ''' </summary>
    Private Function ReplaceDriverinPortAction(ByVal portaction As PortAction, ByVal olddriver As DriverManager.DriverTreeNode, ByVal newdriver As DriverManager.DriverTreeNode, Optional ByVal isserialreply As Boolean = False) As Boolean
        Dim replaced As Boolean = False
        portaction.DriverManufacturer = newdriver.strVendor
        portaction.DriverRevision = newdriver.strRevision
        portaction.DriverModel = newdriver.strDevice
        Dim ismain As Boolean = portaction.PortAddress.GroupId = 1
        Dim newcomm As DriverManager.Command = newdriver.GetRevision.GetCommandByName(portaction.DriversCommandName, ismain, isserialreply)
        If newcomm Is Nothing OrElse newcomm.Bytes Is Nothing Then
            Return False
        Else
            portaction.DriversCommandBytes = newcomm.Bytes
            Return True
        End If
    End Function

    ''' <summary>
    ''' Table action variant: the command list is replaced by the new revision's table of the same
    ''' name, and an empty table returns False, with the driver fields already rewritten.
    ''' </summary>
    Private Function ReplaceDriverinPortAction(ByVal portaction As TableAction, ByVal olddriver As DriverManager.DriverTreeNode, ByVal newdriver As DriverManager.DriverTreeNode, Optional ByVal isserialreply As Boolean = False) As Boolean
        Dim replaced As Boolean = False
        portaction.DriverManufacturer = newdriver.strVendor
        portaction.DriverRevision = newdriver.strRevision
        portaction.DriverModel = newdriver.strDevice
        Dim ismain As Boolean = portaction.PortAddress.GroupId = 1
        portaction.CommandList = newdriver.GetRevision().GetTableCommands(portaction.DriversTableName, False)
        If portaction.CommandList.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' An action uses a driver only when vendor, device and revision all match.
    ''' </summary>
    Private Function IsUsingDriver(ByVal portaction As PortAction, ByVal driver As DriverManager.DriverTreeNode) As Boolean
        If portaction.DriverManufacturer = driver.strVendor And _
            portaction.DriverModel = driver.strDevice And _
            portaction.DriverRevision = driver.strRevision Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same three-field match as the PortAction overload, for table actions.
    ''' </summary>
    Private Function IsUsingDriver(ByVal portaction As TableAction, ByVal driver As DriverManager.DriverTreeNode) As Boolean
        If portaction.DriverManufacturer = driver.strVendor And _
            portaction.DriverModel = driver.strDevice And _
            portaction.DriverRevision = driver.strRevision Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Collects the trigger's port and table actions that target the given port address and use the
    ''' given driver; actions of other types are never included.
    ''' </summary>
    Private Function TriggerActionsUsingDriver(ByVal portaddress As PortsInfo.PortAddress, _
                                               ByVal triger As BasicTrigger, _
                                               ByVal driver As DriverManager.DriverTreeNode) As List(Of BasicAction)
        Dim actionsusingdriver As New List(Of BasicAction)
        For Each basicaction As BasicAction In triger.ActionList
            If basicaction.Type = ActionType.Port Then
                Dim action As PortAction = CType(basicaction, PortAction)
                If action.PortAddress.Equals(portaddress) AndAlso IsUsingDriver(action, driver) Then
                    actionsusingdriver.Add(basicaction)
                End If
            ElseIf basicaction.Type = ActionType.Table Then
                Dim action As TableAction = CType(basicaction, TableAction)
                If action.PortAddress.Equals(portaddress) AndAlso IsUsingDriver(action, driver) Then
                    actionsusingdriver.Add(basicaction)
                End If
            End If
        Next
        Return actionsusingdriver
    End Function

    ''' <summary>
    ''' Walks every trigger of the master controller and moves matching monitor event triggers and
    ''' port or table actions to the new driver, writing one log line per match. A PDF is saved and
    ''' opened only if something was replaced or a query trigger matched.
    ''' </summary>
    Private Sub AVResourceExchange(ByVal portaddress As PortsInfo.PortAddress, _
                                   ByVal olddriver As DriverManager.DriverTreeNode, _
                                   ByVal newdriver As DriverManager.DriverTreeNode)
        Try
            Dim replacedsome As Boolean = False
            ' Under Mono a PdfSharp font resolver is installed once, if none is set yet.
            If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfFontResolver

            Dim fontRegular As New PdfSharp.Drawing.XFont("Arial", 8, PdfSharp.Drawing.XFontStyle.Regular)
            Dim fontBold As New PdfSharp.Drawing.XFont("Arial", 8, PdfSharp.Drawing.XFontStyle.Bold)
            Dim fontUnderline As New PdfSharp.Drawing.XFont("Arial", 8, PdfSharp.Drawing.XFontStyle.Underline)
            Dim document As New PdfSharp.Pdf.PdfDocument
            document.Info.Title = "AV Resource Exchange Log: Replacing " & olddriver.ToString & " by " & newdriver.ToString
            document.Info.Author = "Telvilor Electronics"

            ' The embedded template's first page is imported as the starting content of every log
            ' page.
            Dim templateStream As IO.Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("MeldeRel.forPDFtemplate.pdf")
            Dim template As PdfSharp.Pdf.PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(templateStream, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Dim templatePage As PdfSharp.Pdf.PdfPage = template.Pages(0)
            Dim page As PdfSharp.Pdf.PdfPage = document.AddPage(templatePage)
            Dim xgr As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
            Dim textFormatter As New PdfSharp.Drawing.Layout.XTextFormatter(xgr)
            ' Text starts at y = 100 and each line advances 20 points. A new page begins once y
            ' passes 700: 30 lines after the start reach exactly 700 and stay on the page, and the
            ' 31st reaches 720 and moves on.
            Dim position As Integer = 100
            Dim rectangle As PdfSharp.Drawing.XRect
            rectangle = New PdfSharp.Drawing.XRect(40, position, 450, 20)
            textFormatter.DrawString("Triggers Replaced", fontBold, New PdfSharp.Drawing.XSolidBrush(PdfSharp.Drawing.XColor.FromArgb(KMain.KStyle.K_STYE_BUTTON_NORMAL.ToArgb())), rectangle, PdfSharp.Drawing.XStringFormats.TopLeft)
            position += 20
            For Each trigger As BasicTrigger In ActiveMasterController.Triggers.Triggers
                rectangle = New PdfSharp.Drawing.XRect(40, position, 450, 20)
                If trigger.Type = TriggerType.MonitorEvents Then
                    Dim mntrgger As MonitorEventsTrigger = CType(trigger, MonitorEventsTrigger)
                    ' Monitor event triggers have their own port action rewritten, looking the
                    ' command up as a serial reply.
                    If mntrgger.PortAction.PortAddress.Equals(portaddress) AndAlso IsUsingDriver(mntrgger.PortAction, olddriver) Then
                        Dim replaced As Boolean = ReplaceDriverinPortAction(mntrgger.PortAction, olddriver, newdriver, True)
                        Dim drawstring As String = "Trigger: " & mntrgger.ToString & _
                                                   IIf(replaced, " - Replaced Command", " - Command Not Found")
                        Dim drawcolor As PdfSharp.Drawing.XBrush = CType(IIf(replaced, PdfSharp.Drawing.XBrushes.Black, PdfSharp.Drawing.XBrushes.Red), PdfSharp.Drawing.XBrush)
                        textFormatter.DrawString(drawstring, fontRegular, drawcolor, rectangle, PdfSharp.Drawing.XStringFormats.TopLeft)
                        position += 20
                        If replaced Then replacedsome = True
                    End If
                ElseIf trigger.Type = TriggerType.Query Then
                    Dim qtrgger As QueryTrigger = CType(trigger, QueryTrigger)
                    If qtrgger.PortAction.PortAddress.Equals(portaddress) AndAlso IsUsingDriver(qtrgger.PortAction, olddriver) Then
                        ' Matching query triggers are only logged in red and left as they are, yet
                        ' they still count toward writing the log.
                        Dim drawstring As String = "Trigger: " & qtrgger.ToString & _
                                                   " - Command not replaced"
                        textFormatter.DrawString(drawstring, fontRegular, PdfSharp.Drawing.XBrushes.Red, rectangle, PdfSharp.Drawing.XStringFormats.TopLeft)
                        position += 20
                        replacedsome = True
                    End If
                End If

                ' The actions of every trigger are checked, whatever type the trigger has.
                Dim actionsusingdriver As List(Of BasicAction) = TriggerActionsUsingDriver(portaddress, trigger, olddriver)
                If actionsusingdriver.Count > 0 Then
                    rectangle = New PdfSharp.Drawing.XRect(40, position, 450, 20)
                    Dim drawstringtrigger As String = "Trigger: " & trigger.ToString & _
                                                      " - Actions Replaced:"
                    textFormatter.DrawString(drawstringtrigger, fontBold, PdfSharp.Drawing.XBrushes.Black, rectangle, PdfSharp.Drawing.XStringFormats.TopLeft)
                    position += 20
                    For Each action As BasicAction In actionsusingdriver
                        rectangle = New PdfSharp.Drawing.XRect(70, position, 450, 20)
                        Dim replaced As Boolean = False
                        If action.Type = ActionType.Port Then
                            Dim portaction As PortAction = CType(action, PortAction)
                            replaced = ReplaceDriverinPortAction(portaction, olddriver, newdriver, False)
                        ElseIf action.Type = ActionType.Table Then
                            Dim tableaction As TableAction = CType(action, TableAction)
                            replaced = ReplaceDriverinPortAction(tableaction, olddriver, newdriver, False)
                        End If
                        Dim drawstring As String = "Action: " & action.Description & _
                                                   IIf(replaced, " - Replaced Command", " - Command Not Found")
                        Dim drawcolor As PdfSharp.Drawing.XBrush = CType(IIf(replaced, PdfSharp.Drawing.XBrushes.Black, PdfSharp.Drawing.XBrushes.Red), PdfSharp.Drawing.XBrush)
                        textFormatter.DrawString(drawstring, fontRegular, drawcolor, rectangle, PdfSharp.Drawing.XStringFormats.TopLeft)
                        position += 20
                        If replaced Then replacedsome = True
                        ' Page break check inside the action loop, so a long action list spreads
                        ' over several pages.
                        If position > 700 Then
                            page = document.AddPage(templatePage)
                            xgr = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
                            textFormatter = New PdfSharp.Drawing.Layout.XTextFormatter(xgr)
                            position = 100
                        End If
                    Next
                End If
                ' Page break check after each trigger for the lines written by the trigger itself.
                If position > 700 Then
                    page = document.AddPage(templatePage)
                    xgr = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
                    textFormatter = New PdfSharp.Drawing.Layout.XTextFormatter(xgr)
                    position = 100
                End If
            Next
            ' When every matched command was not found, no log is written, though the driver
            ' fields of those actions were already rewritten.
            If Not replacedsome Then
                Exit Sub
            End If
            ' Fixed file name relative to the working directory, so each exchange replaces the
            ' previous log.
            Dim fileName As String = "AVResourceExcahngeLog.pdf"
            document.Save(fileName)
            ' Opens the log with the program registered for PDF files (Mono opens no document itself).
            If Type.GetType("Mono.Runtime") IsNot Nothing Then System.Diagnostics.Process.Start("xdg-open", fileName) Else System.Diagnostics.Process.Start(fileName)
        Catch ex As System.Exception
            ' Any exception ends the exchange with an error dialog; replacements made before the
            ' failure stay in place.
            KMain.ErrorDialog.ShowDialog(Me, "Failed creating transfer log pdf: " & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the Source button of the shown device, using 1 when no button has that label, and
    ''' either adds a new state trigger for it or counts one more state on the existing one.
    ''' </summary>
    Private Sub AddTransportCommandsToDevice(ByVal statename As String)
        Dim sourceid As Integer = 1
        For Each button As DeviceXml.Panel.Button In ActiveControlModule.ControlDevice.DeviceXml.Panels(0).Buttons
            ' When several buttons carry the "Source" label, the last one wins.
            If button.FixedLabel.Equals("Source") Then sourceid = button.Id
        Next
        Dim sourcetrig As ButtonTrigger
        sourcetrig = ActiveMasterController.Triggers.GetButtonTrigger(sourceid, ActiveControlModule.ID, False, 1)
        ' An existing trigger that is not a states trigger needs the user's consent; declining
        ' leaves everything unchanged.
        If sourcetrig IsNot Nothing AndAlso sourcetrig.BtnTriggerType <> ButtonTriggerType.States Then
            If KMain.MessageDialog.ShowDialog(Me, "Source Button Trigger needs to change to a State trigger, Change?", True) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            sourcetrig = New ButtonTrigger(sourceid, "Source", ActiveControlModule.ID, ActiveControlModule.ControlDevice.Model, ButtonTriggerType.States)
        End If
        ' With no trigger found, a new states trigger is added to the controller; otherwise the
        ' trigger in hand gets one more state.
        If sourcetrig Is Nothing Then
            sourcetrig = New ButtonTrigger(sourceid, "Source", ActiveControlModule.ID, ActiveControlModule.ControlDevice.Model, ButtonTriggerType.States)
            ActiveMasterController.Triggers.Add(sourcetrig)
        Else
            sourcetrig.StatesTotalNumber += 1
        End If
    End Sub

    ''' <summary>
    ''' Opens the serial or Ethernet settings dialog for the port in Tag; on OK the label is
    ''' refreshed from that same port object.
    ''' </summary>
    Private Sub HandlePortsViewClickProperties(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        If sender Is Nothing OrElse Not TypeOf (sender) Is Control Then Exit Sub

        Dim control As Control = CType(sender, Control)
        If control.Tag Is Nothing Then Exit Sub
        Dim port As GeneralPort = CType(control.Tag, GeneralPort)
        If TypeOf port Is SerPort Then
            Dim serPort As SerPort = CType(control.Tag, SerPort)
            If Not serPort Is Nothing Then
                Dim serialSettingsForm As New SerialSettingsQueryDlg

                serialSettingsForm.SetPort(serPort)
                If serialSettingsForm.ShowDialog() = DialogResult.OK Then
                    serPort = serialSettingsForm.GetPort()
                    RefreshPortsViewPropertiesControl(control)
                End If
            End If
        ElseIf TypeOf port Is EthernetPort Then
            Dim ethernetPort As EthernetPort = CType(control.Tag, EthernetPort)
            If Not ethernetPort Is Nothing Then
                Dim EthernetSettingsForm As New EthernetSettingsQueryDlg

                EthernetSettingsForm.SetPort(ethernetPort)
                If EthernetSettingsForm.ShowDialog() = DialogResult.OK Then
                    ethernetPort = EthernetSettingsForm.GetPort()
                    RefreshPortsViewPropertiesControl(control)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the port's driver device name with the user-data colour, or empty text with the window
    ''' colour; Refresh repaints the label at once.
    ''' </summary>
    Private Sub RefreshPortsViewDriverControl(ByVal ctl As Control)
        If Not ctl Is Nothing Then
            If ctl.Tag Is Nothing Then
                Exit Sub
            End If
            If Not TypeOf ctl.Tag Is GeneralPort Then
                Exit Sub
            End If
            Dim port As GeneralPort = CType(ctl.Tag, GeneralPort)
            If String.IsNullOrEmpty(port.DriverTreeNode.strDevice) Then
                ctl.Text = String.Empty
                ctl.BackColor = Color.FromName("Window")
                ctl.Refresh()
            Else
                ctl.Text = port.DriverTreeNode.strDevice
                ctl.BackColor = Globals.ControlColorUserData
                ctl.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the driver's device name into the given control, used on the description box. On a
    ''' TextBox this raises TextChanged, so the name also becomes the port description.
    ''' </summary>
    Private Sub RefreshPortsViewDescriptionControl(ByVal ctl As Control)
        If Not ctl Is Nothing Then
            If ctl.Tag Is Nothing Then
                Exit Sub
            End If
            If Not TypeOf ctl.Tag Is GeneralPort Then
                Exit Sub
            Else
                Dim port As GeneralPort = CType(ctl.Tag, GeneralPort)
                If String.IsNullOrEmpty(port.DriverTreeNode.strDevice) Then
                    ctl.Text = String.Empty
                    ctl.BackColor = Color.FromName("Window")
                Else
                    Dim tmp As String = port.DriverTreeNode.strDevice
                    ctl.Text = tmp.ToString
                    ctl.BackColor = Globals.ControlColorUserData
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the port's properties text with a light blue background; serial ports without a driver
    ''' have their Properties reset first. IR ports leave the control untouched.
    ''' </summary>
    Private Sub RefreshPortsViewPropertiesControl(ByVal ctl As Control)
        If Not ctl Is Nothing Then
            If ctl.Tag Is Nothing Then Exit Sub

            If TypeOf ctl.Tag Is SerPort Then
                Dim port As SerPort = CType(ctl.Tag, SerPort)
                If String.IsNullOrEmpty(port.DriverTreeNode.strDevice) Then
                    port.Properties = Nothing
                End If
                ctl.Text = port.Properties.ToString()
            ElseIf TypeOf ctl.Tag Is EthernetPort Then
                Dim port As EthernetPort = CType(ctl.Tag, EthernetPort)
                ctl.Text = port.Properties.ToString()
            ElseIf TypeOf ctl.Tag Is IrPort Then
                Exit Sub
            End If
            ctl.BackColor = Color.LightBlue
        End If
    End Sub

    ''' <summary>
    ''' Stores the pullup state and, for inputs, enables the threshold button only while pullup is
    ''' off; the default threshold is then applied.
    ''' </summary>
    Private Sub HandleChBxPullup(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is Nothing OrElse Not TypeOf (sender) Is CheckBox Then Exit Sub
        Dim chbox As CheckBox = CType(sender, CheckBox)
        If chbox.Tag Is Nothing Then Exit Sub
        If Not TypeOf chbox.Tag Is AdioPort Then Exit Sub
        Dim port As AdioPort = CType(chbox.Tag, AdioPort)
        port.Properties.IsPullup = chbox.Checked
        If port.Properties.IsInput Then
            Dim tb As TableLayoutPanel = CType(chbox.Parent, TableLayoutPanel)
            ' Two steps forward from the checkbox pass the Clear button and reach column 5. The
            ' Tag check makes sure that control belongs to this port, since a device without
            ' Ethernet has no column 5 and the step lands in the next row.
            Dim knob As Control = tb.GetNextControl(tb.GetNextControl(chbox, True), True)
            If knob IsNot Nothing AndAlso knob.Tag Is port Then knob.Enabled = Not chbox.Checked

        End If
        port.Properties.SetDefaultThreshold()
    End Sub

    ''' <summary>
    ''' Changes an ADIO port between analog input, digital input and digital output, after warning
    ''' that existing triggers may no longer fit.
    ''' </summary>
    Private Sub HandleADIOSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is Nothing OrElse Not TypeOf (sender) Is ComboBox Then Exit Sub
        Dim cmbBx As ComboBox = CType(sender, ComboBox)
        If cmbBx.Tag Is Nothing Then Exit Sub
        If Not TypeOf cmbBx.Tag Is AdioPort Then Exit Sub
        Dim port As AdioPort = CType(cmbBx.Tag, AdioPort)
        If Not ignoreAdioChange Then
            ' OK deletes the ADIO triggers at the port's address and raises triggersChanged; any
            ' other answer puts the old selection back.
            Dim userresponse As DialogResult = KMain.MessageDialog.ShowDialog(Me, "Warning", "Please note that triggers and actions created with old settings may not be relevant, delete irrelevant triggers?", 1, True)
            If userresponse = Windows.Forms.DialogResult.OK Then
                ActiveMasterController.Triggers.DeleteADIOTriggers(port.PortAddress)
                RaiseEvent triggersChanged(Nothing)
            Else
                ' Setting SelectedIndex below raises this handler again at once; the flag lets
                ' that nested call skip the dialog and reapply the restored mode.
                ignoreAdioChange = True
                If port.Properties.Isdigital Then
                    If port.Properties.IsInput Then
                        cmbBx.SelectedIndex = 1
                    Else
                        cmbBx.SelectedIndex = 2
                    End If
                Else
                    cmbBx.SelectedIndex = 0
                End If
                Exit Sub
            End If
        End If
        ignoreAdioChange = False
        Dim tb As TableLayoutPanel = CType(cmbBx.Parent, TableLayoutPanel)
        ' The pullup box is the control added right after the mode combo.
        Dim pullupchbox As CheckBox = CType(tb.GetNextControl(cmbBx, True), CheckBox)
        Dim knob As Control = tb.GetNextControl(tb.GetNextControl(pullupchbox, True), True)
        ' Same row check as in HandleChBxPullup: a column 5 control holding another port is not
        ' touched.
        If knob IsNot Nothing AndAlso knob.Tag IsNot port Then knob = Nothing
        Dim invalidateTriggers As Boolean = False
        ' The mode comes from the combo text. Threshold is disabled in every branch, because
        ' digital input starts with pullup on and the other two modes are not digital inputs.
        If cmbBx.Text.Contains("Analog") Then
            ' Triggers are invalidated only when the direction flips; for example, digital output
            ' to analog input flips, while digital input to analog input does not.
            If Not port.Properties.IsInput Then invalidateTriggers = True
            port.Properties.Isdigital = False
            port.Properties.IsInput = True
            port.Properties.IsPullup = False
            pullupchbox.Enabled = False
            pullupchbox.Checked = False
            If knob IsNot Nothing Then knob.Enabled = False
        Else
            port.Properties.Isdigital = True
            pullupchbox.Enabled = True
            ' Setting Checked from code raises no Click, so HandleChBxPullup does not run and the
            ' port flags are set here directly.
            pullupchbox.Checked = True
            If cmbBx.Text.Contains("Input") Then
                If Not port.Properties.IsInput Then invalidateTriggers = True
                If knob IsNot Nothing Then knob.Enabled = False
                port.Properties.IsPullup = True
                port.Properties.IsInput = True
            Else
                If port.Properties.IsInput Then invalidateTriggers = True
                port.Properties.IsInput = False
                port.Properties.IsPullup = False
                pullupchbox.Checked = False
                If knob IsNot Nothing Then knob.Enabled = False
            End If
        End If
        ' Any mode change resets the threshold to its default for the new settings.
        port.Properties.SetDefaultThreshold()
        If invalidateTriggers Then RaiseEvent triggersChanged(Nothing)
    End Sub

    ''' <summary>
    ''' Edits the ADIO port's properties in the threshold dialog and assigns the dialog's result
    ''' back on OK. Only threshold buttons, which hold ADIO ports, use this handler.
    ''' </summary>
    Private Sub HandleThresholdClick(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is Nothing OrElse Not TypeOf (sender) Is Button Then Exit Sub
        Dim btn As Button = CType(sender, Button)
        If btn.Tag Is Nothing Then Exit Sub
        If Not TypeOf btn.Tag Is GeneralPort Then Exit Sub
        Dim port As AdioPort = CType(btn.Tag, AdioPort)
        Dim thresholdDlg As New AdioThreshold
        thresholdDlg.AdioProperties = port.Properties
        If thresholdDlg.ShowDialog = DialogResult.OK Then
            port.Properties = thresholdDlg.AdioProperties
        End If
    End Sub

    ''' <summary>
    ''' Marks the clicked port as main display after clearing the flag on every port of the master
    ''' controller, so afterwards the clicked port is the only one marked.
    ''' </summary>
    Private Sub HandleCmbxMainDisplay(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is Nothing OrElse Not TypeOf (sender) Is RadioButton Then Exit Sub
        Dim rb As RadioButton = CType(sender, RadioButton)
        If rb.Tag Is Nothing Then Exit Sub
        If Not TypeOf rb.Tag Is GeneralPort Then Exit Sub
        Dim porttagged As GeneralPort = CType(rb.Tag, GeneralPort)
        For Each port As GeneralPort In ActiveMasterController.AllPorts
            port.MainDisplay = False
        Next
        porttagged.MainDisplay = True
    End Sub

#End Region


End Class
