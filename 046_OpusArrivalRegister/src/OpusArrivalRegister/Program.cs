using System;
using System.Windows.Forms;

namespace OpusArrivalRegister
{
    /// <summary>
    /// Windows Forms needs the single-threaded apartment on the UI thread, so STAThread must stay
    /// on Main.
    /// </summary>
    static class Program
    {
        /// <summary>
        /// Main entry point for application
        /// </summary>
        /// 
        [STAThread]
        static void Main()
        {
            // Arguments: clinic server database password (App.Run's own order); without them the login.
            string[] args = Environment.GetCommandLineArgs();
            if (args.Length < 2)
            {
                new App().Run();
                return;
            }
            new App().Run(args.Length > 1 ? args[1] : "", args.Length > 2 ? args[2] : "",
                          args.Length > 3 ? args[3] : "", args.Length > 4 ? args[4] : "");
        }

    }
}
