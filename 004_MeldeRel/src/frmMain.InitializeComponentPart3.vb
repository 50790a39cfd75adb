Imports System
Imports System.Windows.Forms
Imports System.Net.Sockets
Imports System.ComponentModel
Imports System.Drawing
Imports System.Threading
Imports System.IO
Imports System.Math
Imports System.Diagnostics
Imports System.Management
Imports System.Xml.XPath
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports TelvilorWebGenerator.WebGenerator
Imports System.Net
Imports System.Security.Cryptography
Imports System.IO.Ports
Imports MeldeRel.IR_Database
Imports MeldeRel.CobraLib
Imports System.Xml.Xsl
Imports Microsoft.Win32
Imports Ionic.Zip

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Me.nudTimerMinutes.Value = New Decimal(New Integer() {5, 0, 0, 0})
        Me.TableTriggersButtons.ColumnCount = 7
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.TableTriggersButtons.Controls.Add(Me.BtnDownTrigger, 3, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnUpTrigger, 2, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnCopyTrigger, 4, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnDeleteTrigger, 0, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnClearTrigger, 1, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnPasteTrigger, 5, 0)
        Me.TableTriggersButtons.Controls.Add(Me.BtnEditTrigger, 6, 0)
        Me.TableTriggersButtons.Location = New System.Drawing.Point(17, 21)
        Me.TableTriggersButtons.Name = "TableTriggersButtons"
        Me.TableTriggersButtons.RowCount = 1
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableTriggersButtons.Size = New System.Drawing.Size(213, 28)
        Me.TableTriggersButtons.TabIndex = 53
        Me.InactivityPanel.Controls.Add(Me.LblInactivity)
        Me.InactivityPanel.Controls.Add(Me.nudInactivityTimeoutMinutes)
        Me.InactivityPanel.Location = New System.Drawing.Point(18, 261)
        Me.InactivityPanel.Name = "InactivityPanel"
        Me.InactivityPanel.Size = New System.Drawing.Size(206, 25)
        Me.InactivityPanel.TabIndex = 50
        Me.InactivityPanel.Visible = False
        Me.LblInactivity.AutoSize = True
        Me.LblInactivity.Location = New System.Drawing.Point(3, 4)
        Me.LblInactivity.Name = "LblInactivity"
        Me.LblInactivity.Size = New System.Drawing.Size(142, 13)
        Me.LblInactivity.TabIndex = 49
        Me.LblInactivity.Text = "Inactivity Timeout In Minutes"
        Me.nudInactivityTimeoutMinutes.Location = New System.Drawing.Point(163, 0)
        Me.nudInactivityTimeoutMinutes.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.nudInactivityTimeoutMinutes.Name = "nudInactivityTimeoutMinutes"
        Me.nudInactivityTimeoutMinutes.Size = New System.Drawing.Size(40, 20)
        Me.nudInactivityTimeoutMinutes.TabIndex = 48
        Me.nudInactivityTimeoutMinutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudInactivityTimeoutMinutes.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 13)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Available Triggers"
        Me.LBConfiguredTriggers.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.LBConfiguredTriggers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LBConfiguredTriggers.FormattingEnabled = True
        Me.LBConfiguredTriggers.HorizontalScrollbar = True
        Me.LBConfiguredTriggers.Items.AddRange(New Object() {"Startup", "All On", "All Off", "Inactivity timeout"})
        Me.LBConfiguredTriggers.Location = New System.Drawing.Point(17, 55)
        Me.LBConfiguredTriggers.Name = "LBConfiguredTriggers"
        Me.LBConfiguredTriggers.Size = New System.Drawing.Size(266, 199)
        Me.LBConfiguredTriggers.TabIndex = 37
        Me.pnlFrontPanelWall.AutoScroll = True
        Me.pnlFrontPanelWall.AutoSize = True
        Me.pnlFrontPanelWall.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pnlFrontPanelWall.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFrontPanelWall.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFrontPanelWall.Location = New System.Drawing.Point(0, 30)
        Me.pnlFrontPanelWall.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFrontPanelWall.MaximumSize = New System.Drawing.Size(520, 339)
        Me.pnlFrontPanelWall.MinimumSize = New System.Drawing.Size(464, 339)
        Me.pnlFrontPanelWall.Name = "pnlFrontPanelWall"
        Me.pnlFrontPanelWall.Size = New System.Drawing.Size(464, 339)
        Me.pnlFrontPanelWall.TabIndex = 0
        Me.DeviceLabel.AutoSize = True
        Me.DeviceLabel.BackColor = System.Drawing.Color.DarkGray
        Me.DeviceLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DeviceLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DeviceLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.DeviceLabel.Location = New System.Drawing.Point(0, 0)
        Me.DeviceLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.DeviceLabel.Name = "DeviceLabel"
        Me.DeviceLabel.Size = New System.Drawing.Size(464, 30)
        Me.DeviceLabel.TabIndex = 29
        Me.DeviceLabel.Text = "Device View"
        Me.DeviceLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.DarkGray
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label14.Location = New System.Drawing.Point(464, 0)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(339, 30)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "Triggers"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.tabPortsManager.Controls.Add(Me.TableLayoutPanel24)
        Me.tabPortsManager.Controls.Add(Me.Button21)
        Me.tabPortsManager.Location = New System.Drawing.Point(4, 22)
        Me.tabPortsManager.Name = "tabPortsManager"
        Me.tabPortsManager.Size = New System.Drawing.Size(803, 369)
        Me.tabPortsManager.TabIndex = 5
        Me.tabPortsManager.Text = "Port Manager"
        Me.tabPortsManager.UseVisualStyleBackColor = True
        Me.TableLayoutPanel24.BackColor = System.Drawing.Color.Gainsboro
        Me.TableLayoutPanel24.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel24.ColumnCount = 1
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.pnlPortsView, 0, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 368.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(803, 369)
        Me.TableLayoutPanel24.TabIndex = 4
        Me.pnlPortsView.AutoScroll = True
        Me.pnlPortsView.BackColor = System.Drawing.Color.Transparent
        Me.pnlPortsView.Controls.Add(Me.tblPortsView)
        Me.pnlPortsView.Location = New System.Drawing.Point(1, 1)
        Me.pnlPortsView.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlPortsView.Name = "pnlPortsView"
        Me.pnlPortsView.Size = New System.Drawing.Size(785, 353)
        Me.pnlPortsView.TabIndex = 3
        Me.tblPortsView.BackColor = System.Drawing.Color.Transparent
        Me.tblPortsView.ColumnCount = 1
        Me.tblPortsView.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPortsView.Location = New System.Drawing.Point(3, 3)
        Me.tblPortsView.Name = "tblPortsView"
        Me.tblPortsView.RowCount = 1
        Me.tblPortsView.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblPortsView.Size = New System.Drawing.Size(250, 100)
        Me.tblPortsView.TabIndex = 2
        Me.Button21.Location = New System.Drawing.Point(701, 563)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(75, 23)
        Me.Button21.TabIndex = 1
        Me.Button21.Text = "Refresh"
        Me.Button21.UseVisualStyleBackColor = True
        Me.Button21.Visible = False
        Me.RearPanel.Controls.Add(Me.Panel13)
        Me.RearPanel.Location = New System.Drawing.Point(4, 22)
        Me.RearPanel.Name = "RearPanel"
        Me.RearPanel.Padding = New System.Windows.Forms.Padding(3)
        Me.RearPanel.Size = New System.Drawing.Size(803, 369)
        Me.RearPanel.TabIndex = 9
        Me.RearPanel.Text = "Rear Panel"
        Me.RearPanel.UseVisualStyleBackColor = True
        Me.Panel13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel13.AutoScroll = True
        Me.Panel13.BackColor = System.Drawing.Color.Transparent
        Me.Panel13.Controls.Add(Me.pbPortsImage)
        Me.Panel13.Location = New System.Drawing.Point(5, 11)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(748, 336)
        Me.Panel13.TabIndex = 5
        Me.pbPortsImage.Location = New System.Drawing.Point(13, 24)
        Me.pbPortsImage.Name = "pbPortsImage"
        Me.pbPortsImage.Size = New System.Drawing.Size(716, 285)
        Me.pbPortsImage.TabIndex = 0
        Me.pbPortsImage.TabStop = False
        Me.pbPortsImage.Visible = False
        Me.tabWebSettings.BackColor = System.Drawing.Color.Gainsboro
        Me.tabWebSettings.Controls.Add(Me.cbEnableWeb)
        Me.tabWebSettings.Controls.Add(Me.TableLayoutPanel2)
        Me.tabWebSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabWebSettings.Name = "tabWebSettings"
        Me.tabWebSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabWebSettings.Size = New System.Drawing.Size(803, 369)
        Me.tabWebSettings.TabIndex = 10
        Me.tabWebSettings.Text = "Web Settings"
        Me.cbEnableWeb.AutoSize = True
        Me.cbEnableWeb.Location = New System.Drawing.Point(15, 208)
        Me.cbEnableWeb.Name = "cbEnableWeb"
        Me.cbEnableWeb.Size = New System.Drawing.Size(203, 17)
        Me.cbEnableWeb.TabIndex = 5
        Me.cbEnableWeb.Text = "Upload Web Access pages to device"
        Me.cbEnableWeb.UseVisualStyleBackColor = True
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 0, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label29, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label31, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbxLang, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLogoPath, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btnBrowse, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtRoomName, 1, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.Label32, 0, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.txtLogoURL, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.Label40, 0, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbxWeekStart, 1, 11)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(15, 40)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 13
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(667, 135)
        Me.TableLayoutPanel2.TabIndex = 4
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 115)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "First day of week"
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(21, 35)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(50, 13)
        Me.Label29.TabIndex = 6
        Me.Label29.Text = "Logo File"
        Me.Label31.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(19, 7)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 13)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "Language"
        Me.cmbxLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxLang.Enabled = False
        Me.cmbxLang.FormattingEnabled = True
        Me.cmbxLang.Items.AddRange(New Object() {"Length", "Char"})
        Me.cmbxLang.Location = New System.Drawing.Point(96, 3)
        Me.cmbxLang.Name = "cmbxLang"
        Me.cmbxLang.Size = New System.Drawing.Size(106, 21)
        Me.cmbxLang.TabIndex = 7
        Me.txtLogoPath.BackColor = System.Drawing.Color.White
        Me.txtLogoPath.Enabled = False
        Me.txtLogoPath.Location = New System.Drawing.Point(96, 30)
        Me.txtLogoPath.Name = "txtLogoPath"
        Me.txtLogoPath.Size = New System.Drawing.Size(501, 20)
        Me.txtLogoPath.TabIndex = 4
        Me.btnBrowse.Location = New System.Drawing.Point(603, 30)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(61, 23)
        Me.btnBrowse.TabIndex = 4
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        Me.txtRoomName.Location = New System.Drawing.Point(96, 85)
        Me.txtRoomName.Name = "txtRoomName"
        Me.txtRoomName.Size = New System.Drawing.Size(340, 20)
        Me.txtRoomName.TabIndex = 10
        Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(13, 88)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(66, 13)
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "Room Name"
        Me.txtLogoURL.Location = New System.Drawing.Point(96, 59)
        Me.txtLogoURL.Name = "txtLogoURL"
        Me.txtLogoURL.Size = New System.Drawing.Size(340, 20)
        Me.txtLogoURL.TabIndex = 8
        Me.Label40.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(18, 62)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(56, 13)
        Me.Label40.TabIndex = 9
        Me.Label40.Text = "Logo URL"
        Me.cmbxWeekStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxWeekStart.FormattingEnabled = True
        Me.cmbxWeekStart.Items.AddRange(New Object() {"Sunday", "Monday"})
        Me.cmbxWeekStart.Location = New System.Drawing.Point(96, 111)
        Me.cmbxWeekStart.Name = "cmbxWeekStart"
        Me.cmbxWeekStart.Size = New System.Drawing.Size(106, 21)
        Me.cmbxWeekStart.TabIndex = 15
        Me.tabGeneralSettings.BackColor = System.Drawing.Color.Gainsboro
        Me.tabGeneralSettings.Controls.Add(Me.gbConnection)
        Me.tabGeneralSettings.Controls.Add(Me.BtnSetDeviceDetails)
        Me.tabGeneralSettings.Controls.Add(Me.grpGeneralSettings)
        Me.tabGeneralSettings.Controls.Add(Me.lblinfodetails)
        Me.tabGeneralSettings.Controls.Add(Me.ProgressBarDetails)
        Me.tabGeneralSettings.Controls.Add(Me.grpEthSettings)
        Me.tabGeneralSettings.Controls.Add(Me.grpSecure)
        Me.tabGeneralSettings.Controls.Add(Me.CheckBox2)
        Me.tabGeneralSettings.Controls.Add(Me.TableLayoutPanel28)
        Me.tabGeneralSettings.Controls.Add(Me.TableLayoutPanel25)
        Me.tabGeneralSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneralSettings.Name = "tabGeneralSettings"
        Me.tabGeneralSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneralSettings.Size = New System.Drawing.Size(803, 369)
        Me.tabGeneralSettings.TabIndex = 8
        Me.tabGeneralSettings.Text = "Device Settings"
        Me.gbConnection.Controls.Add(Me.btnConnect)
        Me.gbConnection.Controls.Add(Me.lblDetailsConnection)
        Me.gbConnection.Location = New System.Drawing.Point(14, 6)
        Me.gbConnection.Name = "gbConnection"
        Me.gbConnection.Size = New System.Drawing.Size(254, 43)
        Me.gbConnection.TabIndex = 54
        Me.gbConnection.TabStop = False
        Me.gbConnection.Text = "Connection Method"
        Me.btnConnect.Location = New System.Drawing.Point(46, 14)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(128, 23)
        Me.btnConnect.TabIndex = 55
        Me.btnConnect.Text = "Connect To Device"
        Me.btnConnect.UseVisualStyleBackColor = True
        Me.lblDetailsConnection.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDetailsConnection.AutoSize = True
        Me.lblDetailsConnection.Location = New System.Drawing.Point(17, 19)
        Me.lblDetailsConnection.Name = "lblDetailsConnection"
        Me.lblDetailsConnection.Size = New System.Drawing.Size(61, 13)
        Me.lblDetailsConnection.TabIndex = 1
        Me.lblDetailsConnection.Text = "Connection"
        Me.lblDetailsConnection.Visible = False
        Me.BtnSetDeviceDetails.Location = New System.Drawing.Point(14, 334)
        Me.BtnSetDeviceDetails.Name = "BtnSetDeviceDetails"
        Me.BtnSetDeviceDetails.Size = New System.Drawing.Size(95, 23)
        Me.BtnSetDeviceDetails.TabIndex = 53
        Me.BtnSetDeviceDetails.Text = "Set Changes"
        Me.BtnSetDeviceDetails.UseVisualStyleBackColor = True
        Me.BtnSetDeviceDetails.Visible = False
        Me.grpGeneralSettings.BackColor = System.Drawing.Color.Gainsboro
        Me.grpGeneralSettings.Controls.Add(Me.TableLayoutPanel6)
        Me.grpGeneralSettings.Location = New System.Drawing.Point(14, 55)
        Me.grpGeneralSettings.Name = "grpGeneralSettings"
        Me.grpGeneralSettings.Size = New System.Drawing.Size(254, 225)
        Me.grpGeneralSettings.TabIndex = 52
        Me.grpGeneralSettings.TabStop = False
        Me.grpGeneralSettings.Text = "Device General Settings"
        Me.grpGeneralSettings.Visible = False
        Me.TableLayoutPanel6.AutoSize = True
        Me.TableLayoutPanel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel6.BackColor = System.Drawing.Color.Gainsboro
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel6.Controls.Add(Me.txtDesc, 1, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.lblDesc, 0, 2)
        Me.TableLayoutPanel6.Controls.Add(Me.txtModelName, 1, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.lblName, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.txtName, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.lblDimLigthPower, 0, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.CmbxDimPower, 1, 6)
        Me.TableLayoutPanel6.Controls.Add(Me.lblKnetID, 0, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.lblFW, 0, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.txtKnetID, 1, 5)
        Me.TableLayoutPanel6.Controls.Add(Me.lblSN, 0, 3)
        Me.TableLayoutPanel6.Controls.Add(Me.txtFirmwareVersion, 1, 4)
        Me.TableLayoutPanel6.Controls.Add(Me.lblModel, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.txtSN, 1, 3)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(16, 24)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 7
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(211, 183)
        Me.TableLayoutPanel6.TabIndex = 8
        Me.txtDesc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtDesc.Enabled = False
        Me.txtDesc.Location = New System.Drawing.Point(88, 55)
        Me.txtDesc.MaxLength = 50
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(120, 20)
        Me.txtDesc.TabIndex = 56
        Me.txtDesc.TabStop = False
        Me.txtDesc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblDesc.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Location = New System.Drawing.Point(12, 58)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(60, 13)
        Me.lblDesc.TabIndex = 55
        Me.lblDesc.Text = "Description"
        Me.txtModelName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtModelName.Enabled = False
        Me.txtModelName.Location = New System.Drawing.Point(88, 29)
        Me.txtModelName.Name = "txtModelName"
        Me.txtModelName.Size = New System.Drawing.Size(120, 20)
        Me.txtModelName.TabIndex = 41
        Me.txtModelName.TabStop = False
        Me.txtModelName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(25, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(35, 13)
        Me.lblName.TabIndex = 6
        Me.lblName.Text = "Name"
        Me.txtName.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtName.Location = New System.Drawing.Point(88, 3)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(120, 20)
        Me.txtName.TabIndex = 3
        Me.txtName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblDimLigthPower.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDimLigthPower.AutoSize = True
        Me.lblDimLigthPower.Location = New System.Drawing.Point(3, 163)
        Me.lblDimLigthPower.Name = "lblDimLigthPower"
        Me.lblDimLigthPower.Size = New System.Drawing.Size(79, 13)
        Me.lblDimLigthPower.TabIndex = 15
        Me.lblDimLigthPower.Text = "Dim light power"
        Me.CmbxDimPower.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbxDimPower.FormattingEnabled = True
        Me.CmbxDimPower.Items.AddRange(New Object() {"1", "2", "3"})
        Me.CmbxDimPower.Location = New System.Drawing.Point(88, 159)
        Me.CmbxDimPower.Name = "CmbxDimPower"
        Me.CmbxDimPower.Size = New System.Drawing.Size(120, 21)
        Me.CmbxDimPower.TabIndex = 34
        Me.lblKnetID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblKnetID.AutoSize = True
        Me.lblKnetID.Location = New System.Drawing.Point(18, 136)
        Me.lblKnetID.Name = "lblKnetID"
        Me.lblKnetID.Size = New System.Drawing.Size(48, 13)
        Me.lblKnetID.TabIndex = 11
        Me.lblKnetID.Text = "K-Net-ID"
        Me.lblFW.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblFW.AutoSize = True
        Me.lblFW.Location = New System.Drawing.Point(18, 110)
        Me.lblFW.Name = "lblFW"
        Me.lblFW.Size = New System.Drawing.Size(49, 13)
        Me.lblFW.TabIndex = 0
        Me.lblFW.Text = "Firmware"
        Me.txtKnetID.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtKnetID.Enabled = False
        Me.txtKnetID.Location = New System.Drawing.Point(88, 133)
        Me.txtKnetID.Name = "txtKnetID"
        Me.txtKnetID.Size = New System.Drawing.Size(120, 20)
        Me.txtKnetID.TabIndex = 12
        Me.txtKnetID.TabStop = False
        Me.txtKnetID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblSN.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSN.AutoSize = True
        Me.lblSN.Location = New System.Drawing.Point(30, 84)
        Me.lblSN.Name = "lblSN"
        Me.lblSN.Size = New System.Drawing.Size(25, 13)
        Me.lblSN.TabIndex = 13
        Me.lblSN.Text = "S.N"
        Me.txtFirmwareVersion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtFirmwareVersion.Enabled = False
        Me.txtFirmwareVersion.Location = New System.Drawing.Point(88, 107)
        Me.txtFirmwareVersion.Name = "txtFirmwareVersion"
        Me.txtFirmwareVersion.ReadOnly = True
        Me.txtFirmwareVersion.Size = New System.Drawing.Size(120, 20)
        Me.txtFirmwareVersion.TabIndex = 4
        Me.txtFirmwareVersion.TabStop = False
        Me.txtFirmwareVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblModel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblModel.AutoSize = True
        Me.lblModel.Location = New System.Drawing.Point(24, 32)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(36, 13)
        Me.lblModel.TabIndex = 9
        Me.lblModel.Text = "Model"
        Me.txtSN.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtSN.Enabled = False
        Me.txtSN.Location = New System.Drawing.Point(88, 81)
        Me.txtSN.Name = "txtSN"
        Me.txtSN.Size = New System.Drawing.Size(120, 20)
        Me.txtSN.TabIndex = 14
        Me.txtSN.TabStop = False
        Me.txtSN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblinfodetails.AutoSize = True
        Me.lblinfodetails.Location = New System.Drawing.Point(14, 293)
        Me.lblinfodetails.Name = "lblinfodetails"
        Me.lblinfodetails.Size = New System.Drawing.Size(45, 13)
        Me.lblinfodetails.TabIndex = 51
        Me.lblinfodetails.Text = "Label35"
        Me.lblinfodetails.Visible = False
        Me.ProgressBarDetails.Location = New System.Drawing.Point(14, 316)
        Me.ProgressBarDetails.Name = "ProgressBarDetails"
        Me.ProgressBarDetails.Size = New System.Drawing.Size(254, 12)
        Me.ProgressBarDetails.TabIndex = 50
        Me.ProgressBarDetails.Visible = False
        Me.grpEthSettings.BackColor = System.Drawing.Color.Gainsboro
        Me.grpEthSettings.Controls.Add(Me.chkDhcpEnabeld)
        Me.grpEthSettings.Controls.Add(Me.TableLayoutPanel9)
        Me.grpEthSettings.Location = New System.Drawing.Point(308, 11)
        Me.grpEthSettings.Name = "grpEthSettings"
        Me.grpEthSettings.Size = New System.Drawing.Size(204, 168)
        Me.grpEthSettings.TabIndex = 49
        Me.grpEthSettings.TabStop = False
        Me.grpEthSettings.Text = "Device ETH Settings"
        Me.grpEthSettings.Visible = False
        Me.chkDhcpEnabeld.AutoSize = True
        Me.chkDhcpEnabeld.Location = New System.Drawing.Point(15, 145)
        Me.chkDhcpEnabeld.Name = "chkDhcpEnabeld"
        Me.chkDhcpEnabeld.Size = New System.Drawing.Size(98, 17)
        Me.chkDhcpEnabeld.TabIndex = 9
        Me.chkDhcpEnabeld.Text = "DHCP Enabled"
        Me.chkDhcpEnabeld.UseVisualStyleBackColor = True
        Me.TableLayoutPanel9.AutoSize = True
        Me.TableLayoutPanel9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel9.Controls.Add(Me.txtPort, 1, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.ipboxIP, 1, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.ipboxGateway, 1, 9)
        Me.TableLayoutPanel9.Controls.Add(Me.ipboxMask, 1, 10)
        Me.TableLayoutPanel9.Controls.Add(Me.lblPort, 0, 4)
        Me.TableLayoutPanel9.Controls.Add(Me.lblIP, 0, 8)
        Me.TableLayoutPanel9.Controls.Add(Me.lblGW, 0, 9)
        Me.TableLayoutPanel9.Controls.Add(Me.lblMAC, 0, 13)
        Me.TableLayoutPanel9.Controls.Add(Me.lblMask, 0, 10)
        Me.TableLayoutPanel9.Controls.Add(Me.txtMAC, 1, 13)
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(15, 19)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 14
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(181, 123)
        Me.TableLayoutPanel9.TabIndex = 12
        Me.txtPort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPort.Enabled = False
        Me.txtPort.Location = New System.Drawing.Point(58, 3)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(120, 20)
        Me.txtPort.TabIndex = 5
        Me.txtPort.TabStop = False
        Me.txtPort.Text = "50000"
        Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ipboxIP.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ipboxIP.BackColor = System.Drawing.SystemColors.Window
        Me.ipboxIP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipboxIP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ipboxIP.IPaddress = "0.0.0.0"
        Me.ipboxIP.Location = New System.Drawing.Point(58, 29)
        Me.ipboxIP.Name = "ipboxIP"
        Me.ipboxIP.rangeAEnabled = True
        Me.ipboxIP.rangeAMaximun = 255
        Me.ipboxIP.rangeAMininum = 0
        Me.ipboxIP.RangeAValue = 0
        Me.ipboxIP.rangeBEnabled = True
        Me.ipboxIP.rangeBMaximun = 255
        Me.ipboxIP.rangeBMininum = 0
        Me.ipboxIP.RangeBValue = 0
        Me.ipboxIP.rangeCEnabled = True
        Me.ipboxIP.rangeCMaximun = 255
        Me.ipboxIP.rangeCMininum = 0
        Me.ipboxIP.RangeCValue = 0
        Me.ipboxIP.rangeDEnabled = True
        Me.ipboxIP.rangeDMaximun = 255
        Me.ipboxIP.rangeDMininum = 0
        Me.ipboxIP.RangeDValue = 0
        Me.ipboxIP.Size = New System.Drawing.Size(120, 19)
        Me.ipboxIP.TabIndex = 2
        Me.ipboxGateway.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ipboxGateway.BackColor = System.Drawing.SystemColors.Window
        Me.ipboxGateway.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipboxGateway.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ipboxGateway.IPaddress = "0.0.0.0"
        Me.ipboxGateway.Location = New System.Drawing.Point(58, 54)
        Me.ipboxGateway.Name = "ipboxGateway"
        Me.ipboxGateway.rangeAEnabled = True
        Me.ipboxGateway.rangeAMaximun = 255
        Me.ipboxGateway.rangeAMininum = 0
        Me.ipboxGateway.RangeAValue = 0
        Me.ipboxGateway.rangeBEnabled = True
        Me.ipboxGateway.rangeBMaximun = 255
        Me.ipboxGateway.rangeBMininum = 0
        Me.ipboxGateway.RangeBValue = 0
        Me.ipboxGateway.rangeCEnabled = True
        Me.ipboxGateway.rangeCMaximun = 255
        Me.ipboxGateway.rangeCMininum = 0
        Me.ipboxGateway.RangeCValue = 0
        Me.ipboxGateway.rangeDEnabled = True
        Me.ipboxGateway.rangeDMaximun = 255
        Me.ipboxGateway.rangeDMininum = 0
        Me.ipboxGateway.RangeDValue = 0
        Me.ipboxGateway.Size = New System.Drawing.Size(120, 17)
        Me.ipboxGateway.TabIndex = 7
        Me.ipboxMask.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ipboxMask.BackColor = System.Drawing.SystemColors.Window
        Me.ipboxMask.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipboxMask.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ipboxMask.IPaddress = "0.0.0.0"
        Me.ipboxMask.Location = New System.Drawing.Point(58, 77)
        Me.ipboxMask.Name = "ipboxMask"
        Me.ipboxMask.rangeAEnabled = True
        Me.ipboxMask.rangeAMaximun = 255
        Me.ipboxMask.rangeAMininum = 0
        Me.ipboxMask.RangeAValue = 0
        Me.ipboxMask.rangeBEnabled = True
        Me.ipboxMask.rangeBMaximun = 255
        Me.ipboxMask.rangeBMininum = 0
        Me.ipboxMask.RangeBValue = 0
        Me.ipboxMask.rangeCEnabled = True
        Me.ipboxMask.rangeCMaximun = 255
        Me.ipboxMask.rangeCMininum = 0
        Me.ipboxMask.RangeCValue = 0
        Me.ipboxMask.rangeDEnabled = True
        Me.ipboxMask.rangeDMaximun = 255
        Me.ipboxMask.rangeDMininum = 0
        Me.ipboxMask.RangeDValue = 0
        Me.ipboxMask.Size = New System.Drawing.Size(120, 17)
        Me.ipboxMask.TabIndex = 6
        Me.lblPort.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(14, 6)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(26, 13)
        Me.lblPort.TabIndex = 0
        Me.lblPort.Text = "Port"
        Me.lblIP.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblIP.AutoSize = True
        Me.lblIP.Location = New System.Drawing.Point(19, 32)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(17, 13)
        Me.lblIP.TabIndex = 0
        Me.lblIP.Text = "IP"
        Me.lblGW.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblGW.AutoSize = True
        Me.lblGW.Location = New System.Drawing.Point(3, 56)
        Me.lblGW.Name = "lblGW"
        Me.lblGW.Size = New System.Drawing.Size(49, 13)
        Me.lblGW.TabIndex = 0
        Me.lblGW.Text = "Gateway"
        Me.lblMAC.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMAC.AutoSize = True
        Me.lblMAC.Location = New System.Drawing.Point(12, 103)
        Me.lblMAC.Name = "lblMAC"
        Me.lblMAC.Size = New System.Drawing.Size(30, 13)
        Me.lblMAC.TabIndex = 0
        Me.lblMAC.Text = "MAC"
        Me.lblMask.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblMask.AutoSize = True
        Me.lblMask.Location = New System.Drawing.Point(11, 79)
        Me.lblMask.Name = "lblMask"
        Me.lblMask.Size = New System.Drawing.Size(33, 13)
        Me.lblMask.TabIndex = 0
        Me.lblMask.Text = "Mask"
        Me.txtMAC.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtMAC.Enabled = False
        Me.txtMAC.Location = New System.Drawing.Point(58, 100)
        Me.txtMAC.Name = "txtMAC"
        Me.txtMAC.Size = New System.Drawing.Size(120, 20)
        Me.txtMAC.TabIndex = 8
        Me.txtMAC.TabStop = False
        Me.txtMAC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.grpSecure.BackColor = System.Drawing.Color.Gainsboro
        Me.grpSecure.Controls.Add(Me.TableLayoutPanel7)
        Me.grpSecure.Location = New System.Drawing.Point(308, 189)
        Me.grpSecure.Name = "grpSecure"
        Me.grpSecure.Size = New System.Drawing.Size(295, 139)
        Me.grpSecure.TabIndex = 48
        Me.grpSecure.TabStop = False
        Me.grpSecure.Text = "Device Secure Settings"
        Me.grpSecure.Visible = False
        Me.TableLayoutPanel7.AutoSize = True
        Me.TableLayoutPanel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel7.Controls.Add(Me.cmbxSecureMode, 1, 4)
        Me.TableLayoutPanel7.Controls.Add(Me.txtAdminPass, 1, 9)
        Me.TableLayoutPanel7.Controls.Add(Me.txtUserPass, 1, 8)
        Me.TableLayoutPanel7.Controls.Add(Me.txtPINCode, 1, 13)
        Me.TableLayoutPanel7.Controls.Add(Me.lblAdminPass, 0, 9)
        Me.TableLayoutPanel7.Controls.Add(Me.lblpinCode, 0, 13)
        Me.TableLayoutPanel7.Controls.Add(Me.lblUserPass, 0, 8)
        Me.TableLayoutPanel7.Controls.Add(Me.lblSecMode, 0, 4)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(15, 19)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 14
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(259, 105)
        Me.TableLayoutPanel7.TabIndex = 12
        Me.cmbxSecureMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxSecureMode.FormattingEnabled = True
        Me.cmbxSecureMode.Items.AddRange(New Object() {"ON", "OFF"})
        Me.cmbxSecureMode.Location = New System.Drawing.Point(136, 3)
        Me.cmbxSecureMode.Name = "cmbxSecureMode"
        Me.cmbxSecureMode.Size = New System.Drawing.Size(120, 21)
        Me.cmbxSecureMode.TabIndex = 16
        Me.txtAdminPass.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtAdminPass.Enabled = False
        Me.txtAdminPass.Location = New System.Drawing.Point(136, 56)
        Me.txtAdminPass.MaxLength = 15
        Me.txtAdminPass.Name = "txtAdminPass"
        Me.txtAdminPass.Size = New System.Drawing.Size(120, 20)
        Me.txtAdminPass.TabIndex = 38
        Me.txtAdminPass.TabStop = False
        Me.txtAdminPass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtUserPass.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtUserPass.Enabled = False
        Me.txtUserPass.Location = New System.Drawing.Point(136, 30)
        Me.txtUserPass.MaxLength = 15
        Me.txtUserPass.Name = "txtUserPass"
        Me.txtUserPass.Size = New System.Drawing.Size(120, 20)
        Me.txtUserPass.TabIndex = 37
        Me.txtUserPass.TabStop = False
        Me.txtUserPass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPINCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPINCode.Location = New System.Drawing.Point(136, 82)
        Me.txtPINCode.MaxLength = 4
        Me.txtPINCode.Name = "txtPINCode"
        Me.txtPINCode.Size = New System.Drawing.Size(120, 20)
        Me.txtPINCode.TabIndex = 36
        Me.txtPINCode.TabStop = False
        Me.txtPINCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.lblAdminPass.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblAdminPass.AutoSize = True
        Me.lblAdminPass.Location = New System.Drawing.Point(35, 59)
        Me.lblAdminPass.Name = "lblAdminPass"
        Me.lblAdminPass.Size = New System.Drawing.Size(62, 13)
        Me.lblAdminPass.TabIndex = 0
        Me.lblAdminPass.Text = "Admin Pass"
        Me.lblpinCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblpinCode.AutoSize = True
        Me.lblpinCode.Location = New System.Drawing.Point(3, 85)
        Me.lblpinCode.Name = "lblpinCode"
        Me.lblpinCode.Size = New System.Drawing.Size(127, 13)
        Me.lblpinCode.TabIndex = 35
        Me.lblpinCode.Text = "Unlock keypad PIN code"
        Me.lblUserPass.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblUserPass.AutoSize = True
        Me.lblUserPass.Location = New System.Drawing.Point(39, 33)
        Me.lblUserPass.Name = "lblUserPass"
        Me.lblUserPass.Size = New System.Drawing.Size(55, 13)
        Me.lblUserPass.TabIndex = 0
        Me.lblUserPass.Text = "User Pass"
        Me.lblSecMode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblSecMode.AutoSize = True
        Me.lblSecMode.Location = New System.Drawing.Point(31, 7)
        Me.lblSecMode.Name = "lblSecMode"
        Me.lblSecMode.Size = New System.Drawing.Size(71, 13)
        Me.lblSecMode.TabIndex = 0
        Me.lblSecMode.Text = "Secure Mode"
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(22, 491)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(123, 17)
        Me.CheckBox2.TabIndex = 46
        Me.CheckBox2.Text = "IR Learning Enabled"
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        Me.TableLayoutPanel28.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel28.AutoSize = True
        Me.TableLayoutPanel28.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel28.ColumnCount = 2
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
    End Sub
#End Region
End Class
