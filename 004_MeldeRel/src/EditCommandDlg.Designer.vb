<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditCommandDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.txtCommandName = New System.Windows.Forms.TextBox()
        Me.grpCommandData = New System.Windows.Forms.GroupBox()
        Me.chkManualEdit = New System.Windows.Forms.CheckBox()
        Me.txtCommandData = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grpCopyFrom = New System.Windows.Forms.GroupBox()
        Me.rbnButton8 = New System.Windows.Forms.RadioButton()
        Me.rbnButton4 = New System.Windows.Forms.RadioButton()
        Me.rbnButton7 = New System.Windows.Forms.RadioButton()
        Me.rbnButton3 = New System.Windows.Forms.RadioButton()
        Me.rbnButton6 = New System.Windows.Forms.RadioButton()
        Me.rbnButton2 = New System.Windows.Forms.RadioButton()
        Me.rbnButton5 = New System.Windows.Forms.RadioButton()
        Me.rbnButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbnIR = New System.Windows.Forms.RadioButton()
        Me.rbnRegular = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpCommandData.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpCopyFrom.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(75, 333)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 51
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 52
        Me.Cancel_Button.Text = "Cancel"
        '
        'txtCommandName
        '
        Me.txtCommandName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCommandName.Location = New System.Drawing.Point(6, 19)
        Me.txtCommandName.Name = "txtCommandName"
        Me.txtCommandName.Size = New System.Drawing.Size(197, 20)
        Me.txtCommandName.TabIndex = 11
        '
        'grpCommandData
        '
        Me.grpCommandData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.grpCommandData.Controls.Add(Me.chkManualEdit)
        Me.grpCommandData.Controls.Add(Me.txtCommandData)
        Me.grpCommandData.Location = New System.Drawing.Point(12, 122)
        Me.grpCommandData.Name = "grpCommandData"
        Me.grpCommandData.Size = New System.Drawing.Size(209, 70)
        Me.grpCommandData.TabIndex = 2
        Me.grpCommandData.TabStop = False
        Me.grpCommandData.Text = "Command Data"
        '
        'chkManualEdit
        '
        Me.chkManualEdit.AutoSize = True
        Me.chkManualEdit.Location = New System.Drawing.Point(6, 45)
        Me.chkManualEdit.Name = "chkManualEdit"
        Me.chkManualEdit.Size = New System.Drawing.Size(82, 17)
        Me.chkManualEdit.TabIndex = 15
        Me.chkManualEdit.Text = "Manual Edit"
        Me.chkManualEdit.UseVisualStyleBackColor = True
        '
        'txtCommandData
        '
        Me.txtCommandData.Enabled = False
        Me.txtCommandData.Location = New System.Drawing.Point(6, 19)
        Me.txtCommandData.Name = "txtCommandData"
        Me.txtCommandData.Size = New System.Drawing.Size(197, 20)
        Me.txtCommandData.TabIndex = 14
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.txtCommandName)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(209, 46)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Command Name"
        '
        'grpCopyFrom
        '
        Me.grpCopyFrom.Controls.Add(Me.rbnButton8)
        Me.grpCopyFrom.Controls.Add(Me.rbnButton4)
        Me.grpCopyFrom.Controls.Add(Me.rbnButton7)
        Me.grpCopyFrom.Controls.Add(Me.rbnButton3)
        Me.grpCopyFrom.Controls.Add(Me.rbnButton6)
        Me.grpCopyFrom.Controls.Add(Me.rbnButton2)
        Me.grpCopyFrom.Controls.Add(Me.rbnButton5)
        Me.grpCopyFrom.Controls.Add(Me.rbnButton1)
        Me.grpCopyFrom.Location = New System.Drawing.Point(12, 204)
        Me.grpCopyFrom.Name = "grpCopyFrom"
        Me.grpCopyFrom.Size = New System.Drawing.Size(209, 116)
        Me.grpCopyFrom.TabIndex = 3
        Me.grpCopyFrom.TabStop = False
        Me.grpCopyFrom.Text = "Copy From Button"
        '
        'rbnButton8
        '
        Me.rbnButton8.AutoSize = True
        Me.rbnButton8.Location = New System.Drawing.Point(110, 88)
        Me.rbnButton8.Name = "rbnButton8"
        Me.rbnButton8.Size = New System.Drawing.Size(65, 17)
        Me.rbnButton8.TabIndex = 16
        Me.rbnButton8.TabStop = True
        Me.rbnButton8.Text = "Button 8"
        Me.rbnButton8.UseVisualStyleBackColor = True
        '
        'rbnButton4
        '
        Me.rbnButton4.AutoSize = True
        Me.rbnButton4.Location = New System.Drawing.Point(110, 42)
        Me.rbnButton4.Name = "rbnButton4"
        Me.rbnButton4.Size = New System.Drawing.Size(65, 17)
        Me.rbnButton4.TabIndex = 16
        Me.rbnButton4.TabStop = True
        Me.rbnButton4.Text = "Button 4"
        Me.rbnButton4.UseVisualStyleBackColor = True
        '
        'rbnButton7
        '
        Me.rbnButton7.AutoSize = True
        Me.rbnButton7.Location = New System.Drawing.Point(14, 88)
        Me.rbnButton7.Name = "rbnButton7"
        Me.rbnButton7.Size = New System.Drawing.Size(65, 17)
        Me.rbnButton7.TabIndex = 16
        Me.rbnButton7.TabStop = True
        Me.rbnButton7.Text = "Button 7"
        Me.rbnButton7.UseVisualStyleBackColor = True
        '
        'rbnButton3
        '
        Me.rbnButton3.AutoSize = True
        Me.rbnButton3.Location = New System.Drawing.Point(14, 42)
        Me.rbnButton3.Name = "rbnButton3"
        Me.rbnButton3.Size = New System.Drawing.Size(65, 17)
        Me.rbnButton3.TabIndex = 16
        Me.rbnButton3.TabStop = True
        Me.rbnButton3.Text = "Button 3"
        Me.rbnButton3.UseVisualStyleBackColor = True
        '
        'rbnButton6
        '
        Me.rbnButton6.AutoSize = True
        Me.rbnButton6.Location = New System.Drawing.Point(110, 65)
        Me.rbnButton6.Name = "rbnButton6"
        Me.rbnButton6.Size = New System.Drawing.Size(65, 17)
        Me.rbnButton6.TabIndex = 16
        Me.rbnButton6.TabStop = True
        Me.rbnButton6.Text = "Button 6"
        Me.rbnButton6.UseVisualStyleBackColor = True
        '
        'rbnButton2
        '
        Me.rbnButton2.AutoSize = True
        Me.rbnButton2.Location = New System.Drawing.Point(110, 19)
        Me.rbnButton2.Name = "rbnButton2"
        Me.rbnButton2.Size = New System.Drawing.Size(65, 17)
        Me.rbnButton2.TabIndex = 16
        Me.rbnButton2.TabStop = True
        Me.rbnButton2.Text = "Button 2"
        Me.rbnButton2.UseVisualStyleBackColor = True
        '
        'rbnButton5
        '
        Me.rbnButton5.AutoSize = True
        Me.rbnButton5.Location = New System.Drawing.Point(14, 65)
        Me.rbnButton5.Name = "rbnButton5"
        Me.rbnButton5.Size = New System.Drawing.Size(65, 17)
        Me.rbnButton5.TabIndex = 16
        Me.rbnButton5.TabStop = True
        Me.rbnButton5.Text = "Button 5"
        Me.rbnButton5.UseVisualStyleBackColor = True
        '
        'rbnButton1
        '
        Me.rbnButton1.AutoSize = True
        Me.rbnButton1.Location = New System.Drawing.Point(14, 19)
        Me.rbnButton1.Name = "rbnButton1"
        Me.rbnButton1.Size = New System.Drawing.Size(65, 17)
        Me.rbnButton1.TabIndex = 16
        Me.rbnButton1.TabStop = True
        Me.rbnButton1.Text = "Button 1"
        Me.rbnButton1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbnIR)
        Me.GroupBox2.Controls.Add(Me.rbnRegular)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 70)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(208, 40)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Command Type"
        '
        'rbnIR
        '
        Me.rbnIR.AutoSize = True
        Me.rbnIR.Location = New System.Drawing.Point(110, 17)
        Me.rbnIR.Name = "rbnIR"
        Me.rbnIR.Size = New System.Drawing.Size(36, 17)
        Me.rbnIR.TabIndex = 13
        Me.rbnIR.TabStop = True
        Me.rbnIR.Text = "IR"
        Me.rbnIR.UseVisualStyleBackColor = True
        '
        'rbnRegular
        '
        Me.rbnRegular.AutoSize = True
        Me.rbnRegular.Checked = True
        Me.rbnRegular.Location = New System.Drawing.Point(6, 17)
        Me.rbnRegular.Name = "rbnRegular"
        Me.rbnRegular.Size = New System.Drawing.Size(62, 17)
        Me.rbnRegular.TabIndex = 12
        Me.rbnRegular.TabStop = True
        Me.rbnRegular.Text = "Regular"
        Me.rbnRegular.UseVisualStyleBackColor = True
        '
        'EditCommandDlg
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(233, 374)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grpCopyFrom)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpCommandData)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditCommandDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Command Details"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpCommandData.ResumeLayout(False)
        Me.grpCommandData.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpCopyFrom.ResumeLayout(False)
        Me.grpCopyFrom.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtCommandName As System.Windows.Forms.TextBox
    Friend WithEvents grpCommandData As System.Windows.Forms.GroupBox
    Friend WithEvents txtCommandData As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpCopyFrom As System.Windows.Forms.GroupBox
    Friend WithEvents rbnButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkManualEdit As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbnRegular As System.Windows.Forms.RadioButton
    Friend WithEvents rbnIR As System.Windows.Forms.RadioButton
End Class
