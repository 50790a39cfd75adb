<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PortManager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PortManager))
        Me.pnlPortsView = New System.Windows.Forms.Panel
        Me.tblPortsView = New System.Windows.Forms.TableLayoutPanel
        Me.pnlPortsView.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlPortsView
        '
        Me.pnlPortsView.AutoScroll = True
        Me.pnlPortsView.BackColor = System.Drawing.Color.White
        Me.pnlPortsView.Controls.Add(Me.tblPortsView)
        Me.pnlPortsView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPortsView.Location = New System.Drawing.Point(0, 0)
        Me.pnlPortsView.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlPortsView.Name = "pnlPortsView"
        Me.pnlPortsView.Size = New System.Drawing.Size(420, 494)
        Me.pnlPortsView.TabIndex = 4
        '
        'tblPortsView
        '
        Me.tblPortsView.AutoScroll = True
        Me.tblPortsView.BackColor = System.Drawing.Color.White
        Me.tblPortsView.ColumnCount = 1
        Me.tblPortsView.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPortsView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPortsView.Location = New System.Drawing.Point(0, 0)
        Me.tblPortsView.Name = "tblPortsView"
        Me.tblPortsView.RowCount = 1
        Me.tblPortsView.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPortsView.Size = New System.Drawing.Size(420, 494)
        Me.tblPortsView.TabIndex = 2
        '
        'PortManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(420, 494)
        Me.Controls.Add(Me.pnlPortsView)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HideOnClose = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PortManager"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Port Manager"
        Me.pnlPortsView.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlPortsView As System.Windows.Forms.Panel
    Friend WithEvents tblPortsView As System.Windows.Forms.TableLayoutPanel
End Class
