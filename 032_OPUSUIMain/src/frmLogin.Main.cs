// frmLogin's constructor, the controls and fields its designer (frmLogin.Designer.cs) and its pieces (frmLogin.Login.cs,
// .Databases.cs, .Translate.cs) use, and the handlers and members they call; its callers are 056's program.cs and frmOPUS
// (new frmLogin(false, "", "", "", "", "", "", false, false, false); frmOPUS sets emergencyLogin and
// EmergencyLogin_respEmployee_ID).
namespace OPUS.UI.Main
{
    using OPUS.DataAccess;
    using OPUS.General;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI.General;
    using OPUS.UI.Main.Properties;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Diagnostics;
    using System.Web.Security;
    using System.Windows.Forms;

    public partial class frmLogin : OPUS.UI.General.frmBase
    {
        #region Controls (created by InitializeComponent)

        /// <summary>
        /// InitializeComponent creates these controls. Expand shows or hides grpServerSettings,
        /// chkUpdateLicense and cmdCreateDB, while the login controls and the OK, Cancel and
        /// Options buttons are always shown.
        /// </summary>
        private OpusLabel lblUsername;
        private OpusTextBox txtUsername;
        private OpusTextBox txtPassword;
        private OpusLabel lblPassword;
        private OpusButton cmdOptions;
        private OpusLabel lblDomain;
        private OpusLabel lblDatabaseServer;
        private OpusLabel lblDatabase;
        private OpusComboBox cboDatabase;
        private OpusButton cmdOk;
        private OpusButton cmdCancel;
        private OpusGroupBox grpUserInformation;
        private OpusLabel lblToLoginWithPKIInsertCard;
        private OpusComboBox cboDomain;
        private OpusGroupBox grpServerSettings;
        private OpusButton cmdGetDatabaseServers;
        private OpusComboBox cboDatabaseServer;
        private OpusButton cmdGetDatabases;
        private OpusButton cmdCreateDB;
        private OpusCheckBox chkUpdateLicense;
        private StatusStrip statusStrip;
        private ToolStripStatusLabel lblServerSettings;
        private OpusCheckBox chkEmergencyEntrance;

        #endregion

        #region Texts (filled by Translate)

        /// <summary>
        /// Each text starts empty and keeps that value until Translate fills it; frmLogin_Load
        /// calls Translate after LoadSettings. GetDbStatusMessage passes several of these texts to
        /// string.Format with the database name as the only argument.
        /// </summary>
        private string _resChangeLanguage = "";
        private string _resManageUsers = "";
        private string _resManageRoller = "";
        private string _resManageUsersFailed = "";
        private string _resDbEventsViewer = "";
        private string _resOptions = "";
        private string _resAbout = "";
        private string _resNotValidated = "";
        private string _resNotActive = "";
        private string _resNotValidEmptyPassword = "";
        private string _resDatabaseConversionFailed = "";
        private string _resDatabaseUpgradeFailed = "";
        private string _resDatabaseMismatch = "";
        private string _resCapsLockOn = "";
        private string _resEmergencyLoginWarning1 = "";
        private string _resEmergencyLoginWarning2 = "";
        private string _resEmergencyLoginWarning3 = "";
        private string _resEmergencyLoginCheckMissing = "";
        private string _resDatabaseLoginFailed = "";
        private string _resDatabaseServerDoesNotExist = "";
        private string _resDatabaseConnectionFailed = "";
        private string _resDatabaseLicenseMissing = "";
        private string _resDatabaseLicenseFailed = "";
        private string _resSelectDatabases = "";
        private string _resSelectDatabasesFailed = "";
        private string _resSelectDatabasesCreateLoginFailed = "";
        private string _resSelectDatabasesDbLoginFailed = "";
        private string _resSelectDatabasesDbDeleteFailed = "";
        private string _resSelectDatabasesFailedAccountExists = "";
        private string _resSelectDatabasesFailedSqlError = "";
        private string _resSelectDatabasesFailedNoDbs = "";
        private string _resResetOpusDatabaseUser = "";
        private string _resResetOpusDatabaseUserFailed = "";
        private string _resResetOpusDatabaseUserSelectFailed = "";
        private string _resResetOpusDatabaseUserSaveFailed = "";
        private string _resResetOpusDatabaseUserCreateFailed = "";
        private string _resResetOpusDatabaseUserConnectionFailed = "";
        private string _resResetOpusDatabaseUserLoginFailed = "";
        private string _resResetOpusDatabaseUserFailedSqlError = "";
        private string _resDBStatus_Locked = "";
        private string _resDBStatus_NeedUpdate = "";
        private string _resDBStatus_VersionToHigh = "";
        private string _resDBStatus_UnsolvedErrors = "";
        private string _resDBStatus_UnsupportedOpusVersion = "";
        private string _resDBStatus_UnknownDBVer = "";
        private string _resDBStatus_NeedConversion = "";
        private string _resDBStatus_TooOldOpusDB = "";
        private string _resDBStatus_NoOpusDB = "";
        private string _resBackupStatus_NoValidBackup = "";
        private string _resBackupStatus_NoBackup = "";
        private string _resBackupStatus_NoBackup_Warning = "";
        private string _resBackupStatus_OldBackup = "";
        private string _resDBStatus_KassaDBNotConvertedAndNotFoundInReg = "";
        private string _resDBStatus_KassaDBConvertWhitoutData = "";
        private string _resTestSystem_Warning = "";

