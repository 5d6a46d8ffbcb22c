/*
 * Runs the Windows Forms message loop on one main form.
 */
using System;
using System.Windows.Forms;

namespace NetworkCheck
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            // Blocks until that form closes, then Main returns.
            Application.Run(new frmMain());
        }
    }
}
