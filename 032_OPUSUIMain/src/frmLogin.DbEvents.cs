// UpdateDB's call goes to the partial declaration in frmLogin.Main.cs, which DbEventsViewer(bool) below implements.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Diagnostics;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.General;
using OPUS.DataAccess;
using System.Data.SqlClient;
using OPUS.Global;
using System.Configuration;

namespace OPUS.UI.Main
{
    public partial class frmLogin : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// The system menu's DbEventsViewer item calls this overload, so the direct SQL login
        /// dialog is always shown before the viewer.
        /// </summary>
        void DbEventsViewer()
        {
            DbEventsViewer(true);
        }

        /// <summary>
        /// When loginSqlDirect is false, the SQL login step is skipped and the viewer opens at
        /// once.
        /// </summary>
        partial void DbEventsViewer(bool loginSqlDirect)
        {
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                // Brings the shared login info in step with the form's server and database boxes
                // before LoginInfo is read below.
                SetOpusGlobal(false);
                SetServerSettingsFooter();

                LoginInfo opusLoginInfo = opusGlobal.LoginInfo;

                // This starts as None, so when the login step is skipped the check below rests on
                // loginSqlDirect alone.
                DialogResult result = DialogResult.None;

                if (loginSqlDirect)
                {
                    frmLoginSqlDirect frmLoginSqlDirect = new frmLoginSqlDirect(opusLoginInfo);
                    result = frmLoginSqlDirect.ShowDialog();
                    // A form shown with ShowDialog is not disposed when it closes, so it is
                    // disposed here.
                    frmLoginSqlDirect.Dispose();
                    this.Refresh();
                }

                // The viewer opens only after the SQL login returned OK, or when that login was
                // skipped; any other result ends here.
                if (result == DialogResult.OK || !loginSqlDirect)
                {
                    frmDbEventsViewer frmDbEventsViewer = new frmDbEventsViewer();
                    frmDbEventsViewer.ShowDialog();
                    frmDbEventsViewer.Dispose();
                    this.Refresh();
                }
            }
            catch (System.Exception ex)
            {
                // Exceptions from either dialog are traced and passed to HandleError instead of
                // reaching the menu dispatch.
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }
        }
    }
}