        #endregion

        #region Fields

        // The appSettings keys of the Opus database account that ResetOpusDatabaseUser re-creates.
        private const string _appSettingConnectionUsername = "ConnectionUsername";
        private const string _appSettingConnectionPassword = "ConnectionPassword";
        private const string _appSettingConnectionIntegratedSecurity = "ConnectionIntegratedSecurity";

        /// <summary>
        /// This is replaced by GetSettings on each OK that passes the database check, so it holds
        /// the settings of the last database that passed.
        /// </summary>
        private OPUS.Global.OpusSetting _opusSetting;
        /// <summary>
        /// This stays null when the SystemMenu constructor throws in frmLogin_Load.
        /// </summary>
        private SystemMenu _systemMenu;
        /// <summary>
        /// frmLogin_Closed disposes this form and sets the field back to null.
        /// </summary>
        private frmDBProgress _progressForm;
        /// <summary>
        /// This is set once in the constructor. frmLogin_Closed clears its AllowLogin when the form
        /// closes without OK, and it checks the field for null first.
        /// </summary>
        private PKILogin manager;

        /// <summary>
        /// This mirrors the argument of the last Expand call, so cmdOptions_Click can toggle the
        /// server settings by passing its negation.
        /// </summary>
        private bool _expanded;
        /// <summary>
        /// This is the result of ReadDomains at load. It stays false when Active Directory is not
        /// used, because ReadDomains is then never called.
        /// </summary>
        private bool _domainsOk;
        /// <summary>
        /// These are copied from the constructor. _isAutomaticLogin and _isElderixLogin decide
        /// whether frmLogin_Load presses OK on its own.
        /// </summary>
        private bool _skipDBUpgrade;
        private bool _isAutomaticLogin;
        private bool _isElderixLogin;
        private bool _v8Saas;

        /// <summary>
        /// These are the constructor's values. Each non-empty one overrides, in frmLogin_Load, what
        /// LoadSettings put in the matching control. Null and empty values both leave the saved
        /// setting in place.
        /// </summary>
        private string _userName;
        private string _password;
        private string _domain;
        private string _databaseServer;
        private string _database;
        private string _externalUserName;

        // The height of the form with the server settings shown (as designed).
        private int _expandedHeight;
        /// <summary>
        /// This is the distance from the top of grpServerSettings to the top of cmdOk, measured
        /// once before any resize. For example, with grpServerSettings at 120 and cmdOk at 260, the
        /// collapsed form is 140 pixels shorter than _expandedHeight.
        /// </summary>
        private int _collapsedBy;

        /// <summary>Set by frmOPUS when the form is opened for an emergency login to a protected patient.</summary>
        public bool emergencyLogin;

        /// <summary>The responsible employee of the protected patient (frmOPUS's emergency login).</summary>
        public int EmergencyLogin_respEmployee_ID;

        /// <summary>The server and database of the last OK (SetSelectedServerAndDatabase).</summary>
        public static string SelectedServer = "";
        public static string SelectedDatabase = "";

        #endregion

        #region Constructor

