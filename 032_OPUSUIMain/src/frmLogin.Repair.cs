// frmRepairDatabase (login-screen mode): the repairs of the database chosen on the login form
// (the login that SetOpusGlobal keeps in step with the server and database boxes), through 070's DBManager.
namespace OPUS.UI.Main
{
    using System;
    using System.Windows.Forms;
    using OPUS.DataAccess;
    using OPUS.Global;

    public partial class frmLogin
    {
        internal void RepairViews(OpusGlobal opusGlobal, ProgressBar pBar)
        {
            Repair(opusGlobal, dbManager => dbManager.RepairViews(pBar));
        }

        internal void RepairSP(OpusGlobal opusGlobal, ProgressBar pBar)
        {
            Repair(opusGlobal, dbManager => dbManager.RepairSP(pBar));
        }

        internal void RepairDatabase(OpusGlobal opusGlobal, ProgressBar pBar)
        {
            Repair(opusGlobal, dbManager => dbManager.RepairDB(pBar));
        }

        private void Repair(OpusGlobal opusGlobal, Func<DBManager, bool> repair)
        {
            Cursor current = Cursor.Current;
            try
            {
                Cursor.Current = Cursors.WaitCursor;
                repair(new DBManager(Application.ProductVersion, opusGlobal.App.Build, opusGlobal.LoginInfo));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = current;
            }
        }
    }
}
