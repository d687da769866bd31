// Started by StartUserInactivityCheck (frmOPUS.GlobalEvents.cs): the check that logs the user out after the minutes
// of inactivity the user settings give (032's frmUserSettings: "log out an inactive user", settings 9000/8-9). Each
// keyboard or mouse message of the program starts the wait again; when it runs out, the main window logs the user out
// as a pulled-out smart card does (Logout(true, true, false), on the window's thread). StartTimers starts the check
// for a logged-in user.
using System;
using System.Windows.Forms;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private sealed class UserInactiveMessageFilter : IMessageFilter
        {
            private const int WM_KEYFIRST = 0x0100, WM_KEYLAST = 0x0109, WM_MOUSEFIRST = 0x0200, WM_MOUSELAST = 0x020E;
            private readonly System.Timers.Timer _timer;

            public UserInactiveMessageFilter(int inactivityTime)
            {
                _timer = new System.Timers.Timer(inactivityTime);
                _timer.AutoReset = false;
                _timer.Elapsed += (sender, e) =>
                {
                    frmOPUS main = OPUS.Global.OpusGlobal.Instance().App.MainForm as frmOPUS;
                    if (main != null && !main.IsDisposed)
                        main.BeginInvoke((MethodInvoker)delegate { main.Logout(true, true, false); });
                };
                _timer.Start();
            }

            public bool PreFilterMessage(ref Message m)
            {
                if ((m.Msg >= WM_KEYFIRST && m.Msg <= WM_KEYLAST) || (m.Msg >= WM_MOUSEFIRST && m.Msg <= WM_MOUSELAST))
                {
                    _timer.Stop();
                    _timer.Start();
                }
                return false;
            }
        }
    }
}
