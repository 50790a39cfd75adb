using System;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;

using KMain;
using KMain.KControls;
using KMain.Publish;

using kPacketRead;
using KComm.Connections;
using KComm.Protocols;
using KCommDialogs;
using KComm;

using System.Deployment.Application;

using kUpdateControl;

namespace kUpload
{
    /// <summary>
    /// Main window
    /// </summary>
    public partial class kUploadMain : KForm
    {
        /// <summary>
        /// Delegate to simulate connect/disconected async calls
        /// </summary>
        private delegate void ConnectDelegate();

        /// <summary>
        /// texts showed on the connect/disconnect buttons
        /// </summary>
        private const string TEXT_CONNECT = "Connect";
        private const string TEXT_DISCONNECT = "Disconnect";

        /// <summary>
        /// reference to the current connection
        /// </summary>
        private KComm.Connections.Connection currentConnection;

        /// <summary>
        /// working directory
        /// </summary>
        private string workingDirectory = Directory.GetCurrentDirectory();

        /// <summary>
        /// Class to manage the application version automatic update
        /// </summary>
        private AppVersionUpdaterDialog appUpdate = new AppVersionUpdaterDialog();

        private string ErrorMessage = "";

        /// <summary>
        /// True if the connected device is a I/O before 4GE, used to enable/disable
        /// controls that are not availables on this type of units
        /// </summary>
        private bool noEthernetDevice = false;
        
        /// <summary>
        /// main window constructor
        /// </summary>
        public kUploadMain()
        {
            KStyle.K_PORGRAM_NAME = "K-UPLOAD";
            KStyle.K_PORGRAM_VERSION = Application.ProductVersion.ToString();

            KStyle.SetStyle(KStyle.K_STYLES.LIGTH, KStyle.K_CATEGORY.WINDOW);

            InitializeComponent();
            // The splash is shown after the controls exist and before the window title is set.
            showSplash();
			
            this.Text = KStyle.K_PORGRAM_NAME;

            //The form arrives always disabled
            enableControls(false);

            // System.Deployment is empty under Mono: there is no ClickOnce, the window opens anyway.
            try { setAddRemoveProgramsIcon(); } catch (TypeLoadException) { }
        }

        private void setAddRemoveProgramsIcon()
        {
            // For a ClickOnce install, the Add/Remove Programs icon is set once, on the first run
            // after an install or update.
            if (System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed && 
                System.Deployment.Application.ApplicationDeployment.CurrentDeployment.IsFirstRun)
            {
                PublishInstallationUtil.SetAddRemoveProgramsIcon();
            }
        }

        public void showSplash()
        {
            SplashScreen s = new SplashScreen();
            s.CloseOnFinish = true;
            s.FadeOnOpen = true;
            s.ShowKDialog();
        }

        #region menu strip handling

        /// <summary>
        /// Shows about window
        ///</summary>
        private void aboutKUPLOADToolStripMenuItem_Click(object sender, EventArgs e)
        {
            About about = new About();
            about.FadeOnOpen = true;
            about.ShowKDialog();
        }

        /// <summary>
        /// exit application
        ///</summary>
        private void exitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// exit from the application
        /// </summary>
        private void btn_exit_Click(object sender, EventArgs e)
        {
            this.Close();
        }
        #endregion

        #region application funcionality

