// Replaces the maker's UI library KMain (not in the repo): its message, error, confirm, input,
// restart, splash and about dialogs, built in code. Each shows its text and returns the
// DialogResult of the button pressed.
using System;
using System.Drawing;
using System.Windows.Forms;
using KMain.KControls;

namespace KMain
{
    public enum KMessageButtons { OkCancel = 1 }

    /// <summary>
    /// A text with an OK button, and a Cancel button for questions. Button codes: bit 1 adds
    /// Cancel, 2 shows the warning icon, 4 the error icon.
    /// </summary>
    public class MessageDialog : KDialog
    {
        public enum MessageBoxButtons { OK = 0, OKCancel = 1, WarningOK = 2, WarningOKCancel = 3, ErrorOK = 4 }
        public enum Buttons { OK = 0 }
        public enum DialogButtonEnum { Ok = 0 }

        protected readonly Label textLabel = new Label { AutoSize = true, MaximumSize = new Size(440, 0), Font = new Font("Arial", 9F) };
        protected readonly PictureBox iconBox = new PictureBox { Size = new Size(32, 32), Location = new Point(14, 18), Visible = false };
        protected readonly FlowLayoutPanel buttonRow = new FlowLayoutPanel { FlowDirection = FlowDirection.RightToLeft, Dock = DockStyle.Bottom, Height = 40, Padding = new Padding(6) };
        protected readonly KButton okButton = new KButton { ButtonText = "OK", DialogResult = DialogResult.OK, Size = new Size(75, 25) };
        protected readonly KButton cancelButton = new KButton { ButtonText = "Cancel", DialogResult = DialogResult.Cancel, Size = new Size(75, 25) };

        public MessageDialog(string title, string text, bool question) : this(title, text, question ? 1 : 0)
        {
        }

        protected MessageDialog(string title, string text, int buttons)
        {
            Text = title;
            Controls.Add(textLabel);
            Controls.Add(iconBox);
            Controls.Add(buttonRow);
            if ((buttons & 1) != 0) buttonRow.Controls.Add(cancelButton);
            buttonRow.Controls.Add(okButton);
            AcceptButton = okButton;
            CancelButton = (buttons & 1) != 0 ? cancelButton : okButton;
            setText(text);
            if ((buttons & 4) != 0) setIcon(SystemIcons.Error);
            else if ((buttons & 2) != 0) setIcon(SystemIcons.Warning);
        }

        public Color backgroundColor { get { return BackColor; } set { BackColor = value; } }

        public string MessageText { get { return textLabel.Text; } }

        public void setTextColor(Color color) { textLabel.ForeColor = color; }

        public void setText(string text) { textLabel.Text = text; Fit(); }

        protected void setIcon(Icon icon)
        {
            iconBox.Image = icon == null ? null : icon.ToBitmap();
            iconBox.Visible = icon != null;
            Fit();
        }

        /// <summary>Sizes the dialog to its text, with the icon at the left and the buttons below.</summary>
        private void Fit()
        {
            bool icon = iconBox.Image != null;
            textLabel.Location = new Point(icon ? 56 : 16, 22);
            Size text = textLabel.PreferredSize;
            ClientSize = new Size(Math.Max(300, textLabel.Left + text.Width + 20),
                                  Math.Max(icon ? iconBox.Bottom : 0, textLabel.Top + text.Height) + 16 + buttonRow.Height);
        }

        public static DialogResult ShowDialog(string text, bool question)
        {
            return ShowDialog(null, "", text, question ? 1 : 0, false);
        }

        public static DialogResult ShowDialog(IWin32Window owner, string text, bool question)
        {
            return ShowDialog(owner, "", text, question ? 1 : 0, false);
        }

        public static DialogResult ShowDialog(string title, string text, int buttons, bool question)
        {
            return ShowDialog(null, title, text, buttons, question);
        }

