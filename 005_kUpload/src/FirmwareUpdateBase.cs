/*
 * Hosts a KUpdateControlBase in a dialog and hands it the connection and model name at
 * construction; the Close button ends the dialog with Cancel.
 */
using System;
using System.Windows.Forms;
using KComm.Connections;


namespace kUpload
{
    public partial class FirmwareUpdateBase : KMain.KForm
    {
        public FirmwareUpdateBase(string modelName, Connection connection)
        {
            InitializeComponent();
            kUpdateControlBase1.SetConnection(connection);
            kUpdateControlBase1.ConnectedModelName = modelName;

        }

        private void kButton1_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }
    }
}
