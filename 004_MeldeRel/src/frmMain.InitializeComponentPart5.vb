#Region "Imports"

Imports System.Net
Imports System.Management
Imports System.Drawing
Imports Ionic.Zip
#End Region ' Imports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'trbDbValue
        '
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
        Me.Label7.Location = New System.Drawing.Point(22, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Select Command"
        '
        'TabPagePanelLock
        '
        Me.TabPagePanelLock.Controls.Add(Me.CBPanelLockDevice)
        Me.TabPagePanelLock.Controls.Add(Me.Label11)
        Me.TabPagePanelLock.Controls.Add(Me.Label12)
        Me.TabPagePanelLock.Controls.Add(Me.CBPanelLockState)
        Me.TabPagePanelLock.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePanelLock.Name = "TabPagePanelLock"
        Me.TabPagePanelLock.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePanelLock.Size = New System.Drawing.Size(458, 154)
        Me.TabPagePanelLock.TabIndex = 10
        Me.TabPagePanelLock.Text = "Panel Lock"
        Me.TabPagePanelLock.UseVisualStyleBackColor = True
        '
        'CBPanelLockDevice
        '
        Me.CBPanelLockDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBPanelLockDevice.FormattingEnabled = True
        Me.CBPanelLockDevice.Location = New System.Drawing.Point(27, 38)
        Me.CBPanelLockDevice.MaxDropDownItems = 20
        Me.CBPanelLockDevice.Name = "CBPanelLockDevice"
        Me.CBPanelLockDevice.Size = New System.Drawing.Size(157, 21)
        Me.CBPanelLockDevice.TabIndex = 40
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(24, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 13)
        Me.Label11.TabIndex = 42
        Me.Label11.Text = "Device Keypad"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(24, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 13)
        Me.Label12.TabIndex = 41
        Me.Label12.Text = "State"
        '
        'CBPanelLockState
        '
        Me.CBPanelLockState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBPanelLockState.FormattingEnabled = True
        Me.CBPanelLockState.Items.AddRange(New Object() {"Lock", "Unlock"})
        Me.CBPanelLockState.Location = New System.Drawing.Point(27, 103)
        Me.CBPanelLockState.Name = "CBPanelLockState"
        Me.CBPanelLockState.Size = New System.Drawing.Size(157, 21)
        Me.CBPanelLockState.TabIndex = 39
        '
        'TabPageTimers
        '
        Me.TabPageTimers.Controls.Add(Me.cbTimerTrigger)
        Me.TabPageTimers.Controls.Add(Me.Label18)
        Me.TabPageTimers.Controls.Add(Me.Label19)
        Me.TabPageTimers.Controls.Add(Me.cbTimerState)
        Me.TabPageTimers.Location = New System.Drawing.Point(4, 22)
        Me.TabPageTimers.Name = "TabPageTimers"
        Me.TabPageTimers.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTimers.Size = New System.Drawing.Size(458, 154)
        Me.TabPageTimers.TabIndex = 11
        Me.TabPageTimers.Text = "Timer"
        Me.TabPageTimers.UseVisualStyleBackColor = True
        '
        'cbTimerTrigger
        '
        Me.cbTimerTrigger.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTimerTrigger.FormattingEnabled = True
        Me.cbTimerTrigger.Location = New System.Drawing.Point(23, 43)
        Me.cbTimerTrigger.MaxDropDownItems = 20
        Me.cbTimerTrigger.Name = "cbTimerTrigger"
        Me.cbTimerTrigger.Size = New System.Drawing.Size(157, 21)
        Me.cbTimerTrigger.TabIndex = 44
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(20, 27)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 13)
        Me.Label18.TabIndex = 46
        Me.Label18.Text = "Timer Trigger"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(20, 92)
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
        'TabPageLeds
        '
        Me.TabPageLeds.Controls.Add(Me.nudLedsToLight)
        Me.TabPageLeds.Controls.Add(Me.lblLedsToLight)
        Me.TabPageLeds.Controls.Add(Me.cmbLedsDevice)
        Me.TabPageLeds.Controls.Add(Me.Label20)
        Me.TabPageLeds.Controls.Add(Me.Label26)
        Me.TabPageLeds.Controls.Add(Me.cmbLedsState)
        Me.TabPageLeds.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLeds.Name = "TabPageLeds"
        Me.TabPageLeds.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageLeds.Size = New System.Drawing.Size(458, 154)
        Me.TabPageLeds.TabIndex = 12
        Me.TabPageLeds.Text = "Leds"
        Me.TabPageLeds.UseVisualStyleBackColor = True
        '
        'nudLedsToLight
        '
        Me.nudLedsToLight.Location = New System.Drawing.Point(239, 107)
        Me.nudLedsToLight.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudLedsToLight.Name = "nudLedsToLight"
        Me.nudLedsToLight.Size = New System.Drawing.Size(86, 20)
        Me.nudLedsToLight.TabIndex = 49
        '
        'lblLedsToLight
        '
        Me.lblLedsToLight.AutoSize = True
        Me.lblLedsToLight.Location = New System.Drawing.Point(236, 91)
        Me.lblLedsToLight.Name = "lblLedsToLight"
        Me.lblLedsToLight.Size = New System.Drawing.Size(72, 13)
        Me.lblLedsToLight.TabIndex = 48
        Me.lblLedsToLight.Text = "Leds To Light"
        '
        'cmbLedsDevice
        '
        Me.cmbLedsDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLedsDevice.FormattingEnabled = True
        Me.cmbLedsDevice.Location = New System.Drawing.Point(24, 42)
        Me.cmbLedsDevice.MaxDropDownItems = 20
        Me.cmbLedsDevice.Name = "cmbLedsDevice"
        Me.cmbLedsDevice.Size = New System.Drawing.Size(157, 21)
        Me.cmbLedsDevice.TabIndex = 44
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(21, 26)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 13)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "Device"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(21, 91)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(32, 13)
        Me.Label26.TabIndex = 45
        Me.Label26.Text = "State"
        '
        'cmbLedsState
        '
        Me.cmbLedsState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLedsState.FormattingEnabled = True
        Me.cmbLedsState.Items.AddRange(New Object() {"Lock", "Unlock"})
        Me.cmbLedsState.Location = New System.Drawing.Point(24, 107)
        Me.cmbLedsState.Name = "cmbLedsState"
        Me.cmbLedsState.Size = New System.Drawing.Size(157, 21)
        Me.cmbLedsState.TabIndex = 43
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(0, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(100, 23)
        Me.Label44.TabIndex = 0
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(0, 0)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.TabIndex = 0
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(0, 0)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 0
        '
        'IpTextBox1
        '
        Me.IpTextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.IpTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IpTextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IpTextBox1.IPaddress = "0.0.0.0"
        Me.IpTextBox1.Location = New System.Drawing.Point(3, 3)
        Me.IpTextBox1.Name = "IpTextBox1"
        Me.IpTextBox1.rangeAEnabled = True
        Me.IpTextBox1.rangeAMaximun = 255
        Me.IpTextBox1.rangeAMininum = 0
        Me.IpTextBox1.RangeAValue = 0
        Me.IpTextBox1.rangeBEnabled = True
        Me.IpTextBox1.rangeBMaximun = 255
        Me.IpTextBox1.rangeBMininum = 0
        Me.IpTextBox1.RangeBValue = 0
        Me.IpTextBox1.rangeCEnabled = True
        Me.IpTextBox1.rangeCMaximun = 255
        Me.IpTextBox1.rangeCMininum = 0
        Me.IpTextBox1.RangeCValue = 0
        Me.IpTextBox1.rangeDEnabled = True
        Me.IpTextBox1.rangeDMaximun = 255
        Me.IpTextBox1.rangeDMininum = 0
        Me.IpTextBox1.RangeDValue = 0
        Me.IpTextBox1.Size = New System.Drawing.Size(136, 14)
        Me.IpTextBox1.TabIndex = 6
        '
        'chkIRLearning
        '
        Me.chkIRLearning.AutoSize = True
        Me.chkIRLearning.Location = New System.Drawing.Point(22, 413)
        Me.chkIRLearning.Name = "chkIRLearning"
        Me.chkIRLearning.Size = New System.Drawing.Size(123, 17)
        Me.chkIRLearning.TabIndex = 46
        Me.chkIRLearning.Text = "IR Learning Enabled"
        Me.chkIRLearning.UseVisualStyleBackColor = True
        Me.chkIRLearning.Visible = False
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(22, 215)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(35, 13)
        Me.lblInfo.TabIndex = 49
        Me.lblInfo.Text = "lblInfo"
        Me.lblInfo.Visible = False
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.AutoSize = True
        Me.TableLayoutPanel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel10.Controls.Add(Me.TextBox1, 1, 3)
        Me.TableLayoutPanel10.Controls.Add(Me.IpTextBox1, 1, 0)
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(10, -61)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 4
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(126, 80)
        Me.TableLayoutPanel10.TabIndex = 38
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(11, 63)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(120, 20)
        Me.TextBox1.TabIndex = 5
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "50000"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(22, 238)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(489, 12)
        Me.ProgressBar2.TabIndex = 48
        Me.ProgressBar2.Visible = False
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel11.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.AutoSize = True
        Me.TableLayoutPanel12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel12.ColumnCount = 2
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 14
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel12.TabIndex = 0
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.AutoSize = True
        Me.TableLayoutPanel18.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel18.ColumnCount = 2
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 14
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel18.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(1010, 726)
        Me.Controls.Add(Me.SplitContainer3)
        Me.Controls.Add(Me.mnuSeperator)
        Me.Controls.Add(Me.StatusStripMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmMain"
        Me.Padding = New System.Windows.Forms.Padding(0, 25, 0, 0)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Telvilor K-Config"
        Me.StatusStripMain.ResumeLayout(False)
        Me.StatusStripMain.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ContextMenuSpecificResponseFormat.ResumeLayout(False)
        Me.ContextMenuSpecificResponseFormat.PerformLayout()
        Me.ContextMenuTimeout.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.mnuSeperator.ResumeLayout(False)
        Me.mnuSeperator.PerformLayout()
        Me.ContextMenuCommands.ResumeLayout(False)
        Me.ContextMenuClear.ResumeLayout(False)
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.ContextMenuButtonColor.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TreeToolStrip.ResumeLayout(False)
        Me.TreeToolStrip.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.tabsProjectItem.ResumeLayout(False)
        Me.tabFrontPanel.ResumeLayout(False)
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.PnlTriggers.ResumeLayout(False)
        Me.PnlTriggers.PerformLayout()
        Me.pnlTimer.ResumeLayout(False)
        Me.pnlTimer.PerformLayout()
        CType(Me.nudTimerSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimerMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableTriggersButtons.ResumeLayout(False)
        Me.InactivityPanel.ResumeLayout(False)
        Me.InactivityPanel.PerformLayout()
        CType(Me.nudInactivityTimeoutMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPortsManager.ResumeLayout(False)
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.pnlPortsView.ResumeLayout(False)
        Me.RearPanel.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        CType(Me.pbPortsImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabWebSettings.ResumeLayout(False)
        Me.tabWebSettings.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tabGeneralSettings.ResumeLayout(False)
        Me.tabGeneralSettings.PerformLayout()
        Me.gbConnection.ResumeLayout(False)
        Me.gbConnection.PerformLayout()
        Me.grpGeneralSettings.ResumeLayout(False)
        Me.grpGeneralSettings.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.grpEthSettings.ResumeLayout(False)
        Me.grpEthSettings.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.grpSecure.ResumeLayout(False)
        Me.grpSecure.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.ContextMenuStripTriggers.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudToggleStates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ContextMenuStripTreeItem.ResumeLayout(False)
        Me.ContextMenuStripButton.ResumeLayout(False)
        Me.ContextMenuStripTreePlace.ResumeLayout(False)
        Me.ContextMenuStripTreeDevice.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        Me.SplitContainer3.ResumeLayout(False)
        Me.PanelActionCreator.ResumeLayout(False)
        Me.PanelActionCreator.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.nudWaitDuration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.pnlAction.ResumeLayout(False)
        Me.tabsAction.ResumeLayout(False)
        Me.tabActionSendSerial.ResumeLayout(False)
        Me.tabActionSendSerial.PerformLayout()
        Me.gbTable.ResumeLayout(False)
        Me.gbTable.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlActionSendSerialDriver.ResumeLayout(False)
        Me.pnlActionSendSerialDriver.PerformLayout()
        Me.tabActionRelay.ResumeLayout(False)
        Me.tabActionRelay.PerformLayout()
        Me.pnlRelayPulseDuration.ResumeLayout(False)
        Me.pnlRelayPulseDuration.PerformLayout()
        CType(Me.nudRelayPulseDuration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabActionButtonLight.ResumeLayout(False)
        Me.tabActionButtonLight.PerformLayout()
        Me.tabActionButtonState.ResumeLayout(False)
        Me.tabActionButtonState.PerformLayout()
        Me.tabActionGroupLabel.ResumeLayout(False)
        Me.tabActionGroupLabel.PerformLayout()
        Me.SwitcherTabPage.ResumeLayout(False)
        Me.SwitcherTabPage.PerformLayout()
        Me.tabPowerAmp.ResumeLayout(False)
        Me.tabPowerAmp.PerformLayout()
        CType(Me.trbDbValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPagePanelLock.ResumeLayout(False)
        Me.TabPagePanelLock.PerformLayout()
        Me.TabPageTimers.ResumeLayout(False)
        Me.TabPageTimers.PerformLayout()
        Me.TabPageLeds.ResumeLayout(False)
        Me.TabPageLeds.PerformLayout()
        CType(Me.nudLedsToLight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
