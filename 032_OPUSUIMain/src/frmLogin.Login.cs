/*
 * Handles the data side of the login form. It checks a user against the dataset returned by the
 * main web service and applies PKI-only login, forced password reset, strong-password and
 * password-expiry rules. It copies the form's fields into the shared OpusGlobal LoginInfo and
 * loads or saves user settings, falling back to another version's settings folder. It then checks
 * the chosen database's build and server version and offers an update or conversion through
 * DBManager. The OpusGlobal singleton's LoginInfo is the state these methods share, and several
 * calls run with its Pooling flag turned off and then restored.
 */
namespace OPUS.UI.Main
{
    using OPUS.Data.Main;
    using OPUS.DataAccess;
    using OPUS.Global;
    using OPUS.General;
    using OPUS.Main;
    using OPUS.UI.General;
    using OPUS.UI.Main.User;
    using System;
    using System.Configuration;
    using System.Data.SqlClient;
    using System.Diagnostics;
    using System.IO;
    using System.Security;
    using System.Web.Security;
    using System.Windows.Forms;
    using System.Xml;

    public partial class frmLogin : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Returns true only for an active user who passes every check below. Returns false when
        /// the dataset is null, when the user is inactive, when PKI is demanded, or when a required
        /// reset dialog is not completed. Throws VerificationException when the User or
        /// ExternalUser table is empty, so the caller must catch it rather than rely on a false
        /// result.
        /// </summary>
        private bool LoginUser(string userName, string externalUserName, bool PKIauthenticated)
        {
            bool success = false;
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            LoginInfo loginInfo = opusGlobal.LoginInfo;
            // The Login call runs with Pooling off. The earlier value is kept here and written
            // back right after, but only when it changed, which means it was true.
            bool pooling = loginInfo.Pooling;
            if (loginInfo.Pooling)
            {
                loginInfo.Pooling = false;
            }
            OPUS.Data.Main.UserDS userDS = opusGlobal.MainWebService.Login();
            if (loginInfo.Pooling != pooling)
            {
                loginInfo.Pooling = pooling;
            }
            if (userDS != null)
            {
                // An empty User table raises an exception naming the user instead of returning
                // false.
                if (userDS.User.Rows.Count == 0)
                {
                    throw new VerificationException(string.Format("The user '{0}' does not exist in the database.", userName));
                }
                // Only the first User row and, further down, the first ExternalUser row are used,
                // even if the dataset holds more.
                OPUS.Data.Main.UserDS.UserRow userRow = userDS.User[0];
                if (userRow.Active)
                {
                    OPUS.Data.Main.UserDS.ExternalUserRow externalUserRow;
                    if (userDS.ExternalUser.Rows.Count == 0)
                    {
                        throw new VerificationException(string.Format("The external user '{0}' for the user '{1}' does not exist in the database.", externalUserName, userName));
                    }
                    externalUserRow = userDS.ExternalUser[0];
                    // Same save, disable and restore of Pooling as around Login above, this time
                    // around ChangeActiveUser.
                    pooling = loginInfo.Pooling;
                    if (loginInfo.Pooling)
                    {
                        loginInfo.Pooling = false;
                    }
                    opusGlobal.ChangeActiveUser(this, userRow.UserID);
                    if (loginInfo.Pooling != pooling)
                    {
                        loginInfo.Pooling = pooling;
                    }
                    this.GetSettings();
                    // These are unboxing casts, so a stored value of another type throws
                    // InvalidCastException here rather than falling back to a default.
                    bool checkStrongPassword = (bool)this._opusSetting.GetSetting(9000, 5, OPUS.Main.SettingType.Application);
                    bool checkPasswordExpires = (bool)this._opusSetting.GetSetting(9000, 7, OPUS.Main.SettingType.Application);
                    int passwordValidMonths = (int) this._opusSetting.GetSetting(9000, 6, OPUS.Main.SettingType.Application);
                    // Success is set before the checks that follow, and each later branch may
                    // overwrite it. A user who needs no reset and passes every check keeps true.
                    success = true;

                    // Check if user either must login with PKI or a password
                    if ((bool)this._opusSetting.GetSetting(9000, 26))
                    {
                        if (userRow.UsePKILogin)
                        {
                            // Missing PKI data or a pending forced update, without PKI
                            // authentication, primes PKILoginManager with this user's id and name
                            // and sets AllowLogin. It then prompts for PKI and refuses this login.
                            // If manager is null, the code falls through to the checks below.
                            if (externalUserRow.IsPKIDataNull() || userRow.ForceUpdatePassword)
                            {
                                if (manager != null && !PKIauthenticated)
                                {
                                    // Initialize the PKILoginManager, return false --> No login
                                    this.PKILoginManager.UserID = userRow.UserID;
                                    this.PKILoginManager.Username = userRow.Username;
                                    this.PKILoginManager.AllowLogin = true;
                                    MessageBox.Show(OPUS.UI.Main.Properties.Resources.frmLogin_InsertPKI);
                                    return false;
                                }
                            }
                        }
                        // A PKI user whose stored PKI data is neither null nor an empty string
                        // cannot log in by password, whatever the password path would decide.
                        if (!PKIauthenticated && userRow.UsePKILogin && !externalUserRow.IsPKIDataNull() && externalUserRow.PKIData.ToString() != "")
                        {
                            MessageBox.Show(OPUS.UI.Main.Properties.Resources.frmLogin_OnlyPKILogin);
                            return false;
                        }
                    }

                    // For a forced update, a PKI user who is not PKI-authenticated is sent back to
                    // PKI. A PKI user who is PKI-authenticated skips the reset and keeps success
                    // true. Any other user must complete the reset dialog.
                    if (userRow.ForceUpdatePassword)
                    {
                        if (userRow.UsePKILogin)
                        {
                            if (!PKIauthenticated)
                            {
                                // Initialize the PKILoginManager, return false --> No login
                                this.PKILoginManager.UserID = userRow.UserID;
                                this.PKILoginManager.Username = userRow.Username;
                                this.PKILoginManager.AllowLogin = true;
                                MessageBox.Show(OPUS.UI.Main.Properties.Resources.frmLogin_InsertPKI); 
                                return false;
                            }
                        } else
                        {
                            // ShowResetPasswordForm already saves the dataset on OK. The flag is
                            // cleared afterwards, so a second UpdatePermissionUser call is needed
                            // to store the cleared ForceUpdatePassword.
                            success = frmLogin.ShowResetPasswordForm(userName, opusGlobal.ActiveMembershipProvider, userDS, ref externalUserRow, checkStrongPassword);
                            if (success)
                            {
                                userRow.ForceUpdatePassword = false;
                                if (userDS.HasChanges())
                                {
                                    opusGlobal.MainWebService.UpdatePermissionUser(userDS);
                                }
                            }
                        }
                    }

                    // Only with an OpusMembershipProvider is the stored ExternalUser password
                    // decrypted and checked for strength. A failure shows an error and makes the
                    // outcome depend on the reset dialog. A pass leaves success as it was.
                    if (checkStrongPassword && (opusGlobal.ActiveMembershipProvider is OpusMembershipProvider))
                    {
                        OPUS.General.Cryptography cryptography = new OPUS.General.Cryptography();
                        if (!frmLogin.ValidateStrongPassword(cryptography.DecryptToString(externalUserRow["Password"].ToString()), (OpusMembershipProvider) opusGlobal.ActiveMembershipProvider))
                        {
                            success = false;
                            UserMessage.ShowError(string.Format(OPUS.UI.Main.Properties.Resources.frmUser_NotStrongPassword, new object[0]));
                            success = frmLogin.ShowResetPasswordForm(userName, opusGlobal.ActiveMembershipProvider, userDS, ref externalUserRow, checkStrongPassword);
                        }
                    }
                    // The non-short-circuit & evaluates both bool operands, which has no side
                    // effect here. The expiry check runs only for the OpusProvider membership type
                    // with expiry turned on.
                    if ((opusGlobal.App.MembershipProviderType == OpusMembershipProviderType.OpusProvider) & checkPasswordExpires)
                    {
                        DateTime expiryDate = DateTime.MaxValue;
                        // externalUserRow.Table.Rows[0] is the same first row as ExternalUser[0].
                        // A DBNull expiry is filled with now plus the configured months and saved,
                        // so a first check never finds the password expired.
                        if (externalUserRow.Table.Rows[0]["PasswordExpires"] == DBNull.Value)
                        {
                            expiryDate = UpdateExipiryDate(userDS, externalUserRow, expiryDate);
                        }
                        else
                        {
                            // DateTime.Parse uses the current culture, so the stored text must be
                            // in a format that culture accepts, or a FormatException is thrown.
                            expiryDate = DateTime.Parse(externalUserRow.Table.Rows[0]["PasswordExpires"].ToString());
                        }

                        // An expired password forces the reset dialog. Only a completed reset sets
                        // a fresh expiry, so cancelling leaves the old date and success false.
                        if (expiryDate < DateTime.Now)
                        {
                            UserMessage.ShowWarning(OPUS.UI.Main.Properties.Resources.frmLogin_passwordHasExpired_Text);
                            success = frmLogin.ShowResetPasswordForm(userName, opusGlobal.ActiveMembershipProvider, userDS, ref externalUserRow, checkStrongPassword);
                            if (success)
                            {                                 
                                expiryDate = UpdateExipiryDate(userDS, externalUserRow, expiryDate);
                            }
                        }
                    }
                }
                else
                {
                    // An inactive user gets a formatted error naming them and success stays false.
                    // No exception is thrown in this case.
                    string resNotActive = this._resNotActive;
                    UserMessage.ShowError(this, string.Format(resNotActive, userName));
                    this.Refresh();
                }
            }
            return success;
        }

