/*
 * Starts the Windows Forms message loop on an STA thread, showing the sample form.
 */
using System;
using System.Windows.Forms;

namespace ePadInk_API_Sample
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new frmSample());
        }
    }
}
