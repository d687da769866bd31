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
           
        }

    }
}
