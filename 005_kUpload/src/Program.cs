using System;
using System.Windows.Forms;

namespace kUpload
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            // Must be called before any window is created for visual styles to apply.
            System.Windows.Forms.Application.EnableVisualStyles();
            // Runs the message loop until the main form closes.
            System.Windows.Forms.Application.Run(new kUploadMain());
        }
    }
}