        /// <summary>
        /// The login form. Non-empty values fill the fields instead of the saved settings; an automatic or Elderix
        /// login presses OK itself when the form has loaded.
        /// </summary>
        public frmLogin(bool skipDBUpgrade, string userName, string password, string domain, string databaseServer, string database, string externalUserName, bool isAutomaticLogin, bool isElderixLogin, bool v8Saas)
        {
            // InitializeComponent has to run first, because the next two lines measure the
            // designed layout. They run before Expand ever changes ClientSize, so both values
            // describe the expanded form.
            InitializeComponent();
            _expandedHeight = ClientSize.Height;
            _collapsedBy = cmdOk.Top - grpServerSettings.Top;

            _skipDBUpgrade = skipDBUpgrade;
            _userName = userName;
            _password = password;
            _domain = domain;
            _databaseServer = databaseServer;
            _database = database;
            _externalUserName = externalUserName;
            _isAutomaticLogin = isAutomaticLogin;
            _isElderixLogin = isElderixLogin;
            _v8Saas = v8Saas;

            // The smart-card manager is fetched here and kept for the form's whole life; LoginUser
            // and frmLogin_Closed both work on this same instance.
            manager = PKILogin.GetManager();
        }

        #endregion

        #region Properties

        /// <summary>The smart-card login manager: LoginUser marks on it the user who must sign in with the card.</summary>
        private PKILogin PKILoginManager
        {
            get { return manager; }
        }

        #endregion

        #region Form events

        /// <summary>
        /// The load order matters. The saved settings come first, then the constructor's overrides,
        /// then the texts and menu, and then the layout. OK is pressed only after all of that. Any
        /// exception stops the rest of the load and goes to HandleError, so the form may stay open
        /// half prepared.
        /// </summary>
        private void frmLogin_Load(object sender, EventArgs e)
        {
            try
            {
                // LoadSettings runs before the overrides below, so a value passed to the
                // constructor wins over the saved one.
                LoadSettings();

                if (!string.IsNullOrEmpty(_userName)) txtUsername.Text = _userName;
                if (!string.IsNullOrEmpty(_password)) txtPassword.Text = _password;
                if (!string.IsNullOrEmpty(_domain)) cboDomain.Text = _domain;
                if (!string.IsNullOrEmpty(_databaseServer)) cboDatabaseServer.Text = _databaseServer;
                if (!string.IsNullOrEmpty(_database)) cboDatabase.Text = _database;

                try
                {
                    // The form works without the system menu, so a failure here is only traced and
                    // the load continues.
                    _systemMenu = new SystemMenu(this);
                }
                catch (Exception ex)
                {
                    // No system menu (or none that can be reached here): the form works without its items.
                    Trace.WriteLine("Exception: " + ex.Message);
                    _systemMenu = null;
                }

                // Translate fills the _res texts that the messages of Ok, GetDbStatusMessage and
                // ShowCapsLock use later.
                Translate();
                AddSystemMenuItems();

                OpusGlobal opusGlobal = OpusGlobal.Instance();
                // The domain label and combo box appear only when the application uses Active
                // Directory. Without it, cboDomain is never filled.
                lblDomain.Visible = opusGlobal.App.UsesActiveDirectory;
                cboDomain.Visible = opusGlobal.App.UsesActiveDirectory;
                if (opusGlobal.App.UsesActiveDirectory)
                {
                    // ReadDomains is passed false so that a machine outside a domain gets no error
                    // at start; the typed domain text is kept either way.
                    _domainsOk = ReadDomains(false);
                }
                // The emergency check box is shown only for frmOPUS's emergency login, and Ok
                // refuses to continue while it is unchecked.
                chkEmergencyEntrance.Visible = emergencyLogin;
                if (emergencyLogin)
                {
                    // The emergency login is for another user than the one logged in: its fields start empty.
                    txtUsername.Text = "";
                    txtPassword.Text = "";
                }

                // The server settings are shown at start only when no server or database is chosen yet.
                Expand(cboDatabaseServer.Text.Trim() == "" || cboDatabase.Text.Trim() == "");
                // This line and the next push the controls' server and database into OpusGlobal
                // and show them in the footer. Every other caller passes false; only Ok passes
                // true.
                SetOpusGlobal(false);
                SetServerSettingsFooter();

                if (txtUsername.Text.Trim() != "")
                {
                    // When a user name is already known, the cursor starts in the password box.
                    ActiveControl = txtPassword;
                }

                if (_isAutomaticLogin || _isElderixLogin)
                {
                    // BeginInvoke queues the click, so it runs after Load has returned and the
                    // form is set up, not inside the Load handler.
                    BeginInvoke(new MethodInvoker(delegate { cmdOk.PerformClick(); }));
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        private void frmLogin_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Settings are saved on every close, Cancel included. After a successful OK,
            // cmdOk_Click has already saved them once.
            SaveSettings();
        }

        private void frmLogin_Closed(object sender, EventArgs e)
        {
            // A card login prepared by LoginUser ends with the form when no one logged in.
            if (DialogResult != DialogResult.OK && manager != null)
            {
                // On any result other than OK, whether Abort from Cancel or the window's close
                // box, the smart-card login prepared for this form is switched off.
                manager.AllowLogin = false;
            }
            if (_progressForm != null)
            {
                _progressForm.Dispose();
                _progressForm = null;
            }
        }

        #endregion

        #region Control events

        private void cmdOk_Click(object sender, EventArgs e)
        {
            // The previous cursor is restored in finally, so it comes back even when Ok throws.
            Cursor current = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                // Ok shows its own message when it returns false (apart from some database
                // statuses), and the form then stays open for another try.
                if (Ok())
                {
                    SaveSettings();
                    // Callers read DialogResult.OK as a successful login; only this path sets it.
                    DialogResult = DialogResult.OK;
                    Close();
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = current;
            }
        }

        /// <summary>
        /// This handler reacts only while the OK button has focus. The password box gets the same
        /// warning through txtPassword_TextChanged.
        /// </summary>
        private void cmdOk_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.CapsLock)
            {
                ShowCapsLock();
            }
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            // Cancel returns Abort, not Cancel. frmLogin_Closed treats both alike, as "no login".
            DialogResult = DialogResult.Abort;
            Close();
        }

