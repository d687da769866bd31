// For 032 frmUser, the user administration; 019 PermissionUserServices fills these tables with 070's procedures
// SelectPermissionUserBusiness(List)/SelectPermissionUserEmployee(List): the ExternalUser columns of 070's table
// ExternalUser, the per-user business and employee link tables, and the typed relations frmUser reads.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    public partial class UserDS
    {
        public lnkPermissionUserBusinessDataTable lnkPermissionUserBusiness
        {
            // Both link tables are found by the TableName their constructors set, so a renamed
            // table makes these properties return null.
            get { return (lnkPermissionUserBusinessDataTable)Tables["lnkPermissionUserBusiness"]; }
        }

        public lnkPermissionUserEmployeeDataTable lnkPermissionUserEmployee
        {
            get { return (lnkPermissionUserEmployeeDataTable)Tables["lnkPermissionUserEmployee"]; }
        }

        /// <summary>
        /// The link tables and the relations. Their constraints cascade (not enforced: the tables are filled one by one):
        /// the keys a saved new login and user get (-1 ... until then) reach their user and link rows before those are
        /// saved (022 Facade.UpdatePermissionUser), and a deleted login takes its user with it (032 frmUser's Delete).
        /// </summary>
        private void AddUserTables()
        {
            // The ExternalUser, User and lnkUserUserGroup tables must already be in Tables when
            // this runs, since the relations below read their columns.
            Tables.Add(new lnkPermissionUserBusinessDataTable());
            Tables.Add(new lnkPermissionUserEmployeeDataTable());
            // With EnforceConstraints off, the unique and foreign-key constraints the relations
            // create stay in place but are not checked. A link or user row can then be added
            // before its parent row.
            EnforceConstraints = false;
            // Passing true creates a unique constraint on the parent column and a foreign key on
            // the child column. They are checked only if EnforceConstraints is turned back on, and
            // the data must hold to them at that point.
            Relations.Add("FK_ExternalUser_User", ExternalUser.Columns["ExternalUserID"], User.Columns["ExternalUser_ID"], true);
            Relations.Add("FK_User_lnkPermissionUserBusiness", User.Columns["UserID"], lnkPermissionUserBusiness.Columns["User_ID"], true);
            Relations.Add("FK_User_lnkPermissionUserEmployee", User.Columns["UserID"], lnkPermissionUserEmployee.Columns["User_ID"], true);
            Relations.Add("FK_User_lnkUserUserGroup", User.Columns["UserID"], lnkUserUserGroup.Columns["User_ID"], true);
        }

        public partial class UserDataTable
        {
            /// <summary>
            /// A new user row under that user name (the other columns empty).
            /// </summary>
            public UserRow AddUserRow(string username)
            {
                UserRow row = NewUserRow();
                row.Username = username;
                // The row is attached at once, so it already takes part in the relations, even
                // though its UserID and ExternalUser_ID are not yet set.
                Rows.Add(row);
                return row;
            }
        }

        public partial class UserRow
        {
            public ExternalUserRow ExternalUserRow
            {
                // This returns null when no ExternalUser row has this row's ExternalUser_ID.
                get { return (ExternalUserRow)GetParentRow(Table.DataSet.Relations["FK_ExternalUser_User"]); }
                // SetParentRow copies the login's ExternalUserID into this row's ExternalUser_ID,
                // linking the user to that login.
                set { SetParentRow(value, Table.DataSet.Relations["FK_ExternalUser_User"]); }
            }

            public lnkPermissionUserBusinessRow[] GetlnkPermissionUserBusinessRows()
            {
                // The cast works because GetChildRows builds its array with the child table's row
                // type, as set by its GetRowType override. It returns an empty array when the user
                // has no business links.
                return (lnkPermissionUserBusinessRow[])GetChildRows(Table.DataSet.Relations["FK_User_lnkPermissionUserBusiness"]);
            }
        }

        public partial class ExternalUserDataTable
        {
            /// <summary>
            /// A new login row: a directory user's SID and an ASP user id are kept as 070 stores them (text, GUID).
            /// </summary>
            public ExternalUserRow AddExternalUserRow(string username, string displayName, string password, object adUser_ID, object aspUser_ID)
            {
                ExternalUserRow row = NewExternalUserRow();
                row["Username"] = username;
                row["DisplayName"] = displayName;
                // A null password is stored as DBNull, which IsPasswordNull then reports. Casting
                // password to object lets the ?? choose between a string and DBNull.
                row["Password"] = (object)password ?? DBNull.Value;
                // Any non-null directory ID is stored as its ToString() text, which is why the
                // ADUser_ID getter reads a string.
                row["ADUser_ID"] = adUser_ID != null ? adUser_ID.ToString() : DBNull.Value;
                // The ASP user ID is stored as passed, and the ASPUser_ID getter later casts it to
                // Guid. A non-null value should therefore be a Guid.
                row["ASPUser_ID"] = aspUser_ID ?? DBNull.Value;
                Rows.Add(row);
                return row;
            }
        }

        public partial class ExternalUserRow
        {
            public string Username
            {
                // These getters cast without a null check and throw on DBNull. Use the Is...Null
                // methods for ADUser_ID and ASPUser_ID before reading them.
                get { return (string)this["Username"]; }
                set { this["Username"] = value; }
            }

            public string DisplayName
            {
                get { return (string)this["DisplayName"]; }
                set { this["DisplayName"] = value; }
            }

            public string ADUser_ID
            {
                get { return (string)this["ADUser_ID"]; }
                set { this["ADUser_ID"] = value; }
            }

            public Guid ASPUser_ID
            {
                get { return (Guid)this["ASPUser_ID"]; }
                set { this["ASPUser_ID"] = value; }
            }

            /// <summary>
            /// Password has no typed getter here: this method is the only typed check, and the
            /// value itself is read by column name.
            /// </summary>
            public bool IsPasswordNull()
            {
                return IsNull("Password");
            }

            public bool IsADUser_IDNull()
            {
                return IsNull("ADUser_ID");
            }

            public bool IsASPUser_IDNull()
            {
                return IsNull("ASPUser_ID");
            }
        }

        [Serializable]
        public partial class lnkPermissionUserBusinessDataTable : TypedTableBase<lnkPermissionUserBusinessRow>
        {
            public lnkPermissionUserBusinessDataTable()
            {
                // The table has no key, so the same user and business pair can be added twice.
                TableName = "lnkPermissionUserBusiness";
                Columns.Add("User_ID", typeof(int));
                Columns.Add("Business_ID", typeof(int));
            }

            protected override DataTable CreateInstance()
            {
                return new lnkPermissionUserBusinessDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new lnkPermissionUserBusinessRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(lnkPermissionUserBusinessRow);
            }
        }

        public partial class lnkPermissionUserBusinessRow : DataRow
        {
            /// <summary>
            /// These link rows have no typed accessors, so callers read User_ID and Business_ID by
            /// column name.
            /// </summary>
            internal lnkPermissionUserBusinessRow(DataRowBuilder builder) : base(builder)
            {
            }
        }

        [Serializable]
        public partial class lnkPermissionUserEmployeeDataTable : TypedTableBase<lnkPermissionUserEmployeeRow>
        {
            public lnkPermissionUserEmployeeDataTable()
            {
                // User_ID is the child key of the FK_User_lnkPermissionUserEmployee relation. Rows
                // with no matching UserID are not returned by the user's child lookups.
                TableName = "lnkPermissionUserEmployee";
                Columns.Add("User_ID", typeof(int));
                Columns.Add("Employee_ID", typeof(int));
            }

            protected override DataTable CreateInstance()
            {
                return new lnkPermissionUserEmployeeDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new lnkPermissionUserEmployeeRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(lnkPermissionUserEmployeeRow);
            }
        }

        public partial class lnkPermissionUserEmployeeRow : DataRow
        {
            /// <summary>
            /// These link rows have no typed accessors, so callers read User_ID and Employee_ID by
            /// column name.
            /// </summary>
            internal lnkPermissionUserEmployeeRow(DataRowBuilder builder) : base(builder)
            {
            }
        }
    }
}
