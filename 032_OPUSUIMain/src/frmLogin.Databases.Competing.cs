/*
 * Provides the database administration actions behind the login form: editing users, granting or
 * revoking one SQL account's access to each database on a server, re-provisioning the configured
 * connection account, opening the database events viewer, and testing a connection. Each entry
 * point first refreshes the OpusGlobal singleton through SetOpusGlobal(false) and
 * SetServerSettingsFooter. Most entry points then ask for direct SQL credentials with
 * frmLoginSqlDirect, whose static LastConnectionString supplies the connection for the
 * administrative work. The three-argument SelectDatabases probes every database, lets the user
 * choose through frmSelectDatabases and a shared dictionary, and then creates or updates the
 * server login, server roles and database users to match. ResetOpusDatabaseUser runs that same
 * routine for the account named in the application settings, then saves the connection string and
 * tests it.
 */
using System;
using System.Windows.Forms;

namespace OPUS.UI.Main {

    public partial class frmLogin : OPUS.UI.General.frmBase {
        #region Private

        /// <summary>
        /// Opens the user editor only when the singleton holds LoginInfo, and otherwise does
        /// nothing and shows no message. Afterwards it re-reads domains when Active Directory is in
        /// use and re-applies the stored layout. Exceptions are traced and passed to HandleError,
        /// and nothing is returned to the caller.
        /// </summary>
        private void EditUsers() {
            try {
                OPUS.Global.OpusGlobal _OpusGlobal = OPUS.Global.OpusGlobal.Instance();
                // Runs before LoginInfo is read below, so the null check sees whatever state this
                // call leaves on the singleton.
                SetOpusGlobal(false);
                SetServerSettingsFooter();
                if (_OpusGlobal.LoginInfo != null) {
                    frmUser _EditUsers = new frmUser(true);
                    _EditUsers.ShowDialog(this);
                    Refresh();
                    if (_OpusGlobal.App.UsesActiveDirectory) {
                        // The result goes into _domainsOk, so a failed domain read is recorded
                        // there rather than raised here.
                        _domainsOk = ReadDomains(false);
                    }
                    // Re-applies the form's current expanded or collapsed state after the modal
                    // dialog and refresh.
                    Expand(_expanded);
                }
            }
            catch(Exception exp) {
                System.Diagnostics.Trace.WriteLine("Exception: " + exp.Message);
                HandleError(exp);
            }
        }

        /// <summary>
        /// The parameterless form always asks for direct SQL credentials before any database work.
        /// </summary>
        private bool SelectDatabases() {
            return SelectDatabases(true);
        }

        /// <summary>
        /// Returns true only when the inner SelectDatabases succeeds. A cancelled credential dialog
        /// returns false. An empty LastConnectionString returns false with no message. A missing
        /// LoginInfo shows an error and returns false.
        /// </summary>
        private bool SelectDatabases(bool loginSqlDirect) {
            bool _ok = false;

            try {

                OPUS.Global.OpusGlobal _OpusGlobal = OPUS.Global.OpusGlobal.Instance();
                SetOpusGlobal(false);
                SetServerSettingsFooter();
                OPUS.General.LoginInfo _LoginInfo = _OpusGlobal.LoginInfo;
                if (_LoginInfo != null) {
                    DialogResult frmOkClicked = DialogResult.None;

                    // When loginSqlDirect is false the dialog is skipped and frmOkClicked stays
                    // None, but the check below still passes through !loginSqlDirect, so whatever
                    // connection string an earlier dialog left behind is used.
                    if (loginSqlDirect) {
						//Passa inn _LoginInfo s.a. bruker tidigare angiven inloggningsinfo.
                        frmLoginSqlDirect _frmLoginSqlDirect = new frmLoginSqlDirect(_LoginInfo, true, _v8Saas);
                        frmOkClicked = _frmLoginSqlDirect.ShowDialog();
                        Refresh();
                    }


                    if (frmOkClicked == DialogResult.OK || !loginSqlDirect) {
                        // LastConnectionString is static on frmLoginSqlDirect and shared by every
                        // caller in this file. An empty value means no direct login has produced a
                        // connection, and the method then falls through with _ok still false.
                        if ( frmLoginSqlDirect.LastConnectionString != "") {
                            // The connecting identity comes from the dialog's connection string.
                            // The global _LoginInfo is passed separately as the account whose
                            // access is being managed.
                            OPUS.General.LoginInfo impersonateLoginInfo = new OPUS.General.LoginInfo(_LoginInfo);
                            impersonateLoginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;
                            // Pooling is switched off here, as it is on every LoginInfo this file
                            // prepares for administrative connections.
                            if (impersonateLoginInfo.Pooling) {
                                impersonateLoginInfo.Pooling = false;
                            }
                            // The inner call fills this dictionary, keyed by database name, with
                            // the approval flag per database. It is local and dropped once this
                            // method returns.
                            System.Collections.Generic.Dictionary<string, bool> databaseDictionary = new System.Collections.Generic.Dictionary<string, bool>();
                            _ok = SelectDatabases(impersonateLoginInfo, _LoginInfo, ref databaseDictionary);

                            if (_ok) {
                                // After a successful run the form's database list is reloaded, so
                                // newly granted or revoked databases show up.
                                GetDatabases(true);
                            }
                            else {
                                OPUS.UI.General.UserMessage.ShowError(this, _resSelectDatabasesFailed);
                                Refresh();
                            }
                        }
                    }
                    else {
                        // A cancelled credential dialog ends here without any message.
                        _ok = false;
                    }

                }
                else {
                    OPUS.UI.General.UserMessage.ShowError(this, _resSelectDatabasesFailed);
                    Refresh();
                    _ok = false;
                }
            }
            catch(Exception exp) {
                // Any exception in this method yields false after it has been traced and handed to
                // HandleError.
                _ok = false;
                System.Diagnostics.Trace.WriteLine("Exception: " + exp.Message);
                HandleError(exp);
            }

            return _ok;

        }


