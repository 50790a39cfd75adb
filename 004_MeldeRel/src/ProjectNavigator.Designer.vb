<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProjectNavigator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProjectNavigator))
        Me.tvSiteByLocation = New System.Windows.Forms.TreeView()
        Me.ImageListDevices = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStripTreeItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteNodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddDescriptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetKnetIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditDeviceViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetSameAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Device1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Device2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Device3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportDeviceXmlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigureSwitchButtonsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetAutomaticBehaviourToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpgradeFirmwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripTreeDevice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RenameDeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteNodeToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripTreePlace = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddNodeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.DeleteNodeToolStripButton = New KMain.KControls.KButton()
        Me.AddNodeToolStripButton = New KMain.KControls.KButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStripTreeItem.SuspendLayout()
        Me.ContextMenuStripTreeDevice.SuspendLayout()
        Me.ContextMenuStripTreePlace.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvSiteByLocation
        '
        Me.tvSiteByLocation.BackColor = System.Drawing.Color.White
        Me.tvSiteByLocation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvSiteByLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSiteByLocation.HideSelection = False
        Me.tvSiteByLocation.ImageIndex = 0
        Me.tvSiteByLocation.ImageList = Me.ImageListDevices
        Me.tvSiteByLocation.Location = New System.Drawing.Point(10, 10)
        Me.tvSiteByLocation.Margin = New System.Windows.Forms.Padding(10)
        Me.tvSiteByLocation.Name = "tvSiteByLocation"
        Me.tvSiteByLocation.SelectedImageIndex = 0
        Me.tvSiteByLocation.ShowNodeToolTips = True
        Me.tvSiteByLocation.Size = New System.Drawing.Size(331, 437)
        Me.tvSiteByLocation.TabIndex = 1
        '
        'ImageListDevices
        '
        Me.ImageListDevices.ImageStream = CType(resources.GetObject("ImageListDevices.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListDevices.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListDevices.Images.SetKeyName(0, "icon_newProject.png")
        Me.ImageListDevices.Images.SetKeyName(1, "RC_master.png")
        Me.ImageListDevices.Images.SetKeyName(2, "RC.png")
        Me.ImageListDevices.Images.SetKeyName(3, "projector.png")
        Me.ImageListDevices.Images.SetKeyName(4, "flatScreen.png")
        Me.ImageListDevices.Images.SetKeyName(5, "CD.png")
        Me.ImageListDevices.Images.SetKeyName(6, "switcher.png")
        Me.ImageListDevices.Images.SetKeyName(7, "scaler.png")
        Me.ImageListDevices.Images.SetKeyName(8, "matrix.png")
        Me.ImageListDevices.Images.SetKeyName(9, "mediaPlayer.png")
        Me.ImageListDevices.Images.SetKeyName(10, "blueRay.png")
        Me.ImageListDevices.Images.SetKeyName(11, "docCamera.png")
        Me.ImageListDevices.Images.SetKeyName(12, "audioAmplifier.png")
        Me.ImageListDevices.Images.SetKeyName(13, "avReceiver.png")
        Me.ImageListDevices.Images.SetKeyName(14, "general.png")
        '
        'ContextMenuStripTreeItem
        '
        Me.ContextMenuStripTreeItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNodeToolStripMenuItem, Me.DeleteNodeToolStripMenuItem, Me.AddDescriptionToolStripMenuItem, Me.SetKnetIDToolStripMenuItem, Me.EditDeviceViewToolStripMenuItem, Me.SetSameAsToolStripMenuItem, Me.ExportDeviceXmlToolStripMenuItem, Me.ConfigureSwitchButtonsToolStripMenuItem, Me.SetAutomaticBehaviourToolStripMenuItem, Me.UpgradeFirmwareToolStripMenuItem})
        Me.ContextMenuStripTreeItem.Name = "ContextMenuStrip1"
        Me.ContextMenuStripTreeItem.Size = New System.Drawing.Size(196, 246)
        '
        'AddNodeToolStripMenuItem
        '
        Me.AddNodeToolStripMenuItem.Name = "AddNodeToolStripMenuItem"
        Me.AddNodeToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.AddNodeToolStripMenuItem.Text = "Add Node"
        '
        'DeleteNodeToolStripMenuItem
        '
        Me.DeleteNodeToolStripMenuItem.Name = "DeleteNodeToolStripMenuItem"
        Me.DeleteNodeToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.DeleteNodeToolStripMenuItem.Text = "Delete Node"
        '
        'AddDescriptionToolStripMenuItem
        '
        Me.AddDescriptionToolStripMenuItem.Name = "AddDescriptionToolStripMenuItem"
        Me.AddDescriptionToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.AddDescriptionToolStripMenuItem.Text = "Add Description"
        '
        'SetKnetIDToolStripMenuItem
        '
        Me.SetKnetIDToolStripMenuItem.Name = "SetKnetIDToolStripMenuItem"
        Me.SetKnetIDToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.SetKnetIDToolStripMenuItem.Text = "Set K-NET™ ID"
        '
        'EditDeviceViewToolStripMenuItem
        '
        Me.EditDeviceViewToolStripMenuItem.Name = "EditDeviceViewToolStripMenuItem"
        Me.EditDeviceViewToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.EditDeviceViewToolStripMenuItem.Text = "Edit Device View"
        Me.EditDeviceViewToolStripMenuItem.Visible = False
        '
        'SetSameAsToolStripMenuItem
        '
        Me.SetSameAsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Device1ToolStripMenuItem, Me.Device2ToolStripMenuItem, Me.Device3ToolStripMenuItem})
        Me.SetSameAsToolStripMenuItem.Name = "SetSameAsToolStripMenuItem"
        Me.SetSameAsToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.SetSameAsToolStripMenuItem.Text = "Set Same As"
        '
        'Device1ToolStripMenuItem
        '
        Me.Device1ToolStripMenuItem.CheckOnClick = True
        Me.Device1ToolStripMenuItem.Name = "Device1ToolStripMenuItem"
        Me.Device1ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.Device1ToolStripMenuItem.Text = "Device1"
        '
        'Device2ToolStripMenuItem
        '
        Me.Device2ToolStripMenuItem.CheckOnClick = True
        Me.Device2ToolStripMenuItem.Name = "Device2ToolStripMenuItem"
        Me.Device2ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.Device2ToolStripMenuItem.Text = "Device2"
        '
        'Device3ToolStripMenuItem
        '
        Me.Device3ToolStripMenuItem.CheckOnClick = True
        Me.Device3ToolStripMenuItem.Name = "Device3ToolStripMenuItem"
        Me.Device3ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.Device3ToolStripMenuItem.Text = "Device3"
        '
        'ExportDeviceXmlToolStripMenuItem
        '
        Me.ExportDeviceXmlToolStripMenuItem.Name = "ExportDeviceXmlToolStripMenuItem"
        Me.ExportDeviceXmlToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ExportDeviceXmlToolStripMenuItem.Text = "Export Device Xml"
        '
        'ConfigureSwitchButtonsToolStripMenuItem
        '
        Me.ConfigureSwitchButtonsToolStripMenuItem.Name = "ConfigureSwitchButtonsToolStripMenuItem"
        Me.ConfigureSwitchButtonsToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ConfigureSwitchButtonsToolStripMenuItem.Text = "Configure Switch Buttons"
        '
        'SetAutomaticBehaviourToolStripMenuItem
        '
        Me.SetAutomaticBehaviourToolStripMenuItem.Name = "SetAutomaticBehaviourToolStripMenuItem"
        Me.SetAutomaticBehaviourToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.SetAutomaticBehaviourToolStripMenuItem.Text = "Set Automatic Behaviour"
        '
        'UpgradeFirmwareToolStripMenuItem
        '
        Me.UpgradeFirmwareToolStripMenuItem.Name = "UpgradeFirmwareToolStripMenuItem"
        Me.UpgradeFirmwareToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.UpgradeFirmwareToolStripMenuItem.Text = "Upgrade Firmware"
        '
        'ContextMenuStripTreeDevice
        '
        Me.ContextMenuStripTreeDevice.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RenameDeviceToolStripMenuItem, Me.DeleteNodeToolStripMenuItem3})
        Me.ContextMenuStripTreeDevice.Name = "ContextMenuStrip1"
        Me.ContextMenuStripTreeDevice.Size = New System.Drawing.Size(134, 48)
        '
        'RenameDeviceToolStripMenuItem
        '
        Me.RenameDeviceToolStripMenuItem.Name = "RenameDeviceToolStripMenuItem"
        Me.RenameDeviceToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.RenameDeviceToolStripMenuItem.Text = "Rename"
        '
        'DeleteNodeToolStripMenuItem3
        '
        Me.DeleteNodeToolStripMenuItem3.Name = "DeleteNodeToolStripMenuItem3"
        Me.DeleteNodeToolStripMenuItem3.Size = New System.Drawing.Size(133, 22)
        Me.DeleteNodeToolStripMenuItem3.Text = "Delete Node"
        '
        'ContextMenuStripTreePlace
        '
        Me.ContextMenuStripTreePlace.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNodeToolStripMenuItem1})
        Me.ContextMenuStripTreePlace.Name = "ContextMenuStrip1"
        Me.ContextMenuStripTreePlace.Size = New System.Drawing.Size(153, 48)
        '
        'AddNodeToolStripMenuItem1
        '
        Me.AddNodeToolStripMenuItem1.Name = "AddNodeToolStripMenuItem1"
        Me.AddNodeToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.AddNodeToolStripMenuItem1.Text = "Add Node"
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.DeleteNodeToolStripButton)
        Me.SplitContainer1.Panel1.Controls.Add(Me.AddNodeToolStripButton)
        Me.SplitContainer1.Panel1MinSize = 20
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.tvSiteByLocation)
        Me.SplitContainer1.Panel2.Margin = New System.Windows.Forms.Padding(10)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(10)
        Me.SplitContainer1.Size = New System.Drawing.Size(351, 483)
        Me.SplitContainer1.SplitterDistance = 25
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 3
        '
        'DeleteNodeToolStripButton
        '
        Me.DeleteNodeToolStripButton.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.DeleteNodeToolStripButton.BackColor = System.Drawing.Color.White
        Me.DeleteNodeToolStripButton.BorderRadius = 5
        Me.DeleteNodeToolStripButton.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.DeleteNodeToolStripButton.ButtonEnabled = True
        Me.DeleteNodeToolStripButton.ButtonText = "BUTTON"
        Me.DeleteNodeToolStripButton.DisabledImage = My.Resources.Resources.icon_onPanelBar_deleteDisab
        Me.DeleteNodeToolStripButton.DrawImage = True
        Me.DeleteNodeToolStripButton.FontSize = 9
        Me.DeleteNodeToolStripButton.Image = My.Resources.Resources.icon_onPanelBar_deleteNormal
        Me.DeleteNodeToolStripButton.ImagePosition = New System.Drawing.Point(0, 0)
        Me.DeleteNodeToolStripButton.Location = New System.Drawing.Point(30, 4)
        Me.DeleteNodeToolStripButton.Name = "DeleteNodeToolStripButton"
        Me.DeleteNodeToolStripButton.OverImage = My.Resources.Resources.icon_onPanelBar_deleteOver
        Me.DeleteNodeToolStripButton.Seleceted = False
        Me.DeleteNodeToolStripButton.SelecetedImage = Nothing
        Me.DeleteNodeToolStripButton.SelectOnClick = False
        Me.DeleteNodeToolStripButton.Size = New System.Drawing.Size(16, 16)
        Me.DeleteNodeToolStripButton.TabIndex = 2
        Me.DeleteNodeToolStripButton.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.DeleteNodeToolStripButton, "Delete Device from Tree")
        '
        'AddNodeToolStripButton
        '
        Me.AddNodeToolStripButton.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.AddNodeToolStripButton.BackColor = System.Drawing.Color.White
        Me.AddNodeToolStripButton.BorderRadius = 5
        Me.AddNodeToolStripButton.ButtonBorderColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer))
        Me.AddNodeToolStripButton.ButtonEnabled = True
        Me.AddNodeToolStripButton.ButtonText = "BUTTON"
        Me.AddNodeToolStripButton.DisabledImage = My.Resources.Resources.icon_onPanelBar_AddDisabled
        Me.AddNodeToolStripButton.DrawImage = True
        Me.AddNodeToolStripButton.FontSize = 9
        Me.AddNodeToolStripButton.Image = My.Resources.Resources.icon_onPanelBar_AddNormal
        Me.AddNodeToolStripButton.ImagePosition = New System.Drawing.Point(0, 0)
        Me.AddNodeToolStripButton.Location = New System.Drawing.Point(4, 4)
        Me.AddNodeToolStripButton.Name = "AddNodeToolStripButton"
        Me.AddNodeToolStripButton.OverImage = My.Resources.Resources.icon_onPanelBar_AddOver
        Me.AddNodeToolStripButton.Seleceted = False
        Me.AddNodeToolStripButton.SelecetedImage = Nothing
        Me.AddNodeToolStripButton.SelectOnClick = False
        Me.AddNodeToolStripButton.Size = New System.Drawing.Size(16, 16)
        Me.AddNodeToolStripButton.TabIndex = 0
        Me.AddNodeToolStripButton.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.AddNodeToolStripButton, "Add Device to Tree")
        '
        'ProjectNavigator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(351, 483)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HideOnClose = True
        Me.Icon = (CType(resources.GetObject("$this.Icon"), System.Drawing.Icon))
        Me.Name = "ProjectNavigator"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Project Navigator"
        Me.ContextMenuStripTreeItem.ResumeLayout(False)
        Me.ContextMenuStripTreeDevice.ResumeLayout(False)
        Me.ContextMenuStripTreePlace.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvSiteByLocation As System.Windows.Forms.TreeView
    Friend WithEvents ContextMenuStripTreeItem As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddNodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteNodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddDescriptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetKnetIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditDeviceViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetSameAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Device1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Device2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Device3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportDeviceXmlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripTreeDevice As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RenameDeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteNodeToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripTreePlace As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddNodeToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ImageListDevices As System.Windows.Forms.ImageList
    Friend WithEvents DeleteNodeToolStripButton As KMain.KControls.KButton
    Friend WithEvents AddNodeToolStripButton As KMain.KControls.KButton
    Friend WithEvents ConfigureSwitchButtonsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetAutomaticBehaviourToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UpgradeFirmwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
