/*
 * Starts the application by running the main form on a single-threaded apartment thread.
 */
using System;
using System.Windows.Forms;

namespace VS2017CSF35
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new FrmMain());
        }
    }
}