        private void cmdOptions_Click(object sender, EventArgs e)
        {
            Expand(!_expanded);
        }

        private void cmdCreateDB_Click(object sender, EventArgs e)
        {
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                // The current server and database go into OpusGlobal first, so the database
                // manager opens on them.
                SetOpusGlobal(false);
                SetServerSettingsFooter();
                OPUS.UI.DBManager.frmDatabaseManager frmDatabaseManager = new OPUS.UI.DBManager.frmDatabaseManager(opusGlobal.LoginInfo, opusGlobal.App);
                DialogResult result = frmDatabaseManager.ShowDialog(this);
                // The dialog is disposed here, because ShowDialog leaves a modal form undisposed
                // after it closes.
                frmDatabaseManager.Dispose();
                this.Refresh();
                if (result == DialogResult.OK)
                {
                    // The list is reloaded with the old text kept, then the text is replaced by
                    // the database the manager created last. The next two lines push that choice
                    // into OpusGlobal again.
                    GetDatabases(true);
                    cboDatabase.Text = OPUS.UI.DBManager.frmDatabaseManager.LastCreatedDatabase;
                    SetOpusGlobal(false);
                    SetServerSettingsFooter();
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
        }

        private void cmdGetDatabaseServers_Click(object sender, EventArgs e)
        {
            Cursor current = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                // The typed server is kept, so the refresh does not lose a name the user typed
                // that the scan does not find.
                string text = cboDatabaseServer.Text;
                cboDatabaseServer.Items.Clear();
                // The network scan returns one row per SQL Server instance found and can be slow,
                // which is why the wait cursor is shown.
                DataTable servers = System.Data.Sql.SqlDataSourceEnumerator.Instance.GetDataSources();
                foreach (DataRow row in servers.Rows)
                {
                    string server = row["ServerName"].ToString();
                    // For example, ServerName SRV1 with InstanceName SQLEXPRESS gives
                    // "SRV1\SQLEXPRESS". A default instance, where InstanceName is null or empty,
                    // gives just "SRV1".
                    if (row["InstanceName"] != DBNull.Value && row["InstanceName"].ToString() != "")
                    {
                        server += "\\" + row["InstanceName"];
                    }
                    // A server reported more than once is listed only once.
                    if (!cboDatabaseServer.Items.Contains(server))
                    {
                        cboDatabaseServer.Items.Add(server);
                    }
                }
                cboDatabaseServer.Text = text;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = current;
            }
        }

        private void cmdGetDatabases_Click(object sender, EventArgs e)
        {
            GetDatabases(true);
        }

