/*
 * Shows a device's details as grouped tables of property/value rows and lets the user write
 * changed values back through a Connection. The caller sets the connection, the group ids and the
 * edit flag before the dialog loads. Load starts a timer and a sand clock, and the first tick
 * fetches each group's details in order and builds the tables from them. Each non-DHCP row has an
 * edit box and a Set Value button that is enabled by typing and validates and sends the value when
 * clicked. A DHCP row instead has a check box that sends 0 or 1 at once and locks or unlocks the
 * edit boxes of its group.
 */
using System;
using System.Net;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using KComm.Protocols;
using System.Collections.Generic;
using System.Net.Sockets;
using KComm.Connections;

namespace KCommDialogs
{
    /// <summary>
    /// This dialog should be used in order to present a specific device details.
    /// The user should input to the dialog a list of group Ids to present, along with a connection and an editable flag.
    /// </summary>
    public class DeviceDetails : KMain.KDialog
    {
        #region Members

        //connection for the device
        Connection connect = null;

        /// <summary>
        /// Group ids in display order; index i here matches index i of generalDetails, and
        /// PresentDeatils uses the id at that index as the group title.
        /// </summary>
        private List<string> groupIds = new List<string>();

        //data for the presentation
        // 1.each group has its own List of DeviceDetails.
        // 2.groups will appear in the same order as in groupIds.
        List<List<DeviceDetail>> generalDetails = new List<List<DeviceDetail>>();
        /// <summary>
        /// Global permission to edit; a row is editable only when this and the detail's own
        /// Editable flag are both true.
        /// </summary>
        private bool enableEdit;

        #endregion

        #region Constructor

        /// <summary>
        /// Constructor of the class
        /// </summary>
        public DeviceDetails()
        {
            InitializeComponent();
        }
        /// <summary>
        /// Must be called before the dialog loads, because the flag is only read while the tables
        /// are built on the first timer tick.
        /// </summary>
        public void SetEditable(bool edit)
        {
            this.enableEdit = edit;
        }
        /// <summary>
        /// Without a connection the first tick returns early, so nothing is fetched or shown.
        /// </summary>
        public void SetConnection(Connection conn)
        {
            connect = conn;
        }

        /// <summary>
        /// Copies the ids instead of keeping the caller's list, so later changes to that list do
        /// not affect the dialog. A null list throws on the loop.
        /// </summary>
        public void SetGroupIdsToPresent(List<string> ids)
        {
            groupIds.Clear();
            foreach (string id in ids)
                groupIds.Add(id);
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Defers the slow retrieval to the timer so the dialog and its sand clock can appear
        /// before the device is queried.
        /// </summary>
        private void DeviceDetails_Load(object sender, EventArgs e)
        {
            timer1.Start();

            InitSandClock();
            BeginSandClock(100);
        }

        private void timer1_Tick(object sender, EventArgs e)
        {
            // Stopped first so the retrieval and layout run only once per load, even if they
            // outlast the timer interval.
            timer1.Stop();

            if (connect == null)
            {
                return; 
            }

            // With no groups requested, a single "Unit Info" group is shown by default.
            if (groupIds.Count == 0)
            {
                groupIds.Add("Unit Info");
            }

            foreach (string groupId in groupIds)
            {
                List<DeviceDetail> groupDetail = new List<DeviceDetail>();
                // The connection fills groupDetail through the ref parameter. Adding it right
                // after keeps generalDetails in the same order as groupIds.
                connect.retrieveDeviceDetailsByGroupID(ref groupDetail, groupId);
                generalDetails.Add(groupDetail);
            }
            PresentDeatils();

            EndSandClock();
        }

        /// <summary>
        /// Present the device details
        /// </summary>
        private void PresentDeatils()
        {
            // Set when a group's DHCP check box starts checked; it is reset for each group, so
            // DHCP only locks the edits of its own group.
            bool noTextChanged = false;
            // The outer table is hidden and emptied while it is rebuilt, then shown again at the
            // end of this method.
            tableDetails.Visible = false;
            tableDetails.AutoSize = false;
            tableDetails.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            tableDetails.Controls.Clear();
            tableDetails.RowCount = 0;
            tableDetails.ColumnCount = 1;
            tableDetails.RowStyles.Clear();
            tableDetails.ColumnStyles.Clear();
            tableDetails.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));

