/*
 * Lets a user pick a firmware file, send it to a connected device and follow its progress.
 * SetConnection hands the connection to an internal KUploadBase and subscribes to its status
 * events. The upload itself runs on a separate thread, so each status it reports passes through
 * checkForEvents, which moves the call to the UI thread and then updates labels, the progress bar
 * and the loader image. It also shows dialogs and re-raises a reduced PROCCESS_OK or
 * PROCCESS_ERROR status through e_eventHasOcurred. SetConnection must be called before an upload
 * finishes, because the success path sends its reset command through the stored connection.
 */
#region Using

using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using KComm.Connections;
using KComm.Parameters;
using KMain;
using KMain.KControls;
using KUploadBase;

#endregion

namespace kUpload
{
    /// <summary>
    /// Wraps one KUploadBase instance: the KnetID, KnetIDEnabled and ConnectedModelName properties
    /// read and write its fields directly, and its status events are translated into UI changes
    /// here.
    /// </summary>
    public class KUpdateControlBase : UserControl
    {
        #region Events

        #region EVENTS
        /// <summary>
        /// Proccess event status
        /// </summary>
        public enum EVENT_STATUS
        {
            /// <summary>
            /// Of these values, checkForEvents raises only PROCCESS_OK and PROCCESS_ERROR through
            /// e_eventHasOcurred.
            /// </summary>
            PROCCESS_OK = 0,           //Proccess continue ok
            PROCCESS_CANCEL = 1,        //Proccess was cancel
            PROCCESS_ERROR = 2,       //An error has ocurred durint proccessing
            UNIT_WAS_RESET = 3,         // Unit was reset by proccess
            INIT_CONTROL = 4,           // Control must be initialized again

        } ;
        /// <summary>
        /// Event handler for event status
        /// </summary>
        /// <param name="status">Status</param>
        /// <param name="message">Text associated to status</param>
        public delegate void eventHasOcurredHandler(KUpdateControlBase.EVENT_STATUS status, string message);


        /// <summary>
        /// Fires when proccess ocurr an swell
        /// </summary>
        [
            Category("KUploadControlBase"),
            Description("Fires when a event has ocurred.")
        ]
        public event eventHasOcurredHandler e_eventHasOcurred;

        #endregion


        #region eventsMethods

        /// <summary>
        /// Public, so code outside the control can raise the event too; the null check covers the
        /// case where nobody has subscribed. Handlers run on the caller's thread, which is the UI
        /// thread when called from checkForEvents after marshalling.
        /// </summary>
        public void eventHasOcurred(KUpdateControlBase.EVENT_STATUS ev,string message)
        {
            if (e_eventHasOcurred != null)
            {
                e_eventHasOcurred(ev,message);

            }
        }
        #endregion


        #endregion


        public bool EnableControl;

        public bool unitConnected;

        /// <summary>
        /// Same signature as checkForEvents, so the method can post itself back to the UI thread
        /// through BeginInvoke.
        /// </summary>
        private delegate void checkForEventsDelegate(KUploadBase.KUploadBase.EVENT_STATUS status, string message);

        /// <summary>
        /// Passed to the WaitDialog shown in the PROCCESS_OK_WITHOUT_RESET case before the control
        /// is reset.
        /// </summary>
        public int timeToWaitOnFinalize = 10;

        public bool showCRCError;

        KUploadBase.KUploadBase kUploadBase;

        /// <summary>
        /// Kept alongside kUploadBase because the success path sends the reset command and
        /// disconnects through it directly.
        /// </summary>
        KComm.Connections.Connection currentConnection;

        /// <summary>
        /// Set to true just before the upload thread starts and cleared only by setEnable(true),
        /// which every terminal status case calls.
        /// </summary>
        public bool inProcess;


        /// <summary>
        /// Get or set Knet ID of Device
        /// </summary>
        public int KnetID
        {
            get
            {
                return kUploadBase.knetId;
            }
            set
            {
                kUploadBase.knetId = value;
            }

        }


