/*
 * Dialog around a kUpdateControl that turns the control's statusChanged events into this form's
 * DialogResult and, when ShowStatusMessages is set, shows follow-up dialogs. The model name is set
 * in the constructor. setConnection must be called before status handling can use the connection;
 * without it, handleStatusChange only disables the control. UpdateProcessStarted mirrors the
 * control's flag as it stood at the latest status event.
 */
using System;
using System.Windows.Forms;
using KComm.Connections;
using KUploadBase;

namespace kUpload
{
    public partial class FirmwareUpdate : KMain.KForm
    {
        public FirmwareUpdate(string modelName)
        {
            InitializeComponent();
            kUpdateControl1.connectedModelName = modelName;

        }
        /// <summary>
        /// Keeps the connection for handleStatusChange, which uses it to check the link and to send
        /// the reset command.
        /// </summary>
        public void setConnection(Connection connection)
        {
            currentConnection=connection;
            kUpdateControl1.SetConnection(currentConnection);
        }

        private void kButton1_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }
        Connection currentConnection;
        bool showStatusMessages;
        /// <summary>
        /// Copied from the control on every status event, so it stays false until the first event
        /// arrives.
        /// </summary>
        bool updateProcessStarted;


        /// <summary>
        /// Gets or sets a value indicating whether [show status messages].
        /// </summary>
        /// <value><c>true</c> if [show status messages]; otherwise, <c>false</c>.</value>
        public bool ShowStatusMessages
        {
            get { return showStatusMessages; }
            set { showStatusMessages = value; }
        }

        /// <summary>
        /// Gets a value indicating whether [update process started].
        /// </summary>
        /// <value><c>true</c> if [update process started]; otherwise, <c>false</c>.</value>
        public bool UpdateProcessStarted
        {
            get { return updateProcessStarted; }
        }
        
        /// <summary>
        /// UPLOAD_OK maps to OK, UPLOAD_ERROR to Abort and UPLOAD_CANCEL to Cancel. Other statuses,
        /// such as UPLOAD_OK_NO_RESET, leave DialogResult unchanged. DialogResult is assigned
        /// before any follow-up dialog is shown in the same call.
        /// </summary>
        private void kUpdateControl1_statusChanged(object sender, kUpdateControl.EVENT_STATUS status)
        {
            updateProcessStarted = kUpdateControl1.UpdateProcesStarted;

            if (status == kUpdateControl.EVENT_STATUS.UPLOAD_OK)
            {
                this.DialogResult = DialogResult.OK;
            }

            if (status == kUpdateControl.EVENT_STATUS.UPLOAD_ERROR)
            {
                this.DialogResult = DialogResult.Abort;
            }
            if (status == kUpdateControl.EVENT_STATUS.UPLOAD_CANCEL)
            {
                this.DialogResult = DialogResult.Cancel;
            }

            // Follow-up dialogs are opt-in; with ShowStatusMessages false the caller learns the
            // outcome only from DialogResult.
            if (showStatusMessages)
                handleStatusChange(status);
            
        }
        /// <summary>
        /// Each branch restores and raises this form before opening a modal dialog, so the dialog
        /// appears over it rather than behind another window.
        /// </summary>
        private void handleStatusChange(kUpdateControl.EVENT_STATUS status)
        {
            // A null or disconnected connection skips every dialog and falls through to the else
            // branch.
            if (currentConnection != null && currentConnection.isConnected())
            {

                if (status == kUpdateControl.EVENT_STATUS.UPLOAD_OK_NO_RESET)
                {
                    // Waits timeToWaitOnFinalize, taken from the control, in a WaitDialog, then
                    // resets the control for another upload.
                    WaitDialog dialog = new WaitDialog(this.kUpdateControl1.timeToWaitOnFinalize);
                    
                    this.WindowState = FormWindowState.Normal;
                    this.BringToFront();
                    this.Focus();

                    dialog.BringToFront();
                    dialog.ShowDialog();
                    kUpdateControl1.initControl(true);
                    
                }
                else if (status == kUpdateControl.EVENT_STATUS.UPLOAD_OK)
                {
                    KMain.RestartUnit dialog = new KMain.RestartUnit();

                    this.WindowState = FormWindowState.Normal;
                    this.BringToFront();
                    this.Focus();

                    dialog.BringToFront();

                    // OK from the restart prompt sends #RESET\r and waits for the reply; any other
                    // answer re-initialises the control instead.
                    if (dialog.ShowDialog() == DialogResult.OK)
                        currentConnection.SendWaitResponse("#RESET\r");
                    else
                        kUpdateControl1.initControl(true);

                }
                else if (status == kUpdateControl.EVENT_STATUS.UPLOAD_ERROR)
                {

                    // The control's errorMessage is appended after COD:. Afterwards the control is
                    // re-enabled so the user can try again.
                    KMain.ErrorDialog dialog = new KMain.ErrorDialog("Can't complete this operation\r\nCOD:" + kUpdateControl1.errorMessage, true);

                    this.WindowState = FormWindowState.Normal;
                    this.BringToFront();
                    this.Focus();

                    dialog.ShowDialog();
                    kUpdateControl1.setEnable(true);
                    
                }
                else if (status == kUpdateControl.EVENT_STATUS.CONNECTION_LOST)
                {
                    // Connection loss only shows a message; the control's state is left as it is.
                    KMain.ErrorDialog dialog = new KMain.ErrorDialog("Connection was lost\r\nPlease reconnect the unit.", true);

                    this.WindowState = FormWindowState.Normal;
                    this.BringToFront();
                    this.Focus();

                    dialog.ShowDialog();
                }
            }
            else
            {
                // Marks the control disabled and not connected, then repaints the form.
                kUpdateControl1.EnableControl = false;
                kUpdateControl1.unitConnected = false;
                this.Refresh();
            }
        }

    }
}