        /// <summary>
        /// The incoming expiryDate is ignored and replaced with the current time plus the month
        /// count read from the same setting as passwordValidMonths. For example, 6 months gives an
        /// expiry six months from now, and 0 months gives an expiry of right now. The value is
        /// written to the first ExternalUser row and saved only when the dataset reports changes.
        /// </summary>
        private DateTime UpdateExipiryDate(UserDS userDS, UserDS.ExternalUserRow externalUserRow, DateTime expiryDate)
        {
            expiryDate = DateTime.Now.AddMonths((int)this._opusSetting.GetSetting(9000, 6, OPUS.Main.SettingType.Application));
            externalUserRow.Table.Rows[0]["PasswordExpires"] = expiryDate;
            if (userDS.HasChanges())
            {
                OpusGlobal.Instance().MainWebService.UpdatePermissionUser(userDS);
            }
            return expiryDate;
        }

        /// <summary>
        /// Shows the reset dialog modally, centred on its parent, and passes the ExternalUser row
        /// by reference so the dialog can update it. Returns true and saves the dataset only when
        /// the dialog returns OK and the dataset has changes. OK with no change returns false.
        /// </summary>
        private static bool ShowResetPasswordForm(string userName, MembershipProvider membershipProvider, UserDS userDS, ref UserDS.ExternalUserRow externalUserRow, bool checkStrongPassword)
        {
            Form form = new frmUserResetPassword(userName, membershipProvider, ref externalUserRow, checkStrongPassword);
            form.StartPosition = FormStartPosition.CenterParent;
            if ((form.ShowDialog() == DialogResult.OK) && userDS.HasChanges())
            {
                OpusGlobal.Instance().MainWebService.UpdatePermissionUser(userDS);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Builds LoginInfo from the form: the trimmed server and database names, and optionally
        /// the credentials. It also sets which buttons and system-menu items are enabled. It clears
        /// the three web service references and resets cached settings when the target server or
        /// database changed. Finally it sets the application's country and build.
        /// </summary>
        private void SetOpusGlobal(bool setUserAndPasswordAndDomain)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            if (opusGlobal.LoginInfo == null)
            {
                opusGlobal.LoginInfo = new OPUS.General.LoginInfo();
            }
            LoginInfo loginInfo = opusGlobal.LoginInfo;

            // The old names are captured before being overwritten, so the comparison near the end
            // can detect a change of server or database.
            String oldServerInstanceName = loginInfo.ServerInstanceName;
            String oldDatabaseName = loginInfo.DatabaseName;

            loginInfo.ServerInstanceName = this.cboDatabaseServer.Text.Trim();
            if (loginInfo.ServerInstanceName != "")
            {
                // With _v8Saas set, the two database buttons are not enabled here. In the
                // empty-server branch below they are disabled regardless.
                if (!this._v8Saas)
                {
                    this.cmdGetDatabases.Enabled = true;
                    this.cmdCreateDB.Enabled = true;
                    
                }

                // DatabaseName is only updated when a server name is present. With an empty server
                // it keeps its previous value.
                loginInfo.DatabaseName = this.cboDatabase.Text.Trim();
                if (loginInfo.DatabaseName != "")
                {
                    // Menu items 0x102 and 0x105 follow whether a database name is present, while
                    // 0x103 and 0x106 need only a server name. The menu may be null, so every call
                    // is guarded.
                    if (this._systemMenu != null)
                    {
                        this._systemMenu.EnableMenuItem(0x102, true);
                        this._systemMenu.EnableMenuItem(0x105, true);
                    }
                }
                else if (this._systemMenu != null)
                {
                    this._systemMenu.EnableMenuItem(0x102, false);
                    this._systemMenu.EnableMenuItem(0x105, false);
                }

                if (this._systemMenu != null)
                {
                    this._systemMenu.EnableMenuItem(0x103, true);
                    this._systemMenu.EnableMenuItem(0x106, true);
                }
            }
            else
            {
                this.cmdGetDatabases.Enabled = false;
                this.cmdCreateDB.Enabled = false;

                if (this._systemMenu != null)
                {
                    this._systemMenu.EnableMenuItem(0x102, false);
                    this._systemMenu.EnableMenuItem(0x103, false);
                    this._systemMenu.EnableMenuItem(0x105, false);
                    this._systemMenu.EnableMenuItem(0x106, false);
                }
            }

            if (setUserAndPasswordAndDomain)
            {
                loginInfo.UserName = this.txtUsername.Text.Trim();
                // The password is trimmed too, so leading or trailing spaces typed into it are not
                // kept.
                loginInfo.Password = this.txtPassword.Text.Trim();

                if (opusGlobal.App.UsesActiveDirectory)
                {
                    loginInfo.Domain = this.cboDomain.Text;
                }

                // Pooling is turned on whenever credentials are copied. Other methods in this
                // class turn it off briefly around specific calls.
                if (!loginInfo.Pooling)
                {
                    loginInfo.Pooling = true;
                }
            }
            // Nulling these references means later code will not keep using instances created
            // before LoginInfo was changed above.
            opusGlobal.MainWebService = null;
            opusGlobal.SchedulerWebService = null;
            opusGlobal.DentalWebService = null;

            // The cached settings are reset only when the server or database name actually
            // changed, using the values captured at the top.
            if(oldServerInstanceName != loginInfo.ServerInstanceName || oldDatabaseName != loginInfo.DatabaseName)
                //Reset settings if different database or server
                OpusSetting.Reset();

            GC.Collect();
            // The country is set to Norway unconditionally, and the build is derived from that
            // country.
            opusGlobal.App.Country = OpusCountry.Norway;
            opusGlobal.App.Build = OPUS.General.Functions.GetBuild(opusGlobal.App.Country);
        }

        private void LoadSettings()
        {
            // When CallUpgrade is set, ApplicationSettingsBase.Upgrade copies the previous
            // version's user settings. The flag is then cleared and saved so this happens only
            // once.
            if (OPUS.UI.Main.Properties.Settings.Default.CallUpgrade)
            {
                OPUS.UI.Main.Properties.Settings.Default.Upgrade();
                OPUS.UI.Main.Properties.Settings.Default.CallUpgrade = false;
                OPUS.UI.Main.Properties.Settings.Default.Save();
            }

            // When database, server and username are all empty, the code tries to import them from
            // another version's user.config. Any failure is written to the console and ignored,
            // and the settings are saved either way.
            if (OPUS.UI.Main.Properties.Settings.Default.frmLogin_cbDatabase_Text.Equals("") && OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtDatabaseServer_Text.Equals("") && OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtUsername_Text.Equals(""))
            {
                //do fallback to settings of other versions
                var config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal);
                // The executing assembly's version is the folder segment of the current config
                // path that the fallback replaces.
                var v = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version;
                try
                {
                    config = LoadUserSettingsFromConfigFile(config, v);
                }
                catch (Exception e)
                {
                    Console.WriteLine(e.Message);
                }

                OPUS.UI.Main.Properties.Settings.Default.Save();
            }

            this.txtUsername.Text = this.txtUsername.Text.Trim();
            this.cboDomain.Text = this.cboDomain.Text.Trim();
            this.cboDatabaseServer.Text = this.cboDatabaseServer.Text.Trim();
            this.cboDatabaseServer.Text = this.cboDatabaseServer.Text.Trim();
            this.cboDatabase.Text = this.cboDatabase.Text.Trim();

            // The footer is refreshed after trimming, so it shows the trimmed server and database
            // names.
            SetServerSettingsFooter();
        }

