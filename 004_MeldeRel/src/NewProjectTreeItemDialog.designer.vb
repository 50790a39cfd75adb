<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewProjectTreeItemDialog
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
        Me.OK_Button = New KMain.KControls.KButton()
        Me.Cancel_Button = New KMain.KControls.KButton()
        Me.lstItems = New System.Windows.Forms.ListBox()
        Me.ListBoxVirtual = New System.Windows.Forms.ListBox()
        Me.LabelVirtual = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.Color.White
        Me.OK_Button.BorderRadius = 5
        Me.OK_Button.ButtonBorderColor = System.Drawing.Color.White
        Me.OK_Button.ButtonEnabled = False
        Me.OK_Button.ButtonText = "OK"
        Me.OK_Button.DisabledImage = Nothing
        Me.OK_Button.DrawImage = False
        Me.OK_Button.FontSize = 9
        Me.OK_Button.Image = Nothing
        Me.OK_Button.ImagePosition = New System.Drawing.Point(0, 0)
        Me.OK_Button.Location = New System.Drawing.Point(152, 238)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.OverImage = Nothing
        Me.OK_Button.Seleceted = False
        Me.OK_Button.SelecetedImage = Nothing
        Me.OK_Button.SelectOnClick = False
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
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
        Me.Cancel_Button.Location = New System.Drawing.Point(225, 238)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.OverImage = Nothing
        Me.Cancel_Button.Seleceted = False
        Me.Cancel_Button.SelecetedImage = Nothing
        Me.Cancel_Button.SelectOnClick = False
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'lstItems
        '
        Me.lstItems.FormattingEnabled = True
        Me.lstItems.Location = New System.Drawing.Point(33, 44)
        Me.lstItems.Name = "lstItems"
        Me.lstItems.Size = New System.Drawing.Size(201, 121)
        Me.lstItems.TabIndex = 3
        '
        'ListBoxVirtual
        '
        Me.ListBoxVirtual.FormattingEnabled = True
        Me.ListBoxVirtual.Location = New System.Drawing.Point(33, 184)
        Me.ListBoxVirtual.Name = "ListBoxVirtual"
        Me.ListBoxVirtual.Size = New System.Drawing.Size(201, 43)
        Me.ListBoxVirtual.TabIndex = 12
        '
        'LabelVirtual
        '
        Me.LabelVirtual.AutoSize = True
        Me.LabelVirtual.BackColor = System.Drawing.Color.White
        Me.LabelVirtual.Location = New System.Drawing.Point(30, 168)
        Me.LabelVirtual.Name = "LabelVirtual"
        Me.LabelVirtual.Size = New System.Drawing.Size(78, 13)
        Me.LabelVirtual.TabIndex = 13
        Me.LabelVirtual.Text = "Virtual Devices"
        '
        'NewProjectTreeItemDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 273)
        Me.Controls.Add(Me.LabelVirtual)
        Me.Controls.Add(Me.ListBoxVirtual)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.lstItems)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewProjectTreeItemDialog"
        Me.Text = "Add Device"
        Me.Controls.SetChildIndex(Me.lstItems, 0)
        Me.Controls.SetChildIndex(Me.OK_Button, 0)
        Me.Controls.SetChildIndex(Me.Cancel_Button, 0)
        Me.Controls.SetChildIndex(Me.ListBoxVirtual, 0)
        Me.Controls.SetChildIndex(Me.LabelVirtual, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As KMain.KControls.KButton
    Friend WithEvents Cancel_Button As KMain.KControls.KButton
    Friend WithEvents lstItems As System.Windows.Forms.ListBox
    Friend WithEvents ListBoxVirtual As System.Windows.Forms.ListBox
    Friend WithEvents LabelVirtual As System.Windows.Forms.Label
End Class
