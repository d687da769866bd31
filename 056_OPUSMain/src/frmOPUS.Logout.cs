// File > Log out (the designer wires mnuLogout_Click), the closing of
// the main window (Logout(true, false, false)), the smart-card timer when the card is pulled out (true, true, false),
// the unlock of a locked patient record, which asks another user to log in over the open windows (false, true, false),
// and Elderix's logout request (PerformLogout). Logging out ends the session in OpusGlobal (Logout: no active user, no
// login info); then the login (032's frmLogin, as the start shows it) is shown again where asked, and the program closes
// when it is not completed; a completed login moves the V8 command watcher to the new session's server and database.
using System;
using System.Windows.Forms;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void mnuLogout_Click(object sender, EventArgs e)
        {
            try
            {
                Logout(true, true, false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Ends the session: closeWindows closes the windows open in the main window first; showLogin asks for a
        /// login again (the program closes when it is cancelled); fromElderix: Elderix asked for it and logs in itself.</summary>
        private void Logout(bool closeWindows, bool showLogin, bool fromElderix)
        {
            if (closeWindows)
            {
                foreach (Form child in this.MdiChildren)
                {
                    child.Close();
                }
            }
            _objGlobal.Logout(this);
            if (showLogin && !fromElderix)
            {
                DialogResult result;
                using (OPUS.UI.Main.frmLogin login = new OPUS.UI.Main.frmLogin(false, "", "", "", "", "", "", false, false, false))
                {
                    result = login.ShowDialog(this);
                }
                if (result == DialogResult.OK)
                    StartElderixCommandWatcher();
                if (result != DialogResult.OK && !_objGlobal.IsOpusClosing)
                {
                    _objGlobal.IsOpusClosing = true;
                    this.Close();
                }
            }
        }

        /// <summary>Elderix's logout request: the windows close and the session ends; Elderix shows its own login.</summary>
        private void PerformLogout()
        {
            _elderixPerformingLogout = true;
            try
            {
                Logout(true, false, true);
            }
            finally
            {
                _elderixPerformingLogout = false;
            }
        }
    }
}