        private static System.Configuration.Configuration LoadUserSettingsFromConfigFile(System.Configuration.Configuration config, Version v)
        {
            System.IO.DirectoryInfo directoryInfo = new System.IO.DirectoryInfo(config.FilePath).Parent.Parent;
            DirectoryInfo[] versionFolders = directoryInfo.GetDirectories();
            if (versionFolders.Length > 0)
            {
                var roamingVersionFolder = versionFolders[versionFolders.Length - 1];
                var settingsFilePath = config.FilePath.Replace(v.ToString(), roamingVersionFolder.Name);

                if (System.IO.File.Exists(settingsFilePath))
                {
                    //if localsettings exists, set config to it
                    config = ConfigurationManager.OpenExeConfiguration(settingsFilePath);
                    XmlDocument doc = new XmlDocument();
                    // A null XmlResolver stops the loaded file from pulling in external entities
                    // or DTDs.
                    doc.XmlResolver = null;
                    //load local settings from different assemblies to config
                    doc.Load(settingsFilePath);
                    // Only the four setting names listed are copied, and any other names are
                    // skipped. A non-boolean CallUpgrade value makes bool.Parse throw, and a
                    // missing value element throws NullReferenceException. Both exceptions reach
                    // the catch in LoadSettings.
                    foreach (XmlElement setEl in doc.GetElementsByTagName("setting"))
                    {
                        string name = setEl.Attributes["name"].Value.ToString();
                        switch (name)
                        {
                            case "CallUpgrade":
                                OPUS.UI.Main.Properties.Settings.Default.CallUpgrade = bool.Parse(setEl["value"].InnerXml);
                                break;
                            case "frmLogin_cbDatabase_Text":
                                OPUS.UI.Main.Properties.Settings.Default.frmLogin_cbDatabase_Text = setEl["value"].InnerXml;
                                break;
                            case "frmLogin_txtDatabaseServer_Text":
                                OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtDatabaseServer_Text = setEl["value"].InnerXml;
                                break;
                            case "frmLogin_txtUsername_Text":
                                OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtUsername_Text = setEl["value"].InnerXml;
                                break;
                        }
                    }
                }
            }
            return config;
        }