        /// <summary>
        /// connect the application to the unit, if unit already connected
        /// the function disconnect from the unit
        /// </summary>
        public void connect()
        {
            // Connection errors and update control events may arrive off the UI thread. This
            // re-posts the call to the UI thread, because the code below touches controls and
            // shows dialogs.
            if (this.InvokeRequired)
            {
                BeginInvoke(new ConnectDelegate(connect));
                return;
            }    

            lb_adminuser.Visible = false;
            // The connected state is kept only in this menu text, and checkConnection reads the
            // button text. Both texts must be changed together, or the two checks will disagree.
            if (connectToolStripMenuItem.Text.Contains(TEXT_DISCONNECT))
            {
                //the application it's already connected
                connectToolStripMenuItem.Text = TEXT_CONNECT;
                btn_connect.ButtonText = TEXT_CONNECT;

                //This unit is disconnected
                kUpdateControl1.EnableControl = false;
                kUpdateControl1.unitConnected = false;

                //Set the default protocol version
                currentConnection.protocol.protocol_ver_mayor = 0;
                currentConnection.protocol.protocol_ver_minor = 0;

                //clear parameter
                ed_unitname.EditText = "";
                ed_unitmodel.EditText = "";
                ed_tcp_local.EditText = "";
                ed_udp_local.EditText = "";
                ed_version.EditText = "";
                ed_kid.EditText = "";
                ed_serial_number.EditText = "";
                ed_netmac.EditText = "";
                // The IP-style fields are reset to their all-zero form rather than to empty text,
                // matching their designer default.
                ed_netmask.EditText = "000.000.000.000";
                ed_ipaddress.EditText = "000.000.000.000";
                ed_gateway.EditText = "000.000.000.000";
                kUpdateControl1.initControl(false);

                enableControls(false);

                lb_connection.Text = "Not connected";
                Refresh();

                // The form is reset before the link is closed. A connection that already failed is
                // not disconnected a second time.
                if ((currentConnection != null) && currentConnection.isConnected())
                {
                    currentConnection.Disconnect();
                }
            }
            else
            {
                //Dialog to select the unit to connect
                ConnectionDlg dialog = new ConnectionDlg();
                dialog.serialShowBaudRateSelection = true;
                dialog.enableConnectionType(true, true, true, false);

                // The dialog starts from the previous connection, if there is one.
                dialog.connect = currentConnection;

                this.WindowState = FormWindowState.Normal;
                this.BringToFront();
                this.Focus();

                //Select connection type
                if (dialog.ShowDialog() == DialogResult.Cancel) 
                    return;

                // The dialog's choice replaces the current connection even if it did not connect.
                // The isConnected check below decides whether the session starts.
                currentConnection = dialog.connect;

                if (dialog.securityActivated)
                {
                    LogInDialog loginDlg = new LogInDialog(currentConnection);
                    loginDlg.ShowDialog();
                    loginDlg.BringToFront();
                    // Cancelling the login aborts the connect. The connection the dialog opened
                    // stays assigned, but the form is not switched to the connected state.
                    if (loginDlg.DialogResult == DialogResult.Cancel)
                    {
                        //Show error and do nothing
                        ErrorDialog errorDlg = new ErrorDialog("Security is activated on this device.", true);
                   
                        this.WindowState = FormWindowState.Normal;
                        this.BringToFront();
                        this.Focus();

                        errorDlg.ShowDialog();
                        return;
                    }
                }

                //Change the menu text to 'disconnect'
                if ((currentConnection != null) && currentConnection.isConnected())
                {
                    // This blocks the UI thread for one second before any handlers are attached or
                    // queries are sent.
                    System.Threading.Thread.Sleep(1000);

                    connectToolStripMenuItem.Text = TEXT_DISCONNECT;
                    btn_connect.ButtonText = TEXT_DISCONNECT;

                    //Link the comm protocol input and errors to the apropiated event
                    Protocol3000 prot = (Protocol3000)currentConnection.protocol;
                    // Replies to every query sent by getUnitInfo arrive through this handler, so
                    // it must be attached before getUnitInfo runs.
                    prot.dataReceived += new Protocol3000.dataReceivedHandler(p3k_dataReceived);

                    //Link the connection errors
                    currentConnection.ConnectionError += new Connection.ConnectionErrorHandler(currentConnection_ConnectionError);

                    // Errors are now reported through ConnectionError and the ERR replies in
                    // p3k_dataReceived, not by the dialog.
                    dialog.ShowErrors = false;

                    String connectMensaje = "";

                    // The status text follows whichever transport radio button was checked in the
                    // dialog. Anything other than serial or USB is shown as UDP.
                    if (dialog.rbnSerial.Checked)
                    {
                        connectMensaje = "RS232 on " + dialog.cmbxSerialPort.Text;
                    }
                    else if (dialog.rbnUSB.Checked)
                    {
                        connectMensaje = "USB on " + dialog.cmbUSBPorts.Text;
                    }
                    else
                    {
                        connectMensaje = "UDP on " + dialog.tb_udpAddress.EditText;
                    }

                    lb_connection.Text = connectMensaje;

                    //request information from the CPU
                    getUnitInfo();

                    // Editing is allowed only when security is off or the login was as admin.
                    // Other users see the read-only values and the admin notice.
                    if (!dialog.securityActivated || (currentConnection.protocol.loginType == Protocol.LOGIN.LOGIN_ADMIN))  
                    {

                        enableControls(true);

                        //connection to devices without ethernet port (IO before 4GE)
                        if (noEthernetDevice)
                        {
                            noEthernetDevice = true;
                            ed_udp_local.setEnable(false);
                            ed_tcp_local.setEnable(false);
                            ed_ipaddress.setEnable(false);
                            ed_gateway.setEnable(false);
                            ed_netmac.setEnable(false);
                            ed_netmask.setEnable(false);
                        }

                        //Connect to update control
                        kUpdateControl1.SetConnection(currentConnection);
                        kUpdateControl1.EnableControl = true;
                        kUpdateControl1.unitConnected = true;
                    }
                    else
                    {
                        lb_adminuser.Visible = true;
                    }
                }
            }
        }