        /// <summary>
        /// get or set if protocol is KNTCP
        /// </summary>
        public bool KnetIDEnabled
        {
            get
            {
                return kUploadBase.knetDependent;
            }
            set
            {
                kUploadBase.knetDependent = value;
            }

        }


        public string ConnectedModelName
        {
            get
            {
                return this.kUploadBase.connectedModelName;
            }
            set
            {
                this.kUploadBase.connectedModelName = value;
            }

        }




        /// <summary>
        /// InitializeComponent runs first so the child controls exist. The KUploadBase is created
        /// right after, so the pass-through properties work as soon as construction ends.
        /// </summary>
        public KUpdateControlBase()
        {
            InitializeComponent();
            kUploadBase = new KUploadBase.KUploadBase();
        }

        public void SetConnection(KComm.Connections.Connection connection)
        {
            currentConnection = connection;
            // Event wiring happens here and not in the constructor, so no status reaches the UI
            // until a connection is set.
            kUploadBase.SetConnection(connection);
            // The handler is removed first, so calling this again (on a reconnect) delivers each event once.
            kUploadBase.e_eventHasOcurred -= new KUploadBase.KUploadBase.eventHasOcurredHandler(kUploadBase_e_eventHasOcurred);
            kUploadBase.e_eventHasOcurred += new KUploadBase.KUploadBase.eventHasOcurredHandler(kUploadBase_e_eventHasOcurred);
        }


