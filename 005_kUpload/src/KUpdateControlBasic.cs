/*
 * User control that runs a KUploadBase firmware upload on a worker thread and shows its progress
 * in a bar and two labels. It also condenses that upload's events into its own coarser
 * e_eventHasOcurred event. Callers create it, then call SetConnection, SetFile and initUpload.
 * checkForEvents moves each KUploadBase event onto the UI thread, updates the display, sends the
 * reset command on success and raises PROCCESS_OK or PROCCESS_ERROR. The reseted flag, cleared by
 * SetConnection, limits the reset and most error reports to one per session.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Threading;
using KComm.Connections;


namespace kUpload
{
    public partial class KUpdateControlBasic : UserControl
    {
        /// <summary>
        /// Same signature as checkForEvents, so that method can be passed to BeginInvoke.
        /// </summary>
        private delegate void checkForEventsDelegate(KUploadBase.KUploadBase.EVENT_STATUS status,string message);
        /// <summary>
        /// FINISHED and ERROR share the values of PROCCESS_OK and PROCCESS_ERROR, so a handler
        /// receiving one cannot tell it from the other.
        /// </summary>
        public enum EVENT_STATUS : int
        {
            PROCCESS_OK = 0,
            PROCCESS_CANCEL = 1,
            PROCCESS_ERROR = 2,
            UNIT_WAS_RESET = 3,
            FINISHED = PROCCESS_OK,
            ERROR = PROCCESS_ERROR

        }
        public delegate void eventHasOcurredHandler(EVENT_STATUS status,string message);

        public bool EnableControl;
        public bool unitConnected;
        public bool showCRCError;
        /// <summary>
        /// Set once the unit has been reset or an error has been reported; it blocks repeats until
        /// SetConnection clears it.
        /// </summary>
        public bool reseted;
        /// <summary>
        /// When true, the success path sends the reset command without waiting for a reply.
        /// </summary>
        public bool IsResetNoWait { get; set; }
        public int timeToWaitOnFinalize;
        private KUploadBase.KUploadBase kUploadBase;
        private Connection currentConnection;
        /// <summary>
        /// Returns the progress bar and both labels to their starting text and value.
        /// </summary>
        public void initControl(bool enabled)
        {
            this.progressBar1.Value = 0;
            this.lb_progress.Text = "Progress";
            this.lb_sendStatus.Text = "0%";

        }

        /// <summary>
        /// These properties forward straight to the KUploadBase created in the constructor, so they
        /// work before SetConnection is called.
        /// </summary>
        public string ConnectedModelName
        {
            get { return kUploadBase.connectedModelName; }
            set { kUploadBase.connectedModelName = value; }
        }

        public int KnetID
        {
            get { return kUploadBase.knetId; }
            set { kUploadBase.knetId = value; }
        }
        public bool KnetIDEnabled
        {
            get { return kUploadBase.knetDependent; }
            set { kUploadBase.knetDependent = value; }
        }


    
        public KUpdateControlBasic()
        {
            InitializeComponent();
            kUploadBase = new KUploadBase.KUploadBase();
        
        }
        /// <summary>
        /// Must run before initUpload. It hands the connection to KUploadBase, subscribes to its
        /// events and clears reseted for a new session.
        /// </summary>
        public void SetConnection(Connection connection)
        {
            currentConnection = connection;
            kUploadBase.SetConnection(connection);
            kUploadBase.e_eventHasOcurred += new KUploadBase.KUploadBase.eventHasOcurredHandler(kUploadBase_e_eventHasOcurred);
            this.reseted = false;

        }
        public void SetFile(string file)
        {

            kUploadBase.FileName = file;
        }

        /// <summary>
        /// KUploadBase raises events on the upload thread. BeginInvoke re-posts the call to the UI
        /// thread and returns immediately, so the worker does not wait on the UI.
        /// </summary>
        private void checkForEvents(KUploadBase.KUploadBase.EVENT_STATUS status, string message)
        {

            if (this.InvokeRequired)
            {
                checkForEventsDelegate d = new checkForEventsDelegate(checkForEvents);
                this.BeginInvoke(d, new object[] { status, message });
                return;
            }

            switch (status)
            {

                // A disconnect during upload is reported as an error only if no reset or error has
                // happened yet.
                case KUploadBase.KUploadBase.EVENT_STATUS.UPLOAD_ENDED_WITH_DISCONNECT:
                    if(!reseted)
                    {
                        eventHasOcurred(kUpload.KUpdateControlBasic.EVENT_STATUS.PROCCESS_ERROR, "Unknown Error");
                        this.reseted = true;
                    }
                    break;

                case KUploadBase.KUploadBase.EVENT_STATUS.UPLOAD_STATUS_CHANGE:
                    this.lb_sendStatus.Text = message;
                    break;

                case KUploadBase.KUploadBase.EVENT_STATUS.UPLOAD_STEP_CHANGE:
                    lb_progress.Text = message;
                    break;

                // The file-size message sets the bar's Maximum, and progress messages are parsed
                // on the same scale. For example, a size of 2048 and a progress of 1024 show the
                // bar half full.
                case KUploadBase.KUploadBase.EVENT_STATUS.UPLOAD_FILE_SIZE:
                    progressBar1.Maximum = int.Parse(message);
                    break;

                case KUploadBase.KUploadBase.EVENT_STATUS.UPLOAD_PROGRESS_CHANGE:
                    progressBar1.Value = int.Parse(message);
                    break;
                // The first success sends #RESET\r, waiting for the reply unless IsResetNoWait is
                // set, and disconnects unless the link is a COM port. PROCCESS_OK is raised even
                // when reseted was already set.
                case KUploadBase.KUploadBase.EVENT_STATUS.UPLOAD_OK:
                    lb_progress.Text = "Upload Finished";
                    if (!reseted)
                    {
                        if (IsResetNoWait) currentConnection.Send("#RESET\r");
                        else
                            currentConnection.SendWaitResponse("#RESET\r");
                        if (currentConnection.getConnectionParams().connection_type != KComm.Parameters.CONNECTION_TYPE.CONN_COM_PORT)
                        {
                            this.currentConnection.Disconnect();
                        }
                        this.reseted = true;
                    }
                    eventHasOcurred(EVENT_STATUS.PROCCESS_OK, "Upload Finished");
                    break;
                // No reset is sent and no event is raised; only the label changes.
                case KUploadBase.KUploadBase.EVENT_STATUS.UPLOAD_OK_NO_RESET:
                    lb_progress.Text = "Upload Finished";
                    break;
                case KUploadBase.KUploadBase.EVENT_STATUS.UPLOAD_ERROR:
                    if (!reseted)
                    {
                        eventHasOcurred(EVENT_STATUS.PROCCESS_ERROR, "Upload Error");
                        this.reseted = true;
                    }
                    break;
                // This case does not check reseted, so it can be reported more than once.
                case KUploadBase.KUploadBase.EVENT_STATUS.NO_CONNECTION:
                    eventHasOcurred(EVENT_STATUS.PROCCESS_ERROR, "No Connection");
                    break;
                case KUploadBase.KUploadBase.EVENT_STATUS.FORMAT_STARTED:
                    lb_progress.Text = "Formating file system...";
                    break;
                case KUploadBase.KUploadBase.EVENT_STATUS.FORMAT_ENDED:
                    lb_progress.Text = "Format finished";
                    break;
                // Any other KUploadBase status counts as an upload error and is reported once per
                // session.
                default:
                    if (!reseted)
                    {
                        eventHasOcurred(EVENT_STATUS.PROCCESS_ERROR, "Upload Error");
                        this.reseted = true;
                    }
                    break;
            }
        }
        void kUploadBase_e_eventHasOcurred(KUploadBase.KUploadBase.EVENT_STATUS status, string message)
        {
            checkForEvents(status, message);
        }

        /// <summary>
        /// Runs KUploadBase.Upload on a new foreground thread and returns at once; results come
        /// back through the events handled in checkForEvents.
        /// </summary>
        public void initUpload()
        {
            Thread uploadThread = new Thread(kUploadBase.Upload);
            uploadThread.Start();

        }

        /// <summary>
        /// Raises e_eventHasOcurred only when a handler is attached. Calls from checkForEvents
        /// arrive here on the UI thread.
        /// </summary>
        public void eventHasOcurred(kUpload.KUpdateControlBasic.EVENT_STATUS ev, string message)
        {
            if (e_eventHasOcurred != null)
            {
                this.e_eventHasOcurred(ev, message);
            }
        }

        [CategoryAttribute("KUploadControlBase"), DescriptionAttribute("Fires when a event has ocurred.")]
        public event eventHasOcurredHandler e_eventHasOcurred;
        
        




    }
}
