/*
 * Prepares the login window's text and handles user-expiry and economy-type housekeeping.
 * Translate sets captions and tooltips from resources and caches the localized message strings in
 * the form's _res fields for later dialogs. RemoveExpiredUsers loads the permission user list from
 * the main web service and deactivates each user whose expiry date has passed. For each such user
 * it writes audit records and authorization updates, then sends all row changes back in one batch.
 * GetEconomyType reads the customer-level economy type, and
 * SetFlagForUpdateAccountsToNorwegianStandardIhht writes a database-level flag when a Norwegian
 * installation moves to OPEN_EK.
 */
namespace OPUS.UI.Main
{
    using System;
    using System.Data;
    using System.Text;
    using Data.Main;
    using General;
    using System.Windows.Forms;
    using System.Security.Cryptography.X509Certificates;
    using System.Diagnostics;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI.Main.Properties;

    /// <summary>
    /// Main login window
    /// </summary>
    public partial class frmLogin : frmBase
    {
        /// <summary>
        /// Everything runs inside one try block, so if a resource lookup throws, the captions and
        /// fields assigned before it keep their new text and all later ones keep their previous
        /// values.
        /// </summary>
        public override void Translate()
        {
            try
            {
                // The server settings footer is refreshed first, before any caption below is set.
                SetServerSettingsFooter();

                // The title is the product name, product version and localized login word joined
                // by single spaces; " Saas" is appended when _v8Saas is set.
                Text = string.Format("{0} {1} {2}", Application.ProductName, Application.ProductVersion, General.Properties.Resources.ResText_Login);
                if (_v8Saas) Text = Text + " Saas";

                grpUserInformation.Text = Resources.frmLogin_groupUser_Text;
                lblUsername.Text = General.Properties.Resources.ResText_User + ":";
                lblPassword.Text = General.Properties.Resources.ResText_Password + ":";
                lblDomain.Text = General.Properties.Resources.ResText_Domain + ":";

                grpServerSettings.Text = Resources.frmLogin_groupServer_Text;
                lblDatabaseServer.Text = General.Properties.Resources.ResText_Server + ":";
                lblDatabase.Text = General.Properties.Resources.ResText_Database + ":";
                // Each of these resources holds both texts for its control: GetLeftText supplies
                // the visible caption and GetRightText the tooltip, taken from the same string.
                cmdGetDatabases.Text = OPUS.General.Functions.GetLeftText(Resources.frmLogin_cmdGetDatabases_Text); toolTip.SetToolTip(cmdGetDatabases, OPUS.General.Functions.GetRightText(Resources.frmLogin_cmdGetDatabases_Text));
                cmdGetDatabaseServers.Text = OPUS.General.Functions.GetLeftText(Resources.frmLogin_cmdGetDatabaseServers_Text); toolTip.SetToolTip(cmdGetDatabaseServers, OPUS.General.Functions.GetRightText(Resources.frmLogin_cmdGetDatabaseServers_Text));
                chkUpdateLicense.Text = OPUS.General.Functions.GetLeftText(Resources.frmLogin_chkLicense_Text); toolTip.SetToolTip(chkUpdateLicense, OPUS.General.Functions.GetRightText(Resources.frmLogin_chkLicense_Text));

                // The arrow suffix follows _expanded: " <<" when the options panel is open, " >>"
                // when it is closed, so _expanded must already be current when Translate runs.
                cmdOptions.Text = General.Properties.Resources.cmdOptions_Text + (_expanded ? " <<" : " >>");
                // Only the caption part is used here; no tooltip is set for cmdCreateDB.
                cmdCreateDB.Text = OPUS.General.Functions.GetLeftText(Resources.frmLogin_cmdCreateDB_Text);
                cmdOk.Text = General.Properties.Resources.cmdOK_Text;
                cmdCancel.Text = General.Properties.Resources.cmdExit_Text;

                chkEmergencyEntrance.Text = Properties.Resources.frmEmergencyLoginReason_frmLogin_Chkbox;
                lblToLoginWithPKIInsertCard.Text = Resources.frmLogin_lblToLoginWithPKIInsertCard;
                // Fetches the same resource under the invariant culture (empty culture name),
                // giving the untranslated wording next to the current-language one.
                string change = Resources.ResourceManager.GetString("frmLogin_resChangeLanguage", new System.Globalization.CultureInfo(""));

                // When the two differ, both are shown so the item is recognizable in any language,
                // e.g. current text "A" and invariant text "B" give "A (B)".
                if (change != Resources.frmLogin_resChangeLanguage)
                {
                    _resChangeLanguage = string.Format("{0} ({1})", Resources.frmLogin_resChangeLanguage, change);
                }
                else
                {
                    // When the UI already uses the invariant wording, it is shown once instead of
                    // repeated in brackets.
                    _resChangeLanguage = Resources.frmLogin_resChangeLanguage;
                }

                _resManageUsers = Resources.frmLogin_resManageUsers;
                _resManageRoller = Resources.frmLogin_resManageRoller;
                _resManageUsersFailed = Resources.frmLogin_resManageUsersFailed;
                _resDbEventsViewer = Resources.frmDbEventsViewer_Text;
                _resOptions = General.Properties.Resources.cmdOptions_Text;
                _resAbout = Resources.ResText_AboutOPUS;
                // These resources store line breaks as the two characters backslash and n; Replace
                // turns them into real newlines for message boxes. Strings without Replace are
                // used exactly as stored.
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
                // The NeedConversion field is filled from the resource named
                // frmLogin_resDBStatus_OldOpusDB.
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
            catch (Exception exc)
            {
                // Only the exception message is traced; the form stays open with whatever texts
                // were set before the failure.
                Trace.WriteLine("Exception: " + exc.Message);
            }
        }

        /// <summary>
        /// Remove expired users from DB
        /// </summary>
        public static void RemoveExpiredUsers()
        {
            // The whole list is fetched once; every edit below is made to this local dataset and
            // sent back in a single update at the end.
            UserDS permissionUsers = OpusGlobal.Instance().MainWebService.GetPermissionUserList();

            foreach (UserDS.UserRow UserRow in permissionUsers.User.Rows)
            {
                // Defaults to not expiring. A DBNull value passes the null check, but its ToString
                // is empty, so TryParse fails and leaves expires false.
                bool expires = false;

                if (UserRow["Expires"] != null)
                {
                    bool.TryParse(UserRow["Expires"].ToString(), out expires);
                }

                // A user is expired only when all three hold: the flag is true, a date is present
                // and it is at or before now. With ExpiryDate yesterday the user is deactivated;
                // with ExpiryDate later today the user is left alone.
                if ((expires) && (UserRow["ExpiryDate"] != DBNull.Value) && ((DateTime)UserRow["ExpiryDate"] <= DateTime.Now))
                {
                    // Clearing Expires as well as Active means the row no longer meets the expiry
                    // condition on a later run.
                    UserRow["Active"] = false;
                    UserRow["Expires"] = false;

                    // Username and UserID are read from the Original row version, so the audit
                    // text shows the values as loaded, untouched by the edits just made.
                    OpusAuditEventArgs dataAudit = new OpusAuditEventArgs
                        (OpusGlobal.Instance().ActiveEmployee.ActorID,
                        OpusGlobal.Instance().ActiveBusiness.ActorID,
                        OpusGlobal.Instance().ActiveCustomer.ActorID,
                        AuditTable.Invalid,
                        0,
                        0,
                        AuditType.Event,
                        (int)AuditEvent.UserExpired,
                        AuditSeverity.Normal,
                        "User " + UserRow["Username", DataRowVersion.Original] + " (" + UserRow["UserID", DataRowVersion.Original] + ") expired",
                        false);
                    OpusGlobal.Instance().AuditAddRecord(null, dataAudit);

                    // The full link table is scanned for every expired user, and each row whose
                    // User_ID matches is handled as one group membership.
                    foreach (DataRow lnkUserUserGroupRow in permissionUsers.lnkUserUserGroup.Rows)
                    {
                        // Both IDs are parsed from their text form. Int32.Parse throws on
                        // non-numeric text, and that exception leaves the method before any change
                        // is sent to the server.
                        int RowUserID = Int32.Parse(UserRow["UserID"].ToString());
                        int lnkUserID = Int32.Parse(lnkUserUserGroupRow["User_ID"].ToString());

                        if (RowUserID == lnkUserID)
                        {
                            // One extra audit record is written per group membership, with
                            // customer actor 0, before the group is looked up.
                            OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs
                                (
                                OpusGlobal.Instance().ActiveEmployee.ActorID,
                                OpusGlobal.Instance().ActiveBusiness.ActorID,
                                0,
                                AuditTable.Invalid,
                                0,
                                0,
                                AuditType.Event,
                                (int)AuditEvent.UserPermissionUpdated,
                                AuditSeverity.Normal,
                                "User expired from (" + lnkUserUserGroupRow["UserGroup_GUID", DataRowVersion.Original] + ") for (" + lnkUserUserGroupRow["User_ID", DataRowVersion.Original] + ")", false));

                            // The group is fetched by the GUID stored on the link row.
                            UserGroupDS groupUserGroup = OpusGlobal.Instance().MainWebService.GetUserGroupByGUID(new Guid(lnkUserUserGroupRow["UserGroup_GUID", DataRowVersion.Original].ToString()));

                            // If the group is not found, no authorization record is written for
                            // this membership, although its audit record above has already been
                            // added.
                            if (groupUserGroup.Tables["UserGroup"].Rows.Count > 0)
                            {
                                string groupName = groupUserGroup.UserGroup[0]["UserGroupName"].ToString();

                                // Records the removal against the expired user: the user name
                                // comes from a separate GetUserById call, the active user appears
                                // as the one who made the change, and the period runs from now to
                                // the user's original ExpiryDate.
                                OpusGlobal.Instance().MainWebService.UpdateAuthorizationRecord(Int32.Parse(UserRow["UserID", DataRowVersion.Original].ToString()),
                                    OpusGlobal.Instance().MainWebService.GetUserById(Int32.Parse(lnkUserUserGroupRow["User_ID", DataRowVersion.Original].ToString())).Tables["User"].Rows[0]["UserName"].ToString(),
                                    OpusGlobal.Instance().ActiveUser.UserID,
                                    OpusGlobal.Instance().ActiveUser.UserName,
                                    groupName,
                                    new Guid(lnkUserUserGroupRow["UserGroup_GUID", DataRowVersion.Original].ToString()),
                                    OpusGlobal.Instance().ActiveUser.UserName,
                                    OpusGlobal.Instance().ActiveUser.UserID,
                                    DateTime.Now,
                                    (DateTime)UserRow["ExpiryDate", DataRowVersion.Original],
                                    (int)AuditEvent.UserPermissionUpdated,
                                    OpusGlobal.Instance().ActiveBusiness.ActorID,
                                    0);
                            }
                        }
                    }
                }
            }

            // Nothing is sent when no user expired.
            if (permissionUsers.HasChanges())
            {
                // GetChanges yields only the modified rows, so the update call carries just the
                // deactivated users.
                UserDS dataTables = (UserDS)permissionUsers.GetChanges();
                UserDS updatedTables = OpusGlobal.Instance().MainWebService.UpdatePermissionUser(dataTables);

                if (updatedTables != null)
                {
                    // Values returned by the server are merged back into the local set.
                    permissionUsers.Merge(updatedTables);
                }

                // The local set is marked unchanged even when the server returned null.
                permissionUsers.AcceptChanges();
            }
        }

