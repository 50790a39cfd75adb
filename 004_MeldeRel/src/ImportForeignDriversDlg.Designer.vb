<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportForeignDriversDlg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.btnImportForeignDrivers = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstForeignDrivers = New System.Windows.Forms.ListBox()
        Me.btnRefreshList = New System.Windows.Forms.Button()
        Me.btnPurgeList = New System.Windows.Forms.Button()
        Me.btnExportList = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(417, 484)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(73, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Close"
        '
        'btnImportForeignDrivers
        '
        Me.btnImportForeignDrivers.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnImportForeignDrivers.Location = New System.Drawing.Point(12, 337)
        Me.btnImportForeignDrivers.Name = "btnImportForeignDrivers"
        Me.btnImportForeignDrivers.Size = New System.Drawing.Size(206, 52)
        Me.btnImportForeignDrivers.TabIndex = 1
        Me.btnImportForeignDrivers.Text = "Import Foreign Drivers"
        Me.btnImportForeignDrivers.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstForeignDrivers)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(478, 319)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Foreign Drivers"
        '
        'lstForeignDrivers
        '
        Me.lstForeignDrivers.FormattingEnabled = True
        Me.lstForeignDrivers.Location = New System.Drawing.Point(6, 19)
        Me.lstForeignDrivers.Name = "lstForeignDrivers"
        Me.lstForeignDrivers.Size = New System.Drawing.Size(466, 290)
        Me.lstForeignDrivers.TabIndex = 0
        '
        'btnRefreshList
        '
        Me.btnRefreshList.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnRefreshList.Location = New System.Drawing.Point(284, 337)
        Me.btnRefreshList.Name = "btnRefreshList"
        Me.btnRefreshList.Size = New System.Drawing.Size(206, 52)
        Me.btnRefreshList.TabIndex = 3
        Me.btnRefreshList.Text = "Refresh List"
        Me.btnRefreshList.UseVisualStyleBackColor = True
        '
        'btnPurgeList
        '
        Me.btnPurgeList.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnPurgeList.Location = New System.Drawing.Point(284, 395)
        Me.btnPurgeList.Name = "btnPurgeList"
        Me.btnPurgeList.Size = New System.Drawing.Size(206, 52)
        Me.btnPurgeList.TabIndex = 3
        Me.btnPurgeList.Text = "Purge List"
        Me.btnPurgeList.UseVisualStyleBackColor = True
        '
        'btnExportList
        '
        Me.btnExportList.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.btnExportList.Location = New System.Drawing.Point(12, 395)
        Me.btnExportList.Name = "btnExportList"
        Me.btnExportList.Size = New System.Drawing.Size(206, 52)
        Me.btnExportList.TabIndex = 3
        Me.btnExportList.Text = "Export List"
        Me.btnExportList.UseVisualStyleBackColor = True
        '
        'ImportForeignDriversDlg
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 525)
        Me.Controls.Add(Me.btnExportList)
        Me.Controls.Add(Me.btnPurgeList)
        Me.Controls.Add(Me.btnRefreshList)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnImportForeignDrivers)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportForeignDriversDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Foreign Drivers"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents btnImportForeignDrivers As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstForeignDrivers As System.Windows.Forms.ListBox
    Friend WithEvents btnRefreshList As System.Windows.Forms.Button
    Friend WithEvents btnPurgeList As System.Windows.Forms.Button
    Friend WithEvents btnExportList As System.Windows.Forms.Button

End Class
