using System;
using System.Windows.Forms;

namespace Affirmation_Text_Demo
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            // Main is marked STAThread, which the ActiveX pad and capture controls hosted on this
            // form require.
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new frmSample());
        }
    }
}