        /// <summary>
        /// Check if the application is connected
        /// </summary>
        /// <returns>True if the application is connected to a unit</returns>
        public bool checkConnection()
        {
            // Anything other than the Connect text counts as connected. If not connected, the user
            // is told so before false is returned.
            bool check = (btn_connect.ButtonText != TEXT_CONNECT);

            if (!check)
            {
                ErrorDialog errorDlg = new ErrorDialog("Device is not connected", true);

                this.WindowState = FormWindowState.Normal;
                this.BringToFront();
                this.Focus();

                errorDlg.ShowDialog();
            }

            return check;
        }

        /// <summary>
        /// connect/disconnect to a device
        /// </summary>
        private void connectToolStripMenuItem_Click(object sender, EventArgs e)
        {
            connect();
        }

        /// <summary>
        /// a connection unit sent data upload to the applicaton
        /// </summary>
        /// <param name="data">information data recived, data[0] contains the param name</param>
        /// <param name="type">type of the data received, this value is the same sent with the data request</param>
        /// <param name="kid">k-net id</param>
        private void p3k_dataReceived(string[] data, string type, int kid)
        {
            //Process answers
            if (data[0].Contains("ERR"))
            {
                // An ERR 002 reply can come from other devices on a shared RS485 bus and is
                // dropped silently. Every other ERR reply opens a modal dialog.
                if (data[0].Contains("ERR 002"))
                { //Incorrect protocol commnad MACH_NUM

                    //This error can be read when have defined many devices on the same 
                    //RS485 net, this error must be ignored. 
                    return;
                }
                if (data[0].Contains("ERR 008"))
                { //Checksum error
                    ErrorDialog d = new ErrorDialog("", true);
                    d.BringToFront();
                    d.setText("CRC Error", true);
                    d.ShowDialog();
                }
                else
                {
                    ErrorDialog d = new ErrorDialog("", true);
                    d.BringToFront();
                    d.setText("Unknown Error\r\n" + data[0], true);
                    d.ShowDialog();
                }
            }
            else
            {
                switch (type)
                {
                    case "UNIT_NAME":
                        ed_unitname.EditText = data[0];
                        // The bus id comes with the UNIT_NAME reply and is shown with two digits,
                        // so 5 displays as "05". Requesting UNIT_NAME is therefore also how ed_kid
                        // is refreshed.
                        ed_kid.EditText = String.Format("{0:d02}", kid);
                        break;
                    case "MODEL_NAME":
                        ed_unitmodel.EditText = data[0];
                        // The model name is passed on so the update control can match firmware to
                        // the connected model.
                        kUpdateControl1.ConnectedModelName = data[0];
                        break;
                    case "UNIT_VERSION":
                        ed_version.EditText = data[0];
                        break;
                    case "NET_IP":
                        ed_ipaddress.EditText = data[0];
                        break;
                    case "NET_MAC":
                        ed_netmac.EditText = data[0];
                        break;
                    case "NET_GATEWAY":
                        ed_gateway.EditText = data[0];
                        break;
                    case "NET_MASK":
                        ed_netmask.EditText = data[0];
                        break;
                    case "SERIAL_NUMBER":
                        ed_serial_number.EditText = data[0];
                        break;
                    case "NET_PORT":
                        // A NET_PORT reply holds the protocol in data[0] and the port number in
                        // data[1].
                        if (data[0] == "UDP") { ed_udp_local.EditText = data[1]; }
                        if (data[0] == "TCP") { ed_tcp_local.EditText = data[1]; }
                        break;
                }
            }
        }

