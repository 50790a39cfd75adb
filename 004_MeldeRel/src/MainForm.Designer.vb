Partial Class MainForm
    Inherits KMain.KForms.KFormBaseNoCorners


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim DockPanelSkin1 As WeifenLuo.WinFormsUI.Docking.DockPanelSkin = New WeifenLuo.WinFormsUI.Docking.DockPanelSkin
        Dim AutoHideStripSkin1 As WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin = New WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin
        Dim DockPanelGradient1 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient
        Dim TabGradient1 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim DockPaneStripSkin1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin = New WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin
        Dim DockPaneStripGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient
        Dim TabGradient2 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim DockPanelGradient2 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient
        Dim TabGradient3 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim DockPaneStripToolWindowGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient
        Dim TabGradient4 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim TabGradient5 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim DockPanelGradient3 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient
        Dim TabGradient6 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim TabGradient7 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.kMenuStrip1 = New KMain.KControls.KMenuStrip
        Me.fileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenProjectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveProjectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveProjectAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoSaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OnToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.OffToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SetWorkingDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.DriverManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ImportDevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportDevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.exitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.deviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.connectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.firmwareUpgradeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.WriteConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReadConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparatorLoadFileToDevice = New System.Windows.Forms.ToolStripSeparator
        Me.LoadFileToDeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.displayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SavePreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LoadPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefaultLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveLayoutOnExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ProjectNavigatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TriggersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActionListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActionEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FrontPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PortManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WebSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.aboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.kToolStrip1 = New KMain.KControls.KToolStrip
        Me.KToolStripButtonNew = New KMain.KControls.KToolStripButton
        Me.KToolStripButtonOpen = New KMain.KControls.KToolStripButton
        Me.KToolStripButtonSave = New KMain.KControls.KToolStripButton
        Me.KToolStripButtonDriverManager = New KMain.KControls.KToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.kToolStripButtonConnect = New KMain.KControls.KToolStripButton
        Me.KToolStripButtonSync = New KMain.KControls.KToolStripButton
        Me.lblConnection = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.DockPanel1 = New WeifenLuo.WinFormsUI.Docking.DockPanel
        Me.AutoSaveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.progressBar1 = New System.Windows.Forms.ProgressBar
        Me.KUpdateCtl = New kUpload.KUpdateControlBasic
        Me.pnlWaitReset = New System.Windows.Forms.Panel
        Me.pbWaitGif = New System.Windows.Forms.PictureBox
        Me.lblWaitReset = New System.Windows.Forms.Label
        Me.pnlPreparing = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.kMenuStrip1.SuspendLayout()
        Me.kToolStrip1.SuspendLayout()
        Me.pnlWaitReset.SuspendLayout()
        CType(Me.pbWaitGif, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPreparing.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'kMenuStrip1
        '
        Me.kMenuStrip1.AutoSize = False
        Me.kMenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.kMenuStrip1.ForeColor = System.Drawing.Color.White
        Me.kMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileToolStripMenuItem, Me.deviceToolStripMenuItem, Me.displayToolStripMenuItem, Me.aboutToolStripMenuItem})
        Me.kMenuStrip1.Location = New System.Drawing.Point(2, 31)
        Me.kMenuStrip1.Name = "kMenuStrip1"
        Me.kMenuStrip1.Padding = New System.Windows.Forms.Padding(9, 3, 0, 3)
        Me.kMenuStrip1.Size = New System.Drawing.Size(981, 25)
        Me.kMenuStrip1.TabIndex = 24
        Me.kMenuStrip1.Text = "kMenuStrip1"
        '
        'fileToolStripMenuItem
        '
        Me.fileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewProjectToolStripMenuItem, Me.OpenProjectToolStripMenuItem1, Me.SaveProjectToolStripMenuItem1, Me.SaveProjectAsToolStripMenuItem, Me.AutoSaveToolStripMenuItem, Me.ExportConfigurationToolStripMenuItem, Me.ToolStripSeparator1, Me.SetWorkingDirectoryToolStripMenuItem, Me.ToolStripSeparator2, Me.DriverManagerToolStripMenuItem, Me.ToolStripSeparator3, Me.ImportDevicesToolStripMenuItem, Me.ExportDevicesToolStripMenuItem, Me.ToolStripSeparator4, Me.exitToolStripMenuItem})
        Me.fileToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.fileToolStripMenuItem.Name = "fileToolStripMenuItem"
        Me.fileToolStripMenuItem.Size = New System.Drawing.Size(37, 19)
        Me.fileToolStripMenuItem.Text = "File"
        '
        'NewProjectToolStripMenuItem
        '
        Me.NewProjectToolStripMenuItem.Name = "NewProjectToolStripMenuItem"
        Me.NewProjectToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.NewProjectToolStripMenuItem.Text = "New Project"
        '
        'OpenProjectToolStripMenuItem1
        '
        Me.OpenProjectToolStripMenuItem1.Name = "OpenProjectToolStripMenuItem1"
        Me.OpenProjectToolStripMenuItem1.Size = New System.Drawing.Size(189, 22)
        Me.OpenProjectToolStripMenuItem1.Text = "Open Project"
        '
        'SaveProjectToolStripMenuItem1
        '
        Me.SaveProjectToolStripMenuItem1.Name = "SaveProjectToolStripMenuItem1"
        Me.SaveProjectToolStripMenuItem1.Size = New System.Drawing.Size(189, 22)
        Me.SaveProjectToolStripMenuItem1.Text = "Save Project"
        '
        'SaveProjectAsToolStripMenuItem
        '
        Me.SaveProjectAsToolStripMenuItem.Name = "SaveProjectAsToolStripMenuItem"
        Me.SaveProjectAsToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.SaveProjectAsToolStripMenuItem.Text = "Save Project As"
        '
        'AutoSaveToolStripMenuItem
        '
        Me.AutoSaveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OnToolStripMenuItem1, Me.OffToolStripMenuItem1})
        Me.AutoSaveToolStripMenuItem.Name = "AutoSaveToolStripMenuItem"
        Me.AutoSaveToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.AutoSaveToolStripMenuItem.Text = "Auto Save Project"
        '
        'OnToolStripMenuItem1
        '
        Me.OnToolStripMenuItem1.CheckOnClick = True
        Me.OnToolStripMenuItem1.Name = "OnToolStripMenuItem1"
        Me.OnToolStripMenuItem1.Size = New System.Drawing.Size(91, 22)
        Me.OnToolStripMenuItem1.Text = "On"
        '
        'OffToolStripMenuItem1
        '
        Me.OffToolStripMenuItem1.CheckOnClick = True
        Me.OffToolStripMenuItem1.Name = "OffToolStripMenuItem1"
        Me.OffToolStripMenuItem1.Size = New System.Drawing.Size(91, 22)
        Me.OffToolStripMenuItem1.Text = "Off"
        '
        'ExportConfigurationToolStripMenuItem
        '
        Me.ExportConfigurationToolStripMenuItem.Name = "ExportConfigurationToolStripMenuItem"
        Me.ExportConfigurationToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ExportConfigurationToolStripMenuItem.Text = "Export Configuration"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        'SetWorkingDirectoryToolStripMenuItem
        '
        Me.SetWorkingDirectoryToolStripMenuItem.Name = "SetWorkingDirectoryToolStripMenuItem"
        Me.SetWorkingDirectoryToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.SetWorkingDirectoryToolStripMenuItem.Text = "Set Working Directory"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(186, 6)
        '
        'DriverManagerToolStripMenuItem
        '
        Me.DriverManagerToolStripMenuItem.Name = "DriverManagerToolStripMenuItem"
        Me.DriverManagerToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.DriverManagerToolStripMenuItem.Text = "Driver Manager"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(186, 6)
        '
        'ImportDevicesToolStripMenuItem
        '
        Me.ImportDevicesToolStripMenuItem.Name = "ImportDevicesToolStripMenuItem"
        Me.ImportDevicesToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ImportDevicesToolStripMenuItem.Text = "Import Devices"
        '
        'ExportDevicesToolStripMenuItem
        '
        Me.ExportDevicesToolStripMenuItem.Name = "ExportDevicesToolStripMenuItem"
        Me.ExportDevicesToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ExportDevicesToolStripMenuItem.Text = "Export Devices"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(186, 6)
        '
        'exitToolStripMenuItem
        '
        Me.exitToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.exitToolStripMenuItem.Name = "exitToolStripMenuItem"
        Me.exitToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.exitToolStripMenuItem.Text = "Exit"
        '
        'deviceToolStripMenuItem
        '
        Me.deviceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.connectToolStripMenuItem, Me.firmwareUpgradeToolStripMenuItem, Me.ToolStripSeparator5, Me.WriteConfigurationToolStripMenuItem, Me.ReadConfigurationToolStripMenuItem, Me.ClearConfigurationToolStripMenuItem, Me.ToolStripSeparatorLoadFileToDevice, Me.LoadFileToDeviceToolStripMenuItem})
        Me.deviceToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.deviceToolStripMenuItem.Name = "deviceToolStripMenuItem"
        Me.deviceToolStripMenuItem.Size = New System.Drawing.Size(54, 19)
        Me.deviceToolStripMenuItem.Text = "Device"
        '
        'connectToolStripMenuItem
        '
        Me.connectToolStripMenuItem.Name = "connectToolStripMenuItem"
        Me.connectToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.connectToolStripMenuItem.Text = "Connect"
        '
        'firmwareUpgradeToolStripMenuItem
        '
        Me.firmwareUpgradeToolStripMenuItem.Enabled = False
        Me.firmwareUpgradeToolStripMenuItem.Name = "firmwareUpgradeToolStripMenuItem"
        Me.firmwareUpgradeToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.firmwareUpgradeToolStripMenuItem.Text = "Firmware Upgrade"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(244, 6)
        '
        'WriteConfigurationToolStripMenuItem
        '
        Me.WriteConfigurationToolStripMenuItem.Enabled = False
        Me.WriteConfigurationToolStripMenuItem.Name = "WriteConfigurationToolStripMenuItem"
        Me.WriteConfigurationToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.WriteConfigurationToolStripMenuItem.Text = "Sync Configuration To Device"
        '
        'ReadConfigurationToolStripMenuItem
        '
        Me.ReadConfigurationToolStripMenuItem.Enabled = False
        Me.ReadConfigurationToolStripMenuItem.Name = "ReadConfigurationToolStripMenuItem"
        Me.ReadConfigurationToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.ReadConfigurationToolStripMenuItem.Text = "Read Configuration From Device"
        '
        'ClearConfigurationToolStripMenuItem
        '
        Me.ClearConfigurationToolStripMenuItem.Enabled = False
        Me.ClearConfigurationToolStripMenuItem.Name = "ClearConfigurationToolStripMenuItem"
        Me.ClearConfigurationToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.ClearConfigurationToolStripMenuItem.Text = "Clear Configuration From Device"
        '
        'ToolStripSeparatorLoadFileToDevice
        '
        Me.ToolStripSeparatorLoadFileToDevice.Name = "ToolStripSeparatorLoadFileToDevice"
        Me.ToolStripSeparatorLoadFileToDevice.Size = New System.Drawing.Size(244, 6)
        Me.ToolStripSeparatorLoadFileToDevice.Visible = False
        '
        'LoadFileToDeviceToolStripMenuItem
        '
        Me.LoadFileToDeviceToolStripMenuItem.Enabled = False
        Me.LoadFileToDeviceToolStripMenuItem.Name = "LoadFileToDeviceToolStripMenuItem"
        Me.LoadFileToDeviceToolStripMenuItem.Size = New System.Drawing.Size(247, 22)
        Me.LoadFileToDeviceToolStripMenuItem.Text = "Load File To Device"
        Me.LoadFileToDeviceToolStripMenuItem.Visible = False
        '
        'displayToolStripMenuItem
        '
        Me.displayToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SavePreviewToolStripMenuItem, Me.LoadPreviewToolStripMenuItem, Me.DefaultLayoutToolStripMenuItem, Me.SaveLayoutOnExitToolStripMenuItem, Me.ToolStripSeparator7, Me.ProjectNavigatorToolStripMenuItem, Me.TriggersToolStripMenuItem, Me.ActionListToolStripMenuItem, Me.ActionEditorToolStripMenuItem, Me.FrontPanelToolStripMenuItem, Me.PortManagerToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.WebSettingsToolStripMenuItem})
        Me.displayToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.displayToolStripMenuItem.Name = "displayToolStripMenuItem"
        Me.displayToolStripMenuItem.Size = New System.Drawing.Size(68, 19)
        Me.displayToolStripMenuItem.Text = "Windows"
        '
        'SavePreviewToolStripMenuItem
        '
        Me.SavePreviewToolStripMenuItem.Name = "SavePreviewToolStripMenuItem"
        Me.SavePreviewToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SavePreviewToolStripMenuItem.Text = "Save Layout"
        '
        'LoadPreviewToolStripMenuItem
        '
        Me.LoadPreviewToolStripMenuItem.Name = "LoadPreviewToolStripMenuItem"
        Me.LoadPreviewToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.LoadPreviewToolStripMenuItem.Text = "Load Layout"
        '
        'DefaultLayoutToolStripMenuItem
        '
        Me.DefaultLayoutToolStripMenuItem.Name = "DefaultLayoutToolStripMenuItem"
        Me.DefaultLayoutToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.DefaultLayoutToolStripMenuItem.Text = "Default Layout"
        '
        'SaveLayoutOnExitToolStripMenuItem
        '
        Me.SaveLayoutOnExitToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OffToolStripMenuItem, Me.OnToolStripMenuItem})
        Me.SaveLayoutOnExitToolStripMenuItem.Name = "SaveLayoutOnExitToolStripMenuItem"
        Me.SaveLayoutOnExitToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SaveLayoutOnExitToolStripMenuItem.Text = "Save Layout On Exit"
        '
        'OffToolStripMenuItem
        '
        Me.OffToolStripMenuItem.CheckOnClick = True
        Me.OffToolStripMenuItem.Name = "OffToolStripMenuItem"
        Me.OffToolStripMenuItem.Size = New System.Drawing.Size(91, 22)
        Me.OffToolStripMenuItem.Text = "Off"
        '
        'OnToolStripMenuItem
        '
        Me.OnToolStripMenuItem.CheckOnClick = True
        Me.OnToolStripMenuItem.Name = "OnToolStripMenuItem"
        Me.OnToolStripMenuItem.Size = New System.Drawing.Size(91, 22)
        Me.OnToolStripMenuItem.Text = "On"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(174, 6)
        '
        'ProjectNavigatorToolStripMenuItem
        '
        Me.ProjectNavigatorToolStripMenuItem.Checked = True
        Me.ProjectNavigatorToolStripMenuItem.CheckOnClick = True
        Me.ProjectNavigatorToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ProjectNavigatorToolStripMenuItem.Name = "ProjectNavigatorToolStripMenuItem"
        Me.ProjectNavigatorToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ProjectNavigatorToolStripMenuItem.Text = "Project Navigator"
        '
        'TriggersToolStripMenuItem
        '
        Me.TriggersToolStripMenuItem.Checked = True
        Me.TriggersToolStripMenuItem.CheckOnClick = True
        Me.TriggersToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TriggersToolStripMenuItem.Name = "TriggersToolStripMenuItem"
        Me.TriggersToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.TriggersToolStripMenuItem.Text = "Triggers"
        '
        'ActionListToolStripMenuItem
        '
        Me.ActionListToolStripMenuItem.Checked = True
        Me.ActionListToolStripMenuItem.CheckOnClick = True
        Me.ActionListToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ActionListToolStripMenuItem.Name = "ActionListToolStripMenuItem"
        Me.ActionListToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ActionListToolStripMenuItem.Text = "Action List"
        '
        'ActionEditorToolStripMenuItem
        '
        Me.ActionEditorToolStripMenuItem.Checked = True
        Me.ActionEditorToolStripMenuItem.CheckOnClick = True
        Me.ActionEditorToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ActionEditorToolStripMenuItem.Name = "ActionEditorToolStripMenuItem"
        Me.ActionEditorToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.ActionEditorToolStripMenuItem.Text = "Action Editor"
        '
        'FrontPanelToolStripMenuItem
        '
        Me.FrontPanelToolStripMenuItem.Checked = True
        Me.FrontPanelToolStripMenuItem.CheckOnClick = True
        Me.FrontPanelToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FrontPanelToolStripMenuItem.Name = "FrontPanelToolStripMenuItem"
        Me.FrontPanelToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.FrontPanelToolStripMenuItem.Text = "Device View"
        '
        'PortManagerToolStripMenuItem
        '
        Me.PortManagerToolStripMenuItem.Checked = True
        Me.PortManagerToolStripMenuItem.CheckOnClick = True
        Me.PortManagerToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PortManagerToolStripMenuItem.Name = "PortManagerToolStripMenuItem"
        Me.PortManagerToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.PortManagerToolStripMenuItem.Text = "Port Manager"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Checked = True
        Me.SettingsToolStripMenuItem.CheckOnClick = True
        Me.SettingsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SettingsToolStripMenuItem.Text = "Device Settings"
        '
        'WebSettingsToolStripMenuItem
        '
        Me.WebSettingsToolStripMenuItem.Checked = True
        Me.WebSettingsToolStripMenuItem.CheckOnClick = True
        Me.WebSettingsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WebSettingsToolStripMenuItem.Name = "WebSettingsToolStripMenuItem"
        Me.WebSettingsToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.WebSettingsToolStripMenuItem.Text = "Web Settings"
        '
        'aboutToolStripMenuItem
        '
        Me.aboutToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.aboutToolStripMenuItem.Name = "aboutToolStripMenuItem"
        Me.aboutToolStripMenuItem.Size = New System.Drawing.Size(52, 19)
        Me.aboutToolStripMenuItem.Text = "About"
        '
        'kToolStrip1
        '
        Me.kToolStrip1.AutoSize = False
        Me.kToolStrip1.BackColor = System.Drawing.Color.White
        Me.kToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.kToolStrip1.ForeColor = System.Drawing.Color.White
        Me.kToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KToolStripButtonNew, Me.KToolStripButtonOpen, Me.KToolStripButtonSave, Me.KToolStripButtonDriverManager, Me.ToolStripSeparator6, Me.kToolStripButtonConnect, Me.KToolStripButtonSync})
        Me.kToolStrip1.Location = New System.Drawing.Point(2, 58)
        Me.kToolStrip1.Name = "kToolStrip1"
        Me.kToolStrip1.Padding = New System.Windows.Forms.Padding(0, 8, 1, 8)
        Me.kToolStrip1.Size = New System.Drawing.Size(980, 43)
        Me.kToolStrip1.TabIndex = 25
        Me.kToolStrip1.Text = "kToolStrip1"
        '
        'KToolStripButtonNew
        '
        Me.KToolStripButtonNew.ActualColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.KToolStripButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KToolStripButtonNew.Enabled = False
        Me.KToolStripButtonNew.Image = My.Resources.Resources.new16
        Me.KToolStripButtonNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KToolStripButtonNew.Margin = New System.Windows.Forms.Padding(5, 1, 3, 2)
        Me.KToolStripButtonNew.Name = "KToolStripButtonNew"
        Me.KToolStripButtonNew.SelectedImage = Nothing
        Me.KToolStripButtonNew.Size = New System.Drawing.Size(23, 24)
        Me.KToolStripButtonNew.Text = "KToolStripButton1"
        Me.KToolStripButtonNew.ToolTipText = "New Project"
        '
        'KToolStripButtonOpen
        '
        Me.KToolStripButtonOpen.ActualColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.KToolStripButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KToolStripButtonOpen.Enabled = False
        Me.KToolStripButtonOpen.Image = My.Resources.Resources.open16
        Me.KToolStripButtonOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KToolStripButtonOpen.Margin = New System.Windows.Forms.Padding(5, 1, 3, 2)
        Me.KToolStripButtonOpen.Name = "KToolStripButtonOpen"
        Me.KToolStripButtonOpen.SelectedImage = Nothing
        Me.KToolStripButtonOpen.Size = New System.Drawing.Size(23, 24)
        Me.KToolStripButtonOpen.Text = "KToolStripButton1"
        Me.KToolStripButtonOpen.ToolTipText = "Open Project"
        '
        'KToolStripButtonSave
        '
        Me.KToolStripButtonSave.ActualColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.KToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KToolStripButtonSave.Enabled = False
        Me.KToolStripButtonSave.Image = My.Resources.Resources.save16
        Me.KToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KToolStripButtonSave.Margin = New System.Windows.Forms.Padding(5, 1, 3, 2)
        Me.KToolStripButtonSave.Name = "KToolStripButtonSave"
        Me.KToolStripButtonSave.SelectedImage = Nothing
        Me.KToolStripButtonSave.Size = New System.Drawing.Size(23, 24)
        Me.KToolStripButtonSave.Text = "KToolStripButton1"
        Me.KToolStripButtonSave.ToolTipText = "Save Project"
        '
        'KToolStripButtonDriverManager
        '
        Me.KToolStripButtonDriverManager.ActualColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.KToolStripButtonDriverManager.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.KToolStripButtonDriverManager.Enabled = False
        Me.KToolStripButtonDriverManager.Image = My.Resources.Resources.icon_driverManager
        Me.KToolStripButtonDriverManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KToolStripButtonDriverManager.Margin = New System.Windows.Forms.Padding(5, 1, 3, 2)
        Me.KToolStripButtonDriverManager.Name = "KToolStripButtonDriverManager"
        Me.KToolStripButtonDriverManager.SelectedImage = Nothing
        Me.KToolStripButtonDriverManager.Size = New System.Drawing.Size(23, 24)
        Me.KToolStripButtonDriverManager.Text = "KToolStripButton1"
        Me.KToolStripButtonDriverManager.ToolTipText = "Open Driver Manager"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.ToolStripSeparator6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 27)
        '
        'kToolStripButtonConnect
        '
        Me.kToolStripButtonConnect.ActualColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.kToolStripButtonConnect.AutoSize = False
        Me.kToolStripButtonConnect.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.kToolStripButtonConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.kToolStripButtonConnect.Enabled = False
        Me.kToolStripButtonConnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.kToolStripButtonConnect.Margin = New System.Windows.Forms.Padding(5, 1, 3, 2)
        Me.kToolStripButtonConnect.Name = "kToolStripButtonConnect"
        Me.kToolStripButtonConnect.Padding = New System.Windows.Forms.Padding(22, 0, 0, 0)
        Me.kToolStripButtonConnect.SelectedImage = Nothing
        Me.kToolStripButtonConnect.Size = New System.Drawing.Size(85, 24)
        Me.kToolStripButtonConnect.Text = "Connect"
        '
        'KToolStripButtonSync
        '
        Me.KToolStripButtonSync.ActualColor = System.Drawing.Color.FromArgb(CType(CType(134, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(135, Byte), Integer))
        Me.KToolStripButtonSync.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.KToolStripButtonSync.AutoSize = False
        Me.KToolStripButtonSync.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KToolStripButtonSync.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.KToolStripButtonSync.Enabled = False
        Me.KToolStripButtonSync.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.KToolStripButtonSync.Margin = New System.Windows.Forms.Padding(5, 1, 6, 2)
        Me.KToolStripButtonSync.Name = "KToolStripButtonSync"
        Me.KToolStripButtonSync.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
        Me.KToolStripButtonSync.SelectedImage = Nothing
        Me.KToolStripButtonSync.Size = New System.Drawing.Size(145, 24)
        Me.KToolStripButtonSync.Text = "Sync To Device"
        '
        'lblConnection
        '
        Me.lblConnection.BackColor = System.Drawing.Color.White
        Me.lblConnection.ForeColor = System.Drawing.Color.DimGray
        Me.lblConnection.Location = New System.Drawing.Point(295, 72)
        Me.lblConnection.Name = "lblConnection"
        Me.lblConnection.Size = New System.Drawing.Size(244, 19)
        Me.lblConnection.TabIndex = 27
        Me.lblConnection.Text = "Offline"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(241, 72)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(51, 13)
        Me.lblStatus.TabIndex = 29
        Me.lblStatus.Text = "Status: "
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DockPanel1
        '
        Me.DockPanel1.ActiveAutoHideContent = Nothing
        Me.DockPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.DockPanel1.DockBackColor = System.Drawing.Color.White
        Me.DockPanel1.Location = New System.Drawing.Point(15, 109)
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Size = New System.Drawing.Size(954, 587)
        DockPanelGradient1.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient1.StartColor = System.Drawing.SystemColors.ControlLight
        AutoHideStripSkin1.DockStripGradient = DockPanelGradient1
        TabGradient1.EndColor = System.Drawing.SystemColors.Control
        TabGradient1.StartColor = System.Drawing.SystemColors.Control
        TabGradient1.TextColor = System.Drawing.SystemColors.ControlDarkDark
        AutoHideStripSkin1.TabGradient = TabGradient1
        AutoHideStripSkin1.TextFont = New System.Drawing.Font("Tahoma", 8.25!)
        DockPanelSkin1.AutoHideStripSkin = AutoHideStripSkin1
        TabGradient2.EndColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient2.StartColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient2.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient1.ActiveTabGradient = TabGradient2
        DockPanelGradient2.EndColor = System.Drawing.SystemColors.Control
        DockPanelGradient2.StartColor = System.Drawing.SystemColors.Control
        DockPaneStripGradient1.DockStripGradient = DockPanelGradient2
        TabGradient3.EndColor = System.Drawing.SystemColors.ControlLight
        TabGradient3.StartColor = System.Drawing.SystemColors.ControlLight
        TabGradient3.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient1.InactiveTabGradient = TabGradient3
        DockPaneStripSkin1.DocumentGradient = DockPaneStripGradient1
        DockPaneStripSkin1.TextFont = New System.Drawing.Font("Tahoma", 8.25!)
        TabGradient4.EndColor = System.Drawing.SystemColors.ActiveCaption
        TabGradient4.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient4.StartColor = System.Drawing.SystemColors.GradientActiveCaption
        TabGradient4.TextColor = System.Drawing.SystemColors.ActiveCaptionText
        DockPaneStripToolWindowGradient1.ActiveCaptionGradient = TabGradient4
        TabGradient5.EndColor = System.Drawing.SystemColors.Control
        TabGradient5.StartColor = System.Drawing.SystemColors.Control
        TabGradient5.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripToolWindowGradient1.ActiveTabGradient = TabGradient5
        DockPanelGradient3.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient3.StartColor = System.Drawing.SystemColors.ControlLight
        DockPaneStripToolWindowGradient1.DockStripGradient = DockPanelGradient3
        TabGradient6.EndColor = System.Drawing.SystemColors.InactiveCaption
        TabGradient6.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient6.StartColor = System.Drawing.SystemColors.GradientInactiveCaption
        TabGradient6.TextColor = System.Drawing.SystemColors.InactiveCaptionText
        DockPaneStripToolWindowGradient1.InactiveCaptionGradient = TabGradient6
        TabGradient7.EndColor = System.Drawing.Color.Transparent
        TabGradient7.StartColor = System.Drawing.Color.Transparent
        TabGradient7.TextColor = System.Drawing.SystemColors.ControlDarkDark
        DockPaneStripToolWindowGradient1.InactiveTabGradient = TabGradient7
        DockPaneStripSkin1.ToolWindowGradient = DockPaneStripToolWindowGradient1
        DockPanelSkin1.DockPaneStripSkin = DockPaneStripSkin1
        Me.DockPanel1.Theme = New DockTheme.PlainTheme()
        Me.DockPanel1.TabIndex = 30
        '
        'AutoSaveTimer
        '
        Me.AutoSaveTimer.Interval = 30000
        '
        'progressBar1
        '
        Me.progressBar1.BackColor = System.Drawing.Color.White
        Me.progressBar1.ForeColor = System.Drawing.Color.DimGray
        Me.progressBar1.Location = New System.Drawing.Point(556, 68)
        Me.progressBar1.Maximum = 10
        Me.progressBar1.Name = "progressBar1"
        Me.progressBar1.Size = New System.Drawing.Size(329, 23)
        Me.progressBar1.Step = 1
        Me.progressBar1.TabIndex = 33
        Me.progressBar1.Visible = False
        '
        'KUpdateCtl
        '
        Me.KUpdateCtl.BackColor = System.Drawing.Color.White
        Me.KUpdateCtl.ConnectedModelName = ""
        Me.KUpdateCtl.IsResetNoWait = False
        Me.KUpdateCtl.KnetID = CType(1, Byte)
        Me.KUpdateCtl.KnetIDEnabled = False
        Me.KUpdateCtl.Location = New System.Drawing.Point(568, 58)
        Me.KUpdateCtl.Name = "KUpdateCtl"
        Me.KUpdateCtl.Size = New System.Drawing.Size(330, 40)
        Me.KUpdateCtl.TabIndex = 32
        '
        'pnlWaitReset
        '
        Me.pnlWaitReset.Controls.Add(Me.pbWaitGif)
        Me.pnlWaitReset.Controls.Add(Me.lblWaitReset)
        Me.pnlWaitReset.Location = New System.Drawing.Point(431, 63)
        Me.pnlWaitReset.Name = "pnlWaitReset"
        Me.pnlWaitReset.Size = New System.Drawing.Size(121, 29)
        Me.pnlWaitReset.TabIndex = 35
        Me.pnlWaitReset.Visible = False
        '
        'pbWaitGif
        '
        Me.pbWaitGif.Image = CType(resources.GetObject("pbWaitGif.Image"), System.Drawing.Image)
        Me.pbWaitGif.Location = New System.Drawing.Point(90, 0)
        Me.pbWaitGif.Name = "pbWaitGif"
        Me.pbWaitGif.Size = New System.Drawing.Size(28, 28)
        Me.pbWaitGif.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbWaitGif.TabIndex = 124
        Me.pbWaitGif.TabStop = False
        '
        'lblWaitReset
        '
        Me.lblWaitReset.AutoSize = True
        Me.lblWaitReset.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblWaitReset.Location = New System.Drawing.Point(3, 9)
        Me.lblWaitReset.Name = "lblWaitReset"
        Me.lblWaitReset.Size = New System.Drawing.Size(79, 16)
        Me.lblWaitReset.TabIndex = 0
        Me.lblWaitReset.Text = "Resetting..."
        '
        'pnlPreparing
        '
        Me.pnlPreparing.Controls.Add(Me.PictureBox1)
        Me.pnlPreparing.Controls.Add(Me.Label1)
        Me.pnlPreparing.Location = New System.Drawing.Point(586, 65)
        Me.pnlPreparing.Name = "pnlPreparing"
        Me.pnlPreparing.Size = New System.Drawing.Size(144, 29)
        Me.pnlPreparing.TabIndex = 39
        Me.pnlPreparing.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(100, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 124
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Preparing..."
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(985, 722)
        Me.Controls.Add(Me.pnlPreparing)
        Me.Controls.Add(Me.pnlWaitReset)
        Me.Controls.Add(Me.progressBar1)
        Me.Controls.Add(Me.DockPanel1)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblConnection)
        Me.Controls.Add(Me.kToolStrip1)
        Me.Controls.Add(Me.KUpdateCtl)
        Me.Controls.Add(Me.kMenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "MainForm"
        Me.Text = "Telvilor K-Config"
        Me.Controls.SetChildIndex(Me.kMenuStrip1, 0)
        Me.Controls.SetChildIndex(Me.KUpdateCtl, 0)
        Me.Controls.SetChildIndex(Me.kToolStrip1, 0)
        Me.Controls.SetChildIndex(Me.lblConnection, 0)
        Me.Controls.SetChildIndex(Me.lblStatus, 0)
        Me.Controls.SetChildIndex(Me.DockPanel1, 0)
        Me.Controls.SetChildIndex(Me.progressBar1, 0)
        Me.Controls.SetChildIndex(Me.pnlWaitReset, 0)
        Me.Controls.SetChildIndex(Me.pnlPreparing, 0)
        Me.kMenuStrip1.ResumeLayout(False)
        Me.kMenuStrip1.PerformLayout()
        Me.kToolStrip1.ResumeLayout(False)
        Me.kToolStrip1.PerformLayout()
        Me.pnlWaitReset.ResumeLayout(False)
        Me.pnlWaitReset.PerformLayout()
        CType(Me.pbWaitGif, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPreparing.ResumeLayout(False)
        Me.pnlPreparing.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
