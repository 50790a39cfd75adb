// Replaces the maker's UI library KMain (not in the repo): its ClickOnce helpers. ClickOnce is
// not to be had here, so these work without it.
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Microsoft.Win32;

namespace KMain.Publish
{
    public static class PublishInstallationUtil
    {
        /// <summary>
        /// Points the DisplayIcon of the program's uninstall entry (found by its product name) at
        /// the running program, so Add/Remove Programs shows its icon.
        /// </summary>
        public static void SetAddRemoveProgramsIcon()
        {
            string exe = Application.ExecutablePath;
            if (!File.Exists(exe)) return;
            using (RegistryKey uninstall = Registry.CurrentUser.OpenSubKey(@"Software\Microsoft\Windows\CurrentVersion\Uninstall"))
            {
                if (uninstall == null) return;
                foreach (string name in uninstall.GetSubKeyNames())
                {
                    using (RegistryKey app = uninstall.OpenSubKey(name, true))
                    {
                        if (app != null && Equals(app.GetValue("DisplayName"), Application.ProductName))
                            app.SetValue("DisplayIcon", exe + ",0");
                    }
                }
            }
        }
    }
}

namespace kUpdateControl
{
    /// <summary>
    /// "Check for updates": updates come only through a ClickOnce deployment, which this copy is
    /// not, so the dialog tells the user so. No update server is contacted.
    /// </summary>
    public class AppVersionUpdaterDialog : KMain.KDialog
    {
        readonly Label message = new Label { AutoSize = true, Location = new Point(14, 18) };

        public AppVersionUpdaterDialog()
        {
            Text = "Check for updates";
            ClientSize = new Size(340, 110);
            Controls.Add(message);
            var ok = new KMain.KControls.KButton { ButtonText = "OK", DialogResult = DialogResult.OK, Size = new Size(75, 25), Location = new Point(250, 72) };
            Controls.Add(ok);
            AcceptButton = ok;
            CancelButton = ok;
        }

        /// <summary>The program's name is set after the dialog is made, so the text is built when it is shown.</summary>
        protected override void OnLoad(EventArgs e)
        {
            message.Text = "This copy of " + KMain.KStyle.K_PORGRAM_NAME + " was not installed through ClickOnce,\r\nso it cannot check for updates.";
            base.OnLoad(e);
        }
    }
}
