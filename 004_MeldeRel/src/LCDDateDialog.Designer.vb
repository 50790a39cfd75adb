<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LCDDateDialog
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.KComboTime = New KMain.KControls.KCombo
        Me.Label2 = New System.Windows.Forms.Label
        Me.KComboDate = New KMain.KControls.KCombo
        Me.Label1 = New System.Windows.Forms.Label
        Me.Cancel_Button = New KMain.KControls.KButton
        Me.OK_Button = New KMain.KControls.KButton
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.KComboTime)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.KComboDate)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Cancel_Button)
        Me.Panel1.Controls.Add(Me.OK_Button)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(276, 122)
        Me.Panel1.TabIndex = 69
        '
        'KComboTime
        '
        Me.KComboTime.BackColor = System.Drawing.Color.White
        Me.KComboTime.IsEnabled = True
        Me.KComboTime.KImageList = Nothing
        Me.KComboTime.ListItems.Add("None")
        Me.KComboTime.ListItems.Add("12H Clock")
        Me.KComboTime.ListItems.Add("24H Clock")
        Me.KComboTime.Location = New System.Drawing.Point(93, 46)
        Me.KComboTime.Name = "KComboTime"
        Me.KComboTime.Open = False
        Me.KComboTime.SelectedIndex = -1
        Me.KComboTime.SelectedItem = ""
        Me.KComboTime.ShowLines = 3
        Me.KComboTime.Size = New System.Drawing.Size(156, 24)
        Me.KComboTime.TabIndex = 57
        Me.KComboTime.TextBold = False
        Me.KComboTime.TextSize = 8
        Me.KComboTime.TextValue = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(10, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Time Format:"
        '
        'KComboDate
        '
        Me.KComboDate.BackColor = System.Drawing.Color.White
        Me.KComboDate.IsEnabled = True
        Me.KComboDate.KImageList = Nothing
        Me.KComboDate.ListItems.Add("None")
        Me.KComboDate.ListItems.Add("DD/MM/YY")
        Me.KComboDate.ListItems.Add("MM/DD/YY")
        Me.KComboDate.Location = New System.Drawing.Point(93, 10)
        Me.KComboDate.Name = "KComboDate"
        Me.KComboDate.Open = False
        Me.KComboDate.SelectedIndex = -1
        Me.KComboDate.SelectedItem = ""
        Me.KComboDate.ShowLines = 3
        Me.KComboDate.Size = New System.Drawing.Size(156, 24)
        Me.KComboDate.TabIndex = 55
        Me.KComboDate.TextBold = False
        Me.KComboDate.TextSize = 8
        Me.KComboDate.TextValue = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(10, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Date Format:"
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
        Me.Cancel_Button.Location = New System.Drawing.Point(184, 88)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.OverImage = Nothing
        Me.Cancel_Button.Seleceted = False
        Me.Cancel_Button.SelecetedImage = Nothing
        Me.Cancel_Button.SelectOnClick = False
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 53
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
        Me.OK_Button.Location = New System.Drawing.Point(111, 88)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.OverImage = Nothing
        Me.OK_Button.Seleceted = False
        Me.OK_Button.SelecetedImage = Nothing
        Me.OK_Button.SelectOnClick = False
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 52
        Me.OK_Button.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'LCDDateDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(276, 122)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "LCDDateDialog"
        Me.Text = "Label Dialog"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents KComboTime As KMain.KControls.KCombo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents KComboDate As KMain.KControls.KCombo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As KMain.KControls.KButton
    Friend WithEvents OK_Button As KMain.KControls.KButton
End Class