        /// <summary>
        /// Comunication error with the unit, disconnect the unit
        /// </summary>
        private void currentConnection_ConnectionError()
        {
            // After the user acknowledges the error, connect() takes the disconnect branch,
            // because the form is still in the connected state.
            ErrorDialog errorDlg = new ErrorDialog("Device is not responding\r\nTry to reconnect the device",
                                                   true);

            this.WindowState = FormWindowState.Normal;
            this.BringToFront();
            this.Focus();

            errorDlg.ShowDialog();
            connect();
        }

        /// <summary>
        /// send query commands to the unit to get the unit information
        /// </summary>
        public void getUnitInfo()
        {
            if (currentConnection != null)
            {
                // NET_IP is sent first, on its own, because its reply decides noEthernetDevice. An
                // empty reply or an ERR reply marks the unit as having no network settings.
                string message = currentConnection.SendCommandWaitResponse("NET_IP", true);

                if (message == "" || message.Contains("ERR"))
                    noEthernetDevice = true;
                else
                    noEthernetDevice = false;

                // These queries only prompt replies. The fields are filled in p3k_dataReceived,
                // keyed by the command name that is passed back as the type.
                currentConnection.SendCommandWaitResponse("UNIT_NAME", true, true);
                currentConnection.SendCommandWaitResponse("PROTOCOL_VERSION", true, true);
                currentConnection.SendCommandWaitResponse("UNIT_VERSION", true, true);
                currentConnection.SendCommandWaitResponse("MODEL_NAME", true, true);
                currentConnection.SendCommandWaitResponse("SERIAL_NUMBER", true, true);
                currentConnection.SendCommandWaitResponse("NET_MAC", true, true);
                currentConnection.SendCommandWaitResponse("NET_GATEWAY", true, true);
                currentConnection.SendCommandWaitResponse("NET_MASK", true, true);
                // NET_PORT is asked once per protocol. Each reply fills either the UDP field or
                // the TCP field.
                currentConnection.SendCommandWaitResponse("NET_PORT", new string[] { "UDP" }, true, true);
                currentConnection.SendCommandWaitResponse("NET_PORT", new string[] { "TCP" }, true, true);
            }
        }
        #endregion

        #region events handling

        /// <summary>
        /// The update control has changed his status
        /// </summary>
        private void kUpdateControl1_statusChanged(object sender, kUpdateControl.EVENT_STATUS status)
        {
            //Desconect from the unit
            if (!connectToolStripMenuItem.Text.Contains(TEXT_DISCONNECT))
            {
                connectToolStripMenuItem.Text = TEXT_CONNECT;
                btn_connect.ButtonText = TEXT_CONNECT;
                
                kUpdateControl1.EnableControl = false;
                kUpdateControl1.unitConnected = false;

                //clear parameter
                ed_unitname.EditText = "";
                ed_unitmodel.EditText = "";
                ed_tcp_local.EditText = "";
                ed_udp_local.EditText = "";
                ed_version.EditText = "";
                ed_kid.EditText = "";
                ed_serial_number.EditText = "";
                ed_netmac.EditText = "";
                ed_netmask.EditText = "000.000.000.000";
                ed_ipaddress.EditText = "000.000.000.000";
                ed_gateway.EditText = "000.000.000.000";
                kUpdateControl1.initControl(false);

                enableControls(false);

                lb_connection.Text = "Not connected";
                Refresh();

                if ((currentConnection != null) && currentConnection.isConnected())
                {
                    currentConnection.Disconnect();
                }
            }
        }

