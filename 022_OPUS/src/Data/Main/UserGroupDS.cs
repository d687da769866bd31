// Typed DataSet for its callers (032 frmUserGroup/frmUser, 019 UserGroupServices and Main, filled by
// UserGroupFetcher and UserUserGroupFetcher, saved by UserGroupModifier and UserUserGroupModifier): the user groups
// and the users' membership of them, with the columns the modifiers' parameters name.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class UserGroupDS : DataSet
    {
        /// <summary>
        /// A new set holds the two tables, both empty, under the names its properties look up.
        /// </summary>
        public UserGroupDS()
        {
            DataSetName = "UserGroupDS";
            Tables.Add(new UserGroupDataTable());
            Tables.Add(new lnkUserUserGroupDataTable());
        }

        public UserGroupDataTable UserGroup
        {
            get { return (UserGroupDataTable)Tables["UserGroup"]; }
        }

        /// <summary>
        /// The class is the same one that UserDS adds, but this is a separate instance that belongs
        /// to this set.
        /// </summary>
        public lnkUserUserGroupDataTable lnkUserUserGroup
        {
            get { return (lnkUserUserGroupDataTable)Tables["lnkUserUserGroup"]; }
        }

        [Serializable]
        public partial class UserGroupDataTable : TypedTableBase<UserGroupRow>
        {
            /// <summary>
            /// No column is a key or auto-incremented. UserGroupGUID stays DBNull on a new row
            /// unless the caller, or AddUserGroupRow(string), sets it.
            /// </summary>
            public UserGroupDataTable()
            {
                TableName = "UserGroup";
                Columns.Add("UserGroupGUID", typeof(Guid));
                // A byte array column that nothing in this file fills, so reading TS_UserGroup on
                // a freshly added group row throws until a value is stored.
                Columns.Add("TS_UserGroup", typeof(byte[]));
                Columns.Add("UserGroupName", typeof(string));
                Columns.Add("Description", typeof(string));
                Columns.Add("Expires", typeof(bool));
                Columns.Add("ExpiryDate", typeof(DateTime));
            }

            public UserGroupRow this[int index]
            {
                get { return (UserGroupRow)Rows[index]; }
            }

            /// <summary>
            /// As in the other tables, Rows.Count includes rows marked Deleted.
            /// </summary>
            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// Returns a detached row with every column DBNull, because no column has a default or
            /// auto-increment.
            /// </summary>
            public UserGroupRow NewUserGroupRow()
            {
                return (UserGroupRow)NewRow();
            }

            /// <summary>
            /// Adds a row built by the caller. The overload below builds and fills the row itself.
            /// </summary>
            public void AddUserGroupRow(UserGroupRow row)
            {
                Rows.Add(row);
            }

            // 032's frmUserGroup adds a new group by its name and reads the new row's UserGroupGUID at once (the
            // modifier inserts it as @UserGroupGUID): the row gets a new GUID.
            public UserGroupRow AddUserGroupRow(string UserGroupName)
            {
                UserGroupRow row = NewUserGroupRow();
                // Both values are set before Rows.Add, so the row enters the table already holding
                // them and takes the Added state. Description, Expires, ExpiryDate and
                // TS_UserGroup stay DBNull.
                row["UserGroupGUID"] = Guid.NewGuid();
                row["UserGroupName"] = UserGroupName;
                Rows.Add(row);
                // Returns the added row so the caller can read its new GUID or set further
                // columns.
                return row;
            }

            /// <summary>
            /// Clone and Copy create their tables through this, so copies stay UserGroupDataTable
            /// instances.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new UserGroupDataTable();
            }

            /// <summary>
            /// Every row created or loaded into the table is built here as a UserGroupRow, which
            /// lets the indexer's cast succeed.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new UserGroupRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(UserGroupRow);
            }
        }

        public partial class UserGroupRow : DataRow
        {
            /// <summary>
            /// The constructor is internal, so rows come only from the table.
            /// </summary>
            internal UserGroupRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// The getter casts the stored value and throws InvalidCastException on DBNull.
            /// IsUserGroupGUIDNull tells beforehand.
            /// </summary>
            public Guid UserGroupGUID
            {
                get { return (Guid)this["UserGroupGUID"]; }
                set { this["UserGroupGUID"] = value; }
            }

            /// <summary>
            /// Every column of a group row has a pair of null helpers: an Is check and a Set that
            /// stores DBNull.
            /// </summary>
            public bool IsUserGroupGUIDNull()
            {
                return IsNull("UserGroupGUID");
            }

            public void SetUserGroupGUIDNull()
            {
                this["UserGroupGUID"] = DBNull.Value;
            }

            public byte[] TS_UserGroup
            {
                get { return (byte[])this["TS_UserGroup"]; }
                set { this["TS_UserGroup"] = value; }
            }

            public bool IsTS_UserGroupNull()
            {
                return IsNull("TS_UserGroup");
            }

            public void SetTS_UserGroupNull()
            {
                this["TS_UserGroup"] = DBNull.Value;
            }

            public string UserGroupName
            {
                get { return (string)this["UserGroupName"]; }
                set { this["UserGroupName"] = value; }
            }

            public bool IsUserGroupNameNull()
            {
                return IsNull("UserGroupName");
            }

            public void SetUserGroupNameNull()
            {
                this["UserGroupName"] = DBNull.Value;
            }

            public string Description
            {
                get { return (string)this["Description"]; }
                set { this["Description"] = value; }
            }

            public bool IsDescriptionNull()
            {
                return IsNull("Description");
            }

            public void SetDescriptionNull()
            {
                this["Description"] = DBNull.Value;
            }

            /// <summary>
            /// Expires is nullable here. A row made by AddUserGroupRow(string) throws on this
            /// getter until Expires is set.
            /// </summary>
            public bool Expires
            {
                get { return (bool)this["Expires"]; }
                set { this["Expires"] = value; }
            }

            public bool IsExpiresNull()
            {
                return IsNull("Expires");
            }

            public void SetExpiresNull()
            {
                this["Expires"] = DBNull.Value;
            }

            /// <summary>
            /// ExpiryDate is separate from Expires. Reading it on a group row with no date throws,
            /// so check IsExpiryDateNull first.
            /// </summary>
            public DateTime ExpiryDate
            {
                get { return (DateTime)this["ExpiryDate"]; }
                set { this["ExpiryDate"] = value; }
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
        public partial class lnkUserUserGroupDataTable : TypedTableBase<lnkUserUserGroupRow>
        {
            /// <summary>
            /// There are two columns and no key or constraint, so the same user and group pair can
            /// be added twice.
            /// </summary>
            public lnkUserUserGroupDataTable()
            {
                TableName = "lnkUserUserGroup";
                Columns.Add("User_ID", typeof(int));
                Columns.Add("UserGroup_GUID", typeof(Guid));
            }

            public lnkUserUserGroupRow this[int index]
            {
                get { return (lnkUserUserGroupRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// Returns a detached row whose User_ID and UserGroup_GUID are both DBNull until set.
            /// </summary>
            public lnkUserUserGroupRow NewlnkUserUserGroupRow()
            {
                return (lnkUserUserGroupRow)NewRow();
            }

            /// <summary>
            /// Rows.Add throws if the row already belongs to a table.
            /// </summary>
            public void AddlnkUserUserGroupRow(lnkUserUserGroupRow row)
            {
                Rows.Add(row);
            }

            protected override DataTable CreateInstance()
            {
                return new lnkUserUserGroupDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new lnkUserUserGroupRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(lnkUserUserGroupRow);
            }
        }

        public partial class lnkUserUserGroupRow : DataRow
        {
            internal lnkUserUserGroupRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// The int getter throws on DBNull. IsUser_IDNull checks first.
            /// </summary>
            public int User_ID
            {
                get { return (int)this["User_ID"]; }
                set { this["User_ID"] = value; }
            }

            public bool IsUser_IDNull()
            {
                return IsNull("User_ID");
            }

            public void SetUser_IDNull()
            {
                this["User_ID"] = DBNull.Value;
            }

            /// <summary>
            /// The Guid getter throws on DBNull, for example on a row made by
            /// NewlnkUserUserGroupRow and never filled.
            /// </summary>
            public Guid UserGroup_GUID
            {
                get { return (Guid)this["UserGroup_GUID"]; }
                set { this["UserGroup_GUID"] = value; }
            }

            public bool IsUserGroup_GUIDNull()
            {
                return IsNull("UserGroup_GUID");
            }

            public void SetUserGroup_GUIDNull()
            {
                this["UserGroup_GUID"] = DBNull.Value;
            }
        }
    }
}