        public static DialogResult ShowDialog(IWin32Window owner, string title, string text, KMessageButtons buttons, bool question)
        {
            return ShowDialog(owner, title, text, (int)buttons, question);
        }

        public static DialogResult ShowDialog(IWin32Window owner, string title, string text, int buttons, bool question)
        {
            using (var dlg = new MessageDialog(title, text, buttons | (question ? 1 : 0)))
                return owner == null ? dlg.ShowDialog() : dlg.ShowDialog(owner);
        }
    }

    /// <summary>An error message with an OK button; the flag shows the error icon.</summary>
    public class ErrorDialog : MessageDialog
    {
        public ErrorDialog(string text, bool showIcon) : base("Error", text, 0)
        {
            setText(text, showIcon);
        }

        public void setText(string text, bool showIcon)
        {
            setText(text);
            setIcon(showIcon ? SystemIcons.Error : null);
        }

        public new static DialogResult ShowDialog(string text, bool showIcon)
        {
            return ShowDialog(null, text, showIcon);
        }

        public new static DialogResult ShowDialog(IWin32Window owner, string text, bool showIcon)
        {
            using (var dlg = new ErrorDialog(text, showIcon))
                return owner == null ? dlg.ShowDialog() : dlg.ShowDialog(owner);
        }
    }

    /// <summary>A question with OK and Cancel and the icon chosen by Dialog_icon.</summary>
    public class ConfirmDialog : MessageDialog
    {
        public enum DIALOG_ICON { NONE, INFORMATION, QUESTION, WARNING, EXCLAMATION, ERROR }

        private DIALOG_ICON icon;

        public ConfirmDialog() : base("", "", 1)
        {
        }

        public void setText(string title, string text)
        {
            Text = title;
            setText(text);
        }

        public DIALOG_ICON Dialog_icon
        {
            get { return icon; }
            set
            {
                icon = value;
                Icon[] icons = { null, SystemIcons.Information, SystemIcons.Question, SystemIcons.Warning, SystemIcons.Exclamation, SystemIcons.Error };
                setIcon(icons[(int)value]);
            }
        }
    }

    /// <summary>Asks whether the unit is to be restarted now: OK restarts, Cancel does not.</summary>
    public class RestartUnit : MessageDialog
    {
        public RestartUnit() : base("Restart Unit", "The unit must be restarted to complete the operation.\r\nRestart the unit now?", 1 | 2)
        {
        }
    }

    /// <summary>Asks for one text; the text is handed back only on OK.</summary>
    public class InputBoxDialog : KDialog
    {
        private readonly TextBox box = new TextBox { Location = new Point(14, 36), Width = 300 };

        public InputBoxDialog(string title, string text, int lines, bool selectText, int maxLength)
        {
            Text = title;
            ClientSize = new Size(330, 110 + (lines > 1 ? (lines - 1) * 16 : 0));
            Controls.Add(new Label { Text = title, AutoSize = true, Location = new Point(12, 12) });
            box.Multiline = lines > 1;
            if (box.Multiline) box.Height = lines * 16;
            if (maxLength > 0) box.MaxLength = maxLength;
            box.Text = text ?? "";
            Controls.Add(box);
            var ok = new KButton { ButtonText = "OK", DialogResult = DialogResult.OK, Size = new Size(75, 25), Location = new Point(158, ClientSize.Height - 35) };
            var cancel = new KButton { ButtonText = "Cancel", DialogResult = DialogResult.Cancel, Size = new Size(75, 25), Location = new Point(239, ClientSize.Height - 35) };
            Controls.Add(ok);
            Controls.Add(cancel);
            AcceptButton = ok;
            CancelButton = cancel;
            if (selectText) Shown += (s, e) => box.SelectAll();
        }

        public string Value { get { return box.Text; } set { box.Text = value; } }

        public static DialogResult ShowDialog(IWin32Window owner, string title, ref string text)
        {
            return Show(owner, title, ref text, 1, true, 0);
        }