            // Inner single-column table that stacks one sub-table per group; it is placed in cell
            // (0,0) of tableDetails once all groups are built.
            TableLayoutPanel tableActualDetails = new TableLayoutPanel();
            tableActualDetails.AutoSize = false;
            tableActualDetails.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            tableActualDetails.RowCount = 0;
            tableActualDetails.RowStyles.Clear();
            tableActualDetails.RowStyles.Add(new RowStyle(SizeType.AutoSize));

            tableActualDetails.ColumnCount = 1;
            tableActualDetails.ColumnStyles.Clear();
            tableActualDetails.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            tableActualDetails.CellBorderStyle = TableLayoutPanelCellBorderStyle.None;
            tableActualDetails.BackColor = Color.White;
            
            
            for (int i = 0; i < generalDetails.Count; i ++)
            {
                noTextChanged = false;
                // Per-group table with three columns: property name, value control and Set Value
                // button.
                TableLayoutPanel tableOfGroup = new TableLayoutPanel();
                tableOfGroup.AutoSize = false;
                tableOfGroup.AutoSizeMode = AutoSizeMode.GrowAndShrink;
                tableOfGroup.RowCount = 0;
                tableOfGroup.ColumnCount = 3;
                tableOfGroup.RowStyles.Clear();
                tableOfGroup.ColumnStyles.Clear();
                tableOfGroup.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));

                //generate group title.
                tableOfGroup.RowCount++;
                tableOfGroup.RowStyles.Add(new RowStyle(SizeType.AutoSize));

                Label groupTitle = new Label();
                groupTitle.Text = groupIds[i];
                groupTitle.AutoSize = false;
                groupTitle.Height = 19;
                groupTitle.Width = 430;
                groupTitle.TextAlign = ContentAlignment.MiddleLeft;
                groupTitle.Anchor = AnchorStyles.Left;
                groupTitle.Font = new System.Drawing.Font(groupTitle.Font.FontFamily, 12, FontStyle.Bold);
                groupTitle.Margin = new Padding(3, 9, 3, 9);
                tableOfGroup.SetColumnSpan(groupTitle, 3);
                // RowCount is incremented before each add and used as the row index, so the title,
                // headers and details go into consecutive rows.
                tableOfGroup.Controls.Add(groupTitle, 0, tableOfGroup.RowCount); 

                

                //generate Headers
                tableOfGroup.RowCount++;

                Label property = new Label();
                property.AutoSize = true;
                property.Text = "Property";
                property.Height = 33;
                property.TextAlign = ContentAlignment.MiddleCenter;
                property.Anchor = AnchorStyles.Left;
                property.ForeColor = Color.DarkGray;
                property.Font = new System.Drawing.Font(property.Font.FontFamily, 10, FontStyle.Bold | FontStyle.Underline);
                tableOfGroup.Controls.Add(property, 0, tableOfGroup.RowCount);

                property = new Label();
                property.AutoSize = true;
                property.Text = "Value";
                property.Height = 33;
                property.TextAlign = ContentAlignment.MiddleCenter;
                property.Anchor = AnchorStyles.Left;
                property.ForeColor = Color.DarkGray;
                property.Font = new System.Drawing.Font(property.Font.FontFamily, 10, FontStyle.Bold | FontStyle.Underline);
                tableOfGroup.Controls.Add(property, 1, tableOfGroup.RowCount);

                tableOfGroup.RowCount++;