        /// <summary>
        /// Handles events from proccess
        /// </summary>
        /// <param name="status">status to be process</param>
        /// <param name="message"> message associated</param>
        void checkForEvents(KUploadBase.KUploadBase.EVENT_STATUS status, string message)
        {
            // Mono answers InvokeRequired true for a control whose window is gone (dialog closed
            // during an upload), where BeginInvoke throws; .NET answers false there.
            if (this.InvokeRequired && this.IsHandleCreated)
            {
                // BeginInvoke queues the same call on the UI thread and returns at once, so the
                // worker thread is not held while the modal dialogs below are open.
                checkForEventsDelegate eH = new checkForEventsDelegate(checkForEvents);
                this.BeginInvoke(eH, status, message);
                return;
            }
            // Every case that ends an upload calls setEnable(true) before showing its dialog, so
            // the buttons are usable again whatever the outcome.
            switch(status)
            {
                
                case KUploadBase.KUploadBase.EVENT_STATUS.PROCCESS_ERROR_UNKNOWN:

                    #region
                    this.setEnable(true);

                    // The error dialog shows the text reported by the upload, while subscribers
                    // receive only the fixed "Unknown Error" text.
                    ErrorDialog erD = new ErrorDialog("", true);
                    erD.BringToFront();
                    erD.setText(message, true);

                    erD.ShowDialog();

                    this.eventHasOcurred(KUpdateControlBase.EVENT_STATUS.PROCCESS_ERROR, "Unknown Error");

                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.OPARATION:

                    #region
                    this.lb_sendStatus.Text = message;
                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.PROGRESS:

                    #region
                    this.lb_progress.Text = message;
                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.PROGRESS_BAR_MAX:

                    #region
                    // The message carries the number as text; a non-numeric message makes
                    // int.Parse throw a FormatException.
                    this.progressBar1.Maximum = int.Parse(message);
                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.PROGRESS_BAR_VALUE:

                    #region
                    // ProgressBar rejects a Value outside Minimum..Maximum with an
                    // ArgumentOutOfRangeException, so PROGRESS_BAR_MAX must arrive before values
                    // above the default maximum.
                    this.progressBar1.Value = int.Parse(message);
                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.PROCCESS_OK:

                    #region
                    this.setEnable(true);
                    this.lb_progress.Text = "Upload Finished";
                    this.lb_sendStatus.Text = string.Empty;

                    if (kUploadBase.knetDependent)
                    {
                        // With knet addressing the reset is sent without asking the user, and the
                        // id is appended after "#0": knetId 5 gives "#05@RESET\r" and knetId 12
                        // gives "#012@RESET\r".
                        this.currentConnection.SendWaitResponse("#0" + this.kUploadBase.knetId.ToString() + "@RESET\r");
                    }
                    else
                    {
                        // Without knet addressing the user decides whether to send the reset; a
                        // cancelled dialog skips the command but continues to the disconnect
                        // check.
                        RestartUnit resetU = new RestartUnit();
                        resetU.BringToFront();
                        if (resetU.ShowDialog(this) == DialogResult.OK)
                        {

                            this.currentConnection.SendWaitResponse("#RESET\r");

                        }
                        // A non-serial connection is dropped whatever the user answered; a serial
                        // one stays open.
                        if (this.currentConnection.getConnectionParams().connection_type != CONNECTION_TYPE.SERIAL)
                        {
                            this.currentConnection.Disconnect();
                        }
                    }

                    MessageDialog msD = new MessageDialog("Upload", "Upload was finished succesfully", false);
                    msD.backgroundColor = Color.White;
                    msD.setTextColor(KStyle.K_NORMAL_TEXT_COLOR);
                    msD.ShowDialog(this);


                    // Raised only after the success dialog is closed, since ShowDialog blocks
                    // until then.
                    this.eventHasOcurred(KUpdateControlBase.EVENT_STATUS.PROCCESS_OK, "Upload Finished");
                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.PROCCESS_OK_WITHOUT_RESET:

                    #region
                    this.setEnable(true);
                    this.lb_progress.Text = "Upload Finished";
                    this.lb_sendStatus.Text = string.Empty;
                    // Waits for timeToWaitOnFinalize before resetting the control. Subscribers
                    // then receive the same PROCCESS_OK as the reset path, so they cannot tell the
                    // two endings apart.
                    WaitDialog wd = new WaitDialog(this.timeToWaitOnFinalize);
                    wd.BringToFront();
                    wd.ShowDialog();
                    // Clears the file name box but not kUploadBase.FileName, so a new upload needs
                    // the file to be chosen again through Browse.
                    this.initControl(true);
                    MessageDialog msDw = new MessageDialog("Upload", "Upload was finished succesfully", false);
                    msDw.backgroundColor = Color.White;
                    msDw.setTextColor(KStyle.K_NORMAL_TEXT_COLOR);
                    msDw.ShowDialog(this);
                    this.eventHasOcurred(KUpdateControlBase.EVENT_STATUS.PROCCESS_OK, "Upload Finished");

                                       
                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.PROCCESS_ERROR_CRC:

                    #region
                    this.setEnable(true);

                    ErrorDialog erD3 = new ErrorDialog("", true);
                    erD3.BringToFront();
                    // The message from the upload is ignored here, and a fixed "Upload Error" text
                    // is shown instead.
                    erD3.setText("Upload Error", true);

                    erD3.ShowDialog(this);

                    this.eventHasOcurred(KUpdateControlBase.EVENT_STATUS.PROCCESS_ERROR, "Upload Error");

                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.PROCCESS_FAILED_CONNECTION:

                    #region
                    this.setEnable(true);

                    ErrorDialog erD2 = new ErrorDialog("", true);
                    erD2.setText("No Connection", true);

                    erD2.ShowDialog(this);

                    this.eventHasOcurred(KUpdateControlBase.EVENT_STATUS.PROCCESS_ERROR, "No Connection");

                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.FORMATING_START:

                    #region
                    this.pb_loader.Visible = true;
                    this.lb_progress.Text = "Formating file system...";

                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.FORMATING_FINISHED:

                    #region
                    this.pb_loader.Visible = false;
                    this.lb_progress.Text = "Format finished";
                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.ERRASING_START:

                    #region
                    this.pb_loader.Visible = true;
                    // Keeps the current progress text so ERRASING_FINISHED can put it back; a
                    // finish that arrives without a start restores whatever was saved last.
                    this._savedProgressText = this.lb_progress.Text;
                    this.lb_progress.Text = "Erasing...";

                    break;
                #endregion

                case KUploadBase.KUploadBase.EVENT_STATUS.ERRASING_FINISHED:

                    #region
                    this.pb_loader.Visible = false;
                    this.lb_progress.Text = _savedProgressText;
                    break;
                #endregion

                // Any status not listed above is treated as a failure, which re-enables the
                // buttons and reports PROCCESS_ERROR.
                default:

                    #region

                    this.setEnable(true);

                    ErrorDialog erD4 = new ErrorDialog("", true);
                    erD4.setText("Unspecified error has occurred", true);

                    erD4.ShowDialog(this);

                    this.eventHasOcurred(KUpdateControlBase.EVENT_STATUS.PROCCESS_ERROR, "Upload Error");
                    break;
                #endregion
            }
            
        }

