<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdioThreshold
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblMin = New System.Windows.Forms.Label
        Me.trbMin = New System.Windows.Forms.TrackBar
        Me.lblMax = New System.Windows.Forms.Label
        Me.trbMax = New System.Windows.Forms.TrackBar
        Me.btnSetDefault = New KMain.KControls.KButton
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.trbMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbMax, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 187)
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
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.OverImage = Nothing
        Me.Cancel_Button.Seleceted = False
        Me.Cancel_Button.SelecetedImage = Nothing
        Me.Cancel_Button.SelectOnClick = False
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(46, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Minimum"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(46, 111)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Maximum"
        '
        'lblMin
        '
        Me.lblMin.AutoSize = True
        Me.lblMin.BackColor = System.Drawing.Color.White
        Me.lblMin.Location = New System.Drawing.Point(304, 58)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(34, 13)
        Me.lblMin.TabIndex = 48
        Me.lblMin.Text = "Value"
        '
        'trbMin
        '
        Me.trbMin.BackColor = System.Drawing.Color.White
        Me.trbMin.LargeChange = 1
        Me.trbMin.Location = New System.Drawing.Point(49, 55)
        Me.trbMin.Maximum = 299
        Me.trbMin.Name = "trbMin"
        Me.trbMin.Size = New System.Drawing.Size(246, 45)
        Me.trbMin.TabIndex = 47
        Me.trbMin.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.BackColor = System.Drawing.Color.White
        Me.lblMax.Location = New System.Drawing.Point(304, 130)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(34, 13)
        Me.lblMax.TabIndex = 50
        Me.lblMax.Text = "Value"
        '
        'trbMax
        '
        Me.trbMax.BackColor = System.Drawing.Color.White
        Me.trbMax.LargeChange = 1
        Me.trbMax.Location = New System.Drawing.Point(49, 127)
        Me.trbMax.Maximum = 300
        Me.trbMax.Minimum = 1
        Me.trbMax.Name = "trbMax"
        Me.trbMax.Size = New System.Drawing.Size(246, 45)
        Me.trbMax.TabIndex = 49
        Me.trbMax.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trbMax.Value = 1
        '
        'btnSetDefault
        '
        Me.btnSetDefault.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnSetDefault.BackColor = System.Drawing.Color.White
        Me.btnSetDefault.ButtonBorderColor = System.Drawing.Color.White
        Me.btnSetDefault.ButtonEnabled = True
        Me.btnSetDefault.ButtonText = "Set To Default"
        Me.btnSetDefault.DisabledImage = Nothing
        Me.btnSetDefault.DrawImage = False
        Me.btnSetDefault.FontSize = 9
        Me.btnSetDefault.Image = Nothing
        Me.btnSetDefault.ImagePosition = New System.Drawing.Point(0, 0)
        Me.btnSetDefault.Location = New System.Drawing.Point(49, 190)
        Me.btnSetDefault.Name = "btnSetDefault"
        Me.btnSetDefault.OverImage = Nothing
        Me.btnSetDefault.Seleceted = False
        Me.btnSetDefault.SelecetedImage = Nothing
        Me.btnSetDefault.SelectOnClick = False
        Me.btnSetDefault.Size = New System.Drawing.Size(97, 23)
        Me.btnSetDefault.TabIndex = 51
        '
        'AdioThreshold
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(435, 228)
        Me.Controls.Add(Me.lblMax)
        Me.Controls.Add(Me.trbMax)
        Me.Controls.Add(Me.lblMin)
        Me.Controls.Add(Me.trbMin)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSetDefault)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AdioThreshold"
        Me.Text = "GPI/O  Threshold"
        Me.Controls.SetChildIndex(Me.btnSetDefault, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.trbMin, 0)
        Me.Controls.SetChildIndex(Me.lblMin, 0)
        Me.Controls.SetChildIndex(Me.trbMax, 0)
        Me.Controls.SetChildIndex(Me.lblMax, 0)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.trbMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As KMain.KControls.KButton
    Friend WithEvents Cancel_Button As KMain.KControls.KButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents trbMin As System.Windows.Forms.TrackBar
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents trbMax As System.Windows.Forms.TrackBar
    Friend WithEvents btnSetDefault As KMain.KControls.KButton
End Class
