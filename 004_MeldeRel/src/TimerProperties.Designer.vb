<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class TimerProperties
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
        Me.Cancel_Button = New KMain.KControls.KButton()
        Me.OK_Button = New KMain.KControls.KButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.nudTimerSeconds = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nudTimerMinutes = New System.Windows.Forms.NumericUpDown()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        CType(Me.nudTimerSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimerMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.Color.White
        Me.Cancel_Button.BorderRadius = 5
        Me.Cancel_Button.ButtonBorderColor = System.Drawing.Color.White
        Me.Cancel_Button.ButtonEnabled = True
        Me.Cancel_Button.ButtonText = "Cancel"
        Me.Cancel_Button.DisabledImage = Nothing
        Me.Cancel_Button.DrawImage = False
        Me.Cancel_Button.FontSize = 9
        Me.Cancel_Button.Image = Nothing
        Me.Cancel_Button.ImagePosition = New System.Drawing.Point(0, 0)
        Me.Cancel_Button.Location = New System.Drawing.Point(221, 136)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.OverImage = Nothing
        Me.Cancel_Button.Seleceted = False
        Me.Cancel_Button.SelecetedImage = Nothing
        Me.Cancel_Button.SelectOnClick = False
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'OK_Button
        '
        Me.OK_Button.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.Color.White
        Me.OK_Button.BorderRadius = 5
        Me.OK_Button.ButtonBorderColor = System.Drawing.Color.White
        Me.OK_Button.ButtonEnabled = True
        Me.OK_Button.ButtonText = "OK"
        Me.OK_Button.DisabledImage = Nothing
        Me.OK_Button.DrawImage = False
        Me.OK_Button.FontSize = 9
        Me.OK_Button.Image = Nothing
        Me.OK_Button.ImagePosition = New System.Drawing.Point(0, 0)
        Me.OK_Button.Location = New System.Drawing.Point(148, 136)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.OverImage = Nothing
        Me.OK_Button.Seleceted = False
        Me.OK_Button.SelecetedImage = Nothing
        Me.OK_Button.SelectOnClick = False
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(9, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 19)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Trigger Name:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(166, 95)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 13)
        Me.Label17.TabIndex = 52
        Me.Label17.Text = "Seconds"
        '
        'nudTimerSeconds
        '
        Me.nudTimerSeconds.Location = New System.Drawing.Point(221, 93)
        Me.nudTimerSeconds.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nudTimerSeconds.Name = "nudTimerSeconds"
        Me.nudTimerSeconds.Size = New System.Drawing.Size(54, 20)
        Me.nudTimerSeconds.TabIndex = 51
        Me.nudTimerSeconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTimerSeconds.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(44, 95)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 13)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "Minutes"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(9, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 13)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "Set Timeout to:"
        '
        'nudTimerMinutes
        '
        Me.nudTimerMinutes.Location = New System.Drawing.Point(98, 93)
        Me.nudTimerMinutes.Maximum = New Decimal(New Integer() {1800, 0, 0, 0})
        Me.nudTimerMinutes.Name = "nudTimerMinutes"
        Me.nudTimerMinutes.Size = New System.Drawing.Size(53, 20)
        Me.nudTimerMinutes.TabIndex = 48
        Me.nudTimerMinutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudTimerMinutes.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(96, 37)
        Me.TextBoxName.MaxLength = 30
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(179, 20)
        Me.TextBoxName.TabIndex = 53
        '
        'TimerProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(300, 171)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.nudTimerSeconds)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudTimerMinutes)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TimerProperties"
        Me.Text = "Timer Trigger"
        Me.Controls.SetChildIndex(Me.OK_Button, 0)
        Me.Controls.SetChildIndex(Me.Cancel_Button, 0)
        Me.Controls.SetChildIndex(Me.nudTimerMinutes, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label15, 0)
        Me.Controls.SetChildIndex(Me.nudTimerSeconds, 0)
        Me.Controls.SetChildIndex(Me.TextBoxName, 0)
        Me.Controls.SetChildIndex(Me.Label17, 0)
        Me.Controls.SetChildIndex(Me.Label13, 0)
        CType(Me.nudTimerSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimerMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As KMain.KControls.KButton
    Friend WithEvents Cancel_Button As KMain.KControls.KButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents nudTimerSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nudTimerMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox


End Class
