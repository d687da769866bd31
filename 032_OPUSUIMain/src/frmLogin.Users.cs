// EditUsers: the login's system menu item Manage users opens it (frmLogin.SystemMenu.cs).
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
        /// Opened from the Manage users item of the system menu; an exception from any step is
        /// traced and passed to HandleError rather than thrown.
        /// </summary>
        private void EditUsers()
        {
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                SetOpusGlobal(false);
                SetServerSettingsFooter();

                // Without a login, the method opens nothing and shows no message.
                if (opusGlobal.LoginInfo != null)
                {
                    frmUser usr = new frmUser(true);
                    usr.ShowDialog(this);
                    this.Refresh();
                    if (opusGlobal.App.UsesActiveDirectory)
                    {
                        // _domainsOk records whether the domains could be read again after the
                        // user editor closed.
                        _domainsOk = ReadDomains(false);
                    }
                    // Passes the current state rather than its negation, so the form keeps its
                    // expanded or collapsed state instead of toggling it as the Options item does.
                    Expand(_expanded);
                }
            }
            catch (System.Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }

        }
    }
}