        private void SaveSettings()
        {
            // Settings are not persisted for _isElderixLogin or _isAutomaticLogin logins.
            if(!(this._isElderixLogin || this._isAutomaticLogin))
            {
                OPUS.UI.Main.Properties.Settings.Default.Save();
            }
        }

        private void SetSelectedServerAndDatabase()
        {
            // The raw combo text is copied here, untrimmed, unlike the trimmed copies in
            // SetOpusGlobal.
            SelectedServer = cboDatabaseServer.Text;
            SelectedDatabase = cboDatabase.Text;
        }

        private void SetServerSettingsFooter()
        {
            try
            {
                // Produces a line such as "Server: X   Database: Y" from resource labels. Any
                // exception is swallowed and the label keeps its previous text.
                lblServerSettings.Text = string.Format("{0}: {1}   {2}: {3}", UI.General.Properties.Resources.ResText_Server, cboDatabaseServer.Text, UI.General.Properties.Resources.ResText_Database, cboDatabase.Text);
            }
            catch (Exception)
            {              
            }        
            
        }

        /// <summary>
        /// Returns the final DBStatus, which stays Unknown when LoginInfo is null or an exception
        /// is handled. The steps are: read the database build and server version with Pooling off,
        /// reject unsupported server versions, then handle a build mismatch or the one-time skip
        /// flag. After that it determines the database culture and loops on the status from
        /// CheckDatabase until the user's choices settle it.
        /// </summary>
        private OPUS.Main.DBStatus HandleDatabase(bool callLoginSqlDirect)
        {
            OPUS.Main.DBStatus dbStatus = OPUS.Main.DBStatus.Unknown;
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            try
            {
                int dbBuild = 0;
                string sqlServerVersion = "";
                LoginInfo loginInfo = opusGlobal.LoginInfo;

                if (loginInfo != null)
                {
                    bool pooling = loginInfo.Pooling;
                    if (loginInfo.Pooling)
                    {
                        loginInfo.Pooling = false;
                    }
                    opusGlobal.MainWebService.SetAutoCloseOff();
                    dbBuild = opusGlobal.MainWebService.GetDBBuild();
                    sqlServerVersion = opusGlobal.MainWebService.GetSQLServerVersion();
                    // The integer build from the database is cast directly to OpusBuild, and None
                    // means no build is recorded.
                    opusGlobal.App.DBBuild = (OPUS.Main.OpusBuild)dbBuild;
                    opusGlobal.App.SQLServerProductVersion = sqlServerVersion;
                    // GetSQLServerMajorVersion parses leniently, but the checks below use
                    // GetMajorVersion. That throws when the version text has no dot, and the
                    // general catch then reports the error.
                    opusGlobal.App.SQLServerMajorVersion = GetSQLServerMajorVersion(sqlServerVersion);
                    if (!IsLaterThanSqlServer2000(sqlServerVersion))
                    {
                        return OPUS.Main.DBStatus.NotSupportedSQLServerVersion;
                    }
                    // Application major versions of 7 or higher also require server major version
                    // 10 or higher, on top of the general minimum of 9.
                    if (IsLaterThanOpus7())
                    {
                        if (!IsLaterThanSqlServer2008(sqlServerVersion))
                        {
                            return OPUS.Main.DBStatus.NotSupportedSQLServerVersion;
                        }
                    }

                    if (loginInfo.Pooling != pooling)
                    {
                        loginInfo.Pooling = pooling;
                    }

                    OPUS.Main.OpusBuild appBuild = opusGlobal.App.Build;
                    OPUS.Main.OpusBuild build2 = opusGlobal.App.DBBuild;
                    // A recorded database build that differs from the application build asks the
                    // user and returns at once. Yes returns OK and No returns
                    // NoConversionOrUpdate, and CheckDatabase is not run in either case.
                    if ((build2 != OPUS.Main.OpusBuild.None) && (build2 != appBuild))
                    {
                        string resDatabaseMismatch = this._resDatabaseMismatch;
                        resDatabaseMismatch = string.Format(resDatabaseMismatch, this.cboDatabase.Text.Trim(), appBuild, build2);
                        DialogResult result = UserMessage.ShowWarningQuestion(this, resDatabaseMismatch);
                        this.Refresh();
                        if (result == DialogResult.Yes)
                        {
                            dbStatus = OPUS.Main.DBStatus.OK;
                        }
                        else
                        {
                            dbStatus = OPUS.Main.DBStatus.NoConversionOrUpdate;
                        }
                        return dbStatus;
                    }

                    // The skip flag is one-shot: it is cleared here, so the next call performs the
                    // full check.
                    if (this._skipDBUpgrade)
                    {
                        Trace.WriteLine("Warning: Skipping DB upgrade!");
                        this._skipDBUpgrade = false;
                        return OPUS.Main.DBStatus.OK;
                    }

                    DBManager manager = new DBManager(loginInfo);

                    dbStatus = this.CheckDatabase(true);
                    bool setCulture = false;
                    loginInfo.DBCulture = manager.GetDBCulture();
                    // An empty stored culture is chosen by the user for the Norway build and
                    // otherwise derived from the build's country. setCulture tells UpdateDB to
                    // save it only after an update has run.
                    if (loginInfo.DBCulture == "")
                    {
                        string chosenCultureName = "";
                        if (opusGlobal.App.Build == OPUS.Main.OpusBuild.Norway)
                        {
                            new frmChooseDbLanguage().ShowDialog(this, ref chosenCultureName);
                        }
                        else
                        {
                            chosenCultureName = OPUS.General.Functions.GetCulture(OPUS.General.Functions.GetCountry(opusGlobal.App.Build));
                        }
                        loginInfo.DBCulture = chosenCultureName;
                        setCulture = true;
                    }


                    // Each pass handles the current status. OK and the error statuses end the
                    // loop, NeedUpdate and NeedConversion ask the user and may run UpdateDB, and
                    // UnknownProductKassa can switch the status to NeedUpdate for another pass.
                    // UpdateDB leaves dbReady false when a recheck still reports OK or NeedUpdate,
                    // which brings the question back.
                    bool dbReady = false;
                    while (!dbReady)
                    {
                        switch (dbStatus)
                        {
                            case OPUS.Main.DBStatus.OK:
                                dbReady = true;
                                break;

                            case OPUS.Main.DBStatus.CannotOpenDatabase:
                            case OPUS.Main.DBStatus.NotOpus:
                            case OPUS.Main.DBStatus.AccessDenied:
                            case OPUS.Main.DBStatus.Unknown:
                            case OPUS.Main.DBStatus.VersionTooHigh:
                            case OPUS.Main.DBStatus.DBNotFound:
                                {
                                    // These statuses end the loop after one error message, and
                                    // that status is what the method returns.
                                    string statusMessage = this.GetDbStatusMessage(dbStatus, this.cboDatabase.Text.Trim());
                                    UserMessage.ShowError(this, statusMessage);
                                    this.Refresh();
                                    dbReady = true;
                                }
                                break;

                            case OPUS.Main.DBStatus.NeedUpdate:
                                {
                                    string updateQuestion = string.Format(this._resDBStatus_NeedUpdate, this.cboDatabase.Text.Trim());
                                    DialogResult updateAnswer = UserMessage.ShowQuestion(this, updateQuestion);
                                    this.Refresh();
                                    if (updateAnswer == DialogResult.Yes)
                                    {
                                        OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("Login form", "Database update started", "HandleDatabase");
                                        // UpdateDB updates dbStatus and dbReady through ref, and
                                        // those values decide whether the loop asks again.
                                        this.UpdateDB(callLoginSqlDirect, ref dbStatus, opusGlobal, loginInfo, ref dbReady, ref updateAnswer, setCulture);
                                        OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("Login form", "Database update done", "HandleDatabase");
                                    }
                                    else
                                    {
                                        dbReady = true;
                                        OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureEnded("HandleDatabase");
                                    }
                                }
                                break;

                            case OPUS.Main.DBStatus.NeedConversion:
                                {
                                    string conversionQuestion = string.Format(this._resDBStatus_NeedConversion, this.cboDatabase.Text.Trim());
                                    DialogResult result = UserMessage.ShowWarningQuestion(this, conversionQuestion);
                                    this.Refresh();
                                    // The pointer check runs after the user has answered. A true
                                    // result replaces the answer with Abort, so conversion is
                                    // refused even after Yes.
                                    if (this.CheckWorkerAndCompanyPointers())
                                    {
                                        UserMessage.ShowError("Denne databasen har dubletter i feltet IDArkiv i worker/Company tabellen. Disse må rettes før konverteringen kan starte. Ta kontakt med Opus teknisk support for å diagnostisere feilen.");
                                        result = DialogResult.Abort;
                                    }
                                    if (result == DialogResult.Yes)
                                    {
                                        bool backupOk = false;
                                        // Each pass calls CheckBackup. None proceeds. A missing or
                                        // outdated backup offers Retry, Cancel and Ignore. Ignore
                                        // warns and proceeds with dbReady false, so the conversion
                                        // runs. Abort or Cancel stop with dbReady true. Any other
                                        // answer, or any other BackupStatus value, repeats the
                                        // check.
                                        while (!backupOk)
                                        {
                                            OPUS.Main.BackupStatus status2 = opusGlobal.MainWebService.CheckBackup(1);
                                            switch (status2)
                                            {
                                                case OPUS.Main.BackupStatus.None:
                                                    {
                                                        backupOk = true;
                                                        continue;
                                                    }
                                                case OPUS.Main.BackupStatus.MissingBackup:
                                                    {
                                                        string resBackupStatus_NoBackup = string.Format(this._resBackupStatus_NoBackup, opusGlobal.LoginInfo.DatabaseName);
                                                        resBackupStatus_NoBackup = resBackupStatus_NoBackup + "\n\n" + this._resBackupStatus_NoValidBackup;
                                                        result = UserMessage.ShowErrorRetryCancelHiddenIgnore(this, resBackupStatus_NoBackup);
                                                        this.Refresh();
                                                        if (result == DialogResult.Ignore)
                                                        {
                                                            string message = this._resBackupStatus_NoBackup_Warning;
                                                            UserMessage.ShowWarning(this, message);
                                                            backupOk = true;
                                                            dbReady = false;
                                                        }
                                                        else if ((result == DialogResult.Abort) || (result == DialogResult.Cancel))
                                                        {
                                                            backupOk = true;
                                                            dbReady = true;
                                                        }
                                                        continue;
                                                    }
                                                case OPUS.Main.BackupStatus.OutdatedBackup:
                                                    {
                                                        DateTime lastBackupDate = opusGlobal.MainWebService.GetLastBackupDate();
                                                        // The last backup's date and time are shown in the
                                                        // short formats of the current culture.
                                                        string lastBackupTime = string.Format("{0} {1}", lastBackupDate.ToShortDateString(), lastBackupDate.ToShortTimeString());
                                                        string resBackupStatus_OldBackup = string.Format(this._resBackupStatus_OldBackup, opusGlobal.LoginInfo.DatabaseName, lastBackupTime);
                                                        resBackupStatus_OldBackup = resBackupStatus_OldBackup + "\n" + this._resBackupStatus_NoValidBackup;
                                                        result = UserMessage.ShowErrorRetryCancelHiddenIgnore(this, resBackupStatus_OldBackup);
                                                        this.Refresh();
                                                        if (result == DialogResult.Ignore)
                                                        {
                                                            string warning = this._resBackupStatus_NoBackup_Warning;
                                                            UserMessage.ShowWarning(this, warning);
                                                            backupOk = true;
                                                            dbReady = false;
                                                        }
                                                        else if ((result == DialogResult.Abort) || (result == DialogResult.Cancel))
                                                        {
                                                            backupOk = true;
                                                            dbReady = true;
                                                        }
                                                        continue;
                                                    }
                                            }
                                            continue;
                                        }
                                        // dbReady is true only when the user cancelled at the
                                        // backup step. continue then returns to the outer while,
                                        // which exits.
                                        if (dbReady)
                                        {
                                            continue;
                                        }
                                        // Here result is Ignore, or Yes when the backup status was
                                        // None. It is passed by ref, and UpdateDB overwrites it if
                                        // it shows the direct SQL login dialog.
                                        this.UpdateDB(callLoginSqlDirect, ref dbStatus, opusGlobal, loginInfo, ref dbReady, ref result, setCulture);
                                    }
                                    else
                                    {
                                        dbReady = true;
                                    }
                                }
                                break;

                            case OPUS.Main.DBStatus.UnknownProductKassa:
                                {
                                    frmBackupError error = new frmBackupError(5);
                                    error.ShowDialog();
                                    this.Refresh();
                                    // Declining the dialog, or any answer other than Yes to the
                                    // question, ends the loop. break only leaves the switch, but
                                    // dbReady is already true.
                                    if (!error.okContinue)
                                    {
                                        dbReady = true;
                                        break;
                                    }
                                    DialogResult convertAnswer = UserMessage.ShowQuestion(this, OPUS.UI.Main.Properties.Resources.frmLogin_resDBStatus_KassaDBConvertWhitoutData);
                                    if (convertAnswer != DialogResult.Yes)
                                    {
                                        dbReady = true;
                                        break;
                                    }
                                    dbReady = false;
                                    // Changing the status to NeedUpdate with dbReady false makes
                                    // the next pass show the normal update question.
                                    dbStatus = OPUS.Main.DBStatus.NeedUpdate;
                                }
                                break;

                            default:
                                dbReady = true;
                                break;
                        }
                    }
                } 
                
            }
            catch (SqlException exc)
            {
                Trace.WriteLine(string.Format("Exception: {0} ({1})", exc.Message, exc.Number));
                string errorMessage = "";
                // Error number 53 gets the server-does-not-exist message. Every other number gets
                // the generic text with the message and number.
                if (exc.Number == 53)
                {
                    errorMessage = string.Format(this._resDatabaseServerDoesNotExist, opusGlobal.LoginInfo.ServerInstanceName);
                }
                else
                {
                    errorMessage = string.Format(this._resDatabaseConnectionFailed, opusGlobal.LoginInfo.ServerInstanceName, exc.Message, exc.Number);
                }
                UserMessage.ShowError(this, errorMessage);
                this.Refresh();
            }
            catch (Exception exc2)
            {
                Trace.WriteLine("Exception(5): " + exc2.Message);
                base.HandleError(exc2);
            }
            // Returns the last assigned status. After an error message inside the loop this is
            // that error status, not OK.
            return dbStatus;
        }