                foreach (DeviceDetail d in generalDetails[i])
                {
                    // Details with an empty value or a value containing "ERR" are skipped, so they
                    // get no row at all.
                    if ( !String.IsNullOrEmpty(d.Value) && !d.Value.Contains("ERR"))
                    {
                        tableOfGroup.RowCount++;
                        tableOfGroup.RowStyles.Add(new RowStyle(SizeType.AutoSize));
                        Label p = new Label();
                        p.Text = d.Name;
                        p.Width = 120;
                        p.Anchor = AnchorStyles.Left;
                        // Takes its font family from the last header label.
                        p.Font = new System.Drawing.Font(property.Font.FontFamily, 9, FontStyle.Bold);
                        tableOfGroup.Controls.Add(p, 0, tableOfGroup.RowCount);

                        if (d.Name == "DHCP")
                        {
                            CheckBox cb = new CheckBox();
                            cb.Width = 120;
                            cb.Tag = d;
                            // Any value other than "0" after trimming counts as on; for example
                            // "1" is checked and " 0 " is unchecked.
                            cb.Checked = d.Value.Trim() == "0" ? false : true;
                            noTextChanged = cb.Checked;
                            // Set after Checked and before the handler is attached, so filling in
                            // the initial state sends nothing to the device.
                            cb.Enabled = d.Editable && enableEdit;
                            cb.CheckStateChanged += new EventHandler(CB_CheckStateChanged);
                            tableOfGroup.Controls.Add(cb, 1, tableOfGroup.RowCount);
                        }
                        else
                        {
                            KMain.KControls.KEdit t = new KMain.KControls.KEdit();
                            t.Width = 120;
                            t.Tag = d;
                            t.Text = d.Value;
                            t.EditText = d.Value;
                            t.Enabled = d.Editable && enableEdit;
                            // DetailChanged enables the next control in tab order. It depends on
                            // the Set Value button being added right after this edit box in the
                            // same group table.
                            t.TextChanged += new KMain.KControls.KEdit.TextChangedHandler(this.DetailChanged);
                            tableOfGroup.Controls.Add(t, 1, tableOfGroup.RowCount);
                        }

                        // Non-DHCP rows get a Set Value button in column 2. It is visible only
                        // when the row is editable and stays disabled until the text changes.
                        if (!d.Name.Equals("DHCP"))
                        {
                            KMain.KControls.KButton b = new KMain.KControls.KButton();
                            b.Width = 90;
                            b.Tag = d;
                            b.Text = "Set Value";
                            b.Visible = d.Editable && enableEdit;
                            b.Anchor = AnchorStyles.None;
                            b.Enabled = false;
                            b.Click += new EventHandler(SetChangedDetail);
                           
                            tableOfGroup.Controls.Add(b, 2, tableOfGroup.RowCount);
                        }
                        
                    }
                }

                //if noTextChanged is true, then it means that the device supports DHCP and dhcp is active, thus all of the fields
                // in this group are disabled.
                if (noTextChanged)
                {
                    // Only edit boxes are disabled here; the buttons are still disabled from
                    // creation.
                    foreach (Control c in tableOfGroup.Controls)
                    {
                        if (c is KMain.KControls.KEdit)
                        {
                            KMain.KControls.KEdit t = (KMain.KControls.KEdit)c;
                            t.Enabled = false;
                        }
                    }

                }

