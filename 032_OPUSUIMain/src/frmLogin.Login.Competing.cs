/*
 * Handles the login form's sign-in and database-preparation work. SetOpusGlobal copies the server,
 * database and credentials typed into the form onto the shared OpusGlobal login state. LoginUser
 * then checks the account returned by the main web service and runs the PKI, forced-reset,
 * strong-password and expiry rules. HandleDatabase compares database and application builds and
 * loops over the database status until it is usable or the user gives up, calling UpdateDB to
 * convert or upgrade. LoadSettings and its helper restore the remembered server, database and user
 * name, including from an earlier version's user.config.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Security;
using System.Web.Security;
using System.Windows.Forms;
using System.Xml;

using OPUS.BusinessLogic;
using OPUS.DataAccess;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.General;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main.User;

namespace OPUS.UI.Main
{
	public partial class frmLogin : OPUS.UI.General.frmBase
	{
		#region login

		#region Methods

        /// <summary>
        /// Returns true only when the account passes every check that runs. Later checks can
        /// overwrite retval, so the result is whatever the last password step that ran decided. A
        /// null UserDS from the service gives false with no message. A missing user row or external
        /// user row throws VerificationException. An inactive user gets an error message and false.
        /// </summary>
        private bool LoginUser(string userName, string externalUserName, bool PKIauthenticated)
        {
            bool retval = false;

            // Get active user
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            LoginInfo loginInfo = opusGlobal.LoginInfo;
            // Pooling is switched off for the duration of the login call and then put back to its
            // saved value, so the call does not change the stored pooling choice. The same save,
            // clear and restore pattern is used around ChangeActiveUser below.
            bool savePooling = loginInfo.Pooling;
            if (loginInfo.Pooling)
                loginInfo.Pooling = false;
            UserDS userDS = opusGlobal.MainWebService.Login();
            if (loginInfo.Pooling != savePooling)
                loginInfo.Pooling = savePooling;

            if (userDS != null)
            {
                if (userDS.User.Rows.Count > 0)
                {
                    UserDS.UserRow userRow = userDS.User[0];
                    if (userRow.Active)
                    {
                        if (userDS.ExternalUser.Rows.Count > 0)
                        {
                            UserDS.ExternalUserRow externalUserRow = userDS.ExternalUser[0];

                            savePooling = loginInfo.Pooling;
                            if (loginInfo.Pooling)
                                loginInfo.Pooling = false;
                            // The active user has to be set before GetSettings runs, because the
                            // security settings are read from _opusSetting right after.
                            opusGlobal.ChangeActiveUser(this, userRow.UserID);
                            if (loginInfo.Pooling != savePooling)
                                loginInfo.Pooling = savePooling;

                            GetSettings();

                            bool checkStrongPassword = (bool)_opusSetting.GetSetting((int)Setting.Security, (byte)SecuritySetting.CheckStrongPassword, SettingType.Global);
                            bool automaticPasswordChange = (bool)_opusSetting.GetSetting((int)Setting.Security, (byte)SecuritySetting.AutomaticPasswordChange, SettingType.Global);
                            int periodPasswordChange = (int)_opusSetting.GetSetting((int)Setting.Security, (byte)SecuritySetting.MonthsBetweenPasswordChange, SettingType.Global);
                            // retval is set to true here, and each later branch may replace it
                            // with false or with the outcome of a password-reset dialog.
                            retval = true;

                            //Authenticate with PKI
                            if ((bool)_opusSetting.GetSetting((int)Setting.Security, (byte)SecuritySetting.SetPKILogin))
                            {
                                // The first PKI case applies to a PKI user with no PKI data stored
                                // yet, or one who must change password, while a manager exists and
                                // the card has not been used. The user id and name are handed to
                                // PKILoginManager, the user is asked to insert the card, and this
                                // attempt returns false.
                                if (userRow.UsePKILogin && (externalUserRow.IsPKIDataNull() || userRow.ForceUpdatePassword) && (manager != null && !PKIauthenticated))
                                {
                                    PKILoginManager.UserID = userRow.UserID;
                                    PKILoginManager.Username = userRow.Username;
                                    PKILoginManager.AllowLogin = true ;
                                    MessageBox.Show(Properties.Resources.frmLogin_InsertPKI);
                                    return false;
                                }

                                // The second PKI case applies when the user already has non-empty
                                // PKI data but signed in without the card. Password login is
                                // refused for that user.
                                if (!PKIauthenticated && userRow.UsePKILogin && !externalUserRow.IsPKIDataNull() && externalUserRow.PKIData.ToString() != "")
                                {
                                    MessageBox.Show(Properties.Resources.frmLogin_OnlyPKILogin);
                                    return false;
                                }
                            }

                            // A PKI user must first authenticate with the card before a forced
                            // update is handled. A PKI user who already authenticated with the
                            // card skips this block entirely. Other users get the reset dialog,
                            // and only a saved reset clears the ForceUpdatePassword flag.
                            if (userRow.ForceUpdatePassword)
                            {
                                if (userRow.UsePKILogin)
                                {
                                    if (!PKIauthenticated)
                                    {
                                        PKILoginManager.UserID = userRow.UserID;
                                        PKILoginManager.Username = userRow.Username;
                                        PKILoginManager.AllowLogin = true;
                                        MessageBox.Show(Properties.Resources.frmLogin_InsertPKI);
                                        return false;
                                    }
                                }
                                else
                                {
                                    retval = ShowResetPasswordForm(userName, opusGlobal.ActiveMembershipProvider, userDS, ref externalUserRow, checkStrongPassword);
                                    if (retval)
                                    {
                                        userRow.ForceUpdatePassword = false;
                                        if (userDS.HasChanges())
                                            opusGlobal.MainWebService.UpdatePermissionUser(userDS);
                                    }
                                }
                            }

                            // The strong-password check runs only for the Opus membership
                            // provider. The stored password is decrypted and validated against
                            // that provider's rules. On failure the user must reset, and retval
                            // becomes the dialog's outcome.
                            if (checkStrongPassword && opusGlobal.ActiveMembershipProvider is OpusMembershipProvider)
                            {
                                Cryptography decrypter = new Cryptography();
                                if (!ValidateStrongPassword(decrypter.DecryptToString(externalUserRow["Password"].ToString()), (OpusMembershipProvider)opusGlobal.ActiveMembershipProvider))
                                {
                                    retval = false;
                                    UserMessage.ShowError(string.Format(Properties.Resources.frmUser_NotStrongPassword));
                                    retval = ShowResetPasswordForm(userName, opusGlobal.ActiveMembershipProvider, userDS, ref externalUserRow, checkStrongPassword);
                                }
                            }
                            // Expiry applies only to Opus-type membership with automatic password
                            // change on. A missing PasswordExpires value is first filled in with
                            // now plus the configured months and saved, so a first login never
                            // counts as expired.
                            if (opusGlobal.App.MembershipProviderType == OpusMembershipProviderType.Opus && automaticPasswordChange)
                            {
                                DateTime expiryDate = DateTime.MaxValue;

                                if (externalUserRow.Table.Rows[0]["PasswordExpires"] == DBNull.Value)
                                {
                                    expiryDate = UpdateExipiryDate(userDS, externalUserRow, expiryDate);
                                }
                                else
                                {
                                    expiryDate = DateTime.Parse(externalUserRow.Table.Rows[0]["PasswordExpires"].ToString());
                                }

                                // Once the password has expired, the user must pick a new one.
                                // After a successful reset the expiry is pushed forward by the
                                // configured number of months again. For example, with
                                // MonthsBetweenPasswordChange set to 3, it becomes three months
                                // from now.
                                if (expiryDate < DateTime.Now)
                                {
                                    UserMessage.ShowWarning(Properties.Resources.frmLogin_passwordHasExpired_Text);
                                    retval = ShowResetPasswordForm(userName, opusGlobal.ActiveMembershipProvider, userDS, ref externalUserRow, checkStrongPassword);
                                    if (retval)
                                    {
                                        expiryDate = UpdateExipiryDate(userDS, externalUserRow, expiryDate);
                                    }
                                }
                            }
                        }
                        else
                            throw new VerificationException(string.Format("The external user '{0}' for the user '{1}' does not exist in the database.", externalUserName, userName));
                    }
                    else
                    {
                        string message = string.Format(_resNotActive, userName);
                        UserMessage.ShowError(this, message);
                        this.Refresh();
                    }
                }
                else
                    throw new VerificationException(string.Format("The user '{0}' does not exist in the database.", userName));
            }

            return retval;
        }

        /// <summary>
        /// Computes the new expiry as DateTime.Now plus MonthsBetweenPasswordChange months and
        /// writes it to PasswordExpires on the first external-user row. When the dataset has
        /// pending changes, it is sent through UpdatePermissionUser. The computed date is returned.
        /// </summary>
        private DateTime UpdateExipiryDate(UserDS userDS, UserDS.ExternalUserRow externalUserRow, DateTime expiryDate)
        {
            expiryDate = DateTime.Now.AddMonths((int)_opusSetting.GetSetting((int)Setting.Security, (byte)SecuritySetting.MonthsBetweenPasswordChange, SettingType.Global));
            externalUserRow.Table.Rows[0]["PasswordExpires"] = expiryDate;
            if (userDS.HasChanges())
                OpusGlobal.Instance().MainWebService.UpdatePermissionUser(userDS);
            return expiryDate;
        }

        /// <summary>
        /// Shows the reset-password dialog centred on its parent. The external user row is passed
        /// by ref so the dialog can change it. Returns true only when the dialog ends with OK and
        /// the dataset has changes, which are saved first. Pressing OK without any change still
        /// returns false.
        /// </summary>
        private static bool ShowResetPasswordForm(string userName, MembershipProvider membershipProvider, UserDS userDS, ref UserDS.ExternalUserRow externalUserRow, bool checkStrongPassword)
        {
            Form frm = new frmUserResetPassword(userName, membershipProvider, ref externalUserRow, checkStrongPassword);
            frm.StartPosition = FormStartPosition.CenterParent;
            if (frm.ShowDialog() == DialogResult.OK)
            {
                if (userDS.HasChanges())
                {
                    OpusGlobal.Instance().MainWebService.UpdatePermissionUser(userDS);
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Copies the form's connection fields into the shared LoginInfo, creating it on first use,
        /// and enables or disables the related buttons and system-menu items. Passing true also
        /// copies user name, password and, under Active Directory, the domain, and forces pooling
        /// on. The web service references are cleared every time.
        /// </summary>
        private void SetOpusGlobal(bool setUserAndPasswordAndDomain)
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            if (opusGlobal.LoginInfo == null)
            {
                opusGlobal.LoginInfo = new LoginInfo();                
            }

            LoginInfo loginInfo = opusGlobal.LoginInfo;

            // Save old settings to see if they changed in the end
            string oldServerInstanceName = loginInfo.ServerInstanceName;
            string oldDatabaseName = loginInfo.DatabaseName;

            // Get user info
            loginInfo.ServerInstanceName = this.cboDatabaseServer.Text.Trim();

            // Database buttons are enabled only when a server is typed in, and never in the
            // _v8Saas mode. With no server, the buttons and all four menu items are disabled
            // together.
            if (loginInfo.ServerInstanceName != "") 
            {
                if(!_v8Saas)
                {
                    this.cmdGetDatabases.Enabled = true;
                    this.cmdCreateDB.Enabled = true;
                }

                loginInfo.DatabaseName = this.cboDatabase.Text.Trim();
                if (loginInfo.DatabaseName != "")
                {
                    if (_systemMenu != null)
                    {
                        _systemMenu.EnableMenuItem(258, true);
                        _systemMenu.EnableMenuItem(261, true);
                    }                    
                }
                else
                {
                    if (_systemMenu != null)
                    {
                        _systemMenu.EnableMenuItem(258, false);
                        _systemMenu.EnableMenuItem(261, false);
                    }                        
                }

                if (_systemMenu != null)
                {
                    _systemMenu.EnableMenuItem(259, true);
                    _systemMenu.EnableMenuItem(262, true);
                }                
            }
            else
            {
                this.cmdGetDatabases.Enabled = false;
                this.cmdCreateDB.Enabled = false;
                if (_systemMenu != null)
                {
                    _systemMenu.EnableMenuItem(258, false);
                    _systemMenu.EnableMenuItem(259, false);
                    _systemMenu.EnableMenuItem(261, false);
                    _systemMenu.EnableMenuItem(262, false);
                }
            }

            if (setUserAndPasswordAndDomain)
            {
                loginInfo.UserName = this.txtUsername.Text.Trim();
                loginInfo.Password = this.txtPassword.Text.Trim();
                if (opusGlobal.App.UsesActiveDirectory) 
                {
                    loginInfo.Domain = this.cboDomain.Text;                    
                }
                if (!loginInfo.Pooling) 
                {
                    loginInfo.Pooling = true;
                }
            }

            // The service objects are cleared here, so nothing keeps using references tied to the
            // old connection details.
            opusGlobal.MainWebService = null;
            opusGlobal.SchedulerWebService = null;
            opusGlobal.DentalWebService = null;

            if (oldServerInstanceName != loginInfo.ServerInstanceName || oldDatabaseName != loginInfo.DatabaseName)
            {
                OpusSetting.Reset();
            }

            GC.Collect();

            // The country is fixed to Norway here, and the application build is derived from it.
            opusGlobal.App.Country = OpusCountry.Norway;
            opusGlobal.App.Build = Functions.GetBuild(opusGlobal.App.Country);
        }

		/// <summary>
		/// Loads the remembered login fields into the form, then trims them and refreshes the
		/// footer text.
		/// </summary>
		private void LoadSettings()
		{
			// CallUpgrade is true on the first run after the settings version changes. Upgrade
			// pulls the previous version's values, and the flag is then cleared and saved so the
			// upgrade runs only once.
			if (OPUS.UI.Main.Properties.Settings.Default.CallUpgrade == true)
			{
				OPUS.UI.Main.Properties.Settings.Default.Upgrade();
				OPUS.UI.Main.Properties.Settings.Default.CallUpgrade = false;
				OPUS.UI.Main.Properties.Settings.Default.Save();
			}
            //Henter opp tidligere user settings hvis brukeren har oppdatert f.eks. installer til opus 7 og denne da skal hindre at instillingene går tapt
            if (OPUS.UI.Main.Properties.Settings.Default.frmLogin_cbDatabase_Text.Equals("") &&
                OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtDatabaseServer_Text.Equals("")&&
                OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtUsername_Text.Equals(""))
            {
                // The current per-user config file location is the starting point for finding an
                // older version's folder next to it.
                System.Configuration.Configuration config =
                    System.Configuration.ConfigurationManager.OpenExeConfiguration(
                        System.Configuration.ConfigurationUserLevel.PerUserRoamingAndLocal);
                System.Version ver = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version;
                
                // Any failure while reading the old file is only written to the console. The
                // settings are saved afterwards either way, so login continues with whatever was
                // read.
                try
                {
                    config = LoadUserSettingsFromConfigFile(config, ver);
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.Message);

                }

                OPUS.UI.Main.Properties.Settings.Default.Save();
                
            }

			this.txtUsername.Text = this.txtUsername.Text.Trim();
            this.cboDomain.Text = this.cboDomain.Text.Trim();
            this.cboDatabaseServer.Text = this.cboDatabaseServer.Text.Trim();            
			this.cboDatabaseServer.Text = this.cboDatabaseServer.Text.Trim();
			this.cboDatabase.Text = this.cboDatabase.Text.Trim();            

            SetServerSettingsFooter();
        }

        private static System.Configuration.Configuration LoadUserSettingsFromConfigFile(System.Configuration.Configuration config, Version ver)
        {
            DirectoryInfo[] getPrivateAppDataDirectories = new DirectoryInfo(config.FilePath).Parent.Parent.GetDirectories();
            if (getPrivateAppDataDirectories.Length > 0)
            {
                DirectoryInfo getLastWrittenTo = getPrivateAppDataDirectories[getPrivateAppDataDirectories.Length - 1];
                string oldVersionPath = config.FilePath.Replace(ver.ToString(), getLastWrittenTo.Name);
                if (System.IO.File.Exists(oldVersionPath))
                {
                    config = System.Configuration.ConfigurationManager.OpenExeConfiguration(oldVersionPath);
                    
                    XmlDocument doc = new XmlDocument();
                    doc.Load(oldVersionPath);

                    // Only four setting names are copied, each from the inner text of the
                    // element's value child. Any other setting in the old file is ignored.
                    foreach (XmlElement entry in doc.GetElementsByTagName("setting"))
                    {
                        switch (entry.Attributes["name"].Value.ToString())
                        {
                            case "CallUpgrade":

                                OPUS.UI.Main.Properties.Settings.Default.CallUpgrade = bool.Parse(entry["value"].InnerXml);
                                break;
                            case "frmLogin_cbDatabase_Text":

                                OPUS.UI.Main.Properties.Settings.Default.frmLogin_cbDatabase_Text = entry["value"].InnerXml;
                                break;
                            case "frmLogin_txtDatabaseServer_Text":

                                OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtDatabaseServer_Text = entry["value"].InnerXml;
                                break;
                            case "frmLogin_txtUsername_Text":

                                OPUS.UI.Main.Properties.Settings.Default.frmLogin_txtUsername_Text = entry["value"].InnerXml;
                                break;
                        }
                        
                    }
                }
            }
            return config;
        }

        private void SaveSettings()
        {
			// Settings are not saved for Elderix or automatic logins, so those logins never overwrite
			// the remembered server, database and user.
			if (!_isElderixLogin && !_isAutomaticLogin)
			{
            OPUS.UI.Main.Properties.Settings.Default.Save();
        }
		}

        /// <summary>
        /// Stores the untrimmed combo texts as the selected server and database.
        /// </summary>
        private void SetSelectedServerAndDatabase()
        {
            SelectedServer = this.cboDatabaseServer.Text;
            SelectedDatabase = this.cboDatabase.Text;
        }

        /// <summary>
        /// Builds a footer in the form "Server: x   Database: y" from resource labels. Any
        /// exception is swallowed so the footer can never stop the form from loading.
        /// </summary>
        private void SetServerSettingsFooter()
        {
            try
            {
                this.lblServerSettings.Text = string.Format("{0}: {1}   {2}: {3}",
                OPUS.UI.General.Properties.Resources.ResText_Server, this.cboDatabaseServer.Text,
                OPUS.UI.General.Properties.Resources.ResText_Database, this.cboDatabase.Text);
            }
            catch (Exception)
            {

            }

        }

		/// <summary>
		/// Returns the database status after checking the build and SQL Server version, offering
		/// conversion or upgrade, and looping until dbReady is set. SqlException error 53 is
		/// reported with the server-does-not-exist message and other SQL errors with the
		/// connection-failed message. All other exceptions go to HandleError. After an exception
		/// the status returned is whatever had been reached, which is Unknown if the failure came
		/// early.
		/// </summary>
		private OPUS.Main.DBStatus HandleDatabase(bool callLoginSqlDirect)
		{
			OPUS.Main.DBStatus dbStatus = OPUS.Main.DBStatus.Unknown;
			OpusGlobal opusGlobal = OpusGlobal.Instance();

			try
			{
				int DBBuild;
				string sqlServerProductVersion;
				LoginInfo globalLoginInfo = opusGlobal.LoginInfo;
				if (globalLoginInfo != null)
				{
					// Get DBBuild
					bool savePooling = globalLoginInfo.Pooling;
					if (globalLoginInfo.Pooling)
						globalLoginInfo.Pooling = false;
					try
					{
						opusGlobal.MainWebService.SetAutoCloseOff();
						DBBuild = opusGlobal.MainWebService.GetDBBuild();
                        sqlServerProductVersion = opusGlobal.MainWebService.GetSQLServerVersion();
					}
					catch (Exception)
					{
						throw;
					}
					opusGlobal.App.DBBuild = (OpusBuild)DBBuild;
                    opusGlobal.App.SQLServerProductVersion = sqlServerProductVersion;
                    opusGlobal.App.SQLServerMajorVersion = GetSQLServerMajorVersion(sqlServerProductVersion);
                    // SQL-server used is older than 2008/10.0
                    if (IsLaterThanOpus7() && !IsLaterThanSqlServer2008(sqlServerProductVersion))
                    {
                        return DBStatus.NotSupportedSQLServerVersion;
                    }
					if (globalLoginInfo.Pooling != savePooling)
						globalLoginInfo.Pooling = savePooling;

					OpusBuild build = opusGlobal.App.Build;
					OpusBuild dbBuild = opusGlobal.App.DBBuild;
					// A database marked with the generic Database build is accepted for any
					// application. Otherwise a build mismatch asks the user: Yes proceeds as
					// Success and anything else returns NoConversionOrUpdate.
					if (dbBuild != OpusBuild.Database && dbBuild != build)
					{
						string text = string.Format(_resDatabaseMismatch, cboDatabase.Text.Trim(), build, dbBuild);
						DialogResult result = UserMessage.ShowWarningQuestion(this, text);
						this.Refresh();
                        if (result == DialogResult.Yes)
                        {
                            return OPUS.Main.DBStatus.Success;
                        }
						
                        return OPUS.Main.DBStatus.NoConversionOrUpdate;						
					}
					// _skipDBUpgrade is a one-shot flag: it is cleared when used, so only the next
					// call skips the checks.
					if (_skipDBUpgrade)
					{
						Trace.WriteLine("Warning: Skipping DB upgrade!");
						_skipDBUpgrade = false;
						return OPUS.Main.DBStatus.Success;
					}

					DBManager dbManager = new DBManager(globalLoginInfo);
					dbStatus = this.CheckDatabase(true);
					bool setCulture = false;
					globalLoginInfo.DBCulture = dbManager.GetDBCulture();
					// An empty database culture is filled in before any update: the Kassa build
					// asks the user, other builds derive it from the build's country. setCulture
					// then tells UpdateDB to store it after the update.
					if (globalLoginInfo.DBCulture == "")
					{
						string culture = "";
                        if (opusGlobal.App.Build == OpusBuild.Kassa)
                        {
                            frmChooseDbLanguage languageFrm = new frmChooseDbLanguage();
                            languageFrm.ShowDialog(this, ref culture);
                        }
                        else
                            culture = Functions.GetCulture(Functions.GetCountry(opusGlobal.App.Build));
						globalLoginInfo.DBCulture = culture;
						setCulture = true;
					}
					bool dbReady = false;
					// Each pass handles the current status, and a branch either ends the loop by
					// setting dbReady or changes dbStatus for another pass. For example, after a
					// successful update UpdateDB sets dbReady. After a failed update that still
					// reports NotUpdated, the user is asked again.
					while (!dbReady)
					{
						switch (dbStatus)
						{
							case OPUS.Main.DBStatus.CannotOpenDatabase:
							case OPUS.Main.DBStatus.NotExists:
							case OPUS.Main.DBStatus.Offline:
							case OPUS.Main.DBStatus.BackupFailed:
							case OPUS.Main.DBStatus.AccessDenied:
							case OPUS.Main.DBStatus.Unknown:
								{
									string message = this.GetDbStatusMessage(dbStatus, this.cboDatabase.Text.Trim());
									UserMessage.ShowError(this, message);
									this.Refresh();
									dbReady = true;
									break;
								}
							case OPUS.Main.DBStatus.NotUpdated:
								{
									string message = string.Format(_resDBStatus_NeedUpdate, this.cboDatabase.Text.Trim());
									DialogResult result = UserMessage.ShowQuestion(this, message);
									this.Refresh();
									if (result == DialogResult.Yes)
									{
										PerformanceLogger.Instance.LogPerformance("Login form", "Database update started", "HandleDatabase");
										this.UpdateDB(callLoginSqlDirect, ref dbStatus, opusGlobal, globalLoginInfo, ref dbReady, ref result, setCulture);
										PerformanceLogger.Instance.LogPerformance("Login form", "Database update done", "HandleDatabase");
									}
									else
									{
										dbReady = true;
										PerformanceLogger.Instance.FeatureEnded("HandleDatabase");
									}
									break;
								}
							case OPUS.Main.DBStatus.UnknownProduct:
								{
									string message = string.Format(_resDBStatus_NeedConversion, this.cboDatabase.Text.Trim());
									DialogResult result = UserMessage.ShowWarningQuestion(this, message);
									this.Refresh();
									
									// When the duplicate check reports a problem, the answer is
									// forced to Abort, so conversion cannot start even if the user
									// said Yes.
									if (CheckWorkerAndCompanyPointers())
									{
										UserMessage.ShowError("Denne databasen har dubletter i feltet IDArkiv i worker/Company tabellen. Disse må rettes før konverteringen kan starte. Ta kontakt med Opus teknisk support for å diagnostisere feilen.");
										result = DialogResult.Abort;
									}

									if (result == DialogResult.Yes)
									{
										bool checkBackupDone = false;
										// The backup check repeats until a branch sets
										// checkBackupDone. Retry on the dialog leaves it false, so
										// the backup is checked again. Ignore warns and carries on
										// with dbReady false so the conversion runs. Abort or
										// Cancel stops both loops.
										while (!checkBackupDone)
										{
											OPUS.Main.BackupStatus backupStatus = opusGlobal.MainWebService.CheckBackup(1);
											switch (backupStatus)
											{
												case OPUS.Main.BackupStatus.OK:
													{
														checkBackupDone = true;
														break;
													}
												// Ingen backup funnet
												case OPUS.Main.BackupStatus.NoBackup:
													{
														string textno = string.Format(_resBackupStatus_NoBackup, opusGlobal.LoginInfo.DatabaseName);
														textno += "\n\n" + _resBackupStatus_NoValidBackup;
														result = UserMessage.ShowErrorRetryCancelHiddenIgnore(this, textno);
														this.Refresh();
														if (result == DialogResult.Ignore)
														{
															string textnon = _resBackupStatus_NoBackup_Warning;
															UserMessage.ShowWarning(this, textnon);
															checkBackupDone = true;
															dbReady = false;
														}
														else if (result == DialogResult.Abort || result == DialogResult.Cancel)
														{
															checkBackupDone = true;
															dbReady = true;
														}
														break;
													}
												// Backup for gammel
												case OPUS.Main.BackupStatus.OldBackup:
													{
														
														DateTime lastBackupDate = opusGlobal.MainWebService.GetLastBackupDate();
														string backupDateString = string.Format("{0} {1}", lastBackupDate.ToShortDateString(), lastBackupDate.ToShortTimeString());
														string textold = string.Format(_resBackupStatus_OldBackup, opusGlobal.LoginInfo.DatabaseName, backupDateString);
														textold += "\n" + _resBackupStatus_NoValidBackup;
														result = UserMessage.ShowErrorRetryCancelHiddenIgnore(this, textold);
														this.Refresh();
														if (result == DialogResult.Ignore)
														{
															string textnon = _resBackupStatus_NoBackup_Warning;
															UserMessage.ShowWarning(this, textnon);
															checkBackupDone = true;
															dbReady = false;
														}
														else if (result == DialogResult.Abort || result == DialogResult.Cancel)
														{
															checkBackupDone = true;
															dbReady = true;
														}
														break;
													}
											}
										}

										// dbReady is still false here only when the backup was OK
										// or ignored, so only then does the conversion run.
										if (!dbReady)
											this.UpdateDB(callLoginSqlDirect, ref dbStatus, opusGlobal, globalLoginInfo, ref dbReady, ref result, setCulture);
									}
									else
										dbReady = true;
									break;
								}
							case OPUS.Main.DBStatus.UnknownProductKassa:
								{
									// Answering Yes to converting without data switches the status
									// to NotUpdated. The next pass then goes through the update
									// branch, which asks once more before updating.
									frmBackupError queryForm = new frmBackupError(5);
									queryForm.ShowDialog();
									this.Refresh();
									if (queryForm.okContinue)
									{
										DialogResult result = UserMessage.ShowQuestion(this, Properties.Resources.frmLogin_resDBStatus_KassaDBConvertWhitoutData);
                                        if (result == DialogResult.Yes)
                                        {
                                            dbReady = false;
                                            dbStatus = OPUS.Main.DBStatus.NotUpdated;
                                        }
                                        else
                                        {
										dbReady = true;
                                        }
									}
									else
										dbReady = true;
									break;
								}
							// Success and any status not listed above end the loop without further
							// action.
							default:
								{
									dbReady = true;
									break;
								}
						}
					}
				}
			}
            catch (System.Data.SqlClient.SqlException exsql)
            {
                System.Diagnostics.Trace.WriteLine(string.Format("Exception: {0} ({1})", exsql.Message, exsql.Number));

                string text = "";
                if (exsql.Number == 53)
				{
                text = string.Format(_resDatabaseServerDoesNotExist, opusGlobal.LoginInfo.ServerInstanceName);
				}
                else
                {
                    text = string.Format(_resDatabaseConnectionFailed, opusGlobal.LoginInfo.ServerInstanceName, exsql.Message, exsql.Number);
                }
                UserMessage.ShowError(this, text);
                this.Refresh();
            }
			catch (Exception exc)
			{
				System.Diagnostics.Trace.WriteLine("Exception(5): " + exc.Message);
				base.HandleError(exc);
			}
			return dbStatus;
		}

        /// <summary>
        /// True for product versions whose major part is 7 or higher, so version 7 itself also
        /// counts.
        /// </summary>
        private bool IsLaterThanOpus7()
        {
            string prodVersion = OpusGlobal.Instance().App.ProductVersion;
            return GetMajorVersion(prodVersion) >= 7;
        }

        /// <summary>
        /// Major version 9 or higher passes, for example "9.00.1399" gives 9.
        /// </summary>
        private bool IsLaterThanSqlServer2000(string sqlversion)
        {
            sqlversion = sqlversion.Trim();
            return GetMajorVersion(sqlversion) >= 9;
        }

        private bool IsLaterThanSqlServer2008(string sqlversion)
        {
            sqlversion = sqlversion.Trim();
            return GetMajorVersion(sqlversion) >= 10;
        }

        /// <summary>
        /// Takes the digits before the first dot, so "10.50.1600" gives 10. A string with no dot
        /// makes Substring throw.
        /// </summary>
        private int GetMajorVersion(string version)
        {
            int loc = version.IndexOf('.');
            return Convert.ToInt32(version.Substring(0, loc));
        }

        /// <summary>
        /// Reads the first dot-separated part, so "11.0.2100" gives 11. An unparseable first part
        /// gives 0, because TryParse resets the out value on failure.
        /// </summary>
        private int GetSQLServerMajorVersion(string version)
        {
            int major = -1;
            string[] versionParts = version.Split('.');
            try
            {
                if (versionParts.Length > 0)
                {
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
        /// Runs a database upgrade or conversion, optionally after asking for direct SQL
        /// credentials. Results are reported back through dbStatus, dbReady and dialogResult for
        /// HandleDatabase's loop.
        /// </summary>
        private void UpdateDB(bool callLoginSqlDirect, ref OPUS.Main.DBStatus dbStatus, OpusGlobal opusGlobal, LoginInfo globalLoginInfo, ref bool dbReady, ref DialogResult dialogResult, bool setCulture)
        {
            if (callLoginSqlDirect)
            {
                frmLoginSqlDirect loginSqlDirect = new frmLoginSqlDirect(opusGlobal.LoginInfo);
                dialogResult = loginSqlDirect.ShowDialog();
                loginSqlDirect.Dispose();
                loginSqlDirect = null;
                this.Refresh();
            }
            // Without the direct-login dialog, the passed-in dialogResult is not consulted and the
            // update goes ahead.
            if (dialogResult == DialogResult.OK || !callLoginSqlDirect)
            {
                // The update needs the static last connection string from the direct-login dialog.
                // The shared connection string is swapped for it during the update and put back in
                // the finally block.
                if (globalLoginInfo != null && frmLoginSqlDirect.LastConnectionString != "")
                {
                    string savedConnectionString = globalLoginInfo.ConnectionString;
                    globalLoginInfo.ConnectionString = frmLoginSqlDirect.LastConnectionString;
                    if (globalLoginInfo.Pooling)
                        globalLoginInfo.Pooling = false;

                    Cursor preCursor = Cursor.Current;
                    Cursor.Current = Cursors.WaitCursor;
                    try
                    {
                        DBManager dbManager = new DBManager(Application.ProductVersion, opusGlobal.App.Build, opusGlobal.LoginInfo);
                        dbManager.DBProgressInformation += new DBManager.DBProgressInformationEventHandler(frmLogin_DBProgressInformation);
				    // The schema version is read before updating so the size of the jump can be
				    // measured afterwards.
				    int dbSchemaVersionBefor = dbManager.GetCurrentDBVer();
                        // The master database is never updated, and it is reported as
                        // CannotOpenDatabase instead.
                        if (globalLoginInfo.DatabaseName.ToLower() != "master")
                        {
						
                            _progressForm = new frmDBProgress();
                            _progressForm.Show();
                            dbStatus = dbManager.UpdateDB();
                            _progressForm.Dispose();
                            if (setCulture)
                                dbManager.SaveDBCulture();
                        }
                        else
                            dbStatus = DBStatus.CannotOpenDatabase;


                        // After a failed update the events viewer is shown and the database is
                        // checked again. The loop continues only if the new status is Success or
                        // NotUpdated. Any other status ends it.
                        if (dbStatus == DBStatus.Success)
                        {
                            dbReady = true;
                        }
                        else
                        {
                            if (dbStatus == DBStatus.UnknownProduct)
                                UserMessage.ShowError(this, _resDatabaseConversionFailed);
                            else if (dbStatus == DBStatus.NotUpdated)
                                UserMessage.ShowError(this, _resDatabaseUpgradeFailed);
                            this.Refresh();
                            DbEventsViewer(false);                            
                            dbStatus = this.CheckDatabase(false);
                            if (dbStatus != DBStatus.Success && dbStatus != DBStatus.NotUpdated)
                            {
                                dbReady = true;
                            }
                        }
						
                        // When the schema version grows by more than 10000 in one run, the user is
                        // warned about a big update.
                        if (dbManager.GetCurrentDBVer() - dbSchemaVersionBefor > 10000)
                        {
                            OPUS.UI.General.UserMessage.ShowWarning(this, OPUS.UI.Main.Properties.Resources.WarningBigUpdate);
                        }
                    }
                    catch (Exception exc)
                    {
                        Trace.WriteLine("Exception(): " + exc.Message);
                        if (_progressForm != null)
                            _progressForm.Dispose();
                        throw exc;
                    }
                    finally
                    {
                        // Restores the original connection string and rebuilds the settings object
                        // after the update. The cursor is put back even if the update threw.
                        globalLoginInfo.ConnectionString = savedConnectionString;
                        _opusSetting = new OpusSetting(true);
                        Cursor.Current = preCursor;
                    }
                }
                else
                {
                    // With no stored connection string nothing is updated and dbReady is left as
                    // it was. For the NotUpdated and UnknownProduct statuses the caller's loop
                    // therefore asks again.
                    if (dbStatus == DBStatus.UnknownProduct)
                        UserMessage.ShowError(this, _resDatabaseConversionFailed);
                    else if (dbStatus == DBStatus.NotUpdated)
                        UserMessage.ShowError(this, _resDatabaseUpgradeFailed);
                    this.Refresh();
                }
            }
            else
            {
                // Cancelling the direct-login dialog ends the caller's loop.
                if (callLoginSqlDirect)
                {
                    dbReady = true;
                }
            }
        }

        #endregion Methods 
        #region Event Handling

        /// <summary>
        /// Runs for each progress event raised by DBManager while UpdateDB is running. DoEvents
        /// processes pending window messages so the progress form repaints during the long update.
        /// </summary>
        void frmLogin_DBProgressInformation(object sender, ProgressEventArgs info)
        {
            _progressForm.UpdateData(info);
            _progressForm.Refresh();
            Application.DoEvents();
        }

        #endregion Event Handling 

		#endregion login 
	}
}