        public static DialogResult ShowDialog(string title, ref string text, int lines, bool selectText, int maxLength)
        {
            return Show(null, title, ref text, lines, selectText, maxLength);
        }

        private static DialogResult Show(IWin32Window owner, string title, ref string text, int lines, bool selectText, int maxLength)
        {
            using (var dlg = new InputBoxDialog(title, text, lines, selectText, maxLength))
            {
                DialogResult result = owner == null ? dlg.ShowDialog() : dlg.ShowDialog(owner);
                if (result == DialogResult.OK) text = dlg.Value;
                return result;
            }
        }
    }

    /// <summary>Shows the program's name and version; with CloseOnFinish it closes itself.</summary>
    public class SplashScreen : KDialog
    {
        public bool CloseOnFinish { get; set; }
        public int ShowTime { get; set; } = 1500;

        public SplashScreen()
        {
            FormBorderStyle = FormBorderStyle.None;
            StartPosition = FormStartPosition.CenterScreen;
            ClientSize = new Size(360, 120);
            Controls.Add(new Label { Text = KStyle.K_PORGRAM_NAME, Font = new Font("Arial", 16F, FontStyle.Bold), AutoSize = true, Location = new Point(20, 30) });
            Controls.Add(new Label { Text = "Version " + KStyle.K_PORGRAM_VERSION, AutoSize = true, Location = new Point(22, 70) });
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            if (!CloseOnFinish) return;
            var timer = new Timer { Interval = ShowTime };
            timer.Tick += (s, a) => { timer.Stop(); DialogResult = DialogResult.OK; };
            timer.Start();
        }
    }

    /// <summary>The program's name, version and release date, from KStyle.</summary>
    public class About : KDialog
    {
        public About()
        {
            Text = "About " + KStyle.K_PORGRAM_NAME;
            ClientSize = new Size(320, 150);
            Controls.Add(new Label { Text = KStyle.K_PORGRAM_NAME, Font = new Font("Arial", 12F, FontStyle.Bold), AutoSize = true, Location = new Point(16, 16) });
            string info = "Version " + KStyle.K_PORGRAM_VERSION;
            if (KStyle.K_PORGRAM_RELEASE_DATE != "") info += "\r\nReleased " + KStyle.K_PORGRAM_RELEASE_DATE;
            Controls.Add(new Label { Text = info, AutoSize = true, Location = new Point(18, 50) });
            var ok = new KButton { ButtonText = "OK", DialogResult = DialogResult.OK, Size = new Size(75, 25), Location = new Point(230, 112) };
            Controls.Add(ok);
            AcceptButton = ok;
            CancelButton = ok;
        }
    }
}

namespace KUploadBase
{
    /// <summary>Counts the given seconds down while the unit finishes, then closes with OK.</summary>
    public class WaitDialog : KMain.KDialog
    {
        private readonly ProgressBar bar = new ProgressBar { Location = new Point(16, 50), Width = 290 };
        private readonly Label label = new Label { AutoSize = true, Location = new Point(14, 18) };
        private readonly Timer timer = new Timer { Interval = 1000 };
        private int left;

        public WaitDialog(int seconds)
        {
            Text = "Please wait";
            ShowClose = false;
            ClientSize = new Size(322, 90);
            left = Math.Max(0, seconds);
            bar.Maximum = Math.Max(1, left);
            Controls.Add(label);
            Controls.Add(bar);
            label.Text = "Please wait " + left + " seconds...";
            timer.Tick += (s, e) =>
            {
                left--;
                bar.Value = Math.Min(bar.Maximum, bar.Maximum - Math.Max(0, left));
                label.Text = "Please wait " + Math.Max(0, left) + " seconds...";
                if (left <= 0) { timer.Stop(); DialogResult = DialogResult.OK; }
            };
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            if (left <= 0) DialogResult = DialogResult.OK;
            else timer.Start();
        }
    }
}
