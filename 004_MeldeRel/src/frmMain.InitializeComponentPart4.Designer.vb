Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))

        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(792, 344)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 1
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(0, 0)
        Me.TableLayoutPanel28.TabIndex = 47
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.AutoSize = True
        Me.TableLayoutPanel25.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel25.ColumnCount = 1
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(566, 103)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.RowCount = 3
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(0, 0)
        Me.TableLayoutPanel25.TabIndex = 4
        '
        'ContextMenuStripTriggers
        '
        Me.ContextMenuStripTriggers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemClearTrigger, Me.ToolStripMenuItemDeleteTrigger})
        Me.ContextMenuStripTriggers.Name = "ContextMenuClear"
        Me.ContextMenuStripTriggers.ShowImageMargin = False
        Me.ContextMenuStripTriggers.Size = New System.Drawing.Size(118, 48)
        '
        'ToolStripMenuItemClearTrigger
        '
        Me.ToolStripMenuItemClearTrigger.Name = "ToolStripMenuItemClearTrigger"
        Me.ToolStripMenuItemClearTrigger.Size = New System.Drawing.Size(117, 22)
        Me.ToolStripMenuItemClearTrigger.Text = "Clear Actions"
        '
        'ToolStripMenuItemDeleteTrigger
        '
        Me.ToolStripMenuItemDeleteTrigger.Name = "ToolStripMenuItemDeleteTrigger"
        Me.ToolStripMenuItemDeleteTrigger.Size = New System.Drawing.Size(117, 22)
        Me.ToolStripMenuItemDeleteTrigger.Text = "Delete Trigger"
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.GroupBox1.Controls.Add(Me.lblToggleStates)
        Me.GroupBox1.Controls.Add(Me.nudToggleStates)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel26)
        Me.GroupBox1.Controls.Add(Me.tbTrigger)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.lstActionsList)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Size = New System.Drawing.Size(337, 278)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Action List"
        '
        'lblToggleStates
        '
        Me.lblToggleStates.AutoSize = True
        Me.lblToggleStates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblToggleStates.Location = New System.Drawing.Point(161, 68)
        Me.lblToggleStates.Name = "lblToggleStates"
        Me.lblToggleStates.Size = New System.Drawing.Size(79, 13)
        Me.lblToggleStates.TabIndex = 9
        Me.lblToggleStates.Text = "Toggle Num:"
        Me.lblToggleStates.Visible = False
        '
        'nudToggleStates
        '
        Me.nudToggleStates.BackColor = System.Drawing.SystemColors.Window
        Me.nudToggleStates.Location = New System.Drawing.Point(247, 64)
        Me.nudToggleStates.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudToggleStates.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudToggleStates.Name = "nudToggleStates"
        Me.nudToggleStates.Size = New System.Drawing.Size(41, 20)
        Me.nudToggleStates.TabIndex = 10
        Me.nudToggleStates.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudToggleStates.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudToggleStates.Visible = False
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.ColumnCount = 5
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.btnDeleteAction, 0, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.btnDuplicateAction, 1, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.btnUpAction, 2, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.btnDownAction, 3, 0)
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(8, 60)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(147, 28)
        Me.TableLayoutPanel26.TabIndex = 8
        '
        'tbTrigger
        '
        Me.tbTrigger.BackColor = System.Drawing.Color.Gainsboro
        Me.tbTrigger.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbTrigger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.tbTrigger.Location = New System.Drawing.Point(104, 19)
        Me.tbTrigger.Multiline = True
        Me.tbTrigger.Name = "tbTrigger"
        Me.tbTrigger.ReadOnly = True
        Me.tbTrigger.Size = New System.Drawing.Size(213, 38)
        Me.tbTrigger.TabIndex = 7
        Me.tbTrigger.Text = "A Text"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(91, 13)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Active Trigger:"
        '
        'lstActionsList
        '
        Me.lstActionsList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstActionsList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lstActionsList.FormattingEnabled = True
        Me.lstActionsList.HorizontalScrollbar = True
        Me.lstActionsList.Location = New System.Drawing.Point(8, 94)
        Me.lstActionsList.Name = "lstActionsList"
        Me.lstActionsList.Size = New System.Drawing.Size(280, 171)
        Me.lstActionsList.TabIndex = 2
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(6, 19)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(0, 0)
        Me.TableLayoutPanel4.TabIndex = 34
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel4)
        Me.GroupBox2.Location = New System.Drawing.Point(1210, 184)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(86, 81)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Macros"
        Me.GroupBox2.Visible = False
        '
        'ilSmallIcons
        '
        Me.ilSmallIcons.ImageStream = CType(resources.GetObject("ilSmallIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilSmallIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.ilSmallIcons.Images.SetKeyName(0, "action_add_1")
        Me.ilSmallIcons.Images.SetKeyName(1, "action_add_0")
        Me.ilSmallIcons.Images.SetKeyName(2, "action_check_1")
        Me.ilSmallIcons.Images.SetKeyName(3, "action_check_0")
        Me.ilSmallIcons.Images.SetKeyName(4, "action_delete_1")
        Me.ilSmallIcons.Images.SetKeyName(5, "action_delete_0")
        Me.ilSmallIcons.Images.SetKeyName(6, "action_remove_1")
        Me.ilSmallIcons.Images.SetKeyName(7, "action_remove_0")
        Me.ilSmallIcons.Images.SetKeyName(8, "arrow_back_1")
        Me.ilSmallIcons.Images.SetKeyName(9, "arrow_back_0")
        Me.ilSmallIcons.Images.SetKeyName(10, "arrow_down_1")
        Me.ilSmallIcons.Images.SetKeyName(11, "arrow_down_0")
        Me.ilSmallIcons.Images.SetKeyName(12, "arrow_next_1")
        Me.ilSmallIcons.Images.SetKeyName(13, "arrow_next_0")
        Me.ilSmallIcons.Images.SetKeyName(14, "arrow_top_1")
        Me.ilSmallIcons.Images.SetKeyName(15, "arrow_top_0")
        Me.ilSmallIcons.Images.SetKeyName(16, "maximize_1")
        Me.ilSmallIcons.Images.SetKeyName(17, "maximize_0")
        Me.ilSmallIcons.Images.SetKeyName(18, "minimize_1")
        Me.ilSmallIcons.Images.SetKeyName(19, "minimize_0")
        Me.ilSmallIcons.Images.SetKeyName(20, "user.png")
        '
        'ContextMenuStripTreeItem
        '
        Me.ContextMenuStripTreeItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNodeToolStripMenuItem, Me.DeleteNodeToolStripMenuItem, Me.AddDescriptionToolStripMenuItem, Me.SetKnetIDToolStripMenuItem, Me.EditDeviceViewToolStripMenuItem, Me.SetSameAsToolStripMenuItem})
        Me.ContextMenuStripTreeItem.Name = "ContextMenuStrip1"
        Me.ContextMenuStripTreeItem.Size = New System.Drawing.Size(153, 136)
        '
        'AddNodeToolStripMenuItem
        '
        Me.AddNodeToolStripMenuItem.Name = "AddNodeToolStripMenuItem"
        Me.AddNodeToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AddNodeToolStripMenuItem.Text = "Add Node"
        '
        'DeleteNodeToolStripMenuItem
        '
        Me.DeleteNodeToolStripMenuItem.Name = "DeleteNodeToolStripMenuItem"
        Me.DeleteNodeToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteNodeToolStripMenuItem.Text = "Delete Node"
        '
        'AddDescriptionToolStripMenuItem
        '
        Me.AddDescriptionToolStripMenuItem.Name = "AddDescriptionToolStripMenuItem"
        Me.AddDescriptionToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AddDescriptionToolStripMenuItem.Text = "Add Description"
        '
        'SetKnetIDToolStripMenuItem
        '
        Me.SetKnetIDToolStripMenuItem.Name = "SetKnetIDToolStripMenuItem"
        Me.SetKnetIDToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SetKnetIDToolStripMenuItem.Text = "Set K-NET™ ID"
        '
        'EditDeviceViewToolStripMenuItem
        '
        Me.EditDeviceViewToolStripMenuItem.Name = "EditDeviceViewToolStripMenuItem"
        Me.EditDeviceViewToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.EditDeviceViewToolStripMenuItem.Text = "Edit Device View"
        Me.EditDeviceViewToolStripMenuItem.Visible = False
        '
        'SetSameAsToolStripMenuItem
        '
        Me.SetSameAsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Device1ToolStripMenuItem, Me.Device2ToolStripMenuItem, Me.Device3ToolStripMenuItem})
        Me.SetSameAsToolStripMenuItem.Name = "SetSameAsToolStripMenuItem"
        Me.SetSameAsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SetSameAsToolStripMenuItem.Text = "Set Same As"
        '
        'Device1ToolStripMenuItem
        '
        Me.Device1ToolStripMenuItem.CheckOnClick = True
        Me.Device1ToolStripMenuItem.Name = "Device1ToolStripMenuItem"
        Me.Device1ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.Device1ToolStripMenuItem.Text = "Device1"
        '
        'Device2ToolStripMenuItem
        '
        Me.Device2ToolStripMenuItem.CheckOnClick = True
        Me.Device2ToolStripMenuItem.Name = "Device2ToolStripMenuItem"
        Me.Device2ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.Device2ToolStripMenuItem.Text = "Device2"
        '
        'Device3ToolStripMenuItem
        '
        Me.Device3ToolStripMenuItem.CheckOnClick = True
        Me.Device3ToolStripMenuItem.Name = "Device3ToolStripMenuItem"
        Me.Device3ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.Device3ToolStripMenuItem.Text = "Device3"
        '
        'ContextMenuStripButton
        '
        Me.ContextMenuStripButton.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ContextMenuStripButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPress, Me.ToolStripMenuItemHold, Me.ToolStripMenuItemRelease, Me.Toggle2ToolStripMenuItem, Me.Toggle3ToolStripMenuItem, Me.Toggle4ToolStripMenuItem})
        Me.ContextMenuStripButton.Name = "ContextMenuStrip1"
        Me.ContextMenuStripButton.ShowImageMargin = False
        Me.ContextMenuStripButton.Size = New System.Drawing.Size(140, 136)
        '
        'ToolStripMenuItemPress
        '
        Me.ToolStripMenuItemPress.Name = "ToolStripMenuItemPress"
        Me.ToolStripMenuItemPress.Size = New System.Drawing.Size(139, 22)
        Me.ToolStripMenuItemPress.Text = "Press"
        '
        'ToolStripMenuItemHold
        '
        Me.ToolStripMenuItemHold.Name = "ToolStripMenuItemHold"
        Me.ToolStripMenuItemHold.Size = New System.Drawing.Size(139, 22)
        Me.ToolStripMenuItemHold.Text = "Hold"
        '
        'ToolStripMenuItemRelease
        '
        Me.ToolStripMenuItemRelease.Name = "ToolStripMenuItemRelease"
        Me.ToolStripMenuItemRelease.Size = New System.Drawing.Size(139, 22)
        Me.ToolStripMenuItemRelease.Text = "Release (Toggle 1)"
        '
        'Toggle2ToolStripMenuItem
        '
        Me.Toggle2ToolStripMenuItem.Name = "Toggle2ToolStripMenuItem"
        Me.Toggle2ToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.Toggle2ToolStripMenuItem.Text = "Toggle 2"
        '
        'Toggle3ToolStripMenuItem
        '
        Me.Toggle3ToolStripMenuItem.Name = "Toggle3ToolStripMenuItem"
        Me.Toggle3ToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.Toggle3ToolStripMenuItem.Text = "Toggle 3"
        '
        'Toggle4ToolStripMenuItem
        '
        Me.Toggle4ToolStripMenuItem.Name = "Toggle4ToolStripMenuItem"
        Me.Toggle4ToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.Toggle4ToolStripMenuItem.Text = "Toggle 4"
        '
        'ContextMenuStripTreePlace
        '
        Me.ContextMenuStripTreePlace.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RenameToolStripMenuItem, Me.AddNodeToolStripMenuItem1})
        Me.ContextMenuStripTreePlace.Name = "ContextMenuStrip1"
        Me.ContextMenuStripTreePlace.Size = New System.Drawing.Size(122, 48)
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(121, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'AddNodeToolStripMenuItem1
        '
        Me.AddNodeToolStripMenuItem1.Name = "AddNodeToolStripMenuItem1"
        Me.AddNodeToolStripMenuItem1.Size = New System.Drawing.Size(121, 22)
        Me.AddNodeToolStripMenuItem1.Text = "Add Node"
        '
        'ContextMenuStripTreeDevice
        '
        Me.ContextMenuStripTreeDevice.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RenameDeviceToolStripMenuItem, Me.DeleteNodeToolStripMenuItem3})
        Me.ContextMenuStripTreeDevice.Name = "ContextMenuStrip1"
        Me.ContextMenuStripTreeDevice.Size = New System.Drawing.Size(134, 48)
        '
        'RenameDeviceToolStripMenuItem
        '
        Me.RenameDeviceToolStripMenuItem.Name = "RenameDeviceToolStripMenuItem"
        Me.RenameDeviceToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.RenameDeviceToolStripMenuItem.Text = "Rename"
        '
        'DeleteNodeToolStripMenuItem3
        '
        Me.DeleteNodeToolStripMenuItem3.Name = "DeleteNodeToolStripMenuItem3"
        Me.DeleteNodeToolStripMenuItem3.Size = New System.Drawing.Size(133, 22)
        Me.DeleteNodeToolStripMenuItem3.Text = "Delete Node"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 422)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.SplitContainer3.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.PanelActionCreator)
        Me.SplitContainer3.Size = New System.Drawing.Size(1010, 280)
        Me.SplitContainer3.SplitterDistance = 339
        Me.SplitContainer3.TabIndex = 33
        '
        'PanelActionCreator
        '
        Me.PanelActionCreator.AutoSize = True
        Me.PanelActionCreator.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelActionCreator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelActionCreator.Controls.Add(Me.BtnClearAction)
        Me.PanelActionCreator.Controls.Add(Me.AddContinue)
        Me.PanelActionCreator.Controls.Add(Me.GroupBox5)
        Me.PanelActionCreator.Controls.Add(Me.Label3)
        Me.PanelActionCreator.Controls.Add(Me.nudWaitDuration)
        Me.PanelActionCreator.Controls.Add(Me.GroupBox4)
        Me.PanelActionCreator.Controls.Add(Me.pnlAction)
        Me.PanelActionCreator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelActionCreator.Location = New System.Drawing.Point(0, 0)
        Me.PanelActionCreator.Name = "PanelActionCreator"
        Me.PanelActionCreator.Size = New System.Drawing.Size(665, 278)
        Me.PanelActionCreator.TabIndex = 1
        '
        'BtnClearAction
        '
        Me.BtnClearAction.Location = New System.Drawing.Point(511, 216)
        Me.BtnClearAction.Name = "BtnClearAction"
        Me.BtnClearAction.Size = New System.Drawing.Size(47, 42)
        Me.BtnClearAction.TabIndex = 36
        Me.BtnClearAction.Text = "Clear"
        '
        'AddContinue
        '
        Me.AddContinue.Enabled = False
        Me.AddContinue.Location = New System.Drawing.Point(564, 216)
        Me.AddContinue.Name = "AddContinue"
        Me.AddContinue.Size = New System.Drawing.Size(61, 42)
        Me.AddContinue.TabIndex = 35
        Me.AddContinue.Text = "Add to List"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtActionDescription)
        Me.GroupBox5.Location = New System.Drawing.Point(242, 216)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(256, 47)
        Me.GroupBox5.TabIndex = 32
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Description "
        '
        'txtActionDescription
        '
        Me.txtActionDescription.Enabled = False
        Me.txtActionDescription.Location = New System.Drawing.Point(9, 20)
        Me.txtActionDescription.Name = "txtActionDescription"
        Me.txtActionDescription.Size = New System.Drawing.Size(238, 20)
        Me.txtActionDescription.TabIndex = 28
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(163, 216)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Delay in Sec."
        '
        'nudWaitDuration
        '
        Me.nudWaitDuration.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.nudWaitDuration.Location = New System.Drawing.Point(166, 236)
        Me.nudWaitDuration.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudWaitDuration.Name = "nudWaitDuration"
        Me.nudWaitDuration.Size = New System.Drawing.Size(67, 20)
        Me.nudWaitDuration.TabIndex = 30
        Me.nudWaitDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstActionType)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(147, 263)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Action Type"
        '
        'lstActionType
        '
        Me.lstActionType.FormattingEnabled = True
        Me.lstActionType.Location = New System.Drawing.Point(6, 19)
        Me.lstActionType.Name = "lstActionType"
        Me.lstActionType.Size = New System.Drawing.Size(135, 238)
        Me.lstActionType.TabIndex = 2
        '
        'pnlAction
        '
        Me.pnlAction.AutoSize = True
        Me.pnlAction.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlAction.Controls.Add(Me.tabsAction)
        Me.pnlAction.Location = New System.Drawing.Point(169, 7)
        Me.pnlAction.Name = "pnlAction"
        Me.pnlAction.Size = New System.Drawing.Size(466, 186)
        Me.pnlAction.TabIndex = 2
        '
        'tabsAction
        '
        Me.tabsAction.Controls.Add(Me.tabActionSendSerial)
        Me.tabsAction.Controls.Add(Me.tabActionRelay)
        Me.tabsAction.Controls.Add(Me.tabActionButtonLight)
        Me.tabsAction.Controls.Add(Me.tabActionButtonState)
        Me.tabsAction.Controls.Add(Me.tabActionGroupLabel)
        Me.tabsAction.Controls.Add(Me.SwitcherTabPage)
        Me.tabsAction.Controls.Add(Me.tabPowerAmp)
        Me.tabsAction.Controls.Add(Me.TabPagePanelLock)
        Me.tabsAction.Controls.Add(Me.TabPageTimers)
        Me.tabsAction.Controls.Add(Me.TabPageLeds)
        Me.tabsAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabsAction.Location = New System.Drawing.Point(-3, 3)
        Me.tabsAction.Name = "tabsAction"
        Me.tabsAction.SelectedIndex = 0
        Me.tabsAction.Size = New System.Drawing.Size(466, 180)
        Me.tabsAction.TabIndex = 38
        Me.tabsAction.TabStop = False
        '
        'tabActionSendSerial
        '
        Me.tabActionSendSerial.Controls.Add(Me.gbTable)
        Me.tabActionSendSerial.Controls.Add(Me.TableLayoutPanel1)
        Me.tabActionSendSerial.Controls.Add(Me.cmbSerialPort)
        Me.tabActionSendSerial.Controls.Add(Me.Label2)
        Me.tabActionSendSerial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabActionSendSerial.Location = New System.Drawing.Point(4, 22)
        Me.tabActionSendSerial.Name = "tabActionSendSerial"
        Me.tabActionSendSerial.Padding = New System.Windows.Forms.Padding(3)
        Me.tabActionSendSerial.Size = New System.Drawing.Size(458, 154)
        Me.tabActionSendSerial.TabIndex = 0
        Me.tabActionSendSerial.Text = "Port Command"
        Me.tabActionSendSerial.UseVisualStyleBackColor = True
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
        Me.gbTable.Location = New System.Drawing.Point(243, 7)
        Me.gbTable.Name = "gbTable"
        Me.gbTable.Size = New System.Drawing.Size(209, 141)
        Me.gbTable.TabIndex = 29
        Me.gbTable.TabStop = False
        Me.gbTable.Text = "Table"
        Me.gbTable.Visible = False
        '
        'cmbLedsTableDevice
        '
        Me.cmbLedsTableDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLedsTableDevice.FormattingEnabled = True
        Me.cmbLedsTableDevice.Location = New System.Drawing.Point(11, 105)
        Me.cmbLedsTableDevice.Name = "cmbLedsTableDevice"
        Me.cmbLedsTableDevice.Size = New System.Drawing.Size(192, 21)
        Me.cmbLedsTableDevice.TabIndex = 34
        '
        'lblLeds
        '
        Me.lblLeds.AutoSize = True
        Me.lblLeds.Location = New System.Drawing.Point(8, 85)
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
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlActionSendSerialDriver, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 50)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(452, 101)
        Me.TableLayoutPanel1.TabIndex = 29
        '
        'pnlActionSendSerialDriver
        '
        Me.pnlActionSendSerialDriver.Controls.Add(Me.btnSerialDefaultDriver)
        Me.pnlActionSendSerialDriver.Controls.Add(Me.lblSerialDriver)
        Me.pnlActionSendSerialDriver.Controls.Add(Me.Label33)
        Me.pnlActionSendSerialDriver.Controls.Add(Me.cmbSerialDriversCommand)
        Me.pnlActionSendSerialDriver.Controls.Add(Me.Label1)
        Me.pnlActionSendSerialDriver.Location = New System.Drawing.Point(0, 0)
        Me.pnlActionSendSerialDriver.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlActionSendSerialDriver.Name = "pnlActionSendSerialDriver"
        Me.pnlActionSendSerialDriver.Size = New System.Drawing.Size(452, 101)
        Me.pnlActionSendSerialDriver.TabIndex = 0
        '
        'btnSerialDefaultDriver
        '
        Me.btnSerialDefaultDriver.Enabled = False
        Me.btnSerialDefaultDriver.Location = New System.Drawing.Point(235, 18)
        Me.btnSerialDefaultDriver.Name = "btnSerialDefaultDriver"
        Me.btnSerialDefaultDriver.Size = New System.Drawing.Size(53, 21)
        Me.btnSerialDefaultDriver.TabIndex = 26
        Me.btnSerialDefaultDriver.Text = "Reset"
        Me.btnSerialDefaultDriver.UseVisualStyleBackColor = True
        Me.btnSerialDefaultDriver.Visible = False
        '
        'lblSerialDriver
        '
        Me.lblSerialDriver.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSerialDriver.Location = New System.Drawing.Point(3, 19)
        Me.lblSerialDriver.Name = "lblSerialDriver"
        Me.lblSerialDriver.Size = New System.Drawing.Size(226, 20)
        Me.lblSerialDriver.TabIndex = 25
        Me.lblSerialDriver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(0, 3)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.TabIndex = 23
        Me.Label33.Text = "Driver"
        '
        'cmbSerialDriversCommand
        '
        Me.cmbSerialDriversCommand.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSerialDriversCommand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerialDriversCommand.FormattingEnabled = True
        Me.cmbSerialDriversCommand.Location = New System.Drawing.Point(3, 62)
        Me.cmbSerialDriversCommand.Name = "cmbSerialDriversCommand"
        Me.cmbSerialDriversCommand.Size = New System.Drawing.Size(228, 21)
        Me.cmbSerialDriversCommand.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Command"
        '
        'cmbSerialPort
        '
        Me.cmbSerialPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSerialPort.FormattingEnabled = True
        Me.cmbSerialPort.Location = New System.Drawing.Point(6, 23)
        Me.cmbSerialPort.MaxDropDownItems = 20
        Me.cmbSerialPort.Name = "cmbSerialPort"
        Me.cmbSerialPort.Size = New System.Drawing.Size(228, 21)
        Me.cmbSerialPort.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Port"
        '
        'tabActionRelay
        '
        Me.tabActionRelay.Controls.Add(Me.pnlRelayPulseDuration)
        Me.tabActionRelay.Controls.Add(Me.cmbRelayCommand)
        Me.tabActionRelay.Controls.Add(Me.cmbRelayPort)
        Me.tabActionRelay.Controls.Add(Me.Label5)
        Me.tabActionRelay.Controls.Add(Me.Label42)
        Me.tabActionRelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabActionRelay.Location = New System.Drawing.Point(4, 22)
        Me.tabActionRelay.Name = "tabActionRelay"
        Me.tabActionRelay.Size = New System.Drawing.Size(458, 154)
        Me.tabActionRelay.TabIndex = 2
        Me.tabActionRelay.Text = "Port Switch"
        Me.tabActionRelay.UseVisualStyleBackColor = True
        '
        'pnlRelayPulseDuration
        '
        Me.pnlRelayPulseDuration.Controls.Add(Me.nudRelayPulseDuration)
        Me.pnlRelayPulseDuration.Controls.Add(Me.Label43)
        Me.pnlRelayPulseDuration.Location = New System.Drawing.Point(127, 70)
        Me.pnlRelayPulseDuration.Name = "pnlRelayPulseDuration"
        Me.pnlRelayPulseDuration.Size = New System.Drawing.Size(143, 46)
        Me.pnlRelayPulseDuration.TabIndex = 31
        Me.pnlRelayPulseDuration.Visible = False
        '
        'nudRelayPulseDuration
        '
        Me.nudRelayPulseDuration.DecimalPlaces = 1
        Me.nudRelayPulseDuration.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRelayPulseDuration.Location = New System.Drawing.Point(7, 16)
        Me.nudRelayPulseDuration.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudRelayPulseDuration.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRelayPulseDuration.Name = "nudRelayPulseDuration"
        Me.nudRelayPulseDuration.Size = New System.Drawing.Size(100, 20)
        Me.nudRelayPulseDuration.TabIndex = 0
        Me.nudRelayPulseDuration.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudRelayPulseDuration.Value = New Decimal(New Integer() {50, 0, 0, 131072})
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(125, 13)
        Me.Label43.TabIndex = 29
        Me.Label43.Text = "Pulse Duration (seconds)"
        Me.Label43.Visible = False
        '
        'cmbRelayCommand
        '
        Me.cmbRelayCommand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelayCommand.FormattingEnabled = True
        Me.cmbRelayCommand.Location = New System.Drawing.Point(6, 87)
        Me.cmbRelayCommand.Name = "cmbRelayCommand"
        Me.cmbRelayCommand.Size = New System.Drawing.Size(100, 21)
        Me.cmbRelayCommand.TabIndex = 27
        '
        'cmbRelayPort
        '
        Me.cmbRelayPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRelayPort.FormattingEnabled = True
        Me.cmbRelayPort.Location = New System.Drawing.Point(6, 23)
        Me.cmbRelayPort.MaxDropDownItems = 20
        Me.cmbRelayPort.Name = "cmbRelayPort"
        Me.cmbRelayPort.Size = New System.Drawing.Size(200, 21)
        Me.cmbRelayPort.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 13)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Port"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(3, 71)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(37, 13)
        Me.Label42.TabIndex = 29
        Me.Label42.Text = "Action"
        '
        'tabActionButtonLight
        '
        Me.tabActionButtonLight.Controls.Add(Me.cmbBtnLightColor)
        Me.tabActionButtonLight.Controls.Add(Me.lblSetColor)
        Me.tabActionButtonLight.Controls.Add(Me.btnButtonLightFullColor)
        Me.tabActionButtonLight.Controls.Add(Me.tblButtonLightActionProperties)
        Me.tabActionButtonLight.Controls.Add(Me.cmbButtonLightAction)
        Me.tabActionButtonLight.Controls.Add(Me.cmbButtonLightTarget)
        Me.tabActionButtonLight.Controls.Add(Me.Label49)
        Me.tabActionButtonLight.Controls.Add(Me.Label50)
        Me.tabActionButtonLight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.tabActionButtonLight.Location = New System.Drawing.Point(4, 22)
        Me.tabActionButtonLight.Name = "tabActionButtonLight"
        Me.tabActionButtonLight.Size = New System.Drawing.Size(458, 154)
        Me.tabActionButtonLight.TabIndex = 4
        Me.tabActionButtonLight.Text = "Button Color"
        Me.tabActionButtonLight.UseVisualStyleBackColor = True
        '
        'cmbBtnLightColor
        '
        Me.cmbBtnLightColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBtnLightColor.FormattingEnabled = True
        Me.cmbBtnLightColor.Location = New System.Drawing.Point(7, 124)
        Me.cmbBtnLightColor.Name = "cmbBtnLightColor"
        Me.cmbBtnLightColor.Size = New System.Drawing.Size(138, 21)
        Me.cmbBtnLightColor.TabIndex = 40
        '
        'lblSetColor
        '
        Me.lblSetColor.AutoSize = True
        Me.lblSetColor.Location = New System.Drawing.Point(4, 103)
        Me.lblSetColor.Name = "lblSetColor"
        Me.lblSetColor.Size = New System.Drawing.Size(50, 13)
        Me.lblSetColor.TabIndex = 39
        Me.lblSetColor.Text = "Set Color"
        '
        'btnButtonLightFullColor
        '
        Me.btnButtonLightFullColor.BackColor = System.Drawing.Color.RosyBrown
        Me.btnButtonLightFullColor.Location = New System.Drawing.Point(69, 95)
        Me.btnButtonLightFullColor.Name = "btnButtonLightFullColor"
        Me.btnButtonLightFullColor.Size = New System.Drawing.Size(50, 50)
        Me.btnButtonLightFullColor.TabIndex = 32
        Me.btnButtonLightFullColor.UseVisualStyleBackColor = False
        '
        'tblButtonLightActionProperties
        '
        Me.tblButtonLightActionProperties.AutoSize = True
        Me.tblButtonLightActionProperties.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tblButtonLightActionProperties.ColumnCount = 2
        Me.tblButtonLightActionProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblButtonLightActionProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.tblButtonLightActionProperties.Location = New System.Drawing.Point(-1, 58)
        Me.tblButtonLightActionProperties.Name = "tblButtonLightActionProperties"
        Me.tblButtonLightActionProperties.RowCount = 1
        Me.tblButtonLightActionProperties.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tblButtonLightActionProperties.Size = New System.Drawing.Size(0, 0)
        Me.tblButtonLightActionProperties.TabIndex = 36
        Me.tblButtonLightActionProperties.Visible = False
        '
        'cmbButtonLightAction
        '
        Me.cmbButtonLightAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbButtonLightAction.FormattingEnabled = True
        Me.cmbButtonLightAction.Location = New System.Drawing.Point(7, 68)
        Me.cmbButtonLightAction.Name = "cmbButtonLightAction"
        Me.cmbButtonLightAction.Size = New System.Drawing.Size(138, 21)
        Me.cmbButtonLightAction.TabIndex = 31
        '
        'cmbButtonLightTarget
        '
        Me.cmbButtonLightTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbButtonLightTarget.FormattingEnabled = True
        Me.cmbButtonLightTarget.Location = New System.Drawing.Point(6, 23)
        Me.cmbButtonLightTarget.MaxDropDownItems = 20
        Me.cmbButtonLightTarget.Name = "cmbButtonLightTarget"
        Me.cmbButtonLightTarget.Size = New System.Drawing.Size(191, 21)
        Me.cmbButtonLightTarget.TabIndex = 32
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(3, 7)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(38, 13)
        Me.Label49.TabIndex = 34
        Me.Label49.Text = "Button"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(4, 52)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(37, 13)
        Me.Label50.TabIndex = 33
        Me.Label50.Text = "Action"
        '
        'tabActionButtonState
        '
        Me.tabActionButtonState.Controls.Add(Me.cmbButtonStateTarget)
        Me.tabActionButtonState.Controls.Add(Me.Label9)
        Me.tabActionButtonState.Controls.Add(Me.Label10)
        Me.tabActionButtonState.Controls.Add(Me.cmbButtonState)
        Me.tabActionButtonState.Location = New System.Drawing.Point(4, 22)
        Me.tabActionButtonState.Name = "tabActionButtonState"
        Me.tabActionButtonState.Padding = New System.Windows.Forms.Padding(3)
        Me.tabActionButtonState.Size = New System.Drawing.Size(458, 154)
        Me.tabActionButtonState.TabIndex = 7
        Me.tabActionButtonState.Text = "Button State"
        Me.tabActionButtonState.UseVisualStyleBackColor = True
        '
        'cmbButtonStateTarget
        '
        Me.cmbButtonStateTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbButtonStateTarget.FormattingEnabled = True
        Me.cmbButtonStateTarget.Location = New System.Drawing.Point(6, 23)
        Me.cmbButtonStateTarget.MaxDropDownItems = 20
        Me.cmbButtonStateTarget.Name = "cmbButtonStateTarget"
        Me.cmbButtonStateTarget.Size = New System.Drawing.Size(210, 21)
        Me.cmbButtonStateTarget.TabIndex = 36
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Button"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 13)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "State"
        '
        'cmbButtonState
        '
        Me.cmbButtonState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbButtonState.FormattingEnabled = True
        Me.cmbButtonState.Location = New System.Drawing.Point(6, 88)
        Me.cmbButtonState.Name = "cmbButtonState"
        Me.cmbButtonState.Size = New System.Drawing.Size(157, 21)
        Me.cmbButtonState.TabIndex = 35
        '
        'tabActionGroupLabel
        '
        Me.tabActionGroupLabel.Controls.Add(Me.txtChangeGroupLabel)
        Me.tabActionGroupLabel.Controls.Add(Me.cmbGroupLabelId)
        Me.tabActionGroupLabel.Controls.Add(Me.Label86)
        Me.tabActionGroupLabel.Controls.Add(Me.Label85)
        Me.tabActionGroupLabel.Location = New System.Drawing.Point(4, 22)
        Me.tabActionGroupLabel.Name = "tabActionGroupLabel"
        Me.tabActionGroupLabel.Size = New System.Drawing.Size(458, 154)
        Me.tabActionGroupLabel.TabIndex = 5
        Me.tabActionGroupLabel.Text = "Set LCD Label"
        Me.tabActionGroupLabel.UseVisualStyleBackColor = True
        '
        'txtChangeGroupLabel
        '
        Me.txtChangeGroupLabel.Location = New System.Drawing.Point(6, 91)
        Me.txtChangeGroupLabel.MaxLength = 20
        Me.txtChangeGroupLabel.Name = "txtChangeGroupLabel"
        Me.txtChangeGroupLabel.Size = New System.Drawing.Size(156, 20)
        Me.txtChangeGroupLabel.TabIndex = 37
        '
        'cmbGroupLabelId
        '
        Me.cmbGroupLabelId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGroupLabelId.FormattingEnabled = True
        Me.cmbGroupLabelId.Location = New System.Drawing.Point(6, 23)
        Me.cmbGroupLabelId.MaxDropDownItems = 20
        Me.cmbGroupLabelId.Name = "cmbGroupLabelId"
        Me.cmbGroupLabelId.Size = New System.Drawing.Size(156, 21)
        Me.cmbGroupLabelId.TabIndex = 35
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(3, 74)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(28, 13)
        Me.Label86.TabIndex = 36
        Me.Label86.Text = "Text"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(3, 7)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(57, 13)
        Me.Label85.TabIndex = 36
        Me.Label85.Text = "LCD Label"
        '
        'SwitcherTabPage
        '
        Me.SwitcherTabPage.Controls.Add(Me.CBSwitcherCmds)
        Me.SwitcherTabPage.Controls.Add(Me.Label6)
        Me.SwitcherTabPage.Location = New System.Drawing.Point(4, 22)
        Me.SwitcherTabPage.Name = "SwitcherTabPage"
        Me.SwitcherTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.SwitcherTabPage.Size = New System.Drawing.Size(458, 154)
        Me.SwitcherTabPage.TabIndex = 8
        Me.SwitcherTabPage.Text = "Switcher"
        Me.SwitcherTabPage.UseVisualStyleBackColor = True
        '
        'CBSwitcherCmds
        '
        Me.CBSwitcherCmds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBSwitcherCmds.FormattingEnabled = True
        Me.CBSwitcherCmds.Location = New System.Drawing.Point(25, 44)
        Me.CBSwitcherCmds.MaxDropDownItems = 20
        Me.CBSwitcherCmds.Name = "CBSwitcherCmds"
        Me.CBSwitcherCmds.Size = New System.Drawing.Size(157, 21)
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
        'tabPowerAmp
        '
        Me.tabPowerAmp.BackColor = System.Drawing.Color.White
        Me.tabPowerAmp.Controls.Add(Me.lblDbValue)
        Me.tabPowerAmp.Controls.Add(Me.CBVolumeAction)
        Me.tabPowerAmp.Controls.Add(Me.VolumeMuteLabel)
        Me.tabPowerAmp.Controls.Add(Me.trbDbValue)
        Me.tabPowerAmp.Controls.Add(Me.CBPowerAmpCmnds)
        Me.tabPowerAmp.Controls.Add(Me.Label7)
        Me.tabPowerAmp.Location = New System.Drawing.Point(4, 22)
        Me.tabPowerAmp.Name = "tabPowerAmp"
        Me.tabPowerAmp.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPowerAmp.Size = New System.Drawing.Size(458, 154)
        Me.tabPowerAmp.TabIndex = 9
        Me.tabPowerAmp.Text = "Volume"
        '
        'lblDbValue
        '
        Me.lblDbValue.AutoSize = True
        Me.lblDbValue.Location = New System.Drawing.Point(280, 92)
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
        Me.VolumeMuteLabel.Location = New System.Drawing.Point(187, 29)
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

    End Sub


End Class
