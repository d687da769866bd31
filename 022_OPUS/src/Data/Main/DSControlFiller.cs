// Typed DataSet: the tables and columns the code reads and writes.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class DSControlFiller : DataSet
    {
        /// <summary>
        /// Creates the eleven tables empty, each with columns but with no primary key, unique
        /// constraint or relation. A fill can therefore load duplicate or unmatched ids, and the
        /// lookups in the other parts of the class scan rows and take the first match. Each table
        /// is registered under the name its own constructor sets, and the accessors below find it
        /// again by that name.
        /// </summary>
        public DSControlFiller()
        {
            // DataSetName becomes the root element name when the set is written to or read from
            // XML.
            DataSetName = "DSControlFiller";
            // Adding a table whose name is already in the collection throws
            // DuplicateNameException, so the TableName set in each table's constructor must stay
            // distinct.
            Tables.Add(new OfficeDataTable());
            Tables.Add(new BusinessDataTable());
            Tables.Add(new EmployeeDataTable());
            Tables.Add(new OfficeEmployeeDataTable());
            Tables.Add(new BusinessEmployeeDataTable());
            Tables.Add(new TeamDataTable());
            Tables.Add(new EnterpriseDataTable());
            Tables.Add(new EnterpriseBusinessDataTable());
            Tables.Add(new TeamEmployeeDataTable());
            Tables.Add(new UserDataTable());
            Tables.Add(new DistrictBusinessDataTable());
        }

        /// <summary>
        /// Looks the table up by name on every call. The string must equal the TableName set in
        /// OfficeDataTable's constructor; otherwise the indexer yields null, the cast lets null
        /// through, and callers fail later with a NullReferenceException.
        /// </summary>
        public OfficeDataTable Office
        {
            get { return (OfficeDataTable)Tables["Office"]; }
        }

        public BusinessDataTable Business
        {
            get { return (BusinessDataTable)Tables["Business"]; }
        }

        /// <summary>
        /// The employee lookups walk this table row by row, so each lookup costs time in proportion
        /// to its row count.
        /// </summary>
        public EmployeeDataTable Employee
        {
            get { return (EmployeeDataTable)Tables["Employee"]; }
        }

        public OfficeEmployeeDataTable OfficeEmployee
        {
            get { return (OfficeEmployeeDataTable)Tables["OfficeEmployee"]; }
        }

        /// <summary>
        /// Links employees to businesses. GetFirstBusinessIDByEmployeeID returns the first
        /// non-deleted link in row order, so for an employee who works in several businesses, the
        /// result depends on the order in which the rows were loaded.
        /// </summary>
        public BusinessEmployeeDataTable BusinessEmployee
        {
            get { return (BusinessEmployeeDataTable)Tables["BusinessEmployee"]; }
        }

        public TeamDataTable Team
        {
            get { return (TeamDataTable)Tables["Team"]; }
        }

        public EnterpriseDataTable Enterprise
        {
            get { return (EnterpriseDataTable)Tables["Enterprise"]; }
        }

        /// <summary>
        /// GetFirstEnterpriseIDByBusinessID scans this table and answers with the first link it
        /// finds, so row order decides which enterprise a business with several links reports.
        /// </summary>
        public EnterpriseBusinessDataTable EnterpriseBusiness
        {
            get { return (EnterpriseBusinessDataTable)Tables["EnterpriseBusiness"]; }
        }

        public TeamEmployeeDataTable TeamEmployee
        {
            get { return (TeamEmployeeDataTable)Tables["TeamEmployee"]; }
        }

        public UserDataTable User
        {
            get { return (UserDataTable)Tables["User"]; }
        }

        public DistrictBusinessDataTable DistrictBusiness
        {
            get { return (DistrictBusinessDataTable)Tables["DistrictBusiness"]; }
        }

        [Serializable]
        public partial class OfficeDataTable : TypedTableBase<OfficeRow>
        {
            /// <summary>
            /// Column order fixes the positions used by ItemArray and by index access. The typed
            /// properties read by name, so they do not depend on this order.
            /// </summary>
            public OfficeDataTable()
            {
                TableName = "Office";
                Columns.Add("OfficeID", typeof(int));
                Columns.Add("OfficeName", typeof(string));
            }

            /// <summary>
            /// Casts Rows[index]. An index outside 0 to Count-1 throws IndexOutOfRangeException.
            /// Rows whose RowState is Deleted are still returned here, unlike with the Find methods
            /// in the lookups.
            /// </summary>
            public OfficeRow this[int index]
            {
                get { return (OfficeRow)Rows[index]; }
            }

            /// <summary>
            /// Counts every row in the collection, including rows marked Deleted until
            /// AcceptChanges removes them. It can therefore exceed the number of rows the lookups
            /// consider.
            /// </summary>
            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// NewRow builds the row through NewRowFromBuilder below, so the cast holds. The row
            /// has the table's schema but stays Detached, and the lookups cannot see it until
            /// AddOfficeRow is called.
            /// </summary>
            public OfficeRow NewOfficeRow()
            {
                return (OfficeRow)NewRow();
            }

            /// <summary>
            /// Rows.Add throws ArgumentException if the row already belongs to this table or to
            /// another one. Because no key is set, two rows with the same OfficeID are both
            /// accepted.
            /// </summary>
            public void AddOfficeRow(OfficeRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// Rows.Remove deletes the row and accepts the change in one step, so the row leaves
            /// the collection at once with no Deleted state left behind. Calling row.Delete()
            /// instead keeps the row as Deleted, and the lookups skip it.
            /// </summary>
            public void RemoveOfficeRow(OfficeRow row)
            {
                Rows.Remove(row);
            }

            /// <summary>
            /// Clone and Copy call this to obtain their new table, so the result is again an
            /// OfficeDataTable holding OfficeRow rows. Returning a plain DataTable here would make
            /// the typed casts fail.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new OfficeDataTable();
            }

            /// <summary>
            /// DataTable calls this for every new row, including rows created while loading. Each
            /// row in the table is therefore an OfficeRow, and the casts in the indexer and in
            /// foreach loops succeed.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new OfficeRow(builder);
            }

            /// <summary>
            /// Tells the base class which row type the table holds. It must match
            /// NewRowFromBuilder, because the base uses it when it creates arrays of rows.
            /// </summary>
            protected override Type GetRowType()
            {
                return typeof(OfficeRow);
            }
        }

        public partial class OfficeRow : DataRow
        {
            /// <summary>
            /// Internal, so code outside the assembly cannot build a row directly; rows come only
            /// from the table's NewRowFromBuilder.
            /// </summary>
            internal OfficeRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Unboxes the field. A DBNull value throws InvalidCastException, so test
            /// IsNull("OfficeID") first when the value may be missing.
            /// </summary>
            public int OfficeID
            {
                get { return (int)this["OfficeID"]; }
                set { this["OfficeID"] = value; }
            }

            /// <summary>
            /// Casting DBNull to string also throws, so a NULL name cannot be read through this
            /// property.
            /// </summary>
            public string OfficeName
            {
                get { return (string)this["OfficeName"]; }
                set { this["OfficeName"] = value; }
            }
        }

        [Serializable]
        public partial class BusinessDataTable : TypedTableBase<BusinessRow>
        {
            /// <summary>
            /// ActorID and BusinessLicenseID are two separate ids for a business, and the lookups
            /// translate between them. They test BusinessLicenseID with IsNull before reading it.
            /// No Initials column is declared here, so GetBusinessInitialsByLicenseID checks
            /// Columns.Contains and answers an empty string when a fill has not added that column.
            /// </summary>
            public BusinessDataTable()
            {
                TableName = "Business";
                Columns.Add("ActorID", typeof(int));
                Columns.Add("CompanyName", typeof(string));
                Columns.Add("BusinessLicenseID", typeof(int));
                Columns.Add("Active", typeof(bool));
                Columns.Add("ActiveLicense", typeof(bool));
            }

            public BusinessRow this[int index]
            {
                get { return (BusinessRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// As with Office rows, the new row is Detached until AddBusinessRow is called. Every
            /// field starts as DBNull, because no column sets a DefaultValue.
            /// </summary>
            public BusinessRow NewBusinessRow()
            {
                return (BusinessRow)NewRow();
            }

            public void AddBusinessRow(BusinessRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// A removed business drops out of the lookups at once. BusinessEmployee or
            /// EnterpriseBusiness rows that name its ActorID stay, because no relation ties the
            /// tables together.
            /// </summary>
            public void RemoveBusinessRow(BusinessRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new BusinessDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new BusinessRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(BusinessRow);
            }
        }

        public partial class BusinessRow : DataRow
        {
            internal BusinessRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// The lookups read ActorID without testing IsNull, so every Business row needs a value
            /// here before those lookups scan it.
            /// </summary>
            public int ActorID
            {
                get { return (int)this["ActorID"]; }
                set { this["ActorID"] = value; }
            }

            /// <summary>
            /// GetBusinessDisplayedNameByBusinessID tests IsNull("CompanyName") before reading
            /// this, because a NULL name would throw here.
            /// </summary>
            public string CompanyName
            {
                get { return (string)this["CompanyName"]; }
                set { this["CompanyName"] = value; }
            }

            public int BusinessLicenseID
            {
                get { return (int)this["BusinessLicenseID"]; }
                set { this["BusinessLicenseID"] = value; }
            }

            /// <summary>
            /// A DBNull value throws InvalidCastException, so test IsNull("Active") first.
            /// </summary>
            public bool Active
            {
                get { return (bool)this["Active"]; }
                set { this["Active"] = value; }
            }

            /// <summary>
            /// A DBNull value throws here. GetBusinessActorIDByActiveLicense tests IsNull first and
            /// counts DBNull as not active.
            /// </summary>
            public bool ActiveLicense
            {
                get { return (bool)this["ActiveLicense"]; }
                set { this["ActiveLicense"] = value; }
            }
        }

        [Serializable]
        public partial class EmployeeDataTable : TypedTableBase<EmployeeRow>
        {
            /// <summary>
            /// EmployeeNo is text. GetEmployeeIDByEmployeeNo parses it, so "0023" and "23" both
            /// match employee number 23, while text that does not parse as an int matches nothing.
            /// </summary>
            public EmployeeDataTable()
            {
                TableName = "Employee";
                Columns.Add("ActorID", typeof(int));
                Columns.Add("FullName", typeof(string));
                Columns.Add("DisplayedName", typeof(string));
                Columns.Add("EmployeeNo", typeof(string));
                Columns.Add("EmployeeLicenseID", typeof(int));
                Columns.Add("Active", typeof(bool));
                Columns.Add("ActiveLicense", typeof(bool));
                // Colour holds an int. Test IsColourNull on the row before reading it, because the
                // getter throws on DBNull.
                Columns.Add("Colour", typeof(int));
                // 007's svensk.DGXLAndPreRequest (StartDGXL) reads the names of the employee; the stored procedure SelectMainDataControlFiller returns them.
                Columns.Add("FirstName", typeof(string));
                Columns.Add("LastName", typeof(string));
            }

            public EmployeeRow this[int index]
            {
                get { return (EmployeeRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public EmployeeRow NewEmployeeRow()
            {
                return (EmployeeRow)NewRow();
            }

            /// <summary>
            /// FindByActorID scans the live collection rather than an index, so a row added here is
            /// found at once.
            /// </summary>
            public void AddEmployeeRow(EmployeeRow row)
            {
                Rows.Add(row);
            }

            public void RemoveEmployeeRow(EmployeeRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new EmployeeDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new EmployeeRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(EmployeeRow);
            }
        }

        public partial class EmployeeRow : DataRow
        {
            internal EmployeeRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// FindByActorID compares this on every non-deleted row without an IsNull test, so each
            /// Employee row needs an ActorID.
            /// </summary>
            public int ActorID
            {
                get { return (int)this["ActorID"]; }
                set { this["ActorID"] = value; }
            }

            public string FullName
            {
                get { return (string)this["FullName"]; }
                set { this["FullName"] = value; }
            }

            /// <summary>
            /// Throws on DBNull. GetEmployeeDisplayedNameByEmployeeID tests IsDisplayedNameNull
            /// first and returns an empty string in that case.
            /// </summary>
            public string DisplayedName
            {
                get { return (string)this["DisplayedName"]; }
                set { this["DisplayedName"] = value; }
            }

            /// <summary>
            /// Stored as zero-padded text and returned unchanged by GetEmployeeNoByActorID. Storing
            /// "23" rather than "0023" still matches number 23 in GetEmployeeIDByEmployeeNo, but it
            /// changes the text that the other lookups return.
            /// </summary>
            public string EmployeeNo
            {
                get { return (string)this["EmployeeNo"]; }
                set { this["EmployeeNo"] = value; }
            }

            /// <summary>
            /// The lookups that search by licence id test IsNull("EmployeeLicenseID") first, so
            /// rows without a licence id are skipped instead of throwing.
            /// </summary>
            public int EmployeeLicenseID
            {
                get { return (int)this["EmployeeLicenseID"]; }
                set { this["EmployeeLicenseID"] = value; }
            }

            /// <summary>
            /// IsEmployeeActive reads this only after IsNull("Active"), so it counts DBNull as
            /// inactive.
            /// </summary>
            public bool Active
            {
                get { return (bool)this["Active"]; }
                set { this["Active"] = value; }
            }

            public bool ActiveLicense
            {
                get { return (bool)this["ActiveLicense"]; }
                set { this["ActiveLicense"] = value; }
            }

            /// <summary>
            /// Throws on DBNull like the other string columns. This row type has no IsFirstNameNull
            /// helper, so test IsNull("FirstName") instead.
            /// </summary>
            public string FirstName
            {
                get { return (string)this["FirstName"]; }
                set { this["FirstName"] = value; }
            }

            public string LastName
            {
                get { return (string)this["LastName"]; }
                set { this["LastName"] = value; }
            }

            /// <summary>
            /// Throws InvalidCastException when the field is DBNull; call IsColourNull first.
            /// </summary>
            public int Colour
            {
                get { return (int)this["Colour"]; }
                set { this["Colour"] = value; }
            }

            public bool IsColourNull()
            {
                return IsNull("Colour");
            }

            /// <summary>
            /// Lets GetEmployeeDisplayedNameByEmployeeID avoid the DisplayedName getter, which
            /// throws on DBNull.
            /// </summary>
            public bool IsDisplayedNameNull()
            {
                return IsNull("DisplayedName");
            }

            /// <summary>
            /// Stores DBNull. Afterwards IsDisplayedNameNull returns true,
            /// GetEmployeeDisplayedNameByEmployeeID answers an empty string, and reading
            /// DisplayedName throws.
            /// </summary>
            public void SetDisplayedNameNull()
            {
                this["DisplayedName"] = DBNull.Value;
            }
        }

        [Serializable]
        public partial class OfficeEmployeeDataTable : TypedTableBase<OfficeEmployeeRow>
        {
            /// <summary>
            /// Each row repeats the employee's names and licence data beside Office_ID. An employee
            /// in two offices therefore appears in two rows with the same ActorID, and nothing in
            /// this set keeps those copies equal to the Employee table.
            /// </summary>
            public OfficeEmployeeDataTable()
            {
                TableName = "OfficeEmployee";
                Columns.Add("ActorID", typeof(int));
                Columns.Add("Office_ID", typeof(int));
                Columns.Add("FullName", typeof(string));
                Columns.Add("DisplayedName", typeof(string));
                Columns.Add("EmployeeLicenseID", typeof(int));
                Columns.Add("Active", typeof(bool));
                Columns.Add("ActiveLicense", typeof(bool));
            }

            public OfficeEmployeeRow this[int index]
            {
                get { return (OfficeEmployeeRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public OfficeEmployeeRow NewOfficeEmployeeRow()
            {
                return (OfficeEmployeeRow)NewRow();
            }

            public void AddOfficeEmployeeRow(OfficeEmployeeRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// Removing a row here leaves the Employee row untouched, because the two tables hold
            /// independent copies.
            /// </summary>
            public void RemoveOfficeEmployeeRow(OfficeEmployeeRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new OfficeEmployeeDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new OfficeEmployeeRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(OfficeEmployeeRow);
            }
        }

        public partial class OfficeEmployeeRow : DataRow
        {
            internal OfficeEmployeeRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Paired with Office_ID. No unique constraint covers the pair, so the same link can be
            /// added twice.
            /// </summary>
            public int ActorID
            {
                get { return (int)this["ActorID"]; }
                set { this["ActorID"] = value; }
            }

            public int Office_ID
            {
                get { return (int)this["Office_ID"]; }
                set { this["Office_ID"] = value; }
            }

            public string FullName
            {
                get { return (string)this["FullName"]; }
                set { this["FullName"] = value; }
            }

            public string DisplayedName
            {
                get { return (string)this["DisplayedName"]; }
                set { this["DisplayedName"] = value; }
            }

            public int EmployeeLicenseID
            {
                get { return (int)this["EmployeeLicenseID"]; }
                set { this["EmployeeLicenseID"] = value; }
            }

            public bool Active
            {
                get { return (bool)this["Active"]; }
                set { this["Active"] = value; }
            }

            public bool ActiveLicense
            {
                get { return (bool)this["ActiveLicense"]; }
                set { this["ActiveLicense"] = value; }
            }
        }

        [Serializable]
        public partial class BusinessEmployeeDataTable : TypedTableBase<BusinessEmployeeRow>
        {
            /// <summary>
            /// Each row links Employee_ID to Business_ID and carries PermissionEntity_ID and
            /// Permission. Permission is a 16-bit column, so values must lie between -32768 and
            /// 32767. FindByBusiness_IDEmployee_ID returns the first non-deleted match for a pair.
            /// </summary>
            public BusinessEmployeeDataTable()
            {
                TableName = "BusinessEmployee";
                Columns.Add("Employee_ID", typeof(int));
                Columns.Add("Business_ID", typeof(int));
                Columns.Add("FullName", typeof(string));
                Columns.Add("DisplayedName", typeof(string));
                Columns.Add("EmployeeLicenseID", typeof(int));
                Columns.Add("Active", typeof(bool));
                Columns.Add("ActiveLicense", typeof(bool));
                Columns.Add("PermissionEntity_ID", typeof(int));
                Columns.Add("Permission", typeof(short));
            }

            public BusinessEmployeeRow this[int index]
            {
                get { return (BusinessEmployeeRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public BusinessEmployeeRow NewBusinessEmployeeRow()
            {
                return (BusinessEmployeeRow)NewRow();
            }

            public void AddBusinessEmployeeRow(BusinessEmployeeRow row)
            {
                Rows.Add(row);
            }

            public void RemoveBusinessEmployeeRow(BusinessEmployeeRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new BusinessEmployeeDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new BusinessEmployeeRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(BusinessEmployeeRow);
            }
        }

        public partial class BusinessEmployeeRow : DataRow
        {
            internal BusinessEmployeeRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// GetFirstBusinessIDByEmployeeID and FindByBusiness_IDEmployee_ID compare this on
            /// every non-deleted row without an IsNull test, so each row needs a value.
            /// </summary>
            public int Employee_ID
            {
                get { return (int)this["Employee_ID"]; }
                set { this["Employee_ID"] = value; }
            }

            public int Business_ID
            {
                get { return (int)this["Business_ID"]; }
                set { this["Business_ID"] = value; }
            }

            public string FullName
            {
                get { return (string)this["FullName"]; }
                set { this["FullName"] = value; }
            }

            public string DisplayedName
            {
                get { return (string)this["DisplayedName"]; }
                set { this["DisplayedName"] = value; }
            }

            public int EmployeeLicenseID
            {
                get { return (int)this["EmployeeLicenseID"]; }
                set { this["EmployeeLicenseID"] = value; }
            }

            public bool Active
            {
                get { return (bool)this["Active"]; }
                set { this["Active"] = value; }
            }

            public bool ActiveLicense
            {
                get { return (bool)this["ActiveLicense"]; }
                set { this["ActiveLicense"] = value; }
            }

            /// <summary>
            /// Unboxes to int. A DBNull value throws, so test IsNull("PermissionEntity_ID") first
            /// when a link may have no permission entity.
            /// </summary>
            public int PermissionEntity_ID
            {
                get { return (int)this["PermissionEntity_ID"]; }
                set { this["PermissionEntity_ID"] = value; }
            }

            /// <summary>
            /// The unboxing to short succeeds because the column's DataType is short and the row
            /// stores values as that type. A DBNull value throws InvalidCastException.
            /// </summary>
            public short Permission
            {
                get { return (short)this["Permission"]; }
                set { this["Permission"] = value; }
            }
        }

        [Serializable]
        public partial class TeamDataTable : TypedTableBase<TeamRow>
        {
            /// <summary>
            /// Teams by TeamID. TeamEmployee refers to TeamID through Team_ID, but no relation
            /// checks that the team exists.
            /// </summary>
            public TeamDataTable()
            {
                TableName = "Team";
                Columns.Add("TeamID", typeof(int));
                Columns.Add("TeamName", typeof(string));
            }

            public TeamRow this[int index]
            {
                get { return (TeamRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public TeamRow NewTeamRow()
            {
                return (TeamRow)NewRow();
            }

            public void AddTeamRow(TeamRow row)
            {
                Rows.Add(row);
            }

            public void RemoveTeamRow(TeamRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new TeamDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new TeamRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(TeamRow);
            }
        }

        public partial class TeamRow : DataRow
        {
            internal TeamRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int TeamID
            {
                get { return (int)this["TeamID"]; }
                set { this["TeamID"] = value; }
            }

            public string TeamName
            {
                get { return (string)this["TeamName"]; }
                set { this["TeamName"] = value; }
            }
        }

        [Serializable]
        public partial class EnterpriseDataTable : TypedTableBase<EnterpriseRow>
        {
            /// <summary>
            /// Enterprises by ActorID with their names. EnterpriseBusiness links them to businesses
            /// through Enterprise_ID.
            /// </summary>
            public EnterpriseDataTable()
            {
                TableName = "Enterprise";
                Columns.Add("ActorID", typeof(int));
                Columns.Add("CompanyName", typeof(string));
            }

            public EnterpriseRow this[int index]
            {
                get { return (EnterpriseRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public EnterpriseRow NewEnterpriseRow()
            {
                return (EnterpriseRow)NewRow();
            }

            public void AddEnterpriseRow(EnterpriseRow row)
            {
                Rows.Add(row);
            }

            public void RemoveEnterpriseRow(EnterpriseRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new EnterpriseDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new EnterpriseRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(EnterpriseRow);
            }
        }

        public partial class EnterpriseRow : DataRow
        {
            internal EnterpriseRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int ActorID
            {
                get { return (int)this["ActorID"]; }
                set { this["ActorID"] = value; }
            }

            public string CompanyName
            {
                get { return (string)this["CompanyName"]; }
                set { this["CompanyName"] = value; }
            }
        }

        [Serializable]
        public partial class EnterpriseBusinessDataTable : TypedTableBase<EnterpriseBusinessRow>
        {
            /// <summary>
            /// Repeats the business's CompanyName and BusinessLicenseID beside the link.
            /// GetFirstEnterpriseIDByBusinessID returns the Enterprise_ID of the first non-deleted
            /// row for a business, so a business linked to more than one enterprise answers with
            /// whichever row comes first.
            /// </summary>
            public EnterpriseBusinessDataTable()
            {
                TableName = "EnterpriseBusiness";
                Columns.Add("Enterprise_ID", typeof(int));
                Columns.Add("Business_ID", typeof(int));
                Columns.Add("CompanyName", typeof(string));
                Columns.Add("BusinessLicenseID", typeof(int));
            }

            public EnterpriseBusinessRow this[int index]
            {
                get { return (EnterpriseBusinessRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public EnterpriseBusinessRow NewEnterpriseBusinessRow()
            {
                return (EnterpriseBusinessRow)NewRow();
            }

            public void AddEnterpriseBusinessRow(EnterpriseBusinessRow row)
            {
                Rows.Add(row);
            }

            public void RemoveEnterpriseBusinessRow(EnterpriseBusinessRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new EnterpriseBusinessDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new EnterpriseBusinessRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(EnterpriseBusinessRow);
            }
        }

        public partial class EnterpriseBusinessRow : DataRow
        {
            internal EnterpriseBusinessRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// FindByEnterprise_IDBusiness_ID compares this together with Business_ID and tests
            /// neither for DBNull, so both need values.
            /// </summary>
            public int Enterprise_ID
            {
                get { return (int)this["Enterprise_ID"]; }
                set { this["Enterprise_ID"] = value; }
            }

            public int Business_ID
            {
                get { return (int)this["Business_ID"]; }
                set { this["Business_ID"] = value; }
            }

            /// <summary>
            /// A copy of the business name held with the link. GetBusinessDisplayedNameByBusinessID
            /// reads the Business table, not this column.
            /// </summary>
            public string CompanyName
            {
                get { return (string)this["CompanyName"]; }
                set { this["CompanyName"] = value; }
            }

            public int BusinessLicenseID
            {
                get { return (int)this["BusinessLicenseID"]; }
                set { this["BusinessLicenseID"] = value; }
            }
        }

        [Serializable]
        public partial class TeamEmployeeDataTable : TypedTableBase<TeamEmployeeRow>
        {
            /// <summary>
            /// Each row pairs an employee with a team and copies the employee's DisplayedName and
            /// licence id. No constraint stops the same pair from appearing twice.
            /// </summary>
            public TeamEmployeeDataTable()
            {
                TableName = "TeamEmployee";
                Columns.Add("Employee_ID", typeof(int));
                Columns.Add("Team_ID", typeof(int));
                Columns.Add("DisplayedName", typeof(string));
                Columns.Add("EmployeeLicenseID", typeof(int));
            }

            public TeamEmployeeRow this[int index]
            {
                get { return (TeamEmployeeRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public TeamEmployeeRow NewTeamEmployeeRow()
            {
                return (TeamEmployeeRow)NewRow();
            }

            public void AddTeamEmployeeRow(TeamEmployeeRow row)
            {
                Rows.Add(row);
            }

            public void RemoveTeamEmployeeRow(TeamEmployeeRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new TeamEmployeeDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new TeamEmployeeRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(TeamEmployeeRow);
            }
        }

        public partial class TeamEmployeeRow : DataRow
        {
            internal TeamEmployeeRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int Employee_ID
            {
                get { return (int)this["Employee_ID"]; }
                set { this["Employee_ID"] = value; }
            }

            public int Team_ID
            {
                get { return (int)this["Team_ID"]; }
                set { this["Team_ID"] = value; }
            }

            /// <summary>
            /// Unlike EmployeeRow, this row type has no IsDisplayedNameNull, so test
            /// IsNull("DisplayedName") before reading.
            /// </summary>
            public string DisplayedName
            {
                get { return (string)this["DisplayedName"]; }
                set { this["DisplayedName"] = value; }
            }

            public int EmployeeLicenseID
            {
                get { return (int)this["EmployeeLicenseID"]; }
                set { this["EmployeeLicenseID"] = value; }
            }
        }

        [Serializable]
        public partial class UserDataTable : TypedTableBase<UserRow>
        {
            /// <summary>
            /// Users by UserID with ShortName. No column in this table ties a user to an employee
            /// ActorID.
            /// </summary>
            public UserDataTable()
            {
                TableName = "User";
                Columns.Add("UserID", typeof(int));
                Columns.Add("ShortName", typeof(string));
            }

            public UserRow this[int index]
            {
                get { return (UserRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public UserRow NewUserRow()
            {
                return (UserRow)NewRow();
            }

            public void AddUserRow(UserRow row)
            {
                Rows.Add(row);
            }

            public void RemoveUserRow(UserRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new UserDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new UserRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(UserRow);
            }
        }

        public partial class UserRow : DataRow
        {
            internal UserRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int UserID
            {
                get { return (int)this["UserID"]; }
                set { this["UserID"] = value; }
            }

            public string ShortName
            {
                get { return (string)this["ShortName"]; }
                set { this["ShortName"] = value; }
            }
        }

        [Serializable]
        public partial class DistrictBusinessDataTable : TypedTableBase<DistrictBusinessRow>
        {
            /// <summary>
            /// Holds only pairs of ids. No table in this set is keyed by District_ID, so district
            /// ids are not checked against anything here.
            /// </summary>
            public DistrictBusinessDataTable()
            {
                TableName = "DistrictBusiness";
                Columns.Add("District_ID", typeof(int));
                Columns.Add("Business_ID", typeof(int));
            }

            public DistrictBusinessRow this[int index]
            {
                get { return (DistrictBusinessRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public DistrictBusinessRow NewDistrictBusinessRow()
            {
                return (DistrictBusinessRow)NewRow();
            }

            public void AddDistrictBusinessRow(DistrictBusinessRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// Removes the row outright, as the other tables do, so a removed pair leaves no
            /// Deleted row behind.
            /// </summary>
            public void RemoveDistrictBusinessRow(DistrictBusinessRow row)
            {
                Rows.Remove(row);
            }

            /// <summary>
            /// Clone and Copy obtain their new table from here, so the result is again a
            /// DistrictBusinessDataTable.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new DistrictBusinessDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new DistrictBusinessRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(DistrictBusinessRow);
            }
        }

        public partial class DistrictBusinessRow : DataRow
        {
            internal DistrictBusinessRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Both ids are unboxed, so either one throws InvalidCastException when its field is
            /// DBNull.
            /// </summary>
            public int District_ID
            {
                get { return (int)this["District_ID"]; }
                set { this["District_ID"] = value; }
            }

            /// <summary>
            /// Matched to a business only by value; the set defines no relation that checks it
            /// against the Business table.
            /// </summary>
            public int Business_ID
            {
                get { return (int)this["Business_ID"]; }
                set { this["Business_ID"] = value; }
            }
        }
    }
}