                // AutoSize is switched on only after the rows are added, so the table is sized to
                // its final content.
                tableOfGroup.AutoSize = true;
                tableActualDetails.Controls.Add(tableOfGroup, 0, tableActualDetails.RowCount);
                tableActualDetails.RowCount++;
                tableActualDetails.AutoSize = true;
            }

            tableDetails.Controls.Add(tableActualDetails, 0, 0);

            // Overrides the vertical position given to tableDetails in InitializeComponent.
            tableDetails.Top = 45;

            tableDetails.Visible = true;

        }

        /// <summary>
        /// Sends the new state immediately as "1" or "0", then uses the parent group table to lock
        /// or unlock that group's other controls.
        /// </summary>
        private void CB_CheckStateChanged(object sender, EventArgs e)
        {
            CheckBox cb = (CheckBox)sender;
            DeviceDetail dd = (DeviceDetail)cb.Tag;
            sendToDevice(dd, cb.Checked == true ? 1.ToString() : 0.ToString());

            Control c = (Control)sender;
            TableLayoutPanel tlp = (TableLayoutPanel)c.Parent;

            // Checked locks every edit box and Set Value button in the group. Unchecked re-enables
            // edit boxes from the detail's own Editable flag only, and leaves the buttons for
            // DetailChanged to enable.
            if (cb.Checked)
            {
                foreach (Object o in tlp.Controls)
                {
                    if (o is KMain.KControls.KEdit)
                    {
                        KMain.KControls.KEdit gg = (KMain.KControls.KEdit)o;
                        gg.Enabled = false;
                    }
                    if (o is KMain.KControls.KButton)
                    {
                        KMain.KControls.KButton bb = (KMain.KControls.KButton)o;
                        bb.Enabled = false;
                    }
                }
            }
            else
            {
                foreach (Object o in tlp.Controls)
                {
                    if (o is KMain.KControls.KEdit)
                    {
                        KMain.KControls.KEdit notChanged = (KMain.KControls.KEdit)o;
                        notChanged.Enabled = ((DeviceDetail)notChanged.Tag).Editable;
                    }
                    
                }
            }

        }

        private string checkIPAddressValidity(string ip, string type)
        {
            try
            {
                byte tempValue;
                byte[] valueArr = new byte[4];
                string[] arr = ip.Split('.');

                if (arr.Length != 4)
                {
                    return null;
                }

                for (int i = 0; i < 4; i++)
                {
                    if (byte.TryParse(arr[i], out tempValue))
                        valueArr[i] = tempValue;
                    else
                        return null;
                }

                IPAddress newIP = new IPAddress(valueArr);

                switch (type)
                {
                    case "IP Address":
                        if (newIP != null && newIP.GetAddressBytes().First() <= 223 && newIP.ToString() != "127.0.0.1" && newIP.ToString() != "0.0.0.0")
                        {
                            return newIP.ToString();
                        }
                        return null;
                    case "Gateway":
                        if (newIP != null && newIP.GetAddressBytes().First() <= 223 && newIP.ToString() != "127.0.0.1" && newIP.ToString() != "0.0.0.0")
                        {
                            return newIP.ToString();
                        }
                        return null;
                    case "Mask":
                        if (newIP != null && newIP.ToString() != "127.0.0.1")
                        {
                            return newIP.ToString();
                        }
                        return null;
                    default:
                        // An unknown type throws and is caught below, so the caller just gets
                        // null; a null ip ends the same way.
                        throw new Exception();
                }
            }
            catch { }

            return null;
        }

        /// <summary>
        /// Returns true when the trimmed text parses with IPAddress.Parse and false on any
        /// exception.
        /// </summary>
        private bool checkIPSyntaxValidity(String ip)
        {
            try
            {
                IPAddress newIP = IPAddress.Parse(ip.Trim());
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Triggered by clicking in the SetChange button.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void SetChangedDetail(Object sender, EventArgs e)
        {
            Control c = (Control)sender;
            TableLayoutPanel tlp = (TableLayoutPanel)c.Parent;

            // Looks up the edit box in the same row by taking the control that comes before the
            // button in tab order.
            KMain.KControls.KEdit text = (KMain.KControls.KEdit)tlp.GetNextControl(c, false);

            DeviceDetail d = (DeviceDetail)text.Tag;
            string newIP;
            string newGateway;
            string newMask;
            decimal newPort;

            // Chooses validation by detail name. The value sent is the raw edit text, not the
            // normalized string from checkIPAddressValidity.
            switch (d.Name)
            {
                case "Unit Name":
                    sendToDevice(d, text.EditText);
                    break;
                case "IP Address":
                    newIP = checkIPAddressValidity(text.EditText, "IP Address");
                    // For the IP address, the confirmation is asked before the validity check, so
                    // an invalid address shows the error only after the user confirms.
                    if (KMain.MessageDialog.ShowDialog(this, "Warning!", "This will set the new value to the device, are you sure?", KMain.KMessageButtons.OkCancel, true) != DialogResult.OK)
                    {
                        break;
                    }

                    if (String.IsNullOrEmpty(newIP))
                    {
                        KMain.ErrorDialog.ShowDialog(this, "Illegal IP Address.", true);
                        break;
                    }

                    sendToDevice(d, text.EditText);
                    break;
                case "Gateway":
                    newGateway = checkIPAddressValidity(text.EditText, "Gateway");
                    if (String.IsNullOrEmpty(newGateway))
                    {
                        KMain.ErrorDialog.ShowDialog(this, "Illegal Gateway Address.", true);
                        break;
                    }
                    sendToDevice(d, text.EditText);
                    break;
                case "Mask":
                    newMask = checkIPAddressValidity(text.EditText, "Mask");
                    if (String.IsNullOrEmpty(newMask))
                    {
                        KMain.ErrorDialog.ShowDialog(this, "Illegal Mask Address.", true);
                        break;
                    }
                    sendToDevice(d, text.EditText);
                    break;
                case "UDP Port":
                    // The port must parse as a number from 0 to 65535 inclusive; for example
                    // "8080" is sent and "70000" shows the error.
                    if (decimal.TryParse(text.EditText, out newPort) && newPort >= 0 && newPort <= 65535)
                    {
                        sendToDevice(d, text.EditText);
                        break;
                    }

                    KMain.ErrorDialog.ShowDialog(this, "Illegal UDP Port", true);
                    break;
                case "DHCP":
                    decimal dhcpNum;
                    if(decimal.TryParse(text.EditText, out dhcpNum))
                    {
                        // Only 0 or 1 is accepted; for example "2" falls through to the error.
                        if(dhcpNum == 0 || dhcpNum == 1)
                        {
                            sendToDevice(d, text.EditText);
                            break;
                        }
                        
                    }

                    KMain.ErrorDialog.ShowDialog(this, "DHCP must be 0 or 1", true);
                    break;
                default:
                    // Any detail name without a case here is not sent to the device.
                    KMain.ErrorDialog.ShowDialog(this, "This value cannot be set.", true);
                    break;
            }
        }

        /// <summary>
        /// Writes the new value into the detail object first, because setDeviceDetail receives the
        /// whole detail. Any result containing "ERR" is treated as a failure.
        /// </summary>
        private void sendToDevice(DeviceDetail detail, string newValue)
        {
            detail.Value = newValue;

            string result = connect.setDeviceDetail(detail);

            if (!result.Contains("ERR"))
            {
                KMain.MessageDialog.ShowDialog(this, "Change set successfully.", false);
                // Changing a Connectivity detail can change how the device is reached, so the user
                // is told to reconnect.
                if (detail.GroupId.Equals("Connectivity"))
                {
                    KMain.MessageDialog.ShowDialog(this, "Please reconnect to device with new settings.", false);
                }

            }
            else
            {
                KMain.MessageDialog.ShowDialog(this, "Failed to set the change.", false);
            }
        }

        /// <summary>
        /// Triggered when a detail edit is changed.
        /// </summary>
        /// <param name="sender"></param>
        private void DetailChanged(Object sender)
        {
            // Enables the control that comes after the edit box in tab order, which is that row's
            // Set Value button.
            Control c = (Control)sender;
            TableLayoutPanel tlp = (TableLayoutPanel)c.Parent;
            Control nextC = (Control)tlp.GetNextControl(c, true);
            nextC.Enabled = true;
        }
        /// <summary>
        /// Both Enter and Escape close the dialog; all other keys get the base handling.
        /// </summary>
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            if (keyData == Keys.Return)
            {
                this.closeButton_Click(null, null);
                return true;
            }
            if (keyData == Keys.Escape)
            {
                this.closeButton_Click(null, null);
                return true;
            }

            return base.ProcessCmdKey(ref msg, keyData);
        }

        private void closeButton_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        #endregion

        #region Windows Forms

        /// <summary>
        /// Disposes the designer container, which owns timer1.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the scrolling details table, capped at 600x300, the Close button, the timer and
        /// the Load hook. tableDetails is emptied and rebuilt later by PresentDeatils.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.tableDetails = new System.Windows.Forms.TableLayoutPanel();
            this.closeButton = new KMain.KControls.KButton();
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.SuspendLayout();
            // 
            // tableDetails
            // 
            this.tableDetails.AutoScroll = true;
            this.tableDetails.AutoScrollMargin = new System.Drawing.Size(15, 15);
            this.tableDetails.BackColor = System.Drawing.Color.White;
            this.tableDetails.ColumnCount = 1;
            this.tableDetails.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableDetails.Location = new System.Drawing.Point(22, 58);
            this.tableDetails.Margin = new System.Windows.Forms.Padding(13);
            this.tableDetails.MaximumSize = new System.Drawing.Size(600, 300);
            this.tableDetails.Name = "tableDetails";
            this.tableDetails.Padding = new System.Windows.Forms.Padding(0, 0, 15, 0);
            this.tableDetails.RowCount = 1;
            this.tableDetails.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableDetails.Size = new System.Drawing.Size(570, 300);
            this.tableDetails.TabIndex = 0;
            // 
            // closeButton
            // 
            this.closeButton.ActualColor = System.Drawing.Color.FromArgb(((int)(((byte)(148)))), ((int)(((byte)(149)))), ((int)(((byte)(153)))));
            this.closeButton.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.closeButton.BackColor = System.Drawing.Color.White;
            this.closeButton.ButtonBorderColor = System.Drawing.Color.White;
            this.closeButton.ButtonEnabled = true;
            this.closeButton.ButtonText = "Close";
            this.closeButton.DisabledImage = null;
            this.closeButton.DrawImage = false;
            this.closeButton.FontSize = 9F;
            this.closeButton.Image = null;
            this.closeButton.ImagePosition = new System.Drawing.Point(0, 0);
            this.closeButton.Location = new System.Drawing.Point(520, 394);
            this.closeButton.Name = "closeButton";
            this.closeButton.OverImage = null;
            this.closeButton.Seleceted = false;
            this.closeButton.SelecetedImage = null;
            this.closeButton.SelectOnClick = false;
            this.closeButton.Size = new System.Drawing.Size(75, 23);
            this.closeButton.TabIndex = 2;
            this.closeButton.Click += new System.EventHandler(this.closeButton_Click);
            // 
            // timer1
            // 
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // DeviceDetails
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(616, 429);
            this.Controls.Add(this.closeButton);
            this.Controls.Add(this.tableDetails);
            this.Name = "DeviceDetails";
            this.Text = "Device Details";
            this.Load += new System.EventHandler(this.DeviceDetails_Load);
            this.Controls.SetChildIndex(this.tableDetails, 0);
            this.Controls.SetChildIndex(this.closeButton, 0);
            this.ResumeLayout(false);

        }


        #endregion        

        #region Private Members

        /// <summary>
        /// Container for designer components; created in InitializeComponent and released in
        /// Dispose.
        /// </summary>
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Outer scrolling table that PresentDeatils clears and fills on each build.
        /// </summary>
        private TableLayoutPanel tableDetails;
        private KMain.KControls.KButton closeButton;
        /// <summary>
        /// One-shot timer that runs the retrieval after Load; it is stopped on its first tick.
        /// </summary>
        private System.Windows.Forms.Timer timer1;

        #endregion
    }
}
