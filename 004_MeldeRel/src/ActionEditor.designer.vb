Partial Class ActionEditor
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActionEditor))
        Me.txtActionDescription = New System.Windows.Forms.TextBox()
        Me.lstActionType = New System.Windows.Forms.ListBox()
        Me.panelLeds = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.GuiLed5 = New MeldeRel.GuiLed()
        Me.GuiLed4 = New MeldeRel.GuiLed()
        Me.GuiLed3 = New MeldeRel.GuiLed()
        Me.GuiLed2 = New MeldeRel.GuiLed()
        Me.GuiLed1 = New MeldeRel.GuiLed()
        Me.cmbLedsState = New KMain.KControls.KCombo()
        Me.ImageListLeds = New System.Windows.Forms.ImageList(Me.components)
        Me.panelLockPanel = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.CBPanelLockState = New KMain.KControls.KCombo()
        Me.ImageListPanel = New System.Windows.Forms.ImageList(Me.components)
        Me.panelSetLabel = New System.Windows.Forms.Panel()
        Me.txtChangeGroupLabel = New System.Windows.Forms.Label()
        Me.KComboLabel = New KMain.KControls.KCombo()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pnlButtonStatus = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.nudStateAction = New KMain.KControls.KCombo()
        Me.ImageListStates = New System.Windows.Forms.ImageList(Me.components)
        Me.cmbButtonState = New KMain.KControls.KCombo()
        Me.ImageListButtonEnabled = New System.Windows.Forms.ImageList(Me.components)
        Me.lblSetColor = New System.Windows.Forms.Label()
        Me.btnButtonLightFullColor = New System.Windows.Forms.Button()
        Me.tabPowerAmp = New System.Windows.Forms.Panel()
        Me.lblDbValue = New System.Windows.Forms.Label()
        Me.CBVolumeAction = New System.Windows.Forms.ComboBox()
        Me.VolumeMuteLabel = New System.Windows.Forms.Label()
        Me.trbDbValue = New System.Windows.Forms.TrackBar()
        Me.CBPowerAmpCmnds = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tabActionSendSerial = New System.Windows.Forms.Panel()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbSerialPort = New System.Windows.Forms.ListBox()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.btnSerialDefaultDriver = New System.Windows.Forms.Button()
        Me.driverTreeView = New System.Windows.Forms.TreeView()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSerialDriversCommand = New System.Windows.Forms.ListBox()
        Me.gbTable = New System.Windows.Forms.GroupBox()
        Me.cmbLedsTableDevice = New System.Windows.Forms.ComboBox()
        Me.lblLeds = New System.Windows.Forms.Label()
        Me.cbTableNames = New System.Windows.Forms.ComboBox()
        Me.rbTableDown = New System.Windows.Forms.RadioButton()
        Me.rbTableSet = New System.Windows.Forms.RadioButton()
        Me.rbTableUp = New System.Windows.Forms.RadioButton()
        Me.cmbTableCmds = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tabActionRelay = New System.Windows.Forms.Panel()
        Me.rbRelayCommandClose = New System.Windows.Forms.RadioButton()
        Me.rbRelayCommandOpen = New System.Windows.Forms.RadioButton()
        Me.cmbRelayPort = New System.Windows.Forms.ListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.tabActionButtonLight = New System.Windows.Forms.Panel()
        Me.SplitContainer9 = New System.Windows.Forms.SplitContainer()
        Me.panelDevicesView = New System.Windows.Forms.Panel()
        Me.tblButtonLightActionProperties = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelDelay = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudWaitDuration = New System.Windows.Forms.NumericUpDown()
        Me.PanelTimers = New System.Windows.Forms.Panel()
        Me.cbTimerTrigger = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbTimerState = New System.Windows.Forms.ComboBox()
        Me.SwitcherPanel = New System.Windows.Forms.Panel()
        Me.CBSwitcherCmds = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ImageListButtonAction = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListPanelStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.tabsAction = New System.Windows.Forms.TabControl()
        Me.TabPageSerial = New System.Windows.Forms.TabPage()
        Me.TabPageRelay = New System.Windows.Forms.TabPage()
        Me.TabPageKeypad = New System.Windows.Forms.TabPage()
        Me.TabPageSwitcher = New System.Windows.Forms.TabPage()
        Me.TabPagePowerAmp = New System.Windows.Forms.TabPage()
        Me.TabPageTimer = New System.Windows.Forms.TabPage()
        Me.TabPageDelay = New System.Windows.Forms.TabPage()
        Me.TabPageQuery = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ListViewQueryTriggers = New System.Windows.Forms.ListView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbQueryState = New System.Windows.Forms.ComboBox()
        Me.TabPageActionGroup = New System.Windows.Forms.TabPage()
        Me.ComboBoxActionGroups = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPageSiteCtrlMsg = New System.Windows.Forms.TabPage()
        Me.CheckBoxQueryUseParesedRes = New System.Windows.Forms.CheckBox()
        Me.BtnClearQuery = New System.Windows.Forms.Button()
        Me.BtnClearPort = New System.Windows.Forms.Button()
        Me.ComboBoxSiteCtrlPort = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxSiteCtrlMsg = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBoxSiteCtrlQueries = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBoxSiteCtrlStatus = New System.Windows.Forms.ComboBox()
        Me.SplitContainer10 = New System.Windows.Forms.SplitContainer()
        Me.KButtonUpdate = New KMain.KControls.KButton()
        Me.BtnClearAction = New KMain.KControls.KButton()
        Me.AddContinue = New KMain.KControls.KButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.panelLeds.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelLockPanel.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSetLabel.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtonStatus.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPowerAmp.SuspendLayout()
        CType(Me.trbDbValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabActionSendSerial.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        Me.gbTable.SuspendLayout()
        Me.tabActionRelay.SuspendLayout()
        Me.tabActionButtonLight.SuspendLayout()
        Me.SplitContainer9.Panel1.SuspendLayout()
        Me.SplitContainer9.Panel2.SuspendLayout()
        Me.SplitContainer9.SuspendLayout()
        Me.PanelDelay.SuspendLayout()
        CType(Me.nudWaitDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTimers.SuspendLayout()
        Me.SwitcherPanel.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.tabsAction.SuspendLayout()
        Me.TabPageSerial.SuspendLayout()
        Me.TabPageRelay.SuspendLayout()
        Me.TabPageKeypad.SuspendLayout()
        Me.TabPageSwitcher.SuspendLayout()
        Me.TabPagePowerAmp.SuspendLayout()
        Me.TabPageTimer.SuspendLayout()
        Me.TabPageDelay.SuspendLayout()
        Me.TabPageQuery.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPageActionGroup.SuspendLayout()
        Me.TabPageSiteCtrlMsg.SuspendLayout()
        Me.SplitContainer10.Panel1.SuspendLayout()
        Me.SplitContainer10.Panel2.SuspendLayout()
        Me.SplitContainer10.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtActionDescription
        '
        Me.txtActionDescription.BackColor = System.Drawing.Color.White
        Me.txtActionDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtActionDescription.Enabled = False
        Me.txtActionDescription.Location = New System.Drawing.Point(10, 15)
        Me.txtActionDescription.Name = "txtActionDescription"
        Me.txtActionDescription.Size = New System.Drawing.Size(357, 20)
        Me.txtActionDescription.TabIndex = 28
        '
        'lstActionType
        '
        Me.lstActionType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstActionType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstActionType.FormattingEnabled = True
        Me.lstActionType.Location = New System.Drawing.Point(0, 0)
        Me.lstActionType.Margin = New System.Windows.Forms.Padding(10)
        Me.lstActionType.Name = "lstActionType"
        Me.lstActionType.Size = New System.Drawing.Size(139, 299)
        Me.lstActionType.TabIndex = 2
        '
        'panelLeds
        '
        Me.panelLeds.BackColor = System.Drawing.Color.White
        Me.panelLeds.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLeds.Controls.Add(Me.PictureBox4)
        Me.panelLeds.Controls.Add(Me.GuiLed5)
        Me.panelLeds.Controls.Add(Me.GuiLed4)
        Me.panelLeds.Controls.Add(Me.GuiLed3)
        Me.panelLeds.Controls.Add(Me.GuiLed2)
        Me.panelLeds.Controls.Add(Me.GuiLed1)
        Me.panelLeds.Controls.Add(Me.cmbLedsState)
        Me.panelLeds.Location = New System.Drawing.Point(3, 186)
        Me.panelLeds.Name = "panelLeds"
        Me.panelLeds.Size = New System.Drawing.Size(197, 82)
        Me.panelLeds.TabIndex = 53
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.ledsLight
        Me.PictureBox4.Location = New System.Drawing.Point(2, 7)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(18, 69)
        Me.PictureBox4.TabIndex = 53
        Me.PictureBox4.TabStop = False
        '
        'GuiLed5
        '
        Me.GuiLed5.BottomLeftIcon = Nothing
        Me.GuiLed5.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GuiLed5.EnabledColor = System.Drawing.Color.Red
        Me.GuiLed5.IsActive = False
        Me.GuiLed5.IsHighlighted = False
        Me.GuiLed5.IsNumbered = False
        Me.GuiLed5.Location = New System.Drawing.Point(179, 6)
        Me.GuiLed5.Name = "GuiLed5"
        Me.GuiLed5.PointerStartAngle = 250
        Me.GuiLed5.PointerSweepAngle = 40
        Me.GuiLed5.Size = New System.Drawing.Size(12, 12)
        Me.GuiLed5.TabIndex = 52
        '
        'GuiLed4
        '
        Me.GuiLed4.BottomLeftIcon = Nothing
        Me.GuiLed4.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GuiLed4.EnabledColor = System.Drawing.Color.Lime
        Me.GuiLed4.IsActive = False
        Me.GuiLed4.IsHighlighted = False
        Me.GuiLed4.IsNumbered = False
        Me.GuiLed4.Location = New System.Drawing.Point(179, 20)
        Me.GuiLed4.Name = "GuiLed4"
        Me.GuiLed4.PointerStartAngle = 250
        Me.GuiLed4.PointerSweepAngle = 40
        Me.GuiLed4.Size = New System.Drawing.Size(12, 12)
        Me.GuiLed4.TabIndex = 51
        '
        'GuiLed3
        '
        Me.GuiLed3.BottomLeftIcon = Nothing
        Me.GuiLed3.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GuiLed3.EnabledColor = System.Drawing.Color.Lime
        Me.GuiLed3.IsActive = False
        Me.GuiLed3.IsHighlighted = False
        Me.GuiLed3.IsNumbered = False
        Me.GuiLed3.Location = New System.Drawing.Point(179, 34)
        Me.GuiLed3.Name = "GuiLed3"
        Me.GuiLed3.PointerStartAngle = 250
        Me.GuiLed3.PointerSweepAngle = 40
        Me.GuiLed3.Size = New System.Drawing.Size(12, 12)
        Me.GuiLed3.TabIndex = 50
        '
        'GuiLed2
        '
        Me.GuiLed2.BottomLeftIcon = Nothing
        Me.GuiLed2.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GuiLed2.EnabledColor = System.Drawing.Color.Lime
        Me.GuiLed2.IsActive = False
        Me.GuiLed2.IsHighlighted = False
        Me.GuiLed2.IsNumbered = False
        Me.GuiLed2.Location = New System.Drawing.Point(179, 48)
        Me.GuiLed2.Name = "GuiLed2"
        Me.GuiLed2.PointerStartAngle = 250
        Me.GuiLed2.PointerSweepAngle = 40
        Me.GuiLed2.Size = New System.Drawing.Size(12, 12)
        Me.GuiLed2.TabIndex = 49
        '
        'GuiLed1
        '
        Me.GuiLed1.BottomLeftIcon = Nothing
        Me.GuiLed1.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GuiLed1.EnabledColor = System.Drawing.Color.Lime
        Me.GuiLed1.IsActive = False
        Me.GuiLed1.IsHighlighted = False
        Me.GuiLed1.IsNumbered = False
        Me.GuiLed1.Location = New System.Drawing.Point(179, 62)
        Me.GuiLed1.Name = "GuiLed1"
        Me.GuiLed1.PointerStartAngle = 250
        Me.GuiLed1.PointerSweepAngle = 40
        Me.GuiLed1.Size = New System.Drawing.Size(12, 12)
        Me.GuiLed1.TabIndex = 48
        '
        'cmbLedsState
        '
        Me.cmbLedsState.BackColor = System.Drawing.Color.White
        Me.cmbLedsState.IsEnabled = True
        Me.cmbLedsState.KImageList = Me.ImageListLeds
        Me.cmbLedsState.Location = New System.Drawing.Point(30, 27)
        Me.cmbLedsState.Name = "cmbLedsState"
        Me.cmbLedsState.Open = False
        Me.cmbLedsState.SelectedIndex = -1
        Me.cmbLedsState.SelectedItem = ""
        Me.cmbLedsState.ShowLines = 3
        Me.cmbLedsState.Size = New System.Drawing.Size(143, 24)
        Me.cmbLedsState.TabIndex = 47
        Me.cmbLedsState.TextBold = False
        Me.cmbLedsState.TextSize = 8
        Me.cmbLedsState.TextValue = ""
        '
        'ImageListLeds
        '
        Me.ImageListLeds.ImageStream = CType(resources.GetObject("ImageListLeds.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListLeds.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListLeds.Images.SetKeyName(0, "iconEmpty.png")
        Me.ImageListLeds.Images.SetKeyName(1, "icon_ledsAnimUp.png")
        Me.ImageListLeds.Images.SetKeyName(2, "icon_ledsAnimDown.png")
        Me.ImageListLeds.Images.SetKeyName(3, "custom.png")
        Me.ImageListLeds.Images.SetKeyName(4, "icon_buttonLightOff.png")
        '
        'panelLockPanel
        '
        Me.panelLockPanel.BackColor = System.Drawing.Color.White
        Me.panelLockPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelLockPanel.Controls.Add(Me.PictureBox3)
        Me.panelLockPanel.Controls.Add(Me.CBPanelLockState)
        Me.panelLockPanel.Location = New System.Drawing.Point(3, 272)
        Me.panelLockPanel.Name = "panelLockPanel"
        Me.panelLockPanel.Size = New System.Drawing.Size(197, 71)
        Me.panelLockPanel.TabIndex = 52
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.panelLock
        Me.PictureBox3.Location = New System.Drawing.Point(4, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 70)
        Me.PictureBox3.TabIndex = 48
        Me.PictureBox3.TabStop = False
        '
        'CBPanelLockState
        '
        Me.CBPanelLockState.BackColor = System.Drawing.Color.White
        Me.CBPanelLockState.IsEnabled = True
        Me.CBPanelLockState.KImageList = Me.ImageListPanel
        Me.CBPanelLockState.ListItems.Add("No Change")
        Me.CBPanelLockState.ListItems.Add("Unlock")
        Me.CBPanelLockState.ListItems.Add("Lock")
        Me.CBPanelLockState.Location = New System.Drawing.Point(34, 22)
        Me.CBPanelLockState.Name = "CBPanelLockState"
        Me.CBPanelLockState.Open = False
        Me.CBPanelLockState.SelectedIndex = -1
        Me.CBPanelLockState.SelectedItem = ""
        Me.CBPanelLockState.ShowLines = 3
        Me.CBPanelLockState.Size = New System.Drawing.Size(139, 24)
        Me.CBPanelLockState.TabIndex = 47
        Me.CBPanelLockState.TextBold = False
        Me.CBPanelLockState.TextSize = 8
        Me.CBPanelLockState.TextValue = ""
        '
        'ImageListPanel
        '
        Me.ImageListPanel.ImageStream = CType(resources.GetObject("ImageListPanel.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListPanel.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListPanel.Images.SetKeyName(0, "iconEmpty.png")
        Me.ImageListPanel.Images.SetKeyName(1, "icon_panelUnlock.png")
        Me.ImageListPanel.Images.SetKeyName(2, "icon_panelLock.png")
        '
        'panelSetLabel
        '
        Me.panelSetLabel.BackColor = System.Drawing.Color.White
        Me.panelSetLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelSetLabel.Controls.Add(Me.txtChangeGroupLabel)
        Me.panelSetLabel.Controls.Add(Me.KComboLabel)
        Me.panelSetLabel.Controls.Add(Me.PictureBox2)
        Me.panelSetLabel.Location = New System.Drawing.Point(3, 110)
        Me.panelSetLabel.Name = "panelSetLabel"
        Me.panelSetLabel.Size = New System.Drawing.Size(197, 72)
        Me.panelSetLabel.TabIndex = 51
        '
        'txtChangeGroupLabel
        '
        Me.txtChangeGroupLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChangeGroupLabel.AutoSize = True
        Me.txtChangeGroupLabel.Location = New System.Drawing.Point(33, 47)
        Me.txtChangeGroupLabel.Name = "txtChangeGroupLabel"
        Me.txtChangeGroupLabel.Size = New System.Drawing.Size(61, 13)
        Me.txtChangeGroupLabel.TabIndex = 49
        Me.txtChangeGroupLabel.Text = "No Change"
        '
        'KComboLabel
        '
        Me.KComboLabel.BackColor = System.Drawing.Color.White
        Me.KComboLabel.IsEnabled = True
        Me.KComboLabel.KImageList = Nothing
        Me.KComboLabel.ListItems.Add("No Change")
        Me.KComboLabel.ListItems.Add("Text")
        Me.KComboLabel.ListItems.Add("Date/Time")
        Me.KComboLabel.ListItems.Add("Blank")
        Me.KComboLabel.Location = New System.Drawing.Point(30, 13)
        Me.KComboLabel.Name = "KComboLabel"
        Me.KComboLabel.Open = False
        Me.KComboLabel.SelectedIndex = -1
        Me.KComboLabel.SelectedItem = ""
        Me.KComboLabel.ShowLines = 3
        Me.KComboLabel.Size = New System.Drawing.Size(143, 24)
        Me.KComboLabel.TabIndex = 48
        Me.KComboLabel.TextBold = False
        Me.KComboLabel.TextSize = 8
        Me.KComboLabel.TextValue = ""
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.lcdLabel
        Me.PictureBox2.Location = New System.Drawing.Point(0, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 67)
        Me.PictureBox2.TabIndex = 40
        Me.PictureBox2.TabStop = False
        '
        'pnlButtonStatus
        '
        Me.pnlButtonStatus.BackColor = System.Drawing.Color.White
        Me.pnlButtonStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlButtonStatus.Controls.Add(Me.PictureBox1)
        Me.pnlButtonStatus.Controls.Add(Me.nudStateAction)
        Me.pnlButtonStatus.Controls.Add(Me.cmbButtonState)
        Me.pnlButtonStatus.Controls.Add(Me.lblSetColor)
        Me.pnlButtonStatus.Controls.Add(Me.btnButtonLightFullColor)
        Me.pnlButtonStatus.Location = New System.Drawing.Point(3, 2)
        Me.pnlButtonStatus.Name = "pnlButtonStatus"
        Me.pnlButtonStatus.Size = New System.Drawing.Size(197, 104)
        Me.pnlButtonStatus.TabIndex = 50
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.buttonStatus
        Me.PictureBox1.Location = New System.Drawing.Point(0, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 97)
        Me.PictureBox1.TabIndex = 50
        Me.PictureBox1.TabStop = False
        '
        'nudStateAction
        '
        Me.nudStateAction.BackColor = System.Drawing.Color.White
        Me.nudStateAction.IsEnabled = True
        Me.nudStateAction.KImageList = Me.ImageListStates
        Me.nudStateAction.ListItems.Add("No Change")
        Me.nudStateAction.ListItems.Add("State 1")
        Me.nudStateAction.ListItems.Add("State 2")
        Me.nudStateAction.ListItems.Add("State3")
        Me.nudStateAction.ListItems.Add("State4")
        Me.nudStateAction.Location = New System.Drawing.Point(37, 71)
        Me.nudStateAction.Name = "nudStateAction"
        Me.nudStateAction.Open = False
        Me.nudStateAction.SelectedIndex = -1
        Me.nudStateAction.SelectedItem = ""
        Me.nudStateAction.ShowLines = 3
        Me.nudStateAction.Size = New System.Drawing.Size(136, 24)
        Me.nudStateAction.TabIndex = 48
        Me.nudStateAction.TextBold = False
        Me.nudStateAction.TextSize = 8
        Me.nudStateAction.TextValue = ""
        '
        'ImageListStates
        '
        Me.ImageListStates.ImageStream = CType(resources.GetObject("ImageListStates.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListStates.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListStates.Images.SetKeyName(0, "iconEmpty.png")
        Me.ImageListStates.Images.SetKeyName(1, "iconToState1.png")
        Me.ImageListStates.Images.SetKeyName(2, "iconToState2.png")
        Me.ImageListStates.Images.SetKeyName(3, "iconToState3.png")
        Me.ImageListStates.Images.SetKeyName(4, "iconToState4.png")
        '
        'cmbButtonState
        '
        Me.cmbButtonState.BackColor = System.Drawing.Color.White
        Me.cmbButtonState.IsEnabled = True
        Me.cmbButtonState.KImageList = Me.ImageListButtonEnabled
        Me.cmbButtonState.Location = New System.Drawing.Point(37, 41)
        Me.cmbButtonState.Name = "cmbButtonState"
        Me.cmbButtonState.Open = False
        Me.cmbButtonState.SelectedIndex = -1
        Me.cmbButtonState.SelectedItem = ""
        Me.cmbButtonState.ShowLines = 3
        Me.cmbButtonState.Size = New System.Drawing.Size(136, 24)
        Me.cmbButtonState.TabIndex = 47
        Me.cmbButtonState.TextBold = False
        Me.cmbButtonState.TextSize = 8
        Me.cmbButtonState.TextValue = ""
        '
        'ImageListButtonEnabled
        '
        Me.ImageListButtonEnabled.ImageStream = CType(resources.GetObject("ImageListButtonEnabled.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListButtonEnabled.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListButtonEnabled.Images.SetKeyName(0, "iconEmpty.png")
        Me.ImageListButtonEnabled.Images.SetKeyName(1, "icon_buttonEnableFalse.png")
        Me.ImageListButtonEnabled.Images.SetKeyName(2, "icon_buttonEnableTrue.png")
        '
        'lblSetColor
        '
        Me.lblSetColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSetColor.AutoSize = True
        Me.lblSetColor.Location = New System.Drawing.Point(121, 14)
        Me.lblSetColor.Name = "lblSetColor"
        Me.lblSetColor.Size = New System.Drawing.Size(61, 13)
        Me.lblSetColor.TabIndex = 39
        Me.lblSetColor.Text = "No Change"
        '
        'btnButtonLightFullColor
        '
        Me.btnButtonLightFullColor.BackColor = System.Drawing.Color.RosyBrown
        Me.btnButtonLightFullColor.Location = New System.Drawing.Point(38, 9)
        Me.btnButtonLightFullColor.Name = "btnButtonLightFullColor"
        Me.btnButtonLightFullColor.Size = New System.Drawing.Size(24, 24)
        Me.btnButtonLightFullColor.TabIndex = 32
        Me.btnButtonLightFullColor.UseVisualStyleBackColor = False
        '
        'tabPowerAmp
        '
        Me.tabPowerAmp.BackColor = System.Drawing.Color.White
        Me.tabPowerAmp.Controls.Add(Me.lblDbValue)
        Me.tabPowerAmp.Controls.Add(Me.CBVolumeAction)
        Me.tabPowerAmp.Controls.Add(Me.VolumeMuteLabel)
        Me.tabPowerAmp.Controls.Add(Me.trbDbValue)
        Me.tabPowerAmp.Controls.Add(Me.CBPowerAmpCmnds)
        Me.tabPowerAmp.Controls.Add(Me.Label7)
        Me.tabPowerAmp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabPowerAmp.Location = New System.Drawing.Point(3, 3)
        Me.tabPowerAmp.Margin = New System.Windows.Forms.Padding(0)
        Me.tabPowerAmp.Name = "tabPowerAmp"
        Me.tabPowerAmp.Size = New System.Drawing.Size(473, 264)
        Me.tabPowerAmp.TabIndex = 9
        '
        'lblDbValue
        '
        Me.lblDbValue.AutoSize = True
        Me.lblDbValue.Location = New System.Drawing.Point(277, 89)
        Me.lblDbValue.Name = "lblDbValue"
        Me.lblDbValue.Size = New System.Drawing.Size(34, 13)
        Me.lblDbValue.TabIndex = 46
        Me.lblDbValue.Text = "Value"
        Me.lblDbValue.Visible = False
        '
        'CBVolumeAction
        '
        Me.CBVolumeAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBVolumeAction.FormattingEnabled = True
        Me.CBVolumeAction.Items.AddRange(New Object() {"Off", "On"})
        Me.CBVolumeAction.Location = New System.Drawing.Point(190, 45)
        Me.CBVolumeAction.Name = "CBVolumeAction"
        Me.CBVolumeAction.Size = New System.Drawing.Size(71, 21)
        Me.CBVolumeAction.TabIndex = 44
        Me.CBVolumeAction.Visible = False
        '
        'VolumeMuteLabel
        '
        Me.VolumeMuteLabel.AutoSize = True
        Me.VolumeMuteLabel.Location = New System.Drawing.Point(184, 26)
        Me.VolumeMuteLabel.Name = "VolumeMuteLabel"
        Me.VolumeMuteLabel.Size = New System.Drawing.Size(37, 13)
        Me.VolumeMuteLabel.TabIndex = 45
        Me.VolumeMuteLabel.Text = "Action"
        Me.VolumeMuteLabel.Visible = False
        '
        'trbDbValue
        '
        Me.trbDbValue.BackColor = System.Drawing.Color.White
        Me.trbDbValue.LargeChange = 1
        Me.trbDbValue.Location = New System.Drawing.Point(25, 89)
        Me.trbDbValue.Maximum = 15
        Me.trbDbValue.Minimum = -80
        Me.trbDbValue.Name = "trbDbValue"
        Me.trbDbValue.Size = New System.Drawing.Size(246, 45)
        Me.trbDbValue.TabIndex = 43
        Me.trbDbValue.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trbDbValue.Visible = False
        '
        'CBPowerAmpCmnds
        '
        Me.CBPowerAmpCmnds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBPowerAmpCmnds.FormattingEnabled = True
        Me.CBPowerAmpCmnds.Location = New System.Drawing.Point(25, 45)
        Me.CBPowerAmpCmnds.MaxDropDownItems = 20
        Me.CBPowerAmpCmnds.Name = "CBPowerAmpCmnds"
        Me.CBPowerAmpCmnds.Size = New System.Drawing.Size(140, 21)
        Me.CBPowerAmpCmnds.TabIndex = 41
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Select Command"
        '
        'tabActionSendSerial
        '
        Me.tabActionSendSerial.BackColor = System.Drawing.Color.White
        Me.tabActionSendSerial.Controls.Add(Me.SplitContainer3)
        Me.tabActionSendSerial.Controls.Add(Me.TableLayoutPanel1)
        Me.tabActionSendSerial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabActionSendSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabActionSendSerial.Location = New System.Drawing.Point(3, 3)
        Me.tabActionSendSerial.Name = "tabActionSendSerial"
        Me.tabActionSendSerial.Padding = New System.Windows.Forms.Padding(3)
        Me.tabActionSendSerial.Size = New System.Drawing.Size(473, 267)
        Me.tabActionSendSerial.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer4)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.gbTable)
        Me.SplitContainer3.Size = New System.Drawing.Size(467, 261)
        Me.SplitContainer3.SplitterDistance = 185
        Me.SplitContainer3.TabIndex = 32
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Size = New System.Drawing.Size(467, 185)
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer5)
        Me.SplitContainer4.Panel1MinSize = 130
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer6)
        Me.SplitContainer4.Panel2MinSize = 280
        Me.SplitContainer4.SplitterDistance = 154
        Me.SplitContainer4.TabIndex = 0
        '
        'SplitContainer5
        '
        Me.SplitContainer5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.Label2)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.cmbSerialPort)
        Me.SplitContainer5.Size = New System.Drawing.Size(154, 185)
        Me.SplitContainer5.SplitterDistance = 25
        Me.SplitContainer5.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Port"
        '
        'cmbSerialPort
        '
        Me.cmbSerialPort.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmbSerialPort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbSerialPort.FormattingEnabled = True
        Me.cmbSerialPort.Location = New System.Drawing.Point(0, 0)
        Me.cmbSerialPort.Name = "cmbSerialPort"
        Me.cmbSerialPort.Size = New System.Drawing.Size(152, 154)
        Me.cmbSerialPort.TabIndex = 27
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Size = New System.Drawing.Size(309, 185)
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.SplitContainer7)
        Me.SplitContainer6.Panel1MinSize = 130
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.SplitContainer8)
        Me.SplitContainer6.Panel2MinSize = 130
        Me.SplitContainer6.SplitterDistance = 149
        Me.SplitContainer6.TabIndex = 0
        '
        'SplitContainer7
        '
        Me.SplitContainer7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.Label33)
        Me.SplitContainer7.Panel1.Controls.Add(Me.btnSerialDefaultDriver)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.driverTreeView)
        Me.SplitContainer7.Size = New System.Drawing.Size(149, 185)
        Me.SplitContainer7.SplitterDistance = 25
        Me.SplitContainer7.TabIndex = 1
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 10)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.TabIndex = 23
        Me.Label33.Text = "Driver"
        '
        'btnSerialDefaultDriver
        '
        Me.btnSerialDefaultDriver.Enabled = False
        Me.btnSerialDefaultDriver.Location = New System.Drawing.Point(89, 4)
        Me.btnSerialDefaultDriver.Name = "btnSerialDefaultDriver"
        Me.btnSerialDefaultDriver.Size = New System.Drawing.Size(53, 21)
        Me.btnSerialDefaultDriver.TabIndex = 26
        Me.btnSerialDefaultDriver.Text = "Reset"
        Me.btnSerialDefaultDriver.UseVisualStyleBackColor = True
        Me.btnSerialDefaultDriver.Visible = False
        '
        'driverTreeView
        '
        Me.driverTreeView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.driverTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.driverTreeView.HideSelection = False
        Me.driverTreeView.Location = New System.Drawing.Point(0, 0)
        Me.driverTreeView.Name = "driverTreeView"
        Me.driverTreeView.Size = New System.Drawing.Size(147, 154)
        Me.driverTreeView.TabIndex = 31
        '
        'SplitContainer8
        '
        Me.SplitContainer8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.Controls.Add(Me.cmbSerialDriversCommand)
        Me.SplitContainer8.Size = New System.Drawing.Size(156, 185)
        Me.SplitContainer8.SplitterDistance = 25
        Me.SplitContainer8.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Command"
        '
        'cmbSerialDriversCommand
        '
        Me.cmbSerialDriversCommand.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmbSerialDriversCommand.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbSerialDriversCommand.FormattingEnabled = True
        Me.cmbSerialDriversCommand.Location = New System.Drawing.Point(0, 0)
        Me.cmbSerialDriversCommand.Name = "cmbSerialDriversCommand"
        Me.cmbSerialDriversCommand.Size = New System.Drawing.Size(154, 154)
        Me.cmbSerialDriversCommand.TabIndex = 30
        '
        'gbTable
        '
        Me.gbTable.Controls.Add(Me.cmbLedsTableDevice)
        Me.gbTable.Controls.Add(Me.lblLeds)
        Me.gbTable.Controls.Add(Me.cbTableNames)
        Me.gbTable.Controls.Add(Me.rbTableDown)
        Me.gbTable.Controls.Add(Me.rbTableSet)
        Me.gbTable.Controls.Add(Me.rbTableUp)
        Me.gbTable.Controls.Add(Me.cmbTableCmds)
        Me.gbTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbTable.Location = New System.Drawing.Point(0, 0)
        Me.gbTable.Name = "gbTable"
        Me.gbTable.Size = New System.Drawing.Size(467, 72)
        Me.gbTable.TabIndex = 29
        Me.gbTable.TabStop = False
        Me.gbTable.Text = "Table"
        Me.gbTable.Visible = False
        '
        'cmbLedsTableDevice
        '
        Me.cmbLedsTableDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLedsTableDevice.FormattingEnabled = True
        Me.cmbLedsTableDevice.Location = New System.Drawing.Point(228, 46)
        Me.cmbLedsTableDevice.Name = "cmbLedsTableDevice"
        Me.cmbLedsTableDevice.Size = New System.Drawing.Size(192, 21)
        Me.cmbLedsTableDevice.TabIndex = 34
        '
        'lblLeds
        '
        Me.lblLeds.AutoSize = True
        Me.lblLeds.Location = New System.Drawing.Point(225, 22)
        Me.lblLeds.Name = "lblLeds"
        Me.lblLeds.Size = New System.Drawing.Size(122, 13)
        Me.lblLeds.TabIndex = 33
        Me.lblLeds.Text = "Leds Set by Table Level"
        '
        'cbTableNames
        '
        Me.cbTableNames.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTableNames.FormattingEnabled = True
        Me.cbTableNames.Location = New System.Drawing.Point(11, 46)
        Me.cbTableNames.Name = "cbTableNames"
        Me.cbTableNames.Size = New System.Drawing.Size(192, 21)
        Me.cbTableNames.TabIndex = 31
        '
        'rbTableDown
        '
        Me.rbTableDown.AutoSize = True
        Me.rbTableDown.Location = New System.Drawing.Point(56, 20)
        Me.rbTableDown.Name = "rbTableDown"
        Me.rbTableDown.Size = New System.Drawing.Size(53, 17)
        Me.rbTableDown.TabIndex = 30
        Me.rbTableDown.TabStop = True
        Me.rbTableDown.Text = "Down"
        Me.rbTableDown.UseVisualStyleBackColor = True
        '
        'rbTableSet
        '
        Me.rbTableSet.AutoSize = True
        Me.rbTableSet.Location = New System.Drawing.Point(114, 20)
        Me.rbTableSet.Name = "rbTableSet"
        Me.rbTableSet.Size = New System.Drawing.Size(41, 17)
        Me.rbTableSet.TabIndex = 29
        Me.rbTableSet.TabStop = True
        Me.rbTableSet.Text = "Set"
        Me.rbTableSet.UseVisualStyleBackColor = True
        '
        'rbTableUp
        '
        Me.rbTableUp.AutoSize = True
        Me.rbTableUp.Location = New System.Drawing.Point(11, 20)
        Me.rbTableUp.Name = "rbTableUp"
        Me.rbTableUp.Size = New System.Drawing.Size(39, 17)
        Me.rbTableUp.TabIndex = 28
        Me.rbTableUp.TabStop = True
        Me.rbTableUp.Text = "Up"
        Me.rbTableUp.UseVisualStyleBackColor = True
        '
        'cmbTableCmds
        '
        Me.cmbTableCmds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTableCmds.FormattingEnabled = True
        Me.cmbTableCmds.Location = New System.Drawing.Point(11, 46)
        Me.cmbTableCmds.Name = "cmbTableCmds"
        Me.cmbTableCmds.Size = New System.Drawing.Size(192, 21)
        Me.cmbTableCmds.TabIndex = 27
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 50)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(0, 0)
        Me.TableLayoutPanel1.TabIndex = 29
        '
        'tabActionRelay
        '
        Me.tabActionRelay.BackColor = System.Drawing.Color.White
        Me.tabActionRelay.Controls.Add(Me.rbRelayCommandClose)
        Me.tabActionRelay.Controls.Add(Me.rbRelayCommandOpen)
        Me.tabActionRelay.Controls.Add(Me.cmbRelayPort)
        Me.tabActionRelay.Controls.Add(Me.Label5)
        Me.tabActionRelay.Controls.Add(Me.Label42)
        Me.tabActionRelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabActionRelay.Location = New System.Drawing.Point(3, 3)
        Me.tabActionRelay.Margin = New System.Windows.Forms.Padding(0)
        Me.tabActionRelay.Name = "tabActionRelay"
        Me.tabActionRelay.Size = New System.Drawing.Size(442, 291)
        Me.tabActionRelay.TabIndex = 2
        '
        'rbRelayCommandClose
        '
        Me.rbRelayCommandClose.AutoSize = True
        Me.rbRelayCommandClose.Checked = True
        Me.rbRelayCommandClose.Location = New System.Drawing.Point(256, 65)
        Me.rbRelayCommandClose.Name = "rbRelayCommandClose"
        Me.rbRelayCommandClose.Size = New System.Drawing.Size(51, 17)
        Me.rbRelayCommandClose.TabIndex = 32
        Me.rbRelayCommandClose.TabStop = True
        Me.rbRelayCommandClose.Text = "Close"
        Me.rbRelayCommandClose.UseVisualStyleBackColor = True
        '
        'rbRelayCommandOpen
        '
        Me.rbRelayCommandOpen.AutoSize = True
        Me.rbRelayCommandOpen.Location = New System.Drawing.Point(256, 42)
        Me.rbRelayCommandOpen.Name = "rbRelayCommandOpen"
        Me.rbRelayCommandOpen.Size = New System.Drawing.Size(51, 17)
        Me.rbRelayCommandOpen.TabIndex = 31
        Me.rbRelayCommandOpen.Text = "Open"
        Me.rbRelayCommandOpen.UseVisualStyleBackColor = True
        '
        'cmbRelayPort
        '
        Me.cmbRelayPort.FormattingEnabled = True
        Me.cmbRelayPort.Location = New System.Drawing.Point(12, 42)
        Me.cmbRelayPort.Name = "cmbRelayPort"
        Me.cmbRelayPort.Size = New System.Drawing.Size(188, 212)
        Me.cmbRelayPort.TabIndex = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Port"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(253, 16)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(37, 13)
        Me.Label42.TabIndex = 29
        Me.Label42.Text = "Action"
        '
        'tabActionButtonLight
        '
        Me.tabActionButtonLight.AutoScroll = True
        Me.tabActionButtonLight.BackColor = System.Drawing.Color.White
        Me.tabActionButtonLight.Controls.Add(Me.SplitContainer9)
        Me.tabActionButtonLight.Controls.Add(Me.tblButtonLightActionProperties)
        Me.tabActionButtonLight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabActionButtonLight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabActionButtonLight.Location = New System.Drawing.Point(3, 3)
        Me.tabActionButtonLight.Margin = New System.Windows.Forms.Padding(10)
        Me.tabActionButtonLight.Name = "tabActionButtonLight"
        Me.tabActionButtonLight.Size = New System.Drawing.Size(473, 264)
        Me.tabActionButtonLight.TabIndex = 4
        '
        'SplitContainer9
        '
        Me.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer9.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer9.IsSplitterFixed = True
        Me.SplitContainer9.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer9.Name = "SplitContainer9"
        Me.SplitContainer9.Size = New System.Drawing.Size(473, 264)
        '
        'SplitContainer9.Panel1
        '
        Me.SplitContainer9.Panel1.AutoScroll = True
        Me.SplitContainer9.Panel1.Controls.Add(Me.panelLockPanel)
        Me.SplitContainer9.Panel1.Controls.Add(Me.pnlButtonStatus)
        Me.SplitContainer9.Panel1.Controls.Add(Me.panelSetLabel)
        Me.SplitContainer9.Panel1.Controls.Add(Me.panelLeds)
        Me.SplitContainer9.Panel1MinSize = 150
        '
        'SplitContainer9.Panel2
        '
        Me.SplitContainer9.Panel2.Controls.Add(Me.panelDevicesView)
        Me.SplitContainer9.SplitterDistance = 220
        Me.SplitContainer9.TabIndex = 42
        '
        'panelDevicesView
        '
        Me.panelDevicesView.AutoScroll = True
        Me.panelDevicesView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelDevicesView.Location = New System.Drawing.Point(0, 0)
        Me.panelDevicesView.Margin = New System.Windows.Forms.Padding(10)
        Me.panelDevicesView.Name = "panelDevicesView"
        Me.panelDevicesView.Padding = New System.Windows.Forms.Padding(10)
        Me.panelDevicesView.Size = New System.Drawing.Size(249, 264)
        Me.panelDevicesView.TabIndex = 41
        '
        'tblButtonLightActionProperties
        '
        Me.tblButtonLightActionProperties.AutoSize = True
        Me.tblButtonLightActionProperties.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblButtonLightActionProperties.ColumnCount = 2
        Me.tblButtonLightActionProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblButtonLightActionProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblButtonLightActionProperties.Location = New System.Drawing.Point(-1, 58)
        Me.tblButtonLightActionProperties.Name = "tblButtonLightActionProperties"
        Me.tblButtonLightActionProperties.RowCount = 1
        Me.tblButtonLightActionProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblButtonLightActionProperties.Size = New System.Drawing.Size(0, 0)
        Me.tblButtonLightActionProperties.TabIndex = 36
        Me.tblButtonLightActionProperties.Visible = False
        '
        'PanelDelay
        '
        Me.PanelDelay.BackColor = System.Drawing.Color.White
        Me.PanelDelay.Controls.Add(Me.Label3)
        Me.PanelDelay.Controls.Add(Me.nudWaitDuration)
        Me.PanelDelay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDelay.Location = New System.Drawing.Point(3, 3)
        Me.PanelDelay.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelDelay.Name = "PanelDelay"
        Me.PanelDelay.Size = New System.Drawing.Size(473, 264)
        Me.PanelDelay.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Delay in Seconds:"
        '
        'nudWaitDuration
        '
        Me.nudWaitDuration.DecimalPlaces = 1
        Me.nudWaitDuration.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.nudWaitDuration.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWaitDuration.Location = New System.Drawing.Point(35, 81)
        Me.nudWaitDuration.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudWaitDuration.Name = "nudWaitDuration"
        Me.nudWaitDuration.Size = New System.Drawing.Size(67, 20)
        Me.nudWaitDuration.TabIndex = 30
        Me.nudWaitDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PanelTimers
        '
        Me.PanelTimers.BackColor = System.Drawing.Color.White
        Me.PanelTimers.Controls.Add(Me.cbTimerTrigger)
        Me.PanelTimers.Controls.Add(Me.Label18)
        Me.PanelTimers.Controls.Add(Me.Label19)
        Me.PanelTimers.Controls.Add(Me.cbTimerState)
        Me.PanelTimers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTimers.Location = New System.Drawing.Point(3, 3)
        Me.PanelTimers.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelTimers.Name = "PanelTimers"
        Me.PanelTimers.Size = New System.Drawing.Size(473, 264)
        Me.PanelTimers.TabIndex = 11
        '
        'cbTimerTrigger
        '
        Me.cbTimerTrigger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTimerTrigger.FormattingEnabled = True
        Me.cbTimerTrigger.Location = New System.Drawing.Point(23, 43)
        Me.cbTimerTrigger.MaxDropDownItems = 20
        Me.cbTimerTrigger.Name = "cbTimerTrigger"
        Me.cbTimerTrigger.Size = New System.Drawing.Size(342, 21)
        Me.cbTimerTrigger.TabIndex = 44
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(17, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 13)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "Timer Trigger"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(17, 89)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(32, 13)
        Me.Label19.TabIndex = 45
        Me.Label19.Text = "State"
        '
        'cbTimerState
        '
        Me.cbTimerState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTimerState.FormattingEnabled = True
        Me.cbTimerState.Items.AddRange(New Object() {"Start", "Stop"})
        Me.cbTimerState.Location = New System.Drawing.Point(23, 108)
        Me.cbTimerState.Name = "cbTimerState"
        Me.cbTimerState.Size = New System.Drawing.Size(157, 21)
        Me.cbTimerState.TabIndex = 43
        '
        'SwitcherPanel
        '
        Me.SwitcherPanel.Controls.Add(Me.CBSwitcherCmds)
        Me.SwitcherPanel.Controls.Add(Me.Label6)
        Me.SwitcherPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SwitcherPanel.Location = New System.Drawing.Point(3, 3)
        Me.SwitcherPanel.Name = "SwitcherPanel"
        Me.SwitcherPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.SwitcherPanel.Size = New System.Drawing.Size(473, 264)
        Me.SwitcherPanel.TabIndex = 8
        Me.SwitcherPanel.Text = "Switcher"
        '
        'CBSwitcherCmds
        '
        Me.CBSwitcherCmds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBSwitcherCmds.FormattingEnabled = True
        Me.CBSwitcherCmds.Location = New System.Drawing.Point(25, 44)
        Me.CBSwitcherCmds.MaxDropDownItems = 20
        Me.CBSwitcherCmds.Name = "CBSwitcherCmds"
        Me.CBSwitcherCmds.Size = New System.Drawing.Size(206, 21)
        Me.CBSwitcherCmds.TabIndex = 39
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Select Command"
        '
        'ImageListButtonAction
        '
        Me.ImageListButtonAction.ImageStream = CType(resources.GetObject("ImageListButtonAction.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListButtonAction.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListButtonAction.Images.SetKeyName(0, "iconEmpty.png")
        Me.ImageListButtonAction.Images.SetKeyName(1, "icon_buttonLightOn.png")
        Me.ImageListButtonAction.Images.SetKeyName(2, "icon_buttonLightOff.png")
        Me.ImageListButtonAction.Images.SetKeyName(3, "icon_buttonLightFastBlink.png")
        Me.ImageListButtonAction.Images.SetKeyName(4, "icon_buttonLightSlowBlink.png")
        '
        'ImageListPanelStatus
        '
        Me.ImageListPanelStatus.ImageStream = CType(resources.GetObject("ImageListPanelStatus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListPanelStatus.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListPanelStatus.Images.SetKeyName(0, "icon_buttonLightOn.png")
        Me.ImageListPanelStatus.Images.SetKeyName(1, "icon_buttonLightOff.png")
        Me.ImageListPanelStatus.Images.SetKeyName(2, "icon_buttonLightFastBlink.png")
        Me.ImageListPanelStatus.Images.SetKeyName(3, "icon_buttonLightSlowBlink.png")
        Me.ImageListPanelStatus.Images.SetKeyName(4, "icon_buttonEnableFalse.png")
        Me.ImageListPanelStatus.Images.SetKeyName(5, "icon_buttonEnableTrue.png")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.MinimumSize = New System.Drawing.Size(600, 350)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Size = New System.Drawing.Size(631, 414)
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1MinSize = 280
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer10)
        Me.SplitContainer1.Panel2MinSize = 50
        Me.SplitContainer1.SplitterDistance = 301
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 3
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(10)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.lstActionType)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.tabsAction)
        Me.SplitContainer2.Size = New System.Drawing.Size(631, 301)
        Me.SplitContainer2.SplitterDistance = 141
        Me.SplitContainer2.SplitterWidth = 1
        Me.SplitContainer2.TabIndex = 0
        '
        'tabsAction
        '
        Me.tabsAction.Controls.Add(Me.TabPageSerial)
        Me.tabsAction.Controls.Add(Me.TabPageRelay)
        Me.tabsAction.Controls.Add(Me.TabPageKeypad)
        Me.tabsAction.Controls.Add(Me.TabPageSwitcher)
        Me.tabsAction.Controls.Add(Me.TabPagePowerAmp)
        Me.tabsAction.Controls.Add(Me.TabPageTimer)
        Me.tabsAction.Controls.Add(Me.TabPageDelay)
        Me.tabsAction.Controls.Add(Me.TabPageQuery)
        Me.tabsAction.Controls.Add(Me.TabPageActionGroup)
        Me.tabsAction.Controls.Add(Me.TabPageSiteCtrlMsg)
        Me.tabsAction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabsAction.Location = New System.Drawing.Point(0, 0)
        Me.tabsAction.Name = "tabsAction"
        Me.tabsAction.SelectedIndex = 0
        Me.tabsAction.Size = New System.Drawing.Size(487, 299)
        Me.tabsAction.TabIndex = 54
        '
        'TabPageSerial
        '
        Me.TabPageSerial.BackColor = System.Drawing.Color.White
        Me.TabPageSerial.Controls.Add(Me.tabActionSendSerial)
        Me.TabPageSerial.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSerial.Name = "TabPageSerial"
        Me.TabPageSerial.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSerial.Size = New System.Drawing.Size(479, 273)
        Me.TabPageSerial.TabIndex = 0
        Me.TabPageSerial.Text = "Port Command"
        '
        'TabPageRelay
        '
        Me.TabPageRelay.BackColor = System.Drawing.Color.White
        Me.TabPageRelay.Controls.Add(Me.tabActionRelay)
        Me.TabPageRelay.Location = New System.Drawing.Point(4, 22)
        Me.TabPageRelay.Name = "TabPageRelay"
        Me.TabPageRelay.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageRelay.Size = New System.Drawing.Size(479, 270)
        Me.TabPageRelay.TabIndex = 1
        Me.TabPageRelay.Text = "Port Switch"
        '
        'TabPageKeypad
        '
        Me.TabPageKeypad.BackColor = System.Drawing.Color.White
        Me.TabPageKeypad.Controls.Add(Me.tabActionButtonLight)
        Me.TabPageKeypad.Location = New System.Drawing.Point(4, 22)
        Me.TabPageKeypad.Name = "TabPageKeypad"
        Me.TabPageKeypad.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageKeypad.Size = New System.Drawing.Size(479, 270)
        Me.TabPageKeypad.TabIndex = 2
        Me.TabPageKeypad.Text = "Panels Status"
        '
        'TabPageSwitcher
        '
        Me.TabPageSwitcher.BackColor = System.Drawing.Color.White
        Me.TabPageSwitcher.Controls.Add(Me.SwitcherPanel)
        Me.TabPageSwitcher.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSwitcher.Name = "TabPageSwitcher"
        Me.TabPageSwitcher.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSwitcher.Size = New System.Drawing.Size(479, 270)
        Me.TabPageSwitcher.TabIndex = 3
        Me.TabPageSwitcher.Text = "Switcher Command"
        '
        'TabPagePowerAmp
        '
        Me.TabPagePowerAmp.BackColor = System.Drawing.Color.White
        Me.TabPagePowerAmp.Controls.Add(Me.tabPowerAmp)
        Me.TabPagePowerAmp.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePowerAmp.Name = "TabPagePowerAmp"
        Me.TabPagePowerAmp.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePowerAmp.Size = New System.Drawing.Size(479, 270)
        Me.TabPagePowerAmp.TabIndex = 4
        Me.TabPagePowerAmp.Text = "Power Amplifier"
        '
        'TabPageTimer
        '
        Me.TabPageTimer.BackColor = System.Drawing.Color.White
        Me.TabPageTimer.Controls.Add(Me.PanelTimers)
        Me.TabPageTimer.Location = New System.Drawing.Point(4, 22)
        Me.TabPageTimer.Name = "TabPageTimer"
        Me.TabPageTimer.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTimer.Size = New System.Drawing.Size(479, 270)
        Me.TabPageTimer.TabIndex = 5
        Me.TabPageTimer.Text = "Timer Start/Stop"
        '
        'TabPageDelay
        '
        Me.TabPageDelay.BackColor = System.Drawing.Color.White
        Me.TabPageDelay.Controls.Add(Me.PanelDelay)
        Me.TabPageDelay.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDelay.Name = "TabPageDelay"
        Me.TabPageDelay.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDelay.Size = New System.Drawing.Size(479, 270)
        Me.TabPageDelay.TabIndex = 6
        Me.TabPageDelay.Text = "Delay"
        '
        'TabPageQuery
        '
        Me.TabPageQuery.BackColor = System.Drawing.Color.White
        Me.TabPageQuery.Controls.Add(Me.Panel1)
        Me.TabPageQuery.Location = New System.Drawing.Point(4, 22)
        Me.TabPageQuery.Name = "TabPageQuery"
        Me.TabPageQuery.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageQuery.Size = New System.Drawing.Size(479, 270)
        Me.TabPageQuery.TabIndex = 7
        Me.TabPageQuery.Text = "Query Start/Stop"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.ListViewQueryTriggers)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.cbQueryState)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(473, 264)
        Me.Panel1.TabIndex = 12
        '
        'ListViewQueryTriggers
        '
        Me.ListViewQueryTriggers.BackColor = System.Drawing.Color.White
        Me.ListViewQueryTriggers.FullRowSelect = True
        Me.ListViewQueryTriggers.HideSelection = False
        Me.ListViewQueryTriggers.Location = New System.Drawing.Point(23, 43)
        Me.ListViewQueryTriggers.MultiSelect = False
        Me.ListViewQueryTriggers.Name = "ListViewQueryTriggers"
        Me.ListViewQueryTriggers.Size = New System.Drawing.Size(407, 82)
        Me.ListViewQueryTriggers.TabIndex = 44
        Me.ListViewQueryTriggers.UseCompatibleStateImageBehavior = False
        Me.ListViewQueryTriggers.View = System.Windows.Forms.View.List
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Query Trigger"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 13)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "State"
        '
        'cbQueryState
        '
        Me.cbQueryState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbQueryState.FormattingEnabled = True
        Me.cbQueryState.Items.AddRange(New Object() {"Start", "Stop"})
        Me.cbQueryState.Location = New System.Drawing.Point(23, 150)
        Me.cbQueryState.Name = "cbQueryState"
        Me.cbQueryState.Size = New System.Drawing.Size(157, 21)
        Me.cbQueryState.TabIndex = 43
        '
        'TabPageActionGroup
        '
        Me.TabPageActionGroup.BackColor = System.Drawing.Color.White
        Me.TabPageActionGroup.Controls.Add(Me.ComboBoxActionGroups)
        Me.TabPageActionGroup.Controls.Add(Me.Label9)
        Me.TabPageActionGroup.Location = New System.Drawing.Point(4, 22)
        Me.TabPageActionGroup.Name = "TabPageActionGroup"
        Me.TabPageActionGroup.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageActionGroup.Size = New System.Drawing.Size(479, 270)
        Me.TabPageActionGroup.TabIndex = 8
        Me.TabPageActionGroup.Text = "Sub Routine"
        '
        'ComboBoxActionGroups
        '
        Me.ComboBoxActionGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxActionGroups.FormattingEnabled = True
        Me.ComboBoxActionGroups.Location = New System.Drawing.Point(30, 57)
        Me.ComboBoxActionGroups.MaxDropDownItems = 20
        Me.ComboBoxActionGroups.Name = "ComboBoxActionGroups"
        Me.ComboBoxActionGroups.Size = New System.Drawing.Size(342, 21)
        Me.ComboBoxActionGroups.TabIndex = 47
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(24, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(102, 13)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "Select Sub Routine"
        '
        'TabPageSiteCtrlMsg
        '
        Me.TabPageSiteCtrlMsg.AutoScroll = True
        Me.TabPageSiteCtrlMsg.BackColor = System.Drawing.Color.White
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.CheckBoxQueryUseParesedRes)
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.BtnClearQuery)
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.BtnClearPort)
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.ComboBoxSiteCtrlPort)
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.Label14)
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.TextBoxSiteCtrlMsg)
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.Label13)
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.ComboBoxSiteCtrlQueries)
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.Label10)
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.Label12)
        Me.TabPageSiteCtrlMsg.Controls.Add(Me.ComboBoxSiteCtrlStatus)
        Me.TabPageSiteCtrlMsg.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSiteCtrlMsg.Name = "TabPageSiteCtrlMsg"
        Me.TabPageSiteCtrlMsg.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSiteCtrlMsg.Size = New System.Drawing.Size(479, 270)
        Me.TabPageSiteCtrlMsg.TabIndex = 9
        Me.TabPageSiteCtrlMsg.Text = "Site Control Message"
        '
        'CheckBoxQueryUseParesedRes
        '
        Me.CheckBoxQueryUseParesedRes.AutoSize = True
        Me.CheckBoxQueryUseParesedRes.Location = New System.Drawing.Point(111, 179)
        Me.CheckBoxQueryUseParesedRes.Name = "CheckBoxQueryUseParesedRes"
        Me.CheckBoxQueryUseParesedRes.Size = New System.Drawing.Size(132, 17)
        Me.CheckBoxQueryUseParesedRes.TabIndex = 57
        Me.CheckBoxQueryUseParesedRes.Text = "Send parsed value (for LampHours query)"
        Me.CheckBoxQueryUseParesedRes.UseVisualStyleBackColor = True
        '
        'BtnClearQuery
        '
        Me.BtnClearQuery.Location = New System.Drawing.Point(280, 92)
        Me.BtnClearQuery.Name = "BtnClearQuery"
        Me.BtnClearQuery.Size = New System.Drawing.Size(49, 23)
        Me.BtnClearQuery.TabIndex = 56
        Me.BtnClearQuery.Text = "Clear"
        Me.BtnClearQuery.UseVisualStyleBackColor = True
        '
        'BtnClearPort
        '
        Me.BtnClearPort.Location = New System.Drawing.Point(280, 37)
        Me.BtnClearPort.Name = "BtnClearPort"
        Me.BtnClearPort.Size = New System.Drawing.Size(49, 23)
        Me.BtnClearPort.TabIndex = 55
        Me.BtnClearPort.Text = "Clear"
        Me.BtnClearPort.UseVisualStyleBackColor = True
        '
        'ComboBoxSiteCtrlPort
        '
        Me.ComboBoxSiteCtrlPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSiteCtrlPort.FormattingEnabled = True
        Me.ComboBoxSiteCtrlPort.Location = New System.Drawing.Point(27, 39)
        Me.ComboBoxSiteCtrlPort.MaxDropDownItems = 20
        Me.ComboBoxSiteCtrlPort.Name = "ComboBoxSiteCtrlPort"
        Me.ComboBoxSiteCtrlPort.Size = New System.Drawing.Size(238, 21)
        Me.ComboBoxSiteCtrlPort.TabIndex = 53
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(21, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(26, 13)
        Me.Label14.TabIndex = 54
        Me.Label14.Text = "Port"
        '
        'TextBoxSiteCtrlMsg
        '
        Me.TextBoxSiteCtrlMsg.BackColor = System.Drawing.Color.White
        Me.TextBoxSiteCtrlMsg.Location = New System.Drawing.Point(24, 206)
        Me.TextBoxSiteCtrlMsg.Name = "TextBoxSiteCtrlMsg"
        Me.TextBoxSiteCtrlMsg.Size = New System.Drawing.Size(440, 20)
        Me.TextBoxSiteCtrlMsg.TabIndex = 52
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 179)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 13)
        Me.Label13.TabIndex = 51
        Me.Label13.Text = "Message"
        '
        'ComboBoxSiteCtrlQueries
        '
        Me.ComboBoxSiteCtrlQueries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSiteCtrlQueries.FormattingEnabled = True
        Me.ComboBoxSiteCtrlQueries.Location = New System.Drawing.Point(24, 92)
        Me.ComboBoxSiteCtrlQueries.MaxDropDownItems = 20
        Me.ComboBoxSiteCtrlQueries.Name = "ComboBoxSiteCtrlQueries"
        Me.ComboBoxSiteCtrlQueries.Size = New System.Drawing.Size(238, 21)
        Me.ComboBoxSiteCtrlQueries.TabIndex = 48
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 50
        Me.Label10.Text = "Query"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 125)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 13)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "Status"
        '
        'ComboBoxSiteCtrlStatus
        '
        Me.ComboBoxSiteCtrlStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSiteCtrlStatus.FormattingEnabled = True
        Me.ComboBoxSiteCtrlStatus.Items.AddRange(New Object() {"OK", "WARNING", "NOTICE", "ERROR"})
        Me.ComboBoxSiteCtrlStatus.Location = New System.Drawing.Point(24, 146)
        Me.ComboBoxSiteCtrlStatus.Name = "ComboBoxSiteCtrlStatus"
        Me.ComboBoxSiteCtrlStatus.Size = New System.Drawing.Size(157, 21)
        Me.ComboBoxSiteCtrlStatus.TabIndex = 47
        '
        'SplitContainer10
        '
        Me.SplitContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer10.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer10.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer10.Name = "SplitContainer10"
        Me.SplitContainer10.Size = New System.Drawing.Size(631, 112)
        '
        'SplitContainer10.Panel1
        '
        Me.SplitContainer10.Panel1.Controls.Add(Me.txtActionDescription)
        Me.SplitContainer10.Panel1.Padding = New System.Windows.Forms.Padding(10, 15, 10, 10)
        '
        'SplitContainer10.Panel2
        '
        Me.SplitContainer10.Panel2.Controls.Add(Me.KButtonUpdate)
        Me.SplitContainer10.Panel2.Controls.Add(Me.BtnClearAction)
        Me.SplitContainer10.Panel2.Controls.Add(Me.AddContinue)
        Me.SplitContainer10.Panel2MinSize = 250
        Me.SplitContainer10.SplitterDistance = 377
        Me.SplitContainer10.TabIndex = 56
        '
        'KButtonUpdate
        '
        Me.KButtonUpdate.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButtonUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KButtonUpdate.BackColor = System.Drawing.Color.White
        Me.KButtonUpdate.BorderRadius = 5
        Me.KButtonUpdate.ButtonBorderColor = System.Drawing.Color.White
        Me.KButtonUpdate.ButtonEnabled = True
        Me.KButtonUpdate.ButtonText = "Update"
        Me.KButtonUpdate.DisabledImage = Nothing
        Me.KButtonUpdate.DrawImage = False
        Me.KButtonUpdate.FontSize = 9
        Me.KButtonUpdate.Image = Nothing
        Me.KButtonUpdate.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButtonUpdate.Location = New System.Drawing.Point(19, 12)
        Me.KButtonUpdate.Name = "KButtonUpdate"
        Me.KButtonUpdate.OverImage = Nothing
        Me.KButtonUpdate.Seleceted = False
        Me.KButtonUpdate.SelecetedImage = Nothing
        Me.KButtonUpdate.SelectOnClick = False
        Me.KButtonUpdate.Size = New System.Drawing.Size(61, 24)
        Me.KButtonUpdate.TabIndex = 55
        Me.KButtonUpdate.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.KButtonUpdate, "Update Current Action in Action List")
        Me.KButtonUpdate.Visible = False
        '
        'BtnClearAction
        '
        Me.BtnClearAction.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.BtnClearAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnClearAction.BackColor = System.Drawing.Color.White
        Me.BtnClearAction.BorderRadius = 5
        Me.BtnClearAction.ButtonBorderColor = System.Drawing.Color.White
        Me.BtnClearAction.ButtonEnabled = False
        Me.BtnClearAction.ButtonText = "Clear"
        Me.BtnClearAction.DisabledImage = Nothing
        Me.BtnClearAction.DrawImage = False
        Me.BtnClearAction.FontSize = 9
        Me.BtnClearAction.Image = Nothing
        Me.BtnClearAction.ImagePosition = New System.Drawing.Point(0, 0)
        Me.BtnClearAction.Location = New System.Drawing.Point(86, 11)
        Me.BtnClearAction.Name = "BtnClearAction"
        Me.BtnClearAction.OverImage = Nothing
        Me.BtnClearAction.Seleceted = False
        Me.BtnClearAction.SelecetedImage = Nothing
        Me.BtnClearAction.SelectOnClick = False
        Me.BtnClearAction.Size = New System.Drawing.Size(54, 25)
        Me.BtnClearAction.TabIndex = 36
        Me.BtnClearAction.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.BtnClearAction, "Clear Action Details")
        '
        'AddContinue
        '
        Me.AddContinue.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.AddContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddContinue.BackColor = System.Drawing.Color.White
        Me.AddContinue.BorderRadius = 5
        Me.AddContinue.ButtonBorderColor = System.Drawing.Color.White
        Me.AddContinue.ButtonEnabled = False
        Me.AddContinue.ButtonText = "Add to List"
        Me.AddContinue.DisabledImage = Nothing
        Me.AddContinue.DrawImage = False
        Me.AddContinue.FontSize = 9
        Me.AddContinue.Image = Nothing
        Me.AddContinue.ImagePosition = New System.Drawing.Point(0, 0)
        Me.AddContinue.Location = New System.Drawing.Point(146, 11)
        Me.AddContinue.Name = "AddContinue"
        Me.AddContinue.OverImage = Nothing
        Me.AddContinue.Seleceted = False
        Me.AddContinue.SelecetedImage = Nothing
        Me.AddContinue.SelectOnClick = False
        Me.AddContinue.Size = New System.Drawing.Size(83, 25)
        Me.AddContinue.TabIndex = 35
        Me.AddContinue.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.AddContinue, "Add Current Action to Action List" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.SplitContainer1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.MinimumSize = New System.Drawing.Size(600, 350)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(631, 414)
        Me.Panel2.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.AutoSize = True
        Me.Panel3.Controls.Add(Me.Panel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(631, 414)
        Me.Panel3.TabIndex = 4
        '
        'ActionEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(631, 414)
        Me.Controls.Add(Me.Panel3)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HideOnClose = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ActionEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Action Editor"
        Me.panelLeds.ResumeLayout(False)
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelLockPanel.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSetLabel.ResumeLayout(False)
        Me.panelSetLabel.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtonStatus.ResumeLayout(False)
        Me.pnlButtonStatus.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPowerAmp.ResumeLayout(False)
        Me.tabPowerAmp.PerformLayout()
        CType(Me.trbDbValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabActionSendSerial.ResumeLayout(False)
        Me.tabActionSendSerial.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel1.PerformLayout()
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel1.PerformLayout()
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        Me.SplitContainer8.ResumeLayout(False)
        Me.gbTable.ResumeLayout(False)
        Me.gbTable.PerformLayout()
        Me.tabActionRelay.ResumeLayout(False)
        Me.tabActionRelay.PerformLayout()
        Me.tabActionButtonLight.ResumeLayout(False)
        Me.tabActionButtonLight.PerformLayout()
        Me.SplitContainer9.Panel1.ResumeLayout(False)
        Me.SplitContainer9.Panel2.ResumeLayout(False)
        Me.SplitContainer9.ResumeLayout(False)
        Me.PanelDelay.ResumeLayout(False)
        Me.PanelDelay.PerformLayout()
        CType(Me.nudWaitDuration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTimers.ResumeLayout(False)
        Me.PanelTimers.PerformLayout()
        Me.SwitcherPanel.ResumeLayout(False)
        Me.SwitcherPanel.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.tabsAction.ResumeLayout(False)
        Me.TabPageSerial.ResumeLayout(False)
        Me.TabPageRelay.ResumeLayout(False)
        Me.TabPageKeypad.ResumeLayout(False)
        Me.TabPageSwitcher.ResumeLayout(False)
        Me.TabPagePowerAmp.ResumeLayout(False)
        Me.TabPageTimer.ResumeLayout(False)
        Me.TabPageDelay.ResumeLayout(False)
        Me.TabPageQuery.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPageActionGroup.ResumeLayout(False)
        Me.TabPageActionGroup.PerformLayout()
        Me.TabPageSiteCtrlMsg.ResumeLayout(False)
        Me.TabPageSiteCtrlMsg.PerformLayout()
        Me.SplitContainer10.Panel1.ResumeLayout(False)
        Me.SplitContainer10.Panel1.PerformLayout()
        Me.SplitContainer10.Panel2.ResumeLayout(False)
        Me.SplitContainer10.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
