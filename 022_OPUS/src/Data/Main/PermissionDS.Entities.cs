// Typed tables of PermissionDS for their callers (032's ctrlPermissionEntity, ctrlPermissionRow, ctrlPermissionGrid,
// frmUserGroupPermission, rptGroupPermissions), with the columns 070's SelectPermissionEntityGroupList, SelectPermissionEntityList,
// SelectPermissionTypeList and SelectPermissionIntViewList return (the fetchers map their results to these table names). An entity
// belongs to a group and a type and has the Permission rows of its owners; the relations make no constraints, as the tables
// are filled one by one.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    public partial class PermissionDS
    {
        public partial class PermissionDataTable
        {
            // 032's ctrlPermissionRow adds a right for an entity in this argument order (the entity, then the owner
            // columns, then the right).
            public PermissionRow AddPermissionRow(PermissionEntityRow parentPermissionEntityRow, Guid UserGroup_GUID, int Business_ID,
                int Employee_ID, int Application_ID, short Permission)
            {
                // NewPermissionRow gives a detached row, which joins the table only at Rows.Add
                // below.
                PermissionRow row = NewPermissionRow();
                // The entity key is read from the parent row, so the PermissionEntity_Permission
                // relation then lists this row under that entity's GetPermissionRows. If the
                // parent's PermissionEntityID is DBNull, the getter throws before any column is
                // written.
                row["PermissionEntity_ID"] = parentPermissionEntityRow.PermissionEntityID;
                // Every owner column is written as given: a zero ID or Guid.Empty is stored as
                // that value, not as DBNull. To leave an owner empty, call the matching Set...Null
                // method after adding the row.
                row["UserGroup_GUID"] = UserGroup_GUID;
                row["Business_ID"] = Business_ID;
                row["Employee_ID"] = Employee_ID;
                row["Application_ID"] = Application_ID;
                // The column is typed short, which is why this parameter is short rather than int.
                row["Permission"] = Permission;
                Rows.Add(row);
                return row;
            }
        }

        /// <summary>
        /// The PermissionDS constructor calls this after it adds the Permission table. The third
        /// relation reads Permission.Columns, so running it before that table exists would fail on
        /// a null table.
        /// </summary>
        private void InitEntityTables()
        {
            Tables.Add(new PermissionEntityGroupDataTable());
            Tables.Add(new PermissionTypeDataTable());
            Tables.Add(new PermissionEntityDataTable());
            Tables.Add(new PermissionViewDataTable());
            // Passing false creates no unique or foreign-key constraints. A child row can
            // therefore arrive before its parent, and parent lookups return null until the parent
            // is loaded.
            Relations.Add(new DataRelation("PermissionEntityGroup_PermissionEntity",
                PermissionEntityGroup.Columns["PermissionEntityGroupID"], PermissionEntity.Columns["PermissionEntityGroup_ID"], false));
            Relations.Add(new DataRelation("PermissionType_PermissionEntity",
                PermissionType.Columns["PermissionTypeID"], PermissionEntity.Columns["PermissionType_ID"], false));
            Relations.Add(new DataRelation("PermissionEntity_Permission",
                PermissionEntity.Columns["PermissionEntityID"], Permission.Columns["PermissionEntity_ID"], false));
        }

        /// <summary>
        /// Each of these properties finds its table by the TableName set in that table's
        /// constructor. Changing a TableName without changing the lookup string makes the property
        /// return null.
        /// </summary>
        public PermissionEntityGroupDataTable PermissionEntityGroup
        {
            get { return (PermissionEntityGroupDataTable)Tables["PermissionEntityGroup"]; }
        }

        public PermissionTypeDataTable PermissionType
        {
            get { return (PermissionTypeDataTable)Tables["PermissionType"]; }
        }

        public PermissionEntityDataTable PermissionEntity
        {
            get { return (PermissionEntityDataTable)Tables["PermissionEntity"]; }
        }

        public PermissionViewDataTable PermissionView
        {
            get { return (PermissionViewDataTable)Tables["PermissionView"]; }
        }

        [Serializable]
        public partial class PermissionEntityGroupDataTable : TypedTableBase<PermissionEntityGroupRow>
        {
            public PermissionEntityGroupDataTable()
            {
                // The fetchers map their results onto this table name, so renaming it leaves the
                // table unfilled.
                TableName = "PermissionEntityGroup";
                Columns.Add("PermissionEntityGroupID", typeof(int));
                Columns.Add("Name", typeof(string));
                Columns.Add("ModuleID", typeof(int));
                Columns.Add("SortOrder", typeof(int));
            }

            /// <summary>
            /// These three overrides keep NewRow, Clone and Copy producing typed rows and tables.
            /// The typed row casts and the Array.Copy into typed arrays depend on them.
            /// </summary>
            protected override DataTable CreateInstance() { return new PermissionEntityGroupDataTable(); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new PermissionEntityGroupRow(builder); }
            protected override Type GetRowType() { return typeof(PermissionEntityGroupRow); }
        }

        [Serializable]
        public partial class PermissionTypeDataTable : TypedTableBase<PermissionTypeRow>
        {
            public PermissionTypeDataTable()
            {
                TableName = "PermissionType";
                Columns.Add("PermissionTypeID", typeof(int));
                Columns.Add("PermissionCode", typeof(int));
                Columns.Add("PermissionOwnerType", typeof(int));
            }

            protected override DataTable CreateInstance() { return new PermissionTypeDataTable(); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new PermissionTypeRow(builder); }
            protected override Type GetRowType() { return typeof(PermissionTypeRow); }
        }

        [Serializable]
        public partial class PermissionEntityDataTable : TypedTableBase<PermissionEntityRow>
        {
            public PermissionEntityDataTable()
            {
                TableName = "PermissionEntity";
                // PermissionEntityID is the parent key of the PermissionEntity_Permission
                // relation. The two _ID columns are the child keys of the group and type
                // relations.
                Columns.Add("PermissionEntityID", typeof(int));
                Columns.Add("PermissionType_ID", typeof(int));
                Columns.Add("PermissionEntityGroup_ID", typeof(int));
                Columns.Add("Name", typeof(string));
                Columns.Add("Description", typeof(string));
                // DefaultPermission is int here but short in PermissionView.
                Columns.Add("DefaultPermission", typeof(int));
                Columns.Add("SortOrder", typeof(int));
            }

            protected override DataTable CreateInstance() { return new PermissionEntityDataTable(); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new PermissionEntityRow(builder); }
            protected override Type GetRowType() { return typeof(PermissionEntityRow); }
        }

        [Serializable]
        public partial class PermissionViewDataTable : TypedTableBase<PermissionViewRow>
        {
            public PermissionViewDataTable()
            {
                TableName = "PermissionView";
                Columns.Add("PermissionEntityID", typeof(int));
                Columns.Add("PermissionEntityGroup_ID", typeof(int));
                Columns.Add("Name", typeof(string));
                Columns.Add("PermissionOwnerType", typeof(int));
                Columns.Add("PermissionCode", typeof(int));
                Columns.Add("SortOrder", typeof(int));
                // Values copied between the PermissionEntity and PermissionView tables therefore
                // need converting between int and short.
                Columns.Add("DefaultPermission", typeof(short));   // ctrlPermissionGrid reads it as a short (smallint)
            }

            protected override DataTable CreateInstance() { return new PermissionViewDataTable(); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new PermissionViewRow(builder); }
            protected override Type GetRowType() { return typeof(PermissionViewRow); }
        }

        public partial class PermissionEntityGroupRow : DataRow
        {
            internal PermissionEntityGroupRow(DataRowBuilder builder) : base(builder) { }

            public int PermissionEntityGroupID
            {
                get { return (int)this["PermissionEntityGroupID"]; }
                set { this["PermissionEntityGroupID"] = value; }
            }

            public string Name
            {
                // DBNull is read as the empty string, so this getter never hands callers a null.
                get { return IsNull("Name") ? "" : (string)this["Name"]; }
                set { this["Name"] = value; }
            }

            /// <summary>
            /// GetChildRows returns DataRow[]. Each element is copied into a typed array, which
            /// works because the entity table creates PermissionEntityRow instances. When the group
            /// has no entities, the result is an empty array.
            /// </summary>
            public PermissionEntityRow[] GetPermissionEntityRows()
            {
                DataRow[] rows = GetChildRows(Table.ChildRelations["PermissionEntityGroup_PermissionEntity"]);
                PermissionEntityRow[] entityRows = new PermissionEntityRow[rows.Length];
                Array.Copy(rows, entityRows, rows.Length);
                return entityRows;
            }
        }

        public partial class PermissionTypeRow : DataRow
        {
            internal PermissionTypeRow(DataRowBuilder builder) : base(builder) { }

            /// <summary>
            /// This getter throws on DBNull, since it casts straight to int.
            /// </summary>
            public int PermissionCode
            {
                get { return (int)this["PermissionCode"]; }
                set { this["PermissionCode"] = value; }
            }
        }

        public partial class PermissionEntityRow : DataRow
        {
            internal PermissionEntityRow(DataRowBuilder builder) : base(builder) { }

            public int PermissionEntityID
            {
                get { return (int)this["PermissionEntityID"]; }
                set { this["PermissionEntityID"] = value; }
            }

            public int PermissionType_ID
            {
                get { return (int)this["PermissionType_ID"]; }
                set { this["PermissionType_ID"] = value; }
            }

            public string Name
            {
                get { return IsNull("Name") ? "" : (string)this["Name"]; }
                set { this["Name"] = value; }
            }

            public string Description
            {
                get { return IsNull("Description") ? "" : (string)this["Description"]; }
                set { this["Description"] = value; }
            }

            /// <summary>
            /// This getter has no null check, so a DBNull DefaultPermission throws.
            /// </summary>
            public int DefaultPermission
            {
                get { return (int)this["DefaultPermission"]; }
                set { this["DefaultPermission"] = value; }
            }

            /// <summary>
            /// The relation has no constraint, so this returns null when no group row has the
            /// entity's PermissionEntityGroup_ID.
            /// </summary>
            public PermissionEntityGroupRow PermissionEntityGroupRow
            {
                get { return (PermissionEntityGroupRow)GetParentRow(Table.ParentRelations["PermissionEntityGroup_PermissionEntity"]); }
            }

            /// <summary>
            /// This returns null when no PermissionType row matches PermissionType_ID, for example
            /// before the type table is filled.
            /// </summary>
            public PermissionTypeRow PermissionTypeRow
            {
                get { return (PermissionTypeRow)GetParentRow(Table.ParentRelations["PermissionType_PermissionEntity"]); }
            }

            /// <summary>
            /// Only rows added to the Permission table with this entity's ID are returned; detached
            /// rows from NewPermissionRow are not. With no matches, the result is an empty array.
            /// </summary>
            public PermissionRow[] GetPermissionRows()
            {
                DataRow[] rows = GetChildRows(Table.ChildRelations["PermissionEntity_Permission"]);
                PermissionRow[] permissionRows = new PermissionRow[rows.Length];
                Array.Copy(rows, permissionRows, rows.Length);
                return permissionRows;
            }
        }

        public partial class PermissionViewRow : DataRow
        {
            /// <summary>
            /// This row has no typed accessors, so callers read its columns by name.
            /// </summary>
            internal PermissionViewRow(DataRowBuilder builder) : base(builder) { }
        }
    }
}
