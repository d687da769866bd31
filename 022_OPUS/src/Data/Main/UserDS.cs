// Typed DataSet: the tables and columns the code reads and writes.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class UserDS : DataSet
    {
        /// <summary>
        /// Every table is created here, so a new UserDS already holds its User, ExternalUser and
        /// lnkUserUserGroup tables with all their columns and no rows. The properties below find
        /// the tables by the names their constructors set. Tables.Add throws DuplicateNameException
        /// if a second table with an existing name is added to the set.
        /// </summary>
        public UserDS()
        {
            DataSetName = "UserDS";
            Tables.Add(new UserDataTable());
            Tables.Add(new ExternalUserDataTable());
            // The users' group memberships (032 frmLogin.RemoveExpiredUsers reads them with the users).
            Tables.Add(new UserGroupDS.lnkUserUserGroupDataTable());
            // Runs last, after the three tables above are already in Tables.
            AddUserTables();
        }

        /// <summary>
        /// Tables["User"] yields null when no table has that name, and the cast passes the null on.
        /// A table of another class under that name throws InvalidCastException instead.
        /// </summary>
        public UserDataTable User
        {
            get { return (UserDataTable)Tables["User"]; }
        }

        /// <summary>
        /// Looks up the table by the name "ExternalUser" set in its constructor, with the same null
        /// and cast behaviour as User.
        /// </summary>
        public ExternalUserDataTable ExternalUser
        {
            get { return (ExternalUserDataTable)Tables["ExternalUser"]; }
        }

        /// <summary>
        /// The table is a new instance of the class declared in UserGroupDS and belongs to this
        /// set. A DataTable can belong to only one DataSet, so it is a separate object from any
        /// UserGroupDS's own membership table.
        /// </summary>
        public UserGroupDS.lnkUserUserGroupDataTable lnkUserUserGroup
        {
            get { return (UserGroupDS.lnkUserUserGroupDataTable)Tables["lnkUserUserGroup"]; }
        }

        [Serializable]
        public partial class UserDataTable : TypedTableBase<UserRow>
        {
            /// <summary>
            /// The order of Columns.Add fixes the column indexes, so row[0] is UserID and row[1] is
            /// Username. No column gets a default value, so on a new row every column except the
            /// auto-incremented UserID starts as DBNull.
            /// </summary>
            public UserDataTable()
            {
                TableName = "User";
                // A new user's key is -1, -2 ... until it is saved (032 frmUser.New reads it).
                DataColumn key = Columns.Add("UserID", typeof(int));
                // With AutoIncrement set, NewRow draws UserID from the column's counter, so the
                // key is already there before the row is added to the table.
                key.AutoIncrement = true;
                // The chained assignment sets both to -1. The seed is the first value handed out
                // and the step is added for each further row, so the third new row of a fresh
                // table gets -3.
                key.AutoIncrementSeed = key.AutoIncrementStep = -1;
                Columns.Add("Username", typeof(string));
                Columns.Add("FullName", typeof(string));
                Columns.Add("ShortName", typeof(string));
                Columns.Add("Active", typeof(bool));
                Columns.Add("Employee_ID", typeof(int));
                Columns.Add("ExternalUser_ID", typeof(int));
                Columns.Add("UsePKILogin", typeof(bool));
                Columns.Add("ForceUpdatePassword", typeof(bool));
                Columns.Add("Expires", typeof(bool));
                Columns.Add("ExpiryDate", typeof(DateTime));
                Columns.Add("PersonalIdentityNumber", typeof(string));
                Columns.Add("Email", typeof(string));
                Columns.Add("UserGroupName", typeof(string));
                Columns.Add("SfmAdmin", typeof(bool));
                Columns.Add("SfmAssistant", typeof(bool));
                Columns.Add("EprescriptionPrescriber", typeof(bool));
                Columns.Add("EprescriptionAssistant", typeof(bool));
                Columns.Add("AnonymizedTimebook", typeof(bool));
            }

            /// <summary>
            /// The cast holds because NewRowFromBuilder makes every row of this table a UserRow. An
            /// index outside 0 to Count - 1 throws IndexOutOfRangeException.
            /// </summary>
            public UserRow this[int index]
            {
                get { return (UserRow)Rows[index]; }
            }

            /// <summary>
            /// Rows.Count also counts rows marked Deleted, because they stay in Rows until their
            /// changes are accepted.
            /// </summary>
            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// The row stays detached until AddUserRow. Its UserID is drawn even if it is never
            /// added, so after one discarded new row, the next new row of a fresh table gets -2.
            /// </summary>
            public UserRow NewUserRow()
            {
                return (UserRow)NewRow();
            }

            /// <summary>
            /// Rows.Add throws if the row already belongs to a table. The added row takes the Added
            /// state.
            /// </summary>
            public void AddUserRow(UserRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// Rows.Remove deletes and accepts in one step. The row leaves Rows at once and does
            /// not show up in GetChanges, unlike a row marked with row.Delete().
            /// </summary>
            public void RemoveUserRow(UserRow row)
            {
                Rows.Remove(row);
            }

            /// <summary>
            /// DataTable calls this for Clone and Copy, so copies of the table are UserDataTable
            /// instances that hold UserRow rows.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new UserDataTable();
            }

            /// <summary>
            /// NewRow and data loading both build rows through this, which is what lets the casts
            /// to UserRow in this class succeed.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new UserRow(builder);
            }

            /// <summary>
            /// The base table uses this type when it creates arrays of rows.
            /// </summary>
            protected override Type GetRowType()
            {
                return typeof(UserRow);
            }
        }

        public partial class UserRow : DataRow
        {
            /// <summary>
            /// The constructor is internal, so rows come only from the table, through NewUserRow or
            /// NewRow.
            /// </summary>
            internal UserRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Each getter casts the stored value, so reading a column that holds DBNull throws
            /// InvalidCastException. On a new row, UserID is the only column that already has a
            /// value.
            /// </summary>
            public int UserID
            {
                get { return (int)this["UserID"]; }
                set { this["UserID"] = value; }
            }

            /// <summary>
            /// Username, FullName and ShortName have no null helpers. row.IsNull("Username") tells
            /// whether this getter would throw.
            /// </summary>
            public string Username
            {
                get { return (string)this["Username"]; }
                set { this["Username"] = value; }
            }

            public string FullName
            {
                get { return (string)this["FullName"]; }
                set { this["FullName"] = value; }
            }

            public string ShortName
            {
                get { return (string)this["ShortName"]; }
                set { this["ShortName"] = value; }
            }

            /// <summary>
            /// The bool columns have no default, so reading Active on a new row before it is set
            /// throws rather than returning false.
            /// </summary>
            public bool Active
            {
                get { return (bool)this["Active"]; }
                set { this["Active"] = value; }
            }

            /// <summary>
            /// Employee_ID and ExternalUser_ID may hold DBNull. Call IsEmployee_IDNull or
            /// IsExternalUser_IDNull before reading them.
            /// </summary>
            public int Employee_ID
            {
                get { return (int)this["Employee_ID"]; }
                set { this["Employee_ID"] = value; }
            }

            public int ExternalUser_ID
            {
                get { return (int)this["ExternalUser_ID"]; }
                set { this["ExternalUser_ID"] = value; }
            }

            public bool UsePKILogin
            {
                get { return (bool)this["UsePKILogin"]; }
                set { this["UsePKILogin"] = value; }
            }

            public bool ForceUpdatePassword
            {
                get { return (bool)this["ForceUpdatePassword"]; }
                set { this["ForceUpdatePassword"] = value; }
            }

            /// <summary>
            /// Expires and ExpiryDate are separate columns. Nothing in this class ties one to the
            /// other, and only ExpiryDate has null helpers.
            /// </summary>
            public bool Expires
            {
                get { return (bool)this["Expires"]; }
                set { this["Expires"] = value; }
            }

            public DateTime ExpiryDate
            {
                get { return (DateTime)this["ExpiryDate"]; }
                set { this["ExpiryDate"] = value; }
            }

            public string PersonalIdentityNumber
            {
                get { return (string)this["PersonalIdentityNumber"]; }
                set { this["PersonalIdentityNumber"] = value; }
            }

            public string Email
            {
                get { return (string)this["Email"]; }
                set { this["Email"] = value; }
            }

            public string UserGroupName
            {
                get { return (string)this["UserGroupName"]; }
                set { this["UserGroupName"] = value; }
            }

            public bool SfmAdmin
            {
                get { return (bool)this["SfmAdmin"]; }
                set { this["SfmAdmin"] = value; }
            }

            public bool SfmAssistant
            {
                get { return (bool)this["SfmAssistant"]; }
                set { this["SfmAssistant"] = value; }
            }

            public bool EprescriptionPrescriber
            {
                get { return (bool)this["EprescriptionPrescriber"]; }
                set { this["EprescriptionPrescriber"] = value; }
            }

            public bool EprescriptionAssistant
            {
                get { return (bool)this["EprescriptionAssistant"]; }
                set { this["EprescriptionAssistant"] = value; }
            }

            public bool AnonymizedTimebook
            {
                get { return (bool)this["AnonymizedTimebook"]; }
                set { this["AnonymizedTimebook"] = value; }
            }

            /// <summary>
            /// Returns true when the column holds DBNull, which is also the state of an unset
            /// column on a new row.
            /// </summary>
            public bool IsEmployee_IDNull()
            {
                return IsNull("Employee_ID");
            }

            /// <summary>
            /// The int setter cannot store a missing value, so clearing the column takes this call.
            /// </summary>
            public void SetEmployee_IDNull()
            {
                this["Employee_ID"] = DBNull.Value;
            }

            public bool IsExternalUser_IDNull()
            {
                return IsNull("ExternalUser_ID");
            }

            public void SetExternalUser_IDNull()
            {
                this["ExternalUser_ID"] = DBNull.Value;
            }

            public bool IsPersonalIdentityNumberNull()
            {
                return IsNull("PersonalIdentityNumber");
            }

            public void SetPersonalIdentityNumberNull()
            {
                this["PersonalIdentityNumber"] = DBNull.Value;
            }

            public bool IsExpiryDateNull()
            {
                return IsNull("ExpiryDate");
            }

            public void SetExpiryDateNull()
            {
                this["ExpiryDate"] = DBNull.Value;
            }
        }

        [Serializable]
        public partial class ExternalUserDataTable : TypedTableBase<ExternalUserRow>
        {
            /// <summary>
            /// The key is built the same way as UserDataTable's: new rows get ExternalUserID -1,
            /// then -2, and so on.
            /// </summary>
            public ExternalUserDataTable()
            {
                TableName = "ExternalUser";
                DataColumn key = Columns.Add("ExternalUserID", typeof(int));
                key.AutoIncrement = true;
                key.AutoIncrementSeed = key.AutoIncrementStep = -1;
                // Password is added before Username, so the column indexes differ from the User
                // table, where Username is second.
                Columns.Add("Password", typeof(string));
                // 070's table ExternalUser: the login name, the displayed name, a directory user's SID, an ASP user id (032 frmUser).
                Columns.Add("Username", typeof(string));
                Columns.Add("DisplayName", typeof(string));
                Columns.Add("ADUser_ID", typeof(string));
                Columns.Add("ASPUser_ID", typeof(Guid));
                // Read by 032 frmLogin.LoginUser: the smart-card data of a PKI user and the password's expiry date.
                Columns.Add("PKIData", typeof(string));
                Columns.Add("PasswordExpires", typeof(DateTime));
            }

            public ExternalUserRow this[int index]
            {
                get { return (ExternalUserRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public ExternalUserRow NewExternalUserRow()
            {
                return (ExternalUserRow)NewRow();
            }

            public void AddExternalUserRow(ExternalUserRow row)
            {
                Rows.Add(row);
            }

            public void RemoveExternalUserRow(ExternalUserRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new ExternalUserDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new ExternalUserRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(ExternalUserRow);
            }
        }

        public partial class ExternalUserRow : DataRow
        {
            internal ExternalUserRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Only ExternalUserID, Password and PKIData have typed properties. Username,
            /// DisplayName, ADUser_ID, ASPUser_ID and PasswordExpires are read and written by name
            /// through the row indexer.
            /// </summary>
            public int ExternalUserID
            {
                get { return (int)this["ExternalUserID"]; }
                set { this["ExternalUserID"] = value; }
            }

            public string Password
            {
                get { return (string)this["Password"]; }
                set { this["Password"] = value; }
            }

            public string PKIData
            {
                get { return (string)this["PKIData"]; }
                set { this["PKIData"] = value; }
            }

            /// <summary>
            /// The PKIData getter throws on DBNull, so this check has to come first for rows where
            /// the column was never set.
            /// </summary>
            public bool IsPKIDataNull()
            {
                return IsNull("PKIData");
            }
        }
    }
}
