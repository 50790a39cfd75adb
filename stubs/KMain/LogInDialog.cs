// Replaces the maker's UI library KMain (not in the repo): the login to a secured unit, sent over
// the open connection the way 004 logs in ("#LOGIN ADMIN,<password>\r", answered
// "~01@LOGIN ADMIN,<password> OK" or with ERR).
using System;
using System.Drawing;
using System.Windows.Forms;
using KComm.Connections;
using KComm.Protocols;
using KMain.KControls;

namespace KMain
{
    public class LogInDialog : KDialog
    {
        private readonly Connection connection;
        private readonly ComboBox user = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Location = new Point(100, 16), Width = 150 };
        private readonly TextBox password = new TextBox { UseSystemPasswordChar = true, Location = new Point(100, 48), Width = 150 };
        private readonly Label status = new Label { AutoSize = true, ForeColor = KStyle.K_STYLE_ERROR_COLOR, Location = new Point(14, 80) };

        /// <summary>Only the administrator may log in (the user choice is locked to Admin).</summary>
        public bool onlyAdmin { get; set; }

        public LogInDialog(Connection connection)
        {
            this.connection = connection;
            Text = "Log In";
            ClientSize = new Size(270, 140);
            user.Items.AddRange(new object[] { "Admin", "User" });
            user.SelectedIndex = 0;
            Controls.Add(new Label { Text = "Login as:", AutoSize = true, Location = new Point(14, 19) });
            Controls.Add(new Label { Text = "Password:", AutoSize = true, Location = new Point(14, 51) });
            Controls.Add(user);
            Controls.Add(password);
            Controls.Add(status);
            var ok = new KButton { ButtonText = "OK", Size = new Size(75, 25), Location = new Point(94, 104) };
            var cancel = new KButton { ButtonText = "Cancel", DialogResult = DialogResult.Cancel, Size = new Size(75, 25), Location = new Point(175, 104) };
            ok.Click += (s, e) => { if (LogIn(user.SelectedIndex == 0, password.Text)) DialogResult = DialogResult.OK; };
            Controls.Add(ok);
            Controls.Add(cancel);
            AcceptButton = ok;
            CancelButton = cancel;
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            if (onlyAdmin) { user.SelectedIndex = 0; user.Enabled = false; }
        }

        /// <summary>Logs in over the connection; on success the protocol records who logged in.</summary>
        public bool LogIn(bool admin, string pass)
        {
            string reply = connection.SendCommandWaitResponse("LOGIN", new[] { admin ? "ADMIN" : "USER", pass }, false, false);
            if (reply.Contains("ERR") || !reply.TrimEnd().EndsWith("OK"))
            {
                status.Text = reply == "" ? "The unit did not answer." : "Wrong password.";
                return false;
            }
            connection.protocol.loginType = admin ? Protocol.LOGIN.LOGIN_ADMIN : Protocol.LOGIN.LOGIN_USER;
            return true;
        }
    }
}
