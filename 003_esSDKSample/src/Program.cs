/*
 * Starts the Windows Forms message loop on an STA thread, showing the SDK sample form.
 */
using System;
using System.Windows.Forms;

namespace esSDKSample
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new frmSDKSample());
        }
    }
}
