<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ADIOTriggerPropertiesDialog
    Inherits KMain.KDialog

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New KMain.KControls.KButton
        Me.Cancel_Button = New KMain.KControls.KButton
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbxADIOMode = New System.Windows.Forms.ComboBox
        Me.LevelsPanel = New System.Windows.Forms.Panel
        Me.lblMax = New System.Windows.Forms.Label
        Me.txtMin = New System.Windows.Forms.TextBox
        Me.lblMin = New System.Windows.Forms.Label
        Me.txtMax = New System.Windows.Forms.TextBox
        Me.pnlTimer = New System.Windows.Forms.Panel
        Me.Label17 = New System.Windows.Forms.Label
        Me.nudTimerSeconds = New System.Windows.Forms.NumericUpDown
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.nudTimerMinutes = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbxADIOPort = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.LevelsPanel.SuspendLayout()
        Me.pnlTimer.SuspendLayout()
        CType(Me.nudTimerSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimerMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(142, 230)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.ButtonEnabled = False
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(12, 90)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 13)
        Me.Label18.TabIndex = 48
        Me.Label18.Text = "Behavior"
        '
        'cmbxADIOMode
        '
        Me.cmbxADIOMode.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbxADIOMode.BackColor = System.Drawing.Color.White
        Me.cmbxADIOMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxADIOMode.DropDownWidth = 105
        Me.cmbxADIOMode.FormattingEnabled = True
        Me.cmbxADIOMode.Items.AddRange(New Object() {"Activate on Release (default)", "Activate on Press and Hold", "Toggle(Press - Release)", "Activate on Press and Hold""", "Toggle(1 - 2 - 3 - 4)"})
        Me.cmbxADIOMode.Location = New System.Drawing.Point(17, 106)
        Me.cmbxADIOMode.Name = "cmbxADIOMode"
        Me.cmbxADIOMode.Size = New System.Drawing.Size(170, 21)
        Me.cmbxADIOMode.TabIndex = 45
        '
        'LevelsPanel
        '
        Me.LevelsPanel.BackColor = System.Drawing.Color.White
        Me.LevelsPanel.Controls.Add(Me.lblMax)
        Me.LevelsPanel.Controls.Add(Me.txtMin)
        Me.LevelsPanel.Controls.Add(Me.lblMin)
        Me.LevelsPanel.Controls.Add(Me.txtMax)
        Me.LevelsPanel.Location = New System.Drawing.Point(15, 158)
        Me.LevelsPanel.Name = "LevelsPanel"
        Me.LevelsPanel.Size = New System.Drawing.Size(269, 56)
        Me.LevelsPanel.TabIndex = 50
        Me.LevelsPanel.Visible = False
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.Location = New System.Drawing.Point(140, 4)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(59, 13)
        Me.lblMax.TabIndex = 48
        Me.lblMax.Text = "High Value"
        '
        'txtMin
        '
        Me.txtMin.AcceptsReturn = True
        Me.txtMin.Location = New System.Drawing.Point(8, 20)
        Me.txtMin.MaxLength = 20
        Me.txtMin.Multiline = True
        Me.txtMin.Name = "txtMin"
        Me.txtMin.Size = New System.Drawing.Size(42, 20)
        Me.txtMin.TabIndex = 49
        Me.txtMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMin.WordWrap = False
        '
        'lblMin
        '
        Me.lblMin.AutoSize = True
        Me.lblMin.Location = New System.Drawing.Point(5, 4)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(57, 13)
        Me.lblMin.TabIndex = 47
        Me.lblMin.Text = "Low Value"
        '
        'txtMax
        '
        Me.txtMax.AcceptsReturn = True
        Me.txtMax.Location = New System.Drawing.Point(143, 20)
        Me.txtMax.MaxLength = 20
        Me.txtMax.Multiline = True
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(42, 20)
        Me.txtMax.TabIndex = 50
        Me.txtMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMax.WordWrap = False
        '
        'pnlTimer
        '
        Me.pnlTimer.BackColor = System.Drawing.Color.White
        Me.pnlTimer.Controls.Add(Me.Label17)
        Me.pnlTimer.Controls.Add(Me.nudTimerSeconds)
        Me.pnlTimer.Controls.Add(Me.Label15)
        Me.pnlTimer.Controls.Add(Me.Label13)
        Me.pnlTimer.Controls.Add(Me.nudTimerMinutes)
        Me.pnlTimer.Location = New System.Drawing.Point(15, 142)
        Me.pnlTimer.Name = "pnlTimer"
        Me.pnlTimer.Size = New System.Drawing.Size(269, 25)
        Me.pnlTimer.TabIndex = 52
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
        Me.nudTimerMinutes.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "GPI/O Port"
        '
        'cmbxADIOPort
        '
        Me.cmbxADIOPort.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbxADIOPort.BackColor = System.Drawing.Color.White
        Me.cmbxADIOPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxADIOPort.DropDownWidth = 105
        Me.cmbxADIOPort.FormattingEnabled = True
        Me.cmbxADIOPort.Items.AddRange(New Object() {"Activate on Release (default)", "Activate on Press and Hold", "Toggle(Press - Release)", "Activate on Press and Hold""", "Toggle(1 - 2 - 3 - 4)"})
        Me.cmbxADIOPort.Location = New System.Drawing.Point(17, 56)
        Me.cmbxADIOPort.Name = "cmbxADIOPort"
        Me.cmbxADIOPort.Size = New System.Drawing.Size(170, 21)
        Me.cmbxADIOPort.TabIndex = 53
        '
        'ADIOTriggerPropertiesDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 271)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbxADIOPort)
        Me.Controls.Add(Me.pnlTimer)
        Me.Controls.Add(Me.LevelsPanel)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.cmbxADIOMode)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ADIOTriggerPropertiesDialog"
        Me.Text = "GPI/O Trigger Properties"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.cmbxADIOMode, 0)
        Me.Controls.SetChildIndex(Me.Label18, 0)
        Me.Controls.SetChildIndex(Me.LevelsPanel, 0)
        Me.Controls.SetChildIndex(Me.pnlTimer, 0)
        Me.Controls.SetChildIndex(Me.cmbxADIOPort, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.LevelsPanel.ResumeLayout(False)
        Me.LevelsPanel.PerformLayout()
        Me.pnlTimer.ResumeLayout(False)
        Me.pnlTimer.PerformLayout()
        CType(Me.nudTimerSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimerMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As KMain.KControls.KButton
    Friend WithEvents Cancel_Button As KMain.KControls.KButton
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbxADIOMode As System.Windows.Forms.ComboBox
    Friend WithEvents LevelsPanel As System.Windows.Forms.Panel
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents txtMin As System.Windows.Forms.TextBox
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents txtMax As System.Windows.Forms.TextBox
    Friend WithEvents pnlTimer As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents nudTimerSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nudTimerMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbxADIOPort As System.Windows.Forms.ComboBox

End Class
