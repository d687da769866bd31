/*
 * Localizes the login form and removes expired user accounts. Translate sets the window caption,
 * labels, buttons and tooltips from resource strings, and copies many message texts into _res
 * fields that other parts of the form read when they show prompts or errors. RemoveExpiredUsers
 * loads the permission user list from the main web service and deactivates each user whose expiry
 * date has passed. For each such user it writes audit records and updates the authorization record
 * for every user group the user is linked to, then saves only the changed rows. Two private
 * helpers read the economy type setting and, in Norway only, save a flag when that type changes to
 * 0.
 */
using System;
using System.Data;
using System.Globalization;
using System.Windows.Forms;
using System.Xml.Serialization;
using System.Diagnostics;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.Global;
using OPUS.General;
using OPUS.UI.General;
using System.Runtime.CompilerServices;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Summary description for frmLogin.
    /// </summary>
    public partial class frmLogin : frmBase
    {
        /// <summary>
        /// Reads resources in the current UI culture. The whole body shares one try block, so an
        /// exception part way stops every later assignment, and those controls and fields keep
        /// whatever they held before.
        /// </summary>
        public override void Translate()
        {
            try
            {
                SetServerSettingsFooter();
                // Joins product name, product version and the login text with single spaces, for
                // example "Name 1.2 Login", and adds " Saas" when _v8Saas is set.
                Text = string.Format("{0} {1} {2}", Application.ProductName, Application.ProductVersion, OPUS.UI.General.Properties.Resources.ResText_Login);
                if(_v8Saas) 
                {
                    Text += " Saas";
                }

                grpUserInformation.Text = Resources.frmLogin_groupUser_Text;
                lblUsername.Text = OPUS.UI.General.Properties.Resources.ResText_User + ":";
                lblPassword.Text = OPUS.UI.General.Properties.Resources.ResText_Password + ":";
                lblDomain.Text = OPUS.UI.General.Properties.Resources.ResText_Domain + ":";

                grpServerSettings.Text = Resources.frmLogin_groupServer_Text;
                lblDatabaseServer.Text = OPUS.UI.General.Properties.Resources.ResText_Server + ":";
                lblDatabase.Text = OPUS.UI.General.Properties.Resources.ResText_Database + ":";
                // One resource string supplies both the button caption, from its left part, and
                // the tooltip, from its right part.
                cmdGetDatabases.Text = Functions.GetLeftText(Resources.frmLogin_cmdGetDatabases_Text);
                toolTip.SetToolTip(cmdGetDatabases, Functions.GetRightText(Resources.frmLogin_cmdGetDatabases_Text));
                cmdGetDatabaseServers.Text = Functions.GetLeftText(Resources.frmLogin_cmdGetDatabaseServers_Text);
                toolTip.SetToolTip(cmdGetDatabaseServers, Functions.GetRightText(Resources.frmLogin_cmdGetDatabaseServers_Text));
                
                chkUpdateLicense.Text = Functions.GetLeftText(Resources.frmLogin_chkLicense_Text);
                toolTip.SetToolTip(chkUpdateLicense, Functions.GetRightText(Resources.frmLogin_chkLicense_Text));
                // The arrow shows the state of _expanded at translation time: " <<" when expanded
                // and " >>" when collapsed.
                cmdOptions.Text = OPUS.UI.General.Properties.Resources.cmdOptions_Text + (_expanded ? " <<" : " >>");
                // Only the left part is used here, and no tooltip is set for this button.
                cmdCreateDB.Text = Functions.GetLeftText(Resources.frmLogin_cmdCreateDB_Text);

                cmdOk.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdExit_Text;
                chkEmergencyEntrance.Text = Resources.frmEmergencyLoginReason_frmLogin_Chkbox;
                 lblToLoginWithPKIInsertCard.Text = Resources.frmLogin_lblToLoginWithPKIInsertCard;

                String strTemp;
                // An empty culture name gives the invariant culture, so this fetches the neutral
                // fallback text of the same resource key.
                strTemp = OPUS.UI.Main.Properties.Resources.ResourceManager.GetString("frmLogin_resChangeLanguage", new CultureInfo(""));
                // When the localized text differs from the neutral one, both are shown in the form
                // "Localized (Neutral)", so the option can still be found after a wrong language
                // is chosen.
                if (strTemp != Resources.frmLogin_resChangeLanguage) // The user has a language that differing from English
                {
                    _resChangeLanguage = string.Format("{0} ({1})", Resources.frmLogin_resChangeLanguage, strTemp);
                }
                else
                {
                    _resChangeLanguage = Resources.frmLogin_resChangeLanguage;
                }
                _resManageUsers = Resources.frmLogin_resManageUsers;
                _resManageRoller = Resources.frmLogin_resManageRoller;
                _resManageUsersFailed = Resources.frmLogin_resManageUsersFailed;
                _resDbEventsViewer = Resources.frmDbEventsViewer_Text;
                _resOptions = OPUS.UI.General.Properties.Resources.cmdOptions_Text;
                _resAbout = Resources.ResText_AboutOPUS;
                // In C# "\\n" is a backslash followed by n. These resource texts hold that
                // two-character sequence, and it is turned into real line breaks for multi-line
                // messages. Strings without Replace are used exactly as stored.
                _resNotValidated = Resources.frmLogin_resNotValidated.Replace("\\n", "\n");
                _resNotActive = Resources.frmLogin_resNotActive;
                _resNotValidEmptyPassword = Resources.frmUser_NotValidEmptyPassword;

                _resDatabaseConversionFailed = Resources.frmLogin_resDatabaseConversionFailed;
                _resDatabaseUpgradeFailed = Resources.frmLogin_resDatabaseUpgradeFailed;
                _resDatabaseMismatch = Resources.frmLogin_resDatabaseMismatch.Replace("\\n", "\n");

                _resCapsLockOn = Resources.frmLogin_resCapsLockOn;

                _resEmergencyLoginWarning1 = Resources.frmLogin_resEmergencyLoginWarning1;
                _resEmergencyLoginWarning2 = Resources.frmLogin_resEmergencyLoginWarning2;
                _resEmergencyLoginWarning3 = Resources.frmLogin_resEmergencyLoginWarning3;
                _resEmergencyLoginCheckMissing = Resources.frmLogin_resEmergencyLoginCheckMissing;

                _resDatabaseLoginFailed = Resources.frmLogin_resDatabaseLoginFailed.Replace("\\n", "\n");
                _resDatabaseServerDoesNotExist = Resources.frmLogin_resDatabaseServerDoesNotExist.Replace("\\n", "\n");
                _resDatabaseConnectionFailed = Resources.frmLogin_resDatabaseConnectionFailed.Replace("\\n", "\n");
                _resDatabaseLicenseMissing = Resources.frmLogin_resDatabaseLicenseMissing.Replace("\\n", "\n");
                _resDatabaseLicenseFailed = Resources.frmLogin_resDatabaseLicenseFailed.Replace("\\n", "\n");

                _resSelectDatabases = Resources.frmLogin_resSelectDatabases;
                _resSelectDatabasesFailed = Resources.frmLogin_resSelectDatabasesFailed;
                _resSelectDatabasesCreateLoginFailed = Resources.frmLogin_resSelectDatabasesCreateLoginFailed;
                _resSelectDatabasesDbLoginFailed = Resources.frmLogin_resSelectDatabasesDbLoginFailed.Replace("\\n", "\n");
                _resSelectDatabasesDbDeleteFailed = Resources.frmLogin_resSelectDatabasesDbDeleteFailed.Replace("\\n", "\n");
                _resSelectDatabasesFailedAccountExists = Resources.frmLogin_resSelectDatabasesFailedAccountExists.Replace("\\n", "\n");
                _resSelectDatabasesFailedSqlError = Resources.frmLogin_resSelectDatabasesFailedSqlError.Replace("\\n", "\n");
                _resSelectDatabasesFailedNoDbs = Resources.frmLogin_resSelectDatabasesFailedNoDbs.Replace("\\n", "\n");

                _resResetOpusDatabaseUser = Resources.frmLogin_resResetOpusDatabaseUser.Replace("\\n", "\n");
                _resResetOpusDatabaseUserFailed = Resources.frmLogin_resResetOpusDatabaseUserFailed.Replace("\\n", "\n");
                _resResetOpusDatabaseUserSelectFailed = Resources.frmLogin_resResetOpusDatabaseUserSelectFailed.Replace("\\n", "\n");
                _resResetOpusDatabaseUserSaveFailed = Resources.frmLogin_resResetOpusDatabaseUserSaveFailed.Replace("\\n", "\n");
                _resResetOpusDatabaseUserCreateFailed = Resources.frmLogin_resResetOpusDatabaseUserCreateFailed.Replace("\\n", "\n");
                _resResetOpusDatabaseUserConnectionFailed = Resources.frmLogin_resResetOpusDatabaseUserConnectionFailed.Replace("\\n", "\n");
                _resResetOpusDatabaseUserLoginFailed = Resources.frmLogin_resResetOpusDatabaseUserLoginFailed.Replace("\\n", "\n");
                _resResetOpusDatabaseUserFailedSqlError = Resources.frmLogin_resResetOpusDatabaseUserFailedSqlError.Replace("\\n", "\n");

                _resDBStatus_Locked = Resources.frmLogin_resDBStatus_Locked;
                _resDBStatus_NeedUpdate = Resources.frmLogin_resDBStatus_NeedUpdate.Replace("\\n", "\n");
                _resDBStatus_VersionToHigh = Resources.frmLogin_resDBStatus_VersionToHigh;
                _resDBStatus_UnsolvedErrors = Resources.frmLogin_resDBStatus_UnsolvedErrors;
                _resDBStatus_UnsupportedOpusVersion = Resources.frmLogin_resDBStatus_UnsupportedOpusVersion.Replace("\\n", "\n");
                _resDBStatus_UnknownDBVer = Resources.frmLogin_resDBStatus_UnknownDBVer.Replace("\\n", "\n");
                // The field is filled from the resource key frmLogin_resDBStatus_OldOpusDB, not
                // from a key that matches the field name.
                _resDBStatus_NeedConversion = Resources.frmLogin_resDBStatus_OldOpusDB.Replace("\\n", "\n");
                _resDBStatus_TooOldOpusDB = Resources.frmLogin_resDBStatus_TooOldOpusDB.Replace("\\n", "\n");
                _resDBStatus_NoOpusDB = Resources.frmLogin_resDBStatus_NoOpusDB;

                _resBackupStatus_NoValidBackup = Resources.frmLogin_resBackupStatus_NoValidBackup.Replace("\\n", "\n");
                _resBackupStatus_NoBackup = Resources.frmLogin_resBackupStatus_NoBackup;
                _resBackupStatus_NoBackup_Warning = Resources.frmLogin_resBackupStatus_NoBackupWarning.Replace("\\n", "\n");
                _resBackupStatus_OldBackup = Resources.frmLogin_resBackupStatus_OldBackup.Replace("\\n", "\n");

                _resDBStatus_KassaDBNotConvertedAndNotFoundInReg = Resources.frmLogin_resDBStatus_KassaDBNotConvertedAndNotFoundInReg.Replace("\\n", "\n");
                _resDBStatus_KassaDBConvertWhitoutData = Resources.frmLogin_resDBStatus_KassaDBConvertWhitoutData.Replace("\\n", "\n");

                _resTestSystem_Warning = Resources.frmLogin_resTestSystem_Warning;
            }
            catch (Exception err)
            {
                // Failures are only traced. The user sees no message, and the form stays open with
                // partly translated text.
                Trace.WriteLine("Exception: " + err.Message);
            }
        }

        /// <summary>
        /// Static, so it uses no form state. It reads ActiveEmployee, ActiveBusiness,
        /// ActiveCustomer and ActiveUser from OpusGlobal, so the session must already have them
        /// set.
        /// </summary>
        public static void RemoveExpiredUsers()
        {
            UserDS userDS = OpusGlobal.Instance().MainWebService.GetPermissionUserList();

            foreach (UserDS.UserRow userRow in userDS.User)
            {
                // Both flags default to false. A DBNull column gives an empty string, which
                // TryParse rejects, so the flag stays false.
                bool expires = false;
                bool active = false;
                if (userRow["Expires"] != null)
                {
                    bool.TryParse(userRow["Expires"].ToString(), out expires);
                }
                if (userRow["Active"] != null)
                {
                    bool.TryParse(userRow["Active"].ToString(), out active);
                }

                // The DBNull check runs before the cast, so a missing date never reaches the
                // DateTime cast. For example, Expires "True" with yesterday's date deactivates the
                // user, while Expires "False" leaves the user untouched even when the date has
                // passed.
                if (expires == true && userRow["ExpiryDate"] != DBNull.Value && (DateTime)userRow["ExpiryDate"] <= DateTime.Now)
                {
                    // Changing these columns marks the row Modified. The later reads with
                    // DataRowVersion.Original still return the values as loaded.
                    userRow["Active"] = false;
                    userRow["Expires"] = false;

                    // This audit record carries the active customer's ActorID, whereas the group
                    // removal record below passes 0 for the customer.
                    OpusAuditEventArgs args = new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID, OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveCustomer.ActorID,
                                AuditTable.None, 0, 0,
                                AuditType.User,
                                AuditEvent.UserExpired,
                                AuditSeverity.Warning,
                                "User " + userRow["Username", DataRowVersion.Original] + " (" + userRow["UserID", DataRowVersion.Original] + ") expired",
                                false);

                    OpusGlobal.Instance().AuditAddRecord(null, args);

                    // Scans every link row in the dataset and keeps those whose User_ID equals
                    // this user's UserID. Both values are parsed with int.Parse, so non-numeric
                    // text throws.
                    foreach (DataRow lnkUserUserGroupRow in userDS.lnkUserUserGroup.Rows)
                    {

                        int userId = int.Parse(userRow["UserID"].ToString());
                        int userId_UserUserGroup = int.Parse(lnkUserUserGroupRow["User_ID"].ToString());
                        
                        if (userId == userId_UserUserGroup)
                        {

                            // The group GUID comes from the link row's original version. new Guid
                            // throws if that text is not a valid GUID.
                            string strGUIDUserGroup = lnkUserUserGroupRow["UserGroup_GUID", DataRowVersion.Original].ToString();

                            // This audit record is written before the group lookup, so it is
                            // recorded even when the group is not found.
                            OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(OpusGlobal.Instance().ActiveEmployee.ActorID, OpusGlobal.Instance().ActiveBusiness.ActorID, 0,
                                AuditTable.None, 0, 0,
                                AuditType.User,
                                AuditEvent.RemoveUserFromUserGroup,
                                AuditSeverity.Warning,
                                "User expired from (" + strGUIDUserGroup + ") for (" + lnkUserUserGroupRow["User_ID", DataRowVersion.Original] + ")",
                                false));


                            // The group is looked up by GUID. When it returns no rows, no
                            // authorization record is updated for that link.
                            UserGroupDS _userGroupDS = OpusGlobal.Instance().MainWebService.GetUserGroupByGUID(new Guid(strGUIDUserGroup));
                            if (_userGroupDS.Tables["UserGroup"].Rows.Count > 0)
                            {
                                string strUserGroupName = _userGroupDS.UserGroup[0]["UserGroupName"].ToString();

                                // Passes the expired user's ID, that user's name fetched by the
                                // link's User_ID, the active user's ID and name, the group name
                                // and GUID, the current time, the original expiry date and the
                                // RemoveUserFromUserGroup event code. The name lookup takes
                                // Rows[0] without checking the row count.
                                OpusGlobal.Instance().MainWebService.UpdateAuthorizationRecord(
                                    int.Parse(userRow["UserID", DataRowVersion.Original].ToString()),
                                    OpusGlobal.Instance().MainWebService.GetUserById(Int32.Parse(lnkUserUserGroupRow["User_ID", DataRowVersion.Original].ToString())).Tables["User"].Rows[0]["UserName"].ToString(),
                                    OpusGlobal.Instance().ActiveUser.UserID,
                                    OpusGlobal.Instance().ActiveUser.UserName,
                                    strUserGroupName,
                                    new Guid(strGUIDUserGroup),
                                    OpusGlobal.Instance().ActiveUser.UserName,
                                    OpusGlobal.Instance().ActiveUser.UserID,
                                    DateTime.Now,
                                    (DateTime)userRow["ExpiryDate", DataRowVersion.Original],
                                    (int)AuditEvent.RemoveUserFromUserGroup,
                                    OpusGlobal.Instance().ActiveBusiness.ActorID,
                                    0);
                            }
                        }
                    }
                }
            }

            // Updated user with expires value
            if (userDS.HasChanges())
            {
                // GetChanges holds only the rows deactivated above, so only those rows are sent to
                // the service.
                UserDS UserDSNew = (UserDS)userDS.GetChanges();
                UserDS UserDSNewSaved = OpusGlobal.Instance().MainWebService.UpdatePermissionUser(UserDSNew);
                // If the service returns null nothing is merged, but AcceptChanges still runs and
                // marks the local rows unchanged either way.
                if (UserDSNewSaved != null)
                {
                    // Merging brings values returned by the service back into the local dataset
                    // before the changes are accepted.
                    userDS.Merge(UserDSNewSaved);
                }
                userDS.AcceptChanges();
            }
        }

        /// <summary>
        /// Returns -1 when the General economy type setting is absent. Otherwise it unboxes the
        /// stored object as int, so any other stored type throws InvalidCastException.
        /// </summary>
        private int GetEconomyType()
        {
            object economyType = _opusSetting.GetSetting((int)SettingArea.General, (byte)GeneralSetting.EconomyType);
            if (economyType == null)
            {
                return -1;
            }
            return (int)economyType;
        }

        /// <summary>
        /// Acts only when the application country is Norway. It saves the string "True" only when
        /// the economy type has changed and the new value is 0. For example, 2 to 0 sets the flag,
        /// while 0 to 0 and 0 to 1 do nothing. The flag is never cleared here.
        /// </summary>
        private void SetFlagForUpdateAccountsToNorwegianStandardIhht(int defaultEconomyType, int newEconomyType)
        {
            if (OpusGlobal.Instance().App.Country !=  OpusCountry.Norway)//[OPUSNEPRE-142]
            {
                return;
            }
            if (defaultEconomyType != newEconomyType && newEconomyType == 0)
            {
                _opusSetting.SaveSetting((int)SettingArea.General, (byte)GeneralSetting.Norway_StandardIHHT_UpdateNorwegianCodesOnLogin, "True");
            }
        }
    }
}