        private bool IsLaterThanOpus7()
        {       
            String appVersion = OpusGlobal.Instance().App.ProductVersion;
            return (GetMajorVersion(appVersion) >= 7);
        }

        private bool IsLaterThanSqlServer2000(string sqlversion)
        {
            sqlversion = sqlversion.Trim();

            // Requires major version 9 or higher. For example, "8.00.2039" gives 8 and false.
            return (GetMajorVersion(sqlversion) >= 9);
        }

        private bool IsLaterThanSqlServer2008(string sqlversion)
        {
            sqlversion = sqlversion.Trim();

            return (GetMajorVersion(sqlversion) >= 10);
        }

        private int GetMajorVersion(string version)
        {
            // Takes the text before the first dot. For example, "10.50.1600.1" gives 10. No dot
            // makes Substring throw ArgumentOutOfRangeException, and a non-numeric prefix makes
            // Convert.ToInt32 throw FormatException.
            var point = version.IndexOf('.');
            return Convert.ToInt32(version.Substring(0, point));
        }

        private int GetSQLServerMajorVersion(string version)
        {
            var major = -1;
            var versionParts = version.Split('.');
            try
            {
                if (versionParts.Length > 0)
                {
                    // Split returns at least one element even for an empty string. TryParse writes
                    // 0 on failure, so "abc.1" and "" both yield 0. Only a parsed first segment
                    // gives a real major version.
                    int.TryParse(versionParts[0], out major);
                }
                return major;
            }
            catch (ArgumentException)
            {
                return -1;
            }
        }

