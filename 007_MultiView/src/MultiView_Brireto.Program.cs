using System;
using System.Windows.Forms;

namespace MultiView
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            // Starts the message loop on the main form, with false passed to its constructor; the
            // program ends when that form closes.
            Application.Run(new MultiView(false));

        }
    }
}
