<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WebForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WebForm))
        Me.cbEnableWeb = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtLogoPath = New MeldeRel.PathEllipsisTextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtLogoURL = New System.Windows.Forms.TextBox()
        Me.txtRoomName = New System.Windows.Forms.TextBox()
        Me.cmbxWeekStart = New System.Windows.Forms.ComboBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbEnableWeb
        '
        Me.cbEnableWeb.AutoSize = True
        Me.cbEnableWeb.Location = New System.Drawing.Point(111, 127)
        Me.cbEnableWeb.Name = "cbEnableWeb"
        Me.cbEnableWeb.Size = New System.Drawing.Size(203, 17)
        Me.cbEnableWeb.TabIndex = 1
        Me.cbEnableWeb.Text = "Upload Web Access pages to device"
        Me.cbEnableWeb.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoScroll = True
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.txtLogoPath, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cbEnableWeb, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label29, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label40, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label32, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLogoURL, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtRoomName, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbxWeekStart, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClear, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btnBrowse, 3, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(15)
        Me.TableLayoutPanel2.RowCount = 12
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(580, 217)
        Me.TableLayoutPanel2.TabIndex = 6
        '
        'txtLogoPath
        '
        Me.txtLogoPath.BackColor = System.Drawing.Color.White
        Me.txtLogoPath.Location = New System.Drawing.Point(111, 20)
        Me.txtLogoPath.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.txtLogoPath.Name = "txtLogoPath"
        Me.txtLogoPath.ReadOnly = True
        Me.txtLogoPath.Size = New System.Drawing.Size(340, 20)
        Me.txtLogoPath.TabIndex = 7
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(55, 23)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(50, 13)
        Me.Label29.TabIndex = 6
        Me.Label29.Text = "Logo File"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(49, 51)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(56, 13)
        Me.Label40.TabIndex = 9
        Me.Label40.Text = "Logo URL"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label32
        '
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(39, 77)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(66, 13)
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "Room Name"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "First day of week"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtLogoURL
        '
        Me.txtLogoURL.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtLogoURL.Location = New System.Drawing.Point(111, 48)
        Me.txtLogoURL.Name = "txtLogoURL"
        Me.txtLogoURL.Size = New System.Drawing.Size(340, 20)
        Me.txtLogoURL.TabIndex = 8
        '
        'txtRoomName
        '
        Me.txtRoomName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtRoomName.Location = New System.Drawing.Point(111, 74)
        Me.txtRoomName.Name = "txtRoomName"
        Me.txtRoomName.Size = New System.Drawing.Size(340, 20)
        Me.txtRoomName.TabIndex = 10
        '
        'cmbxWeekStart
        '
        Me.cmbxWeekStart.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbxWeekStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxWeekStart.FormattingEnabled = True
        Me.cmbxWeekStart.Items.AddRange(New Object() {"Sunday", "Monday"})
        Me.cmbxWeekStart.Location = New System.Drawing.Point(111, 100)
        Me.cmbxWeekStart.Name = "cmbxWeekStart"
        Me.cmbxWeekStart.Size = New System.Drawing.Size(106, 21)
        Me.cmbxWeekStart.TabIndex = 15
        '
        'btnClear
        '
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.Location = New System.Drawing.Point(457, 18)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(23, 23)
        Me.btnClear.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.btnClear, "Clear")
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnBrowse.Location = New System.Drawing.Point(486, 18)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(61, 23)
        Me.btnBrowse.TabIndex = 4
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files(*.*)|*.*"
        '
        'WebForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(580, 217)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.HideOnClose = True
        Me.Name = "WebForm"
        Me.Text = "Web Settings"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbEnableWeb As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents txtRoomName As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtLogoURL As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents cmbxWeekStart As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents txtLogoPath As MeldeRel.PathEllipsisTextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
