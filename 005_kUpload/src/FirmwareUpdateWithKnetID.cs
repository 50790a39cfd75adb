/*
 * Lets the user choose one device from a list and run a firmware update on it through an embedded
 * update control. The constructor takes device display strings and a parallel list of KnetIDs,
 * gives the connection to the update control and fills the combo. The control starts disabled and
 * is enabled only after a selection sets its model name and KnetID.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using KComm.Connections;
using KMain;

namespace kUpload
{
    public class FirmwareUpdateWithKnetID : KForm
    {
        private System.ComponentModel.IContainer components;
        private KUpdateControlBase kUpdateControlBase1;
        private KMain.KControls.KButton kButton1;
        private System.Windows.Forms.Label label1;
        private KMain.KControls.KCombo kComboDevices;
        /// <summary>
        /// Indexed in step with the combo items; the constructor replaces this default list.
        /// </summary>
        private List<int> _knetids = new List<int>();

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }


        #region Windows Form Designer generated code

        ///<summary>
        ///Required method for Designer support - do not modify
        ///the contents of this method with the code editor.
        ///</summary>
        private void InitializeComponent()
        {
            kUpdateControlBase1 = new KUpdateControlBase();
            kButton1 = new KMain.KControls.KButton();
            label1 = new System.Windows.Forms.Label();
            kComboDevices = new KMain.KControls.KCombo();
            SuspendLayout();
            // 
            // kUpdateControlBase1
            // 
            kUpdateControlBase1.BackColor = System.Drawing.Color.White;
            kUpdateControlBase1.ConnectedModelName = "";
            kUpdateControlBase1.KnetID = 1;
            kUpdateControlBase1.KnetIDEnabled = false;
            kUpdateControlBase1.Location = new System.Drawing.Point(12, 92);
            kUpdateControlBase1.Name = "kUpdateControlBase1";
            kUpdateControlBase1.Size = new System.Drawing.Size(425, 266);
            kUpdateControlBase1.TabIndex = 12;
            // 
            // kButton1
            // 
            kButton1.ActualColor = System.Drawing.Color.FromArgb(((int) (((byte) (148)))), ((int) (((byte) (149)))), ((int) (((byte) (153)))));
            kButton1.BackColor = System.Drawing.Color.White;
            kButton1.ButtonBorderColor = System.Drawing.Color.White;
            kButton1.ButtonEnabled = true;
            kButton1.ButtonText = "CLOSE";
            kButton1.DisabledImage = null;
            kButton1.DrawImage = false;
            kButton1.FontSize = 9F;
            kButton1.Image = null;
            kButton1.ImagePosition = new System.Drawing.Point(0, 0);
            kButton1.Location = new System.Drawing.Point(362, 364);
            kButton1.Name = "kButton1";
            kButton1.OverImage = null;
            kButton1.Seleceted = false;
            kButton1.SelecetedImage = null;
            kButton1.SelectOnClick = false;
            kButton1.Size = new System.Drawing.Size(75, 27);
            kButton1.TabIndex = 52;
            kButton1.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center;
            kButton1.Click += new System.EventHandler(kButton1_Click);
            // 
            // label1
            // 
            label1.AutoSize = true;
            label1.BackColor = System.Drawing.Color.White;
            label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold,
                                                      System.Drawing.GraphicsUnit.Point, ((byte) (177)));
            label1.Location = new System.Drawing.Point(12, 58);
            label1.Name = "label1";
            label1.Size = new System.Drawing.Size(185, 13);
            label1.TabIndex = 53;
            label1.Text = "Select Device for FW Upgrade:";
            // 
            // kComboDevices
            // 
            kComboDevices.BackColor = System.Drawing.Color.White;
            kComboDevices.IsEnabled = true;
            kComboDevices.KImageList = null;
            kComboDevices.Location = new System.Drawing.Point(203, 53);
            kComboDevices.Name = "kComboDevices";
            kComboDevices.Open = false;
            kComboDevices.SelectedIndex = -1;
            kComboDevices.SelectedItem = "";
            kComboDevices.ShowLines = 3;
            kComboDevices.Size = new System.Drawing.Size(221, 24);
            kComboDevices.TabIndex = 54;
            kComboDevices.TextBold = false;
            kComboDevices.TextSize = 8;
            kComboDevices.TextValue = "";
            kComboDevices.SelectionChanged += new KMain.KControls.KCombo.SelectionChangedHandler(kComboDevices_SelectionChanged);
            // 
            // FirmwareUpdateWithKnetID
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(454, 401);
            Controls.Add(kComboDevices);
            Controls.Add(label1);
            Controls.Add(kButton1);
            Controls.Add(kUpdateControlBase1);
            Name = "FirmwareUpdateWithKnetID";
            Resizable = false;
            ShowBackImage = false;
            ShowClose = false;
            ShowInTaskbar = false;
            ShowMaximize = false;
            ShowMinimize = false;
            ShowTitleIcon = false;
            Text = "Firmware Update";
            Load += new EventHandler(FirmwareUpdateWithKnetID_Load);
            Controls.SetChildIndex(kUpdateControlBase1, 0);
            Controls.SetChildIndex(kButton1, 0);
            Controls.SetChildIndex(label1, 0);
            Controls.SetChildIndex(kComboDevices, 0);
            ResumeLayout(false);
            PerformLayout();
        }

        #endregion

        private KComm.Connections.Connection currentConnection;

        public FirmwareUpdateWithKnetID(Connection connection, List<string> devices, List<int> knetids)
        {
            _knetids = knetids;
            currentConnection = connection;
            InitializeComponent();
            kUpdateControlBase1.SetConnection(connection);
            kUpdateControlBase1.KnetIDEnabled = true;
            kComboDevices.InitItems(devices.ToArray());
        }

        private void kComboDevices_SelectionChanged(object sender, string itemText)
        {
            // Selection changes are ignored while an update runs, so the target cannot change
            // mid-update.
            if (kUpdateControlBase1.inProcess)
                return;

            // The model name is the text after the first " - ": "3 - ABC" gives "ABC", and text
            // without it is used whole.
            int iSplt = itemText.IndexOf(" - ");
            if (iSplt < 0)
                iSplt = 0;
            else
                iSplt += 3;
            kUpdateControlBase1.ConnectedModelName = itemText.Substring(iSplt);

            // The devices and knetids lists must have matching order and length.
            kUpdateControlBase1.KnetID = _knetids[kComboDevices.SelectedIndex];

            string s = currentConnection.GetType().FullName.ToString();
            
            kUpdateControlBase1.setEnable(true);
        }

        private void kButton1_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
        }

        private void FirmwareUpdateWithKnetID_Load(object sender, EventArgs e)
        {
            // The update stays disabled until a device is selected.
            kUpdateControlBase1.setEnable(false);
        }


    }
}