        /// <summary>
        /// Apply the changes to the unit
        /// </summary>
        private void btn_save_Click(object sender, EventArgs e)
        {
            //Validate the information
            if (validateFields(true))
            {
                //Rename device, send to device
                if (ed_unitname.TextWasChanged)
                {
                    // Only fields the user edited are sent. Each command is sent without waiting
                    // for a reply.
                    currentConnection.SendCommand("UNIT_NAME", new string[] { ed_unitname.EditText }, false);
                }

                if (ed_ipaddress.TextWasChanged)
                {
                    currentConnection.SendCommand("NET_IP", new string[] { ed_ipaddress.EditText }, false);
                }
                if (ed_gateway.TextWasChanged)
                {
                    currentConnection.SendCommand("NET_GATEWAY", new string[] { ed_gateway.EditText }, false);
                }
                if (ed_netmask.TextWasChanged)
                {
                    currentConnection.SendCommand("NET_MASK", new string[] { ed_netmask.EditText }, false);
                }

                if (ed_udp_local.TextWasChanged)
                {
                    currentConnection.SendCommand("NET_PORT", new string[] { "UDP", ed_udp_local.EditText }, false);
                }
                if (ed_tcp_local.TextWasChanged)
                {
                    currentConnection.SendCommand("NET_PORT", new string[] { "TCP", ed_tcp_local.EditText }, false);
                }
                if (ed_kid.TextWasChanged)
                {
                    currentConnection.SendCommand("MACH_NUM", new string[] { ed_kid.EditText }, false);
                    // A fresh UNIT_NAME reply rewrites ed_kid with the id the device now reports.
                    currentConnection.SendCommand("UNIT_NAME", true); //request unit_name to update ed_kid.
                }    
            }
        }

        /// <summary>
        /// Validate the information in the editboxes, marking with a red error 
        /// sing, the edits boxes with error and showing a tooltip with the error
        /// description
        /// </summary>
        public bool validateFields(bool showDialog)
        {
            pb_unitName_error.Visible = false;
            pb_udp_error.Visible = false;
            pb_tcp_error.Visible = false;
            pb_knet_error.Visible = false;

            // A unit name containing a space or any of these symbols is rejected.
            char[] not_allowed = { ' ', '@', '$', '+', '!', '&', '#', '%', '*', '?', '>', '<', '~', '\\' };

            // Errors from all fields are collected into one message, so a single dialog can list
            // every problem.
            ErrorMessage = "";
            if (ed_unitname.ControlEnable)
            {
                //Check unit name
                if (ed_unitname.EditText.IndexOfAny(not_allowed) >= 0)
                {
                    string tooltipText = "Unit Name have some invalid characters\n\r";
                    toolTip1.SetToolTip(pb_unitName_error, tooltipText);
                    ErrorMessage += tooltipText;
                    pb_unitName_error.Visible = true;
                }
                if (ed_unitname.EditText == "")
                {
                    string tooltipText = "Unit Name can not be empty";
                    toolTip1.SetToolTip(pb_unitName_error, tooltipText);
                    ErrorMessage += tooltipText;
                    pb_unitName_error.Visible = true;
                }
            }

            // The port checks run only while the network fields are enabled. A unit without
            // network settings, or a disconnected form, skips them. A port must fit two bytes, 0
            // to 65535.
            if (ed_ipaddress.ControlEnable)
            {
                //Check port values (protocol buffers of 2 bytes)
                int port = 0;
                if (!int.TryParse(ed_udp_local.EditText, out port))
                {
                    string tooltipText = "Invald UDP local port (0-65535)\n\r";
                    toolTip1.SetToolTip(pb_udp_error, tooltipText);
                    ErrorMessage += tooltipText;
                    pb_udp_error.Visible = true;
                }
                else if ((port < 0) || (port > 65535))
                {
                    string tooltipText = "Invald UDP local port (0-65535)\n\r";
                    toolTip1.SetToolTip(pb_udp_error, tooltipText);
                    ErrorMessage += tooltipText;
                    pb_udp_error.Visible = true;
                }

                if (!int.TryParse(ed_tcp_local.EditText, out port))
                {
                    string tooltipText = "Invald TCP local port (0-65535)\n\r";
                    toolTip1.SetToolTip(pb_tcp_error, tooltipText);
                    ErrorMessage += tooltipText;
                    pb_tcp_error.Visible = true;
                }
                else if ((port < 0) || (port > 65535))
                {
                    string tooltipText = "Invald TCP local port (0-65535)\n\r";
                    toolTip1.SetToolTip(pb_tcp_error, tooltipText);
                    ErrorMessage += tooltipText;
                    pb_tcp_error.Visible = true;
                }
            }

            if (ed_kid.ControlEnable)
            {
                //Check KNetId
                int machNum = 1;
                // When TryParse fails it sets machNum to 0, so empty or non-numeric text gives
                // only the "empty" message. Values above 99 are rejected.
                bool isValidInt = int.TryParse(ed_kid.EditText, out machNum);

                if (!isValidInt)
                {
                    string tooltipText = "K-NET ID can not be empty\n\r";
                    toolTip1.SetToolTip(pb_knet_error, tooltipText);
                    ErrorMessage += tooltipText;
                    pb_knet_error.Visible = true;
                }

                if (machNum > 99)
                {
                    string tooltipText = "Invald K-NET ID (0-99)\n\r";
                    toolTip1.SetToolTip(pb_knet_error, tooltipText);
                    ErrorMessage += tooltipText;
                    pb_knet_error.Visible = true;
                }
            }

            // With showDialog false, the method returns true even when errors were found. In that
            // case the error icons and tooltips are the only report.
            if (showDialog && (ErrorMessage != ""))
            {
                ErrorDialog errorDlg = new ErrorDialog(ErrorMessage, true);
                this.WindowState = FormWindowState.Normal;
                this.BringToFront();
                this.Focus();

                errorDlg.ShowDialog();
                return false;
            }

            //change tooltip format
            toolTip1.ToolTipIcon = ToolTipIcon.Error;
            toolTip1.ToolTipTitle = "Error";
            toolTip1.IsBalloon = true;
            toolTip1.Active = true;
            return true;
        }

