/*
 * Lets the user pick a link to a device over UDP, TCP, RS-232 serial or USB, then builds the
 * matching KComm connection and protocol objects, connects, and reports the outcome through
 * DialogResult. The constructor fills the port lists and restores the last choices from
 * application settings. A host then sets the public fields, ProtocolName and DefaultPort, and may
 * call enableConnectionType, before showing the dialog. The Connect button or Enter runs
 * DoConnect, which saves the choices, builds parameters from the controls, attaches a protocol,
 * connects, optionally pings and logs in, and leaves the live connection in the public connect
 * field.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Net;
using System.Windows.Forms;
using System.IO.Ports;
using KMain;

namespace KCommDialogs
{
    public partial class ConnectionDlg : KDialog
    {
        /// <summary>
        /// Placeholder shown in the USB list when no device is found; DoConnect compares the box
        /// text against it to refuse a USB connect.
        /// </summary>
        private const string _NOUSB = "NO USB DEVICES";

        /// <summary>
        /// Empty means no model check; otherwise DoConnect asks the device for MODEL_NAME and
        /// rejects it unless the reply contains this text.
        /// </summary>
        private string _expectModelName = string.Empty;

        /// <summary>
        /// Chooses which device list fills the USB box in btnRefreshPorts_Click: the Telvilor-only
        /// list when true, the general serial device list when false.
        /// </summary>
        public bool TelvilorDevicesOnly = true;

        /// <summary>
        /// Picks which protocol object DoConnect attaches to the connection, and switches on the
        /// RFC, Lumens and DC special cases there.
        /// </summary>
        public KComm.Protocols.ProtocolName protocol = KComm.Protocols.ProtocolName.Protocol3000;
        /// <summary>
        /// Output: DoConnect sets this from connect.isSecure() after a successful ping or when the
        /// handshake is off.
        /// </summary>
        public bool securityActivated;
        /// <summary>
        /// Passed to LogInDialog.onlyAdmin when the device reports security.
        /// </summary>
        public bool onlyAdminIfSecure = false;
        /// <summary>
        /// When false, connect_ConnectionError does nothing at all, so the connection is also not
        /// disconnected on that event.
        /// </summary>
        public bool ShowErrors = true;

        /// <summary>
        /// Recomputed by DoConnect from the TCP radio button, and only on the Ethernet path; a
        /// serial or USB connect leaves its last value.
        /// </summary>
        public bool IsUDP = true;
        /// <summary>
        /// Read when enableConnectionType lays out the serial panel and when DoConnect picks the
        /// DC9600 serial baud, so set it before either runs.
        /// </summary>
        public bool serialShowBaudRateSelection = false;

        public void SetExpectModelName(string expectModelName)
        {
            _expectModelName = expectModelName;
        }

        /// <summary>
        /// Hides all three panels, then stacks each requested one from y = 50 with a 10 pixel gap
        /// and sizes the form to fit. A radio button is forced on only when its panel is the single
        /// one shown. Example, eth and serial without baud selection: the Ethernet panel sits at 50
        /// and is 100 high, so posY becomes 160; the serial panel sits at 160 and is 40 high, so
        /// posY becomes 210; the form height is 250 and both buttons sit at y = 210.
        /// </summary>
        public void enableConnectionType(bool eth, bool serial, bool usb, bool tcp = false)
        {
            int posY = 50;
            this.pnl_ethernet.Visible = false;
            this.pnl_serial.Visible = false;
            this.pnl_usb.Visible = false;
            this.rbnEthernetTcp.Visible = tcp;
            
            if (eth)
            {
                if (serial == false && usb == false)
                {
                    this.rbnEthernetUdp.Checked = true;
                }
                this.pnl_ethernet.Visible = true;
                this.pnl_ethernet.Location = new Point(3, posY);
                posY += (pnl_ethernet.Height + 10);
            }
            if (serial)
            {
                if (eth == false && usb == false)
                {
                    this.rbnSerial.Checked = true;
                }
                this.pnl_serial.Visible = true;
                this.pnl_serial.Location = new Point(3, posY);
                // 74 shows the baud row; 40 cuts the panel off below the port row, hiding the baud
                // box.
                if (serialShowBaudRateSelection) this.pnl_serial.Height = 74;
                else this.pnl_serial.Height = 40;
                posY += (pnl_serial.Height + 10);
            }
            if (usb)
            {
                if (eth == false && serial == false)
                {
                    this.rbnUSB.Checked = true;
                }
                this.pnl_usb.Visible = true;
                this.pnl_usb.Location = new Point(3, posY);
                posY += (pnl_usb.Height + 10);
            }

            // The 40 leaves room below posY for the Connect and Cancel buttons placed on the next
            // two lines.
            this.Height = posY + 40;
            this.btn_connect.Location = new Point(143, posY);
            this.btn_cancel.Location = new Point(226, posY);
        }

        /// <summary>
        /// Same value as the public protocol field; either can be used.
        /// </summary>
        public KComm.Protocols.ProtocolName ProtocolName
        {
            get { return protocol; }
            set { protocol = value; }
        }

        public bool SerialShowBaudRateSelection
        {
            get { return serialShowBaudRateSelection; }
            set { serialShowBaudRateSelection = value; }
        }

        /// <summary>
        /// Replaces the baud choices. cmbxSerialBaudRate_Leave still accepts only its fixed set of
        /// ten rates, so a listed value outside that set is rejected when focus leaves the box.
        /// </summary>
        public void setBaudRatesList(string[] list)
        {
            this.cmbxSerialBaudRate.Items.Clear();
            this.cmbxSerialBaudRate.Items.AddRange(list);
        }

        /// <summary>
        /// Empty means none. A nonempty value overrides the saved port when the dialog loads and
        /// stops the Default button from resetting the port.
        /// </summary>
        public string defaultPort = "";
        public string DefaultPort
        {
            get { return defaultPort; }
            // Writes the port box right away as well as storing the value, so the box follows the
            // setter even after loading.
            set 
            { 
                defaultPort = value;
                this.tb_udpPort.EditText = defaultPort;
            }
        }

        /// <summary>
        /// When false, DoConnect skips connect.ping() and goes straight to the security check.
        /// </summary>
        bool doHandShake = true;
        public bool DoHandShake
        {
            get { return doHandShake; }
            set { doHandShake = value; }
        }

        /// <summary>
        /// The connection built by the last DoConnect. The next DoConnect disconnects it before
        /// replacing it, and the host reads it after the dialog returns OK.
        /// </summary>
        public KComm.Connections.Connection connect;
        /// <summary>
        /// Fills both port lists and then restores the last saved address, ports, baud, USB port
        /// and selected link from application settings. Defaults applied first, such as UDP being
        /// checked, are overwritten by the restored values.
        /// </summary>
        public ConnectionDlg()
        {
            InitializeComponent();

            this.rbnEthernetUdp.Checked = true;

            this.cmbUSBPorts.Items.Clear();
            List<string> USBPorts = new List<string>();
            // This runs inside the constructor, before a caller can set TelvilorDevicesOnly, so
            // the constructor always uses the initial value, true.
            if (TelvilorDevicesOnly)
                USBPorts = KComm.Devices.SerialDevice.GetTelvilorSerialDevices();
            else
                USBPorts = KComm.Devices.SerialDevice.GetGeneralSerialDevices();

            foreach (string port in USBPorts)
                this.cmbUSBPorts.Items.Add(port);

            if (this.cmbUSBPorts.Items.Count == 0)
                this.cmbUSBPorts.Items.Add(_NOUSB);

            // Selects the first entry, which is the placeholder when the list was empty, before
            // the saved USB port below is tried.
            this.cmbUSBPorts.Text = this.cmbUSBPorts.Items[0].ToString();

            this.cmbxSerialPort.Items.Clear();
            foreach (string port in SerialPort.GetPortNames())
                this.cmbxSerialPort.Items.Add(port);

            this.tb_udpAddress.EditText = KCommDialogs.Properties.Settings.Default.udpAddress; 
            this.tb_udpPort.EditText = KCommDialogs.Properties.Settings.Default.udpPort;
            this.cmbxSerialPort.Text = KCommDialogs.Properties.Settings.Default.serialPort;
            this.cmbxSerialBaudRate.Text = KCommDialogs.Properties.Settings.Default.serialBaud;
            this.cmbUSBPorts.Text = KCommDialogs.Properties.Settings.Default.usbPort;
            {
                // Each radio is set to whether the saved text matches its tag, so a saved value
                // matching none of UDP, TCP, USB or RS232 leaves all four unchecked.
                var v = KCommDialogs.Properties.Settings.Default.connectionSelected;
                this.rbnEthernetUdp.Checked = v.Equals("UDP");
                this.rbnEthernetTcp.Checked = v.Equals("TCP");
                this.rbnUSB.Checked = v.Equals("USB");
                this.rbnSerial.Checked = v.Equals("RS232");
                if (this.rbnEthernetUdp.Checked)
                {
                    // UDP and TCP share one port box, so the saved port for the restored link type
                    // is loaded last.
                    this.tb_udpPort.EditText = KCommDialogs.Properties.Settings.Default.udpPort;
                }
                else if (this.rbnEthernetTcp.Checked)
                {
                    this.tb_udpPort.EditText = KCommDialogs.Properties.Settings.Default.tcpPort;
                }
     
            }
           
        }

        /// <summary>
        /// Hooked to the connection's ConnectionError event by DoConnect. The connection is
        /// disconnected before the modal error box is shown.
        /// </summary>
        private void connect_ConnectionError()
        {
            if (ShowErrors)
            {
                ErrorDialog err = new ErrorDialog("Connection time out", true);
                connect.Disconnect();
                err.ShowDialog();
            }
            
        }

        /// <summary>
        /// Delegate with the handler's own signature, so the call can be queued onto the UI thread.
        /// </summary>
        private delegate void protocol_dataReceivedDelegate(string[] data, string type, int kid);
        /// <summary>
        /// Handles data from Protocol2000 and PLumensNative. Calls from another thread are
        /// re-posted with BeginInvoke and return at once, so the rest runs on the UI thread. data
        /// must hold at least one element. A HANDSHAKE message closes the dialog.
        /// </summary>
        private void protocol_dataReceived(string[] data, string type, int kid)        
        {
            // Change thread
            if (this.InvokeRequired)
            {
                protocol_dataReceivedDelegate copy = new protocol_dataReceivedDelegate(protocol_dataReceived);
                this.BeginInvoke(copy, new object[] { data, type, kid });
                return;
            }

            System.Console.WriteLine("DATA "+data[0]);
            if (type == "HANDSHAKE")
            {
                Close();
            }
        }

        private void btn_connect_Click(object sender, EventArgs e)
        {
            DoConnect();
        }

        /// <summary>
        /// Builds and opens a connection from the selected radio button and the protocol field. Its
        /// outcome is the DialogResult: OK closes a modal dialog on success; Cancel closes it after
        /// a refused login; None or an unchanged result keeps it open, as after a failed ping, a
        /// caught exception or a wrong model. Settings are saved before any checks, so even a
        /// refused attempt stores the choices.
        /// </summary>
        private void DoConnect()
        {
            if (connect != null)
            {
                connect.Disconnect();
            }

            saveProperties();

            KComm.Parameters.ConnectionParams connectionParams;
            // Serial and USB share ConnectionParamSerial and ConnectionSerial; they differ only in
            // the source box, the baud and connection_type.
            if (this.rbnSerial.Checked || this.rbnUSB.Checked)
            {
                KComm.Parameters.ConnectionParamSerial serialParams = new KComm.Parameters.ConnectionParamSerial();
                if (this.rbnUSB.Checked)
                {
                    if (cmbUSBPorts.Text == _NOUSB)
                    {
                        ErrorDialog err = new ErrorDialog("No USB devices were found.", true);
                        err.ShowDialog();
                        return;
                    }
                    else
                    {
                        // USB sets no baud here; only the Lumens ping below writes a baud for USB.
                        serialParams.Port = cmbUSBPorts.Text;
                        serialParams.connection_type = KComm.Parameters.CONNECTION_TYPE.USB;
                    }
                }
                else
                {
                    serialParams.Port = cmbxSerialPort.Text;
                    // An empty baud box, as after setBaudRatesList, gives the default 115200.
                    try
                    {
                        serialParams.baud = int.Parse(cmbxSerialBaudRate.Text);
                    }
                    catch
                    {
                        serialParams.baud = 115200;
                    }
                    serialParams.connection_type = KComm.Parameters.CONNECTION_TYPE.Serial;
                }

                connectionParams = serialParams;

                KComm.Connections.ConnectionSerial serialConnect = new KComm.Connections.ConnectionSerial();
                // The serial path hooks the error handler for every protocol, including RFC,
                // unlike the UDP and TCP paths below.
                serialConnect.ConnectionError += connect_ConnectionError;
                connect = serialConnect;
                // Called with the chosen port before any params are attached and before Connect.
                serialConnect.swithToP3k(serialParams.Port);
            }
            else
            {
                IsUDP = !rbnEthernetTcp.Checked;
                if (IsUDP)
                {
                    KComm.Parameters.ConnectionParamsUDP udpParams = new KComm.Parameters.ConnectionParamsUDP();

                    // IPAddress.Parse is outside any try in this method, so an address it cannot
                    // parse throws out of DoConnect.
                    string ipaddr = this.tb_udpAddress.getIpValue();
                    udpParams.ipAddress = IPAddress.Parse(ipaddr);
                    try
                    {
                        udpParams.port = int.Parse(tb_udpPort.EditText);
                    }
                    catch
                    {
                        // A non-numeric UDP port falls back to 50000 and is written back into the
                        // box, so saved settings get it on the next connect.
                        tb_udpPort.EditText = "50000";
                        udpParams.port = 50000;
                    }
                    udpParams.connection_type = KComm.Parameters.CONNECTION_TYPE.UDP;

                    connectionParams = udpParams;

                    KComm.Connections.ConnectionUDP udpConnect = new KComm.Connections.ConnectionUDP();

                    // With ProtocolRFC no error handler is hooked, so connection errors raise no
                    // dialog or disconnect from here.
                    if (protocol != KComm.Protocols.ProtocolName.ProtocolRFC) udpConnect.ConnectionError += connect_ConnectionError;

                    connect = udpConnect;
                }
                else
                {

                    KComm.Parameters.ConnectionParamsTCP tcpParams = new KComm.Parameters.ConnectionParamsTCP();

                    string ipaddr = this.tb_udpAddress.getIpValue();
                    tcpParams.ipAddress = IPAddress.Parse(ipaddr);
                    try
                    {
                        tcpParams.port = int.Parse(tb_udpPort.EditText);
                    }
                    catch
                    {
                        // The TCP fallback is 5000 and, unlike UDP, the box keeps the invalid
                        // text.
                        tcpParams.port = 5000;
                    }
                    tcpParams.connection_type = KComm.Parameters.CONNECTION_TYPE.TCP;

                    connectionParams = tcpParams;

                    KComm.Connections.ConnectionTCP tcpConnect = new KComm.Connections.ConnectionTCP();

                    if (protocol != KComm.Protocols.ProtocolName.ProtocolRFC) tcpConnect.ConnectionError += connect_ConnectionError;

                    connect = tcpConnect;
                }
            }

            // Attaches the protocol object for the chosen ProtocolName. Only Protocol2000 and the
            // two PLumensNative cases hook protocol_dataReceived, so only they can close the
            // dialog on a HANDSHAKE message. Any other value leaves connect.protocol unset here.
            switch (protocol)
            {
                case KComm.Protocols.ProtocolName.Protocol3001:
                    KComm.Protocols.Protocol3001 p3001 = new KComm.Protocols.Protocol3001();
                    connect.protocol = p3001;
                    break;
                case KComm.Protocols.ProtocolName.Protocol3000:
                    KComm.Protocols.Protocol3000 p3000 = new KComm.Protocols.Protocol3000(false);
                    connect.protocol = p3000;
                    break;
                case KComm.Protocols.ProtocolName.ProtocolLumens:
                    KComm.Protocols.ProtocolLuments pLumens = new KComm.Protocols.ProtocolLuments(KComm.Protocols.ProtocolName.ProtocolLumens);
                    connect.protocol = pLumens;
                    break;
                case KComm.Protocols.ProtocolName.ProtocolMV5:
                    KComm.Protocols.ProtocolMV5 pMV5 = new KComm.Protocols.ProtocolMV5(KComm.Protocols.ProtocolName.ProtocolMV5);
                    connect.protocol = pMV5;
                    break;
                case KComm.Protocols.ProtocolName.ProtocolLumensAiO:
                    KComm.Protocols.ProtocolLuments pLumensAio = new KComm.Protocols.ProtocolLuments(KComm.Protocols.ProtocolName.ProtocolLumensAiO);
                    connect.protocol = pLumensAio; 
                    break;
                case KComm.Protocols.ProtocolName.Protocol2000:
                    KComm.Protocols.Protocol2000 p2000 = new KComm.Protocols.Protocol2000();
                    p2000.dataReceived += protocol_dataReceived;
                    connect.protocol = p2000;
                    break;
                case KComm.Protocols.ProtocolName.ProtocolRFC:
                    KComm.Protocols.ProtocolRFC pRFC = new KComm.Protocols.ProtocolRFC();
                    connect.protocol = pRFC;
                    // Only a UDP connection gets the fixed local port; RFC over TCP or serial
                    // keeps the default.
                    if (connect is KComm.Connections.ConnectionUDP) ((KComm.Connections.ConnectionUDP)connect).LocalPort = 11000;
                    break;
                case KComm.Protocols.ProtocolName.ProtocolDC9600:
                    {
                        KComm.Protocols.PLumensNative pLumensNative = new KComm.Protocols.PLumensNative(KComm.Protocols.ProtocolName.ProtocolDC9600);
                        pLumensNative.dataReceived += protocol_dataReceived;
                        connect.protocol = pLumensNative;
                        if (this.rbnSerial.Checked)
                        {
                            ((KComm.Connections.ConnectionSerial)connect).DataEndByte = 0x3E;
                            // DC9600 forces 9600 over serial unless the user may choose the
                            // baud; DC115200 below always forces 115200. These values are set on
                            // the params before addConnectionParams, so they take effect on this
                            // connection.
                            if (!serialShowBaudRateSelection) ((KComm.Parameters.ConnectionParamSerial)connectionParams).baud = 9600;
                        }
                        break;
                    }

                // Same as the DC9600 case, except that the serial baud is always forced, whatever
                // serialShowBaudRateSelection says.
                case KComm.Protocols.ProtocolName.ProtocolDC115200:
                    {
                        KComm.Protocols.PLumensNative pLumensNative = new KComm.Protocols.PLumensNative(KComm.Protocols.ProtocolName.ProtocolDC115200);
                        pLumensNative.dataReceived += protocol_dataReceived;
                        connect.protocol = pLumensNative;
                        if (this.rbnSerial.Checked)
                        {
                            ((KComm.Connections.ConnectionSerial)connect).DataEndByte = 0x3E;
                            ((KComm.Parameters.ConnectionParamSerial)connectionParams).baud = 115200;
                        }
                        break;
                    }
                default:
                    break;

            }

            // Set on whichever parameter object was built above, just before it is attached to the
            // connection.
            connectionParams.hasReceiveThread = true;
            connect.addConnectionParams(connectionParams);

            try
            {
                // Handle this projector's unicity (Lumens style)
                if (protocol == KComm.Protocols.ProtocolName.ProtocolLumens || protocol == KComm.Protocols.ProtocolName.ProtocolLumensAiO)
                {
                    // A separate short-lived connection that sends a single command and is
                    // disconnected before the main connect.
                    KComm.Connections.Connection pingConnect;
                    // Refers to the same object as connectionParams, so the baud writes below
                    // change that object. On serial it ends at 115200, and on USB it is left at
                    // 115200.
                    KComm.Parameters.ConnectionParams pingParams = connectionParams;
                    if (this.rbnSerial.Checked)
                    {
                        pingConnect = new KComm.Connections.ConnectionSerial();
                        ((KComm.Parameters.ConnectionParamSerial)pingParams).baud = 9600;
                    }
                    else if (this.rbnUSB.Checked)
                    {
                        pingConnect = new KComm.Connections.ConnectionSerial();
                        ((KComm.Parameters.ConnectionParamSerial)pingParams).baud = 115200;
                    }
                    else
                    {
                        pingConnect = new KComm.Connections.ConnectionUDP();
                    }

                    pingConnect.addConnectionParams(pingParams);
                    // For serial, _isConnected is then forced true on this ping connection, as on
                    // the main serial connection below, before sending.
                    pingConnect.Connect();
                    if (this.rbnSerial.Checked)
                    {
                        ((KComm.Connections.ConnectionSerial)pingConnect)._isConnected = true;
                    }
                    // Waits half a second after connecting before the command is sent.
                    System.Threading.Thread.Sleep(500);

                    pingConnect.Send("Y 0 750 0\r");
                    pingConnect.Disconnect();
                    if (this.rbnSerial.Checked)
                    {
                        ((KComm.Parameters.ConnectionParamSerial)pingParams).baud = 115200;
                    }
                }

                // Connect: For ProtocolRFC it only works through UDP
                if (protocol == KComm.Protocols.ProtocolName.ProtocolRFC)
                {
                    // RFC returns right after connecting with OK, skipping the ping, the security
                    // login and the model check below.
                    connect.Connect();
                    this.DialogResult = DialogResult.OK;
                    return;
                }

                connect.Connect();

                if (connect is KComm.Connections.ConnectionSerial)
                {
                    ((KComm.Connections.ConnectionSerial)connect)._isConnected = true;
                }

                // Lets pending UI messages run before the blocking ping.
                Application.DoEvents();

                this.Cursor = Cursors.WaitCursor;
                // With the handshake on, a false ping only restores the cursor and leaves
                // DialogResult unchanged, so a modal dialog stays open for another try.
                if ((!doHandShake) || (doHandShake && connect.ping()))
                {
                    this.Cursor = Cursors.Default;
                    securityActivated = connect.isSecure();
                    if (securityActivated)
                    {
                        LogInDialog login = new LogInDialog(connect);
                        login.onlyAdmin = onlyAdminIfSecure;
                        login.ShowDialog();
                        login.BringToFront();
                        // Cancelling the login disconnects and sets Cancel, which closes the
                        // dialog with that result after the error box.
                        if (login.DialogResult == DialogResult.Cancel)
                        {
                            ErrorDialog err = new ErrorDialog("Security is activated on this device.", true);
                            this.WindowState = FormWindowState.Normal;
                            this.BringToFront();
                            this.Focus();
                            err.ShowDialog();
                            connect.Disconnect();

                            this.DialogResult = DialogResult.Cancel;
                        }
                        else
                        {
                            this.DialogResult = DialogResult.OK;
                        }
                    }
                    else
                    {
                        this.DialogResult = DialogResult.OK;
                    }
                }
                else
                {
                    this.Cursor = Cursors.Default;
                }
            }
            catch ( Exception ex )
            {
                // Any exception from the ping, connect or login steps is shown here and
                // DialogResult is left as it was.
                MessageDialog.ShowDialog(ex.Message, false);
            }

            //Check the given model
            if (_expectModelName != string.Empty)
            {
                // Runs after the try block, also when connecting threw. An empty reply passes the
                // check; a nonempty reply must contain the expected name as a substring.
                string result = connect.SendCommandWaitResponse("MODEL_NAME", true);
                if (result != string.Empty)
                {
                    if (!result.Contains(_expectModelName))
                    {
                        ErrorDialog err = new ErrorDialog("This program can't control the " + result.Trim() + " device", true);
                        connect.Disconnect();
                        err.ShowDialog();
                        // None keeps the modal dialog open even if an earlier step had set OK.
                        this.DialogResult = DialogResult.None;
                    }
                }
            }            
        }

        /// <summary>
        /// Closes without touching DialogResult, so a modal caller gets Cancel unless a result was
        /// already set.
        /// </summary>
        private void btn_cancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Rebuilds the USB list the same way the constructor does, but honors the current
        /// TelvilorDevicesOnly value, and selects the first entry or the placeholder.
        /// </summary>
        private void btnRefreshPorts_Click(object sender, EventArgs e)
        {
            cmbUSBPorts.Items.Clear();
            List<string> USBPorts = new List<string>();
            if (TelvilorDevicesOnly)
                USBPorts = KComm.Devices.SerialDevice.GetTelvilorSerialDevices();
            else
                USBPorts = KComm.Devices.SerialDevice.GetGeneralSerialDevices();

            foreach (string port in USBPorts)
                this.cmbUSBPorts.Items.Add(port);

            if (this.cmbUSBPorts.Items.Count == 0)
                this.cmbUSBPorts.Items.Add(_NOUSB);

            this.cmbUSBPorts.Text = this.cmbUSBPorts.Items[0].ToString();
        }

        /// <summary>
        /// Loads the factory address from settings. The port box is reset only when no DefaultPort
        /// was given: 50000 for UDP, 5000 for TCP.
        /// </summary>
        private void btnFactoryDefaultAddress_Click(object sender, EventArgs e)
        {
            tb_udpAddress.EditText = KCommDialogs.Properties.Settings.Default.factoryAddress;
            if (string.IsNullOrEmpty(defaultPort))
            {
                if (rbnEthernetUdp.Checked)
                    tb_udpPort.EditText = "50000";
                else if(rbnEthernetTcp.Checked)
                    tb_udpPort.EditText = "5000";
                else
                    tb_udpPort.EditText = defaultPort;
            }
        }

        /// <summary>
        /// Shared Click handler for all four radio buttons. They sit in different panels, so the
        /// platform does not uncheck the others across panels; clearing all four and checking the
        /// sender keeps exactly one on. Choosing UDP or TCP then loads that link's saved port into
        /// the shared port box; serial and USB leave it as it is.
        /// </summary>
        private void selectionChange_Click(object sender, EventArgs e)
        {
            rbnEthernetUdp.Checked = false;
            rbnSerial.Checked = false;
            rbnUSB.Checked = false;
            rbnEthernetTcp.Checked = false;
            ((RadioButton)sender).Checked = true;
            if (rbnEthernetUdp.Checked)
            {
                this.tb_udpPort.EditText = KCommDialogs.Properties.Settings.Default.udpPort;
            }
            else if (rbnEthernetTcp.Checked)
            {
                this.tb_udpPort.EditText = KCommDialogs.Properties.Settings.Default.tcpPort;
            }
        }

        /// <summary>
        /// Persists the dialog's current choices to application settings and saves them. Only the
        /// port of the selected Ethernet link is stored, so the other link's saved port keeps its
        /// last value.
        /// </summary>
        private void saveProperties()
        {
            KCommDialogs.Properties.Settings.Default.udpAddress = tb_udpAddress.getText();          //saves udp address in settings
            KCommDialogs.Properties.Settings.Default.serialPort = cmbxSerialPort.Text;               //saves serial port in settings
            KCommDialogs.Properties.Settings.Default.usbPort = cmbUSBPorts.Text;                     //saves USB port in settings
            KCommDialogs.Properties.Settings.Default.serialBaud = cmbxSerialBaudRate.Text;           //saves serialBaud in settings
            KCommDialogs.Properties.Settings.Default.isTcp = this.rbnEthernetTcp.Checked;            //saves tcp flag in settings
            if (rbnEthernetUdp.Checked)
            {
                KCommDialogs.Properties.Settings.Default.connectionSelected = "UDP";                  //saves udp selection option
                // UDP and TCP ports are stored separately, since both share the one port box.
                KCommDialogs.Properties.Settings.Default.udpPort = tb_udpPort.EditText;
            }
            else if (rbnEthernetTcp.Checked)
            {
                KCommDialogs.Properties.Settings.Default.connectionSelected = "TCP";                  //saves tcp selection option
                KCommDialogs.Properties.Settings.Default.tcpPort = tb_udpPort.EditText;
            }
            else if (rbnUSB.Checked)
                KCommDialogs.Properties.Settings.Default.connectionSelected = "USB";                 //saves USB selection option
            else
                KCommDialogs.Properties.Settings.Default.connectionSelected = "RS232";               //saves serial selection option
            KCommDialogs.Properties.Settings.Default.Save();
        }

        /// <summary>
        /// Writes only the in-memory setting, without saving and without touching the address box;
        /// the constructor reads it, so only a dialog created afterward shows it, and
        /// saveProperties overwrites it from the box.
        /// </summary>
        public void setDefaultIP(string ip)
        {
            KCommDialogs.Properties.Settings.Default.udpAddress = ip;
        }

        private void ConnectionDlg_FormClosed(object sender, FormClosedEventArgs e)
        {
        }

        /// <summary>
        /// Reapplies a nonempty DefaultPort after the constructor restored a port from settings, so
        /// the caller's default wins.
        /// </summary>
        private void ConnectionDlg_Load(object sender, EventArgs e)
        {
            if (!string.IsNullOrEmpty(defaultPort))
            {
                tb_udpPort.EditText = defaultPort;
            }
        }

        /// <summary>
        /// Accepts 0 to 65535. Out-of-range text, such as 70000, is replaced by the box's OldString
        /// and focus is pulled back; text that fails to parse is also replaced, but focus is not
        /// pulled back.
        /// </summary>
        private void tb_udpPort_Leave(object sender, EventArgs e)
        {
            try
            {
                int port = int.Parse(this.tb_udpPort.EditText);
                if (port < 0 || port > 65535)
                {
                    this.tb_udpPort.EditText = this.tb_udpPort.OldString;
                    tb_udpPort.Focus();
                }
            }
            catch
            {
                this.tb_udpPort.EditText = this.tb_udpPort.OldString;
            }
        }

        /// <summary>
        /// Baud text captured on Enter, restored by the Leave handler when the new text is not an
        /// accepted rate.
        /// </summary>
        private string oldBaudrate = "";
        private void cmbxSerialBaudRate_Enter(object sender, EventArgs e)
        {
            oldBaudrate = this.cmbxSerialBaudRate.Text;
        }

        /// <summary>
        /// Accepts only ten fixed rates, from 600 to 115200; anything else, including an empty box,
        /// reverts to the value held on Enter and takes focus back.
        /// </summary>
        private void cmbxSerialBaudRate_Leave(object sender, EventArgs e)
        {
            string baud = this.cmbxSerialBaudRate.Text;
            if (baud != "600" && baud != "1200" && baud != "2400" && baud != "4800" && baud != "9600" && baud != "14400" && baud != "19200" && baud != "38400" && baud != "56000" && baud != "115200")
            {
                this.cmbxSerialBaudRate.Text = oldBaudrate;
                this.cmbxSerialBaudRate.Focus();
            }
        }

        /// <summary>
        /// Escape closes the dialog and Return runs DoConnect from any focused control. Returning
        /// true consumes the key, so the focused control never sees it.
        /// </summary>
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            if (keyData == (Keys.Escape))
            {
                this.Close();
                return true;
            }
            else if (keyData == (Keys.Return))
            {
                DoConnect();
                return true;
            }
            return base.ProcessCmdKey(ref msg, keyData);
        }
    }
}
