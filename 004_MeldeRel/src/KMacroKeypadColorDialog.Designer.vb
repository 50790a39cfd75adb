<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KMacroKeypadColorDialog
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KMacroKeypadColorDialog))
        Me.TableTriggersButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.KButtonYellow = New KMain.KControls.KButton()
        Me.KButtonMagenta = New KMain.KControls.KButton()
        Me.KButtonBlue = New KMain.KControls.KButton()
        Me.KButtonRed = New KMain.KControls.KButton()
        Me.KButtonGreen = New KMain.KControls.KButton()
        Me.KButtonCyan = New KMain.KControls.KButton()
        Me.ImageListButtonAction = New System.Windows.Forms.ImageList(Me.components)
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.cancelBtn = New System.Windows.Forms.Button()
        Me.pnlColor = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableTriggersButtons.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableTriggersButtons
        '
        Me.TableTriggersButtons.AutoSize = True
        Me.TableTriggersButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.TableTriggersButtons.ColumnCount = 6
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableTriggersButtons.Controls.Add(Me.KButtonYellow, 3, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButtonMagenta, 4, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButtonBlue, 2, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButtonRed, 0, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButtonGreen, 1, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButtonCyan, 5, 0)
        Me.TableTriggersButtons.Location = New System.Drawing.Point(192, 13)
        Me.TableTriggersButtons.Name = "TableTriggersButtons"
        Me.TableTriggersButtons.RowCount = 1
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 18.0!))
        Me.TableTriggersButtons.Size = New System.Drawing.Size(108, 18)
        Me.TableTriggersButtons.TabIndex = 55
        '
        'KButtonYellow
        '
        Me.KButtonYellow.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButtonYellow.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonYellow.BorderRadius = 5
        Me.KButtonYellow.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonYellow.ButtonEnabled = True
        Me.KButtonYellow.ButtonText = "BUTTON"
        Me.KButtonYellow.DisabledImage = Nothing
        Me.KButtonYellow.DrawImage = True
        Me.KButtonYellow.FontSize = 9
        Me.KButtonYellow.Image = My.Resources.Resources.yellow_1
        Me.KButtonYellow.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButtonYellow.Location = New System.Drawing.Point(57, 3)
        Me.KButtonYellow.Name = "KButtonYellow"
        Me.KButtonYellow.OverImage = Nothing
        Me.KButtonYellow.Seleceted = False
        Me.KButtonYellow.SelecetedImage = Nothing
        Me.KButtonYellow.SelectOnClick = False
        Me.KButtonYellow.Size = New System.Drawing.Size(12, 12)
        Me.KButtonYellow.TabIndex = 13
        Me.KButtonYellow.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'KButtonMagenta
        '
        Me.KButtonMagenta.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButtonMagenta.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonMagenta.BorderRadius = 5
        Me.KButtonMagenta.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonMagenta.ButtonEnabled = True
        Me.KButtonMagenta.ButtonText = "BUTTON"
        Me.KButtonMagenta.DisabledImage = Nothing
        Me.KButtonMagenta.DrawImage = True
        Me.KButtonMagenta.FontSize = 9
        Me.KButtonMagenta.Image = My.Resources.Resources.purple_1
        Me.KButtonMagenta.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButtonMagenta.Location = New System.Drawing.Point(75, 3)
        Me.KButtonMagenta.Name = "KButtonMagenta"
        Me.KButtonMagenta.OverImage = Nothing
        Me.KButtonMagenta.Seleceted = False
        Me.KButtonMagenta.SelecetedImage = Nothing
        Me.KButtonMagenta.SelectOnClick = False
        Me.KButtonMagenta.Size = New System.Drawing.Size(12, 12)
        Me.KButtonMagenta.TabIndex = 12
        Me.KButtonMagenta.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'KButtonBlue
        '
        Me.KButtonBlue.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButtonBlue.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonBlue.BorderRadius = 5
        Me.KButtonBlue.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonBlue.ButtonEnabled = True
        Me.KButtonBlue.ButtonText = "BUTTON"
        Me.KButtonBlue.DisabledImage = Nothing
        Me.KButtonBlue.DrawImage = True
        Me.KButtonBlue.FontSize = 9
        Me.KButtonBlue.Image = My.Resources.Resources.Blue_1
        Me.KButtonBlue.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButtonBlue.Location = New System.Drawing.Point(39, 3)
        Me.KButtonBlue.Name = "KButtonBlue"
        Me.KButtonBlue.OverImage = Nothing
        Me.KButtonBlue.Seleceted = False
        Me.KButtonBlue.SelecetedImage = Nothing
        Me.KButtonBlue.SelectOnClick = False
        Me.KButtonBlue.Size = New System.Drawing.Size(12, 12)
        Me.KButtonBlue.TabIndex = 11
        Me.KButtonBlue.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'KButtonRed
        '
        Me.KButtonRed.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButtonRed.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonRed.BorderRadius = 5
        Me.KButtonRed.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonRed.ButtonEnabled = True
        Me.KButtonRed.ButtonText = "BUTTON"
        Me.KButtonRed.DisabledImage = Nothing
        Me.KButtonRed.DrawImage = True
        Me.KButtonRed.FontSize = 9
        Me.KButtonRed.Image = My.Resources.Resources.red_1
        Me.KButtonRed.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButtonRed.Location = New System.Drawing.Point(3, 3)
        Me.KButtonRed.Name = "KButtonRed"
        Me.KButtonRed.OverImage = Nothing
        Me.KButtonRed.Seleceted = False
        Me.KButtonRed.SelecetedImage = Nothing
        Me.KButtonRed.SelectOnClick = False
        Me.KButtonRed.Size = New System.Drawing.Size(12, 12)
        Me.KButtonRed.TabIndex = 10
        Me.KButtonRed.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'KButtonGreen
        '
        Me.KButtonGreen.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButtonGreen.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonGreen.BorderRadius = 5
        Me.KButtonGreen.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonGreen.ButtonEnabled = True
        Me.KButtonGreen.ButtonText = "BUTTON"
        Me.KButtonGreen.DisabledImage = Nothing
        Me.KButtonGreen.DrawImage = True
        Me.KButtonGreen.FontSize = 9
        Me.KButtonGreen.Image = My.Resources.Resources.green_1
        Me.KButtonGreen.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButtonGreen.Location = New System.Drawing.Point(21, 3)
        Me.KButtonGreen.Name = "KButtonGreen"
        Me.KButtonGreen.OverImage = Nothing
        Me.KButtonGreen.Seleceted = False
        Me.KButtonGreen.SelecetedImage = Nothing
        Me.KButtonGreen.SelectOnClick = False
        Me.KButtonGreen.Size = New System.Drawing.Size(12, 12)
        Me.KButtonGreen.TabIndex = 9
        Me.KButtonGreen.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'KButtonCyan
        '
        Me.KButtonCyan.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButtonCyan.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonCyan.BorderRadius = 5
        Me.KButtonCyan.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButtonCyan.ButtonEnabled = True
        Me.KButtonCyan.ButtonText = "BUTTON"
        Me.KButtonCyan.DisabledImage = Nothing
        Me.KButtonCyan.DrawImage = True
        Me.KButtonCyan.FontSize = 9
        Me.KButtonCyan.Image = My.Resources.Resources.lightBlue_1
        Me.KButtonCyan.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButtonCyan.Location = New System.Drawing.Point(93, 3)
        Me.KButtonCyan.Name = "KButtonCyan"
        Me.KButtonCyan.OverImage = Nothing
        Me.KButtonCyan.Seleceted = False
        Me.KButtonCyan.SelecetedImage = Nothing
        Me.KButtonCyan.SelectOnClick = False
        Me.KButtonCyan.Size = New System.Drawing.Size(12, 12)
        Me.KButtonCyan.TabIndex = 5
        Me.KButtonCyan.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        '
        'ImageListButtonAction
        '
        Me.ImageListButtonAction.ImageStream = CType(resources.GetObject("ImageListButtonAction.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListButtonAction.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListButtonAction.Images.SetKeyName(0, "noChange.png")
        Me.ImageListButtonAction.Images.SetKeyName(1, "icon_buttonLightOn.png")
        Me.ImageListButtonAction.Images.SetKeyName(2, "icon_buttonLightOff.png")
        Me.ImageListButtonAction.Images.SetKeyName(3, "icon_buttonLightFastBlink.png")
        Me.ImageListButtonAction.Images.SetKeyName(4, "icon_buttonLightSlowBlink.png")
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.BackColor = System.Drawing.Color.White
        Me.RadioButton1.ImageIndex = 0
        Me.RadioButton1.ImageList = Me.ImageListButtonAction
        Me.RadioButton1.Location = New System.Drawing.Point(11, 13)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(91, 17)
        Me.RadioButton1.TabIndex = 61
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "No Change"
        Me.RadioButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.BackColor = System.Drawing.Color.White
        Me.RadioButton2.ImageIndex = 1
        Me.RadioButton2.ImageList = Me.ImageListButtonAction
        Me.RadioButton2.Location = New System.Drawing.Point(11, 32)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton2.TabIndex = 62
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "On"
        Me.RadioButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.BackColor = System.Drawing.Color.White
        Me.RadioButton3.ImageIndex = 2
        Me.RadioButton3.ImageList = Me.ImageListButtonAction
        Me.RadioButton3.Location = New System.Drawing.Point(11, 51)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton3.TabIndex = 63
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Off"
        Me.RadioButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadioButton3.UseVisualStyleBackColor = False
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.BackColor = System.Drawing.Color.White
        Me.RadioButton4.ImageIndex = 3
        Me.RadioButton4.ImageList = Me.ImageListButtonAction
        Me.RadioButton4.Location = New System.Drawing.Point(11, 70)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton4.TabIndex = 64
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Slow Blink"
        Me.RadioButton4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadioButton4.UseVisualStyleBackColor = False
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(144, 64)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 66
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'cancelBtn
        '
        Me.cancelBtn.Location = New System.Drawing.Point(225, 64)
        Me.cancelBtn.Name = "cancelBtn"
        Me.cancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.cancelBtn.TabIndex = 67
        Me.cancelBtn.Text = "Cancel"
        Me.cancelBtn.UseVisualStyleBackColor = True
        '
        'pnlColor
        '
        Me.pnlColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColor.Location = New System.Drawing.Point(144, 13)
        Me.pnlColor.Name = "pnlColor"
        Me.pnlColor.Size = New System.Drawing.Size(30, 30)
        Me.pnlColor.TabIndex = 68
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TableTriggersButtons)
        Me.Panel1.Controls.Add(Me.pnlColor)
        Me.Panel1.Controls.Add(Me.ButtonOK)
        Me.Panel1.Controls.Add(Me.cancelBtn)
        Me.Panel1.Controls.Add(Me.RadioButton3)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.RadioButton4)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(316, 98)
        Me.Panel1.TabIndex = 69
        '
        'KMacroKeypadColorDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(318, 122)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "KMacroKeypadColorDialog"
        Me.Text = "Color Dialog"
        Me.TableTriggersButtons.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableTriggersButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents KButtonYellow As KMain.KControls.KButton
    Friend WithEvents KButtonMagenta As KMain.KControls.KButton
    Friend WithEvents KButtonBlue As KMain.KControls.KButton
    Friend WithEvents KButtonRed As KMain.KControls.KButton
    Friend WithEvents KButtonGreen As KMain.KControls.KButton
    Friend WithEvents KButtonCyan As KMain.KControls.KButton
    Friend WithEvents ImageListButtonAction As System.Windows.Forms.ImageList
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents cancelBtn As System.Windows.Forms.Button
    Friend WithEvents pnlColor As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
