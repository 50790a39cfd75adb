<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActionList
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActionList))
        Me.lblstates = New System.Windows.Forms.Label
        Me.nudStates = New System.Windows.Forms.NumericUpDown
        Me.lblToggleStates = New System.Windows.Forms.Label
        Me.nudToggleStates = New System.Windows.Forms.NumericUpDown
        Me.lstActionsList = New System.Windows.Forms.ListBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TableTriggersButtons = New System.Windows.Forms.TableLayoutPanel
        Me.btnDeleteAction = New KMain.KControls.KButton
        Me.btnDownAction = New KMain.KControls.KButton
        Me.btnUpAction = New KMain.KControls.KButton
        Me.btnDuplicateAction = New KMain.KControls.KButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.nudStates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudToggleStates, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableTriggersButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblstates
        '
        Me.lblstates.AutoSize = True
        Me.lblstates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblstates.Location = New System.Drawing.Point(179, 8)
        Me.lblstates.Name = "lblstates"
        Me.lblstates.Size = New System.Drawing.Size(70, 13)
        Me.lblstates.TabIndex = 17
        Me.lblstates.Text = "State Num:"
        Me.lblstates.Visible = False
        '
        'nudStates
        '
        Me.nudStates.BackColor = System.Drawing.SystemColors.Window
        Me.nudStates.Location = New System.Drawing.Point(259, 5)
        Me.nudStates.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.nudStates.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudStates.Name = "nudStates"
        Me.nudStates.Size = New System.Drawing.Size(41, 20)
        Me.nudStates.TabIndex = 18
        Me.nudStates.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudStates.Value = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudStates.Visible = False
        '
        'lblToggleStates
        '
        Me.lblToggleStates.AutoSize = True
        Me.lblToggleStates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblToggleStates.Location = New System.Drawing.Point(165, 8)
        Me.lblToggleStates.Name = "lblToggleStates"
        Me.lblToggleStates.Size = New System.Drawing.Size(79, 13)
        Me.lblToggleStates.TabIndex = 15
        Me.lblToggleStates.Text = "Toggle Num:"
        Me.lblToggleStates.Visible = False
        '
        'nudToggleStates
        '
        Me.nudToggleStates.BackColor = System.Drawing.SystemColors.Window
        Me.nudToggleStates.Location = New System.Drawing.Point(259, 4)
        Me.nudToggleStates.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudToggleStates.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudToggleStates.Name = "nudToggleStates"
        Me.nudToggleStates.Size = New System.Drawing.Size(41, 20)
        Me.nudToggleStates.TabIndex = 16
        Me.nudToggleStates.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudToggleStates.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudToggleStates.Visible = False
        '
        'lstActionsList
        '
        Me.lstActionsList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstActionsList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstActionsList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lstActionsList.FormattingEnabled = True
        Me.lstActionsList.HorizontalScrollbar = True
        Me.lstActionsList.Location = New System.Drawing.Point(0, 0)
        Me.lstActionsList.Margin = New System.Windows.Forms.Padding(10)
        Me.lstActionsList.Name = "lstActionsList"
        Me.lstActionsList.Size = New System.Drawing.Size(339, 267)
        Me.lstActionsList.TabIndex = 13
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableTriggersButtons)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblstates)
        Me.SplitContainer1.Panel1.Controls.Add(Me.nudStates)
        Me.SplitContainer1.Panel1.Controls.Add(Me.nudToggleStates)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblToggleStates)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstActionsList)
        Me.SplitContainer1.Size = New System.Drawing.Size(339, 296)
        Me.SplitContainer1.SplitterDistance = 25
        Me.SplitContainer1.TabIndex = 19
        '
        'TableTriggersButtons
        '
        Me.TableTriggersButtons.ColumnCount = 5
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.Controls.Add(Me.btnDeleteAction, 0, 0)
        Me.TableTriggersButtons.Controls.Add(Me.btnDownAction, 3, 0)
        Me.TableTriggersButtons.Controls.Add(Me.btnUpAction, 2, 0)
        Me.TableTriggersButtons.Controls.Add(Me.btnDuplicateAction, 1, 0)
        Me.TableTriggersButtons.Location = New System.Drawing.Point(8, 3)
        Me.TableTriggersButtons.Name = "TableTriggersButtons"
        Me.TableTriggersButtons.RowCount = 1
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.Size = New System.Drawing.Size(122, 21)
        Me.TableTriggersButtons.TabIndex = 55
        '
        'btnDeleteAction
        '
        Me.btnDeleteAction.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnDeleteAction.BackColor = System.Drawing.Color.White
        Me.btnDeleteAction.BorderRadius = 5
        Me.btnDeleteAction.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.btnDeleteAction.ButtonEnabled = True
        Me.btnDeleteAction.ButtonText = "BUTTON"
        Me.btnDeleteAction.DisabledImage = My.Resources.Resources.icon_onPanelBar_deleteDisab
        Me.btnDeleteAction.DrawImage = True
        Me.btnDeleteAction.FontSize = 9
        Me.btnDeleteAction.Image = My.Resources.Resources.icon_onPanelBar_deleteNormal
        Me.btnDeleteAction.ImagePosition = New System.Drawing.Point(0, 0)
        Me.btnDeleteAction.Location = New System.Drawing.Point(3, 3)
        Me.btnDeleteAction.Name = "btnDeleteAction"
        Me.btnDeleteAction.OverImage = My.Resources.Resources.icon_onPanelBar_deleteOver
        Me.btnDeleteAction.Seleceted = False
        Me.btnDeleteAction.SelecetedImage = Nothing
        Me.btnDeleteAction.SelectOnClick = False
        Me.btnDeleteAction.Size = New System.Drawing.Size(16, 16)
        Me.btnDeleteAction.TabIndex = 3
        Me.btnDeleteAction.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.btnDeleteAction, "Delete Action")
        '
        'btnDownAction
        '
        Me.btnDownAction.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnDownAction.BackColor = System.Drawing.Color.White
        Me.btnDownAction.BorderRadius = 5
        Me.btnDownAction.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.btnDownAction.ButtonEnabled = True
        Me.btnDownAction.ButtonText = "BUTTON"
        Me.btnDownAction.DisabledImage = My.Resources.Resources.icon_onPanelBar_downDisable
        Me.btnDownAction.DrawImage = True
        Me.btnDownAction.FontSize = 9
        Me.btnDownAction.Image = My.Resources.Resources.icon_onPanelBar_downNormal
        Me.btnDownAction.ImagePosition = New System.Drawing.Point(0, 0)
        Me.btnDownAction.Location = New System.Drawing.Point(93, 3)
        Me.btnDownAction.Name = "btnDownAction"
        Me.btnDownAction.OverImage = My.Resources.Resources.icon_onPanelBar_downOver
        Me.btnDownAction.Seleceted = False
        Me.btnDownAction.SelecetedImage = Nothing
        Me.btnDownAction.SelectOnClick = False
        Me.btnDownAction.Size = New System.Drawing.Size(16, 16)
        Me.btnDownAction.TabIndex = 56
        Me.btnDownAction.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.btnDownAction, "Action Down")
        '
        'btnUpAction
        '
        Me.btnUpAction.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnUpAction.BackColor = System.Drawing.Color.White
        Me.btnUpAction.BorderRadius = 5
        Me.btnUpAction.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.btnUpAction.ButtonEnabled = True
        Me.btnUpAction.ButtonText = "BUTTON"
        Me.btnUpAction.DisabledImage = My.Resources.Resources.icon_onPanelBar_upDisabled
        Me.btnUpAction.DrawImage = True
        Me.btnUpAction.FontSize = 9
        Me.btnUpAction.Image = My.Resources.Resources.icon_onPanelBar_upNormal
        Me.btnUpAction.ImagePosition = New System.Drawing.Point(0, 0)
        Me.btnUpAction.Location = New System.Drawing.Point(63, 3)
        Me.btnUpAction.Name = "btnUpAction"
        Me.btnUpAction.OverImage = My.Resources.Resources.icon_onPanelBar_upOver
        Me.btnUpAction.Seleceted = False
        Me.btnUpAction.SelecetedImage = Nothing
        Me.btnUpAction.SelectOnClick = False
        Me.btnUpAction.Size = New System.Drawing.Size(16, 16)
        Me.btnUpAction.TabIndex = 55
        Me.btnUpAction.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.btnUpAction, "Action Up")
        '
        'btnDuplicateAction
        '
        Me.btnDuplicateAction.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnDuplicateAction.BackColor = System.Drawing.Color.White
        Me.btnDuplicateAction.BorderRadius = 5
        Me.btnDuplicateAction.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.btnDuplicateAction.ButtonEnabled = True
        Me.btnDuplicateAction.ButtonText = "BUTTON"
        Me.btnDuplicateAction.DisabledImage = My.Resources.Resources.icon_onPanelBar_CopyDisable
        Me.btnDuplicateAction.DrawImage = True
        Me.btnDuplicateAction.FontSize = 9
        Me.btnDuplicateAction.Image = My.Resources.Resources.icon_onPanelBar_CopyNormal
        Me.btnDuplicateAction.ImagePosition = New System.Drawing.Point(0, 0)
        Me.btnDuplicateAction.Location = New System.Drawing.Point(33, 3)
        Me.btnDuplicateAction.Name = "btnDuplicateAction"
        Me.btnDuplicateAction.OverImage = My.Resources.Resources.icon_onPanelBar_CopyOver
        Me.btnDuplicateAction.Seleceted = False
        Me.btnDuplicateAction.SelecetedImage = Nothing
        Me.btnDuplicateAction.SelectOnClick = False
        Me.btnDuplicateAction.Size = New System.Drawing.Size(16, 16)
        Me.btnDuplicateAction.TabIndex = 57
        Me.btnDuplicateAction.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.btnDuplicateAction, "Duplicate Action")
        '
        'ActionList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(339, 296)
        Me.Controls.Add(Me.SplitContainer1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HideOnClose = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ActionList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Action List"
        CType(Me.nudStates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudToggleStates, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableTriggersButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblstates As System.Windows.Forms.Label
    Friend WithEvents nudStates As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblToggleStates As System.Windows.Forms.Label
    Friend WithEvents nudToggleStates As System.Windows.Forms.NumericUpDown
    Friend WithEvents lstActionsList As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableTriggersButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnDeleteAction As KMain.KControls.KButton
    Friend WithEvents btnDownAction As KMain.KControls.KButton
    Friend WithEvents btnUpAction As KMain.KControls.KButton
    Friend WithEvents btnDuplicateAction As KMain.KControls.KButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
