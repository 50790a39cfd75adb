<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SerialSettingsQueryDlg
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
        Me.btnDefault = New KMain.KControls.KButton
        Me.OK_Button = New KMain.KControls.KButton
        Me.Cancel_Button = New KMain.KControls.KButton
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbParity = New System.Windows.Forms.ComboBox
        Me.cmbDataBits = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbBaudRate = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbStopBits = New System.Windows.Forms.ComboBox
        Me.lblSerialUnsupported = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnDefault, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(34, 123)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(254, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnDefault
        '
        Me.btnDefault.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnDefault.BackColor = System.Drawing.Color.White
        Me.btnDefault.ButtonBorderColor = System.Drawing.Color.White
        Me.btnDefault.ButtonEnabled = True
        Me.btnDefault.ButtonText = "Defaults"
        Me.btnDefault.DisabledImage = Nothing
        Me.btnDefault.DrawImage = False
        Me.btnDefault.FontSize = 9
        Me.btnDefault.Image = Nothing
        Me.btnDefault.ImagePosition = New System.Drawing.Point(0, 0)
        Me.btnDefault.Location = New System.Drawing.Point(3, 3)
        Me.btnDefault.Margin = New System.Windows.Forms.Padding(3, 3, 30, 3)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.OverImage = Nothing
        Me.btnDefault.Seleceted = False
        Me.btnDefault.SelecetedImage = Nothing
        Me.btnDefault.SelectOnClick = False
        Me.btnDefault.Size = New System.Drawing.Size(75, 23)
        Me.btnDefault.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.White
        Me.OK_Button.ButtonBorderColor = System.Drawing.Color.White
        Me.OK_Button.ButtonEnabled = True
        Me.OK_Button.ButtonText = "OK"
        Me.OK_Button.DisabledImage = Nothing
        Me.OK_Button.DrawImage = False
        Me.OK_Button.FontSize = 9
        Me.OK_Button.Image = Nothing
        Me.OK_Button.ImagePosition = New System.Drawing.Point(0, 0)
        Me.OK_Button.Location = New System.Drawing.Point(111, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.OverImage = Nothing
        Me.OK_Button.Seleceted = False
        Me.OK_Button.SelecetedImage = Nothing
        Me.OK_Button.SelectOnClick = False
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 1
        '
        'Cancel_Button
        '
        Me.Cancel_Button.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.White
        Me.Cancel_Button.ButtonBorderColor = System.Drawing.Color.White
        Me.Cancel_Button.ButtonEnabled = True
        Me.Cancel_Button.ButtonText = "Cancel"
        Me.Cancel_Button.DisabledImage = Nothing
        Me.Cancel_Button.DrawImage = False
        Me.Cancel_Button.FontSize = 9
        Me.Cancel_Button.Image = Nothing
        Me.Cancel_Button.ImagePosition = New System.Drawing.Point(0, 0)
        Me.Cancel_Button.Location = New System.Drawing.Point(184, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.OverImage = Nothing
        Me.Cancel_Button.Seleceted = False
        Me.Cancel_Button.SelecetedImage = Nothing
        Me.Cancel_Button.SelectOnClick = False
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 2
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.AutoSize = True
        Me.TableLayoutPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel3.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbParity, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbDataBits, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbBaudRate, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.cmbStopBits, 3, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(12, 43)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(254, 40)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(148, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Parity"
        '
        'cmbParity
        '
        Me.cmbParity.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParity.FormattingEnabled = True
        Me.cmbParity.Location = New System.Drawing.Point(135, 16)
        Me.cmbParity.Name = "cmbParity"
        Me.cmbParity.Size = New System.Drawing.Size(60, 21)
        Me.cmbParity.TabIndex = 2
        '
        'cmbDataBits
        '
        Me.cmbDataBits.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbDataBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataBits.FormattingEnabled = True
        Me.cmbDataBits.Location = New System.Drawing.Point(79, 16)
        Me.cmbDataBits.Name = "cmbDataBits"
        Me.cmbDataBits.Size = New System.Drawing.Size(50, 21)
        Me.cmbDataBits.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(79, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Data Bits"
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Baud Rate"
        '
        'cmbBaudRate
        '
        Me.cmbBaudRate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbBaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaudRate.FormattingEnabled = True
        Me.cmbBaudRate.Location = New System.Drawing.Point(3, 16)
        Me.cmbBaudRate.Name = "cmbBaudRate"
        Me.cmbBaudRate.Size = New System.Drawing.Size(70, 21)
        Me.cmbBaudRate.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(201, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Stop Bits"
        '
        'cmbStopBits
        '
        Me.cmbStopBits.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmbStopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStopBits.FormattingEnabled = True
        Me.cmbStopBits.Location = New System.Drawing.Point(201, 16)
        Me.cmbStopBits.Name = "cmbStopBits"
        Me.cmbStopBits.Size = New System.Drawing.Size(50, 21)
        Me.cmbStopBits.TabIndex = 3
        '
        'lblSerialUnsupported
        '
        Me.lblSerialUnsupported.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSerialUnsupported.BackColor = System.Drawing.Color.LightCoral
        Me.lblSerialUnsupported.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSerialUnsupported.Location = New System.Drawing.Point(15, 95)
        Me.lblSerialUnsupported.Name = "lblSerialUnsupported"
        Me.lblSerialUnsupported.Size = New System.Drawing.Size(75, 17)
        Me.lblSerialUnsupported.TabIndex = 18
        Me.lblSerialUnsupported.Text = "Unsupported"
        Me.lblSerialUnsupported.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSerialUnsupported.Visible = False
        '
        'SerialSettingsQueryDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 164)
        Me.Controls.Add(Me.lblSerialUnsupported)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SerialSettingsQueryDlg"
        Me.Text = "Serial Settings"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel3, 0)
        Me.Controls.SetChildIndex(Me.lblSerialUnsupported, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As KMain.KControls.KButton
    Friend WithEvents Cancel_Button As KMain.KControls.KButton
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbParity As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbBaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents lblSerialUnsupported As System.Windows.Forms.Label
    Friend WithEvents btnDefault As KMain.KControls.KButton

End Class