        /// <summary>
        /// Both MouseEnter handlers just refresh the footer, so it shows the current server and
        /// database before the user clicks either button.
        /// </summary>
        private void cmdGetDatabaseServers_MouseEnter(object sender, EventArgs e)
        {
            SetServerSettingsFooter();
        }

        private void cmdGetDatabases_MouseEnter(object sender, EventArgs e)
        {
            SetServerSettingsFooter();
        }

        private void cboDatabaseServer_SelectedIndexChanged(object sender, EventArgs e)
        {
            SetOpusGlobal(false);
            SetServerSettingsFooter();
        }

        private void cboDatabaseServer_Leave(object sender, EventArgs e)
        {
            // Trimming on Leave means the value pushed into OpusGlobal and saved never has
            // surrounding spaces.
            cboDatabaseServer.Text = cboDatabaseServer.Text.Trim();
            SetOpusGlobal(false);
            SetServerSettingsFooter();
        }

        private void cboDatabase_SelectedIndexChanged(object sender, EventArgs e)
        {
            SetOpusGlobal(false);
            SetServerSettingsFooter();
        }

        private void cboDatabase_Leave(object sender, EventArgs e)
        {
            cboDatabase.Text = cboDatabase.Text.Trim();
            SetOpusGlobal(false);
            SetServerSettingsFooter();
        }

        private void cboDomain_SelectedIndexChanged(object sender, EventArgs e)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            // The domain is written only when a LoginInfo exists and Active Directory is in use;
            // otherwise the choice stays in the combo box alone.
            if (opusGlobal.LoginInfo != null && opusGlobal.App.UsesActiveDirectory)
            {
                opusGlobal.LoginInfo.Domain = cboDomain.Text;
            }
        }

        private void txtUsername_TextChanged(object sender, EventArgs e)
        {
            // Editing the user name clears any error marked on it.
            errorProvider.SetError(txtUsername, "");
        }

        private void txtPassword_TextChanged(object sender, EventArgs e)
        {
            // This re-checks caps lock on each change of the password, so the warning appears
            // while the user types.
            ShowCapsLock();
        }

        #endregion

        #region Methods

        /// <summary>
        /// The OK path: the login's settings into OpusGlobal, the database check, the user's password, the user
        /// (LoginUser), the licence, then the application's settings and permissions.
        /// </summary>
        private bool Ok()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();

            // The checks run in a fixed order. The emergency check box and the password are
            // checked before any connection is made, so these two refusals never touch the
            // database.
            if (emergencyLogin && !chkEmergencyEntrance.Checked)
            {
                UserMessage.ShowWarning(this, _resEmergencyLoginCheckMissing);
                return false;
            }
            // Only logins without Active Directory require a password here. A password made only
            // of spaces counts as empty.
            if (!opusGlobal.App.UsesActiveDirectory && txtPassword.Text.Trim() == "")
            {
                UserMessage.ShowError(this, _resNotValidEmptyPassword);
                this.Refresh();
                return false;
            }

            // Unlike the other callers, Ok passes true. The chosen server and database are
            // recorded in the static fields before the database is checked, so they are set even
            // when the login then fails.
            SetOpusGlobal(true);
            SetServerSettingsFooter();
            SetSelectedServerAndDatabase();

            // Only an unsupported SQL Server version gets a message here. Any other status that is
            // not OK ends the login without a message from Ok.
            OPUS.Main.DBStatus dbStatus = HandleDatabase(false);
            if (dbStatus != OPUS.Main.DBStatus.OK)
            {
                if (dbStatus == OPUS.Main.DBStatus.NotSupportedSQLServerVersion)
                {
                    UserMessage.ShowError(this, GetDbStatusMessage(dbStatus, cboDatabase.Text.Trim()));
                    this.Refresh();
                }
                return false;
            }

            // The settings are read only after the database check has passed.
            GetSettings();

            if (opusGlobal.ActiveMembershipProvider == null)
            {
                // The provider is looked up once and kept on OpusGlobal, so later OKs reuse it. A
                // lookup that finds no provider fails the same way as a wrong password.
                opusGlobal.ActiveMembershipProvider = Membership.Providers[opusGlobal.App.GetMembershipProviderString(opusGlobal.App.MembershipProviderType)];
            }
            string userName = txtUsername.Text.Trim();
            // Both the user name and the password are trimmed before validation, so spaces typed
            // around the password are dropped.
            if (opusGlobal.ActiveMembershipProvider == null || !opusGlobal.ActiveMembershipProvider.ValidateUser(userName, txtPassword.Text.Trim()))
            {
                UserMessage.ShowError(this, string.Format(_resNotValidated, userName));
                this.Refresh();
                return false;
            }

