<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceSettings))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnConnect = New KMain.KControls.KButton()
        Me.BtnSetDeviceDetails = New KMain.KControls.KButton()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControlSettings = New System.Windows.Forms.TabControl()
        Me.TabPageGeneral = New System.Windows.Forms.TabPage()
        Me.txtPINCode = New KMain.KControls.KEdit()
        Me.lblpinCode = New System.Windows.Forms.Label()
        Me.txtDesc = New KMain.KControls.KEdit()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblDimLigthPower = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.CmbxDimPower = New System.Windows.Forms.ComboBox()
        Me.txtModelName = New KMain.KControls.KEdit()
        Me.lblKnetID = New System.Windows.Forms.Label()
        Me.txtName = New KMain.KControls.KEdit()
        Me.lblFW = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.txtKnetID = New KMain.KControls.KEdit()
        Me.txtSN = New KMain.KControls.KEdit()
        Me.lblSN = New System.Windows.Forms.Label()
        Me.txtFirmwareVersion = New KMain.KControls.KEdit()
        Me.TabPageEthernet = New System.Windows.Forms.TabPage()
        Me.chkDhcpEnabeld = New System.Windows.Forms.CheckBox()
        Me.IpTextBoxDNSSecondary = New ipTextbox.ipTextBox()
        Me.txtPort = New KMain.KControls.KEdit()
        Me.lblGW = New System.Windows.Forms.Label()
        Me.lblDNSSecondary = New System.Windows.Forms.Label()
        Me.txtMAC = New KMain.KControls.KEdit()
        Me.ipboxIP = New ipTextbox.ipTextBox()
        Me.lblMask = New System.Windows.Forms.Label()
        Me.IpTextBoxDNSMaster = New ipTextbox.ipTextBox()
        Me.lblMAC = New System.Windows.Forms.Label()
        Me.ipboxGateway = New ipTextbox.ipTextBox()
        Me.lblIP = New System.Windows.Forms.Label()
        Me.lblDNSMaster = New System.Windows.Forms.Label()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.ipboxMask = New ipTextbox.ipTextBox()
        Me.TabPageSecurity = New System.Windows.Forms.TabPage()
        Me.cmbxSecureMode = New System.Windows.Forms.ComboBox()
        Me.txtAdminPass = New KMain.KControls.KEdit()
        Me.lblSecMode = New System.Windows.Forms.Label()
        Me.txtUserPass = New KMain.KControls.KEdit()
        Me.lblUserPass = New System.Windows.Forms.Label()
        Me.lblAdminPass = New System.Windows.Forms.Label()
        Me.TabPageDateTime = New System.Windows.Forms.TabPage()
        Me.LabelServerSyncStatus = New System.Windows.Forms.Label()
        Me.btnReadServerSyncstatus = New System.Windows.Forms.Button()
        Me.PanelSetDate = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.KLine1 = New KMain.KControls.KLine()
        Me.btnSelectDate = New System.Windows.Forms.Button()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.DateTimePickerDevice = New System.Windows.Forms.DateTimePicker()
        Me.btnSetTimeFromPC = New System.Windows.Forms.Button()
        Me.cbSetTimeFromPC = New System.Windows.Forms.CheckBox()
        Me.LabelDST = New System.Windows.Forms.Label()
        Me.lblCurrentDeviceTime = New System.Windows.Forms.Label()
        Me.IpTextBoxDateServer = New ipTextbox.ipTextBox()
        Me.cmbDST = New System.Windows.Forms.ComboBox()
        Me.btnGetDeviceTime = New System.Windows.Forms.Button()
        Me.lblCurrentTimeServer = New System.Windows.Forms.Label()
        Me.LabelTimezone = New System.Windows.Forms.Label()
        Me.btnReadTimeServer = New System.Windows.Forms.Button()
        Me.rbServerAddress = New System.Windows.Forms.RadioButton()
        Me.TextBoxTimeZone = New KMain.KControls.KEdit()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.rbNoSync = New System.Windows.Forms.RadioButton()
        Me.progressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblinfodetails = New System.Windows.Forms.Label()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControlSettings.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.TabPageEthernet.SuspendLayout()
        Me.TabPageSecurity.SuspendLayout()
        Me.TabPageDateTime.SuspendLayout()
        Me.PanelSetDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnConnect
        '
        Me.btnConnect.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.btnConnect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConnect.BackColor = System.Drawing.Color.White
        Me.btnConnect.BorderRadius = 5
        Me.btnConnect.ButtonBorderColor = System.Drawing.Color.White
        Me.btnConnect.ButtonEnabled = True
        Me.btnConnect.ButtonText = "Retrieve Device Details"
        Me.btnConnect.DisabledImage = Nothing
        Me.btnConnect.DrawImage = False
        Me.btnConnect.FontSize = 9
        Me.btnConnect.Image = Nothing
        Me.btnConnect.ImagePosition = New System.Drawing.Point(0, 0)
        Me.btnConnect.Location = New System.Drawing.Point(259, 14)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.OverImage = Nothing
        Me.btnConnect.Seleceted = False
        Me.btnConnect.SelecetedImage = Nothing
        Me.btnConnect.SelectOnClick = False
        Me.btnConnect.Size = New System.Drawing.Size(155, 23)
        Me.btnConnect.TabIndex = 56
        Me.btnConnect.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.btnConnect, "Retreive Device Details")
        Me.btnConnect.Visible = False
        '
        'BtnSetDeviceDetails
        '
        Me.BtnSetDeviceDetails.ActualColor = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.BtnSetDeviceDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSetDeviceDetails.BackColor = System.Drawing.Color.White
        Me.BtnSetDeviceDetails.BorderRadius = 5
        Me.BtnSetDeviceDetails.ButtonBorderColor = System.Drawing.Color.White
        Me.BtnSetDeviceDetails.ButtonEnabled = True
        Me.BtnSetDeviceDetails.ButtonText = "Set Changes"
        Me.BtnSetDeviceDetails.DisabledImage = Nothing
        Me.BtnSetDeviceDetails.DrawImage = False
        Me.BtnSetDeviceDetails.FontSize = 9
        Me.BtnSetDeviceDetails.Image = Nothing
        Me.BtnSetDeviceDetails.ImagePosition = New System.Drawing.Point(0, 0)
        Me.BtnSetDeviceDetails.Location = New System.Drawing.Point(319, 15)
        Me.BtnSetDeviceDetails.Name = "BtnSetDeviceDetails"
        Me.BtnSetDeviceDetails.OverImage = Nothing
        Me.BtnSetDeviceDetails.Seleceted = False
        Me.BtnSetDeviceDetails.SelecetedImage = Nothing
        Me.BtnSetDeviceDetails.SelectOnClick = False
        Me.BtnSetDeviceDetails.Size = New System.Drawing.Size(95, 23)
        Me.BtnSetDeviceDetails.TabIndex = 54
        Me.BtnSetDeviceDetails.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center
        Me.ToolTip1.SetToolTip(Me.BtnSetDeviceDetails, "Set Changes To Device")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControlSettings)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.progressBar1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblinfodetails)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnConnect)
        Me.SplitContainer1.Panel2.Controls.Add(Me.BtnSetDeviceDetails)
        Me.SplitContainer1.Panel2MinSize = 50
        Me.SplitContainer1.Size = New System.Drawing.Size(430, 493)
        Me.SplitContainer1.SplitterDistance = 442
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 19
        '
        'TabControlSettings
        '
        Me.TabControlSettings.Controls.Add(Me.TabPageGeneral)
        Me.TabControlSettings.Controls.Add(Me.TabPageEthernet)
        Me.TabControlSettings.Controls.Add(Me.TabPageSecurity)
        Me.TabControlSettings.Controls.Add(Me.TabPageDateTime)
        Me.TabControlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlSettings.Location = New System.Drawing.Point(0, 0)
        Me.TabControlSettings.Name = "TabControlSettings"
        Me.TabControlSettings.SelectedIndex = 0
        Me.TabControlSettings.Size = New System.Drawing.Size(430, 442)
        Me.TabControlSettings.TabIndex = 0
        '
        'TabPageGeneral
        '
        Me.TabPageGeneral.AutoScroll = True
        Me.TabPageGeneral.BackColor = System.Drawing.Color.White
        Me.TabPageGeneral.Controls.Add(Me.txtPINCode)
        Me.TabPageGeneral.Controls.Add(Me.lblpinCode)
        Me.TabPageGeneral.Controls.Add(Me.txtDesc)
        Me.TabPageGeneral.Controls.Add(Me.lblDesc)
        Me.TabPageGeneral.Controls.Add(Me.lblDimLigthPower)
        Me.TabPageGeneral.Controls.Add(Me.lblName)
        Me.TabPageGeneral.Controls.Add(Me.CmbxDimPower)
        Me.TabPageGeneral.Controls.Add(Me.txtModelName)
        Me.TabPageGeneral.Controls.Add(Me.lblKnetID)
        Me.TabPageGeneral.Controls.Add(Me.txtName)
        Me.TabPageGeneral.Controls.Add(Me.lblFW)
        Me.TabPageGeneral.Controls.Add(Me.lblModel)
        Me.TabPageGeneral.Controls.Add(Me.txtKnetID)
        Me.TabPageGeneral.Controls.Add(Me.txtSN)
        Me.TabPageGeneral.Controls.Add(Me.lblSN)
        Me.TabPageGeneral.Controls.Add(Me.txtFirmwareVersion)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGeneral.Size = New System.Drawing.Size(422, 416)
        Me.TabPageGeneral.TabIndex = 0
        Me.TabPageGeneral.Text = "General"
        '
        'txtPINCode
        '
        Me.txtPINCode.ControlEnable = True
        Me.txtPINCode.EditText = ""
        Me.txtPINCode.Location = New System.Drawing.Point(190, 237)
        Me.txtPINCode.MarkOnEdit = False
        Me.txtPINCode.MaxLength = 4
        Me.txtPINCode.MultiLine = False
        Me.txtPINCode.Name = "txtPINCode"
        Me.txtPINCode.NumericOnly = True
        Me.txtPINCode.OldString = ""
        Me.txtPINCode.SelectionStart = 0
        Me.txtPINCode.Size = New System.Drawing.Size(120, 25)
        Me.txtPINCode.TabIndex = 58
        Me.txtPINCode.TabStop = False
        Me.txtPINCode.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPINCode.TextWasChanged = False
        '
        'lblpinCode
        '
        Me.lblpinCode.AutoSize = True
        Me.lblpinCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblpinCode.Location = New System.Drawing.Point(15, 243)
        Me.lblpinCode.Name = "lblpinCode"
        Me.lblpinCode.Size = New System.Drawing.Size(149, 13)
        Me.lblpinCode.TabIndex = 57
        Me.lblpinCode.Text = "Unlock keypad PIN code"
        '
        'txtDesc
        '
        Me.txtDesc.ControlEnable = True
        Me.txtDesc.EditText = ""
        Me.txtDesc.Enabled = False
        Me.txtDesc.Location = New System.Drawing.Point(190, 90)
        Me.txtDesc.MarkOnEdit = False
        Me.txtDesc.MaxLength = 50
        Me.txtDesc.MultiLine = False
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.NumericOnly = False
        Me.txtDesc.OldString = ""
        Me.txtDesc.SelectionStart = 0
        Me.txtDesc.Size = New System.Drawing.Size(120, 25)
        Me.txtDesc.TabIndex = 56
        Me.txtDesc.TabStop = False
        Me.txtDesc.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDesc.TextWasChanged = False
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDesc.Location = New System.Drawing.Point(89, 93)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(71, 13)
        Me.lblDesc.TabIndex = 55
        Me.lblDesc.Text = "Description"
        '
        'lblDimLigthPower
        '
        Me.lblDimLigthPower.AutoSize = True
        Me.lblDimLigthPower.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDimLigthPower.Location = New System.Drawing.Point(66, 213)
        Me.lblDimLigthPower.Name = "lblDimLigthPower"
        Me.lblDimLigthPower.Size = New System.Drawing.Size(94, 13)
        Me.lblDimLigthPower.TabIndex = 15
        Me.lblDimLigthPower.Text = "Dim light power"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblName.Location = New System.Drawing.Point(121, 33)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(39, 13)
        Me.lblName.TabIndex = 6
        Me.lblName.Text = "Name"
        '
        'CmbxDimPower
        '
        Me.CmbxDimPower.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbxDimPower.FormattingEnabled = True
        Me.CmbxDimPower.Items.AddRange(New Object() {"1", "2", "3"})
        Me.CmbxDimPower.Location = New System.Drawing.Point(190, 210)
        Me.CmbxDimPower.Name = "CmbxDimPower"
        Me.CmbxDimPower.Size = New System.Drawing.Size(120, 21)
        Me.CmbxDimPower.TabIndex = 34
        '
        'txtModelName
        '
        Me.txtModelName.ControlEnable = True
        Me.txtModelName.EditText = ""
        Me.txtModelName.Enabled = False
        Me.txtModelName.Location = New System.Drawing.Point(190, 60)
        Me.txtModelName.MarkOnEdit = False
        Me.txtModelName.MaxLength = 32767
        Me.txtModelName.MultiLine = False
        Me.txtModelName.Name = "txtModelName"
        Me.txtModelName.NumericOnly = False
        Me.txtModelName.OldString = ""
        Me.txtModelName.SelectionStart = 0
        Me.txtModelName.Size = New System.Drawing.Size(120, 25)
        Me.txtModelName.TabIndex = 41
        Me.txtModelName.TabStop = False
        Me.txtModelName.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtModelName.TextWasChanged = False
        '
        'lblKnetID
        '
        Me.lblKnetID.AutoSize = True
        Me.lblKnetID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblKnetID.Location = New System.Drawing.Point(104, 183)
        Me.lblKnetID.Name = "lblKnetID"
        Me.lblKnetID.Size = New System.Drawing.Size(56, 13)
        Me.lblKnetID.TabIndex = 11
        Me.lblKnetID.Text = "K-Net-ID"
        '
        'txtName
        '
        Me.txtName.ControlEnable = True
        Me.txtName.EditText = ""
        Me.txtName.Location = New System.Drawing.Point(190, 30)
        Me.txtName.MarkOnEdit = False
        Me.txtName.MaxLength = 20
        Me.txtName.MultiLine = False
        Me.txtName.Name = "txtName"
        Me.txtName.NumericOnly = False
        Me.txtName.OldString = ""
        Me.txtName.SelectionStart = 0
        Me.txtName.Size = New System.Drawing.Size(120, 25)
        Me.txtName.TabIndex = 3
        Me.txtName.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtName.TextWasChanged = False
        '
        'lblFW
        '
        Me.lblFW.AutoSize = True
        Me.lblFW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblFW.Location = New System.Drawing.Point(103, 153)
        Me.lblFW.Name = "lblFW"
        Me.lblFW.Size = New System.Drawing.Size(57, 13)
        Me.lblFW.TabIndex = 0
        Me.lblFW.Text = "Firmware"
        '
        'lblModel
        '
        Me.lblModel.AutoSize = True
        Me.lblModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblModel.Location = New System.Drawing.Point(119, 63)
        Me.lblModel.Name = "lblModel"
        Me.lblModel.Size = New System.Drawing.Size(41, 13)
        Me.lblModel.TabIndex = 9
        Me.lblModel.Text = "Model"
        '
        'txtKnetID
        '
        Me.txtKnetID.ControlEnable = True
        Me.txtKnetID.EditText = ""
        Me.txtKnetID.Enabled = False
        Me.txtKnetID.Location = New System.Drawing.Point(190, 178)
        Me.txtKnetID.MarkOnEdit = False
        Me.txtKnetID.MaxLength = 32767
        Me.txtKnetID.MultiLine = False
        Me.txtKnetID.Name = "txtKnetID"
        Me.txtKnetID.NumericOnly = False
        Me.txtKnetID.OldString = ""
        Me.txtKnetID.SelectionStart = 0
        Me.txtKnetID.Size = New System.Drawing.Size(120, 25)
        Me.txtKnetID.TabIndex = 12
        Me.txtKnetID.TabStop = False
        Me.txtKnetID.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtKnetID.TextWasChanged = False
        '
        'txtSN
        '
        Me.txtSN.ControlEnable = True
        Me.txtSN.EditText = ""
        Me.txtSN.Enabled = False
        Me.txtSN.Location = New System.Drawing.Point(190, 120)
        Me.txtSN.MarkOnEdit = False
        Me.txtSN.MaxLength = 32767
        Me.txtSN.MultiLine = False
        Me.txtSN.Name = "txtSN"
        Me.txtSN.NumericOnly = False
        Me.txtSN.OldString = ""
        Me.txtSN.SelectionStart = 0
        Me.txtSN.Size = New System.Drawing.Size(120, 25)
        Me.txtSN.TabIndex = 14
        Me.txtSN.TabStop = False
        Me.txtSN.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtSN.TextWasChanged = False
        '
        'lblSN
        '
        Me.lblSN.AutoSize = True
        Me.lblSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblSN.Location = New System.Drawing.Point(132, 123)
        Me.lblSN.Name = "lblSN"
        Me.lblSN.Size = New System.Drawing.Size(28, 13)
        Me.lblSN.TabIndex = 13
        Me.lblSN.Text = "S.N"
        '
        'txtFirmwareVersion
        '
        Me.txtFirmwareVersion.ControlEnable = True
        Me.txtFirmwareVersion.EditText = ""
        Me.txtFirmwareVersion.Enabled = False
        Me.txtFirmwareVersion.Location = New System.Drawing.Point(190, 150)
        Me.txtFirmwareVersion.MarkOnEdit = False
        Me.txtFirmwareVersion.MaxLength = 32767
        Me.txtFirmwareVersion.MultiLine = False
        Me.txtFirmwareVersion.Name = "txtFirmwareVersion"
        Me.txtFirmwareVersion.NumericOnly = False
        Me.txtFirmwareVersion.OldString = ""
        Me.txtFirmwareVersion.SelectionStart = 0
        Me.txtFirmwareVersion.Size = New System.Drawing.Size(120, 25)
        Me.txtFirmwareVersion.TabIndex = 4
        Me.txtFirmwareVersion.TabStop = False
        Me.txtFirmwareVersion.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtFirmwareVersion.TextWasChanged = False
        '
        'TabPageEthernet
        '
        Me.TabPageEthernet.AutoScroll = True
        Me.TabPageEthernet.BackColor = System.Drawing.Color.White
        Me.TabPageEthernet.Controls.Add(Me.chkDhcpEnabeld)
        Me.TabPageEthernet.Controls.Add(Me.IpTextBoxDNSSecondary)
        Me.TabPageEthernet.Controls.Add(Me.txtPort)
        Me.TabPageEthernet.Controls.Add(Me.lblGW)
        Me.TabPageEthernet.Controls.Add(Me.lblDNSSecondary)
        Me.TabPageEthernet.Controls.Add(Me.txtMAC)
        Me.TabPageEthernet.Controls.Add(Me.ipboxIP)
        Me.TabPageEthernet.Controls.Add(Me.lblMask)
        Me.TabPageEthernet.Controls.Add(Me.IpTextBoxDNSMaster)
        Me.TabPageEthernet.Controls.Add(Me.lblMAC)
        Me.TabPageEthernet.Controls.Add(Me.ipboxGateway)
        Me.TabPageEthernet.Controls.Add(Me.lblIP)
        Me.TabPageEthernet.Controls.Add(Me.lblDNSMaster)
        Me.TabPageEthernet.Controls.Add(Me.lblPort)
        Me.TabPageEthernet.Controls.Add(Me.ipboxMask)
        Me.TabPageEthernet.Location = New System.Drawing.Point(4, 22)
        Me.TabPageEthernet.Name = "TabPageEthernet"
        Me.TabPageEthernet.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageEthernet.Size = New System.Drawing.Size(422, 413)
        Me.TabPageEthernet.TabIndex = 1
        Me.TabPageEthernet.Text = "Ethernet"
        '
        'chkDhcpEnabeld
        '
        Me.chkDhcpEnabeld.AutoSize = True
        Me.chkDhcpEnabeld.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.chkDhcpEnabeld.Location = New System.Drawing.Point(38, 249)
        Me.chkDhcpEnabeld.Name = "chkDhcpEnabeld"
        Me.chkDhcpEnabeld.Size = New System.Drawing.Size(110, 17)
        Me.chkDhcpEnabeld.TabIndex = 9
        Me.chkDhcpEnabeld.Text = "DHCP Enabled"
        Me.chkDhcpEnabeld.UseVisualStyleBackColor = True
        '
        'IpTextBoxDNSSecondary
        '
        Me.IpTextBoxDNSSecondary.BackColor = System.Drawing.SystemColors.Window
        Me.IpTextBoxDNSSecondary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IpTextBoxDNSSecondary.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IpTextBoxDNSSecondary.IPaddress = "0.0.0.0"
        Me.IpTextBoxDNSSecondary.Location = New System.Drawing.Point(145, 212)
        Me.IpTextBoxDNSSecondary.Name = "IpTextBoxDNSSecondary"
        Me.IpTextBoxDNSSecondary.rangeAEnabled = True
        Me.IpTextBoxDNSSecondary.rangeAMaximun = 255
        Me.IpTextBoxDNSSecondary.rangeAMininum = 0
        Me.IpTextBoxDNSSecondary.RangeAValue = 0
        Me.IpTextBoxDNSSecondary.rangeBEnabled = True
        Me.IpTextBoxDNSSecondary.rangeBMaximun = 255
        Me.IpTextBoxDNSSecondary.rangeBMininum = 0
        Me.IpTextBoxDNSSecondary.RangeBValue = 0
        Me.IpTextBoxDNSSecondary.rangeCEnabled = True
        Me.IpTextBoxDNSSecondary.rangeCMaximun = 255
        Me.IpTextBoxDNSSecondary.rangeCMininum = 0
        Me.IpTextBoxDNSSecondary.RangeCValue = 0
        Me.IpTextBoxDNSSecondary.rangeDEnabled = True
        Me.IpTextBoxDNSSecondary.rangeDMaximun = 255
        Me.IpTextBoxDNSSecondary.rangeDMininum = 0
        Me.IpTextBoxDNSSecondary.RangeDValue = 0
        Me.IpTextBoxDNSSecondary.Size = New System.Drawing.Size(120, 17)
        Me.IpTextBoxDNSSecondary.TabIndex = 58
        '
        'txtPort
        '
        Me.txtPort.ControlEnable = True
        Me.txtPort.EditText = ""
        Me.txtPort.Enabled = False
        Me.txtPort.Location = New System.Drawing.Point(145, 27)
        Me.txtPort.MarkOnEdit = False
        Me.txtPort.MaxLength = 32767
        Me.txtPort.MultiLine = False
        Me.txtPort.Name = "txtPort"
        Me.txtPort.NumericOnly = False
        Me.txtPort.OldString = ""
        Me.txtPort.SelectionStart = 0
        Me.txtPort.Size = New System.Drawing.Size(120, 25)
        Me.txtPort.TabIndex = 5
        Me.txtPort.TabStop = False
        Me.txtPort.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPort.TextWasChanged = False
        '
        'lblGW
        '
        Me.lblGW.AutoSize = True
        Me.lblGW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblGW.Location = New System.Drawing.Point(76, 92)
        Me.lblGW.Name = "lblGW"
        Me.lblGW.Size = New System.Drawing.Size(56, 13)
        Me.lblGW.TabIndex = 0
        Me.lblGW.Text = "Gateway"
        '
        'lblDNSSecondary
        '
        Me.lblDNSSecondary.AutoSize = True
        Me.lblDNSSecondary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDNSSecondary.Location = New System.Drawing.Point(35, 212)
        Me.lblDNSSecondary.Name = "lblDNSSecondary"
        Me.lblDNSSecondary.Size = New System.Drawing.Size(97, 13)
        Me.lblDNSSecondary.TabIndex = 57
        Me.lblDNSSecondary.Text = "DNS Secondary"
        '
        'txtMAC
        '
        Me.txtMAC.ControlEnable = True
        Me.txtMAC.EditText = ""
        Me.txtMAC.Enabled = False
        Me.txtMAC.Location = New System.Drawing.Point(145, 147)
        Me.txtMAC.MarkOnEdit = False
        Me.txtMAC.MaxLength = 32767
        Me.txtMAC.MultiLine = False
        Me.txtMAC.Name = "txtMAC"
        Me.txtMAC.NumericOnly = False
        Me.txtMAC.OldString = ""
        Me.txtMAC.SelectionStart = 0
        Me.txtMAC.Size = New System.Drawing.Size(120, 25)
        Me.txtMAC.TabIndex = 8
        Me.txtMAC.TabStop = False
        Me.txtMAC.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtMAC.TextWasChanged = False
        '
        'ipboxIP
        '
        Me.ipboxIP.BackColor = System.Drawing.SystemColors.Window
        Me.ipboxIP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipboxIP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ipboxIP.IPaddress = "0.0.0.0"
        Me.ipboxIP.Location = New System.Drawing.Point(145, 62)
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
        '
        'lblMask
        '
        Me.lblMask.AutoSize = True
        Me.lblMask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblMask.Location = New System.Drawing.Point(95, 122)
        Me.lblMask.Name = "lblMask"
        Me.lblMask.Size = New System.Drawing.Size(37, 13)
        Me.lblMask.TabIndex = 0
        Me.lblMask.Text = "Mask"
        '
        'IpTextBoxDNSMaster
        '
        Me.IpTextBoxDNSMaster.BackColor = System.Drawing.SystemColors.Window
        Me.IpTextBoxDNSMaster.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IpTextBoxDNSMaster.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IpTextBoxDNSMaster.IPaddress = "0.0.0.0"
        Me.IpTextBoxDNSMaster.Location = New System.Drawing.Point(145, 178)
        Me.IpTextBoxDNSMaster.Name = "IpTextBoxDNSMaster"
        Me.IpTextBoxDNSMaster.rangeAEnabled = True
        Me.IpTextBoxDNSMaster.rangeAMaximun = 255
        Me.IpTextBoxDNSMaster.rangeAMininum = 0
        Me.IpTextBoxDNSMaster.RangeAValue = 0
        Me.IpTextBoxDNSMaster.rangeBEnabled = True
        Me.IpTextBoxDNSMaster.rangeBMaximun = 255
        Me.IpTextBoxDNSMaster.rangeBMininum = 0
        Me.IpTextBoxDNSMaster.RangeBValue = 0
        Me.IpTextBoxDNSMaster.rangeCEnabled = True
        Me.IpTextBoxDNSMaster.rangeCMaximun = 255
        Me.IpTextBoxDNSMaster.rangeCMininum = 0
        Me.IpTextBoxDNSMaster.RangeCValue = 0
        Me.IpTextBoxDNSMaster.rangeDEnabled = True
        Me.IpTextBoxDNSMaster.rangeDMaximun = 255
        Me.IpTextBoxDNSMaster.rangeDMininum = 0
        Me.IpTextBoxDNSMaster.RangeDValue = 0
        Me.IpTextBoxDNSMaster.Size = New System.Drawing.Size(120, 17)
        Me.IpTextBoxDNSMaster.TabIndex = 56
        '
        'lblMAC
        '
        Me.lblMAC.AutoSize = True
        Me.lblMAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblMAC.Location = New System.Drawing.Point(99, 152)
        Me.lblMAC.Name = "lblMAC"
        Me.lblMAC.Size = New System.Drawing.Size(33, 13)
        Me.lblMAC.TabIndex = 0
        Me.lblMAC.Text = "MAC"
        '
        'ipboxGateway
        '
        Me.ipboxGateway.BackColor = System.Drawing.SystemColors.Window
        Me.ipboxGateway.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipboxGateway.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ipboxGateway.IPaddress = "0.0.0.0"
        Me.ipboxGateway.Location = New System.Drawing.Point(145, 92)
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
        '
        'lblIP
        '
        Me.lblIP.AutoSize = True
        Me.lblIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblIP.Location = New System.Drawing.Point(113, 62)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(19, 13)
        Me.lblIP.TabIndex = 0
        Me.lblIP.Text = "IP"
        '
        'lblDNSMaster
        '
        Me.lblDNSMaster.AutoSize = True
        Me.lblDNSMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblDNSMaster.Location = New System.Drawing.Point(57, 182)
        Me.lblDNSMaster.Name = "lblDNSMaster"
        Me.lblDNSMaster.Size = New System.Drawing.Size(75, 13)
        Me.lblDNSMaster.TabIndex = 55
        Me.lblDNSMaster.Text = "DNS Master"
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblPort.Location = New System.Drawing.Point(102, 32)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(30, 13)
        Me.lblPort.TabIndex = 0
        Me.lblPort.Text = "Port"
        '
        'ipboxMask
        '
        Me.ipboxMask.BackColor = System.Drawing.SystemColors.Window
        Me.ipboxMask.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ipboxMask.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ipboxMask.IPaddress = "0.0.0.0"
        Me.ipboxMask.Location = New System.Drawing.Point(145, 122)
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
        '
        'TabPageSecurity
        '
        Me.TabPageSecurity.AutoScroll = True
        Me.TabPageSecurity.BackColor = System.Drawing.Color.White
        Me.TabPageSecurity.Controls.Add(Me.cmbxSecureMode)
        Me.TabPageSecurity.Controls.Add(Me.txtAdminPass)
        Me.TabPageSecurity.Controls.Add(Me.lblSecMode)
        Me.TabPageSecurity.Controls.Add(Me.txtUserPass)
        Me.TabPageSecurity.Controls.Add(Me.lblUserPass)
        Me.TabPageSecurity.Controls.Add(Me.lblAdminPass)
        Me.TabPageSecurity.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSecurity.Name = "TabPageSecurity"
        Me.TabPageSecurity.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSecurity.Size = New System.Drawing.Size(422, 413)
        Me.TabPageSecurity.TabIndex = 2
        Me.TabPageSecurity.Text = "Security"
        '
        'cmbxSecureMode
        '
        Me.cmbxSecureMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbxSecureMode.FormattingEnabled = True
        Me.cmbxSecureMode.Items.AddRange(New Object() {"ON", "OFF"})
        Me.cmbxSecureMode.Location = New System.Drawing.Point(151, 53)
        Me.cmbxSecureMode.Name = "cmbxSecureMode"
        Me.cmbxSecureMode.Size = New System.Drawing.Size(120, 21)
        Me.cmbxSecureMode.TabIndex = 16
        '
        'txtAdminPass
        '
        Me.txtAdminPass.ControlEnable = True
        Me.txtAdminPass.EditText = ""
        Me.txtAdminPass.Location = New System.Drawing.Point(151, 110)
        Me.txtAdminPass.MarkOnEdit = False
        Me.txtAdminPass.MaxLength = 15
        Me.txtAdminPass.MultiLine = False
        Me.txtAdminPass.Name = "txtAdminPass"
        Me.txtAdminPass.NumericOnly = False
        Me.txtAdminPass.OldString = ""
        Me.txtAdminPass.SelectionStart = 0
        Me.txtAdminPass.Size = New System.Drawing.Size(120, 25)
        Me.txtAdminPass.TabIndex = 38
        Me.txtAdminPass.TabStop = False
        Me.txtAdminPass.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAdminPass.TextWasChanged = False
        '
        'lblSecMode
        '
        Me.lblSecMode.AutoSize = True
        Me.lblSecMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblSecMode.Location = New System.Drawing.Point(49, 56)
        Me.lblSecMode.Name = "lblSecMode"
        Me.lblSecMode.Size = New System.Drawing.Size(82, 13)
        Me.lblSecMode.TabIndex = 0
        Me.lblSecMode.Text = "Secure Mode"
        '
        'txtUserPass
        '
        Me.txtUserPass.ControlEnable = True
        Me.txtUserPass.EditText = ""
        Me.txtUserPass.Location = New System.Drawing.Point(151, 80)
        Me.txtUserPass.MarkOnEdit = False
        Me.txtUserPass.MaxLength = 15
        Me.txtUserPass.MultiLine = False
        Me.txtUserPass.Name = "txtUserPass"
        Me.txtUserPass.NumericOnly = False
        Me.txtUserPass.OldString = ""
        Me.txtUserPass.SelectionStart = 0
        Me.txtUserPass.Size = New System.Drawing.Size(120, 25)
        Me.txtUserPass.TabIndex = 37
        Me.txtUserPass.TabStop = False
        Me.txtUserPass.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtUserPass.TextWasChanged = False
        '
        'lblUserPass
        '
        Me.lblUserPass.AutoSize = True
        Me.lblUserPass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblUserPass.Location = New System.Drawing.Point(67, 86)
        Me.lblUserPass.Name = "lblUserPass"
        Me.lblUserPass.Size = New System.Drawing.Size(64, 13)
        Me.lblUserPass.TabIndex = 0
        Me.lblUserPass.Text = "User Pass"
        '
        'lblAdminPass
        '
        Me.lblAdminPass.AutoSize = True
        Me.lblAdminPass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblAdminPass.Location = New System.Drawing.Point(59, 116)
        Me.lblAdminPass.Name = "lblAdminPass"
        Me.lblAdminPass.Size = New System.Drawing.Size(72, 13)
        Me.lblAdminPass.TabIndex = 0
        Me.lblAdminPass.Text = "Admin Pass"
        '
        'TabPageDateTime
        '
        Me.TabPageDateTime.AutoScroll = True
        Me.TabPageDateTime.BackColor = System.Drawing.Color.White
        Me.TabPageDateTime.Controls.Add(Me.LabelServerSyncStatus)
        Me.TabPageDateTime.Controls.Add(Me.btnReadServerSyncstatus)
        Me.TabPageDateTime.Controls.Add(Me.PanelSetDate)
        Me.TabPageDateTime.Controls.Add(Me.LabelDST)
        Me.TabPageDateTime.Controls.Add(Me.lblCurrentDeviceTime)
        Me.TabPageDateTime.Controls.Add(Me.IpTextBoxDateServer)
        Me.TabPageDateTime.Controls.Add(Me.cmbDST)
        Me.TabPageDateTime.Controls.Add(Me.btnGetDeviceTime)
        Me.TabPageDateTime.Controls.Add(Me.lblCurrentTimeServer)
        Me.TabPageDateTime.Controls.Add(Me.LabelTimezone)
        Me.TabPageDateTime.Controls.Add(Me.btnReadTimeServer)
        Me.TabPageDateTime.Controls.Add(Me.rbServerAddress)
        Me.TabPageDateTime.Controls.Add(Me.TextBoxTimeZone)
        Me.TabPageDateTime.Controls.Add(Me.Label47)
        Me.TabPageDateTime.Controls.Add(Me.rbNoSync)
        Me.TabPageDateTime.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDateTime.Name = "TabPageDateTime"
        Me.TabPageDateTime.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDateTime.Size = New System.Drawing.Size(422, 413)
        Me.TabPageDateTime.TabIndex = 3
        Me.TabPageDateTime.Text = "Date and Time"
        '
        'LabelServerSyncStatus
        '
        Me.LabelServerSyncStatus.AutoSize = True
        Me.LabelServerSyncStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelServerSyncStatus.Location = New System.Drawing.Point(8, 364)
        Me.LabelServerSyncStatus.Name = "LabelServerSyncStatus"
        Me.LabelServerSyncStatus.Size = New System.Drawing.Size(161, 13)
        Me.LabelServerSyncStatus.TabIndex = 73
        Me.LabelServerSyncStatus.Text = "Current Server Sync Status"
        '
        'btnReadServerSyncstatus
        '
        Me.btnReadServerSyncstatus.Location = New System.Drawing.Point(343, 359)
        Me.btnReadServerSyncstatus.Name = "btnReadServerSyncstatus"
        Me.btnReadServerSyncstatus.Size = New System.Drawing.Size(41, 23)
        Me.btnReadServerSyncstatus.TabIndex = 72
        Me.btnReadServerSyncstatus.Text = "Read"
        Me.btnReadServerSyncstatus.UseVisualStyleBackColor = True
        '
        'PanelSetDate
        '
        Me.PanelSetDate.Controls.Add(Me.Label41)
        Me.PanelSetDate.Controls.Add(Me.KLine1)
        Me.PanelSetDate.Controls.Add(Me.btnSelectDate)
        Me.PanelSetDate.Controls.Add(Me.Label46)
        Me.PanelSetDate.Controls.Add(Me.Label39)
        Me.PanelSetDate.Controls.Add(Me.DateTimePickerDevice)
        Me.PanelSetDate.Controls.Add(Me.btnSetTimeFromPC)
        Me.PanelSetDate.Controls.Add(Me.cbSetTimeFromPC)
        Me.PanelSetDate.Location = New System.Drawing.Point(4, 39)
        Me.PanelSetDate.Name = "PanelSetDate"
        Me.PanelSetDate.Size = New System.Drawing.Size(390, 158)
        Me.PanelSetDate.TabIndex = 71
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label41.Location = New System.Drawing.Point(4, 10)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(113, 13)
        Me.Label41.TabIndex = 60
        Me.Label41.Text = "Set Date and Time"
        '
        'KLine1
        '
        Me.KLine1.Direction = KMain.KControls.KLine.DrawDirection.Horizontal
        Me.KLine1.Location = New System.Drawing.Point(28, 84)
        Me.KLine1.Name = "KLine1"
        Me.KLine1.Size = New System.Drawing.Size(352, 10)
        Me.KLine1.TabIndex = 70
        Me.KLine1.Thickness = 2
        '
        'btnSelectDate
        '
        Me.btnSelectDate.Location = New System.Drawing.Point(320, 95)
        Me.btnSelectDate.Name = "btnSelectDate"
        Me.btnSelectDate.Size = New System.Drawing.Size(60, 23)
        Me.btnSelectDate.TabIndex = 59
        Me.btnSelectDate.Text = "Set Now"
        Me.btnSelectDate.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label46.Location = New System.Drawing.Point(25, 100)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(79, 13)
        Me.Label46.TabIndex = 58
        Me.Label46.Text = "Custom Date"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label39.Location = New System.Drawing.Point(25, 38)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(90, 13)
        Me.Label39.TabIndex = 57
        Me.Label39.Text = "From PC Clock"
        '
        'DateTimePickerDevice
        '
        Me.DateTimePickerDevice.CustomFormat = "MMM dd, yyyy - ddd HH:mm"
        Me.DateTimePickerDevice.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerDevice.Location = New System.Drawing.Point(28, 127)
        Me.DateTimePickerDevice.Name = "DateTimePickerDevice"
        Me.DateTimePickerDevice.Size = New System.Drawing.Size(214, 20)
        Me.DateTimePickerDevice.TabIndex = 69
        '
        'btnSetTimeFromPC
        '
        Me.btnSetTimeFromPC.Location = New System.Drawing.Point(320, 33)
        Me.btnSetTimeFromPC.Name = "btnSetTimeFromPC"
        Me.btnSetTimeFromPC.Size = New System.Drawing.Size(60, 23)
        Me.btnSetTimeFromPC.TabIndex = 56
        Me.btnSetTimeFromPC.Text = "Set Now"
        Me.btnSetTimeFromPC.UseVisualStyleBackColor = True
        '
        'cbSetTimeFromPC
        '
        Me.cbSetTimeFromPC.AutoSize = True
        Me.cbSetTimeFromPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.cbSetTimeFromPC.Location = New System.Drawing.Point(28, 61)
        Me.cbSetTimeFromPC.Name = "cbSetTimeFromPC"
        Me.cbSetTimeFromPC.Size = New System.Drawing.Size(224, 17)
        Me.cbSetTimeFromPC.TabIndex = 13
        Me.cbSetTimeFromPC.Text = "Set from PC on Write Configuration"
        Me.cbSetTimeFromPC.UseVisualStyleBackColor = True
        '
        'LabelDST
        '
        Me.LabelDST.AutoSize = True
        Me.LabelDST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelDST.Location = New System.Drawing.Point(30, 315)
        Me.LabelDST.Name = "LabelDST"
        Me.LabelDST.Size = New System.Drawing.Size(32, 13)
        Me.LabelDST.TabIndex = 0
        Me.LabelDST.Text = "DST"
        '
        'lblCurrentDeviceTime
        '
        Me.lblCurrentDeviceTime.AutoSize = True
        Me.lblCurrentDeviceTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCurrentDeviceTime.Location = New System.Drawing.Point(10, 20)
        Me.lblCurrentDeviceTime.Name = "lblCurrentDeviceTime"
        Me.lblCurrentDeviceTime.Size = New System.Drawing.Size(201, 13)
        Me.lblCurrentDeviceTime.TabIndex = 55
        Me.lblCurrentDeviceTime.Text = "Current Time and Date on Device "
        '
        'IpTextBoxDateServer
        '
        Me.IpTextBoxDateServer.BackColor = System.Drawing.SystemColors.Window
        Me.IpTextBoxDateServer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IpTextBoxDateServer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IpTextBoxDateServer.IPaddress = "0.0.0.0"
        Me.IpTextBoxDateServer.Location = New System.Drawing.Point(33, 285)
        Me.IpTextBoxDateServer.Name = "IpTextBoxDateServer"
        Me.IpTextBoxDateServer.rangeAEnabled = True
        Me.IpTextBoxDateServer.rangeAMaximun = 255
        Me.IpTextBoxDateServer.rangeAMininum = 0
        Me.IpTextBoxDateServer.RangeAValue = 0
        Me.IpTextBoxDateServer.rangeBEnabled = True
        Me.IpTextBoxDateServer.rangeBMaximun = 255
        Me.IpTextBoxDateServer.rangeBMininum = 0
        Me.IpTextBoxDateServer.RangeBValue = 0
        Me.IpTextBoxDateServer.rangeCEnabled = True
        Me.IpTextBoxDateServer.rangeCMaximun = 255
        Me.IpTextBoxDateServer.rangeCMininum = 0
        Me.IpTextBoxDateServer.RangeCValue = 0
        Me.IpTextBoxDateServer.rangeDEnabled = True
        Me.IpTextBoxDateServer.rangeDMaximun = 255
        Me.IpTextBoxDateServer.rangeDMininum = 0
        Me.IpTextBoxDateServer.RangeDValue = 0
        Me.IpTextBoxDateServer.Size = New System.Drawing.Size(165, 17)
        Me.IpTextBoxDateServer.TabIndex = 68
        '
        'cmbDST
        '
        Me.cmbDST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDST.FormattingEnabled = True
        Me.cmbDST.Items.AddRange(New Object() {"OFF", "ON"})
        Me.cmbDST.Location = New System.Drawing.Point(118, 306)
        Me.cmbDST.Name = "cmbDST"
        Me.cmbDST.Size = New System.Drawing.Size(128, 21)
        Me.cmbDST.TabIndex = 16
        '
        'btnGetDeviceTime
        '
        Me.btnGetDeviceTime.Location = New System.Drawing.Point(345, 15)
        Me.btnGetDeviceTime.Name = "btnGetDeviceTime"
        Me.btnGetDeviceTime.Size = New System.Drawing.Size(41, 23)
        Me.btnGetDeviceTime.TabIndex = 54
        Me.btnGetDeviceTime.Text = "Read"
        Me.btnGetDeviceTime.UseVisualStyleBackColor = True
        '
        'lblCurrentTimeServer
        '
        Me.lblCurrentTimeServer.AutoSize = True
        Me.lblCurrentTimeServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.lblCurrentTimeServer.Location = New System.Drawing.Point(8, 390)
        Me.lblCurrentTimeServer.Name = "lblCurrentTimeServer"
        Me.lblCurrentTimeServer.Size = New System.Drawing.Size(220, 13)
        Me.lblCurrentTimeServer.TabIndex = 66
        Me.lblCurrentTimeServer.Text = "Retrieve Server Time and Date by PC"
        '
        'LabelTimezone
        '
        Me.LabelTimezone.AutoSize = True
        Me.LabelTimezone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.LabelTimezone.Location = New System.Drawing.Point(30, 339)
        Me.LabelTimezone.Name = "LabelTimezone"
        Me.LabelTimezone.Size = New System.Drawing.Size(61, 13)
        Me.LabelTimezone.TabIndex = 0
        Me.LabelTimezone.Text = "Timezone"
        '
        'btnReadTimeServer
        '
        Me.btnReadTimeServer.Location = New System.Drawing.Point(343, 385)
        Me.btnReadTimeServer.Name = "btnReadTimeServer"
        Me.btnReadTimeServer.Size = New System.Drawing.Size(41, 23)
        Me.btnReadTimeServer.TabIndex = 65
        Me.btnReadTimeServer.Text = "Test"
        Me.btnReadTimeServer.UseVisualStyleBackColor = True
        '
        'rbServerAddress
        '
        Me.rbServerAddress.AutoSize = True
        Me.rbServerAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.rbServerAddress.Location = New System.Drawing.Point(33, 259)
        Me.rbServerAddress.Name = "rbServerAddress"
        Me.rbServerAddress.Size = New System.Drawing.Size(142, 17)
        Me.rbServerAddress.TabIndex = 64
        Me.rbServerAddress.TabStop = True
        Me.rbServerAddress.Text = "From Server Address"
        Me.rbServerAddress.UseVisualStyleBackColor = True
        '
        'TextBoxTimeZone
        '
        Me.TextBoxTimeZone.ControlEnable = True
        Me.TextBoxTimeZone.EditText = ""
        Me.TextBoxTimeZone.Location = New System.Drawing.Point(119, 333)
        Me.TextBoxTimeZone.MarkOnEdit = False
        Me.TextBoxTimeZone.MaxLength = 15
        Me.TextBoxTimeZone.MultiLine = False
        Me.TextBoxTimeZone.Name = "TextBoxTimeZone"
        Me.TextBoxTimeZone.NumericOnly = False
        Me.TextBoxTimeZone.OldString = ""
        Me.TextBoxTimeZone.SelectionStart = 0
        Me.TextBoxTimeZone.Size = New System.Drawing.Size(128, 25)
        Me.TextBoxTimeZone.TabIndex = 38
        Me.TextBoxTimeZone.TabStop = False
        Me.TextBoxTimeZone.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left
        Me.TextBoxTimeZone.TextWasChanged = False
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.Label47.Location = New System.Drawing.Point(8, 210)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(122, 13)
        Me.Label47.TabIndex = 61
        Me.Label47.Text = "Sync Date and Time"
        '
        'rbNoSync
        '
        Me.rbNoSync.AutoSize = True
        Me.rbNoSync.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.rbNoSync.Location = New System.Drawing.Point(33, 233)
        Me.rbNoSync.Name = "rbNoSync"
        Me.rbNoSync.Size = New System.Drawing.Size(73, 17)
        Me.rbNoSync.TabIndex = 63
        Me.rbNoSync.TabStop = True
        Me.rbNoSync.Text = "No Sync"
        Me.rbNoSync.UseVisualStyleBackColor = True
        '
        'progressBar1
        '
        Me.progressBar1.BackColor = System.Drawing.Color.White
        Me.progressBar1.ForeColor = System.Drawing.Color.DimGray
        Me.progressBar1.Location = New System.Drawing.Point(8, 14)
        Me.progressBar1.Maximum = 10
        Me.progressBar1.Name = "progressBar1"
        Me.progressBar1.Size = New System.Drawing.Size(187, 23)
        Me.progressBar1.Step = 1
        Me.progressBar1.TabIndex = 58
        Me.progressBar1.Visible = False
        '
        'lblinfodetails
        '
        Me.lblinfodetails.AutoSize = True
        Me.lblinfodetails.Location = New System.Drawing.Point(16, 18)
        Me.lblinfodetails.Name = "lblinfodetails"
        Me.lblinfodetails.Size = New System.Drawing.Size(45, 13)
        Me.lblinfodetails.TabIndex = 57
        Me.lblinfodetails.Text = "Label35"
        Me.lblinfodetails.Visible = False
        '
        'DeviceSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(430, 493)
        Me.Controls.Add(Me.SplitContainer1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(177, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HideOnClose = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DeviceSettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Device Settings"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControlSettings.ResumeLayout(False)
        Me.TabPageGeneral.ResumeLayout(False)
        Me.TabPageGeneral.PerformLayout()
        Me.TabPageEthernet.ResumeLayout(False)
        Me.TabPageEthernet.PerformLayout()
        Me.TabPageSecurity.ResumeLayout(False)
        Me.TabPageSecurity.PerformLayout()
        Me.TabPageDateTime.ResumeLayout(False)
        Me.TabPageDateTime.PerformLayout()
        Me.PanelSetDate.ResumeLayout(False)
        Me.PanelSetDate.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnConnect As KMain.KControls.KButton
    Friend WithEvents BtnSetDeviceDetails As KMain.KControls.KButton
    Friend WithEvents TabControlSettings As System.Windows.Forms.TabControl
    Friend WithEvents TabPageGeneral As System.Windows.Forms.TabPage
    Friend WithEvents TabPageEthernet As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSecurity As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDateTime As System.Windows.Forms.TabPage
    Friend WithEvents txtDesc As KMain.KControls.KEdit
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtModelName As KMain.KControls.KEdit
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As KMain.KControls.KEdit
    Friend WithEvents lblDimLigthPower As System.Windows.Forms.Label
    Friend WithEvents CmbxDimPower As System.Windows.Forms.ComboBox
    Friend WithEvents lblKnetID As System.Windows.Forms.Label
    Friend WithEvents lblFW As System.Windows.Forms.Label
    Friend WithEvents txtKnetID As KMain.KControls.KEdit
    Friend WithEvents lblSN As System.Windows.Forms.Label
    Friend WithEvents txtFirmwareVersion As KMain.KControls.KEdit
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents txtSN As KMain.KControls.KEdit
    Friend WithEvents chkDhcpEnabeld As System.Windows.Forms.CheckBox
    Friend WithEvents IpTextBoxDNSSecondary As ipTextbox.ipTextBox
    Friend WithEvents txtPort As KMain.KControls.KEdit
    Friend WithEvents lblDNSSecondary As System.Windows.Forms.Label
    Friend WithEvents ipboxIP As ipTextbox.ipTextBox
    Friend WithEvents IpTextBoxDNSMaster As ipTextbox.ipTextBox
    Friend WithEvents ipboxGateway As ipTextbox.ipTextBox
    Friend WithEvents lblDNSMaster As System.Windows.Forms.Label
    Friend WithEvents ipboxMask As ipTextbox.ipTextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents lblGW As System.Windows.Forms.Label
    Friend WithEvents lblMAC As System.Windows.Forms.Label
    Friend WithEvents lblMask As System.Windows.Forms.Label
    Friend WithEvents txtMAC As KMain.KControls.KEdit
    Friend WithEvents cmbxSecureMode As System.Windows.Forms.ComboBox
    Friend WithEvents txtAdminPass As KMain.KControls.KEdit
    Friend WithEvents txtUserPass As KMain.KControls.KEdit
    Friend WithEvents lblAdminPass As System.Windows.Forms.Label
    Friend WithEvents lblUserPass As System.Windows.Forms.Label
    Friend WithEvents lblSecMode As System.Windows.Forms.Label
    Friend WithEvents lblCurrentTimeServer As System.Windows.Forms.Label
    Friend WithEvents btnReadTimeServer As System.Windows.Forms.Button
    Friend WithEvents rbServerAddress As System.Windows.Forms.RadioButton
    Friend WithEvents rbNoSync As System.Windows.Forms.RadioButton
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents lblCurrentDeviceTime As System.Windows.Forms.Label
    Friend WithEvents btnGetDeviceTime As System.Windows.Forms.Button
    Friend WithEvents lblinfodetails As System.Windows.Forms.Label
    Private WithEvents progressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelServerSyncStatus As System.Windows.Forms.Label
    Friend WithEvents btnReadServerSyncstatus As System.Windows.Forms.Button
    Friend WithEvents PanelSetDate As System.Windows.Forms.Panel
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents KLine1 As KMain.KControls.KLine
    Friend WithEvents btnSelectDate As System.Windows.Forms.Button
    Friend WithEvents LabelDST As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents cmbDST As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents DateTimePickerDevice As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelTimezone As System.Windows.Forms.Label
    Friend WithEvents btnSetTimeFromPC As System.Windows.Forms.Button
    Friend WithEvents TextBoxTimeZone As KMain.KControls.KEdit
    Friend WithEvents cbSetTimeFromPC As System.Windows.Forms.CheckBox
    Friend WithEvents IpTextBoxDateServer As ipTextbox.ipTextBox
    Friend WithEvents txtPINCode As KMain.KControls.KEdit
    Friend WithEvents lblpinCode As System.Windows.Forms.Label

End Class
