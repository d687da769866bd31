using System;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.Main;

namespace OPUS.Main
{
    /// <summary>
    /// The desktop program's start: visual styles, the exception handler, the session globals, the login and then
    /// the main window.
    /// </summary>
    static partial class Program
    {
        [STAThread]
        static void Main(string[] args)
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.ThreadException += new System.Threading.ThreadExceptionEventHandler(new CustomExceptionHandler().OnThreadException);

            OpusGlobal.Instance();
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().AddSubscriber(new Rallavik.UI.Wpf.Base.OpenViewSubscriber());

            DialogResult result;
            using (frmLogin login = new frmLogin(false, "", "", "", "", "", "", false, false, false))
            {
                result = login.ShowDialog();
            }
            if (result == DialogResult.OK)
            {
                RunMainWindow(args);
            }
        }

        /// <summary>Creates frmOPUS and runs it (program.MainWindow.cs).</summary>
        static partial void RunMainWindow(string[] args);
    }
}
