Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnDeleteAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnDeleteAction.Image = My.Resources.Resources.Delete
        Me.btnDeleteAction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteAction.Location = New System.Drawing.Point(0, 0)
        Me.btnDeleteAction.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnDeleteAction.Name = "btnDeleteAction"
        Me.btnDeleteAction.Size = New System.Drawing.Size(27, 28)
        Me.btnDeleteAction.TabIndex = 4
        Me.btnDeleteAction.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnDeleteAction, "*** DELETE ACTION***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Deletes the selecte" & _
                "d action.")
        Me.btnDeleteAction.UseVisualStyleBackColor = True
        '
        'BtnSetSchedule
        '
        Me.BtnSetSchedule.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSetSchedule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BtnSetSchedule.Image = My.Resources.Resources.time
        Me.BtnSetSchedule.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.BtnSetSchedule.Location = New System.Drawing.Point(198, 288)
        Me.BtnSetSchedule.Margin = New System.Windows.Forms.Padding(3, 0, 3, 8)
        Me.BtnSetSchedule.Name = "BtnSetSchedule"
        Me.BtnSetSchedule.Size = New System.Drawing.Size(70, 47)
        Me.BtnSetSchedule.TabIndex = 35
        Me.BtnSetSchedule.Text = "Set Schedule"
        Me.ToolTip1.SetToolTip(Me.BtnSetSchedule, "*** SET SCHEDULE ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Set schedule for scheduled tri" & _
                "ggers.")
        Me.BtnSetSchedule.UseVisualStyleBackColor = True
        '
        'BtnCreateTrigger
        '
        Me.BtnCreateTrigger.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnCreateTrigger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BtnCreateTrigger.Location = New System.Drawing.Point(3, 288)
        Me.BtnCreateTrigger.Margin = New System.Windows.Forms.Padding(3, 0, 3, 8)
        Me.BtnCreateTrigger.Name = "BtnCreateTrigger"
        Me.BtnCreateTrigger.Size = New System.Drawing.Size(60, 47)
        Me.BtnCreateTrigger.TabIndex = 36
        Me.BtnCreateTrigger.Text = "Add Custom Trigger"
        Me.BtnCreateTrigger.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.BtnCreateTrigger, "*** ADD CUSTOM TRIGGER ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Adds a new c" & _
                "ustom schedule Trigger.")
        Me.BtnCreateTrigger.UseVisualStyleBackColor = True
        '
        'BtnDeleteTrigger
        '
        Me.BtnDeleteTrigger.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnDeleteTrigger.Enabled = False
        Me.BtnDeleteTrigger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BtnDeleteTrigger.Image = My.Resources.Resources.Delete
        Me.BtnDeleteTrigger.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDeleteTrigger.Location = New System.Drawing.Point(0, 0)
        Me.BtnDeleteTrigger.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnDeleteTrigger.Name = "BtnDeleteTrigger"
        Me.BtnDeleteTrigger.Size = New System.Drawing.Size(27, 28)
        Me.BtnDeleteTrigger.TabIndex = 52
        Me.BtnDeleteTrigger.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnDeleteTrigger, "*** DELETE TRIGGER ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Deletes selected trigg" & _
                "er and all its actions.")
        Me.BtnDeleteTrigger.UseVisualStyleBackColor = True
        '
        'BtnClearTrigger
        '
        Me.BtnClearTrigger.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnClearTrigger.Enabled = False
        Me.BtnClearTrigger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BtnClearTrigger.Image = My.Resources.Resources.Trash
        Me.BtnClearTrigger.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnClearTrigger.Location = New System.Drawing.Point(30, 0)
        Me.BtnClearTrigger.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnClearTrigger.Name = "BtnClearTrigger"
        Me.BtnClearTrigger.Size = New System.Drawing.Size(27, 28)
        Me.BtnClearTrigger.TabIndex = 51
        Me.BtnClearTrigger.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnClearTrigger, "*** CLEAR TRIGGER ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Clears All Trigger's " & _
                "Actions.")
        Me.BtnClearTrigger.UseVisualStyleBackColor = True
        '
        'BtnCopyTrigger
        '
        Me.BtnCopyTrigger.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnCopyTrigger.Enabled = False
        Me.BtnCopyTrigger.Image = My.Resources.Resources.Copy
        Me.BtnCopyTrigger.Location = New System.Drawing.Point(120, 0)
        Me.BtnCopyTrigger.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnCopyTrigger.Name = "BtnCopyTrigger"
        Me.BtnCopyTrigger.Size = New System.Drawing.Size(27, 28)
        Me.BtnCopyTrigger.TabIndex = 53
        Me.BtnCopyTrigger.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.BtnCopyTrigger, "*** COPY ACTIONS ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Copies actions from " & _
                "selected Trigger.")
        Me.BtnCopyTrigger.UseVisualStyleBackColor = True
        '
        'BtnPasteTrigger
        '
        Me.BtnPasteTrigger.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnPasteTrigger.Enabled = False
        Me.BtnPasteTrigger.Image = My.Resources.Resources.Paste
        Me.BtnPasteTrigger.Location = New System.Drawing.Point(150, 0)
        Me.BtnPasteTrigger.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnPasteTrigger.Name = "BtnPasteTrigger"
        Me.BtnPasteTrigger.Size = New System.Drawing.Size(27, 28)
        Me.BtnPasteTrigger.TabIndex = 54
        Me.BtnPasteTrigger.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.BtnPasteTrigger, "*** PASTE ACTIONS ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pastes actions to s" & _
                "elected Trigger.")
        Me.BtnPasteTrigger.UseVisualStyleBackColor = True
        '
        'btnDuplicateAction
        '
        Me.btnDuplicateAction.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDuplicateAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnDuplicateAction.Image = My.Resources.Resources.Copy
        Me.btnDuplicateAction.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuplicateAction.Location = New System.Drawing.Point(30, 0)
        Me.btnDuplicateAction.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.btnDuplicateAction.Name = "btnDuplicateAction"
        Me.btnDuplicateAction.Size = New System.Drawing.Size(27, 28)
        Me.btnDuplicateAction.TabIndex = 0
        Me.btnDuplicateAction.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnDuplicateAction, "*** DUPLICATE ACTION***Duplicates the selected action.")
        Me.btnDuplicateAction.UseVisualStyleBackColor = True
        '
        'BtnMonitorEvent
        '
        Me.BtnMonitorEvent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnMonitorEvent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BtnMonitorEvent.Location = New System.Drawing.Point(68, 288)
        Me.BtnMonitorEvent.Margin = New System.Windows.Forms.Padding(3, 0, 3, 8)
        Me.BtnMonitorEvent.Name = "BtnMonitorEvent"
        Me.BtnMonitorEvent.Size = New System.Drawing.Size(60, 47)
        Me.BtnMonitorEvent.TabIndex = 54
        Me.BtnMonitorEvent.Text = "Add Monitor Event"
        Me.BtnMonitorEvent.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.BtnMonitorEvent, "*** ADD MONITOR EVENT ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Adds a new Monitor Ev" & _
                "ent Trigger.")
        Me.BtnMonitorEvent.UseVisualStyleBackColor = True
        '
        'BtnEditTrigger
        '
        Me.BtnEditTrigger.Enabled = False
        Me.BtnEditTrigger.Image = My.Resources.Resources.Modify
        Me.BtnEditTrigger.Location = New System.Drawing.Point(180, 0)
        Me.BtnEditTrigger.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnEditTrigger.Name = "BtnEditTrigger"
        Me.BtnEditTrigger.Size = New System.Drawing.Size(24, 28)
        Me.BtnEditTrigger.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.BtnEditTrigger, "*** EDIT TRIGGER ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Edit selecetd Tr" & _
                "igger.")
        Me.BtnEditTrigger.UseVisualStyleBackColor = True
        '
        'BtnTimer
        '
        Me.BtnTimer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnTimer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BtnTimer.Image = My.Resources.Resources.Stopwatch
        Me.BtnTimer.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.BtnTimer.Location = New System.Drawing.Point(133, 288)
        Me.BtnTimer.Margin = New System.Windows.Forms.Padding(3, 0, 3, 8)
        Me.BtnTimer.Name = "BtnTimer"
        Me.BtnTimer.Size = New System.Drawing.Size(60, 47)
        Me.BtnTimer.TabIndex = 55
        Me.BtnTimer.Text = "Add Timer"
        Me.ToolTip1.SetToolTip(Me.BtnTimer, "*** ADD TIMER ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Adds a Timer Trigger.")
        Me.BtnTimer.UseVisualStyleBackColor = True
        '
        'BtnUpTrigger
        '
        Me.BtnUpTrigger.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnUpTrigger.Enabled = False
        Me.BtnUpTrigger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BtnUpTrigger.Image = My.Resources.Resources.Up
        Me.BtnUpTrigger.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnUpTrigger.Location = New System.Drawing.Point(60, 0)
        Me.BtnUpTrigger.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnUpTrigger.Name = "BtnUpTrigger"
        Me.BtnUpTrigger.Size = New System.Drawing.Size(27, 28)
        Me.BtnUpTrigger.TabIndex = 56
        Me.BtnUpTrigger.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnUpTrigger, "*** MOVE UP TRIGGER ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Moves selected tr" & _
                "igger up.")
        Me.BtnUpTrigger.UseVisualStyleBackColor = True
        '
        'BtnDownTrigger
        '
        Me.BtnDownTrigger.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnDownTrigger.Enabled = False
        Me.BtnDownTrigger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BtnDownTrigger.Image = My.Resources.Resources.Down
        Me.BtnDownTrigger.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDownTrigger.Location = New System.Drawing.Point(90, 0)
        Me.BtnDownTrigger.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.BtnDownTrigger.Name = "BtnDownTrigger"
        Me.BtnDownTrigger.Size = New System.Drawing.Size(27, 28)
        Me.BtnDownTrigger.TabIndex = 57
        Me.BtnDownTrigger.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnDownTrigger, "*** MOVE DOWN TRIGGER ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Moves selected" & _
                " trigger down.")
        Me.BtnDownTrigger.UseVisualStyleBackColor = True
        '
        'BtnADIOTrigger
        '
        Me.BtnADIOTrigger.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnADIOTrigger.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BtnADIOTrigger.Location = New System.Drawing.Point(273, 288)
        Me.BtnADIOTrigger.Margin = New System.Windows.Forms.Padding(3, 0, 3, 8)
        Me.BtnADIOTrigger.Name = "BtnADIOTrigger"
        Me.BtnADIOTrigger.Size = New System.Drawing.Size(60, 47)
        Me.BtnADIOTrigger.TabIndex = 56
        Me.BtnADIOTrigger.Text = "Add GPI/O Trigger"
        Me.BtnADIOTrigger.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.BtnADIOTrigger, "*** ADD GPI/O TRIGGER ***" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Adds a new GPI/O " & _
                "Trigger.")
        Me.BtnADIOTrigger.UseVisualStyleBackColor = True
        Me.BtnADIOTrigger.Visible = False
        '
        'ContextMenuTimeout
        '
        Me.ContextMenuTimeout.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemTimeout})
        Me.ContextMenuTimeout.Name = "ContextMenuClear"
        Me.ContextMenuTimeout.ShowImageMargin = False
        Me.ContextMenuTimeout.Size = New System.Drawing.Size(107, 26)
        '
        'ToolStripMenuItemTimeout
        '
        Me.ToolStripMenuItemTimeout.Name = "ToolStripMenuItemTimeout"
        Me.ToolStripMenuItemTimeout.Size = New System.Drawing.Size(106, 22)
        Me.ToolStripMenuItemTimeout.Text = "Set Timeout"
        '
        'Button10
        '
        Me.Button10.Enabled = False
        Me.Button10.Location = New System.Drawing.Point(246, 337)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(140, 23)
        Me.Button10.TabIndex = 34
        Me.Button10.Text = "Clear Advanced Settings"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(200, 100)
        Me.Panel4.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.ColumnCount = 9
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel3.Controls.Add(Me.Button12, 3, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Button12
        '
        Me.Button12.Enabled = False
        Me.Button12.Location = New System.Drawing.Point(3, 3)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(70, 23)
        Me.Button12.TabIndex = 13
        Me.Button12.Text = "Delete"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(405, 3)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(106, 23)
        Me.Button13.TabIndex = 14
        Me.Button13.Text = "Assign To Button"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'mnuSeperator
        '
        Me.mnuSeperator.AutoSize = False
        Me.mnuSeperator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3})
        Me.mnuSeperator.Location = New System.Drawing.Point(0, 420)
        Me.mnuSeperator.Name = "mnuSeperator"
        Me.mnuSeperator.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.mnuSeperator.Size = New System.Drawing.Size(1010, 2)
        Me.mnuSeperator.TabIndex = 41
        Me.mnuSeperator.Text = "MenuStrip1"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(12, 0)
        '
        'ContextMenuCommands
        '
        Me.ContextMenuCommands.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommandsCompareToolStripMenuItem, Me.CommandsFindIdenticalToolStripMenuItem})
        Me.ContextMenuCommands.Name = "ContextMenuCommands"
        Me.ContextMenuCommands.ShowImageMargin = False
        Me.ContextMenuCommands.Size = New System.Drawing.Size(114, 48)
        '
        'CommandsCompareToolStripMenuItem
        '
        Me.CommandsCompareToolStripMenuItem.Name = "CommandsCompareToolStripMenuItem"
        Me.CommandsCompareToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.CommandsCompareToolStripMenuItem.Text = "Compare"
        '
        'CommandsFindIdenticalToolStripMenuItem
        '
        Me.CommandsFindIdenticalToolStripMenuItem.Name = "CommandsFindIdenticalToolStripMenuItem"
        Me.CommandsFindIdenticalToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.CommandsFindIdenticalToolStripMenuItem.Text = "Find Identical"
        '
        'ContextMenuClear
        '
        Me.ContextMenuClear.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllToolStripMenuItem, Me.AdvancedToolStripMenuItem})
        Me.ContextMenuClear.Name = "ContextMenuClear"
        Me.ContextMenuClear.ShowImageMargin = False
        Me.ContextMenuClear.Size = New System.Drawing.Size(98, 48)
        '
        'AllToolStripMenuItem
        '
        Me.AllToolStripMenuItem.Name = "AllToolStripMenuItem"
        Me.AllToolStripMenuItem.Size = New System.Drawing.Size(97, 22)
        Me.AllToolStripMenuItem.Text = "All"
        '
        'AdvancedToolStripMenuItem
        '
        Me.AdvancedToolStripMenuItem.Name = "AdvancedToolStripMenuItem"
        Me.AdvancedToolStripMenuItem.Size = New System.Drawing.Size(97, 22)
        Me.AdvancedToolStripMenuItem.Text = "Advanced"
        '
        'ToolTipRCCommand
        '
        Me.ToolTipRCCommand.AutoPopDelay = 100
        Me.ToolTipRCCommand.InitialDelay = 0
        Me.ToolTipRCCommand.ReshowDelay = 0
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 115200
        Me.SerialPort1.Handshake = System.IO.Ports.Handshake.XOnXOff
        Me.SerialPort1.PortName = "COM7"
        ' Left at its default: Mono does not implement setting it, and nothing handles DataReceived.
        'Me.SerialPort1.ReceivedBytesThreshold = 4
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.AutoSize = True
        Me.TableLayoutPanel15.ColumnCount = 2
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel15.Controls.Add(Me.TableLayoutPanel16, 1, 3)
        Me.TableLayoutPanel15.Controls.Add(Me.Label24, 0, 0)
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 4
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel15.TabIndex = 0
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.AutoSize = True
        Me.TableLayoutPanel16.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel16.Controls.Add(Me.Label23, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Button2, 1, 0)
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(41, 60)
        Me.TableLayoutPanel16.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(242, 26)
        Me.TableLayoutPanel16.TabIndex = 43
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label23.Location = New System.Drawing.Point(3, 3)
        Me.Label23.Margin = New System.Windows.Forms.Padding(3)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(169, 20)
        Me.Label23.TabIndex = 0
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button2.Location = New System.Drawing.Point(178, 1)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(61, 23)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Change..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(3, 3)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 13)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Name"
        '
        'Label25
        '
        Me.Label25.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 32)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(61, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Connection"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AllowFullOpen = False
        Me.ColorDialog1.Color = System.Drawing.Color.Transparent
        Me.ColorDialog1.SolidColorOnly = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files(*.*)|*.*"
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TableLayoutPanel17.AutoSize = True
        Me.TableLayoutPanel17.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel17.ColumnCount = 2
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 98.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 183.0!))
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel17.TabIndex = 0
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label27)
        Me.Panel8.Controls.Add(Me.Label28)
        Me.Panel8.Controls.Add(Me.ComboBox1)
        Me.Panel8.Controls.Add(Me.NumericUpDown1)
        Me.Panel8.Location = New System.Drawing.Point(98, 0)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(183, 72)
        Me.Panel8.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(49, 13)
        Me.Label27.TabIndex = 44
        Me.Label27.Text = "Behavior"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(28, 52)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(73, 13)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "Toggle States"
        Me.Label28.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.DropDownWidth = 105
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Activate on Release (default)", "Activate on Press and Hold", "Toggle 1-2-3-4", "Toggle Press-Release", "Disabled"})
        Me.ComboBox1.Location = New System.Drawing.Point(10, 21)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(170, 21)
        Me.ComboBox1.TabIndex = 0
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BackColor = System.Drawing.SystemColors.Window
        Me.NumericUpDown1.Location = New System.Drawing.Point(107, 48)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(41, 20)
        Me.NumericUpDown1.TabIndex = 2
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown1.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDown1.Visible = False
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.AutoSize = True
        Me.TableLayoutPanel19.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel19.ColumnCount = 2
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel19.Controls.Add(Me.Label21, 0, 0)
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel19.TabIndex = 0
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label21.Location = New System.Drawing.Point(3, 40)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(169, 20)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "RC-6x"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button1.Location = New System.Drawing.Point(178, 2)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(61, 21)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Change..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel21
        '
        Me.TableLayoutPanel21.AutoSize = True
        Me.TableLayoutPanel21.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel21.ColumnCount = 4
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.Label22, 2, 0)
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel21.RowCount = 1
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel21.TabIndex = 0
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label22.Location = New System.Drawing.Point(3, 3)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(169, 20)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "SV-551"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button3.Location = New System.Drawing.Point(178, 2)
        Me.Button3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(71, 21)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "Change..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button5.Location = New System.Drawing.Point(178, 2)
        Me.Button5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(71, 21)
        Me.Button5.TabIndex = 0
        Me.Button5.Text = "Change..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label30.Location = New System.Drawing.Point(3, 3)
        Me.Label30.Margin = New System.Windows.Forms.Padding(3)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(169, 20)
        Me.Label30.TabIndex = 45
        Me.Label30.Text = "SV-551"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ContextMenuButtonColor
        '
        Me.ContextMenuButtonColor.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuBtnColorRed, Me.ToolStripMenuBtnColorYellow, Me.ToolStripMenuBtnColorGreen, Me.ToolStripMenuBtnColorCyan, Me.ToolStripMenuBtnColorBlue, Me.ToolStripMenuBtnColorMagenta})
        Me.ContextMenuButtonColor.Name = "ContextMenuStrip1"
        Me.ContextMenuButtonColor.ShowImageMargin = False
        Me.ContextMenuButtonColor.Size = New System.Drawing.Size(120, 136)
        '
        'ToolStripMenuBtnColorRed
        '
        Me.ToolStripMenuBtnColorRed.BackColor = System.Drawing.Color.Red
        Me.ToolStripMenuBtnColorRed.Name = "ToolStripMenuBtnColorRed"
        Me.ToolStripMenuBtnColorRed.Size = New System.Drawing.Size(119, 22)
        Me.ToolStripMenuBtnColorRed.Text = "Red Color"
        '
        'ToolStripMenuBtnColorYellow
        '
        Me.ToolStripMenuBtnColorYellow.BackColor = System.Drawing.Color.Yellow
        Me.ToolStripMenuBtnColorYellow.Name = "ToolStripMenuBtnColorYellow"
        Me.ToolStripMenuBtnColorYellow.Size = New System.Drawing.Size(119, 22)
        Me.ToolStripMenuBtnColorYellow.Text = "Yellow Color"
        '
        'ToolStripMenuBtnColorGreen
        '
        Me.ToolStripMenuBtnColorGreen.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuBtnColorGreen.Name = "ToolStripMenuBtnColorGreen"
        Me.ToolStripMenuBtnColorGreen.Size = New System.Drawing.Size(119, 22)
        Me.ToolStripMenuBtnColorGreen.Text = "Green Color"
        '
        'ToolStripMenuBtnColorCyan
        '
        Me.ToolStripMenuBtnColorCyan.BackColor = System.Drawing.Color.Cyan
        Me.ToolStripMenuBtnColorCyan.Name = "ToolStripMenuBtnColorCyan"
        Me.ToolStripMenuBtnColorCyan.Size = New System.Drawing.Size(119, 22)
        Me.ToolStripMenuBtnColorCyan.Text = "Cyan Color"
        '
        'ToolStripMenuBtnColorBlue
        '
        Me.ToolStripMenuBtnColorBlue.BackColor = System.Drawing.Color.Blue
        Me.ToolStripMenuBtnColorBlue.Name = "ToolStripMenuBtnColorBlue"
        Me.ToolStripMenuBtnColorBlue.Size = New System.Drawing.Size(119, 22)
        Me.ToolStripMenuBtnColorBlue.Text = "Blue Color"
        '
        'ToolStripMenuBtnColorMagenta
        '
        Me.ToolStripMenuBtnColorMagenta.BackColor = System.Drawing.Color.Magenta
        Me.ToolStripMenuBtnColorMagenta.Name = "ToolStripMenuBtnColorMagenta"
        Me.ToolStripMenuBtnColorMagenta.Size = New System.Drawing.Size(119, 22)
        Me.ToolStripMenuBtnColorMagenta.Text = "Magenta Color"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(3, 13, 3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(62, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeToolStrip)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tabsProjectItem)
        Me.SplitContainer1.Size = New System.Drawing.Size(1010, 395)
        Me.SplitContainer1.SplitterDistance = 195
        Me.SplitContainer1.TabIndex = 6
        Me.SplitContainer1.TabStop = False
        '
        'TreeToolStrip
        '
        Me.TreeToolStrip.AutoSize = False
        Me.TreeToolStrip.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TreeToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.TreeToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNodeToolStripButton, Me.DeleteNodeToolStripButton, Me.CopyToolStripButton, Me.PasteToolStripButton})
        Me.TreeToolStrip.Location = New System.Drawing.Point(6, 3)
        Me.TreeToolStrip.Name = "TreeToolStrip"
        Me.TreeToolStrip.Size = New System.Drawing.Size(186, 25)
        Me.TreeToolStrip.TabIndex = 8
        Me.TreeToolStrip.Text = "ToolStrip"
        '
        'AddNodeToolStripButton
        '
        Me.AddNodeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AddNodeToolStripButton.Image = My.Resources.Resources.action_add
        Me.AddNodeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AddNodeToolStripButton.Name = "AddNodeToolStripButton"
        Me.AddNodeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.AddNodeToolStripButton.Text = "A&dd"
        Me.AddNodeToolStripButton.ToolTipText = "Add"
        '
        'DeleteNodeToolStripButton
        '
        Me.DeleteNodeToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteNodeToolStripButton.Image = My.Resources.Resources.action_delete
        Me.DeleteNodeToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteNodeToolStripButton.Name = "DeleteNodeToolStripButton"
        Me.DeleteNodeToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DeleteNodeToolStripButton.Text = "D&elete"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyToolStripButton.Image = CType(resources.GetObject("CopyToolStripButton.Image"), System.Drawing.Image)
        Me.CopyToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        Me.CopyToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CopyToolStripButton.Text = "&Copy"
        Me.CopyToolStripButton.Visible = False
        '
        'PasteToolStripButton
        '
        Me.PasteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PasteToolStripButton.Image = CType(resources.GetObject("PasteToolStripButton.Image"), System.Drawing.Image)
        Me.PasteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripButton.Name = "PasteToolStripButton"
        Me.PasteToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PasteToolStripButton.Text = "&Paste"
        Me.PasteToolStripButton.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox6)
        Me.Panel2.Controls.Add(Me.tvSiteByLocation)
        Me.Panel2.Location = New System.Drawing.Point(4, 33)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(186, 355)
        Me.Panel2.TabIndex = 7
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.GroupBox6.Controls.Add(Me.BtnWriteConfiguration)
        Me.GroupBox6.Controls.Add(Me.lblConnection)
        Me.GroupBox6.Controls.Add(Me.ProgressBar1)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox6.Location = New System.Drawing.Point(0, 285)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(186, 70)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Configuration"
        '
        'BtnWriteConfiguration
        '
        Me.BtnWriteConfiguration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.BtnWriteConfiguration.Location = New System.Drawing.Point(8, 21)
        Me.BtnWriteConfiguration.Name = "BtnWriteConfiguration"
        Me.BtnWriteConfiguration.Size = New System.Drawing.Size(166, 23)
        Me.BtnWriteConfiguration.TabIndex = 63
        Me.BtnWriteConfiguration.Text = "Write Configuration"
        Me.BtnWriteConfiguration.UseVisualStyleBackColor = True
        '
        'lblConnection
        '
        Me.lblConnection.AutoSize = True
        Me.lblConnection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblConnection.Location = New System.Drawing.Point(32, 48)
        Me.lblConnection.Name = "lblConnection"
        Me.lblConnection.Size = New System.Drawing.Size(111, 15)
        Me.lblConnection.TabIndex = 58
        Me.lblConnection.Text = "(Not Connected)"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 52)
        Me.ProgressBar1.Maximum = 250
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(166, 11)
        Me.ProgressBar1.Step = 5
        Me.ProgressBar1.TabIndex = 62
        Me.ProgressBar1.Visible = False
        '
        'tvSiteByLocation
        '
        Me.tvSiteByLocation.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.tvSiteByLocation.HideSelection = False
        Me.tvSiteByLocation.ImageIndex = 0
        Me.tvSiteByLocation.ImageList = Me.HardwareImageList
        Me.tvSiteByLocation.Location = New System.Drawing.Point(0, 0)
        Me.tvSiteByLocation.Name = "tvSiteByLocation"
        Me.tvSiteByLocation.SelectedImageIndex = 0
        Me.tvSiteByLocation.ShowNodeToolTips = True
        Me.tvSiteByLocation.Size = New System.Drawing.Size(186, 279)
        Me.tvSiteByLocation.TabIndex = 0
        '
        'HardwareImageList
        '
        Me.HardwareImageList.ImageStream = CType(resources.GetObject("HardwareImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.HardwareImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.HardwareImageList.Images.SetKeyName(0, "Company.png")
        Me.HardwareImageList.Images.SetKeyName(1, "Hard disk.png")
        Me.HardwareImageList.Images.SetKeyName(2, "Display 16x16.png")
        Me.HardwareImageList.Images.SetKeyName(3, "56K-Digital-Jack.ico")
        Me.HardwareImageList.Images.SetKeyName(4, "Asante-10T-Hub-Back.ico")
        Me.HardwareImageList.Images.SetKeyName(5, "Asante-10T-Hub-Front.ico")
        Me.HardwareImageList.Images.SetKeyName(6, "Asante-FriendlyNET-Hub-Back.ico")
        Me.HardwareImageList.Images.SetKeyName(7, "Asante-Plugn-Play-Hub.ico")
        Me.HardwareImageList.Images.SetKeyName(8, "bluetooth.ico")
        Me.HardwareImageList.Images.SetKeyName(9, "computer.ico")
        Me.HardwareImageList.Images.SetKeyName(10, "motherboard.ico")
        Me.HardwareImageList.Images.SetKeyName(11, "notebook.ico")
        Me.HardwareImageList.Images.SetKeyName(12, "PCMCIA-Ethernet-Card.ico")
        Me.HardwareImageList.Images.SetKeyName(13, "Wi-Fi.ico")
        '
        'tabsProjectItem
        '
        Me.tabsProjectItem.Controls.Add(Me.tabFrontPanel)
        Me.tabsProjectItem.Controls.Add(Me.tabPortsManager)
        Me.tabsProjectItem.Controls.Add(Me.RearPanel)
        Me.tabsProjectItem.Controls.Add(Me.tabWebSettings)
        Me.tabsProjectItem.Controls.Add(Me.tabGeneralSettings)
        Me.tabsProjectItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabsProjectItem.Location = New System.Drawing.Point(0, 0)
        Me.tabsProjectItem.Multiline = True
        Me.tabsProjectItem.Name = "tabsProjectItem"
        Me.tabsProjectItem.SelectedIndex = 0
        Me.tabsProjectItem.Size = New System.Drawing.Size(811, 395)
        Me.tabsProjectItem.TabIndex = 0
        Me.tabsProjectItem.Visible = False
        '
        'tabFrontPanel
        '
        Me.tabFrontPanel.Controls.Add(Me.TableLayoutPanel13)
        Me.tabFrontPanel.Location = New System.Drawing.Point(4, 22)
        Me.tabFrontPanel.Name = "tabFrontPanel"
        Me.tabFrontPanel.Size = New System.Drawing.Size(803, 369)
        Me.tabFrontPanel.TabIndex = 3
        Me.tabFrontPanel.Text = "Front Panel"
        Me.tabFrontPanel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 339.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.PnlTriggers, 1, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.pnlFrontPanelWall, 0, 1)
        Me.TableLayoutPanel13.Controls.Add(Me.DeviceLabel, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Label14, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 2
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(803, 369)
        Me.TableLayoutPanel13.TabIndex = 0
        '
        'PnlTriggers
        '
        Me.PnlTriggers.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PnlTriggers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PnlTriggers.Controls.Add(Me.BtnADIOTrigger)
        Me.PnlTriggers.Controls.Add(Me.pnlTimer)
        Me.PnlTriggers.Controls.Add(Me.BtnTimer)
        Me.PnlTriggers.Controls.Add(Me.BtnMonitorEvent)
        Me.PnlTriggers.Controls.Add(Me.TableTriggersButtons)
        Me.PnlTriggers.Controls.Add(Me.InactivityPanel)
        Me.PnlTriggers.Controls.Add(Me.Label4)
        Me.PnlTriggers.Controls.Add(Me.LBConfiguredTriggers)
        Me.PnlTriggers.Controls.Add(Me.BtnSetSchedule)
        Me.PnlTriggers.Controls.Add(Me.BtnCreateTrigger)
        Me.PnlTriggers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlTriggers.Location = New System.Drawing.Point(464, 30)
        Me.PnlTriggers.Margin = New System.Windows.Forms.Padding(0)
        Me.PnlTriggers.MinimumSize = New System.Drawing.Size(300, 343)
        Me.PnlTriggers.Name = "PnlTriggers"
        Me.PnlTriggers.Size = New System.Drawing.Size(339, 343)
        Me.PnlTriggers.TabIndex = 1
        '
        'pnlTimer
        '
        Me.pnlTimer.Controls.Add(Me.Label17)
        Me.pnlTimer.Controls.Add(Me.nudTimerSeconds)
        Me.pnlTimer.Controls.Add(Me.Label15)
        Me.pnlTimer.Controls.Add(Me.Label13)
        Me.pnlTimer.Controls.Add(Me.nudTimerMinutes)
        Me.pnlTimer.Location = New System.Drawing.Point(17, 260)
        Me.pnlTimer.Name = "pnlTimer"
        Me.pnlTimer.Size = New System.Drawing.Size(263, 25)
        Me.pnlTimer.TabIndex = 51
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(161, 4)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 13)
        Me.Label17.TabIndex = 52
        Me.Label17.Text = "Sec."
        '
        'nudTimerSeconds
        '
        Me.nudTimerSeconds.Location = New System.Drawing.Point(190, 2)
        Me.nudTimerSeconds.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudTimerSeconds.Name = "nudTimerSeconds"
        Me.nudTimerSeconds.Size = New System.Drawing.Size(40, 20)
        Me.nudTimerSeconds.TabIndex = 51
        Me.nudTimerSeconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTimerSeconds.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(81, 4)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(27, 13)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "Min."
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 13)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "Set Timeout to:"
        '
        'nudTimerMinutes
        '
        Me.nudTimerMinutes.Location = New System.Drawing.Point(110, 2)
        Me.nudTimerMinutes.Maximum = New Decimal(New Integer() {1800, 0, 0, 0})
        Me.nudTimerMinutes.Name = "nudTimerMinutes"
        Me.nudTimerMinutes.Size = New System.Drawing.Size(40, 20)
        Me.nudTimerMinutes.TabIndex = 48
        Me.nudTimerMinutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    End Sub

End Class
