<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeypadColorDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KeypadColorDialog))
        Me.TableTriggersButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.KButton27 = New KMain.KControls.KButton()
        Me.KButton26 = New KMain.KControls.KButton()
        Me.KButton25 = New KMain.KControls.KButton()
        Me.KButton24 = New KMain.KControls.KButton()
        Me.KButton23 = New KMain.KControls.KButton()
        Me.KButton22 = New KMain.KControls.KButton()
        Me.KButton21 = New KMain.KControls.KButton()
        Me.KButton20 = New KMain.KControls.KButton()
        Me.KButton19 = New KMain.KControls.KButton()
        Me.KButton18 = New KMain.KControls.KButton()
        Me.KButton17 = New KMain.KControls.KButton()
        Me.KButton16 = New KMain.KControls.KButton()
        Me.KButton15 = New KMain.KControls.KButton()
        Me.KButton14 = New KMain.KControls.KButton()
        Me.KButton13 = New KMain.KControls.KButton()
        Me.KButton12 = New KMain.KControls.KButton()
        Me.KButton11 = New KMain.KControls.KButton()
        Me.KButton10 = New KMain.KControls.KButton()
        Me.KButton9 = New KMain.KControls.KButton()
        Me.KButton8 = New KMain.KControls.KButton()
        Me.KButton7 = New KMain.KControls.KButton()
        Me.KButton6 = New KMain.KControls.KButton()
        Me.KButton5 = New KMain.KControls.KButton()
        Me.KButton4 = New KMain.KControls.KButton()
        Me.KButton3 = New KMain.KControls.KButton()
        Me.KButton2 = New KMain.KControls.KButton()
        Me.KButton1 = New KMain.KControls.KButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ImageListButtonAction = New System.Windows.Forms.ImageList(Me.components)
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.cancelBtn = New System.Windows.Forms.Button()
        Me.pnlColor = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableTriggersButtons.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableTriggersButtons
        '
        Me.TableTriggersButtons.AutoSize = True
        Me.TableTriggersButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.TableTriggersButtons.ColumnCount = 9
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableTriggersButtons.Controls.Add(Me.KButton27, 3, 2)
        Me.TableTriggersButtons.Controls.Add(Me.KButton26, 4, 2)
        Me.TableTriggersButtons.Controls.Add(Me.KButton25, 1, 2)
        Me.TableTriggersButtons.Controls.Add(Me.KButton24, 2, 2)
        Me.TableTriggersButtons.Controls.Add(Me.KButton23, 7, 2)
        Me.TableTriggersButtons.Controls.Add(Me.KButton22, 8, 2)
        Me.TableTriggersButtons.Controls.Add(Me.KButton21, 5, 2)
        Me.TableTriggersButtons.Controls.Add(Me.KButton20, 6, 2)
        Me.TableTriggersButtons.Controls.Add(Me.KButton19, 6, 1)
        Me.TableTriggersButtons.Controls.Add(Me.KButton18, 5, 1)
        Me.TableTriggersButtons.Controls.Add(Me.KButton17, 7, 1)
        Me.TableTriggersButtons.Controls.Add(Me.KButton16, 0, 2)
        Me.TableTriggersButtons.Controls.Add(Me.KButton15, 8, 1)
        Me.TableTriggersButtons.Controls.Add(Me.KButton14, 4, 1)
        Me.TableTriggersButtons.Controls.Add(Me.KButton13, 1, 1)
        Me.TableTriggersButtons.Controls.Add(Me.KButton12, 2, 1)
        Me.TableTriggersButtons.Controls.Add(Me.KButton11, 3, 1)
        Me.TableTriggersButtons.Controls.Add(Me.KButton10, 3, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButton9, 4, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButton8, 2, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButton7, 0, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButton6, 1, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButton5, 8, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButton4, 0, 1)
        Me.TableTriggersButtons.Controls.Add(Me.KButton3, 7, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButton2, 5, 0)
        Me.TableTriggersButtons.Controls.Add(Me.KButton1, 6, 0)
        Me.TableTriggersButtons.Location = New System.Drawing.Point(137, 15)
        Me.TableTriggersButtons.Name = "TableTriggersButtons"
        Me.TableTriggersButtons.RowCount = 3
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableTriggersButtons.Size = New System.Drawing.Size(163, 55)
        Me.TableTriggersButtons.TabIndex = 55
        '
        'KButton27
        '
        Me.KButton27.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton27.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton27.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton27.ButtonEnabled = True
        Me.KButton27.ButtonText = "BUTTON"
        Me.KButton27.DisabledImage = Nothing
        Me.KButton27.DrawImage = True
        Me.KButton27.Image = Global.MeldeRel.My.Resources.Resources.green_3
        Me.KButton27.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton27.Location = New System.Drawing.Point(57, 39)
        Me.KButton27.Name = "KButton27"
        Me.KButton27.OverImage = Nothing
        Me.KButton27.Seleceted = False
        Me.KButton27.SelecetedImage = Nothing
        Me.KButton27.SelectOnClick = False
        Me.KButton27.Size = New System.Drawing.Size(12, 12)
        Me.KButton27.TabIndex = 30
        '
        'KButton26
        '
        Me.KButton26.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton26.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton26.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton26.ButtonEnabled = True
        Me.KButton26.ButtonText = "BUTTON"
        Me.KButton26.DisabledImage = Nothing
        Me.KButton26.DrawImage = True
        Me.KButton26.Image = Global.MeldeRel.My.Resources.Resources.yellow_3
        Me.KButton26.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton26.Location = New System.Drawing.Point(75, 39)
        Me.KButton26.Name = "KButton26"
        Me.KButton26.OverImage = Nothing
        Me.KButton26.Seleceted = False
        Me.KButton26.SelecetedImage = Nothing
        Me.KButton26.SelectOnClick = False
        Me.KButton26.Size = New System.Drawing.Size(12, 12)
        Me.KButton26.TabIndex = 29
        '
        'KButton25
        '
        Me.KButton25.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton25.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton25.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton25.ButtonEnabled = True
        Me.KButton25.ButtonText = "BUTTON"
        Me.KButton25.DisabledImage = Nothing
        Me.KButton25.DrawImage = True
        Me.KButton25.Image = Global.MeldeRel.My.Resources.Resources.Blue_3
        Me.KButton25.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton25.Location = New System.Drawing.Point(21, 39)
        Me.KButton25.Name = "KButton25"
        Me.KButton25.OverImage = Nothing
        Me.KButton25.Seleceted = False
        Me.KButton25.SelecetedImage = Nothing
        Me.KButton25.SelectOnClick = False
        Me.KButton25.Size = New System.Drawing.Size(12, 12)
        Me.KButton25.TabIndex = 28
        '
        'KButton24
        '
        Me.KButton24.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton24.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton24.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton24.ButtonEnabled = True
        Me.KButton24.ButtonText = "BUTTON"
        Me.KButton24.DisabledImage = Nothing
        Me.KButton24.DrawImage = True
        Me.KButton24.Image = Global.MeldeRel.My.Resources.Resources.lightBlue_3
        Me.KButton24.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton24.Location = New System.Drawing.Point(39, 39)
        Me.KButton24.Name = "KButton24"
        Me.KButton24.OverImage = Nothing
        Me.KButton24.Seleceted = False
        Me.KButton24.SelecetedImage = Nothing
        Me.KButton24.SelectOnClick = False
        Me.KButton24.Size = New System.Drawing.Size(12, 12)
        Me.KButton24.TabIndex = 27
        '
        'KButton23
        '
        Me.KButton23.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton23.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton23.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton23.ButtonEnabled = True
        Me.KButton23.ButtonText = "BUTTON"
        Me.KButton23.DisabledImage = Nothing
        Me.KButton23.DrawImage = True
        Me.KButton23.Image = Global.MeldeRel.My.Resources.Resources.orange_3
        Me.KButton23.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton23.Location = New System.Drawing.Point(129, 39)
        Me.KButton23.Name = "KButton23"
        Me.KButton23.OverImage = Nothing
        Me.KButton23.Seleceted = False
        Me.KButton23.SelecetedImage = Nothing
        Me.KButton23.SelectOnClick = False
        Me.KButton23.Size = New System.Drawing.Size(12, 12)
        Me.KButton23.TabIndex = 26
        '
        'KButton22
        '
        Me.KButton22.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton22.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton22.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton22.ButtonEnabled = True
        Me.KButton22.ButtonText = "BUTTON"
        Me.KButton22.DisabledImage = Nothing
        Me.KButton22.DrawImage = True
        Me.KButton22.Image = Global.MeldeRel.My.Resources.Resources.pink_3
        Me.KButton22.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton22.Location = New System.Drawing.Point(147, 39)
        Me.KButton22.Name = "KButton22"
        Me.KButton22.OverImage = Nothing
        Me.KButton22.Seleceted = False
        Me.KButton22.SelecetedImage = Nothing
        Me.KButton22.SelectOnClick = False
        Me.KButton22.Size = New System.Drawing.Size(12, 12)
        Me.KButton22.TabIndex = 25
        '
        'KButton21
        '
        Me.KButton21.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton21.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton21.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton21.ButtonEnabled = True
        Me.KButton21.ButtonText = "BUTTON"
        Me.KButton21.DisabledImage = Nothing
        Me.KButton21.DrawImage = True
        Me.KButton21.Image = Global.MeldeRel.My.Resources.Resources.red_3
        Me.KButton21.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton21.Location = New System.Drawing.Point(93, 39)
        Me.KButton21.Name = "KButton21"
        Me.KButton21.OverImage = Nothing
        Me.KButton21.Seleceted = False
        Me.KButton21.SelecetedImage = Nothing
        Me.KButton21.SelectOnClick = False
        Me.KButton21.Size = New System.Drawing.Size(12, 12)
        Me.KButton21.TabIndex = 24
        '
        'KButton20
        '
        Me.KButton20.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton20.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton20.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton20.ButtonEnabled = True
        Me.KButton20.ButtonText = "BUTTON"
        Me.KButton20.DisabledImage = Nothing
        Me.KButton20.DrawImage = True
        Me.KButton20.Image = Global.MeldeRel.My.Resources.Resources.purple_3
        Me.KButton20.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton20.Location = New System.Drawing.Point(111, 39)
        Me.KButton20.Name = "KButton20"
        Me.KButton20.OverImage = Nothing
        Me.KButton20.Seleceted = False
        Me.KButton20.SelecetedImage = Nothing
        Me.KButton20.SelectOnClick = False
        Me.KButton20.Size = New System.Drawing.Size(12, 12)
        Me.KButton20.TabIndex = 23
        '
        'KButton19
        '
        Me.KButton19.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton19.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton19.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton19.ButtonEnabled = True
        Me.KButton19.ButtonText = "BUTTON"
        Me.KButton19.DisabledImage = Nothing
        Me.KButton19.DrawImage = True
        Me.KButton19.Image = Global.MeldeRel.My.Resources.Resources.purple_2
        Me.KButton19.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton19.Location = New System.Drawing.Point(111, 21)
        Me.KButton19.Name = "KButton19"
        Me.KButton19.OverImage = Nothing
        Me.KButton19.Seleceted = False
        Me.KButton19.SelecetedImage = Nothing
        Me.KButton19.SelectOnClick = False
        Me.KButton19.Size = New System.Drawing.Size(12, 12)
        Me.KButton19.TabIndex = 22
        '
        'KButton18
        '
        Me.KButton18.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton18.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton18.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton18.ButtonEnabled = True
        Me.KButton18.ButtonText = "BUTTON"
        Me.KButton18.DisabledImage = Nothing
        Me.KButton18.DrawImage = True
        Me.KButton18.Image = Global.MeldeRel.My.Resources.Resources.red_2
        Me.KButton18.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton18.Location = New System.Drawing.Point(93, 21)
        Me.KButton18.Name = "KButton18"
        Me.KButton18.OverImage = Nothing
        Me.KButton18.Seleceted = False
        Me.KButton18.SelecetedImage = Nothing
        Me.KButton18.SelectOnClick = False
        Me.KButton18.Size = New System.Drawing.Size(12, 12)
        Me.KButton18.TabIndex = 21
        '
        'KButton17
        '
        Me.KButton17.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton17.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton17.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton17.ButtonEnabled = True
        Me.KButton17.ButtonText = "BUTTON"
        Me.KButton17.DisabledImage = Nothing
        Me.KButton17.DrawImage = True
        Me.KButton17.Image = Global.MeldeRel.My.Resources.Resources.orange_2
        Me.KButton17.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton17.Location = New System.Drawing.Point(129, 21)
        Me.KButton17.Name = "KButton17"
        Me.KButton17.OverImage = Nothing
        Me.KButton17.Seleceted = False
        Me.KButton17.SelecetedImage = Nothing
        Me.KButton17.SelectOnClick = False
        Me.KButton17.Size = New System.Drawing.Size(12, 12)
        Me.KButton17.TabIndex = 20
        '
        'KButton16
        '
        Me.KButton16.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton16.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton16.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton16.ButtonEnabled = True
        Me.KButton16.ButtonText = "BUTTON"
        Me.KButton16.DisabledImage = Nothing
        Me.KButton16.DrawImage = True
        Me.KButton16.Image = Global.MeldeRel.My.Resources.Resources.white_3
        Me.KButton16.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton16.Location = New System.Drawing.Point(3, 39)
        Me.KButton16.Name = "KButton16"
        Me.KButton16.OverImage = Nothing
        Me.KButton16.Seleceted = False
        Me.KButton16.SelecetedImage = Nothing
        Me.KButton16.SelectOnClick = False
        Me.KButton16.Size = New System.Drawing.Size(12, 12)
        Me.KButton16.TabIndex = 19
        '
        'KButton15
        '
        Me.KButton15.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton15.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton15.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton15.ButtonEnabled = True
        Me.KButton15.ButtonText = "BUTTON"
        Me.KButton15.DisabledImage = Nothing
        Me.KButton15.DrawImage = True
        Me.KButton15.Image = Global.MeldeRel.My.Resources.Resources.pink_2
        Me.KButton15.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton15.Location = New System.Drawing.Point(147, 21)
        Me.KButton15.Name = "KButton15"
        Me.KButton15.OverImage = Nothing
        Me.KButton15.Seleceted = False
        Me.KButton15.SelecetedImage = Nothing
        Me.KButton15.SelectOnClick = False
        Me.KButton15.Size = New System.Drawing.Size(12, 12)
        Me.KButton15.TabIndex = 18
        '
        'KButton14
        '
        Me.KButton14.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton14.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton14.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton14.ButtonEnabled = True
        Me.KButton14.ButtonText = "BUTTON"
        Me.KButton14.DisabledImage = Nothing
        Me.KButton14.DrawImage = True
        Me.KButton14.Image = Global.MeldeRel.My.Resources.Resources.yellow_2
        Me.KButton14.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton14.Location = New System.Drawing.Point(75, 21)
        Me.KButton14.Name = "KButton14"
        Me.KButton14.OverImage = Nothing
        Me.KButton14.Seleceted = False
        Me.KButton14.SelecetedImage = Nothing
        Me.KButton14.SelectOnClick = False
        Me.KButton14.Size = New System.Drawing.Size(12, 12)
        Me.KButton14.TabIndex = 17
        '
        'KButton13
        '
        Me.KButton13.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton13.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton13.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton13.ButtonEnabled = True
        Me.KButton13.ButtonText = "BUTTON"
        Me.KButton13.DisabledImage = Nothing
        Me.KButton13.DrawImage = True
        Me.KButton13.Image = Global.MeldeRel.My.Resources.Resources.Blue_2
        Me.KButton13.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton13.Location = New System.Drawing.Point(21, 21)
        Me.KButton13.Name = "KButton13"
        Me.KButton13.OverImage = Nothing
        Me.KButton13.Seleceted = False
        Me.KButton13.SelecetedImage = Nothing
        Me.KButton13.SelectOnClick = False
        Me.KButton13.Size = New System.Drawing.Size(12, 12)
        Me.KButton13.TabIndex = 16
        '
        'KButton12
        '
        Me.KButton12.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton12.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton12.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton12.ButtonEnabled = True
        Me.KButton12.ButtonText = "BUTTON"
        Me.KButton12.DisabledImage = Nothing
        Me.KButton12.DrawImage = True
        Me.KButton12.Image = Global.MeldeRel.My.Resources.Resources.lightBlue_2
        Me.KButton12.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton12.Location = New System.Drawing.Point(39, 21)
        Me.KButton12.Name = "KButton12"
        Me.KButton12.OverImage = Nothing
        Me.KButton12.Seleceted = False
        Me.KButton12.SelecetedImage = Nothing
        Me.KButton12.SelectOnClick = False
        Me.KButton12.Size = New System.Drawing.Size(12, 12)
        Me.KButton12.TabIndex = 15
        '
        'KButton11
        '
        Me.KButton11.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton11.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton11.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton11.ButtonEnabled = True
        Me.KButton11.ButtonText = "BUTTON"
        Me.KButton11.DisabledImage = Nothing
        Me.KButton11.DrawImage = True
        Me.KButton11.Image = Global.MeldeRel.My.Resources.Resources.green_2
        Me.KButton11.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton11.Location = New System.Drawing.Point(57, 21)
        Me.KButton11.Name = "KButton11"
        Me.KButton11.OverImage = Nothing
        Me.KButton11.Seleceted = False
        Me.KButton11.SelecetedImage = Nothing
        Me.KButton11.SelectOnClick = False
        Me.KButton11.Size = New System.Drawing.Size(12, 12)
        Me.KButton11.TabIndex = 14
        '
        'KButton10
        '
        Me.KButton10.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton10.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton10.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton10.ButtonEnabled = True
        Me.KButton10.ButtonText = "BUTTON"
        Me.KButton10.DisabledImage = Nothing
        Me.KButton10.DrawImage = True
        Me.KButton10.Image = Global.MeldeRel.My.Resources.Resources.green_1
        Me.KButton10.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton10.Location = New System.Drawing.Point(57, 3)
        Me.KButton10.Name = "KButton10"
        Me.KButton10.OverImage = Nothing
        Me.KButton10.Seleceted = False
        Me.KButton10.SelecetedImage = Nothing
        Me.KButton10.SelectOnClick = False
        Me.KButton10.Size = New System.Drawing.Size(12, 12)
        Me.KButton10.TabIndex = 13
        '
        'KButton9
        '
        Me.KButton9.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton9.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton9.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton9.ButtonEnabled = True
        Me.KButton9.ButtonText = "BUTTON"
        Me.KButton9.DisabledImage = Nothing
        Me.KButton9.DrawImage = True
        Me.KButton9.Image = Global.MeldeRel.My.Resources.Resources.yellow_1
        Me.KButton9.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton9.Location = New System.Drawing.Point(75, 3)
        Me.KButton9.Name = "KButton9"
        Me.KButton9.OverImage = Nothing
        Me.KButton9.Seleceted = False
        Me.KButton9.SelecetedImage = Nothing
        Me.KButton9.SelectOnClick = False
        Me.KButton9.Size = New System.Drawing.Size(12, 12)
        Me.KButton9.TabIndex = 12
        '
        'KButton8
        '
        Me.KButton8.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton8.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton8.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton8.ButtonEnabled = True
        Me.KButton8.ButtonText = "BUTTON"
        Me.KButton8.DisabledImage = Nothing
        Me.KButton8.DrawImage = True
        Me.KButton8.Image = Global.MeldeRel.My.Resources.Resources.lightBlue_1
        Me.KButton8.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton8.Location = New System.Drawing.Point(39, 3)
        Me.KButton8.Name = "KButton8"
        Me.KButton8.OverImage = Nothing
        Me.KButton8.Seleceted = False
        Me.KButton8.SelecetedImage = Nothing
        Me.KButton8.SelectOnClick = False
        Me.KButton8.Size = New System.Drawing.Size(12, 12)
        Me.KButton8.TabIndex = 11
        '
        'KButton7
        '
        Me.KButton7.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton7.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton7.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton7.ButtonEnabled = True
        Me.KButton7.ButtonText = "BUTTON"
        Me.KButton7.DisabledImage = Nothing
        Me.KButton7.DrawImage = True
        Me.KButton7.Image = Global.MeldeRel.My.Resources.Resources.white_1
        Me.KButton7.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton7.Location = New System.Drawing.Point(3, 3)
        Me.KButton7.Name = "KButton7"
        Me.KButton7.OverImage = Nothing
        Me.KButton7.Seleceted = False
        Me.KButton7.SelecetedImage = Nothing
        Me.KButton7.SelectOnClick = False
        Me.KButton7.Size = New System.Drawing.Size(12, 12)
        Me.KButton7.TabIndex = 10
        '
        'KButton6
        '
        Me.KButton6.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton6.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton6.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton6.ButtonEnabled = True
        Me.KButton6.ButtonText = "BUTTON"
        Me.KButton6.DisabledImage = Nothing
        Me.KButton6.DrawImage = True
        Me.KButton6.Image = Global.MeldeRel.My.Resources.Resources.Blue_1
        Me.KButton6.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton6.Location = New System.Drawing.Point(21, 3)
        Me.KButton6.Name = "KButton6"
        Me.KButton6.OverImage = Nothing
        Me.KButton6.Seleceted = False
        Me.KButton6.SelecetedImage = Nothing
        Me.KButton6.SelectOnClick = False
        Me.KButton6.Size = New System.Drawing.Size(12, 12)
        Me.KButton6.TabIndex = 9
        '
        'KButton5
        '
        Me.KButton5.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton5.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton5.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton5.ButtonEnabled = True
        Me.KButton5.ButtonText = "BUTTON"
        Me.KButton5.DisabledImage = Nothing
        Me.KButton5.DrawImage = True
        Me.KButton5.Image = Global.MeldeRel.My.Resources.Resources.pink_1
        Me.KButton5.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton5.Location = New System.Drawing.Point(147, 3)
        Me.KButton5.Name = "KButton5"
        Me.KButton5.OverImage = Nothing
        Me.KButton5.Seleceted = False
        Me.KButton5.SelecetedImage = Nothing
        Me.KButton5.SelectOnClick = False
        Me.KButton5.Size = New System.Drawing.Size(12, 12)
        Me.KButton5.TabIndex = 8
        '
        'KButton4
        '
        Me.KButton4.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton4.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton4.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton4.ButtonEnabled = True
        Me.KButton4.ButtonText = "BUTTON"
        Me.KButton4.DisabledImage = Nothing
        Me.KButton4.DrawImage = True
        Me.KButton4.Image = Global.MeldeRel.My.Resources.Resources.white_2
        Me.KButton4.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton4.Location = New System.Drawing.Point(3, 21)
        Me.KButton4.Name = "KButton4"
        Me.KButton4.OverImage = Nothing
        Me.KButton4.Seleceted = False
        Me.KButton4.SelecetedImage = Nothing
        Me.KButton4.SelectOnClick = False
        Me.KButton4.Size = New System.Drawing.Size(12, 12)
        Me.KButton4.TabIndex = 7
        '
        'KButton3
        '
        Me.KButton3.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton3.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton3.ButtonEnabled = True
        Me.KButton3.ButtonText = "BUTTON"
        Me.KButton3.DisabledImage = Nothing
        Me.KButton3.DrawImage = True
        Me.KButton3.Image = Global.MeldeRel.My.Resources.Resources.orange_1
        Me.KButton3.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton3.Location = New System.Drawing.Point(129, 3)
        Me.KButton3.Name = "KButton3"
        Me.KButton3.OverImage = Nothing
        Me.KButton3.Seleceted = False
        Me.KButton3.SelecetedImage = Nothing
        Me.KButton3.SelectOnClick = False
        Me.KButton3.Size = New System.Drawing.Size(12, 12)
        Me.KButton3.TabIndex = 6
        '
        'KButton2
        '
        Me.KButton2.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton2.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton2.ButtonEnabled = True
        Me.KButton2.ButtonText = "BUTTON"
        Me.KButton2.DisabledImage = Nothing
        Me.KButton2.DrawImage = True
        Me.KButton2.Image = Global.MeldeRel.My.Resources.Resources.red_1
        Me.KButton2.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton2.Location = New System.Drawing.Point(93, 3)
        Me.KButton2.Name = "KButton2"
        Me.KButton2.OverImage = Nothing
        Me.KButton2.Seleceted = False
        Me.KButton2.SelecetedImage = Nothing
        Me.KButton2.SelectOnClick = False
        Me.KButton2.Size = New System.Drawing.Size(12, 12)
        Me.KButton2.TabIndex = 5
        '
        'KButton1
        '
        Me.KButton1.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.KButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton1.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.KButton1.ButtonEnabled = True
        Me.KButton1.ButtonText = "BUTTON"
        Me.KButton1.DisabledImage = Nothing
        Me.KButton1.DrawImage = True
        Me.KButton1.Image = Global.MeldeRel.My.Resources.Resources.purple_1
        Me.KButton1.ImagePosition = New System.Drawing.Point(0, 0)
        Me.KButton1.Location = New System.Drawing.Point(111, 3)
        Me.KButton1.Name = "KButton1"
        Me.KButton1.OverImage = Nothing
        Me.KButton1.Seleceted = False
        Me.KButton1.SelecetedImage = Nothing
        Me.KButton1.SelectOnClick = False
        Me.KButton1.Size = New System.Drawing.Size(12, 12)
        Me.KButton1.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = Global.MeldeRel.My.Resources.Resources.light_1
        Me.PictureBox1.Location = New System.Drawing.Point(116, 18)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox1.TabIndex = 56
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = Global.MeldeRel.My.Resources.Resources.light_2
        Me.PictureBox2.Location = New System.Drawing.Point(116, 36)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox2.TabIndex = 57
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.PictureBox3.Image = Global.MeldeRel.My.Resources.Resources.light_3
        Me.PictureBox3.Location = New System.Drawing.Point(116, 54)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox3.TabIndex = 58
        Me.PictureBox3.TabStop = False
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
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.BackColor = System.Drawing.Color.White
        Me.RadioButton5.ImageIndex = 4
        Me.RadioButton5.ImageList = Me.ImageListButtonAction
        Me.RadioButton5.Location = New System.Drawing.Point(11, 89)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(83, 17)
        Me.RadioButton5.TabIndex = 65
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "Fast Blink"
        Me.RadioButton5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadioButton5.UseVisualStyleBackColor = False
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(144, 83)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 66
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'cancelBtn
        '
        Me.cancelBtn.Location = New System.Drawing.Point(225, 83)
        Me.cancelBtn.Name = "cancelBtn"
        Me.cancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.cancelBtn.TabIndex = 67
        Me.cancelBtn.Text = "Cancel"
        Me.cancelBtn.UseVisualStyleBackColor = True
        '
        'pnlColor
        '
        Me.pnlColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColor.Location = New System.Drawing.Point(103, 76)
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
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Controls.Add(Me.RadioButton5)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Controls.Add(Me.RadioButton4)
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(316, 120)
        Me.Panel1.TabIndex = 69
        '
        'KeypadColorDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(318, 122)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "KeypadColorDialog"
        Me.Text = "Color Dialog"
        Me.TableTriggersButtons.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableTriggersButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents KButton27 As KMain.KControls.KButton
    Friend WithEvents KButton26 As KMain.KControls.KButton
    Friend WithEvents KButton25 As KMain.KControls.KButton
    Friend WithEvents KButton24 As KMain.KControls.KButton
    Friend WithEvents KButton23 As KMain.KControls.KButton
    Friend WithEvents KButton22 As KMain.KControls.KButton
    Friend WithEvents KButton21 As KMain.KControls.KButton
    Friend WithEvents KButton20 As KMain.KControls.KButton
    Friend WithEvents KButton19 As KMain.KControls.KButton
    Friend WithEvents KButton18 As KMain.KControls.KButton
    Friend WithEvents KButton17 As KMain.KControls.KButton
    Friend WithEvents KButton16 As KMain.KControls.KButton
    Friend WithEvents KButton15 As KMain.KControls.KButton
    Friend WithEvents KButton14 As KMain.KControls.KButton
    Friend WithEvents KButton13 As KMain.KControls.KButton
    Friend WithEvents KButton12 As KMain.KControls.KButton
    Friend WithEvents KButton11 As KMain.KControls.KButton
    Friend WithEvents KButton10 As KMain.KControls.KButton
    Friend WithEvents KButton9 As KMain.KControls.KButton
    Friend WithEvents KButton8 As KMain.KControls.KButton
    Friend WithEvents KButton7 As KMain.KControls.KButton
    Friend WithEvents KButton6 As KMain.KControls.KButton
    Friend WithEvents KButton5 As KMain.KControls.KButton
    Friend WithEvents KButton4 As KMain.KControls.KButton
    Friend WithEvents KButton3 As KMain.KControls.KButton
    Friend WithEvents KButton2 As KMain.KControls.KButton
    Friend WithEvents KButton1 As KMain.KControls.KButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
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
