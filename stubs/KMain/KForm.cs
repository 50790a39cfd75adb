// Replaces the maker's UI library KMain (not in the repo): the base forms of the programs, plain
// Windows Forms windows with the maker's switches for the title bar and a busy indicator.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace KMain
{
    public class KForm : Form
    {
        private bool resizable = true;
        private Timer fadeTimer;
        private Timer sandTimer;
        private Label sandLabel;
        private DateTime sandEnd;

        public bool ShowBackImage { get; set; }
        public bool FadeOnOpen { get; set; }

        public KForm()
        {
            BackColor = KStyle.K_FORM_BACK_COLOR;
            StartPosition = FormStartPosition.CenterParent;
        }

        public bool Resizable
        {
            get { return resizable; }
            set { resizable = value; FormBorderStyle = value ? FormBorderStyle.Sizable : FormBorderStyle.FixedSingle; }
        }

        public bool ShowClose { get { return ControlBox; } set { ControlBox = value; } }
        public bool ShowMaximize { get { return MaximizeBox; } set { MaximizeBox = value; } }
        public bool ShowMinimize { get { return MinimizeBox; } set { MinimizeBox = value; } }
        public bool ShowTitleIcon { get { return ShowIcon; } set { ShowIcon = value; } }

        /// <summary>Shows the form modally, fading it in when FadeOnOpen is set.</summary>
        public DialogResult ShowKDialog()
        {
            return ShowDialog();
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            if (!FadeOnOpen) return;
            Opacity = 0.2;
            fadeTimer = new Timer { Interval = 30 };
            fadeTimer.Tick += (s, a) =>
            {
                Opacity = Math.Min(1.0, Opacity + 0.1);
                if (Opacity >= 1.0) fadeTimer.Stop();
            };
            fadeTimer.Start();
        }

        /// <summary>Prepares the busy indicator: a "Please wait" label over the form.</summary>
        protected void InitSandClock()
        {
            if (sandLabel != null) return;
            sandLabel = new Label { AutoSize = true, Visible = false, BackColor = Color.LightYellow, Font = new Font(Font, FontStyle.Bold) };
            Controls.Add(sandLabel);
            sandTimer = new Timer();
            sandTimer.Tick += (s, a) =>
            {
                if (sandEnd != DateTime.MaxValue && DateTime.Now >= sandEnd) { EndSandClock(); return; }
                string dots = sandLabel.Text.EndsWith("...") ? "" : sandLabel.Text.Substring("Please wait".Length) + ".";
                sandLabel.Text = "Please wait" + dots;
            };
        }

        /// <summary>Shows the busy indicator, animated every interval ms, until EndSandClock.</summary>
        protected void BeginSandClock(int interval)
        {
            BeginSandClock(interval, 0);
        }

        /// <summary>As above; with a duration (ms) above 0 the indicator ends by itself after it.</summary>
        protected void BeginSandClock(int interval, int duration)
        {
            InitSandClock();
            sandEnd = duration > 0 ? DateTime.Now.AddMilliseconds(duration) : DateTime.MaxValue;
            sandLabel.Text = "Please wait";
            sandLabel.Location = new Point((ClientSize.Width - sandLabel.PreferredWidth) / 2, ClientSize.Height / 2);
            sandLabel.Visible = true;
            sandLabel.BringToFront();
            UseWaitCursor = true;
            sandTimer.Interval = Math.Max(interval, 100);
            sandTimer.Start();
        }

        protected void EndSandClock()
        {
            if (sandTimer == null) return;
            sandTimer.Stop();
            sandLabel.Visible = false;
            UseWaitCursor = false;
        }
    }

    /// <summary>The base of the programs' dialogs: fixed size, no minimize or maximize.</summary>
    public class KDialog : KForm
    {
        public KDialog()
        {
            Resizable = false;
            ShowMaximize = false;
            ShowMinimize = false;
            ShowInTaskbar = false;
        }
    }
}

namespace KMain.KForms
{
    /// <summary>The base of a program's main window.</summary>
    public class KFormBaseNoCorners : KForm
    {
    }
}
