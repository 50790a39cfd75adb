<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Triggers
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Triggers))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableTriggersButtons = New System.Windows.Forms.TableLayoutPanel()
        Me.btnAddTrigger = New KMain.KControls.KButton()
        Me.BtnEditTrigger = New KMain.KControls.KButton()
        Me.BtnClearTrigger = New KMain.KControls.KButton()
        Me.BtnPasteTrigger = New KMain.KControls.KButton()
        Me.BtnDeleteTrigger = New KMain.KControls.KButton()
        Me.BtnCopyTrigger = New KMain.KControls.KButton()
        Me.BtnDownTrigger = New KMain.KControls.KButton()
        Me.BtnUpTrigger = New KMain.KControls.KButton()
        Me.TriggersTree = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableTriggersButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableTriggersButtons)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TriggersTree)
        Me.SplitContainer1.Size = New System.Drawing.Size(339, 300)
        Me.SplitContainer1.SplitterDistance = 25
        Me.SplitContainer1.TabIndex = 4
        '
        'TableTriggersButtons
        '
        Me.TableTriggersButtons.ColumnCount = 9
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableTriggersButtons.Controls.Add(Me.btnAddTrigger, 0, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnEditTrigger, 7, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnClearTrigger, 2, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnPasteTrigger, 6, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnDeleteTrigger, 1, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnCopyTrigger, 5, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnDownTrigger, 4, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnUpTrigger, 3, 0)
        Me.TableTriggersButtons.Location = New System.Drawing.Point(9, 1)
        Me.TableTriggersButtons.Name = "TableTriggersButtons"
        Me.TableTriggersButtons.RowCount = 1
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.Size = New System.Drawing.Size(251, 22)
        Me.TableTriggersButtons.TabIndex = 54
        '
        'btnAddTrigger
        '
        Me.btnAddTrigger.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnAddTrigger.BackColor = System.Drawing.Color.White
        Me.btnAddTrigger.BorderRadius = 5
        Me.btnAddTrigger.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.btnAddTrigger.ButtonEnabled = True
        Me.btnAddTrigger.ButtonText = "BUTTON"
        Me.btnAddTrigger.DisabledImage = My.Resources.Resources.icon_onPanelBar_AddDisabled
        Me.btnAddTrigger.DrawImage = True
        Me.btnAddTrigger.FontSize = 9
        Me.btnAddTrigger.Image = My.Resources.Resources.icon_onPanelBar_AddNormal
        Me.btnAddTrigger.ImagePosition = New System.Drawing.Point(0, 0)
        Me.btnAddTrigger.Location = New System.Drawing.Point(3, 3)
        Me.btnAddTrigger.Name = "btnAddTrigger"
        Me.btnAddTrigger.OverImage = My.Resources.Resources.icon_onPanelBar_AddOver
        Me.btnAddTrigger.Seleceted = False
        Me.btnAddTrigger.SelecetedImage = Nothing
        Me.btnAddTrigger.SelectOnClick = False
        Me.btnAddTrigger.Size = New System.Drawing.Size(16, 16)
        Me.btnAddTrigger.TabIndex = 60
        Me.btnAddTrigger.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.btnAddTrigger, "Add New Trigger")
        '
        'BtnEditTrigger
        '
        Me.BtnEditTrigger.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.BtnEditTrigger.BackColor = System.Drawing.Color.White
        Me.BtnEditTrigger.BorderRadius = 5
        Me.BtnEditTrigger.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BtnEditTrigger.ButtonEnabled = True
        Me.BtnEditTrigger.ButtonText = "BUTTON"
        Me.BtnEditTrigger.DisabledImage = My.Resources.Resources.icon_onPanelBar_EditDisable
        Me.BtnEditTrigger.DrawImage = True
        Me.BtnEditTrigger.FontSize = 9
        Me.BtnEditTrigger.Image = My.Resources.Resources.icon_onPanelBar_EditNormal
        Me.BtnEditTrigger.ImagePosition = New System.Drawing.Point(0, 0)
        Me.BtnEditTrigger.Location = New System.Drawing.Point(213, 3)
        Me.BtnEditTrigger.Name = "BtnEditTrigger"
        Me.BtnEditTrigger.OverImage = My.Resources.Resources.icon_onPanelBar_EditOver
        Me.BtnEditTrigger.Seleceted = False
        Me.BtnEditTrigger.SelecetedImage = Nothing
        Me.BtnEditTrigger.SelectOnClick = False
        Me.BtnEditTrigger.Size = New System.Drawing.Size(16, 16)
        Me.BtnEditTrigger.TabIndex = 59
        Me.BtnEditTrigger.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.BtnEditTrigger, "Edit Trigger")
        '
        'BtnClearTrigger
        '
        Me.BtnClearTrigger.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.BtnClearTrigger.BackColor = System.Drawing.Color.White
        Me.BtnClearTrigger.BorderRadius = 5
        Me.BtnClearTrigger.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BtnClearTrigger.ButtonEnabled = True
        Me.BtnClearTrigger.ButtonText = "BUTTON"
        Me.BtnClearTrigger.DisabledImage = My.Resources.Resources.icon_onPanelBar_emptyDisabl
        Me.BtnClearTrigger.DrawImage = True
        Me.BtnClearTrigger.FontSize = 9
        Me.BtnClearTrigger.Image = My.Resources.Resources.icon_onPanelBar_emptyNormal
        Me.BtnClearTrigger.ImagePosition = New System.Drawing.Point(0, 0)
        Me.BtnClearTrigger.Location = New System.Drawing.Point(63, 3)
        Me.BtnClearTrigger.Name = "BtnClearTrigger"
        Me.BtnClearTrigger.OverImage = My.Resources.Resources.icon_onPanelBar_emptyOver
        Me.BtnClearTrigger.Seleceted = False
        Me.BtnClearTrigger.SelecetedImage = Nothing
        Me.BtnClearTrigger.SelectOnClick = False
        Me.BtnClearTrigger.Size = New System.Drawing.Size(16, 16)
        Me.BtnClearTrigger.TabIndex = 55
        Me.BtnClearTrigger.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.BtnClearTrigger, "Clear Actions")
        '
        'BtnPasteTrigger
        '
        Me.BtnPasteTrigger.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.BtnPasteTrigger.BackColor = System.Drawing.Color.White
        Me.BtnPasteTrigger.BorderRadius = 5
        Me.BtnPasteTrigger.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BtnPasteTrigger.ButtonEnabled = True
        Me.BtnPasteTrigger.ButtonText = "BUTTON"
        Me.BtnPasteTrigger.DisabledImage = My.Resources.Resources.icon_onPanelBar_PasteDisabl
        Me.BtnPasteTrigger.DrawImage = True
        Me.BtnPasteTrigger.FontSize = 9
        Me.BtnPasteTrigger.Image = My.Resources.Resources.icon_onPanelBar_PasteNormal
        Me.BtnPasteTrigger.ImagePosition = New System.Drawing.Point(0, 0)
        Me.BtnPasteTrigger.Location = New System.Drawing.Point(183, 3)
        Me.BtnPasteTrigger.Name = "BtnPasteTrigger"
        Me.BtnPasteTrigger.OverImage = My.Resources.Resources.icon_onPanelBar_PasteOver
        Me.BtnPasteTrigger.Seleceted = False
        Me.BtnPasteTrigger.SelecetedImage = Nothing
        Me.BtnPasteTrigger.SelectOnClick = False
        Me.BtnPasteTrigger.Size = New System.Drawing.Size(16, 16)
        Me.BtnPasteTrigger.TabIndex = 58
        Me.BtnPasteTrigger.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.BtnPasteTrigger, "Paste Actions")
        '
        'BtnDeleteTrigger
        '
        Me.BtnDeleteTrigger.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.BtnDeleteTrigger.BackColor = System.Drawing.Color.White
        Me.BtnDeleteTrigger.BorderRadius = 5
        Me.BtnDeleteTrigger.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BtnDeleteTrigger.ButtonEnabled = True
        Me.BtnDeleteTrigger.ButtonText = "BUTTON"
        Me.BtnDeleteTrigger.DisabledImage = My.Resources.Resources.icon_onPanelBar_deleteDisab
        Me.BtnDeleteTrigger.DrawImage = True
        Me.BtnDeleteTrigger.FontSize = 9
        Me.BtnDeleteTrigger.Image = My.Resources.Resources.icon_onPanelBar_deleteNormal
        Me.BtnDeleteTrigger.ImagePosition = New System.Drawing.Point(0, 0)
        Me.BtnDeleteTrigger.Location = New System.Drawing.Point(33, 3)
        Me.BtnDeleteTrigger.Name = "BtnDeleteTrigger"
        Me.BtnDeleteTrigger.OverImage = Nothing
        Me.BtnDeleteTrigger.Seleceted = False
        Me.BtnDeleteTrigger.SelecetedImage = Nothing
        Me.BtnDeleteTrigger.SelectOnClick = False
        Me.BtnDeleteTrigger.Size = New System.Drawing.Size(16, 16)
        Me.BtnDeleteTrigger.TabIndex = 3
        Me.BtnDeleteTrigger.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.BtnDeleteTrigger, "Delete Trigger")
        '
        'BtnCopyTrigger
        '
        Me.BtnCopyTrigger.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.BtnCopyTrigger.BackColor = System.Drawing.Color.White
        Me.BtnCopyTrigger.BorderRadius = 5
        Me.BtnCopyTrigger.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BtnCopyTrigger.ButtonEnabled = True
        Me.BtnCopyTrigger.ButtonText = "BUTTON"
        Me.BtnCopyTrigger.DisabledImage = My.Resources.Resources.icon_onPanelBar_CopyDisable
        Me.BtnCopyTrigger.DrawImage = True
        Me.BtnCopyTrigger.FontSize = 9
        Me.BtnCopyTrigger.Image = My.Resources.Resources.icon_onPanelBar_CopyNormal
        Me.BtnCopyTrigger.ImagePosition = New System.Drawing.Point(0, 0)
        Me.BtnCopyTrigger.Location = New System.Drawing.Point(153, 3)
        Me.BtnCopyTrigger.Name = "BtnCopyTrigger"
        Me.BtnCopyTrigger.OverImage = My.Resources.Resources.icon_onPanelBar_CopyOver
        Me.BtnCopyTrigger.Seleceted = False
        Me.BtnCopyTrigger.SelecetedImage = Nothing
        Me.BtnCopyTrigger.SelectOnClick = False
        Me.BtnCopyTrigger.Size = New System.Drawing.Size(16, 16)
        Me.BtnCopyTrigger.TabIndex = 57
        Me.BtnCopyTrigger.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.BtnCopyTrigger, "Copy Actions")
        '
        'BtnDownTrigger
        '
        Me.BtnDownTrigger.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.BtnDownTrigger.BackColor = System.Drawing.Color.White
        Me.BtnDownTrigger.BorderRadius = 5
        Me.BtnDownTrigger.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BtnDownTrigger.ButtonEnabled = True
        Me.BtnDownTrigger.ButtonText = "BUTTON"
        Me.BtnDownTrigger.DisabledImage = My.Resources.Resources.icon_onPanelBar_downDisable
        Me.BtnDownTrigger.DrawImage = True
        Me.BtnDownTrigger.FontSize = 9
        Me.BtnDownTrigger.Image = My.Resources.Resources.icon_onPanelBar_downNormal
        Me.BtnDownTrigger.ImagePosition = New System.Drawing.Point(0, 0)
        Me.BtnDownTrigger.Location = New System.Drawing.Point(123, 3)
        Me.BtnDownTrigger.Name = "BtnDownTrigger"
        Me.BtnDownTrigger.OverImage = My.Resources.Resources.icon_onPanelBar_downOver
        Me.BtnDownTrigger.Seleceted = False
        Me.BtnDownTrigger.SelecetedImage = Nothing
        Me.BtnDownTrigger.SelectOnClick = False
        Me.BtnDownTrigger.Size = New System.Drawing.Size(16, 16)
        Me.BtnDownTrigger.TabIndex = 56
        Me.BtnDownTrigger.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.BtnDownTrigger, "Trigger Down")
        '
        'BtnUpTrigger
        '
        Me.BtnUpTrigger.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.BtnUpTrigger.BackColor = System.Drawing.Color.White
        Me.BtnUpTrigger.BorderRadius = 5
        Me.BtnUpTrigger.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.BtnUpTrigger.ButtonEnabled = True
        Me.BtnUpTrigger.ButtonText = "BUTTON"
        Me.BtnUpTrigger.DisabledImage = My.Resources.Resources.icon_onPanelBar_upDisabled
        Me.BtnUpTrigger.DrawImage = True
        Me.BtnUpTrigger.FontSize = 9
        Me.BtnUpTrigger.Image = My.Resources.Resources.icon_onPanelBar_upNormal
        Me.BtnUpTrigger.ImagePosition = New System.Drawing.Point(0, 0)
        Me.BtnUpTrigger.Location = New System.Drawing.Point(93, 3)
        Me.BtnUpTrigger.Name = "BtnUpTrigger"
        Me.BtnUpTrigger.OverImage = My.Resources.Resources.icon_onPanelBar_upOver
        Me.BtnUpTrigger.Seleceted = False
        Me.BtnUpTrigger.SelecetedImage = Nothing
        Me.BtnUpTrigger.SelectOnClick = False
        Me.BtnUpTrigger.Size = New System.Drawing.Size(16, 16)
        Me.BtnUpTrigger.TabIndex = 55
        Me.BtnUpTrigger.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.BtnUpTrigger, "Trigger Up")
        '
        'TriggersTree
        '
        Me.TriggersTree.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TriggersTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TriggersTree.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.TriggersTree.HideSelection = False
        Me.TriggersTree.Location = New System.Drawing.Point(0, 0)
        Me.TriggersTree.Margin = New System.Windows.Forms.Padding(10)
        Me.TriggersTree.Name = "TriggersTree"
        Me.TriggersTree.Size = New System.Drawing.Size(339, 271)
        Me.TriggersTree.TabIndex = 5
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "icon_onPanelBar_AddNormal.png")
        '
        'Triggers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(339, 300)
        Me.Controls.Add(Me.SplitContainer1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HideOnClose = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Triggers"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Triggers"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableTriggersButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableTriggersButtons As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TriggersTree As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BtnDeleteTrigger As KMain.KControls.KButton
    Friend WithEvents BtnClearTrigger As KMain.KControls.KButton
    Friend WithEvents BtnEditTrigger As KMain.KControls.KButton
    Friend WithEvents BtnPasteTrigger As KMain.KControls.KButton
    Friend WithEvents BtnCopyTrigger As KMain.KControls.KButton
    Friend WithEvents BtnDownTrigger As KMain.KControls.KButton
    Friend WithEvents BtnUpTrigger As KMain.KControls.KButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnAddTrigger As KMain.KControls.KButton

End Class