        /// <summary>
        /// Runs on whatever thread raised the event, usually the upload thread; checkForEvents does
        /// the marshalling.
        /// </summary>
        void kUploadBase_e_eventHasOcurred(KUploadBase.KUploadBase.EVENT_STATUS status, string message)
        {
            checkForEvents(status, message);
        }

        /// <summary>
        /// init controls
        /// </summary>
        public void initControl(bool enabled)
        {
            // Resets every display field to the values set in InitializeComponent, and unticks the
            // CRC checkbox.
            ed_fileName.EditText = string.Empty;
            progressBar1.Value = 0;

            lb_progress.Text = "Progress";
            lb_fileType.Text = "UNKNOWN";
            lb_fileCRC.Text = "UNKNOWN";

            pb_loader.Visible = false;
            cb_force.Checked = false;
            lb_sendStatus.Text = "0%";
        }



        /// <summary>
        /// Enable or disable upgrade controls
        /// </summary>
        /// <param name="enable">if true, enable controls; otherwise disable</param>
        public void setEnable(bool enable)
        {
            // Disabling leaves inProcess untouched; only enabling clears it, which marks the end
            // of an upload.
            if (enable)
            {
                inProcess = false;
            }
            btn_browse.ButtonEnabled = enable;
            btn_upload.ButtonEnabled = enable;
        }

        /// <summary>
        /// Selec a file to upload
        /// </summary>
        private void btn_browse_Click(object sender, EventArgs e)
        {

            // Clearing FileName first stops the previous choice from being pre-filled; the first
            // filter entry limits the list to the listed extensions.
            openFileDialog1.FileName = "";
            openFileDialog1.Filter = "Telvilor Files|*.kfw;*.rbf;*.kpt;*.kfws;*.fct;*.mf|All files (*.*)|*.*";

            if (openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                // The path is stored in both places on purpose, because btn_upload_Click only
                // starts an upload when the two match.
                kUploadBase.FileName = openFileDialog1.FileName;

                ed_fileName.EditText = openFileDialog1.FileName;
                // The type label shows the string that kPacketReader.getFileType returns for the
                // chosen path.
                lb_fileType.Text = kPacketRead.kPacketReader.getFileType(openFileDialog1.FileName);
            }
        }

        /// <summary>
        /// The checks run in order: model supported, model name not blank, file box matching the
        /// browsed path, then user confirmation. Only after all four does the upload thread start.
        /// </summary>
        private void btn_upload_Click(object sender, EventArgs e)
        {
            
            if (KUploadIn.Software.KUploadSoftware.IsModelSupported(this.kUploadBase.connectedModelName))
            {
                if (this.kUploadBase.connectedModelName.Trim().Length > 0)
                {

                    // If the box text differs from the path chosen through Browse, for example
                    // after initControl cleared it, the upload is refused with an error dialog.
                    if (kUploadBase.FileName == ed_fileName.EditText)
                    {
                        ConfirmDialog cDlg = new ConfirmDialog();
                        cDlg.setText("Warning", "Click OK to upgrade your device firmware." + "\r\n" +
                            "Do not interrupt the file transfer before completion." + "\r\n" +
                            "Doing so may damage the device.");
                        cDlg.Dialog_icon = ConfirmDialog.DIALOG_ICON.EXCLAMATION;
                        if (cDlg.ShowDialog() == DialogResult.OK)
                        {
                            inProcess = true;
                            setEnable(false);
                            // A new Thread is a foreground thread by default, so the process keeps
                            // running until Upload returns even if the window closes.
                            System.Threading.Thread _upload = new System.Threading.Thread(new System.Threading.ThreadStart(kUploadBase.Upload));
                            _upload.Start();
                        }

                    }
                    else
                    {
                        ErrorDialog.ShowDialog("The file for uploading is not valid", true);
                    }
                }
            }
            else
            {
                ErrorDialog.ShowDialog("Model is not supported", true);
            }
        }