        /// <summary>
        /// Runs the database update. Results come back through the ref parameters: dbStatus,
        /// dbReady, and dialogResult when the direct SQL login dialog is shown.
        /// </summary>
        private void UpdateDB(bool callLoginSqlDirect, ref OPUS.Main.DBStatus dbStatus, OpusGlobal opusGlobal, LoginInfo globalLoginInfo, ref bool dbReady, ref DialogResult dialogResult, bool setCulture)
        {
            // With callLoginSqlDirect, the user supplies a connection in frmLoginSqlDirect. Any
            // result other than OK marks dbReady and returns without updating.
            if (callLoginSqlDirect)
            {
                frmLoginSqlDirect direct = new frmLoginSqlDirect(opusGlobal.LoginInfo);
                dialogResult = direct.ShowDialog();
                direct.Dispose();
                direct = null;
                this.Refresh();
            }
            if ((dialogResult != DialogResult.OK) && callLoginSqlDirect)
            {
                dbReady = true;
                return;
            }
            else if ((globalLoginInfo != null) && (frmLoginSqlDirect.LastConnectionString != ""))
            {
                // The original connection string is kept so the finally block restores it even if
                // the update throws. Pooling is turned off here and not restored in this method.
                string connectionString = globalLoginInfo.ConnectionString;
                globalLoginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;
                if (globalLoginInfo.Pooling)
                {
                    globalLoginInfo.Pooling = false;
                }
                Cursor current = Cursor.Current;
                Cursor.Current = Cursors.WaitCursor;
                try
                {
                    DBManager manager = new DBManager(Application.ProductVersion, opusGlobal.App.Build, opusGlobal.LoginInfo);
                    manager.DBProgressInformation += new OPUS.DataAccess.DBManager.DBProgressInformationEventHandler(this.frmLogin_DBProgressInformation);
                    // The version is read before the update so the size of the jump can be
                    // measured afterwards.
                    int currentDBVer = manager.GetCurrentDBVer();
                    // A database named master, in any letter case, is never updated and is
                    // reported as CannotOpenDatabase.
                    if (globalLoginInfo.DatabaseName.ToLower() != "master")
                    {
                        _progressForm = new frmDBProgress();
                        _progressForm.Show();
                        dbStatus = manager.UpdateDB();
                        _progressForm.Dispose();
                        if (setCulture)
                        {
                            manager.SaveDBCulture();
                        }
                    }
                    else
                    {
                        dbStatus = OPUS.Main.DBStatus.CannotOpenDatabase;
                    }

                    if (dbStatus == OPUS.Main.DBStatus.OK)
                    {
                        dbReady = true;
                    }
                    else
                    {
                        if (dbStatus == OPUS.Main.DBStatus.NeedConversion)
                        {
                            UserMessage.ShowError(this, this._resDatabaseConversionFailed);
                        }
                        else if (dbStatus == OPUS.Main.DBStatus.NeedUpdate)
                        {
                            UserMessage.ShowError(this, this._resDatabaseUpgradeFailed);
                        }
                        this.Refresh();
                        DbEventsViewer(false);
                        // After a failed update the database is checked again. Anything other than
                        // OK or NeedUpdate ends the caller's loop, while those two leave dbReady
                        // false so the caller asks again.
                        dbStatus = this.CheckDatabase(false);
                        if ((dbStatus != OPUS.Main.DBStatus.OK) && (dbStatus != OPUS.Main.DBStatus.NeedUpdate))
                        {
                            dbReady = true;
                        }
                    }

                    // The jump is measured even after a failed update. For example, a database
                    // version of 70000 before and 85000 after is a difference of 15000, which is
                    // above 10000 and triggers the warning.
                    if (manager.GetCurrentDBVer() - currentDBVer > 10000)
                    {
                        UserMessage.ShowWarning(this, OPUS.UI.Main.Properties.Resources.WarningBigUpdate);
                    }
                    
                    return;
                }
                catch (Exception exception)
                {
                    Trace.WriteLine("Exception(): " + exception.Message);
                    if (_progressForm != null)
                    {
                        _progressForm.Dispose();
                    }
                    throw exception;
                }
                finally
                {
                    // Besides restoring the connection string and cursor, _opusSetting is replaced
                    // with a new OpusSetting(true) instance whether the update succeeded or threw.
                    globalLoginInfo.ConnectionString = connectionString;
                    _opusSetting = new OPUS.Global.OpusSetting(true);
                    Cursor.Current = current;
                }
            }
            if (dbStatus == OPUS.Main.DBStatus.NeedConversion)
            {
                UserMessage.ShowError(this, this._resDatabaseConversionFailed);
            }
            else if (dbStatus == OPUS.Main.DBStatus.NeedUpdate)
            {
                UserMessage.ShowError(this, this._resDatabaseUpgradeFailed);
            }
            this.Refresh();
        }

        private void frmLogin_DBProgressInformation(object sender, ProgressEventArgs info)
        {
            // Called during the blocking manager.UpdateDB call. DoEvents lets the progress form
            // repaint and the UI process messages while the update is still running.
            _progressForm.UpdateData(info);
            _progressForm.Refresh();
            System.Windows.Forms.Application.DoEvents();
        }
    }
}