        /// <summary>
        /// Validerar databaser för inloggad användare
        /// Visar en lista med databaser som användaren har tillgång till
        /// </summary>
        /// <param name="impersonateLoginInfo">Inloggningsinformation under impersonation</param>
        /// <param name="opusLoginInfo">Inloggningsinformation för inloggad OPUS-användare</param>
        /// <returns>l databaserna framgångsrikt verifierade</returns>
        private bool SelectDatabases(OPUS.General.LoginInfo impersonateLoginInfo, OPUS.General.LoginInfo opusLoginInfo, ref System.Collections.Generic.Dictionary<string, bool> databaseDictionary) {

            // With no database user name there is nothing to check or provision, so the method
            // returns false before it changes the cursor or opens a connection.
            if (opusLoginInfo.DbUserName == "") {
                return false;
            }

            // The saved cursor is put back before the selection dialog and again in the finally
            // block, so every exit restores it.
            System.Windows.Forms.Cursor _Cursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;

            bool _ok = false;
            string _appName = "";
            // A separate LoginInfo built from the connecting identity lets this method retag its
            // ApplicationName without touching the caller's object. The DBManager below is created
            // over it.
            OPUS.General.LoginInfo _loginInfo = new OPUS.General.LoginInfo(impersonateLoginInfo);
            // The suffix labels the connection with the current step. For example an application
            // name of "X" becomes "X, SelectDatabases".
            _loginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", SelectDatabases";
            if (_loginInfo.Pooling) {
                _loginInfo.Pooling = false;
            }

            // Each later ApplicationName change on _loginInfo wraps a single DBManager call and is
            // undone right after it.
            OPUS.DataAccess.DBManager _DBManager = new OPUS.DataAccess.DBManager(_loginInfo);
            // Passed by ref into the DBManager calls, so after each call it holds that call's SQL
            // error number and is reused by the next.
            int _sqlError = 0;

            try {

                if (impersonateLoginInfo != null) {

                    // Lists the databases visible through the connecting identity. That list
                    // drives the first phase, which classifies each database.
                    System.Collections.Generic.List<string> databases = GetDatabases(_loginInfo);

                    // With no databases an error naming the server shown in cboDatabaseServer is
                    // displayed, yet the method returns true.
                    if (databases.Count >= 1) {

                        // Phase one: for each database, check whether the account already has a
                        // working user there, without changing anything.
                        foreach (string database in databases) {

                            // A database counts as approved only when all three flags end up true.
                            bool _userIsInDatabase = false;
                            bool _isNameOk = false;
                            bool _isUserInRole = false;


                            try {

                                // Each probe follows the same pattern: save the name, set a
                                // step-specific tag, make the call, then restore the saved name.
                                _appName = _loginInfo.ApplicationName;
                                _loginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", SQLUserExists";
                                // The database user is looked up under the capitalized account
                                // name. The login comparison below uses the raw name, lowercased.
                                OPUS.DataAccess.DBManager.UserExistsResult _userExistsResult = _DBManager.SQLUserExists(OPUS.General.Functions.Capitalize(opusLoginInfo.DbUserName), database, ref _sqlError);
                                _loginInfo.ApplicationName = _appName;
                                // The role and login checks run only when the user exists, so for
                                // a missing user all three flags stay false.
                                if (_userExistsResult == OPUS.DataAccess.DBManager.UserExistsResult.Yes) {
                                    _userIsInDatabase = true;

                                    _appName = _loginInfo.ApplicationName;
                                    _loginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", SQLUserExistsInRole";
                                    // Only membership in the database's dbOwner role sets
                                    // _isUserInRole.
                                    if (_DBManager.SQLUserExistsInRole(database, OPUS.DataAccess.DBManager.SQLDatabaseRole.dbOwner, opusLoginInfo.DbUserName, ref _sqlError) == OPUS.DataAccess.DBManager.UserExistsInRoleResult.Yes) {
                                        _isUserInRole = true;
                                    }
                                    _loginInfo.ApplicationName = _appName;

                                    _appName = _loginInfo.ApplicationName;
                                    _loginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", SQLGetUsersLogin";
                                    string _login = "";
                                    if (_DBManager.SQLGetUsersLogin(opusLoginInfo.DbUserName, database, ref _login, ref _sqlError) == OPUS.DataAccess.DBManager.GetUsersLoginResult.OK) {
                                        // The login mapped to the database user must equal
                                        // DbUserName ignoring case. For example "OPUS" and "opus"
                                        // match, while an orphaned or remapped user does not.
                                        _isNameOk = (_login.ToLower() == opusLoginInfo.DbUserName.ToLower() ? true : false);
                                    }
                                    _loginInfo.ApplicationName = _appName;
                                }

                            }
                            catch(System.Data.SqlClient.SqlException exp) {
                                // SQL error 15198 is neither traced nor reported, while any other
                                // SQL error is. In both cases all flags are reset, so the database
                                // is listed as not approved.
                                if (exp.Number != 15198) {
                                    System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0} ({1})", exp.Message, exp.Number));
                                    HandleError(exp);
                                }

                                _userIsInDatabase = false;
                                _isNameOk = false;
                                _isUserInRole = false;

                            }
                            catch(Exception exp) {
                                // Other exceptions leave the flags as they were when the exception
                                // occurred. The database is still approved only if all three flags
                                // had already been set.
                                System.Diagnostics.Trace.WriteLine("Exception: " + exp.Message);
                                HandleError(exp);
                            }

                            // For example, a user that exists with a matching login but without
                            // dbOwner gives true, true, false, so the database is not approved.
                            bool _Approved = (_userIsInDatabase && _isNameOk && _isUserInRole ? true : false);
                            // If the caller's dictionary already holds an entry for this database,
                            // that entry is kept rather than overwritten.
                            if (!databaseDictionary.ContainsKey(database)) {
                                databaseDictionary.Add(database, _Approved);
                            }

                        }

                        // The normal cursor is restored before the modal dialog appears.
                        System.Windows.Forms.Cursor.Current = _Cursor;
                        // The dictionary is passed by ref. Phase two reads each value as whether
                        // the account should have access to that database, so the dialog's final
                        // contents decide every change below.
                        frmSelectDatabases databases_frm = new frmSelectDatabases(ref databaseDictionary);
                        DialogResult _Result = databases_frm.ShowDialog();
                        Refresh();

                        // Any result other than OK clears the dictionary and returns true without
                        // changing the server.
                        if (_Result == System.Windows.Forms.DialogResult.OK) {

                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;

                            _appName = _loginInfo.ApplicationName;
                            _loginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", SQLLoginExists";

                            // The Yes assigned here is replaced straight away by the result of the
                            // existence check.
                            OPUS.DataAccess.DBManager.LoginExistsResult _LoginExistsResult = OPUS.DataAccess.DBManager.LoginExistsResult.Yes;

                            _LoginExistsResult = _DBManager.SQLLoginExists(opusLoginInfo.DbUserName, ref _sqlError);
                            _loginInfo.ApplicationName = _appName;

                            // Yes and YesInactive both count as an existing login. With SQL
                            // authentication its password is reset to DbPassword. With integrated
                            // security no password is touched.
                            if (_LoginExistsResult == OPUS.DataAccess.DBManager.LoginExistsResult.Yes || _LoginExistsResult == OPUS.DataAccess.DBManager.LoginExistsResult.YesInactive) {

                                // Login already exists in SQL Server
                                if (!opusLoginInfo.IntegratedSecurity) {
                                    // A failed password change shows the generic error and leaves
                                    // _ok false, which skips all role and database work below.
                                    if (_DBManager.SQLChangeLoginPassword(opusLoginInfo.DbPassword, opusLoginInfo.DbUserName, ref _sqlError) != OPUS.DataAccess.DBManager.ChangePasswordResult.OK) {

                                        // string.Format with no arguments returns the resource
                                        // text unchanged.
                                        string errMsg = string.Format(_resSelectDatabasesFailed);

                                        OPUS.UI.General.UserMessage.ShowError(this, errMsg);


                                        Refresh();
                                        _ok = false;
                                    }
                                    else
                                        _ok = true;
                                }
                                else
                                    _ok = true;

                            }
                            else {

                                _appName = _loginInfo.ApplicationName;
                                _loginInfo.ApplicationName = impersonateLoginInfo.ApplicationName + ", CreateSQLLogin";
                                // CreateSQLLogin returns the SQL error number directly, where 0
                                // means success.
                                _sqlError = _DBManager.CreateSQLLogin(opusLoginInfo.DbUserName, opusLoginInfo.DbPassword);
                                _loginInfo.ApplicationName = _appName;

                                if (_sqlError == 0)
                                    _ok = true;
                                else {
                                    // Error 15401 gets a message combining the generic failure
                                    // text with the server instance name. Any other nonzero code
                                    // shows only the generic text.
                                    if (_sqlError == 15401) {
                                        string _msg = string.Format(_resSelectDatabasesCreateLoginFailed, _resSelectDatabasesFailed, opusLoginInfo.ServerInstanceName);
                                        OPUS.UI.General.UserMessage.ShowError(this, _msg);
                                        Refresh();
                                        _ok = false;
                                    }
                                    else {
                                        OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailed));
                                        Refresh();
                                        _ok = false;
                                    }
                                }
                            }



                            // Phase two runs only after the server login exists and, for SQL
                            // authentication, has the expected password.
                            if (_ok) {

                                // Remove sysadmin role
                                if (_DBManager.SQLLoginExistsInRole(OPUS.DataAccess.DBManager.SQLServerRole.sysadmin, opusLoginInfo.DbUserName, ref _sqlError) == OPUS.DataAccess.DBManager.LoginExistsInRoleResult.Yes) {
                                    _DBManager.RemoveSQLRole(opusLoginInfo.DbUserName, OPUS.DataAccess.DBManager.SQLServerRole.sysadmin);
                                }

                                // Set serveradmin role, if not already set
                                if (_DBManager.SQLLoginExistsInRole(OPUS.DataAccess.DBManager.SQLServerRole.serveradmin, opusLoginInfo.DbUserName, ref _sqlError) != OPUS.DataAccess.DBManager.LoginExistsInRoleResult.Yes) {
                                    _sqlError = _DBManager.AddSQLRole(opusLoginInfo.DbUserName, OPUS.DataAccess.DBManager.SQLServerRole.serveradmin);
                                }

                                // Each entry's value selects an action: true grants access to that
                                // database and false revokes it. The result the method returns is
                                // whatever the last assignment to _ok in this loop sets, so it
                                // mostly reflects the last database processed.
                                foreach (System.Collections.Generic.KeyValuePair<string, bool> _DbUserPair in databaseDictionary) {
                                    string _DbName = _DbUserPair.Key;
                                    bool _IsOpusDatabaseUser = _DbUserPair.Value;

                                    // The current state is probed again with the same three checks
                                    // as phase one, this time without ApplicationName tagging.
                                    bool _userIsInDatabase = false;
                                    bool _isNameOk = false;
                                    bool _isUserInRole = false;

                                    try {
                                        if (_DBManager.SQLUserExists(OPUS.General.Functions.Capitalize(opusLoginInfo.DbUserName), _DbName, ref _sqlError) == OPUS.DataAccess.DBManager.UserExistsResult.Yes) {
                                            _userIsInDatabase = true;

                                            if (_DBManager.SQLUserExistsInRole(_DbName, OPUS.DataAccess.DBManager.SQLDatabaseRole.dbOwner, opusLoginInfo.DbUserName, ref _sqlError) == OPUS.DataAccess.DBManager.UserExistsInRoleResult.Yes) {
                                                _isUserInRole = true;
                                            }

                                            string _login = "";
                                            if (_DBManager.SQLGetUsersLogin(opusLoginInfo.DbUserName, _DbName, ref _login, ref _sqlError) == OPUS.DataAccess.DBManager.GetUsersLoginResult.OK) {
                                                _isNameOk = (_login.ToLower() == opusLoginInfo.DbUserName.ToLower() ? true : false);
                                            }
                                        }
                                    }

                                    catch(System.Data.SqlClient.SqlException exp) {
                                        // Same handling as in phase one: 15198 goes unreported,
                                        // while any SQL error clears all three flags.
                                        if (exp.Number != 15198) {
                                            System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0} ({1})", exp.Message, exp.Number));
                                            HandleError(exp);
                                        }

                                        _userIsInDatabase = false;
                                        _isNameOk = false;
                                        _isUserInRole = false;

                                    }
                                    catch(Exception exp) {
                                        System.Diagnostics.Trace.WriteLine("Exception: " + exp.Message);
                                        HandleError(exp);
                                    }

                                    // Grant branch. It first reconciles the Audit table, then
                                    // makes sure a dbOwner user mapped to the login exists.
                                    if (_IsOpusDatabaseUser) {

                                        try {
                                            // When Opus.Audit exists and dbo.Audit does not, the
                                            // table is moved to the dbo owner. When both exist,
                                            // Opus.Audit is dropped.
                                            string OpusDbName = "Opus";
                                            string AuditTable = "Audit";
                                            string OpusDbAuditTable = String.Format("{0}.{1}", OpusDbName, AuditTable);

                                            if (_DBManager.DoesTableExist(_DbName, OpusDbAuditTable)) {
                                                string OldOwner = "dbo";
                                                string dboOwnedDbAuditTable = String.Format("{0}.{1}", OldOwner, AuditTable);
                                                if (!_DBManager.DoesTableExist(_DbName, dboOwnedDbAuditTable)) {

                                                    // Evaluation short-circuits. If the single-object
                                                    // owner change succeeds or returns 15001, nothing
                                                    // more happens. Otherwise all objects are moved to
                                                    // dbo, and the error is shown only if that call also
                                                    // fails with a code other than 15505.
                                                    if (_DBManager.SQLChangeObjectOwner(_DbName, OpusDbAuditTable, OpusDbName, OldOwner, ref _sqlError) != OPUS.DataAccess.DBManager.ChangeObjectOwnerResult.OK && _sqlError != 15001 &&
                                                            _DBManager.SQLChangeAllObjectsOwner(_DbName, "dbo", ref _sqlError) != OPUS.DataAccess.DBManager.ChangeAllObjectsOwnerResult.OK && _sqlError != 15505) {
                                                        OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedSqlError, _DbName, _sqlError));
                                                        Refresh();
                                                        // This false can be overwritten later in the same
                                                        // iteration by the user handling below.
                                                        _ok = false;
                                                    }

                                                }
                                                else {
                                                    // A failed drop shows its error number but leaves
                                                    // _ok unchanged.
                                                    _sqlError = _DBManager.DeleteSQLTable(_DbName, OpusDbAuditTable);
                                                    if (_sqlError != 0) {
                                                        OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedSqlError, _DbName, _sqlError));
                                                        Refresh();
                                                    }
                                                }
                                            }
                                        }
                                        catch(Exception exp) {
                                            System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", exp.Message));
                                            HandleError(exp);                                            
                                        }

