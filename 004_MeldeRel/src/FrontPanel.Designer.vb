Imports MeldeRel.DeviceXml

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrontPanel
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrontPanel))
        Me.pnlFrontPanelWall = New System.Windows.Forms.Panel
        Me.ContextMenuStripBtn = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditTriggerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetLabelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripBtn.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFrontPanelWall
        '
        Me.pnlFrontPanelWall.AutoScroll = True
        Me.pnlFrontPanelWall.AutoSize = True
        Me.pnlFrontPanelWall.BackColor = System.Drawing.Color.White
        Me.pnlFrontPanelWall.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFrontPanelWall.Location = New System.Drawing.Point(0, 0)
        Me.pnlFrontPanelWall.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFrontPanelWall.Name = "pnlFrontPanelWall"
        Me.pnlFrontPanelWall.Size = New System.Drawing.Size(521, 382)
        Me.pnlFrontPanelWall.TabIndex = 1
        '
        'ContextMenuStripBtn
        '
        Me.ContextMenuStripBtn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditTriggerToolStripMenuItem, Me.SetLabelToolStripMenuItem})
        Me.ContextMenuStripBtn.Name = "ContextMenuClear"
        Me.ContextMenuStripBtn.ShowImageMargin = False
        Me.ContextMenuStripBtn.Size = New System.Drawing.Size(105, 48)
        '
        'EditTriggerToolStripMenuItem
        '
        Me.EditTriggerToolStripMenuItem.Name = "EditTriggerToolStripMenuItem"
        Me.EditTriggerToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.EditTriggerToolStripMenuItem.Text = "Edit Trigger"
        '
        'SetLabelToolStripMenuItem
        '
        Me.SetLabelToolStripMenuItem.Name = "SetLabelToolStripMenuItem"
        Me.SetLabelToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.SetLabelToolStripMenuItem.Text = "Set Label"
        '
        'FrontPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(521, 382)
        Me.Controls.Add(Me.pnlFrontPanelWall)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HideOnClose = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrontPanel"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Front Panel"
        Me.ContextMenuStripBtn.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlFrontPanelWall As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStripBtn As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditTriggerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetLabelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
