/*
 * Checks a new password typed into two text boxes before it is accepted. The checks are that both
 * entries match, the password is not empty, it meets the active membership provider's minimum
 * length, it fits the optional strength pattern, the account has not expired, it is not one of the
 * last twelve stored passwords, and, for non-administrators, enough time has passed since the last
 * change. ValidatePassword runs these checks in that order and stops at the first failure, marking
 * the failing box through the error provider. On success it clears both boxes. The on/off switches
 * come from application settings under key 9000, and the expiry and history data come from
 * database queries keyed by the user id.
 */
using OPUS.UI.General;
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.Main;
using OPUS.Global;
using System.Data.SqlClient;
using System.Text.RegularExpressions;
using OPUS.BusinessLogic.DA;
using System.Data;
using System.Web.Security;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Validates the password entries against the settings of suitable membershipprovider.
    /// </summary>
    static class PasswordValidator
    {
        /// <summary>
        /// Validates the password entries against the settings of sutiable membershipprovider.
        /// </summary>
        /// <param name="userId">The iser id.</param>
        /// <param name="txtPassword">The password text.</param>
        /// <param name="txtConfirmPassword">The confirm password text.</param>
        /// <param name="errorProvider">The error provider.</param>
        /// <param name="checkHistory">if set to <c>true</c> [check history].</param>
        /// <param name="administrator">if set to <c>true</c> the user is an administrator</param>
        internal static bool ValidatePassword(string userId,OpusTextBox txtPassword, OpusTextBox txtConfirmPassword, OPUSErrorProvider errorProvider, bool checkHistory, bool administrator=true,bool bypassExpiryCheck=false)
        {
            OpusGlobal global = OpusGlobal.Instance();
            MembershipProvider membershipProvider = global.ActiveMembershipProvider;
            // This returns before any error is set or cleared, so with Active Directory any
            // earlier error marks on the boxes stay as they were.
            if (global.App.UsesActiveDirectory) return true;

            string password1 = txtPassword.Text;
            string password2 = txtConfirmPassword.Text;

            //Check that confirm password is ok
            if (password1 != password2){
                errorProvider.SetError(txtConfirmPassword, OPUS.UI.Main.Properties.Resources.frmUser_NotValidConfirmPassword);
                return false;
            }

            // Controls that the new password is not empty
            if (password1 == ""){
                errorProvider.SetError(txtPassword, OPUS.UI.Main.Properties.Resources.frmUser_NotValidEmptyPassword);
                return false;
            }

            // Controls the minimum length of the password
            if (password1.Length < membershipProvider.MinRequiredPasswordLength){
                errorProvider.SetError(txtPassword, OPUS.UI.Main.Properties.Resources.frmUser_NotValidPasswordLength);
                return false;
            }

            // ValidateStrongPassword sets its own error text on the password box, so this only
            // returns.
            if (!ValidateStrongPassword(txtPassword, membershipProvider, password1, errorProvider)){
                return false;
            }

            if (!bypassExpiryCheck)
            {
                // An expired account is reported by a message box, not by a mark on a text box.
                if (!ValidateExpiryDate(userId, membershipProvider, errorProvider))
                {
                    return false;
                }
            }

            if (checkHistory)
            {
                // ValidateHistory sets no error itself, so the message for a reused password is
                // attached here.
                if (!ValidateHistory(userId, txtPassword, membershipProvider, errorProvider))
                {
                    errorProvider.SetError(txtPassword, OPUS.UI.Main.Properties.Resources.PasswordValidator_ErrorHistory);
                    return false;
                }
            }

            // Because of short-circuit evaluation, administrators skip this check and its database
            // query entirely.
            if (!administrator && !ValidateShortestPeriodPasswordChange(userId, txtPassword, membershipProvider, errorProvider))
            {
                errorProvider.SetError(txtPassword, OPUS.UI.Main.Properties.Resources.PasswordValidator_ErrorShortestPeriod);
                return false;
            }
            // This clears error marks left on the boxes by an earlier failed attempt.
            errorProvider.SetError(txtPassword, "");
            errorProvider.SetError(txtConfirmPassword, "");
            return true;
        }

        private static List<SqlParameter> CreateUserIdParameters(string UserID)
        {
            // A null id is sent as a database NULL rather than as a parameter with no value.
            return new List<SqlParameter> { new SqlParameter("@UserID", (object)UserID ?? DBNull.Value) };
        }

        private static bool ValidateShortestPeriodPasswordChange(string UserID, OpusTextBox txtPassword, MembershipProvider membershipProvider, OPUSErrorProvider errorProvider)
        {
            OpusSetting s = new OpusSetting(false);
            if ((bool)s.GetSetting(9000, (byte)OtherSettings.UseShortestPeriodPasswordChange, SettingType.Application))
            {
                // Only the newest history row by RegDate is fetched, so the loop below runs once
                // or not at all; with no history, the change is allowed.
                DataSet dsPasswordHistory = DatabaseFactory.ExecuteDataSet("SELECT TOP 1 * from PasswordHistory WHERE ExternalUser_ID = @UserID ORDER BY RegDate DESC ", null, CreateUserIdParameters(UserID));
                int shortestPeriodSetting = (int)s.GetSetting(9000, (byte)OtherSettings.ShortestPeriodPasswordChange, SettingType.Application);
                foreach (DataRow dr in dsPasswordHistory.Tables[0].Rows)
                {
                    // For example, if the last change was on day 0 and the setting is 2, a new
                    // change is refused until day 2 is reached.
                    DateTime passwordExpiry = ((DateTime)dsPasswordHistory.Tables[0].Rows[0]["RegDate"]).AddDays(shortestPeriodSetting);
                    if (passwordExpiry.Ticks > DateTime.Now.Ticks)
                    {
                        return false;
                    }
                }


            }
            return true;
        }
        private static bool ValidateHistory(string UserID, OpusTextBox txtPassword, MembershipProvider membershipProvider, OPUSErrorProvider errorProvider)
        {
            // This fetches the twelve most recent stored passwords, newest first.
            DataSet dsPasswordHistory = DatabaseFactory.ExecuteDataSet("SELECT TOP 12 * FROM PasswordHistory WHERE ExternalUser_ID = @UserID ORDER BY RegDate DESC", null, CreateUserIdParameters(UserID));
            OPUS.General.Cryptography enCry = new OPUS.General.Cryptography();
            foreach (DataRow dr in dsPasswordHistory.Tables[0].Rows)
            {
                // A reused password is found by string equality between the encrypted candidate
                // and the stored Password column. It is therefore detected only when encrypting
                // the same text reproduces the stored value.
                if (enCry.EncryptToString(txtPassword.Text).Equals(dr["Password"].ToString()))
                {
                    return false;
                }
            }
            return true;
        }

        internal static bool ValidateStrongPassword(OpusTextBox txtPassword, MembershipProvider membershipProvider, string password, OPUSErrorProvider errorProvider)
        {
            // Controls the strong of the password
            OpusSetting s = new OpusSetting(false);
            if ((bool)s.GetSetting(9000, (byte)OtherSettings.UseStrongPassword, SettingType.Application))
            {
                // The pattern is not anchored here, so Match returns only the first matching
                // substring.
                System.Text.RegularExpressions.Regex newRegex = new System.Text.RegularExpressions.Regex(membershipProvider.PasswordStrengthRegularExpression);
                Match match = newRegex.Match(password);
                // Requiring the whole password to equal the match makes the pattern cover all of
                // it. For example, with "[a-z]+", the password "abc1" matches only "abc" and is
                // rejected. When nothing matches, match.Value is empty, which never equals a
                // non-empty password.
                if (!(password.Equals(match.Value)))
                {
                    errorProvider.SetError(txtPassword, OPUS.UI.Main.Properties.Resources.frmUser_NotStrongPassword);
                    return false;
                }
            }
            return true;
        }

        private static bool ValidateExpiryDate(string UserID, MembershipProvider membershipProvider, OPUSErrorProvider errorProvider)
        {

            OpusSetting s = new OpusSetting(false);
            if ((bool)s.GetSetting(9000, (byte)OtherSettings.UseStrongPasswordExpires, SettingType.Application))
            {
                DataSet dsUser = DatabaseFactory.ExecuteDataSet("SELECT * FROM ExternalUser WHERE ExternalUserID = @UserID", null, CreateUserIdParameters(UserID));
                // Starting at MaxValue means a user with no row, or with a NULL PasswordExpires,
                // is never treated as expired.
                DateTime? expiry_date = DateTime.MaxValue;

                // The first row with a non-NULL expiry decides the result, and any later rows are
                // ignored.
                foreach (DataRow dr in dsUser.Tables[0].Rows)  // Usually return just 1 row
                {
                    if (dr["PasswordExpires"] != DBNull.Value)
                    {
                        expiry_date = (DateTime?)dr["PasswordExpires"];
                        break;
                    }
                }

                // The expiry is compared against local time, so a password expiring at a given
                // moment is rejected from that moment on.
                if (expiry_date < DateTime.Now)
                {
                    UserMessage.ShowError("Password expired on " + expiry_date.ToString());
                    return false;
                }
            }
            return true;
        }
    }
}
