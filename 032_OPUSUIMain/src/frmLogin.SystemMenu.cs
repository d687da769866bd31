// The items of the login form's system menu and their dispatch. The designer declares the item ids (SystemMenuID), Translate reads their texts (_resManageUsers,
// _resSelectDatabases, _resResetOpusDatabaseUser, _resDbEventsViewer, _resOptions, which nothing else reads),
// SetOpusGlobal enables 0x102/0x103/0x105/0x106 as a server and database are chosen, and the handlers stand in the
// pieces (EditUsers, SelectDatabases, ResetOpusDatabaseUser, DbEventsViewer, cmdCreateDB_Click, Expand) and in
// frmRepairDatabase. Items that have no handler (language, about, info channel, roles, office settings, remote help)
// are not added.
namespace OPUS.UI.Main
{
    using System;
    using System.Windows.Forms;
    using OPUS.Global;
    using OPUS.UI.General;
    using OPUS.UI.Main.Properties;

    public partial class frmLogin
    {
        /// <summary>
        /// Adds the items after the window's own ones; SetOpusGlobal enables and disables them as the server and database change.
        /// </summary>
        private void AddSystemMenuItems()
        {
            if (_systemMenu == null)
            {
                return;
            }
            _systemMenu.AppendSeparator();
            _systemMenu.AppendMenu((int)SystemMenuID.ManageUsersID, _resManageUsers);
            _systemMenu.AppendMenu((int)SystemMenuID.SelectDatabasesID, _resSelectDatabases);
            _systemMenu.AppendMenu((int)SystemMenuID.ResetRallavikDatabaseUserID, _resResetOpusDatabaseUser);
            _systemMenu.AppendMenu((int)SystemMenuID.DbEventsViewerID, _resDbEventsViewer);
            _systemMenu.AppendMenu((int)SystemMenuID.CreateDbID, cmdCreateDB.Text);
            _systemMenu.AppendMenu((int)SystemMenuID.RepairDatabase, Resources.frmLogin_mnuRepairDatabase);
            _systemMenu.AppendSeparator();
            _systemMenu.AppendMenu((int)SystemMenuID.OptionsID, _resOptions);
        }

        protected override void WndProc(ref Message m)
        {
            if (m.Msg == (int)WindowMessages.wmSysCommand)
            {
                switch ((int)m.WParam)
                {
                    case (int)SystemMenuID.ManageUsersID:
                        EditUsers();
                        return;
                    case (int)SystemMenuID.SelectDatabasesID:
                        SelectDatabases();
                        return;
                    case (int)SystemMenuID.ResetRallavikDatabaseUserID:
                        ResetOpusDatabaseUser();
                        return;
                    case (int)SystemMenuID.DbEventsViewerID:
                        DbEventsViewer();
                        return;
                    case (int)SystemMenuID.CreateDbID:
                        cmdCreateDB_Click(this, EventArgs.Empty);
                        return;
                    case (int)SystemMenuID.RepairDatabase:
                        SetOpusGlobal(false);
                        using (frmRepairDatabase repair = new frmRepairDatabase(this, OpusGlobal.Instance()))
                        {
                            repair.ShowDialog(this);
                        }
                        return;
                    case (int)SystemMenuID.OptionsID:
                        Expand(!_expanded);
                        return;
                }
            }
            base.WndProc(ref m);
        }
    }
}
