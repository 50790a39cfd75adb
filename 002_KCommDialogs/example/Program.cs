// Example for the KCommDialogs library: connect through ConnectionDlg, then show the unit's
// details in DeviceDetails on that connection, editable.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using KCommDialogs;

namespace KCommDialogsExample
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            ConnectionDlg dialog = new ConnectionDlg();
            dialog.enableConnectionType(true, true, true, true);
            if (dialog.ShowDialog() != DialogResult.OK)
                return;

            DeviceDetails details = new DeviceDetails();
            details.SetConnection(dialog.connect);
            details.SetEditable(true);
            details.SetGroupIdsToPresent(new List<string> { "Unit Info", "Connectivity" });
            details.ShowDialog();
            dialog.connect.Disconnect();
        }
    }
}
