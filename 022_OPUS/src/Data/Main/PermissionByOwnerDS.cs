// Typed DataSet for its callers (009 OPUSPermission, MainWebService and 019 Main Get*PermissionList,
// filled by PermissionFetcher/UserPermissionFetcher, whose table mapping names the table Permission): the permission
// of each permission entity for one owner (user, application, employee or business).
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class PermissionByOwnerDS : DataSet
    {
        public PermissionByOwnerDS()
        {
            DataSetName = "PermissionByOwnerDS";
            Tables.Add(new PermissionDataTable());
        }

        public PermissionDataTable Permission
        {
            // The cast does not check the table: Tables[name] gives null when no table has that
            // name, so this property returns null if the Permission table is removed or renamed.
            get { return (PermissionDataTable)Tables["Permission"]; }
        }

        [Serializable]
        public partial class PermissionDataTable : TypedTableBase<PermissionRow>
        {
            public PermissionDataTable()
            {
                TableName = "Permission";
                // Both columns are int with no key, so the same entity can appear twice. A DBNull
                // in either column makes the row getters throw, because (int) cannot unbox DBNull.
                Columns.Add("PermissionEntity_ID", typeof(int));
                Columns.Add("Permission", typeof(int));
            }

            public PermissionRow this[int index]
            {
                get { return (PermissionRow)Rows[index]; }
            }

            /// <summary>
            /// Count is Rows.Count, so callers can loop from 0 to Count - 1 with the indexer.
            /// </summary>
            public int Count
            {
                get { return Rows.Count; }
            }

            public PermissionRow AddPermissionRow(int permissionEntity_ID, int permission)
            {
                // The cast succeeds because NewRow builds its row through NewRowFromBuilder, which
                // creates a PermissionRow.
                PermissionRow row = (PermissionRow)NewRow();
                row.PermissionEntity_ID = permissionEntity_ID;
                row.Permission = permission;
                Rows.Add(row);
                // The row is returned already attached, so Count includes it.
                return row;
            }

            /// <summary>
            /// Clone and Copy build their table through CreateInstance, so copies of this table
            /// keep the typed class and its row type.
            /// </summary>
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

            public int PermissionEntity_ID
            {
                get { return (int)this["PermissionEntity_ID"]; }
                set { this["PermissionEntity_ID"] = value; }
            }

            public int Permission
            {
                get { return (int)this["Permission"]; }
                set { this["Permission"] = value; }
            }
        }
    }
}
