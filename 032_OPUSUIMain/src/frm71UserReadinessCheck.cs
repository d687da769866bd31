/*
 * Shows every user fetched from the main web service in a read-only grid and flags users whose
 * personal identity number or email is shared with another user. The constructor loads the users
 * once into _user through GetData. DisplayData then filters that list by the three check boxes and
 * binds the result. The grid's DataBindingComplete event runs ApplyWarnings, which fills the
 * unbound warning column, colors flagged rows red and updates the two count labels. Toggling a
 * check box re-runs only DisplayData, so the data is not fetched again, and duplicate counts are
 * always taken over the whole loaded list rather than the filtered rows.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Main;
using OPUS.Global;
using System.Linq;

namespace OPUS.UI.Main
{
    public partial class frm71UserReadinessCheck : frmBase
    {
        /// <summary>
        /// Every user loaded by GetData, unfiltered; DisplayData and both duplicate counts read
        /// from it, so it must be filled before DisplayData runs.
        /// </summary>
        private readonly List<UserItem> _user = new List<UserItem>();

        private OpusGlobal _opusGlobal = OpusGlobal.Instance();

        /// <summary>
        /// Translate sets the header texts before any binding, and GetData must come before
        /// DisplayData, whose binding raises DataBindingComplete and so runs ApplyWarnings on the
        /// loaded rows.
        /// </summary>
        public frm71UserReadinessCheck()
        {
            InitializeComponent();
            Translate();
            
            GetData();
            SetColumnVisibility();

            DisplayData();
        }

        /// <summary>
        /// Outside Sweden the anonymized timebook and both SFM columns are hidden, and in the
        /// United Kingdom the personal identity number column is hidden too; the PKI and
        /// online-booking columns are already hidden by the designer in every country.
        /// </summary>
        private void SetColumnVisibility()
        {
            OpusCountry country = OpusGlobal.Instance().App.Country;
            if (country != OpusCountry.Sweden)
            {
                colAnonymizedTimebook.Visible = false; 
                colSfmAdmin.Visible = false; 
                colSfmAssistant.Visible = false;
            } 
            if (country == OpusCountry.UnitedKingdom)
                colPersonalIdentityNumber.Visible = false;
        }

        private void Translate()
        {
            Text = Properties.Resources.frm71ReadinessCheck_Title;

            cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
            colActive.HeaderText = OPUS.UI.General.Properties.Resources.ResText_Active;
            colExternalUser.HeaderText = Properties.Resources.ResText_ExternalUser;
            colUsername.HeaderText = OPUS.UI.General.Properties.Resources.ResText_Username;
            colShortname.HeaderText = OPUS.UI.General.Properties.Resources.ResText_ShortName;
            colFullname.HeaderText = OPUS.UI.General.Properties.Resources.ResText_Name;
            colDefaultEmployee.HeaderText = Properties.Resources.frmUser_lblDefaultEmployee_Text;
            colPersonalIdentityNumber.HeaderText = OPUS.UI.General.Properties.Resources.ResText_SocialSecurityNumber;
            colEmail.HeaderText = OPUS.UI.General.Properties.Resources.ResText_Email;
            colForceUpdatePassword.HeaderText = Properties.Resources.frmUser_ForceUpdatePassword;
            colExpires.HeaderText = Properties.Resources.frmUserGroup_chkExpires_Text;
            colExpiryDate.HeaderText = Properties.Resources.frm71UserReadinessCheck_ExpiryDate;
            colUserGroups.HeaderText = Properties.Resources.ctrlUserGroup_labelUserGroupName_Text;
            // Flattens the header to one line; "\r\n" is replaced before "\n" so that "a\r\nb"
            // becomes "a b" instead of keeping a stray carriage return.
            colAnonymizedTimebook.HeaderText = Properties.Resources.frmUser_AnonymizedTimebook.Replace("\r\n", " ").Replace("\n", " ");
            chkHideInactive.Text = Properties.Resources.frmUser_chkHideInactiveUsers;
            chkHideSystemUsers.Text = Properties.Resources.frm71UserReadinessCheck_HideSystemUsers;
            chkShowOnlyWarnings.Text = Properties.Resources.frm71UserReadinessCheck_ShowOnlyWarnings;
            colSfmAdmin.HeaderText = Properties.Resources.frmUser_chkSFMAdmin;
            colSfmAssistant.HeaderText = Properties.Resources.frmUser_chkSfmAssistant;
            colWarning.HeaderText = Properties.Resources.frm71UserReadinessCheck_colWarning;
        }

        private void DisplayData()
        {
            // Builds a new list on each call: a user passes only if inactive users are not hidden
            // or the user is active, and only if system users are not hidden or the user has
            // IsOnlineBooking unset.
            List<UserItem> filteredList = _user.FindAll(u =>
                (!chkHideInactive.Checked || u.Active) &&
                (!chkHideSystemUsers.Checked || !u.IsOnlineBooking));

            if (chkShowOnlyWarnings.Checked)
            {
                Dictionary<string, int> ssnCount = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);
                Dictionary<string, int> emailCount = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);
                foreach (UserItem item in _user)
                {
                    if (!string.IsNullOrEmpty(item.PersonalIdentityNumber))
                    {
                        int c;
                        ssnCount.TryGetValue(item.PersonalIdentityNumber, out c);
                        ssnCount[item.PersonalIdentityNumber] = c + 1;
                    }
                    if (!string.IsNullOrEmpty(item.Email))
                    {
                        int c;
                        emailCount.TryGetValue(item.Email, out c);
                        emailCount[item.Email] = c + 1;
                    }
                }

                // Uses the same two-or-more rule as GetWarningText, so with this box checked every
                // bound row ends up flagged red.
                filteredList = filteredList.FindAll(u => UserHasWarning(u, ssnCount, emailCount));
            }

            // Assigning the data source rebinds the grid and raises DataBindingComplete, which is
            // where warnings and label counts are applied.
            dgvUser.DataSource = filteredList;
        }

        /// <summary>
        /// True when the user's non-empty identity number or email occurs at least twice in the
        /// counts; must stay in step with GetWarningText so the filter matches the red rows.
        /// </summary>
        private static bool UserHasWarning(UserItem u, Dictionary<string, int> ssnCount, Dictionary<string, int> emailCount)
        {
            int c;
            if (!string.IsNullOrEmpty(u.PersonalIdentityNumber) && ssnCount.TryGetValue(u.PersonalIdentityNumber, out c) && c >= 2) return true;
            if (!string.IsNullOrEmpty(u.Email) && emailCount.TryGetValue(u.Email, out c) && c >= 2) return true;
            return false;
        }

        /// <summary>
        /// Picks one of three localized messages by which fields are duplicated, or returns an
        /// empty string, which ApplyWarnings treats as no warning.
        /// </summary>
        private static string GetWarningText(UserItem item, Dictionary<string, int> ssnCount, Dictionary<string, int> emailCount)
        {
            bool dupSSN = !string.IsNullOrEmpty(item.PersonalIdentityNumber)
                && ssnCount.TryGetValue(item.PersonalIdentityNumber, out int s) && s >= 2;
            bool dupEmail = !string.IsNullOrEmpty(item.Email)
                && emailCount.TryGetValue(item.Email, out int e) && e >= 2;

            if (dupSSN && dupEmail)
                return Properties.Resources.frm71UserReadinessCheck_WarningDuplicateBoth;
            if (dupSSN)
                return Properties.Resources.frm71UserReadinessCheck_WarningDuplicateSSN;
            if (dupEmail)
                return Properties.Resources.frm71UserReadinessCheck_WarningDuplicateEmail;
            return string.Empty;
        }

        /// <summary>
        /// Recounts duplicates over all of _user exactly as DisplayData does, then walks the bound
        /// rows; the counts are rebuilt on every binding.
        /// </summary>
        private void ApplyWarnings()
        {
            Dictionary<string, int> ssnCount = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);
            Dictionary<string, int> emailCount = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);
            foreach (UserItem item in _user)
            {
                if (!string.IsNullOrEmpty(item.PersonalIdentityNumber))
                {
                    int c;
                    ssnCount.TryGetValue(item.PersonalIdentityNumber, out c);
                    ssnCount[item.PersonalIdentityNumber] = c + 1;
                }
                if (!string.IsNullOrEmpty(item.Email))
                {
                    int c;
                    emailCount.TryGetValue(item.Email, out c);
                    emailCount[item.Email] = c + 1;
                }
            }

            int warningCount = 0;
            foreach (DataGridViewRow row in dgvUser.Rows)
            {
                // Every row is bound to a UserItem from the filtered list, so this cast holds for
                // each row.
                UserItem item = (UserItem)row.DataBoundItem;
                string warning = GetWarningText(item, ssnCount, emailCount);
                bool hasWarning = warning.Length > 0;
                // colWarning has no DataPropertyName, so its value is written here after every
                // binding rather than read from UserItem.
                row.Cells["colWarning"].Value = warning;
                // Color.Empty clears the red so the row falls back to the grid's inherited fore
                // color.
                row.DefaultCellStyle.ForeColor = hasWarning ? Color.Red : Color.Empty;
                if (hasWarning)
                    warningCount++;
            }

            // Both totals cover only the displayed rows: with 10 rows shown and 3 flagged, the
            // labels read 7 approved and 3 warnings.
            lblApprovedUsers.Text = Properties.Resources.frm71UserReadinessCheck_ApprovedUsers + ": " + (dgvUser.Rows.Count - warningCount).ToString();
            lblUserWarnings.Text = Properties.Resources.frm71UserReadinessCheck_UserWarnings + ": " + warningCount.ToString();
        }

        private void chkHideInactive_CheckedChanged(object sender, EventArgs e)
        {
            DisplayData();
        }

        private void chkHideSystemUsers_CheckedChanged(object sender, EventArgs e)
        {
            DisplayData();
        }

        private void chkShowOnlyWarnings_CheckedChanged(object sender, EventArgs e)
        {
            DisplayData();
        }

        private void dgvUser_DataBindingComplete(object sender, DataGridViewBindingCompleteEventArgs e)
        {
            ApplyWarnings();
            // Clears any selection left after rebinding so no row appears highlighted.
            dgvUser.ClearSelection();
        }

        private void GetData()
        {
            // Clearing first means a repeated call replaces the list instead of appending to it.
            _user.Clear();
            DataSet userData = _opusGlobal.MainWebService.GetAllUsers();

            OPUS.Data.Main.UserGroupDS userGroupData = _opusGlobal.MainWebService.GetUserGroupList();

            // Maps employee ActorID to display name; a repeated ActorID keeps the last row's name.
            Dictionary<int, string> employeeNameLookup = new Dictionary<int, string>();
            foreach (DataRow empRow in _opusGlobal.DSControlFiller.Employee.Rows)
                employeeNameLookup[(int)empRow["ActorID"]] = empRow["DisplayedName"] as string ?? string.Empty;

            Dictionary<Guid, string> groupNameLookup = new Dictionary<Guid, string>();
            foreach (DataRow grpRow in userGroupData.Tables[0].Rows)
                groupNameLookup[(Guid)grpRow["UserGroupGUID"]] = grpRow["UserGroupName"] as string ?? string.Empty;

            // Maps each user ID to its group names; a relation row whose group GUID is not in the
            // group table still creates the user's entry but adds no name, which gives an empty
            // group string.
            Dictionary<int, List<string>> userGroupLookup = new Dictionary<int, List<string>>();
            foreach (DataRow rel in userGroupData.Tables[1].Rows)
            {
                int userId = (int)rel["User_ID"];
                Guid groupGUID = (Guid)rel["UserGroup_GUID"];
                if (!userGroupLookup.ContainsKey(userId))
                    userGroupLookup[userId] = new List<string>();
                if (groupNameLookup.TryGetValue(groupGUID, out string gName))
                    userGroupLookup[userId].Add(gName);
            }

            foreach (DataRow dr in userData.Tables[0].Rows)
            {
                int userId = (int)dr["UserID"];
                userGroupLookup.TryGetValue(userId, out List<string> groups);

                // A missing employee gives EmployeeId -1 and an empty name; an employee ID with no
                // matching ActorID also gives an empty name.
                int? employeeId = dr["Employee_ID"] == DBNull.Value ? null : (int?)dr["Employee_ID"];

                // Text fields turn DBNull into empty strings, which the duplicate counts skip; bit
                // fields turn DBNull into false; ExpiryDate keeps only the date part; AD is true
                // only for a non-blank ADUser_ID.
                UserItem item = new UserItem
                {
                    UserId = userId,
                    Active = dr["Active"] != DBNull.Value && (bool)dr["Active"],
                    ExternalUser = dr["ExternalUser"] as string ?? string.Empty,
                    Username = dr["Username"] as string ?? string.Empty,
                    Shortname = dr["ShortName"] as string ?? string.Empty,
                    Fullname = dr["FullName"] as string ?? string.Empty,
                    EmployeeId = employeeId ?? -1,
                    Employee = employeeId.HasValue && employeeNameLookup.TryGetValue(employeeId.Value, out string empName) ? empName : string.Empty,
                    PersonalIdentityNumber = dr["PersonalIdentityNumber"] as string ?? string.Empty,
                    Email = dr["Email"] as string ?? string.Empty,
                    ForceUpdatePassword = dr["ForceUpdatePassword"] != DBNull.Value && (bool)dr["ForceUpdatePassword"],
                    Expires = dr["Expires"] != DBNull.Value && (bool)dr["Expires"],
                    ExpiryDate = dr["ExpiryDate"] == DBNull.Value ? null : ((DateTime)dr["ExpiryDate"]).Date,
                    UserGroups = groups != null ? string.Join(", ", groups) : string.Empty,
                    AnonymizedTimebook = dr["AnonymizedTimebook"] != DBNull.Value && (bool)dr["AnonymizedTimebook"],
                    UsePKILogin = dr["UsePKILogin"] != DBNull.Value && (bool)dr["UsePKILogin"],
                    IsOnlineBooking = dr["IsOnlineBooking"] != DBNull.Value && (bool)dr["IsOnlineBooking"],
                    SfmAdmin = dr["SfmAdmin"] != DBNull.Value && (bool)dr["SfmAdmin"],
                    SfmAssistant = dr["SfmAssistant"] != DBNull.Value && (bool)dr["SfmAssistant"],
                    AD = dr["ADUser_ID"] != DBNull.Value && !string.IsNullOrWhiteSpace(dr["ADUser_ID"].ToString()),
                };

                _user.Add(item);
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Row model for the grid; property names match the columns' DataPropertyName values, so
        /// renaming one leaves its column unbound.
        /// </summary>
        private class UserItem
        {
            public int UserId { get; set; }
            public bool Active { get; set; }
            public string ExternalUser { get; set; }
            public string Username { get; set; }
            public string Shortname { get; set; }
            public string Fullname { get; set; }
            public string Employee { get; set; }
            public int EmployeeId { get; set; }
            public string PersonalIdentityNumber { get; set; }
            public string Email { get; set; }
            public bool ForceUpdatePassword { get; set; }
            public bool Expires { get; set; }
            public DateTime? ExpiryDate { get; set; }
            public string UserGroups { get; set; }
            public bool AnonymizedTimebook { get; set; }
            public bool UsePKILogin { get; set; }
            /// <summary>
            /// Read by the hide-system-users filter and bound to a column the designer hides.
            /// </summary>
            public bool IsOnlineBooking { get; set; }
            public bool SfmAdmin { get; set; }
            public bool SfmAssistant { get; set; }
            public bool AD { get; set; }
        }
    }
}
