/*
 * Sets up a SQL Server login and per-database users for the application's configured database
 * account, working through an elevated connection taken from the direct SQL login dialog. The bool
 * overload and ResetOpusDatabaseUser both copy the global LoginInfo and swap in that dialog's last
 * connection string. They pass the copy and the account to the worker overload. The worker scans
 * the server's databases, lets the user tick which ones the account may use, then creates, remaps
 * or drops users to match. ResetOpusDatabaseUser first replaces the account with credentials from
 * the application settings, saves them and tests a connection to the first ticked database.
 * Problems are reported through message boxes, Trace output and HandleError, and exceptions are
 * mostly caught inside each method.
 */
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
    using DBManager = OPUS.DataAccess.DBManager;
    public partial class frmLogin : OPUS.UI.General.frmBase
    {
        #region Private Procedures


        /// <summary>
        /// SelectDatabases.
        /// </summary>
        bool SelectDatabases()
        {
            // Runs the full flow with the direct SQL login dialog shown first; the result is the
            // bool overload's outcome unchanged.
            return SelectDatabases(true);
        }

        /// <summary>
        /// SelectDatabases.
        /// </summary>
        bool SelectDatabases(bool loginSqlDirect)
        {
            // ok stays false on every path except a successful worker run, so a cancelled dialog,
            // a missing global login or an empty last connection string all give false. With
            // loginSqlDirect false, the dialog is skipped and the connection string the dialog
            // last produced is reused.
            bool ok = false;

            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                // These run before LoginInfo is read, so the login used below is taken from the
                // singleton as they leave it.
                SetOpusGlobal(false);
                SetServerSettingsFooter();

                LoginInfo opusLoginInfo = opusGlobal.LoginInfo;

                if (opusLoginInfo != null)
                {
                    DialogResult result = DialogResult.None;

                    if (loginSqlDirect)
                    {
                        // The dialog receives the current login and the _v8Saas flag. Only its
                        // DialogResult is kept here; the connection it ended with is read
                        // afterwards through LastConnectionString.
                        frmLoginSqlDirect frmLoginSqlDirect = new frmLoginSqlDirect(opusLoginInfo, true, _v8Saas);
                        result = frmLoginSqlDirect.ShowDialog();
                        this.Refresh();
                    }

                    // When loginSqlDirect is false, result is still None, so this branch is
                    // reached only through the second test.
                    if (result == DialogResult.OK || !loginSqlDirect)
                    {

                        // An empty last connection string means no elevated connection is known,
                        // and the method then returns false without showing any message.
                        if (frmLoginSqlDirect.LastConnectionString != "")
                        {
                            // The copy keeps the global login's other settings but connects with
                            // the elevated connection string, while opusLoginInfo still names the
                            // account to set up; the worker only reads opusLoginInfo, so the
                            // global object is not changed by this path.
                            LoginInfo impersonateLoginInfo = new LoginInfo(opusLoginInfo);
                            impersonateLoginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;
                            // Pooling is switched off on the copy before any connection is made
                            // with it.
                            if (impersonateLoginInfo.Pooling == true)
                            {
                                impersonateLoginInfo.Pooling = false;
                            }

                            Dictionary<string, bool> databaseDictionary = new Dictionary<string, bool>();

                            ok = SelectDatabases(impersonateLoginInfo, opusLoginInfo, ref databaseDictionary);

                            if (ok)
                            {
                                // After a successful run the form's database list is reloaded with
                                // GetDatabases(true).
                                GetDatabases(true);
                            }
                            else
                            {
                                UserMessage.ShowError(this, _resSelectDatabasesFailed);
                                this.Refresh();
                            }
                        }
                    }
                    else //User clicked Cancel
                    {
                        ok = false;
                    }
                }
                else
                {
                    // No global login information is available, so the generic selection failure
                    // is shown and the result is false.
                    UserMessage.ShowError(this, _resSelectDatabasesFailed);
                    this.Refresh();
                    ok = false;
                }
            }
            catch (System.Exception ex)
            {
                // Any exception from the dialogs or the worker is traced, passed to HandleError
                // and turns the result into false.
                ok = false;
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
            }

            return ok;
        }



        /// <summary>
        /// SelectDatabases.
        /// </summary>
        bool SelectDatabases(LoginInfo impersonateLoginInfo, LoginInfo opusLoginInfo, ref Dictionary<string, bool> databaseDictionary)
        {

            // ok ends as the outcome of the last step that assigned it: the login setup, or the
            // user handling of the last dictionary entry processed. A cancelled selection dialog
            // and a server with no databases both return true, while an empty stored account name
            // returns false before any connection is made.
            bool ok = false;

            /////// Do not continue if the Db account is not saved
            if (opusLoginInfo.DbUserName == "")//If not yet saved
            {
                ok = false;
                return ok;
            }


            // The wait cursor is restored before the selection dialog opens, set again after OK,
            // and always restored in finally.
            Cursor currCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            string origApplName = "";
            // dbLoginInfo is a private copy of the elevated login whose ApplicationName gets a ",
            // SelectDatabases" suffix, and dbManager is built from it. Around each call below, the
            // suffix is swapped and then put back. For example, with ApplicationName "App" the
            // user check runs under "App, SQLUserExists" and is reset to "App, SelectDatabases"
            // afterwards.
            LoginInfo dbLoginInfo = new LoginInfo(impersonateLoginInfo);
            dbLoginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", SelectDatabases";
            if (dbLoginInfo.Pooling == true)
            {
                dbLoginInfo.Pooling = false;
            }
            DBManager dbManager = new DBManager(dbLoginInfo);
            // sqlError receives the server error number from every DBManager call that takes it by
            // ref, and the next call overwrites it, so each test of it reflects only the most
            // recent call.
            int sqlError = 0;


            try
            {

                if (impersonateLoginInfo != null)
                {

                    // Database names are listed through the elevated login. An empty list leads to
                    // the no-databases message and a true result with the dictionary left empty.
                    List<string> listDatabaseNames = GetDatabases(dbLoginInfo);

                    if (listDatabaseNames.Count > 0)
                    {

                        // First pass: for each database, this works out whether the account is
                        // already fully set up there. That value is stored for the database and
                        // handed to the selection dialog.
                        foreach (string databaseName in listDatabaseNames)
                        {
                            bool dbUserExists = false;
                            bool userExists = false;//SQL DB user exists
                            bool loginExistsInDB = false;
                            bool dbLoginOk = false;

                            try
                            {
                                origApplName = dbLoginInfo.ApplicationName;
                                dbLoginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", SQLUserExists";
                                // The database user is looked up under the capitalized account
                                // name, while the role check and the mapped-login check below use
                                // the name exactly as stored.
                                DBManager.UserExistsResult userExistsResult = dbManager.SQLUserExists(Functions.Capitalize(opusLoginInfo.DbUserName), databaseName, ref sqlError);
                                dbLoginInfo.ApplicationName = origApplName;

                                if (userExistsResult == DBManager.UserExistsResult.UserExists)
                                {
                                    // loginExistsInDB means a database user with the capitalized
                                    // name exists. The role check and the mapped-login check run
                                    // only in that case, so a database without the user keeps all
                                    // three flags false.
                                    loginExistsInDB = true;

                                    origApplName = dbLoginInfo.ApplicationName;
                                    dbLoginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", SQLUserExistsInRole";
                                    DBManager.UserExistsInRoleResult userExistsInRoleResult = dbManager.SQLUserExistsInRole(databaseName, DBManager.SQLDatabaseRole.opus_recipient_member_role, opusLoginInfo.DbUserName, ref sqlError);
                                    dbLoginInfo.ApplicationName = origApplName;
                                    if (userExistsInRoleResult == DBManager.UserExistsInRoleResult.UserExistsInRole)
                                    {
                                        dbUserExists = true;
                                    }

                                    //Even if it does not exists we continue to check if user is ok
                                    origApplName = dbLoginInfo.ApplicationName;
                                    dbLoginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", SQLGetUsersLogin";
                                    string _dbLoginName = "";
                                    DBManager.GetUsersLoginResult getUsersLoginResult = dbManager.SQLGetUsersLogin(opusLoginInfo.DbUserName, databaseName, ref _dbLoginName, ref sqlError);
                                    dbLoginInfo.ApplicationName = origApplName;
                                    // userExists compares the login mapped to the database user
                                    // with the account name, ignoring case; for example "OPUSUSER"
                                    // and "OpusUser" match. If the call does not return Ok,
                                    // userExists stays false.
                                    if (getUsersLoginResult == DBManager.GetUsersLoginResult.Ok) userExists = (_dbLoginName.ToLower() == opusLoginInfo.DbUserName.ToLower());
                                }//else database ok, but user does not exist already for this database
                            }
                            catch (SqlException ex)
                            {
                                // Error number 15198 is dropped without tracing or HandleError,
                                // and any other SqlException is reported. In both cases all three
                                // flags are cleared, so the database is listed as not set up.
                                if (ex.Number != 15198)
                                {
                                    Trace.WriteLine(string.Format("Exception: {0} ({1})", ex.Message, ex.Number));
                                    this.HandleError(ex);
                                }
                                loginExistsInDB = false;
                                userExists = false;
                                dbUserExists = false;
                            }
                            catch (System.Exception ex)
                            {
                                // Other exceptions are reported, but the flags keep whatever
                                // values they had when the exception was thrown.
                                Trace.WriteLine("Exception: " + ex.Message);
                                this.HandleError(ex);
                            }

                            // A database counts as set up only when all three checks passed: the
                            // user exists, it is in opus_recipient_member_role, and its login is
                            // the account.
                            dbLoginOk = ((loginExistsInDB) && (userExists) && (dbUserExists));

                            // A name listed twice keeps the value from its first occurrence.
                            if (!databaseDictionary.ContainsKey(databaseName))
                            {
                                databaseDictionary.Add(databaseName, dbLoginOk);
                            }
                        }

                        Cursor.Current = currCursor;


                        // The dictionary goes to the dialog by ref. After OK, the code below reads
                        // each value as whether the user chose that database.
                        frmSelectDatabases frmSelectDatabases = new frmSelectDatabases(ref databaseDictionary);

                        DialogResult dialogResult = frmSelectDatabases.ShowDialog();
                        this.Refresh();

                        if (dialogResult == DialogResult.OK)
                        {
                            // On OK, the login is first ensured at server level, and only then
                            // does the per-database work start.
                            Cursor.Current = Cursors.WaitCursor;


                            origApplName = dbLoginInfo.ApplicationName;
                            dbLoginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", SQLLoginExists";
                            // The starting LoginExists value is replaced by the call result at
                            // once. Both LoginExists and Ok are taken to mean the login is already
                            // present.
                            DBManager.LoginExistsResult loginExistsResult = DBManager.LoginExistsResult.LoginExists;
                            loginExistsResult = dbManager.SQLLoginExists(opusLoginInfo.DbUserName, ref sqlError);
                            dbLoginInfo.ApplicationName = origApplName;

                            if (loginExistsResult == DBManager.LoginExistsResult.LoginExists || loginExistsResult == DBManager.LoginExistsResult.Ok)
                            {
                                if (!opusLoginInfo.IntegratedSecurity)
                                {
                                    // For SQL authentication, the existing login's password is
                                    // reset to the stored DbPassword. With integrated security no
                                    // password is touched, and the step counts as success.
                                    if (dbManager.SQLChangeLoginPassword(opusLoginInfo.DbPassword, opusLoginInfo.DbUserName, ref sqlError) != DBManager.ChangePasswordResult.OK)
                                    {
                                        string msg = string.Format(_resSelectDatabasesFailed);
                                        UserMessage.ShowError(this, msg);
                                        this.Refresh();
                                        ok = false;
                                    }
                                    else
                                    {
                                        ok = true;
                                    }
                                }
                                else
                                {
                                    ok = true;
                                }
                            }
                            else
                            {
                                origApplName = dbLoginInfo.ApplicationName;
                                dbLoginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", CreateSQLLogin";
                                // A missing login is created with the stored name and password.
                                // CreateSQLLogin returns the server error number, with 0 meaning
                                // success. Error 15401 gets a message that also names the server
                                // instance, and any other non-zero number gets the generic one.
                                sqlError = dbManager.CreateSQLLogin(opusLoginInfo.DbUserName, opusLoginInfo.DbPassword);
                                dbLoginInfo.ApplicationName = origApplName;

                                if (sqlError == 0)
                                {
                                    ok = true;
                                }
                                else if (sqlError == 15401)
                                {
                                    string msg = string.Format(_resSelectDatabasesCreateLoginFailed, _resSelectDatabasesFailed, opusLoginInfo.ServerInstanceName);
                                    UserMessage.ShowError(this, msg);
                                    this.Refresh();
                                    ok = false;
                                }
                                else
                                {
                                    UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailed));
                                    this.Refresh();
                                    ok = false;
                                }
                            }

                            //Add dbcreator server role if needed
                            if (ok)
                            {
                                // With the login in place, sysadmin membership is removed if
                                // present and dbcreator is added if absent. The results of these
                                // role calls do not change ok.
                                if (dbManager.SQLLoginExistsInRole(DBManager.SQLServerRole.sysadmin, opusLoginInfo.DbUserName, ref sqlError) == DBManager.LoginExistsInRoleResult.LoginExistsInRole)
                                {
                                    dbManager.RemoveSQLRole(opusLoginInfo.DbUserName, DBManager.SQLServerRole.sysadmin);
                                }

                                if (dbManager.SQLLoginExistsInRole(DBManager.SQLServerRole.dbcreator, opusLoginInfo.DbUserName, ref sqlError) != DBManager.LoginExistsInRoleResult.LoginExistsInRole)
                                {
                                    sqlError = dbManager.AddSQLRole(opusLoginInfo.DbUserName, DBManager.SQLServerRole.dbcreator);
                                }
                            }


                            if (ok)
                            {
                                // Second pass, over every dictionary entry whether ticked or not.
                                // Ticked databases get a user for the account in
                                // opus_recipient_member_role, unticked ones lose a user mapped to
                                // the account, and ok is reassigned per entry. The flag meanings
                                // differ from the first pass: dbUserExists means the user exists,
                                // userExists means it is in the role, and dbLoginOk means its
                                // login is the account.
                                foreach (KeyValuePair<string, bool> item in databaseDictionary)
                                {
                                    string databaseName = item.Key;
                                    bool selected = item.Value;

                                    bool userExists = false;//SQL server user exists
                                    bool dbUserExists = false;
                                    bool dbLoginOk = false;

                                    try
                                    {
                                        if (dbManager.SQLUserExists(Functions.Capitalize(opusLoginInfo.DbUserName), databaseName, ref sqlError) == DBManager.UserExistsResult.UserExists)
                                        {
                                            dbUserExists = true; //SQL server user
                                            if (dbManager.SQLUserExistsInRole(databaseName, DBManager.SQLDatabaseRole.opus_recipient_member_role, opusLoginInfo.DbUserName, ref sqlError) == DBManager.UserExistsInRoleResult.UserExistsInRole)
                                            {
                                                userExists = true; //SQL DB user
                                            }

                                            string _dbLoginName = "";
                                            if (dbManager.SQLGetUsersLogin(opusLoginInfo.DbUserName, databaseName, ref _dbLoginName, ref sqlError) == DBManager.GetUsersLoginResult.Ok)
                                            {
                                                dbLoginOk = (_dbLoginName.ToLower() == opusLoginInfo.DbUserName.ToLower()); //User is assigned in the right way
                                            }
                                        } //else database ok, but user does not exist already for this database
                                    }
                                    catch (SqlException ex)
                                    {
                                        // As in the first pass, 15198 is silent and every
                                        // SqlException clears all three flags, so the database is
                                        // then treated as having no user.
                                        if (ex.Number != 15198)
                                        {
                                            Trace.WriteLine(string.Format("Exception: {0} ({1})", ex.Message, ex.Number));
                                            this.HandleError(ex);
                                        }
                                        userExists = false;
                                        dbUserExists = false;
                                        dbLoginOk = false;
                                    }
                                    catch (System.Exception ex)
                                    {
                                        Trace.WriteLine("Exception: " + ex.Message);
                                        this.HandleError(ex);
                                    }

                                    if (selected)
                                    {
                                        #region Change audit table owner to 'dbo'
                                        try
                                        {
                                            // For a ticked database, an Audit table under the Opus
                                            // owner is moved to dbo when dbo has none, or dropped
                                            // when dbo already has one.
                                            string prevOwner = "Opus";
                                            string shortAuditTableName = "Audit";
                                            string prevOwnerAuditTableName = string.Format("{0}.{1}", prevOwner, shortAuditTableName); //Previous Opus version
                                            if (dbManager.DoesTableExist(databaseName, prevOwnerAuditTableName))
                                            {
                                                string newOwner = "dbo";

                                                string longNewOwnerAuditTableName = string.Format("{0}.{1}", newOwner, shortAuditTableName);

                                                if (!dbManager.DoesTableExist(databaseName, longNewOwnerAuditTableName))
                                                {
                                                    // The conditions short-circuit:
                                                    // SQLChangeAllObjectsOwner runs only when the
                                                    // single-table change failed with an error other
                                                    // than 15001, and a message appears only if that
                                                    // call also fails with an error other than 15505.
                                                    // For example, a first failure with 15001 makes the
                                                    // whole condition false, so there is no fallback
                                                    // call and no message.
                                                    if (dbManager.SQLChangeObjectOwner(databaseName, prevOwnerAuditTableName, prevOwner, newOwner, ref sqlError) != DBManager.ChangeObjectOwnerResult.Ok
                                                        && sqlError != 15001
                                                        && dbManager.SQLChangeAllObjectsOwner(databaseName, "dbo", ref sqlError) != DBManager.ChangeAllObjectsOwnerResult.Ok
                                                        && sqlError != 15505)
                                                    {
                                                        string msg = string.Format(_resSelectDatabasesFailedSqlError, databaseName, sqlError);
                                                        UserMessage.ShowError(this, msg);
                                                        this.Refresh();
                                                        // This false can be replaced by the user handling
                                                        // below for the same database, which assigns ok on
                                                        // every one of its paths.
                                                        ok = false;
                                                    }
                                                }
                                                else
                                                {
                                                    // A failed drop is shown with its error number but
                                                    // leaves ok as it was.
                                                    sqlError = dbManager.DeleteSQLTable(databaseName, prevOwnerAuditTableName);
                                                    if (sqlError != 0)
                                                    {
                                                        string msg = string.Format(_resSelectDatabasesFailedSqlError, databaseName, sqlError);
                                                        UserMessage.ShowError(this, msg);
                                                        this.Refresh();
                                                    }
                                                }
                                            }
                                        }
                                        catch (System.Exception ex)
                                        {
                                            Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                                            this.HandleError(ex);
                                        }
                                        #endregion

                                        if (dbUserExists)
                                        {
                                            // A user that exists, is in the role and maps to the
                                            // account needs no further change.
                                            if (userExists && dbLoginOk)
                                            {
                                                ok = true;
                                                continue;
                                            }
                                            else
                                            {
                                                #region Update SQL DB user when login has change
                                                try
                                                {
                                                    // Otherwise the existing user is re-mapped through
                                                    // SQLChangeUsersLogin to the account's login. A
                                                    // non-Ok result shows the error number and sets ok
                                                    // to false.
                                                    if (dbManager.SQLChangeUsersLogin(Functions.Capitalize(opusLoginInfo.DbUserName), databaseName, opusLoginInfo.DbUserName, ref sqlError) == DBManager.ChangeUsersLoginResult.Ok)
                                                    {
                                                        ok = true;
                                                    }
                                                    else
                                                    {
                                                        UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedSqlError, databaseName, sqlError));
                                                        this.Refresh();
                                                        ok = false;
                                                    }
                                                    continue;
                                                }
                                                catch (System.Exception ex)
                                                {
                                                    // An exception here is only traced, without
                                                    // HandleError, and ok becomes false.
                                                    Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                                                    ok = false;
                                                    continue;
                                                }
                                                #endregion
                                            }
                                        }
                                        else
                                        {
                                            try
                                            {
                                                // No user exists yet, so one is created under the
                                                // capitalized name, mapped to the account's login,
                                                // with opus_recipient_member_role passed as its
                                                // role. Error numbers 15007 and 15063 show a message
                                                // but still count as success, and any other non-zero
                                                // number fails.
                                                sqlError = dbManager.CreateSQLUser(Functions.Capitalize(opusLoginInfo.DbUserName), opusLoginInfo.DbUserName, databaseName, DBManager.SQLDatabaseRole.opus_recipient_member_role);
                                                if (sqlError == 0)
                                                {
                                                    ok = true;
                                                }
                                                else if (sqlError == 15007)
                                                {
                                                    UserMessage.ShowError(this, string.Format(_resSelectDatabasesDbLoginFailed, databaseName));
                                                    this.Refresh();
                                                    ok = true;
                                                }
                                                else if (sqlError == 15063) //Principal '%ls' already exists in the database.
                                                {
                                                    UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedAccountExists, databaseName));
                                                    this.Refresh();
                                                    ok = true;
                                                }
                                                else
                                                {
                                                    UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedSqlError, databaseName, sqlError));
                                                    this.Refresh();
                                                    ok = false;
                                                }
                                            }
                                            catch (System.Exception ex)
                                            {
                                                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                                                this.HandleError(ex);
                                                ok = false;
                                            }
                                            continue;
                                        }
                                    }
                                    else //Not selected
                                    {
                                        // Unticked database: only a user whose login is the
                                        // account is dropped. A user mapped to another login, or
                                        // no user at all, leaves the database untouched with ok
                                        // set to true.
                                        if (dbUserExists)
                                        {
                                            if (dbLoginOk)
                                            {
                                                try
                                                {
                                                    // For the drop result, 0 and 15008 count as success,
                                                    // 15183 goes into the Audit-table recovery below,
                                                    // and any other number fails with a message.
                                                    sqlError = dbManager.DeleteSQLUser(Functions.Capitalize(opusLoginInfo.DbUserName), databaseName);
                                                    if (sqlError == 0)
                                                    {
                                                        ok = true;
                                                    }
                                                    else if (sqlError == 15008) //Can not delete user because it does not exist or you do not have permission
                                                    {
                                                        ok = true;
                                                    }
                                                    else if (sqlError == 15183) //Cannot drop the user, because it owns objects in the database.
                                                    {
                                                        try
                                                        {
                                                            #region Change 'Opus' owner to 'dbo'
                                                            string shortAuditTableName = "Audit";
                                                            string longAuditTableName = string.Format("{0}.{1}", "Opus", shortAuditTableName);
                                                            // The recovery applies only when the account name is
                                                            // "opus" in any letter case and an Opus.Audit table
                                                            // exists. Otherwise the loop moves on with ok still
                                                            // holding its earlier value.
                                                            if (opusLoginInfo.DbUserName.ToLower() == "Opus".ToLower())
                                                            {
                                                                if (dbManager.DoesTableExist(databaseName, longAuditTableName))
                                                                {
                                                                    string newOwner = "dbo";

                                                                    string longNewOwnerTableName = string.Format("{0}.{1}", newOwner, shortAuditTableName);

                                                                    if (!dbManager.DoesTableExist(databaseName, longNewOwnerTableName))
                                                                    {
                                                                        // Once Opus.Audit has moved to dbo, the user drop is
                                                                        // retried once, and 0 or 15008 on the retry is
                                                                        // success. A failed owner change shows its error
                                                                        // number and sets ok to false.
                                                                        if (dbManager.SQLChangeObjectOwner(databaseName, longAuditTableName, "Opus", newOwner, ref sqlError) == DBManager.ChangeObjectOwnerResult.Ok)
                                                                        {
                                                                            sqlError = dbManager.DeleteSQLUser(Functions.Capitalize(opusLoginInfo.DbUserName), databaseName);
                                                                            if (sqlError == 0)
                                                                            {
                                                                                ok = true;
                                                                            }
                                                                            else
                                                                            {
                                                                                if (sqlError == 15008) //Can not delete user because it does not exist or you do not have permission
                                                                                {
                                                                                    ok = true;
                                                                                }
                                                                                else
                                                                                {
                                                                                    UserMessage.ShowError(this, string.Format(_resSelectDatabasesDbDeleteFailed, databaseName));
                                                                                    this.Refresh();
                                                                                    ok = false;
                                                                                }
                                                                            }
                                                                        }
                                                                        else
                                                                        {
                                                                            string msg = string.Format(_resSelectDatabasesFailedSqlError, databaseName, sqlError);
                                                                            UserMessage.ShowError(this, msg);
                                                                            this.Refresh();
                                                                            ok = false;
                                                                        }
                                                                    }
                                                                    else
                                                                    {
                                                                        // dbo already has an Audit table, so the Opus copy
                                                                        // is dropped before the user drop is retried. A
                                                                        // failed table drop shows its error number and fails
                                                                        // the entry.
                                                                        sqlError = dbManager.DeleteSQLTable(databaseName, longAuditTableName);
                                                                        if (sqlError == 0)
                                                                        {
                                                                            sqlError = dbManager.DeleteSQLUser(Functions.Capitalize(opusLoginInfo.DbUserName), databaseName);
                                                                            if (sqlError == 0)
                                                                            {
                                                                                ok = true;
                                                                            }
                                                                            else
                                                                            {
                                                                                if (sqlError == 15008) //Can not delete user because it does not exist or you do not have permission
                                                                                {
                                                                                    ok = true;
                                                                                }
                                                                                else
                                                                                {
                                                                                    UserMessage.ShowError(this, string.Format(_resSelectDatabasesDbDeleteFailed, databaseName));
                                                                                    this.Refresh();
                                                                                    ok = false;
                                                                                }
                                                                            }
                                                                        }
                                                                        else
                                                                        {
                                                                            string msg = string.Format(_resSelectDatabasesFailedSqlError, databaseName, sqlError);
                                                                            UserMessage.ShowError(this, msg);
                                                                            this.Refresh();
                                                                            ok = false;
                                                                        }
                                                                    }
                                                                }
                                                            }
                                                            continue;
                                                            #endregion
                                                        }
                                                        catch (System.Exception ex)
                                                        {
                                                            Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                                                            this.HandleError(ex);
                                                            ok = false;
                                                            continue;
                                                        }
                                                    }
                                                    else
                                                    {
                                                        UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedSqlError, databaseName, sqlError));
                                                        this.Refresh();
                                                        ok = false;
                                                    }
                                                }
                                                catch (System.Exception ex)
                                                {
                                                    Trace.WriteLine("Exception: " + ex.Message);
                                                    this.HandleError(ex);
                                                    ok = false;
                                                }
                                                continue;
                                            }
                                            else
                                            {
                                                ok = true;
                                            }
                                        }
                                        else
                                        {
                                            ok = true;
                                        }
                                    }
                                } //end foreach (KeyValuePair<string, bool> item in databaseDictionary)
                            }
                        }
                        else
                        {
                            // When the user cancels the selection dialog, the dictionary is
                            // emptied so callers see no databases, and the result is true.
                            databaseDictionary.Clear();
                            ok = true;//Not selected new database and user selected Cancel
                        }
                    }
                    else
                    {
                        // The message names the server using cboDatabaseServer's text, and the
                        // result is still true with the dictionary left empty.
                        string msg = string.Format(_resSelectDatabasesFailedNoDbs, cboDatabaseServer.Text);
                        UserMessage.ShowError(this, msg);
                        this.Refresh();
                        ok = true;
                    }
                }
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // SQL and other exceptions escaping the steps above are traced, passed to
                // HandleError and make the result false; the cursor is restored by finally.
                Trace.WriteLine(string.Format("Exception: {0} ({1})", ex.Message, ex.Number));
                this.HandleError(ex);
                ok = false;
            }
            catch (System.Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                this.HandleError(ex);
                ok = false;
            }
            finally
            {
                Cursor.Current = currCursor;
            }

            return ok;
        }









        /// <summary>
        /// Reset Opus Database User (re-build login and user).
        /// </summary>
        void ResetOpusDatabaseUser()
        {
            try
            {
                // Rebuilds the account from application settings. After the direct SQL login is
                // confirmed, the configured user name and password become the account to set up,
                // and databases are chosen through the worker overload. The credentials are then
                // saved into the global LoginInfo's configuration connection string, and a
                // connection to the first chosen database is tested. Nothing happens when the
                // dialog is not confirmed.
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                SetOpusGlobal(false);
                SetServerSettingsFooter();


                LoginInfo opusLoginInfo = opusGlobal.LoginInfo;

                frmLoginSqlDirect frmLoginSqlDirect = new frmLoginSqlDirect(opusLoginInfo, true, _v8Saas);

                DialogResult result = frmLoginSqlDirect.ShowDialog();
                // Only the DialogResult is needed from the dialog object; the elevated connection
                // string is read later through LastConnectionString.
                frmLoginSqlDirect.Dispose();
                this.Refresh();

                if (result == DialogResult.OK)
                {
                    #region Get information (from an external source)
                    // Settings are read by the key names held in the _appSettingConnection fields,
                    // and a missing key leaves the value as an empty string.
                    NameValueCollection appSettings = ConfigurationManager.AppSettings;
                    string connectionUsername = "";
                    if (appSettings[_appSettingConnectionUsername] != null) connectionUsername = appSettings[_appSettingConnectionUsername];
                    string connectionPassword = "";
                    if (appSettings[_appSettingConnectionPassword] != null) connectionPassword = appSettings[_appSettingConnectionPassword];
                    bool connectionIntegratedSecurity = false;
                    try
                    {
                        if (appSettings[_appSettingConnectionIntegratedSecurity] != null)
                        {
                            // Convert.ToBoolean accepts "true" or "false" in any letter case.
                            // Other text throws FormatException, which is caught below and treated
                            // as false.
                            connectionIntegratedSecurity = Convert.ToBoolean(appSettings[_appSettingConnectionIntegratedSecurity]);
                        }
                        else
                        {
                            connectionIntegratedSecurity = false;
                        }
                    }
                    catch (System.Exception ex)
                    {
                        Trace.WriteLine("Exception: " + ex.Message);
                        connectionIntegratedSecurity = false;
                    }
                    #endregion

                    // The reset goes ahead only with a non-empty user name and password and a user
                    // name other than "sa" in any letter case. The password is required here even
                    // when integrated security is configured.
                    if (connectionUsername != "" && connectionPassword != "" && connectionUsername.ToLower() != "sa")
                    {
                        #region Build login info object
                        // loginInfo is the account to set up: a copy of the global login with no
                        // database chosen and, for SQL authentication, the configured credentials.
                        // With integrated security it keeps the global login's user name.
                        LoginInfo loginInfo = new LoginInfo(opusLoginInfo);
                        loginInfo.DatabaseName = "";
                        loginInfo.IntegratedSecurity = connectionIntegratedSecurity;
                        if (!connectionIntegratedSecurity)
                        {
                            loginInfo.DbUserName = connectionUsername;
                            loginInfo.DbPassword = connectionPassword;
                        }
                        #endregion

                        bool ok = false;
                        int sqlError = 0;//needed as a second way to get the error.

                        #region Select first database that contains both user and opus login credentials. We need a database to create a opus user and login.

                        if (opusLoginInfo != null && frmLoginSqlDirect.LastConnectionString != "")
                        {
                            LoginInfo impersonateLoginInfo = new LoginInfo(opusLoginInfo);
                            impersonateLoginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;
                            if (impersonateLoginInfo.Pooling == true)
                            {
                                impersonateLoginInfo.Pooling = false;
                            }

                            Dictionary<string, bool> databaseDictionary = new Dictionary<string, bool>();

                            // loginInfo is passed as the account, so the worker checks and creates
                            // users for the configured name. It returns false at once if that name
                            // is empty.
                            ok = SelectDatabases(impersonateLoginInfo, loginInfo, ref databaseDictionary);

                            // A true result with an empty dictionary, from a cancelled selection
                            // or a server without databases, leaves DatabaseName empty, so the
                            // connection test below is skipped.
                            if (ok && databaseDictionary.Count > 0)
                            {
                                #region select and save a database
                                if (ok && loginInfo.DatabaseName == "")
                                {
                                    // The first entry whose value is true becomes the test
                                    // database, so when several are ticked the dictionary's
                                    // enumeration order decides which one.
                                    foreach (KeyValuePair<string, bool> item in databaseDictionary)
                                    {
                                        string databaseName = item.Key;
                                        if (item.Value == true/*selected*/)
                                        {
                                            loginInfo.DatabaseName = databaseName;
                                            break;
                                        }
                                    }
                                }
                                #endregion
                            }
                            else
                            {
                                if (!ok)
                                {
                                    UserMessage.ShowError(this, _resResetOpusDatabaseUserSelectFailed);
                                    this.Refresh();
                                }
                            }
                        }
                        else
                        {
                            //No Opus and SA login information found
                            UserMessage.ShowError(this, _resResetOpusDatabaseUserCreateFailed);
                            this.Refresh();
                            ok = false;
                        }
                        #endregion

                        #region Save the login connection string (Login for opus administrator)
                        // The save runs whatever the outcome of the selection step, and ok is
                        // overwritten with the save result. The global LoginInfo is changed in
                        // place before saving.
                        opusLoginInfo.IntegratedSecurity = connectionIntegratedSecurity;
                        if (!connectionIntegratedSecurity)
                        {
                            opusLoginInfo.DbUserName = connectionUsername;
                            opusLoginInfo.DbPassword =  connectionPassword;
                        }
                        ok = opusLoginInfo.SaveConfigurationConnectionString();

                        if (!ok)
                        {
                            UserMessage.ShowError(this, _resResetOpusDatabaseUserSaveFailed);
                            this.Refresh();
                        }
                        #endregion


                        #region Test the database connection and user account if needed
                        if (ok && loginInfo.DatabaseName != "")
                        {
                            // The test runs silently, so a failure shows only this message, and
                            // only when a SqlException supplied a non-zero number. Any other
                            // failure shows nothing.
                            ok = TestDatabaseConnection(loginInfo, out sqlError, true);
                            if (!ok)
                            {
                                if (sqlError != 0)
                                {
                                    UserMessage.ShowError(this, string.Format(_resResetOpusDatabaseUserFailedSqlError, loginInfo.DatabaseName, sqlError));
                                    this.Refresh();
                                }
                            }
                        }
                        #endregion

                        //Update db items
                        GetDatabases(true);
                    }
                    else
                    {
                        // The settings lack a user name or password, or name "sa", so the reset is
                        // refused with a message and nothing is changed.
                        UserMessage.ShowError(this, _resResetOpusDatabaseUserFailed);
                        this.Refresh();
                    }
                }
            }
            catch (System.Exception ex)
            {
                Trace.WriteLine("Exception(10): " + ex.Message);
                this.HandleError(ex);
            }
        }


        /// <summary>
        /// Test database connection.
        /// </summary>
        bool TestDatabaseConnection(LoginInfo loginInfo, out int sqlError, bool silent)
        {
            // Returns the result of loginInfo.TestDatabaseConnection(). sqlError stays 0 unless a
            // SqlException is thrown, in which case it holds that exception's Number. silent
            // suppresses only HandleError, since each exception is traced either way, and the
            // cursor is restored in finally.
            bool ok = false;
            sqlError = 0;

            Cursor currCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;

            try
            {
                // Pooling is turned off on the caller's own object, so the LoginInfo passed in
                // keeps pooling off after this returns.
                if (loginInfo.Pooling == true)
                {
                    loginInfo.Pooling = false;
                }

                ok = loginInfo.TestDatabaseConnection();
            }
            catch (SqlException ex)
            {
                Trace.WriteLine(string.Format("Exception: {0} ({1})", ex.Message, ex.Number));
                ok = false;
                sqlError = ex.Number;
                if (!silent)
                {
                    this.HandleError(ex);
                }
            }
            catch (System.Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                ok = false;
                if (!silent)
                {
                    this.HandleError(ex);
                }
            }
            finally
            {
                Cursor.Current = currCursor;
            }

            return ok;
        }
        #endregion
    }
}
