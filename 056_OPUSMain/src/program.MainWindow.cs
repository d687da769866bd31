/*
 * Runs frmOPUS with the startup arguments until that window closes.
 */
using System.Windows.Forms;

namespace OPUS.Main
{
    static partial class Program
    {
        static partial void RunMainWindow(string[] args)
        {
            Application.Run(new frmOPUS(args));
        }
    }
}
