// Typed DataSet: the tables and columns the code reads and writes.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class PermissionDS : DataSet
    {
        /// <summary>
        /// The Permission table must be added before InitEntityTables, because that method relates
        /// PermissionEntity to Permission.Columns.
        /// </summary>
        public PermissionDS()
        {
            DataSetName = "PermissionDS";
            Tables.Add(new PermissionDataTable());
            InitEntityTables();
        }

        public PermissionDataTable Permission
        {
            get { return (PermissionDataTable)Tables["Permission"]; }
        }

        [Serializable]
        public partial class PermissionDataTable : TypedTableBase<PermissionRow>
        {
            public PermissionDataTable()
            {
                TableName = "Permission";
                // The four owner columns (Business_ID, Employee_ID, Application_ID,
                // UserGroup_GUID) may hold DBNull. Each has an Is...Null and a Set...Null method
                // to test and clear it.
                Columns.Add("PermissionID", typeof(int));
                Columns.Add("PermissionEntity_ID", typeof(int));
                // Permission is short, so values written through row["Permission"] should be short
                // for the typed getter's cast to succeed.
                Columns.Add("Permission", typeof(short));
                Columns.Add("Business_ID", typeof(int));
                Columns.Add("Employee_ID", typeof(int));
                Columns.Add("Application_ID", typeof(int));
                Columns.Add("UserGroup_GUID", typeof(Guid));
            }

            public PermissionRow this[int index]
            {
                get { return (PermissionRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// The row is detached: Count, the indexer and the entity relation do not see it until
            /// AddPermissionRow or Rows.Add attaches it.
            /// </summary>
            public PermissionRow NewPermissionRow()
            {
                return (PermissionRow)NewRow();
            }

            public void AddPermissionRow(PermissionRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// Rows.Remove takes the row out of the table entirely rather than leaving it in the
            /// Deleted state, so a later update has no deletion to act on for this row.
            /// </summary>
            public void RemovePermissionRow(PermissionRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new PermissionDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new PermissionRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(PermissionRow);
            }
        }

        public partial class PermissionRow : DataRow
        {
            internal PermissionRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int PermissionID
            {
                get { return (int)this["PermissionID"]; }
                set { this["PermissionID"] = value; }
            }

            public int PermissionEntity_ID
            {
                get { return (int)this["PermissionEntity_ID"]; }
                set { this["PermissionEntity_ID"] = value; }
            }

            public short Permission
            {
                // The getter unboxes to short, so a value stored as int or as DBNull throws here.
                get { return (short)this["Permission"]; }
                set { this["Permission"] = value; }
            }

            public int Business_ID
            {
                // The owner getters throw on DBNull. Check IsBusiness_IDNull and the other
                // Is...Null methods before reading an owner that may be unset.
                get { return (int)this["Business_ID"]; }
                set { this["Business_ID"] = value; }
            }

            public int Employee_ID
            {
                get { return (int)this["Employee_ID"]; }
                set { this["Employee_ID"] = value; }
            }

            public int Application_ID
            {
                get { return (int)this["Application_ID"]; }
                set { this["Application_ID"] = value; }
            }

            public Guid UserGroup_GUID
            {
                // Reading an unset group throws. Set it with a Guid, or clear it with
                // SetUserGroup_GUIDNull.
                get { return (Guid)this["UserGroup_GUID"]; }
                set { this["UserGroup_GUID"] = value; }
            }

            public bool IsBusiness_IDNull()
            {
                return IsNull("Business_ID");
            }

            public void SetBusiness_IDNull()
            {
                // Storing DBNull, rather than zero, marks the row as having no business owner.
                this["Business_ID"] = DBNull.Value;
            }

            public bool IsEmployee_IDNull()
            {
                return IsNull("Employee_ID");
            }

            public void SetEmployee_IDNull()
            {
                this["Employee_ID"] = DBNull.Value;
            }

            public bool IsApplication_IDNull()
            {
                return IsNull("Application_ID");
            }

            public void SetApplication_IDNull()
            {
                this["Application_ID"] = DBNull.Value;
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
