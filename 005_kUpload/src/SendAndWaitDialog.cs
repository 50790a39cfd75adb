/*
 * Modal wait dialog that sends a command on a background thread and closes itself with OK once the
 * reply has arrived. The constructor starts the send, and a 500 ms timer polls the finished flag.
 * When the flag is set, the timer stops and the dialog closes, leaving the reply in response.
 */
using System;
using System.Threading;
using System.Windows.Forms;
using KComm.Connections;

namespace kUpload
{
    public partial class SendAndWaitDialog : KMain.KForm
    {
        private bool finished;
        public string response="";
        Connection connection;
        long timeOut;
        string command;
        public SendAndWaitDialog(string Text,string command,long timeOut,Connection connection)
        {
            this.command = command;
            this.timeOut = timeOut;
            this.connection = connection;
            InitializeComponent();
            this.label1.Text = Text;
            Thread thread = new Thread(sendcommand);
            thread.Start();
        }
        void sendcommand()
        {
            // response is assigned before finished is set, so the timer closes the dialog only
            // after the reply is stored.
            response = connection.SendWaitResponse(command, timeOut);
            finished = true;

        }
        private void timer1_Tick(object sender, EventArgs e)
        {
            if (finished)
            {
                timer1.Stop();
                this.DialogResult = DialogResult.OK;
            }
        }

        private void WaitDialog_Load(object sender, EventArgs e)
        {
            timer1.Start();
        }
        void CloseDialog()
        {
            timer1.Stop();
            this.DialogResult = DialogResult.OK;

        }





    }
}
