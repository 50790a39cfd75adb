<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DriverTable
    Inherits System.Windows.Forms.Form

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DriverTable))
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
    Me.OK_Button = New System.Windows.Forms.Button
    Me.Cancel_Button = New System.Windows.Forms.Button
    Me.lstviewDriverTable = New System.Windows.Forms.ListView
    Me.CommandIndex = New System.Windows.Forms.ColumnHeader
    Me.CommandData = New System.Windows.Forms.ColumnHeader
    Me.Level = New System.Windows.Forms.ColumnHeader
    Me.cmsTable = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.CopyCommandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PasteCommandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.tbTable = New System.Windows.Forms.TextBox
    Me.Label16 = New System.Windows.Forms.Label
    Me.pnlSerialCommand = New System.Windows.Forms.Panel
    Me.Label7 = New System.Windows.Forms.Label
    Me.grpCommandFormat = New System.Windows.Forms.GroupBox
    Me.rbnFormatString = New System.Windows.Forms.RadioButton
    Me.rbnFormatDecimal = New System.Windows.Forms.RadioButton
    Me.rbnFormatHex = New System.Windows.Forms.RadioButton
    Me.txtCommandData = New System.Windows.Forms.TextBox
    Me.nudLevels = New System.Windows.Forms.NumericUpDown
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.nudRows = New System.Windows.Forms.NumericUpDown
    Me.TableLayoutPanel1.SuspendLayout()
    Me.cmsTable.SuspendLayout()
    Me.pnlSerialCommand.SuspendLayout()
    Me.grpCommandFormat.SuspendLayout()
    CType(Me.nudLevels, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox1.SuspendLayout()
    CType(Me.nudRows, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TableLayoutPanel1.ColumnCount = 2
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(469, 494)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 1
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
    Me.TableLayoutPanel1.TabIndex = 0
    '
    'OK_Button
    '
    Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.OK_Button.Location = New System.Drawing.Point(3, 3)
    Me.OK_Button.Name = "OK_Button"
    Me.OK_Button.Size = New System.Drawing.Size(67, 23)
    Me.OK_Button.TabIndex = 0
    Me.OK_Button.Text = "OK"
    '
    'Cancel_Button
    '
    Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
    Me.Cancel_Button.Name = "Cancel_Button"
    Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
    Me.Cancel_Button.TabIndex = 1
    Me.Cancel_Button.Text = "Cancel"
    '
    'lstviewDriverTable
    '
    Me.lstviewDriverTable.BackColor = System.Drawing.SystemColors.Window
    Me.lstviewDriverTable.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CommandIndex, Me.CommandData, Me.Level})
    Me.lstviewDriverTable.ContextMenuStrip = Me.cmsTable
    Me.lstviewDriverTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
    Me.lstviewDriverTable.FullRowSelect = True
    Me.lstviewDriverTable.GridLines = True
    Me.lstviewDriverTable.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lstviewDriverTable.HideSelection = False
    Me.lstviewDriverTable.Location = New System.Drawing.Point(18, 139)
    Me.lstviewDriverTable.MultiSelect = False
    Me.lstviewDriverTable.Name = "lstviewDriverTable"
    Me.lstviewDriverTable.Size = New System.Drawing.Size(597, 261)
    Me.lstviewDriverTable.TabIndex = 80
    Me.lstviewDriverTable.UseCompatibleStateImageBehavior = False
    Me.lstviewDriverTable.View = System.Windows.Forms.View.Details
    '
    'CommandIndex
    '
    Me.CommandIndex.Text = "Index"
    Me.CommandIndex.Width = 93
    '
    'CommandData
    '
    Me.CommandData.Text = "Command Data"
    Me.CommandData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.CommandData.Width = 412
    '
    'Level
    '
    Me.Level.Text = "Level"
    Me.Level.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.Level.Width = 87
    '
    'cmsTable
    '
    Me.cmsTable.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyCommandToolStripMenuItem, Me.PasteCommandToolStripMenuItem})
    Me.cmsTable.Name = "cmsTable"
    Me.cmsTable.Size = New System.Drawing.Size(152, 48)
    '
    'CopyCommandToolStripMenuItem
    '
    Me.CopyCommandToolStripMenuItem.Name = "CopyCommandToolStripMenuItem"
    Me.CopyCommandToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
    Me.CopyCommandToolStripMenuItem.Text = "Copy Command"
    '
    'PasteCommandToolStripMenuItem
    '
    Me.PasteCommandToolStripMenuItem.Name = "PasteCommandToolStripMenuItem"
    Me.PasteCommandToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
    Me.PasteCommandToolStripMenuItem.Text = "Paste Command"
    '
    'tbTable
    '
    Me.tbTable.BackColor = System.Drawing.SystemColors.Control
    Me.tbTable.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.tbTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
    Me.tbTable.Location = New System.Drawing.Point(140, 12)
    Me.tbTable.Multiline = True
    Me.tbTable.Name = "tbTable"
    Me.tbTable.ReadOnly = True
    Me.tbTable.Size = New System.Drawing.Size(294, 27)
    Me.tbTable.TabIndex = 83
    Me.tbTable.Text = "A Text"
    '
    'Label16
    '
    Me.Label16.AutoSize = True
    Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
    Me.Label16.Location = New System.Drawing.Point(15, 12)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.Size(97, 13)
    Me.Label16.TabIndex = 82
    Me.Label16.Text = "Selected Table:"
    '
    'pnlSerialCommand
    '
    Me.pnlSerialCommand.Controls.Add(Me.Label7)
    Me.pnlSerialCommand.Location = New System.Drawing.Point(18, 415)
    Me.pnlSerialCommand.Name = "pnlSerialCommand"
    Me.pnlSerialCommand.Size = New System.Drawing.Size(391, 108)
    Me.pnlSerialCommand.TabIndex = 84
    Me.pnlSerialCommand.Visible = False
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(9, 8)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(346, 91)
    Me.Label7.TabIndex = 0
    Me.Label7.Text = resources.GetString("Label7.Text")
    '
    'grpCommandFormat
    '
    Me.grpCommandFormat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.grpCommandFormat.Controls.Add(Me.rbnFormatString)
    Me.grpCommandFormat.Controls.Add(Me.rbnFormatDecimal)
    Me.grpCommandFormat.Controls.Add(Me.rbnFormatHex)
    Me.grpCommandFormat.Location = New System.Drawing.Point(290, 45)
    Me.grpCommandFormat.Name = "grpCommandFormat"
    Me.grpCommandFormat.Size = New System.Drawing.Size(187, 44)
    Me.grpCommandFormat.TabIndex = 4
    Me.grpCommandFormat.TabStop = False
    Me.grpCommandFormat.Text = "Display command string as"
    '
    'rbnFormatString
    '
    Me.rbnFormatString.AutoSize = True
    Me.rbnFormatString.Checked = True
    Me.rbnFormatString.Location = New System.Drawing.Point(125, 19)
    Me.rbnFormatString.Name = "rbnFormatString"
    Me.rbnFormatString.Size = New System.Drawing.Size(52, 17)
    Me.rbnFormatString.TabIndex = 2
    Me.rbnFormatString.TabStop = True
    Me.rbnFormatString.Text = "ASCII"
    Me.rbnFormatString.UseVisualStyleBackColor = True
    '
    'rbnFormatDecimal
    '
    Me.rbnFormatDecimal.AutoSize = True
    Me.rbnFormatDecimal.Location = New System.Drawing.Point(56, 19)
    Me.rbnFormatDecimal.Name = "rbnFormatDecimal"
    Me.rbnFormatDecimal.Size = New System.Drawing.Size(63, 17)
    Me.rbnFormatDecimal.TabIndex = 1
    Me.rbnFormatDecimal.Text = "Decimal"
    Me.rbnFormatDecimal.UseVisualStyleBackColor = True
    '
    'rbnFormatHex
    '
    Me.rbnFormatHex.AutoSize = True
    Me.rbnFormatHex.Location = New System.Drawing.Point(6, 19)
    Me.rbnFormatHex.Name = "rbnFormatHex"
    Me.rbnFormatHex.Size = New System.Drawing.Size(44, 17)
    Me.rbnFormatHex.TabIndex = 0
    Me.rbnFormatHex.Text = "Hex"
    Me.rbnFormatHex.UseVisualStyleBackColor = True
    '
    'txtCommandData
    '
    Me.txtCommandData.Location = New System.Drawing.Point(114, 224)
    Me.txtCommandData.Name = "txtCommandData"
    Me.txtCommandData.Size = New System.Drawing.Size(411, 20)
    Me.txtCommandData.TabIndex = 85
    Me.txtCommandData.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    Me.txtCommandData.Visible = False
    '
    'nudLevels
    '
    Me.nudLevels.Location = New System.Drawing.Point(528, 267)
    Me.nudLevels.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
    Me.nudLevels.Name = "nudLevels"
    Me.nudLevels.Size = New System.Drawing.Size(74, 20)
    Me.nudLevels.TabIndex = 86
    Me.nudLevels.Visible = False
    '
    'GroupBox1
    '
    Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.GroupBox1.Controls.Add(Me.nudRows)
    Me.GroupBox1.Location = New System.Drawing.Point(18, 45)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(187, 44)
    Me.GroupBox1.TabIndex = 5
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Select number of rows"
    '
    'nudRows
    '
    Me.nudRows.Location = New System.Drawing.Point(12, 16)
    Me.nudRows.Name = "nudRows"
    Me.nudRows.Size = New System.Drawing.Size(120, 20)
    Me.nudRows.TabIndex = 0
    '
    'DriverTable
    '
    Me.AcceptButton = Me.OK_Button
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.CancelButton = Me.Cancel_Button
    Me.ClientSize = New System.Drawing.Size(639, 538)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.nudLevels)
    Me.Controls.Add(Me.txtCommandData)
    Me.Controls.Add(Me.tbTable)
    Me.Controls.Add(Me.grpCommandFormat)
    Me.Controls.Add(Me.Label16)
    Me.Controls.Add(Me.pnlSerialCommand)
    Me.Controls.Add(Me.lstviewDriverTable)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "DriverTable"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Table Details"
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.cmsTable.ResumeLayout(False)
    Me.pnlSerialCommand.ResumeLayout(False)
    Me.pnlSerialCommand.PerformLayout()
    Me.grpCommandFormat.ResumeLayout(False)
    Me.grpCommandFormat.PerformLayout()
    CType(Me.nudLevels, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox1.ResumeLayout(False)
    CType(Me.nudRows, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents OK_Button As System.Windows.Forms.Button
  Friend WithEvents Cancel_Button As System.Windows.Forms.Button
  Friend WithEvents lstviewDriverTable As System.Windows.Forms.ListView
  Friend WithEvents CommandIndex As System.Windows.Forms.ColumnHeader
  Friend WithEvents CommandData As System.Windows.Forms.ColumnHeader
  Friend WithEvents Level As System.Windows.Forms.ColumnHeader
  Friend WithEvents tbTable As System.Windows.Forms.TextBox
  Friend WithEvents Label16 As System.Windows.Forms.Label
  Friend WithEvents pnlSerialCommand As System.Windows.Forms.Panel
  Friend WithEvents grpCommandFormat As System.Windows.Forms.GroupBox
  Friend WithEvents rbnFormatString As System.Windows.Forms.RadioButton
  Friend WithEvents rbnFormatDecimal As System.Windows.Forms.RadioButton
  Friend WithEvents rbnFormatHex As System.Windows.Forms.RadioButton
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents txtCommandData As System.Windows.Forms.TextBox
  Friend WithEvents nudLevels As System.Windows.Forms.NumericUpDown
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents nudRows As System.Windows.Forms.NumericUpDown
  Friend WithEvents cmsTable As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents CopyCommandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents PasteCommandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