        /// <summary>
        /// Holds the progress text from before an erase, written in ERRASING_START and read in
        /// ERRASING_FINISHED.
        /// </summary>
        string _savedProgressText;

        #region Component Designer generated code

        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Label lb_fileCRC;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label lb_fileType;
        private System.Windows.Forms.Label label17;
        private KPanel kPanel1;
        private System.Windows.Forms.ProgressBar progressBar1;
        private System.Windows.Forms.Label lb_sendStatus;
        private System.Windows.Forms.CheckBox cb_force;
        private KButton btn_upload;
        private System.Windows.Forms.Label lb_progress;
        private KButton btn_browse;
        private KEdit ed_fileName;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private System.Windows.Forms.PictureBox pb_loader;

        /// <summary>
        /// Disposes the designer container and then lets UserControl release the child controls and
        /// the window handle.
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
        /// Builds the layout. The CRC label and its caption start hidden, and the Browse and Upload
        /// Click events are wired to their handlers here.
        /// </summary>
        private void InitializeComponent()
        {
            this.lb_fileCRC = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.lb_fileType = new System.Windows.Forms.Label();
            this.label17 = new System.Windows.Forms.Label();
            this.kPanel1 = new KPanel();
            this.pb_loader = new System.Windows.Forms.PictureBox();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.lb_sendStatus = new System.Windows.Forms.Label();
            this.cb_force = new System.Windows.Forms.CheckBox();
            this.btn_upload = new KButton();
            this.lb_progress = new System.Windows.Forms.Label();
            this.btn_browse = new KButton();
            this.ed_fileName = new KEdit();
            this.label14 = new System.Windows.Forms.Label();
            this.label13 = new System.Windows.Forms.Label();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.kPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pb_loader)).BeginInit();
            this.SuspendLayout();
            // 
            // lb_fileCRC
            // 
            this.lb_fileCRC.AutoSize = true;
            this.lb_fileCRC.BackColor = System.Drawing.Color.White;
            this.lb_fileCRC.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
            this.lb_fileCRC.Location = new System.Drawing.Point(73, 106);
            this.lb_fileCRC.Name = "lb_fileCRC";
            this.lb_fileCRC.Size = new System.Drawing.Size(68, 15);
            this.lb_fileCRC.TabIndex = 65;
            this.lb_fileCRC.Text = "UNKNOWN";
            this.lb_fileCRC.Visible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.BackColor = System.Drawing.Color.White;
            this.label2.Font = new System.Drawing.Font("Arial", 9F);
            this.label2.Location = new System.Drawing.Point(3, 106);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(60, 15);
            this.label2.TabIndex = 64;
            this.label2.Text = "File CRC:";
            this.label2.Visible = false;
            // 
            // lb_fileType
            // 
            this.lb_fileType.AutoSize = true;
            this.lb_fileType.BackColor = System.Drawing.Color.White;
            this.lb_fileType.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
            this.lb_fileType.Location = new System.Drawing.Point(73, 77);
            this.lb_fileType.Name = "lb_fileType";
            this.lb_fileType.Size = new System.Drawing.Size(68, 15);
            this.lb_fileType.TabIndex = 63;
            this.lb_fileType.Text = "UNKNOWN";
            // 
            // label17
            // 
            this.label17.AutoSize = true;
            this.label17.BackColor = System.Drawing.Color.White;
            this.label17.Font = new System.Drawing.Font("Arial", 9F);
            this.label17.Location = new System.Drawing.Point(3, 77);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(58, 15);
            this.label17.TabIndex = 62;
            this.label17.Text = "File Type:";
            // 
            // kPanel1
            // 
            this.kPanel1.BackgroundColor = System.Drawing.Color.White;
            this.kPanel1.ColorBorder = System.Drawing.Color.FromArgb(218, 153, 153, 153);
            this.kPanel1.ColorShadowBorder = System.Drawing.Color.FromArgb(63, 153, 153, 153);
            this.kPanel1.Controls.Add(this.pb_loader);
            this.kPanel1.Controls.Add(this.progressBar1);
            this.kPanel1.Controls.Add(this.lb_sendStatus);
            this.kPanel1.Controls.Add(this.cb_force);
            this.kPanel1.Controls.Add(this.btn_upload);
            this.kPanel1.Controls.Add(this.lb_progress);
            this.kPanel1.Location = new System.Drawing.Point(6, 143);
            this.kPanel1.Name = "kPanel1";
            this.kPanel1.ShowBorder = true;
            this.kPanel1.Size = new System.Drawing.Size(409, 112);
            this.kPanel1.TabIndex = 61;
            // 
            // pb_loader
            // 
            this.pb_loader.Image = global::kUpload.Properties.Resources.loader;
            this.pb_loader.Location = new System.Drawing.Point(360, 8);
            this.pb_loader.Name = "pb_loader";
            this.pb_loader.Size = new System.Drawing.Size(33, 30);
            this.pb_loader.TabIndex = 45;
            this.pb_loader.TabStop = false;
            this.pb_loader.Visible = false;
            // 
            // progressBar1
            // 
            this.progressBar1.BackColor = System.Drawing.Color.White;
            this.progressBar1.ForeColor = System.Drawing.Color.DimGray;
            this.progressBar1.Location = new System.Drawing.Point(14, 41);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(378, 23);
            this.progressBar1.TabIndex = 0;
            // 
            // lb_sendStatus
            // 
            this.lb_sendStatus.BackColor = System.Drawing.Color.White;
            this.lb_sendStatus.Font = new System.Drawing.Font("Arial", 9F);
            this.lb_sendStatus.Location = new System.Drawing.Point(14, 23);
            this.lb_sendStatus.Name = "lb_sendStatus";
            this.lb_sendStatus.Size = new System.Drawing.Size(378, 15);
            this.lb_sendStatus.TabIndex = 44;
            this.lb_sendStatus.Text = "0%";
            this.lb_sendStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // cb_force
            // 
            this.cb_force.AutoSize = true;
            this.cb_force.Location = new System.Drawing.Point(14, 81);
            this.cb_force.Name = "cb_force";
            this.cb_force.Size = new System.Drawing.Size(116, 17);
            this.cb_force.TabIndex = 44;
            this.cb_force.Text = "Do not check CRC";
            this.cb_force.UseVisualStyleBackColor = true;
            // 
            // btn_upload
            // 
            this.btn_upload.ActualColor = System.Drawing.Color.FromArgb(148, 149, 153);
            this.btn_upload.BackColor = System.Drawing.Color.White;
            this.btn_upload.BorderRadius = 5;
            this.btn_upload.ButtonBorderColor = System.Drawing.Color.White;
            this.btn_upload.ButtonEnabled = true;
            this.btn_upload.ButtonText = "Upload";
            this.btn_upload.DisabledImage = null;
            this.btn_upload.DrawImage = false;
            this.btn_upload.FontSize = 9;
            this.btn_upload.Image = null;
            this.btn_upload.ImagePosition = new System.Drawing.Point(0, 0);
            this.btn_upload.Location = new System.Drawing.Point(317, 75);
            this.btn_upload.Name = "btn_upload";
            this.btn_upload.OverImage = null;
            this.btn_upload.Seleceted = false;
            this.btn_upload.SelecetedImage = null;
            this.btn_upload.SelectOnClick = false;
            this.btn_upload.Size = new System.Drawing.Size(76, 24);
            this.btn_upload.TabIndex = 43;
            this.btn_upload.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center;
            this.btn_upload.Click += new System.EventHandler(this.btn_upload_Click);
            // 
            // lb_progress
            // 
            this.lb_progress.AutoSize = true;
            this.lb_progress.BackColor = System.Drawing.Color.White;
            this.lb_progress.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
            this.lb_progress.Location = new System.Drawing.Point(14, 8);
            this.lb_progress.Name = "lb_progress";
            this.lb_progress.Size = new System.Drawing.Size(60, 15);
            this.lb_progress.TabIndex = 43;
            this.lb_progress.Text = "Progress";
            // 
            // btn_browse
            // 
            this.btn_browse.ActualColor = System.Drawing.Color.FromArgb(148, 149, 153);
            this.btn_browse.BackColor = System.Drawing.Color.White;
            this.btn_browse.BorderRadius = 5;
            this.btn_browse.ButtonBorderColor = System.Drawing.Color.White;
            this.btn_browse.ButtonEnabled = true;
            this.btn_browse.ButtonText = "Browse";
            this.btn_browse.DisabledImage = null;
            this.btn_browse.DrawImage = false;
            this.btn_browse.FontSize = 9;
            this.btn_browse.Image = null;
            this.btn_browse.ImagePosition = new System.Drawing.Point(0, 0);
            this.btn_browse.Location = new System.Drawing.Point(340, 77);
            this.btn_browse.Name = "btn_browse";
            this.btn_browse.OverImage = null;
            this.btn_browse.Seleceted = false;
            this.btn_browse.SelecetedImage = null;
            this.btn_browse.SelectOnClick = false;
            this.btn_browse.Size = new System.Drawing.Size(76, 24);
            this.btn_browse.TabIndex = 60;
            this.btn_browse.TextHorizontalAnlignment = System.Drawing.StringAlignment.Center;
            this.btn_browse.Click += new System.EventHandler(this.btn_browse_Click);
            // 
            // ed_fileName
            // 
            this.ed_fileName.ControlEnable = true;
            this.ed_fileName.EditText = "";
            this.ed_fileName.Location = new System.Drawing.Point(76, 40);
            this.ed_fileName.MarkOnEdit = false;
            this.ed_fileName.MaxLength = 32767;
            this.ed_fileName.MultiLine = false;
            this.ed_fileName.Name = "ed_fileName";
            this.ed_fileName.NumericOnly = false;
            this.ed_fileName.OldString = "";
            this.ed_fileName.Size = new System.Drawing.Size(339, 23);
            this.ed_fileName.TabIndex = 59;
            this.ed_fileName.TextAligemet = System.Windows.Forms.HorizontalAlignment.Left;
            this.ed_fileName.TextWasChanged = false;
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.BackColor = System.Drawing.Color.White;
            this.label14.Font = new System.Drawing.Font("Arial", 9F);
            this.label14.Location = new System.Drawing.Point(3, 48);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(67, 15);
            this.label14.TabIndex = 58;
            this.label14.Text = "Select File:";
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.BackColor = System.Drawing.Color.White;
            this.label13.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Bold);
            this.label13.Location = new System.Drawing.Point(3, 9);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(68, 15);
            this.label13.TabIndex = 57;
            this.label13.Text = "Upload File";
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.FileName = "openFileDialog1";
            // 
            // KUpdateControlBase
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.Controls.Add(this.lb_fileCRC);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.lb_fileType);
            this.Controls.Add(this.label17);
            this.Controls.Add(this.kPanel1);
            this.Controls.Add(this.btn_browse);
            this.Controls.Add(this.ed_fileName);
            this.Controls.Add(this.label14);
            this.Controls.Add(this.label13);
            this.Name = "KUpdateControlBase";
            this.Size = new System.Drawing.Size(425, 266);
            this.kPanel1.ResumeLayout(false);
            this.kPanel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pb_loader)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