        /// <summary>
        /// A edit control has leave, revalidate the information in the controls contained in the window
        /// </summary>
        private void validateOnLeave(object sender, EventArgs e)
        {
            validateFields(false);
        }

        /// <summary>
        /// Enable/disable controls in the form
        /// </summary>
        public void enableControls(bool enable)
        {
            // The read-only fields (model, serial, MAC, firmware) are not touched here and stay
            // disabled as set in the designer.
            ed_unitname.ControlEnable = enable;
            ed_udp_local.ControlEnable = enable;
            ed_tcp_local.ControlEnable = enable;
            ed_ipaddress.ControlEnable = enable;
            ed_gateway.ControlEnable = enable;
            ed_netmask.ControlEnable = enable;
            ed_kid.ControlEnable = enable;
            btn_save.ButtonEnabled = enable;
            btn_cancel.ButtonEnabled = enable;
            kUpdateControl1.setEnable(enable);
        }

        /// <summary>
        /// Cancel the edition of the information edittable in the form.
        /// Clear errors in the controls, and reload the unit information
        /// </summary>
        private void kButton1_Click(object sender, EventArgs e)
        {
            // Cancel discards edits by asking the unit for its current values again. The replies
            // overwrite the fields.
            getUnitInfo();
            pb_unitName_error.Visible = false;
            pb_udp_error.Visible = false;
            pb_tcp_error.Visible = false;
        }

        /// <summary>
        /// Activate/desactivate the logging in file.
        /// If this option are enabled, the information exchanged with the unit is written to 
        /// a file, to help finding errors if the user needs to send some kind of error report.
        /// </summary>
        private void cb_logfile_CheckedChanged(object sender, EventArgs e)
        {
            // While this is checked, traffic with the unit is written to the log file.
            Utils._LOG_FILE_ACTIVE = cb_logfile.Checked;
        }

        /// <summary>
        /// Clean the logging file
        /// </summary>
        private void cleanLogFileToolStripMenuItem_Click(object sender, EventArgs e)
        {
            KComm.Utils.cleanLogFile();
        }

        /// <summary>
        /// The program has exchanged the unit information
        /// </summary>
        private void kUpdateControl1_e_eventHasOcurred(KUpdateControlBase.EVENT_STATUS status, string message)
        {
            // On an upload failure, connect() takes the disconnect branch whenever the form is in
            // the connected state.
            if (status == KUpdateControlBase.EVENT_STATUS.PROCCESS_ERROR)
            {
                connect();
            }

            if (status == KUpdateControlBase.EVENT_STATUS.INIT_CONTROL)
            {
                // The update control's initialisation request is handled by re-initialising it
                // with true.
                kUpdateControl1.initControl(true);
            }
        }

        /// <summary>
        /// Lauch the application autmatic upgrade dialog
        /// </summary>
        private void checkForUpdatesToolStripMenuItem_Click(object sender, EventArgs e)
        {
            appUpdate.ShowKDialog();
        }

        #endregion
    }
}