        /// <summary>
        /// Should only be used when care unit is changed on access choice screen.
        /// </summary>
        /// <returns>int, the setting for the customer</returns>
        private int GetEconomyType()
        {
            // Reads the economy type stored at customer level.
            object value = _opusSetting.GetSetting((long)SettingsKey.ECONOMY_TYPE, (byte)SettingsLevel.Customer);

            if (value == null)
            {
                // -1 means no value is stored at customer level.
                return -1;
            }

            // Unboxing: the stored object must be a boxed int, otherwise the cast throws
            // InvalidCastException.
            return (int)value;
        }

        private void SetFlagForUpdateAccountsToNorwegianStandardIhht(int defaultEconomyType, int newEconomyType)
        {
            // Outside Norway the method saves nothing, whatever types are passed.
            if (OpusGlobal.Instance().App.Country != OpusCountry.Norway)
            {
                return;
            }

            // Is openEK, should generate accounts for new economic standard IHHT.
            if (defaultEconomyType != newEconomyType && newEconomyType == (int)EconomyType.OPEN_EK)
            {
                // Written only when the type actually changed and the new type is OPEN_EK;
                // reselecting the same type, or a change away from OPEN_EK, writes nothing. The
                // value saved under the ECONOMY_TYPE key at database level is the string "True".
                _opusSetting.SaveSetting((long)SettingsKey.ECONOMY_TYPE, (byte)SettingsLevel.Database, "True");
            }
        }
    }
}
