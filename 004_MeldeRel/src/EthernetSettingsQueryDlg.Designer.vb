<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EthernetSettingsQueryDlg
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New KMain.KControls.KButton()
        Me.Cancel_Button = New KMain.KControls.KButton()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.iptxtAddress = New ipTextbox.ipTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudPort = New System.Windows.Forms.NumericUpDown()
        Me.cmbProtocol = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(142, 145)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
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
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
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
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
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
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.OverImage = Nothing
        Me.Cancel_Button.Seleceted = False
        Me.Cancel_Button.SelecetedImage = Nothing
        Me.Cancel_Button.SelectOnClick = False
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.AutoSize = True
        Me.TableLayoutPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel4.Controls.Add(Me.iptxtAddress, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label8, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.nudPort, 1, 1)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(16, 74)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 3
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(196, 59)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'iptxtAddress
        '
        Me.iptxtAddress.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.iptxtAddress.BackColor = System.Drawing.SystemColors.Window
        Me.iptxtAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.iptxtAddress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.iptxtAddress.IPaddress = "0.0.0.0"
        Me.iptxtAddress.Location = New System.Drawing.Point(3, 16)
        Me.iptxtAddress.Name = "iptxtAddress"
        Me.iptxtAddress.rangeAEnabled = True
        Me.iptxtAddress.rangeAMaximun = CType(255, Integer)
        Me.iptxtAddress.rangeAMininum = CType(0, Integer)
        Me.iptxtAddress.RangeAValue = 0
        Me.iptxtAddress.rangeBEnabled = True
        Me.iptxtAddress.rangeBMaximun = CType(255, Integer)
        Me.iptxtAddress.rangeBMininum = CType(0, Integer)
        Me.iptxtAddress.RangeBValue = 0
        Me.iptxtAddress.rangeCEnabled = True
        Me.iptxtAddress.rangeCMaximun = CType(255, Integer)
        Me.iptxtAddress.rangeCMininum = CType(0, Integer)
        Me.iptxtAddress.RangeCValue = 0
        Me.iptxtAddress.rangeDEnabled = True
        Me.iptxtAddress.rangeDMaximun = CType(255, Integer)
        Me.iptxtAddress.rangeDMininum = CType(0, Integer)
        Me.iptxtAddress.RangeDValue = 0
        Me.iptxtAddress.Size = New System.Drawing.Size(122, 20)
        Me.iptxtAddress.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(35, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "IP Address"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(149, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Port"
        '
        'nudPort
        '
        Me.nudPort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.nudPort.Location = New System.Drawing.Point(131, 16)
        Me.nudPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudPort.Name = "nudPort"
        Me.nudPort.Size = New System.Drawing.Size(62, 20)
        Me.nudPort.TabIndex = 1
        Me.nudPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmbProtocol
        '
        Me.cmbProtocol.FormattingEnabled = True
        Me.cmbProtocol.Items.AddRange(New Object() {"Undefined", "TCP", "UDP"})
        Me.cmbProtocol.Location = New System.Drawing.Point(91, 38)
        Me.cmbProtocol.Name = "cmbProtocol"
        Me.cmbProtocol.Size = New System.Drawing.Size(121, 21)
        Me.cmbProtocol.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(12, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Protocol"
        '
        'EthernetSettingsQueryDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 186)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbProtocol)
        Me.Controls.Add(Me.TableLayoutPanel4)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EthernetSettingsQueryDlg"
        Me.Text = "Ethernet Settings"
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel4, 0)
        Me.Controls.SetChildIndex(Me.cmbProtocol, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.nudPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As KMain.KControls.KButton
    Friend WithEvents Cancel_Button As KMain.KControls.KButton
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents iptxtAddress As ipTextbox.ipTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbProtocol As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
