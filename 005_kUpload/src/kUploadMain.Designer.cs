namespace kUpload
{
    partial class kUploadMain
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(kUploadMain));
            this.kMenuStrip1 = new KMain.KControls.KMenuStrip();
            this.fileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.workingModeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.singleToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.multiUDPOnlyToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.connectToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.cleanLogFileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.helpToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.aboutKUPLOADToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.checkForUpdatesToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.btn_connect = new KMain.KControls.KButton();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.ed_unitname = new KMain.KControls.KEdit();
            this.ed_unitmodel = new KMain.KControls.KEdit();
            this.label3 = new System.Windows.Forms.Label();
            this.ed_serial_number = new KMain.KControls.KEdit();
            this.label4 = new System.Windows.Forms.Label();
            this.ed_udp_local = new KMain.KControls.KEdit();
            this.label5 = new System.Windows.Forms.Label();
            this.ed_tcp_local = new KMain.KControls.KEdit();
            this.label6 = new System.Windows.Forms.Label();
            this.ed_kid = new KMain.KControls.KEdit();
            this.label7 = new System.Windows.Forms.Label();
            this.ed_netmac = new KMain.KControls.KEdit();
            this.label8 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.label11 = new System.Windows.Forms.Label();
            this.ed_version = new KMain.KControls.KEdit();
            this.label12 = new System.Windows.Forms.Label();
            this.btn_exit = new KMain.KControls.KButton();
            this.ed_ipaddress = new KMain.KControls.KEditIp();
            this.ed_gateway = new KMain.KControls.KEditIp();
            this.ed_netmask = new KMain.KControls.KEditIp();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.btn_save = new KMain.KControls.KButton();
            this.btn_cancel = new KMain.KControls.KButton();
            this.lb_adminuser = new System.Windows.Forms.Label();
            this.pb_unitName_error = new System.Windows.Forms.PictureBox();
            this.pb_udp_error = new System.Windows.Forms.PictureBox();
            this.pb_tcp_error = new System.Windows.Forms.PictureBox();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.pb_knet_error = new System.Windows.Forms.PictureBox();
            this.label13 = new System.Windows.Forms.Label();
            this.lb_connection = new System.Windows.Forms.Label();
            this.cb_logfile = new System.Windows.Forms.CheckBox();
            this.kUpdateControl1 = new KUpdateControlBase();
            this.kMenuStrip1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pb_unitName_error)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pb_udp_error)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pb_tcp_error)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pb_knet_error)).BeginInit();
            this.SuspendLayout();
            // 
            // kMenuStrip1
            // 
            this.kMenuStrip1.AutoSize = false;
            this.kMenuStrip1.Dock = System.Windows.Forms.DockStyle.None;
            this.kMenuStrip1.ForeColor = System.Drawing.Color.White;
            this.kMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.fileToolStripMenuItem,
            this.helpToolStripMenuItem});
            this.kMenuStrip1.Location = new System.Drawing.Point(2, 30);
            this.kMenuStrip1.Name = "kMenuStrip1";
            this.kMenuStrip1.Size = new System.Drawing.Size(728, 24);
            this.kMenuStrip1.TabIndex = 12;
            this.kMenuStrip1.Text = "kMenuStrip1";
            // 
            // fileToolStripMenuItem
            // 
            this.fileToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.workingModeToolStripMenuItem,
            this.connectToolStripMenuItem,
            this.cleanLogFileToolStripMenuItem,
            this.exitToolStripMenuItem});
            this.fileToolStripMenuItem.ForeColor = System.Drawing.Color.DimGray;
            this.fileToolStripMenuItem.Name = "fileToolStripMenuItem";
            this.fileToolStripMenuItem.Size = new System.Drawing.Size(37, 20);
            this.fileToolStripMenuItem.Text = "File";
            // 
            // workingModeToolStripMenuItem
            // 
            this.workingModeToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.singleToolStripMenuItem,
            this.multiUDPOnlyToolStripMenuItem});
            this.workingModeToolStripMenuItem.Name = "workingModeToolStripMenuItem";
            this.workingModeToolStripMenuItem.Size = new System.Drawing.Size(153, 22);
            this.workingModeToolStripMenuItem.Text = "Working Mode";
            this.workingModeToolStripMenuItem.Visible = false;
            // 
            // singleToolStripMenuItem
            // 
            this.singleToolStripMenuItem.Name = "singleToolStripMenuItem";
            this.singleToolStripMenuItem.Size = new System.Drawing.Size(162, 22);
            this.singleToolStripMenuItem.Text = "Single";
            // 
            // multiUDPOnlyToolStripMenuItem
            // 
            this.multiUDPOnlyToolStripMenuItem.Name = "multiUDPOnlyToolStripMenuItem";
            this.multiUDPOnlyToolStripMenuItem.Size = new System.Drawing.Size(162, 22);
            this.multiUDPOnlyToolStripMenuItem.Text = "Multi (UDP only)";
            // 
            // connectToolStripMenuItem
            // 
            this.connectToolStripMenuItem.ForeColor = System.Drawing.Color.DimGray;
            this.connectToolStripMenuItem.Name = "connectToolStripMenuItem";
            this.connectToolStripMenuItem.Size = new System.Drawing.Size(153, 22);
            this.connectToolStripMenuItem.Text = "Connect";
            this.connectToolStripMenuItem.Click += new System.EventHandler(this.connectToolStripMenuItem_Click);
            // 
            // cleanLogFileToolStripMenuItem
            // 
            this.cleanLogFileToolStripMenuItem.Name = "cleanLogFileToolStripMenuItem";
            this.cleanLogFileToolStripMenuItem.Size = new System.Drawing.Size(153, 22);
            this.cleanLogFileToolStripMenuItem.Text = "Clean Log File";
            this.cleanLogFileToolStripMenuItem.Click += new System.EventHandler(this.cleanLogFileToolStripMenuItem_Click);
            // 
            // exitToolStripMenuItem
            // 
            this.exitToolStripMenuItem.ForeColor = System.Drawing.Color.DimGray;
            this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            this.exitToolStripMenuItem.Size = new System.Drawing.Size(153, 22);
            this.exitToolStripMenuItem.Text = "Exit";
            this.exitToolStripMenuItem.Click += new System.EventHandler(this.exitToolStripMenuItem_Click);
            // 
            // helpToolStripMenuItem
            // 
            this.helpToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.aboutKUPLOADToolStripMenuItem,
            this.checkForUpdatesToolStripMenuItem});
            this.helpToolStripMenuItem.ForeColor = System.Drawing.Color.DimGray;
            this.helpToolStripMenuItem.Name = "helpToolStripMenuItem";
            this.helpToolStripMenuItem.Size = new System.Drawing.Size(44, 20);
            this.helpToolStripMenuItem.Text = "Help";
            // 
            // aboutKUPLOADToolStripMenuItem
            // 
            this.aboutKUPLOADToolStripMenuItem.ForeColor = System.Drawing.Color.DimGray;
            this.aboutKUPLOADToolStripMenuItem.Name = "aboutKUPLOADToolStripMenuItem";
            this.aboutKUPLOADToolStripMenuItem.Size = new System.Drawing.Size(170, 22);
            this.aboutKUPLOADToolStripMenuItem.Text = "About K-UPLOAD";
            this.aboutKUPLOADToolStripMenuItem.Click += new System.EventHandler(this.aboutKUPLOADToolStripMenuItem_Click);
            // 
            // checkForUpdatesToolStripMenuItem
            // 
            this.checkForUpdatesToolStripMenuItem.ForeColor = System.Drawing.Color.DimGray;
            this.checkForUpdatesToolStripMenuItem.Name = "checkForUpdatesToolStripMenuItem";
            this.checkForUpdatesToolStripMenuItem.Size = new System.Drawing.Size(170, 22);
            this.checkForUpdatesToolStripMenuItem.Text = "Check for updates";
            this.checkForUpdatesToolStripMenuItem.Click += new System.EventHandler(this.checkForUpdatesToolStripMenuItem_Click);
            // 
            // btn_connect
            // 
            this.btn_connect.ActualColor = System.Drawing.Color.FromArgb(148, 149, 153);
            this.btn_connect.BackColor = System.Drawing.Color.White;
            this.btn_connect.BorderRadius = 5;
            this.btn_connect.ButtonBorderColor = System.Drawing.Color.White;
            this.btn_connect.ButtonEnabled = true;
            this.btn_connect.ButtonText = "Connect";
            this.btn_connect.DisabledImage = null;
            this.btn_connect.DrawImage = false;
            this.btn_connect.FontSize = 9;
            this.btn_connect.Image = null;
            this.btn_connect.ImagePosition = new System.Drawing.Point(0, 0);
            this.btn_connect.Location = new System.Drawing.Point(12, 71);
            this.btn_connect.Name = "btn_connect";
            this.btn_connect.OverImage = null;
            this.btn_connect.Seleceted = false;
            this.btn_connect.SelecetedImage = null;
            this.btn_connect.SelectOnClick = false;
            this.btn_connect.Size = new System.Drawing.Size(76, 24);
            this.btn_connect.TabIndex = 13;
            this.btn_connect.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center;
            this.btn_connect.Click += new System.EventHandler(this.connectToolStripMenuItem_Click);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.BackColor = System.Drawing.Color.White;
            this.label1.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
            this.label1.Location = new System.Drawing.Point(12, 114);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(108, 15);
            this.label1.TabIndex = 14;
            this.label1.Text = "Device Properties";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.BackColor = System.Drawing.Color.White;
            this.label2.Font = new System.Drawing.Font("Arial", 9F);
            this.label2.Location = new System.Drawing.Point(12, 182);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(66, 15);
            this.label2.TabIndex = 15;
            this.label2.Text = "Unit Name";
            // 
            // ed_unitname
            // 
            this.ed_unitname.BackColor = System.Drawing.Color.White;
            this.ed_unitname.ControlEnable = true;
            this.ed_unitname.EditText = "";
            this.ed_unitname.Location = new System.Drawing.Point(107, 182);
            this.ed_unitname.MarkOnEdit = true;
            this.ed_unitname.MaxLength = 32767;
            this.ed_unitname.MultiLine = false;
            this.ed_unitname.Name = "ed_unitname";
            this.ed_unitname.NumericOnly = false;
            this.ed_unitname.OldString = "";
            this.ed_unitname.SelectionStart = 0;
            this.ed_unitname.Size = new System.Drawing.Size(128, 23);
            this.ed_unitname.TabIndex = 16;
            this.ed_unitname.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left;
            this.ed_unitname.TextWasChanged = false;
            this.ed_unitname.Leave += new KMain.KControls.KEdit.LeaveHandler(this.validateOnLeave);
            // 
            // ed_unitmodel
            // 
            this.ed_unitmodel.ControlEnable = false;
            this.ed_unitmodel.EditText = "";
            this.ed_unitmodel.Location = new System.Drawing.Point(107, 216);
            this.ed_unitmodel.MarkOnEdit = false;
            this.ed_unitmodel.MaxLength = 32767;
            this.ed_unitmodel.MultiLine = false;
            this.ed_unitmodel.Name = "ed_unitmodel";
            this.ed_unitmodel.NumericOnly = false;
            this.ed_unitmodel.OldString = "";
            this.ed_unitmodel.SelectionStart = 0;
            this.ed_unitmodel.Size = new System.Drawing.Size(128, 23);
            this.ed_unitmodel.TabIndex = 18;
            this.ed_unitmodel.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left;
            this.ed_unitmodel.TextWasChanged = false;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.BackColor = System.Drawing.Color.White;
            this.label3.Font = new System.Drawing.Font("Arial", 9F);
            this.label3.Location = new System.Drawing.Point(12, 216);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(65, 15);
            this.label3.TabIndex = 17;
            this.label3.Text = "Unit Model";
            // 
            // ed_serial_number
            // 
            this.ed_serial_number.ControlEnable = false;
            this.ed_serial_number.EditText = "";
            this.ed_serial_number.Location = new System.Drawing.Point(107, 250);
            this.ed_serial_number.MarkOnEdit = false;
            this.ed_serial_number.MaxLength = 32767;
            this.ed_serial_number.MultiLine = false;
            this.ed_serial_number.Name = "ed_serial_number";
            this.ed_serial_number.NumericOnly = false;
            this.ed_serial_number.OldString = "";
            this.ed_serial_number.SelectionStart = 0;
            this.ed_serial_number.Size = new System.Drawing.Size(128, 23);
            this.ed_serial_number.TabIndex = 20;
            this.ed_serial_number.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left;
            this.ed_serial_number.TextWasChanged = false;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.BackColor = System.Drawing.Color.White;
            this.label4.Font = new System.Drawing.Font("Arial", 9F);
            this.label4.Location = new System.Drawing.Point(12, 250);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(87, 15);
            this.label4.TabIndex = 19;
            this.label4.Text = "Serial Number";
            // 
            // ed_udp_local
            // 
            this.ed_udp_local.BackColor = System.Drawing.Color.White;
            this.ed_udp_local.ControlEnable = true;
            this.ed_udp_local.EditText = "";
            this.ed_udp_local.Location = new System.Drawing.Point(107, 284);
            this.ed_udp_local.MarkOnEdit = true;
            this.ed_udp_local.MaxLength = 32767;
            this.ed_udp_local.MultiLine = false;
            this.ed_udp_local.Name = "ed_udp_local";
            this.ed_udp_local.NumericOnly = true;
            this.ed_udp_local.OldString = "";
            this.ed_udp_local.SelectionStart = 0;
            this.ed_udp_local.Size = new System.Drawing.Size(128, 23);
            this.ed_udp_local.TabIndex = 22;
            this.ed_udp_local.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left;
            this.ed_udp_local.TextWasChanged = false;
            this.ed_udp_local.Leave += new KMain.KControls.KEdit.LeaveHandler(this.validateOnLeave);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.BackColor = System.Drawing.Color.White;
            this.label5.Font = new System.Drawing.Font("Arial", 9F);
            this.label5.Location = new System.Drawing.Point(12, 284);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(91, 15);
            this.label5.TabIndex = 21;
            this.label5.Text = "UDP Local Port";
            // 
            // ed_tcp_local
            // 
            this.ed_tcp_local.BackColor = System.Drawing.Color.White;
            this.ed_tcp_local.ControlEnable = true;
            this.ed_tcp_local.EditText = "";
            this.ed_tcp_local.Location = new System.Drawing.Point(106, 318);
            this.ed_tcp_local.MarkOnEdit = true;
            this.ed_tcp_local.MaxLength = 32767;
            this.ed_tcp_local.MultiLine = false;
            this.ed_tcp_local.Name = "ed_tcp_local";
            this.ed_tcp_local.NumericOnly = true;
            this.ed_tcp_local.OldString = "";
            this.ed_tcp_local.SelectionStart = 0;
            this.ed_tcp_local.Size = new System.Drawing.Size(128, 23);
            this.ed_tcp_local.TabIndex = 24;
            this.ed_tcp_local.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left;
            this.ed_tcp_local.TextWasChanged = false;
            this.ed_tcp_local.Leave += new KMain.KControls.KEdit.LeaveHandler(this.validateOnLeave);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.BackColor = System.Drawing.Color.White;
            this.label6.Font = new System.Drawing.Font("Arial", 9F);
            this.label6.Location = new System.Drawing.Point(12, 318);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(88, 15);
            this.label6.TabIndex = 23;
            this.label6.Text = "TCP Local port";
            // 
            // ed_kid
            // 
            this.ed_kid.BackColor = System.Drawing.Color.White;
            this.ed_kid.ControlEnable = true;
            this.ed_kid.EditText = "";
            this.ed_kid.Location = new System.Drawing.Point(106, 352);
            this.ed_kid.MarkOnEdit = true;
            this.ed_kid.MaxLength = 32767;
            this.ed_kid.MultiLine = false;
            this.ed_kid.Name = "ed_kid";
            this.ed_kid.NumericOnly = true;
            this.ed_kid.OldString = "";
            this.ed_kid.SelectionStart = 0;
            this.ed_kid.Size = new System.Drawing.Size(128, 23);
            this.ed_kid.TabIndex = 26;
            this.ed_kid.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left;
            this.ed_kid.TextWasChanged = false;
            this.ed_kid.Leave += new KMain.KControls.KEdit.LeaveHandler(this.validateOnLeave);
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.BackColor = System.Drawing.Color.White;
            this.label7.Font = new System.Drawing.Font("Arial", 9F);
            this.label7.Location = new System.Drawing.Point(12, 352);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(54, 15);
            this.label7.TabIndex = 25;
            this.label7.Text = "K-Net-ID";
            // 
            // ed_netmac
            // 
            this.ed_netmac.ControlEnable = false;
            this.ed_netmac.EditText = "";
            this.ed_netmac.Location = new System.Drawing.Point(106, 386);
            this.ed_netmac.MarkOnEdit = false;
            this.ed_netmac.MaxLength = 32767;
            this.ed_netmac.MultiLine = false;
            this.ed_netmac.Name = "ed_netmac";
            this.ed_netmac.NumericOnly = false;
            this.ed_netmac.OldString = "";
            this.ed_netmac.SelectionStart = 0;
            this.ed_netmac.Size = new System.Drawing.Size(128, 23);
            this.ed_netmac.TabIndex = 28;
            this.ed_netmac.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left;
            this.ed_netmac.TextWasChanged = false;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.BackColor = System.Drawing.Color.White;
            this.label8.Font = new System.Drawing.Font("Arial", 9F);
            this.label8.Location = new System.Drawing.Point(12, 386);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(32, 15);
            this.label8.TabIndex = 27;
            this.label8.Text = "MAC";
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.BackColor = System.Drawing.Color.White;
            this.label9.Font = new System.Drawing.Font("Arial", 9F);
            this.label9.Location = new System.Drawing.Point(12, 420);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(18, 15);
            this.label9.TabIndex = 29;
            this.label9.Text = "IP";
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.BackColor = System.Drawing.Color.White;
            this.label10.Font = new System.Drawing.Font("Arial", 9F);
            this.label10.Location = new System.Drawing.Point(12, 454);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(54, 15);
            this.label10.TabIndex = 31;
            this.label10.Text = "Gateway";
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.BackColor = System.Drawing.Color.White;
            this.label11.Font = new System.Drawing.Font("Arial", 9F);
            this.label11.Location = new System.Drawing.Point(12, 488);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(36, 15);
            this.label11.TabIndex = 33;
            this.label11.Text = "Mask";
            // 
            // ed_version
            // 
            this.ed_version.ControlEnable = false;
            this.ed_version.EditText = "";
            this.ed_version.Location = new System.Drawing.Point(107, 522);
            this.ed_version.MarkOnEdit = false;
            this.ed_version.MaxLength = 32767;
            this.ed_version.MultiLine = false;
            this.ed_version.Name = "ed_version";
            this.ed_version.NumericOnly = false;
            this.ed_version.OldString = "";
            this.ed_version.SelectionStart = 0;
            this.ed_version.Size = new System.Drawing.Size(128, 23);
            this.ed_version.TabIndex = 36;
            this.ed_version.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left;
            this.ed_version.TextWasChanged = false;
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.BackColor = System.Drawing.Color.White;
            this.label12.Font = new System.Drawing.Font("Arial", 9F);
            this.label12.Location = new System.Drawing.Point(12, 522);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(59, 15);
            this.label12.TabIndex = 35;
            this.label12.Text = "Firmware";
            // 
            // btn_exit
            // 
            this.btn_exit.ActualColor = System.Drawing.Color.FromArgb(148, 149, 153);
            this.btn_exit.BackColor = System.Drawing.Color.White;
            this.btn_exit.BorderRadius = 5;
            this.btn_exit.ButtonBorderColor = System.Drawing.Color.White;
            this.btn_exit.ButtonEnabled = true;
            this.btn_exit.ButtonText = "Exit";
            this.btn_exit.DisabledImage = null;
            this.btn_exit.DrawImage = false;
            this.btn_exit.FontSize = 9;
            this.btn_exit.Image = null;
            this.btn_exit.ImagePosition = new System.Drawing.Point(0, 0);
            this.btn_exit.Location = new System.Drawing.Point(635, 562);
            this.btn_exit.Name = "btn_exit";
            this.btn_exit.OverImage = null;
            this.btn_exit.Seleceted = false;
            this.btn_exit.SelecetedImage = null;
            this.btn_exit.SelectOnClick = false;
            this.btn_exit.Size = new System.Drawing.Size(76, 24);
            this.btn_exit.TabIndex = 41;
            this.btn_exit.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center;
            this.btn_exit.Click += new System.EventHandler(this.btn_exit_Click);
            // 
            // ed_ipaddress
            // 
            this.ed_ipaddress.ControlEnable = true;
            this.ed_ipaddress.EditText = "000.000.000.000";
            this.ed_ipaddress.Location = new System.Drawing.Point(106, 420);
            this.ed_ipaddress.MarkOnEdit = true;
            this.ed_ipaddress.Name = "ed_ipaddress";
            this.ed_ipaddress.Size = new System.Drawing.Size(128, 25);
            this.ed_ipaddress.TabIndex = 43;
            this.ed_ipaddress.TextWasChanged = false;
            // 
            // ed_gateway
            // 
            this.ed_gateway.ControlEnable = true;
            this.ed_gateway.EditText = "000.000.000.000";
            this.ed_gateway.Location = new System.Drawing.Point(107, 454);
            this.ed_gateway.MarkOnEdit = true;
            this.ed_gateway.Name = "ed_gateway";
            this.ed_gateway.Size = new System.Drawing.Size(128, 25);
            this.ed_gateway.TabIndex = 44;
            this.ed_gateway.TextWasChanged = false;
            // 
            // ed_netmask
            // 
            this.ed_netmask.ControlEnable = true;
            this.ed_netmask.EditText = "000.000.000.000";
            this.ed_netmask.Location = new System.Drawing.Point(106, 488);
            this.ed_netmask.MarkOnEdit = true;
            this.ed_netmask.Name = "ed_netmask";
            this.ed_netmask.Size = new System.Drawing.Size(128, 25);
            this.ed_netmask.TabIndex = 45;
            this.ed_netmask.TextWasChanged = false;
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.FileName = "openFileDialog1";
            // 
            // btn_save
            // 
            this.btn_save.ActualColor = System.Drawing.Color.FromArgb(148, 149, 153);
            this.btn_save.BackColor = System.Drawing.Color.White;
            this.btn_save.BorderRadius = 5;
            this.btn_save.ButtonBorderColor = System.Drawing.Color.White;
            this.btn_save.ButtonEnabled = true;
            this.btn_save.ButtonText = "Save";
            this.btn_save.DisabledImage = null;
            this.btn_save.DrawImage = false;
            this.btn_save.FontSize = 9;
            this.btn_save.Image = null;
            this.btn_save.ImagePosition = new System.Drawing.Point(0, 0);
            this.btn_save.Location = new System.Drawing.Point(57, 562);
            this.btn_save.Name = "btn_save";
            this.btn_save.OverImage = null;
            this.btn_save.Seleceted = false;
            this.btn_save.SelecetedImage = null;
            this.btn_save.SelectOnClick = false;
            this.btn_save.Size = new System.Drawing.Size(76, 24);
            this.btn_save.TabIndex = 48;
            this.btn_save.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center;
            this.btn_save.Click += new System.EventHandler(this.btn_save_Click);
            // 
            // btn_cancel
            // 
            this.btn_cancel.ActualColor = System.Drawing.Color.FromArgb(148, 149, 153);
            this.btn_cancel.BackColor = System.Drawing.Color.White;
            this.btn_cancel.BorderRadius = 5;
            this.btn_cancel.ButtonBorderColor = System.Drawing.Color.White;
            this.btn_cancel.ButtonEnabled = true;
            this.btn_cancel.ButtonText = "Cancel";
            this.btn_cancel.DisabledImage = null;
            this.btn_cancel.DrawImage = false;
            this.btn_cancel.FontSize = 9;
            this.btn_cancel.Image = null;
            this.btn_cancel.ImagePosition = new System.Drawing.Point(0, 0);
            this.btn_cancel.Location = new System.Drawing.Point(159, 562);
            this.btn_cancel.Name = "btn_cancel";
            this.btn_cancel.OverImage = null;
            this.btn_cancel.Seleceted = false;
            this.btn_cancel.SelecetedImage = null;
            this.btn_cancel.SelectOnClick = false;
            this.btn_cancel.Size = new System.Drawing.Size(76, 24);
            this.btn_cancel.TabIndex = 51;
            this.btn_cancel.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center;
            this.btn_cancel.Click += new System.EventHandler(this.kButton1_Click);
            // 
            // lb_adminuser
            // 
            this.lb_adminuser.AutoSize = true;
            this.lb_adminuser.BackColor = System.Drawing.Color.White;
            this.lb_adminuser.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
            this.lb_adminuser.ForeColor = System.Drawing.Color.Brown;
            this.lb_adminuser.Location = new System.Drawing.Point(103, 77);
            this.lb_adminuser.Name = "lb_adminuser";
            this.lb_adminuser.Size = new System.Drawing.Size(354, 15);
            this.lb_adminuser.TabIndex = 52;
            this.lb_adminuser.Text = "Only an ADMIN authorized user can make changes to this unit";
            this.lb_adminuser.Visible = false;
            // 
            // pb_unitName_error
            // 
            this.pb_unitName_error.BackColor = System.Drawing.Color.Transparent;
            this.pb_unitName_error.Image = global::kUpload.Properties.Resources.Error_16x16;
            this.pb_unitName_error.Location = new System.Drawing.Point(241, 181);
            this.pb_unitName_error.Name = "pb_unitName_error";
            this.pb_unitName_error.Size = new System.Drawing.Size(16, 16);
            this.pb_unitName_error.TabIndex = 53;
            this.pb_unitName_error.TabStop = false;
            this.pb_unitName_error.Visible = false;
            // 
            // pb_udp_error
            // 
            this.pb_udp_error.BackColor = System.Drawing.Color.Transparent;
            this.pb_udp_error.Image = global::kUpload.Properties.Resources.Error_16x16;
            this.pb_udp_error.Location = new System.Drawing.Point(237, 284);
            this.pb_udp_error.Name = "pb_udp_error";
            this.pb_udp_error.Size = new System.Drawing.Size(16, 16);
            this.pb_udp_error.TabIndex = 54;
            this.pb_udp_error.TabStop = false;
            this.pb_udp_error.Visible = false;
            // 
            // pb_tcp_error
            // 
            this.pb_tcp_error.BackColor = System.Drawing.Color.Transparent;
            this.pb_tcp_error.Image = global::kUpload.Properties.Resources.Error_16x16;
            this.pb_tcp_error.Location = new System.Drawing.Point(237, 318);
            this.pb_tcp_error.Name = "pb_tcp_error";
            this.pb_tcp_error.Size = new System.Drawing.Size(16, 16);
            this.pb_tcp_error.TabIndex = 55;
            this.pb_tcp_error.TabStop = false;
            this.pb_tcp_error.Visible = false;
            // 
            // pb_knet_error
            // 
            this.pb_knet_error.BackColor = System.Drawing.Color.Transparent;
            this.pb_knet_error.Image = global::kUpload.Properties.Resources.Error_16x16;
            this.pb_knet_error.Location = new System.Drawing.Point(237, 351);
            this.pb_knet_error.Name = "pb_knet_error";
            this.pb_knet_error.Size = new System.Drawing.Size(16, 16);
            this.pb_knet_error.TabIndex = 56;
            this.pb_knet_error.TabStop = false;
            this.pb_knet_error.Visible = false;
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.BackColor = System.Drawing.Color.White;
            this.label13.Font = new System.Drawing.Font("Arial", 9F);
            this.label13.Location = new System.Drawing.Point(12, 148);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(70, 15);
            this.label13.TabIndex = 57;
            this.label13.Text = "Connection";
            // 
            // lb_connection
            // 
            this.lb_connection.AutoSize = true;
            this.lb_connection.BackColor = System.Drawing.Color.White;
            this.lb_connection.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
            this.lb_connection.Location = new System.Drawing.Point(103, 148);
            this.lb_connection.Name = "lb_connection";
            this.lb_connection.Size = new System.Drawing.Size(89, 15);
            this.lb_connection.TabIndex = 58;
            this.lb_connection.Text = "Not connected";
            // 
            // cb_logfile
            // 
            this.cb_logfile.AutoSize = true;
            this.cb_logfile.BackColor = System.Drawing.Color.White;
            this.cb_logfile.Location = new System.Drawing.Point(632, 384);
            this.cb_logfile.Name = "cb_logfile";
            this.cb_logfile.Size = new System.Drawing.Size(88, 17);
            this.cb_logfile.TabIndex = 59;
            this.cb_logfile.Text = "Save Log file";
            this.cb_logfile.UseVisualStyleBackColor = false;
            this.cb_logfile.CheckedChanged += new System.EventHandler(this.cb_logfile_CheckedChanged);
            // 
            // kUpdateControl1
            // 
            this.kUpdateControl1.BackColor = System.Drawing.Color.White;
            this.kUpdateControl1.ConnectedModelName = "";
            this.kUpdateControl1.KnetID = 1;
            this.kUpdateControl1.KnetIDEnabled = false;
            this.kUpdateControl1.Location = new System.Drawing.Point(282, 109);
            this.kUpdateControl1.Name = "kUpdateControl1";
            this.kUpdateControl1.Size = new System.Drawing.Size(425, 266);
            this.kUpdateControl1.TabIndex = 60;
            this.kUpdateControl1.e_eventHasOcurred += new KUpdateControlBase.eventHasOcurredHandler(this.kUpdateControl1_e_eventHasOcurred);
            // 
            // kUploadMain
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(732, 604);
            this.Controls.Add(this.kUpdateControl1);
            this.Controls.Add(this.cb_logfile);
            this.Controls.Add(this.lb_connection);
            this.Controls.Add(this.label13);
            this.Controls.Add(this.pb_knet_error);
            this.Controls.Add(this.pb_tcp_error);
            this.Controls.Add(this.pb_udp_error);
            this.Controls.Add(this.pb_unitName_error);
            this.Controls.Add(this.lb_adminuser);
            this.Controls.Add(this.btn_cancel);
            this.Controls.Add(this.btn_save);
            this.Controls.Add(this.ed_netmask);
            this.Controls.Add(this.ed_gateway);
            this.Controls.Add(this.ed_ipaddress);
            this.Controls.Add(this.btn_exit);
            this.Controls.Add(this.ed_version);
            this.Controls.Add(this.label12);
            this.Controls.Add(this.label11);
            this.Controls.Add(this.label10);
            this.Controls.Add(this.label9);
            this.Controls.Add(this.ed_netmac);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.ed_kid);
            this.Controls.Add(this.label7);
            this.Controls.Add(this.ed_tcp_local);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.ed_udp_local);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.ed_serial_number);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.ed_unitmodel);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.ed_unitname);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.kMenuStrip1);
            this.Controls.Add(this.btn_connect);
            this.Controls.Add(this.label1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MainMenuStrip = this.kMenuStrip1;
            this.MaximumSize = new System.Drawing.Size(1680, 1022);
            this.Name = "kUploadMain";
            this.Resizable = false;
            this.ShowMaximize = false;
            this.Text = "kUpload";
            this.Controls.SetChildIndex(this.label1, 0);
            this.Controls.SetChildIndex(this.btn_connect, 0);
            this.Controls.SetChildIndex(this.kMenuStrip1, 0);
            this.Controls.SetChildIndex(this.label2, 0);
            this.Controls.SetChildIndex(this.ed_unitname, 0);
            this.Controls.SetChildIndex(this.label3, 0);
            this.Controls.SetChildIndex(this.ed_unitmodel, 0);
            this.Controls.SetChildIndex(this.label4, 0);
            this.Controls.SetChildIndex(this.ed_serial_number, 0);
            this.Controls.SetChildIndex(this.label5, 0);
            this.Controls.SetChildIndex(this.ed_udp_local, 0);
            this.Controls.SetChildIndex(this.label6, 0);
            this.Controls.SetChildIndex(this.ed_tcp_local, 0);
            this.Controls.SetChildIndex(this.label7, 0);
            this.Controls.SetChildIndex(this.ed_kid, 0);
            this.Controls.SetChildIndex(this.label8, 0);
            this.Controls.SetChildIndex(this.ed_netmac, 0);
            this.Controls.SetChildIndex(this.label9, 0);
            this.Controls.SetChildIndex(this.label10, 0);
            this.Controls.SetChildIndex(this.label11, 0);
            this.Controls.SetChildIndex(this.label12, 0);
            this.Controls.SetChildIndex(this.ed_version, 0);
            this.Controls.SetChildIndex(this.btn_exit, 0);
            this.Controls.SetChildIndex(this.ed_ipaddress, 0);
            this.Controls.SetChildIndex(this.ed_gateway, 0);
            this.Controls.SetChildIndex(this.ed_netmask, 0);
            this.Controls.SetChildIndex(this.btn_save, 0);
            this.Controls.SetChildIndex(this.btn_cancel, 0);
            this.Controls.SetChildIndex(this.lb_adminuser, 0);
            this.Controls.SetChildIndex(this.pb_unitName_error, 0);
            this.Controls.SetChildIndex(this.pb_udp_error, 0);
            this.Controls.SetChildIndex(this.pb_tcp_error, 0);
            this.Controls.SetChildIndex(this.pb_knet_error, 0);
            this.Controls.SetChildIndex(this.label13, 0);
            this.Controls.SetChildIndex(this.lb_connection, 0);
            this.Controls.SetChildIndex(this.cb_logfile, 0);
            this.Controls.SetChildIndex(this.kUpdateControl1, 0);
            this.kMenuStrip1.ResumeLayout(false);
            this.kMenuStrip1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pb_unitName_error)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pb_udp_error)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pb_tcp_error)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pb_knet_error)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private KMain.KControls.KMenuStrip kMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem fileToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem helpToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem aboutKUPLOADToolStripMenuItem;
        private KMain.KControls.KButton btn_connect;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private KMain.KControls.KEdit ed_unitname;
        private KMain.KControls.KEdit ed_unitmodel;
        private System.Windows.Forms.Label label3;
        private KMain.KControls.KEdit ed_serial_number;
        private System.Windows.Forms.Label label4;
        private KMain.KControls.KEdit ed_udp_local;
        private System.Windows.Forms.Label label5;
        private KMain.KControls.KEdit ed_tcp_local;
        private System.Windows.Forms.Label label6;
        private KMain.KControls.KEdit ed_kid;
        private System.Windows.Forms.Label label7;
        private KMain.KControls.KEdit ed_netmac;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Label label11;
        private KMain.KControls.KEdit ed_version;
        private System.Windows.Forms.Label label12;
        private KMain.KControls.KButton btn_exit;
        private KMain.KControls.KEditIp ed_ipaddress;
        private KMain.KControls.KEditIp ed_gateway;
        private KMain.KControls.KEditIp ed_netmask;
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private System.Windows.Forms.ToolStripMenuItem connectToolStripMenuItem;
        private KMain.KControls.KButton btn_save;
        private KMain.KControls.KButton btn_cancel;
        private System.Windows.Forms.Label lb_adminuser;
        private System.Windows.Forms.PictureBox pb_unitName_error;
        private System.Windows.Forms.PictureBox pb_udp_error;
        private System.Windows.Forms.PictureBox pb_tcp_error;
        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.PictureBox pb_knet_error;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.Label lb_connection;
        private System.Windows.Forms.ToolStripMenuItem workingModeToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem singleToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem multiUDPOnlyToolStripMenuItem;
        private System.Windows.Forms.CheckBox cb_logfile;
        private System.Windows.Forms.ToolStripMenuItem cleanLogFileToolStripMenuItem;
        private KUpdateControlBase kUpdateControl1;
        private System.Windows.Forms.ToolStripMenuItem checkForUpdatesToolStripMenuItem;
    }
}