            // A null or empty external user name falls back to the name typed in the form.
            string externalUserName = string.IsNullOrEmpty(_externalUserName) ? userName : _externalUserName;
            // When LoginUser returns false, Ok adds no message of its own.
            if (!LoginUser(userName, externalUserName, false))
            {
                return false;
            }

            // The licence stays in force: without a valid one the login ends here.
            if (!opusGlobal.MainWebService.CheckLicense(true))
            {
                UserMessage.ShowError(this, _resDatabaseLicenseFailed);
                this.Refresh();
                return false;
            }

            // The application's settings and then its permissions are loaded last, only when every
            // earlier check has passed.
            opusGlobal.App.IniAppSettings();
            opusGlobal.App.IniAppPermissions();
            return true;
        }

        /// <summary>Shows the caps-lock warning on the password while caps lock is on.</summary>
        private void ShowCapsLock()
        {
            // Control.IsKeyLocked reads the keyboard's current caps-lock state. The warning text
            // is set while caps lock is on and cleared when it is off.
            errorProvider.SetError(txtPassword, Control.IsKeyLocked(Keys.CapsLock) ? _resCapsLockOn : "");
        }

        /// <summary>The settings of the database logged in to (read again after the user is known).</summary>
        private void GetSettings()
        {
            _opusSetting = new OPUS.Global.OpusSetting(true);
        }

        /// <summary>
        /// The status of the login's database for this program version. The first check at login runs with
        /// pooling off, like the other checks of HandleDatabase.
        /// </summary>
        private OPUS.Main.DBStatus CheckDatabase(bool firstCheck)
        {
            // Pooling is turned off only when firstCheck is true, and finally restores the saved
            // value even if CheckDB throws. For example, with Pooling true and firstCheck true,
            // CheckDB runs with false and the value is then set back to true.
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            LoginInfo loginInfo = opusGlobal.LoginInfo;
            bool pooling = loginInfo.Pooling;
            if (firstCheck && loginInfo.Pooling)
            {
                loginInfo.Pooling = false;
            }
            try
            {
                return opusGlobal.MainWebService.CheckDB(Application.ProductVersion, opusGlobal.App.Build);
            }
            finally
            {
                if (loginInfo.Pooling != pooling)
                {
                    loginInfo.Pooling = pooling;
                }
            }
        }

        /// <summary>The message for a database status that ends the login.</summary>
        private string GetDbStatusMessage(OPUS.Main.DBStatus dbStatus, string databaseName)
        {
            string message;
            // The default branch covers OK and every status not listed, giving the general
            // database login text. NotSupportedSQLServerVersion takes its text from the project's
            // resources, not from a translated field.
            switch (dbStatus)
            {
                case OPUS.Main.DBStatus.VersionTooHigh:
                    message = _resDBStatus_VersionToHigh;
                    break;
                case OPUS.Main.DBStatus.UnsolvedErrors:
                    message = _resDBStatus_UnsolvedErrors;
                    break;
                case OPUS.Main.DBStatus.LockedByOtherUser:
                    message = _resDBStatus_Locked;
                    break;
                case OPUS.Main.DBStatus.NotOpus:
                    message = _resDBStatus_NoOpusDB;
                    break;
                case OPUS.Main.DBStatus.TooOldOpusDB:
                    message = _resDBStatus_TooOldOpusDB;
                    break;
                case OPUS.Main.DBStatus.UnknownDBVersion:
                    message = _resDBStatus_UnknownDBVer;
                    break;
                case OPUS.Main.DBStatus.NotSupportedSQLServerVersion:
                    message = Resources.frmLogin_sqlserverVersionErrorPopup;
                    break;
                default:
                    message = _resDatabaseLoginFailed;
                    break;
            }
            return string.Format(message, databaseName);
        }

        /// <summary>True when the worker/company tables hold duplicates in IDArkiv (a conversion must not start).</summary>
        private bool CheckWorkerAndCompanyPointers()
        {
            // The result comes from the web service as it is, with no caching.
            return OpusGlobal.Instance().MainWebService.CheckWorkerAndCompanyPointers();
        }

        /// <summary>Fills the database list with the databases of the chosen server.</summary>
        private void GetDatabases(bool keepSelection)
        {
            Cursor current = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                // SetOpusGlobal runs before the list is read, so the server in LoginInfo matches
                // the one typed in the combo box.
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                SetOpusGlobal(false);
                string text = cboDatabase.Text;
                cboDatabase.Items.Clear();
                // With no LoginInfo or an empty server, the list stays empty. keepSelection then
                // either keeps the old text or leaves nothing selected.
                if (opusGlobal.LoginInfo != null && opusGlobal.LoginInfo.ServerInstanceName != "")
                {
                    // Pooling is switched off on the new LoginInfo built from the current one;
                    // opusGlobal.LoginInfo itself is not changed.
                    LoginInfo loginInfo = new LoginInfo(opusGlobal.LoginInfo);
                    if (loginInfo.Pooling)
                    {
                        loginInfo.Pooling = false;
                    }
                    foreach (string databaseName in GetDatabases(loginInfo))
                    {
                        cboDatabase.Items.Add(databaseName);
                    }
                }
                // With keepSelection the typed database stays, even if it is not in the list.
                // Otherwise the first database is selected, or nothing when the list is empty.
                if (keepSelection)
                {
                    cboDatabase.Text = text;
                }
                else if (cboDatabase.Items.Count > 0)
                {
                    cboDatabase.SelectedIndex = 0;
                }
                SetServerSettingsFooter();
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = current;
            }
        }

        /// <summary>The names of the databases on the server of the given login.</summary>
        private List<string> GetDatabases(LoginInfo loginInfo)
        {
            // This overload does the actual read through DBManager. The one above handles the wait
            // cursor, errors and the combo box.
            return new List<string>(new DBManager(loginInfo).GetDBs());
        }

        /// <summary>Fills the domain list with the domains of the current forest; false when they cannot be read.</summary>
        private bool ReadDomains(bool showError)
        {
            // The typed domain is saved first and put back on both paths, so a failed read does
            // not clear it.
            string text = cboDomain.Text;
            try
            {
                cboDomain.Items.Clear();
                // Forest.GetCurrentForest throws when the machine is not part of a domain. The
                // catch then returns false.
                foreach (System.DirectoryServices.ActiveDirectory.Domain domain in System.DirectoryServices.ActiveDirectory.Forest.GetCurrentForest().Domains)
                {
                    cboDomain.Items.Add(domain.Name);
                }
                cboDomain.Text = text;
                return true;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                cboDomain.Text = text;
                // Only callers passing true see the error; frmLogin_Load passes false, so its
                // failure is silent apart from the trace.
                if (showError)
                {
                    HandleError(ex);
                }
                return false;
            }
        }

        /// <summary>Shows or hides the server settings (Options &gt;&gt; / &lt;&lt;).</summary>
        private void Expand(bool expand)
        {
            // The field is set first because the button text below depends on it.
            _expanded = expand;
            grpServerSettings.Visible = expand;
            chkUpdateLicense.Visible = expand;
            cmdCreateDB.Visible = expand;
            // Collapsed, the buttons (anchored to the bottom) move up to where the server settings begin.
            ClientSize = new System.Drawing.Size(ClientSize.Width, expand ? _expandedHeight : _expandedHeight - _collapsedBy);
            cmdOptions.Text = OPUS.UI.General.Properties.Resources.cmdOptions_Text + (_expanded ? " <<" : " >>");
        }

        /// <summary>
        /// Opens the database events viewer (after a failed upgrade); its body is in frmLogin.DbEvents.cs.
        /// </summary>
        partial void DbEventsViewer(bool loginSqlDirect);

        /// <summary>
        /// The strength rule of the membership provider for a password (the same check as the user forms',
        /// PasswordValidator's).
        /// </summary>
        private static bool ValidateStrongPassword(string password, OpusMembershipProvider membershipProvider)
        {
            // PasswordValidator checks against controls, so a throwaway text box and error
            // provider stand in for them. Both are disposed, and only the boolean result leaves
            // this method.
            using (OpusTextBox txtPassword = new OpusTextBox())
            using (OPUSErrorProvider errorProvider = new OPUSErrorProvider())
            {
                return PasswordValidator.ValidateStrongPassword(txtPassword, membershipProvider, password, errorProvider);
            }
        }

        #endregion
    }
}
