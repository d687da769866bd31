// Used by 056's frmOPUS.ElderixBrowserRefresh, after the card, cash and invoicing functions that the Elderix web client
// starts. The command hands the title of the browser page it came from
// (ElderixBridge.ValidateCommand's title); once the payment window is done, that page is brought to the front and
// reloaded (F5), as 067's PrintUI brings a program's window forward and sends it keys.
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace OPUS.UI.Main
{
    public class ElderixBrowserRefresh
    {
        [DllImport("user32.dll", EntryPoint = "SetForegroundWindow")]
        private static extern int SetForegroundWindow(int hwnd);

        /// <summary>
        /// Reloads the first window whose title begins with the given title (a browser adds its own name after the
        /// page's). Nothing happens without a title or when no such window is open.
        /// </summary>
        public void Refresh(string title)
        {
            if (string.IsNullOrWhiteSpace(title))
            {
                return;
            }

            foreach (Process process in Process.GetProcesses())
            {
                if (process.MainWindowHandle != System.IntPtr.Zero && process.MainWindowTitle.StartsWith(title))
                {
                    SetForegroundWindow(process.MainWindowHandle.ToInt32());
                    SendKeys.SendWait("{F5}");
                    return;
                }
            }
        }
    }
}
