Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.StatusStripMain = New System.Windows.Forms.StatusStrip
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewConfigToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.LoadProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveProjectFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator
        Me.ManageDriversToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetWorkingDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyMacroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteMacroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearMacroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ClearButtonLabelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DiscoverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ConnectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DisconnectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.AssignConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReadConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.LoadFWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeviceFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DebugToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.FactorySettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReadFromButtonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveScriptFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResetSWVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetVersionLimitationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisabelFormatCommandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnabelFormatCommandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SendingWebFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SendingSpecialMacoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnabeldToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SendingGLWebPageToDeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WebGenratorprocessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReadConfigurationToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigurationSetupToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FormatConverterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestWindow2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.TestWindow4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetMACToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportForeignDriversToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpgradeAppletToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeviceTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DriversTreeViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SiteManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuSpecificResponseFormat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DisplayResponseAsToolStripMenuItem = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.HexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DecimalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnUpAction = New System.Windows.Forms.Button
        Me.btnDownAction = New System.Windows.Forms.Button
        Me.btnDeleteAction = New System.Windows.Forms.Button
        Me.BtnSetSchedule = New System.Windows.Forms.Button
        Me.BtnCreateTrigger = New System.Windows.Forms.Button
        Me.BtnDeleteTrigger = New System.Windows.Forms.Button
        Me.BtnClearTrigger = New System.Windows.Forms.Button
        Me.BtnCopyTrigger = New System.Windows.Forms.Button
        Me.BtnPasteTrigger = New System.Windows.Forms.Button
        Me.btnDuplicateAction = New System.Windows.Forms.Button
        Me.BtnMonitorEvent = New System.Windows.Forms.Button
        Me.BtnEditTrigger = New System.Windows.Forms.Button
        Me.BtnTimer = New System.Windows.Forms.Button
        Me.BtnUpTrigger = New System.Windows.Forms.Button
        Me.BtnDownTrigger = New System.Windows.Forms.Button
        Me.BtnADIOTrigger = New System.Windows.Forms.Button
        Me.ContextMenuTimeout = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemTimeout = New System.Windows.Forms.ToolStripMenuItem
        Me.Button10 = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.mnuSeperator = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuCommands = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CommandsCompareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CommandsFindIdenticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuClear = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AdvancedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTipContextDeviceButton = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipRCCommand = New System.Windows.Forms.ToolTip(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel
        Me.Label23 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel
        Me.Label21 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.TableLayoutPanel21 = New System.Windows.Forms.TableLayoutPanel
        Me.Label22 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label30 = New System.Windows.Forms.Label
        Me.ContextMenuButtonColor = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuBtnColorRed = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuBtnColorYellow = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuBtnColorGreen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuBtnColorCyan = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuBtnColorBlue = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuBtnColorMagenta = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeToolStrip = New System.Windows.Forms.ToolStrip
        Me.AddNodeToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.DeleteNodeToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PasteToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.BtnWriteConfiguration = New System.Windows.Forms.Button
        Me.lblConnection = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.tvSiteByLocation = New System.Windows.Forms.TreeView
        Me.HardwareImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.tabsProjectItem = New System.Windows.Forms.TabControl
        Me.tabFrontPanel = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel
        Me.PnlTriggers = New System.Windows.Forms.Panel
        Me.pnlTimer = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.nudTimerSeconds = New System.Windows.Forms.NumericUpDown
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.nudTimerMinutes = New System.Windows.Forms.NumericUpDown
        Me.TableTriggersButtons = New System.Windows.Forms.TableLayoutPanel
        Me.InactivityPanel = New System.Windows.Forms.Panel
        Me.LblInactivity = New System.Windows.Forms.Label
        Me.nudInactivityTimeoutMinutes = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.LBConfiguredTriggers = New System.Windows.Forms.ListBox
        Me.pnlFrontPanelWall = New System.Windows.Forms.Panel
        Me.DeviceLabel = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.tabPortsManager = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel24 = New System.Windows.Forms.TableLayoutPanel
        Me.pnlPortsView = New System.Windows.Forms.Panel
        Me.tblPortsView = New System.Windows.Forms.TableLayoutPanel
        Me.Button21 = New System.Windows.Forms.Button
        Me.RearPanel = New System.Windows.Forms.TabPage
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.pbPortsImage = New System.Windows.Forms.PictureBox
        Me.tabWebSettings = New System.Windows.Forms.TabPage
        Me.cbEnableWeb = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.cmbxLang = New System.Windows.Forms.ComboBox
        Me.txtLogoPath = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtRoomName = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtLogoURL = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.cmbxWeekStart = New System.Windows.Forms.ComboBox
        Me.tabGeneralSettings = New System.Windows.Forms.TabPage
        Me.gbConnection = New System.Windows.Forms.GroupBox
        Me.btnConnect = New System.Windows.Forms.Button
        Me.lblDetailsConnection = New System.Windows.Forms.Label
        Me.BtnSetDeviceDetails = New System.Windows.Forms.Button
        Me.grpGeneralSettings = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.txtModelName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblDimLigthPower = New System.Windows.Forms.Label
        Me.CmbxDimPower = New System.Windows.Forms.ComboBox
        Me.lblKnetID = New System.Windows.Forms.Label
        Me.lblFW = New System.Windows.Forms.Label
        Me.txtKnetID = New System.Windows.Forms.TextBox
        Me.lblSN = New System.Windows.Forms.Label
        Me.txtFirmwareVersion = New System.Windows.Forms.TextBox
        Me.lblModel = New System.Windows.Forms.Label
        Me.txtSN = New System.Windows.Forms.TextBox
        Me.lblinfodetails = New System.Windows.Forms.Label
        Me.ProgressBarDetails = New System.Windows.Forms.ProgressBar
        Me.grpEthSettings = New System.Windows.Forms.GroupBox
        Me.chkDhcpEnabeld = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.ipboxIP = New ipTextbox.ipTextBox
        Me.ipboxGateway = New ipTextbox.ipTextBox
        Me.ipboxMask = New ipTextbox.ipTextBox
        Me.lblPort = New System.Windows.Forms.Label
        Me.lblIP = New System.Windows.Forms.Label
        Me.lblGW = New System.Windows.Forms.Label
        Me.lblMAC = New System.Windows.Forms.Label
        Me.lblMask = New System.Windows.Forms.Label
        Me.txtMAC = New System.Windows.Forms.TextBox
        Me.grpSecure = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.cmbxSecureMode = New System.Windows.Forms.ComboBox
        Me.txtAdminPass = New System.Windows.Forms.TextBox
        Me.txtUserPass = New System.Windows.Forms.TextBox
        Me.txtPINCode = New System.Windows.Forms.TextBox
        Me.lblAdminPass = New System.Windows.Forms.Label
        Me.lblpinCode = New System.Windows.Forms.Label
        Me.lblUserPass = New System.Windows.Forms.Label
        Me.lblSecMode = New System.Windows.Forms.Label
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel28 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel25 = New System.Windows.Forms.TableLayoutPanel
        Me.ContextMenuStripTriggers = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemClearTrigger = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemDeleteTrigger = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblToggleStates = New System.Windows.Forms.Label
        Me.nudToggleStates = New System.Windows.Forms.NumericUpDown
        Me.TableLayoutPanel26 = New System.Windows.Forms.TableLayoutPanel
        Me.tbTrigger = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.lstActionsList = New System.Windows.Forms.ListBox
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ilSmallIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStripTreeItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddDescriptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetKnetIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditDeviceViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetSameAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Device1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Device2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Device3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemPress = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemHold = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRelease = New System.Windows.Forms.ToolStripMenuItem
        Me.Toggle2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Toggle3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Toggle4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripTreePlace = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddNodeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripTreeDevice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RenameDeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteNodeToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.PanelActionCreator = New System.Windows.Forms.Panel
        Me.BtnClearAction = New System.Windows.Forms.Button
        Me.AddContinue = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtActionDescription = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudWaitDuration = New System.Windows.Forms.NumericUpDown
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lstActionType = New System.Windows.Forms.ListBox
        Me.pnlAction = New System.Windows.Forms.Panel
        Me.tabsAction = New System.Windows.Forms.TabControl
        Me.tabActionSendSerial = New System.Windows.Forms.TabPage
        Me.gbTable = New System.Windows.Forms.GroupBox
        Me.cmbLedsTableDevice = New System.Windows.Forms.ComboBox
        Me.lblLeds = New System.Windows.Forms.Label
        Me.cbTableNames = New System.Windows.Forms.ComboBox
        Me.rbTableDown = New System.Windows.Forms.RadioButton
        Me.rbTableSet = New System.Windows.Forms.RadioButton
        Me.rbTableUp = New System.Windows.Forms.RadioButton
        Me.cmbTableCmds = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.pnlActionSendSerialDriver = New System.Windows.Forms.Panel
        Me.btnSerialDefaultDriver = New System.Windows.Forms.Button
        Me.lblSerialDriver = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmbSerialDriversCommand = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbSerialPort = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tabActionRelay = New System.Windows.Forms.TabPage
        Me.pnlRelayPulseDuration = New System.Windows.Forms.Panel
        Me.nudRelayPulseDuration = New System.Windows.Forms.NumericUpDown
        Me.Label43 = New System.Windows.Forms.Label
        Me.cmbRelayCommand = New System.Windows.Forms.ComboBox
        Me.cmbRelayPort = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.tabActionButtonLight = New System.Windows.Forms.TabPage
        Me.cmbBtnLightColor = New System.Windows.Forms.ComboBox
        Me.lblSetColor = New System.Windows.Forms.Label
        Me.btnButtonLightFullColor = New System.Windows.Forms.Button
        Me.tblButtonLightActionProperties = New System.Windows.Forms.TableLayoutPanel
        Me.cmbButtonLightAction = New System.Windows.Forms.ComboBox
        Me.cmbButtonLightTarget = New System.Windows.Forms.ComboBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.tabActionButtonState = New System.Windows.Forms.TabPage
        Me.cmbButtonStateTarget = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbButtonState = New System.Windows.Forms.ComboBox
        Me.tabActionGroupLabel = New System.Windows.Forms.TabPage
        Me.txtChangeGroupLabel = New System.Windows.Forms.TextBox
        Me.cmbGroupLabelId = New System.Windows.Forms.ComboBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.SwitcherTabPage = New System.Windows.Forms.TabPage
        Me.CBSwitcherCmds = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.tabPowerAmp = New System.Windows.Forms.TabPage
        Me.lblDbValue = New System.Windows.Forms.Label
        Me.CBVolumeAction = New System.Windows.Forms.ComboBox
        Me.VolumeMuteLabel = New System.Windows.Forms.Label
        Me.trbDbValue = New System.Windows.Forms.TrackBar
        Me.CBPowerAmpCmnds = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabPagePanelLock = New System.Windows.Forms.TabPage
        Me.CBPanelLockDevice = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.CBPanelLockState = New System.Windows.Forms.ComboBox
        Me.TabPageTimers = New System.Windows.Forms.TabPage
        Me.cbTimerTrigger = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.cbTimerState = New System.Windows.Forms.ComboBox
        Me.TabPageLeds = New System.Windows.Forms.TabPage
        Me.nudLedsToLight = New System.Windows.Forms.NumericUpDown
        Me.lblLedsToLight = New System.Windows.Forms.Label
        Me.cmbLedsDevice = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.cmbLedsState = New System.Windows.Forms.ComboBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.IpTextBox1 = New ipTextbox.ipTextBox
        Me.chkIRLearning = New System.Windows.Forms.CheckBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel
        Me.StatusStripMain.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.ContextMenuSpecificResponseFormat.SuspendLayout()
        Me.ContextMenuTimeout.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.mnuSeperator.SuspendLayout()
        Me.ContextMenuCommands.SuspendLayout()
        Me.ContextMenuClear.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me.ContextMenuButtonColor.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TreeToolStrip.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tabsProjectItem.SuspendLayout()
        Me.tabFrontPanel.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.PnlTriggers.SuspendLayout()
        Me.pnlTimer.SuspendLayout()
        CType(Me.nudTimerSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimerMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableTriggersButtons.SuspendLayout()
        Me.InactivityPanel.SuspendLayout()
        CType(Me.nudInactivityTimeoutMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPortsManager.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.pnlPortsView.SuspendLayout()
        Me.RearPanel.SuspendLayout()
        Me.Panel13.SuspendLayout()
        CType(Me.pbPortsImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabWebSettings.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tabGeneralSettings.SuspendLayout()
        Me.gbConnection.SuspendLayout()
        Me.grpGeneralSettings.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.grpEthSettings.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.grpSecure.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.ContextMenuStripTriggers.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudToggleStates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel26.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ContextMenuStripTreeItem.SuspendLayout()
        Me.ContextMenuStripButton.SuspendLayout()
        Me.ContextMenuStripTreePlace.SuspendLayout()
        Me.ContextMenuStripTreeDevice.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.PanelActionCreator.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.nudWaitDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.pnlAction.SuspendLayout()
        Me.tabsAction.SuspendLayout()
        Me.tabActionSendSerial.SuspendLayout()
        Me.gbTable.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlActionSendSerialDriver.SuspendLayout()
        Me.tabActionRelay.SuspendLayout()
        Me.pnlRelayPulseDuration.SuspendLayout()
        CType(Me.nudRelayPulseDuration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabActionButtonLight.SuspendLayout()
        Me.tabActionButtonState.SuspendLayout()
        Me.tabActionGroupLabel.SuspendLayout()
        Me.SwitcherTabPage.SuspendLayout()
        Me.tabPowerAmp.SuspendLayout()
        CType(Me.trbDbValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPagePanelLock.SuspendLayout()
        Me.TabPageTimers.SuspendLayout()
        Me.TabPageLeds.SuspendLayout()
        CType(Me.nudLedsToLight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStripMain
        '
        Me.StatusStripMain.AutoSize = False
        Me.StatusStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel, Me.StatusProgressBar})
        Me.StatusStripMain.Location = New System.Drawing.Point(0, 702)
        Me.StatusStripMain.Name = "StatusStripMain"
        Me.StatusStripMain.Size = New System.Drawing.Size(1010, 24)
        Me.StatusStripMain.SizingGrip = False
        Me.StatusStripMain.TabIndex = 5
        Me.StatusStripMain.Text = "StatusStrip1"
        '
        'StatusLabel
        '
        Me.StatusLabel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(38, 19)
        Me.StatusLabel.Text = "Ready"
        '
        'StatusProgressBar
        '
        Me.StatusProgressBar.MarqueeAnimationSpeed = 50
        Me.StatusProgressBar.Name = "StatusProgressBar"
        Me.StatusProgressBar.Size = New System.Drawing.Size(100, 18)
        Me.StatusProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.StatusProgressBar.Visible = False
        '
        'mnuMain
        '
        Me.mnuMain.AutoSize = False
        Me.mnuMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.mnuMain.Dock = System.Windows.Forms.DockStyle.None
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.DeviceToolStripMenuItem, Me.HelpToolStripMenuItem, Me.DebugToolStripMenuItem1, Me.DebugToolStripMenuItem})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(2000, 24)
        Me.mnuMain.TabIndex = 20
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewProjectToolStripMenuItem, Me.NewConfigToolStripMenuItem, Me.ToolStripSeparator5, Me.LoadProjectToolStripMenuItem, Me.SaveToolStripMenuItem1, Me.SaveProjectFileToolStripMenuItem, Me.SaveToolStripMenuItem, Me.LoadToolStripMenuItem, Me.AToolStripMenuItem, Me.ManageDriversToolStripMenuItem, Me.SetWorkingDirectoryToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewProjectToolStripMenuItem
        '
        Me.NewProjectToolStripMenuItem.Name = "NewProjectToolStripMenuItem"
        Me.NewProjectToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.NewProjectToolStripMenuItem.Text = "New Project"
        '
        'NewConfigToolStripMenuItem
        '
        Me.NewConfigToolStripMenuItem.Name = "NewConfigToolStripMenuItem"
        Me.NewConfigToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewConfigToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.NewConfigToolStripMenuItem.Text = "&New Configuration"
        Me.NewConfigToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(213, 6)
        '
        'LoadProjectToolStripMenuItem
        '
        Me.LoadProjectToolStripMenuItem.Name = "LoadProjectToolStripMenuItem"
        Me.LoadProjectToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.LoadProjectToolStripMenuItem.Text = "Open Project"
        '
        'SaveToolStripMenuItem1
        '
        Me.SaveToolStripMenuItem1.Name = "SaveToolStripMenuItem1"
        Me.SaveToolStripMenuItem1.Size = New System.Drawing.Size(216, 22)
        Me.SaveToolStripMenuItem1.Text = "Save Project"
        '
        'SaveProjectFileToolStripMenuItem
        '
        Me.SaveProjectFileToolStripMenuItem.Name = "SaveProjectFileToolStripMenuItem"
        Me.SaveProjectFileToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.SaveProjectFileToolStripMenuItem.Text = "Save As Project"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.SaveToolStripMenuItem.Text = "&Save Configuration..."
        Me.SaveToolStripMenuItem.Visible = False
        '
        'LoadToolStripMenuItem
        '
        Me.LoadToolStripMenuItem.Name = "LoadToolStripMenuItem"
        Me.LoadToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.LoadToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.LoadToolStripMenuItem.Text = "&Load Configuration..."
        '
        'AToolStripMenuItem
        '
        Me.AToolStripMenuItem.Name = "AToolStripMenuItem"
        Me.AToolStripMenuItem.Size = New System.Drawing.Size(213, 6)
        '
        'ManageDriversToolStripMenuItem
        '
        Me.ManageDriversToolStripMenuItem.Name = "ManageDriversToolStripMenuItem"
        Me.ManageDriversToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.ManageDriversToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.ManageDriversToolStripMenuItem.Text = "&Driver Manager..."
        '
        'SetWorkingDirectoryToolStripMenuItem
        '
        Me.SetWorkingDirectoryToolStripMenuItem.Name = "SetWorkingDirectoryToolStripMenuItem"
        Me.SetWorkingDirectoryToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.SetWorkingDirectoryToolStripMenuItem.Text = "Change &Working Directory..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(213, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMacroToolStripMenuItem, Me.PasteMacroToolStripMenuItem, Me.ClearMacroToolStripMenuItem, Me.ToolStripSeparator2, Me.ClearButtonLabelsToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        Me.EditToolStripMenuItem.Visible = False
        '
        'CopyMacroToolStripMenuItem
        '
        Me.CopyMacroToolStripMenuItem.Name = "CopyMacroToolStripMenuItem"
        Me.CopyMacroToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyMacroToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.CopyMacroToolStripMenuItem.Text = "&Copy Macro"
        '
        'PasteMacroToolStripMenuItem
        '
        Me.PasteMacroToolStripMenuItem.Name = "PasteMacroToolStripMenuItem"
        Me.PasteMacroToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PasteMacroToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.PasteMacroToolStripMenuItem.Text = "&Paste Macro"
        '
        'ClearMacroToolStripMenuItem
        '
        Me.ClearMacroToolStripMenuItem.Name = "ClearMacroToolStripMenuItem"
        Me.ClearMacroToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ClearMacroToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ClearMacroToolStripMenuItem.Text = "Clear &Macro"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(198, 6)
        '
        'ClearButtonLabelsToolStripMenuItem
        '
        Me.ClearButtonLabelsToolStripMenuItem.Name = "ClearButtonLabelsToolStripMenuItem"
        Me.ClearButtonLabelsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ClearButtonLabelsToolStripMenuItem.Text = "Clear &Button Labels"
        '
        'DeviceToolStripMenuItem
        '
        Me.DeviceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DiscoverToolStripMenuItem, Me.AToolStripMenuItem2, Me.ConnectToolStripMenuItem1, Me.DisconnectToolStripMenuItem1, Me.ToolStripSeparator11, Me.AssignConfigurationToolStripMenuItem, Me.ReadConfigurationToolStripMenuItem, Me.ToolStripSeparator4, Me.LoadFWToolStripMenuItem, Me.DeviceFormatToolStripMenuItem})
        Me.DeviceToolStripMenuItem.Name = "DeviceToolStripMenuItem"
        Me.DeviceToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.DeviceToolStripMenuItem.Text = "&Device"
        '
        'DiscoverToolStripMenuItem
        '
        Me.DiscoverToolStripMenuItem.Name = "DiscoverToolStripMenuItem"
        Me.DiscoverToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.DiscoverToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.DiscoverToolStripMenuItem.Text = "Disco&ver..."
        Me.DiscoverToolStripMenuItem.Visible = False
        '
        'AToolStripMenuItem2
        '
        Me.AToolStripMenuItem2.Name = "AToolStripMenuItem2"
        Me.AToolStripMenuItem2.Size = New System.Drawing.Size(199, 6)
        Me.AToolStripMenuItem2.Visible = False
        '
        'ConnectToolStripMenuItem1
        '
        Me.ConnectToolStripMenuItem1.Name = "ConnectToolStripMenuItem1"
        Me.ConnectToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.ConnectToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.ConnectToolStripMenuItem1.Text = "&Connect..."
        '
        'DisconnectToolStripMenuItem1
        '
        Me.DisconnectToolStripMenuItem1.Name = "DisconnectToolStripMenuItem1"
        Me.DisconnectToolStripMenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.DisconnectToolStripMenuItem1.Text = "&Disconnect"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(199, 6)
        '
        'AssignConfigurationToolStripMenuItem
        '
        Me.AssignConfigurationToolStripMenuItem.Name = "AssignConfigurationToolStripMenuItem"
        Me.AssignConfigurationToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.AssignConfigurationToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.AssignConfigurationToolStripMenuItem.Text = "&Write Configuration"
        '
        'ReadConfigurationToolStripMenuItem
        '
        Me.ReadConfigurationToolStripMenuItem.Name = "ReadConfigurationToolStripMenuItem"
        Me.ReadConfigurationToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.ReadConfigurationToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ReadConfigurationToolStripMenuItem.Text = "&Read Configuration"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(199, 6)
        '
        'LoadFWToolStripMenuItem
        '
        Me.LoadFWToolStripMenuItem.Name = "LoadFWToolStripMenuItem"
        Me.LoadFWToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.LoadFWToolStripMenuItem.Text = "Load Firmware"
        '
        'DeviceFormatToolStripMenuItem
        '
        Me.DeviceFormatToolStripMenuItem.Enabled = False
        Me.DeviceFormatToolStripMenuItem.Name = "DeviceFormatToolStripMenuItem"
        Me.DeviceFormatToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.DeviceFormatToolStripMenuItem.Text = "Clear Device Configuration"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckForUpdatesToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for &Updates"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(181, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.AboutToolStripMenuItem.Text = "&About Telvilor K-Config"
        '
        'DebugToolStripMenuItem1
        '
        Me.DebugToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FactorySettingsToolStripMenuItem, Me.ReadFromButtonToolStripMenuItem, Me.SaveScriptFilesToolStripMenuItem, Me.ResetSWVersionToolStripMenuItem, Me.SetVersionLimitationToolStripMenuItem, Me.DisabelFormatCommandToolStripMenuItem, Me.EnabelFormatCommandToolStripMenuItem, Me.SendingWebFilesToolStripMenuItem, Me.SendingSpecialMacoToolStripMenuItem, Me.EnabeldToolStripMenuItem, Me.SendingGLWebPageToDeviceToolStripMenuItem, Me.WebGenratorprocessToolStripMenuItem, Me.ReadConfigurationToolStripMenuItem1, Me.ConfigurationSetupToolStripMenuItem2})
        Me.DebugToolStripMenuItem1.Name = "DebugToolStripMenuItem1"
        Me.DebugToolStripMenuItem1.Size = New System.Drawing.Size(50, 20)
        Me.DebugToolStripMenuItem1.Text = "Debug"
        Me.DebugToolStripMenuItem1.Visible = False
        '
        'FactorySettingsToolStripMenuItem
        '
        Me.FactorySettingsToolStripMenuItem.Name = "FactorySettingsToolStripMenuItem"
        Me.FactorySettingsToolStripMenuItem.ShortcutKeyDisplayString = ""
        Me.FactorySettingsToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.FactorySettingsToolStripMenuItem.Text = "Show Splash Screen"
        '
        'ReadFromButtonToolStripMenuItem
        '
        Me.ReadFromButtonToolStripMenuItem.Name = "ReadFromButtonToolStripMenuItem"
        Me.ReadFromButtonToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ReadFromButtonToolStripMenuItem.Text = "Read Button Macro Commands"
        Me.ReadFromButtonToolStripMenuItem.Visible = False
        '
        'SaveScriptFilesToolStripMenuItem
        '
        Me.SaveScriptFilesToolStripMenuItem.Name = "SaveScriptFilesToolStripMenuItem"
        Me.SaveScriptFilesToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.SaveScriptFilesToolStripMenuItem.Text = "Save script files"
        '
        'ResetSWVersionToolStripMenuItem
        '
        Me.ResetSWVersionToolStripMenuItem.Name = "ResetSWVersionToolStripMenuItem"
        Me.ResetSWVersionToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.ResetSWVersionToolStripMenuItem.Text = "Ignore version limitation"
        '
        'SetVersionLimitationToolStripMenuItem
        '
        Me.SetVersionLimitationToolStripMenuItem.Name = "SetVersionLimitationToolStripMenuItem"
        Me.SetVersionLimitationToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.SetVersionLimitationToolStripMenuItem.Text = "Set version limitation"
        '
        'DisabelFormatCommandToolStripMenuItem
        '
        Me.DisabelFormatCommandToolStripMenuItem.Name = "DisabelFormatCommandToolStripMenuItem"
        Me.DisabelFormatCommandToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.DisabelFormatCommandToolStripMenuItem.Text = "DisabelFormatCommand"
        '
        'EnabelFormatCommandToolStripMenuItem
        '
        Me.EnabelFormatCommandToolStripMenuItem.Name = "EnabelFormatCommandToolStripMenuItem"
        Me.EnabelFormatCommandToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.EnabelFormatCommandToolStripMenuItem.Text = "EnabelFormatCommand"
        '
        'SendingWebFilesToolStripMenuItem
        '
        Me.SendingWebFilesToolStripMenuItem.Name = "SendingWebFilesToolStripMenuItem"
        Me.SendingWebFilesToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.SendingWebFilesToolStripMenuItem.Text = "SendingWebFiles"
        '
        'SendingSpecialMacoToolStripMenuItem
        '
        Me.SendingSpecialMacoToolStripMenuItem.Name = "SendingSpecialMacoToolStripMenuItem"
        Me.SendingSpecialMacoToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.SendingSpecialMacoToolStripMenuItem.Text = "SendingSpecialMaco"
        '
        'EnabeldToolStripMenuItem
        '
        Me.EnabeldToolStripMenuItem.CheckOnClick = True
        Me.EnabeldToolStripMenuItem.Name = "EnabeldToolStripMenuItem"
        Me.EnabeldToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.EnabeldToolStripMenuItem.Text = "Enabled Advanced Featuers"
        '
        'SendingGLWebPageToDeviceToolStripMenuItem
        '
        Me.SendingGLWebPageToDeviceToolStripMenuItem.Name = "SendingGLWebPageToDeviceToolStripMenuItem"
        Me.SendingGLWebPageToDeviceToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.SendingGLWebPageToDeviceToolStripMenuItem.Text = "Sending GL Web Pages To Device"
        '
        'WebGenratorprocessToolStripMenuItem
        '
        Me.WebGenratorprocessToolStripMenuItem.Name = "WebGenratorprocessToolStripMenuItem"
        Me.WebGenratorprocessToolStripMenuItem.Size = New System.Drawing.Size(234, 22)
        Me.WebGenratorprocessToolStripMenuItem.Text = "Web Genrator process"
        '
        'ReadConfigurationToolStripMenuItem1
        '
        Me.ReadConfigurationToolStripMenuItem1.Name = "ReadConfigurationToolStripMenuItem1"
        Me.ReadConfigurationToolStripMenuItem1.Size = New System.Drawing.Size(234, 22)
        Me.ReadConfigurationToolStripMenuItem1.Text = "Read Configuration"
        '
        'ConfigurationSetupToolStripMenuItem2
        '
        Me.ConfigurationSetupToolStripMenuItem2.Name = "ConfigurationSetupToolStripMenuItem2"
        Me.ConfigurationSetupToolStripMenuItem2.Size = New System.Drawing.Size(234, 22)
        Me.ConfigurationSetupToolStripMenuItem2.Text = "Configuration Setup"
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormatConverterToolStripMenuItem, Me.TestWindowToolStripMenuItem, Me.TestWindow2ToolStripMenuItem, Me.ToolStripMenuItem1, Me.TestWindow4ToolStripMenuItem, Me.SetMACToolStripMenuItem, Me.PrintToolStripMenuItem, Me.ImportForeignDriversToolStripMenuItem, Me.UpgradeAppletToolStripMenuItem, Me.DeviceTypeToolStripMenuItem, Me.DriversTreeViewToolStripMenuItem, Me.SiteManagerToolStripMenuItem})
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        Me.DebugToolStripMenuItem.Size = New System.Drawing.Size(86, 20)
        Me.DebugToolStripMenuItem.Text = "Hidden Debug"
        Me.DebugToolStripMenuItem.Visible = False
        '
        'FormatConverterToolStripMenuItem
        '
        Me.FormatConverterToolStripMenuItem.Name = "FormatConverterToolStripMenuItem"
        Me.FormatConverterToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.FormatConverterToolStripMenuItem.Text = "&Format Converter"
        Me.FormatConverterToolStripMenuItem.Visible = False
        '
        'TestWindowToolStripMenuItem
        '
        Me.TestWindowToolStripMenuItem.Name = "TestWindowToolStripMenuItem"
        Me.TestWindowToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.TestWindowToolStripMenuItem.Text = "Test Window"
        '
        'TestWindow2ToolStripMenuItem
        '
        Me.TestWindow2ToolStripMenuItem.Name = "TestWindow2ToolStripMenuItem"
        Me.TestWindow2ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.TestWindow2ToolStripMenuItem.Text = "Test Window 2"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(182, 22)
        Me.ToolStripMenuItem1.Text = "Test Window 3"
        '
        'TestWindow4ToolStripMenuItem
        '
        Me.TestWindow4ToolStripMenuItem.Name = "TestWindow4ToolStripMenuItem"
        Me.TestWindow4ToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.TestWindow4ToolStripMenuItem.Text = "Test Window 4"
        '
        'SetMACToolStripMenuItem
        '
        Me.SetMACToolStripMenuItem.Name = "SetMACToolStripMenuItem"
        Me.SetMACToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SetMACToolStripMenuItem.Text = "Set MAC"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.PrintToolStripMenuItem.Text = "Print..."
        '
        'ImportForeignDriversToolStripMenuItem
        '
        Me.ImportForeignDriversToolStripMenuItem.Name = "ImportForeignDriversToolStripMenuItem"
        Me.ImportForeignDriversToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ImportForeignDriversToolStripMenuItem.Text = "Import Foreign Drivers"
        '
        'UpgradeAppletToolStripMenuItem
        '
        Me.UpgradeAppletToolStripMenuItem.Name = "UpgradeAppletToolStripMenuItem"
        Me.UpgradeAppletToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.UpgradeAppletToolStripMenuItem.Text = "Upgrade Applet"
        '
        'DeviceTypeToolStripMenuItem
        '
        Me.DeviceTypeToolStripMenuItem.Name = "DeviceTypeToolStripMenuItem"
        Me.DeviceTypeToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.DeviceTypeToolStripMenuItem.Text = "Device Type Dialog"
        '
        'DriversTreeViewToolStripMenuItem
        '
        Me.DriversTreeViewToolStripMenuItem.Name = "DriversTreeViewToolStripMenuItem"
        Me.DriversTreeViewToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.DriversTreeViewToolStripMenuItem.Text = "Drivers Tree View"
        '
        'SiteManagerToolStripMenuItem
        '
        Me.SiteManagerToolStripMenuItem.Name = "SiteManagerToolStripMenuItem"
        Me.SiteManagerToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.SiteManagerToolStripMenuItem.Text = "Site Manager"
        '
        'ContextMenuSpecificResponseFormat
        '
        Me.ContextMenuSpecificResponseFormat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayResponseAsToolStripMenuItem, Me.ToolStripSeparator7, Me.HexToolStripMenuItem, Me.DecimalToolStripMenuItem, Me.StringToolStripMenuItem})
        Me.ContextMenuSpecificResponseFormat.Name = "ContextMenuStrip2"
        Me.ContextMenuSpecificResponseFormat.ShowImageMargin = False
        Me.ContextMenuSpecificResponseFormat.Size = New System.Drawing.Size(180, 92)
        '
        'DisplayResponseAsToolStripMenuItem
        '
        Me.DisplayResponseAsToolStripMenuItem.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DisplayResponseAsToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayResponseAsToolStripMenuItem.Name = "DisplayResponseAsToolStripMenuItem"
        Me.DisplayResponseAsToolStripMenuItem.ReadOnly = True
        Me.DisplayResponseAsToolStripMenuItem.Size = New System.Drawing.Size(144, 14)
        Me.DisplayResponseAsToolStripMenuItem.Text = "Display response as..."
        Me.DisplayResponseAsToolStripMenuItem.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(176, 6)
        '
        'HexToolStripMenuItem
        '
        Me.HexToolStripMenuItem.Name = "HexToolStripMenuItem"
        Me.HexToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.HexToolStripMenuItem.Text = "Hex"
        '
        'DecimalToolStripMenuItem
        '
        Me.DecimalToolStripMenuItem.Name = "DecimalToolStripMenuItem"
        Me.DecimalToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.DecimalToolStripMenuItem.Text = "Decimal"
        '
        'StringToolStripMenuItem
        '
        Me.StringToolStripMenuItem.Name = "StringToolStripMenuItem"
        Me.StringToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.StringToolStripMenuItem.Text = "String"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 2000
        Me.ToolTip1.InitialDelay = 250
        Me.ToolTip1.ReshowDelay = 0
        '
        'btnUpAction
        '
        Me.btnUpAction.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnUpAction.Enabled = False
        Me.btnUpAction.Image = My.Resources.Resources.Up
        Me.btnUpAction.Location = New System.Drawing.Point(60, 0)
        Me.btnUpAction.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnUpAction.Name = "btnUpAction"
        Me.btnUpAction.Size = New System.Drawing.Size(27, 28)
        Me.btnUpAction.TabIndex = 5
        Me.btnUpAction.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.btnUpAction, "*** MOVE ACTION UP ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Switches between the select" & _
                "ed action and the action before.")
        Me.btnUpAction.UseVisualStyleBackColor = True
        '
        'btnDownAction
        '
        Me.btnDownAction.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDownAction.Enabled = False
        Me.btnDownAction.Image = My.Resources.Resources.Down
        Me.btnDownAction.Location = New System.Drawing.Point(90, 0)
        Me.btnDownAction.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnDownAction.Name = "btnDownAction"
        Me.btnDownAction.Size = New System.Drawing.Size(27, 28)
        Me.btnDownAction.TabIndex = 0
        Me.btnDownAction.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btnDownAction, "*** MOVE ACTION DOWN ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Switches between the selecte" & _
                "d action and the action after.")
        Me.btnDownAction.UseVisualStyleBackColor = True
        '
        'btnDeleteAction
        '
        Me.btnDeleteAction.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDeleteAction.Enabled = False
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