                                        if (_userIsInDatabase) {

                                            // A login mismatch or a missing dbOwner membership
                                            // both lead to remapping the user to the login. Role
                                            // membership itself is not added in this step.
                                            if (!_isNameOk || !_isUserInRole) {

                                                    try {
                                                        if (_DBManager.SQLChangeUsersLogin(OPUS.General.Functions.Capitalize(opusLoginInfo.DbUserName), _DbName, opusLoginInfo.DbUserName, ref _sqlError) == OPUS.DataAccess.DBManager.ChangeUsersLoginResult.OK) {
                                                            _ok = true;
                                                        }
                                                        else {
                                                            OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedSqlError, _DbName, _sqlError));
                                                            Refresh();
                                                            _ok = false;
                                                        }
                                                        continue;
                                                    }
                                                    catch(Exception exp) {
                                                        // Unlike the other handlers, this one only traces
                                                        // the exception and does not call HandleError.
                                                        System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", exp.Message));
                                                        _ok = false;
                                                        continue;
                                                    }

                                            }
                                            else {
                                                _ok = true;
                                            }

                                        }
                                        else {
                                            try {
                                                // Creates the capitalized user for the login in the
                                                // dbOwner role. Codes 15007 and 15063 show a
                                                // specific message but still count as success, while
                                                // any other nonzero code sets _ok false.
                                                _sqlError = _DBManager.CreateSQLUser(OPUS.General.Functions.Capitalize(opusLoginInfo.DbUserName), opusLoginInfo.DbUserName, _DbName, OPUS.DataAccess.DBManager.SQLDatabaseRole.dbOwner);
                                                if (_sqlError == 0) {
                                                    _ok = true;
                                                }
                                                else {
                                                    if (_sqlError == 15007) {
                                                        OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesDbLoginFailed, _DbName));
                                                        Refresh();
                                                        _ok = true;
                                                    }
                                                    else if (_sqlError == 15063) {
                                                        OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedAccountExists, _DbName));
                                                        Refresh();
                                                        _ok = true;
                                                    }
                                                    else {
                                                        OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedSqlError, _DbName, _sqlError));

                                                        Refresh();
                                                        _ok = false;
                                                    }
                                                }
                                            }
                                            catch(Exception exp) {
                                                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", exp.Message));
                                                HandleError(exp);
                                                _ok = false;
                                            }
                                        }
                                    }
                                    else {
                                        // Revoke branch. The user is deleted only when it exists
                                        // and maps to the account's own login. Every other case
                                        // leaves the database as it is and sets _ok true.
                                        if (_userIsInDatabase) {

                                            if (_isNameOk) {
                                                try {
                                                    _sqlError = _DBManager.DeleteSQLUser(OPUS.General.Functions.Capitalize(opusLoginInfo.DbUserName), _DbName);
                                                    if (_sqlError == 0) {
                                                        _ok = true;
                                                    }
                                                    else {
                                                        // Code 15008 from the delete is treated the same as
                                                        // success.
                                                        if (_sqlError == 15008)
                                                            _ok = true;
                                                        else {

                                                            // For 15183 a retry runs only when DbUserName equals
                                                            // "Opus" ignoring case and Opus.Audit exists. The
                                                            // table is then moved to dbo, or dropped when
                                                            // dbo.Audit already exists, and the delete is tried
                                                            // again with the same success codes.
                                                            if (_sqlError == 15183) {
                                                                try {
                                                                    string OpusDbName = "Opus";
                                                                    string AuditTable = "Audit";
                                                                    string OpusDbAuditTable = String.Format("{0}.{1}", OpusDbName, AuditTable);
                                                                    // When this condition is false, the continue below
                                                                    // skips the generic error, so _ok keeps the value
                                                                    // from the previous database.
                                                                    if (opusLoginInfo.DbUserName.ToLower() == OpusDbName.ToLower() && _DBManager.DoesTableExist(_DbName, OpusDbAuditTable)) {
                                                                        string OldOwner = "dbo";
                                                                        string dboOwnedDbAuditTable = String.Format("{0}.{1}", OldOwner, AuditTable);
                                                                        if (!_DBManager.DoesTableExist(_DbName, dboOwnedDbAuditTable)) {
                                                                            if (_DBManager.SQLChangeObjectOwner(_DbName, OpusDbAuditTable, OpusDbName, OldOwner, ref _sqlError) == OPUS.DataAccess.DBManager.ChangeObjectOwnerResult.OK) {
                                                                                _sqlError = _DBManager.DeleteSQLUser(OPUS.General.Functions.Capitalize(opusLoginInfo.DbUserName), _DbName);
                                                                                if (_sqlError == 0) {
                                                                                    _ok = true;
                                                                                }
                                                                                else {
                                                                                    if (_sqlError == 15008)
                                                                                        _ok = true;
                                                                                    else {
                                                                                        OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesDbDeleteFailed, _DbName));
                                                                                        Refresh();
                                                                                        _ok = false;
                                                                                    }
                                                                                }
                                                                            }
                                                                            else {
                                                                                OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedSqlError, _DbName, _sqlError));
                                                                                Refresh();
                                                                                _ok = false;
                                                                            }
                                                                        }
                                                                        else {

                                                                            _sqlError = _DBManager.DeleteSQLTable(_DbName, OpusDbAuditTable);
                                                                            if (_sqlError == 0) {
                                                                                _sqlError = _DBManager.DeleteSQLUser(OPUS.General.Functions.Capitalize(opusLoginInfo.DbUserName), _DbName);
                                                                                if (_sqlError == 0) {
                                                                                    _ok = true;
                                                                                }
                                                                                else {
                                                                                    if (_sqlError == 15008)
                                                                                        _ok = true;
                                                                                    else {
                                                                                        OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesDbDeleteFailed, _DbName));
                                                                                        Refresh();
                                                                                        _ok = false;
                                                                                    }
                                                                                }
                                                                            }
                                                                            else {
                                                                                OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedSqlError, _DbName, _sqlError));
                                                                                Refresh();
                                                                                _ok = false;
                                                                            }

                                                                        }
                                                                    }
                                                                    // This continue is what limits the generic error
                                                                    // below to codes other than 15183.
                                                                    continue;
                                                                }
                                                                catch(Exception exp) {
                                                                    System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0}", exp.Message));
                                                                    HandleError(exp);
                                                                    _ok = false;
                                                                    continue;
                                                                }
                                                            }


                                                            // Reached for any delete failure other than 0, 15008
                                                            // or 15183, and reports the database name with the
                                                            // code.
                                                            OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resSelectDatabasesFailedSqlError, _DbName, _sqlError));
                                                            Refresh();
                                                            _ok = false;
                                                        }
                                                    }
                                                    continue;
                                                }
                                                catch(Exception exp) {
                                                    System.Diagnostics.Trace.WriteLine("Exception: " + exp.Message);
                                                    HandleError(exp);
                                                    _ok = false;
                                                    continue;
                                                }
                                            }
                                            else {
                                                _ok = true;
                                            }

                                        }
                                        else {
                                            _ok = true;
                                        }

                                    }

                                }
                            }
                        }
                        else {
                            // Clearing the dictionary tells callers that no databases were chosen.
                            databaseDictionary.Clear();
                            _ok = true;
                        }

                    }
                    else {
                        // The message names the server from cboDatabaseServer, and true is still
                        // returned.
                        string msg = string.Format(_resSelectDatabasesFailedNoDbs, cboDatabaseServer.Text);
                        OPUS.UI.General.UserMessage.ShowError(this, msg);
                        Refresh();
                        _ok = true;
                    }

                }
                
            }
            catch(System.Data.SqlClient.SqlException exp) {
                // Any exception that escapes the per-database handlers, including one from the
                // selection dialog, makes the whole call return false.
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0} ({1})", exp.Message, exp.Number));
                HandleError(exp);
                _ok = false;
            }
            catch(Exception exp) {
                System.Diagnostics.Trace.WriteLine("Exception: " + exp.Message);
                HandleError(exp);
                _ok = false;
            }
            finally {
                // Runs on every exit, including the early returns from inside the try block.
                System.Windows.Forms.Cursor.Current = _Cursor;
            }
            return _ok;
        }

        /// <summary>Ominstallerade databasen med aktuell inloggingsinformation</summary>
        private void ResetOpusDatabaseUser() {

            // The method asks for direct SQL credentials, then reads a user name, a password and
            // an integrated-security flag from the application settings. It provisions that
            // account through SelectDatabases, saves it as the configured connection, tests the
            // first approved database and reloads the list. If the settings give no usable
            // account, only an error is shown.
            try {
                OPUS.Global.OpusGlobal _OpusGlobal = OPUS.Global.OpusGlobal.Instance();
                SetOpusGlobal(false);
                SetServerSettingsFooter();
                OPUS.General.LoginInfo _LoginInfo = _OpusGlobal.LoginInfo;

                frmLoginSqlDirect frmLogin = new frmLoginSqlDirect(_LoginInfo, true, _v8Saas);
                DialogResult frmOkClicked = frmLogin.ShowDialog();
                // The dialog is disposed at once. Its static LastConnectionString stays readable
                // afterwards.
                frmLogin.Dispose();
                Refresh();

                if (frmOkClicked == DialogResult.OK) {
                    System.Collections.Specialized.NameValueCollection appSettings = System.Configuration.ConfigurationManager.AppSettings;
                    string nodeUser = "";
                    // Missing settings leave empty strings, which makes the check below reject the
                    // account.
                    if (appSettings[_appSettingConnectionUsername] != null) {
                        nodeUser = appSettings[_appSettingConnectionUsername];
                    }
                    string nodePass = "";
                    if (appSettings[_appSettingConnectionPassword] != null) {
                        nodePass = appSettings[_appSettingConnectionPassword];
                    }
                    bool nodeIntegratedSecurity = false;
                    try {
                        if (appSettings[_appSettingConnectionIntegratedSecurity] != null) {
                            // Convert.ToBoolean accepts only "true" or "false", in any case. For
                            // example "yes" throws FormatException, which the catch turns into
                            // false.
                            nodeIntegratedSecurity = Convert.ToBoolean(appSettings[_appSettingConnectionIntegratedSecurity]);
                        }
                        else {
                            nodeIntegratedSecurity = false;
                        }
                    }
                    catch(Exception exp) {
                        System.Diagnostics.Trace.WriteLine("Exception: " + exp.Message);
                        nodeIntegratedSecurity = false;
                    }
                    // User name and password are both required even when integrated security is
                    // on. A user of "sa", in any case, for example "SA", is rejected.
                    if (nodeUser != "" && nodePass != "" && nodeUser.ToLower() != "sa") {

                        // Here impersonateLoginInfo describes the account from the settings. Its
                        // database name is cleared so the first approved database can be chosen
                        // below.
                        OPUS.General.LoginInfo impersonateLoginInfo = new OPUS.General.LoginInfo(_LoginInfo);
                        impersonateLoginInfo.DatabaseName = "";
                        impersonateLoginInfo.IntegratedSecurity = nodeIntegratedSecurity;
                        if (!nodeIntegratedSecurity) {
                            impersonateLoginInfo.DbUserName = nodeUser;
                            impersonateLoginInfo.DbPassword = nodePass;
                        }
                        bool _ok = false;
                        int _sqlError = 0;

                        if (_LoginInfo != null && frmLoginSqlDirect.LastConnectionString != "") {

                            OPUS.General.LoginInfo opusLoginInfo = new OPUS.General.LoginInfo(_LoginInfo);
                            opusLoginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;
                            if (opusLoginInfo.Pooling) {
                                opusLoginInfo.Pooling = false;
                            }
                            System.Collections.Generic.Dictionary<string, bool> databaseDictionary = new System.Collections.Generic.Dictionary<string, bool>();
                            // The dialog's connection goes into the first parameter as the
                            // connecting identity, and the settings account goes into the second
                            // as the account to provision.
                            _ok = SelectDatabases(opusLoginInfo, impersonateLoginInfo, ref databaseDictionary);

                            if (_ok) {
                                if (databaseDictionary.Count >= 1) {
                                    if (_ok) {
                                        // The name is always empty at this point because it was
                                        // cleared above, so the first entry the enumeration yields
                                        // with value true is chosen. With none approved the name
                                        // stays empty and the connection test is skipped.
                                        if (impersonateLoginInfo.DatabaseName == "") {
                                            foreach (System.Collections.Generic.KeyValuePair<string, bool> pair in databaseDictionary) {
                                                string database = pair.Key;
                                                bool ApprovedRights = pair.Value;
                                                if (ApprovedRights) {
                                                    impersonateLoginInfo.DatabaseName = database;
                                                    break;
                                                }
                                            }
                                        }

                                    }
                                }
                            }
                            else {
                                // A failed selection shows an error, but execution continues and
                                // the settings account is still saved below.
                                OPUS.UI.General.UserMessage.ShowError(this, _resResetOpusDatabaseUserSelectFailed);
                                Refresh();
                            }

                        }
                        else {
                            OPUS.UI.General.UserMessage.ShowError(this, _resResetOpusDatabaseUserCreateFailed);
                            Refresh();
                            _ok = false;
                        }


                        // The global LoginInfo takes the settings account whatever the
                        // provisioning outcome, and the user name and password are copied only for
                        // SQL authentication.
                        _LoginInfo.IntegratedSecurity = nodeIntegratedSecurity;
                        if (!nodeIntegratedSecurity) {
                            _LoginInfo.DbUserName = nodeUser;
                            _LoginInfo.DbPassword = nodePass;
                        }

                        // _ok is replaced by the save result, so earlier provisioning results only
                        // affect which messages were shown.
                        _ok = _LoginInfo.SaveConfigurationConnectionString();
                        if (!_ok) {
                            OPUS.UI.General.UserMessage.ShowError(this, _resResetOpusDatabaseUserSaveFailed);
                            Refresh();
                        }
                        else {
                            if ( impersonateLoginInfo.DatabaseName != "") {
                                // The test runs silently, so HandleError is suppressed. A message
                                // with the SQL error number appears only when that number is
                                // nonzero, and a failure that is not an SQL error shows nothing.
                                _ok = TestDatabaseConnection(impersonateLoginInfo, out _sqlError, true);
                                if ( !_ok && _sqlError != 0) {
                                    OPUS.UI.General.UserMessage.ShowError(this, string.Format(_resResetOpusDatabaseUserFailedSqlError, impersonateLoginInfo.DatabaseName, _sqlError));
                                    Refresh();
                                }
                            }
                        }

                        // The database list is reloaded whether or not saving or the test
                        // succeeded.
                        GetDatabases(true);

                    }
                    else {
                        OPUS.UI.General.UserMessage.ShowError(this, _resResetOpusDatabaseUserFailed);
                        Refresh();
                    }
                }
            }
            catch(Exception exp) {
                System.Diagnostics.Trace.WriteLine("Exception(10): " + exp.Message);
                HandleError(exp);
            }
        }

        /// <summary>
        /// The default path asks for direct SQL credentials before opening the viewer.
        /// </summary>
        private void DbEventsViewer() {
            DbEventsViewer(true);
        }

        private void DbEventsViewer(bool loginSqlDirect) {

            try {

                OPUS.Global.OpusGlobal _OpusGlobal = OPUS.Global.OpusGlobal.Instance();
                SetOpusGlobal(false);
                SetServerSettingsFooter();
                OPUS.General.LoginInfo loginInfo = _OpusGlobal.LoginInfo;
                DialogResult drLogin = DialogResult.None;

                // This frmLoginSqlDirect instance is built from the LoginInfo alone, unlike the
                // three-argument form used by the other actions.
                if (loginSqlDirect) {
                    frmLoginSqlDirect frmLogin = new frmLoginSqlDirect(loginInfo);
                    drLogin = frmLogin.ShowDialog();
                    frmLogin.Dispose();
                    Refresh();
                }

                // The viewer opens only after an OK from the credential dialog, or directly when
                // the dialog is skipped.
                if (drLogin == DialogResult.OK || !loginSqlDirect) {
                    frmDbEventsViewer frm = new frmDbEventsViewer();
                    frm.ShowDialog();
                    frm.Dispose();
                    Refresh();
                }

            }
            catch(Exception exp) {
                System.Diagnostics.Trace.WriteLine("Exception: " + exp.Message);
                HandleError(exp);
            }
        }

        /// <summary>
        /// Provar Inloggningsinfo
        /// </summary>
        /// <param name="loginInfo">Inloggningsinfo</param>
        /// <param name="sqlError">SQL-felnummer</param>
        /// <param name="silent">Visa ingen anledning vid misslyckad förfrågan</param>
        /// <returns>Sant om inloggning lyckas</returns>
        private bool TestDatabaseConnection(OPUS.General.LoginInfo loginInfo, out int sqlError, bool silent) {

            // Returns the result of LoginInfo.TestDatabaseConnection. Any exception gives false,
            // with the SQL error number reported through sqlError.
            bool _Ok = false;
            // sqlError stays 0 unless an SqlException is caught.
            sqlError = 0;

            System.Windows.Forms.Cursor _Cursor = System.Windows.Forms.Cursor.Current;
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;

            try {

                // Pooling is switched off on loginInfo before the test, as on the other
                // administrative LoginInfo objects here.
                if ( loginInfo.Pooling ) {
                    loginInfo.Pooling = false;
                }
                _Ok = loginInfo.TestDatabaseConnection();

            }
            catch(System.Data.SqlClient.SqlException exp) {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0} ({1})", exp.Message, exp.Number));
                _Ok = false;
                // Only SQL exceptions set the number. For other exceptions it stays 0, which
                // callers such as ResetOpusDatabaseUser treat as nothing to report.
                sqlError = exp.Number;
                if (!silent) {
                    HandleError(exp);
                }
            }
            catch(Exception exp) {
                System.Diagnostics.Trace.WriteLine("Exception: " + exp.Message);
                _Ok = false;
                if (!silent) {
                    HandleError(exp);
                }
            }
            finally {
                // The cursor saved at the start is restored on every exit.
                System.Windows.Forms.Cursor.Current = _Cursor;
            }

            return _Ok;

        }
        #endregion

    }
}
