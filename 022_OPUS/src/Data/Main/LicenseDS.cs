// Typed DataSet: the tables and columns the code reads and writes.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class LicenseDS : DataSet
    {
        /// <summary>
        /// Builds the whole schema in code: each table constructor defines its columns, and adding
        /// the tables here gives them indexes 0 to 5 in Tables, in this order. These constructors
        /// add no primary key, constraint or relation. So the LicenseProfileInt_ID columns of the
        /// other five tables point at LicenseProfileIntID by equal value only, and removing a
        /// profile row leaves its dependent rows in place.
        /// </summary>
        public LicenseDS()
        {
            // DataSetName becomes the root element name when the set is written out with WriteXml.
            DataSetName = "LicenseDS";
            // Table names must be unique within Tables, and a table can belong to only one
            // DataSet. Each table is therefore created fresh here; adding a second table under an
            // existing name throws DuplicateNameException.
            Tables.Add(new LicenseProfileIntDataTable());
            Tables.Add(new LicenseProfileXmlIntDataTable());
            Tables.Add(new BusinessIntDataTable());
            Tables.Add(new EmployeeIntDataTable());
            Tables.Add(new PermissionIntDataTable());
            Tables.Add(new RegSettingIntDataTable());
        }

        /// <summary>
        /// Looks the table up by name, so the string must equal the TableName set in the table's
        /// constructor. For an unknown name Tables returns null and the cast passes the null
        /// through, so the failure appears later as a NullReferenceException in the caller.
        /// </summary>
        public LicenseProfileIntDataTable LicenseProfileInt
        {
            get { return (LicenseProfileIntDataTable)Tables["LicenseProfileInt"]; }
        }

        public LicenseProfileXmlIntDataTable LicenseProfileXmlInt
        {
            get { return (LicenseProfileXmlIntDataTable)Tables["LicenseProfileXmlInt"]; }
        }

        public BusinessIntDataTable BusinessInt
        {
            get { return (BusinessIntDataTable)Tables["BusinessInt"]; }
        }

        public EmployeeIntDataTable EmployeeInt
        {
            get { return (EmployeeIntDataTable)Tables["EmployeeInt"]; }
        }

        public PermissionIntDataTable PermissionInt
        {
            get { return (PermissionIntDataTable)Tables["PermissionInt"]; }
        }

        /// <summary>
        /// Same lookup by name as the other accessors; RegSettingInt must match the name set in the
        /// RegSettingIntDataTable constructor.
        /// </summary>
        public RegSettingIntDataTable RegSettingInt
        {
            get { return (RegSettingIntDataTable)Tables["RegSettingInt"]; }
        }

        [Serializable]
        public partial class LicenseProfileIntDataTable : TypedTableBase<LicenseProfileIntRow>
        {
            /// <summary>
            /// Columns.Add(name, type) leaves each column nullable with no default value. A row
            /// made by NewLicenseProfileIntRow therefore holds DBNull in every column until it is
            /// set, and each typed getter on the row throws InvalidCastException on such a value.
            /// </summary>
            public LicenseProfileIntDataTable()
            {
                TableName = "LicenseProfileInt";
                // The column's DataType fixes the stored type: an assigned value is converted to
                // it or rejected. That is what lets the row getters unbox with a direct cast.
                Columns.Add("LicenseProfileIntID", typeof(int));
                Columns.Add("LicenseCode", typeof(Guid));
                Columns.Add("RegDate", typeof(DateTime));
                Columns.Add("ModDate", typeof(DateTime));
                Columns.Add("Notes", typeof(string));
                Columns.Add("Patient_ID", typeof(int));
                Columns.Add("User_ID", typeof(int));
            }

            /// <summary>
            /// Positional access into Rows; an index below 0 or at or above Count throws
            /// IndexOutOfRangeException. The cast holds because NewRowFromBuilder creates every row
            /// of this table.
            /// </summary>
            public LicenseProfileIntRow this[int index]
            {
                get { return (LicenseProfileIntRow)Rows[index]; }
            }

            /// <summary>
            /// Equals Rows.Count. Rows taken out with RemoveLicenseProfileIntRow no longer count,
            /// but rows left in the Deleted state by DataRow.Delete still do.
            /// </summary>
            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// NewRow calls NewRowFromBuilder below, which is why this cast succeeds. The new row
            /// is detached and does not count until it is passed to AddLicenseProfileIntRow.
            /// </summary>
            public LicenseProfileIntRow NewLicenseProfileIntRow()
            {
                return (LicenseProfileIntRow)NewRow();
            }

            /// <summary>
            /// Rows.Add throws ArgumentException if the row already belongs to this table or to
            /// another one. Each new row must be added once, to the table that created it.
            /// </summary>
            public void AddLicenseProfileIntRow(LicenseProfileIntRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// Rows.Remove takes the row out at once rather than marking it Deleted, so no pending
            /// delete is kept for a later update. DataRow.Delete is the call that keeps one.
            /// </summary>
            public void RemoveLicenseProfileIntRow(LicenseProfileIntRow row)
            {
                Rows.Remove(row);
            }

            /// <summary>
            /// DataTable.Clone and Copy call this to create the new table. Returning this type
            /// means its constructor rebuilds the columns and the copy keeps the typed members.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new LicenseProfileIntDataTable();
            }

            /// <summary>
            /// Every row this table creates, whether through NewRow or while data is loaded, comes
            /// from here, so all its rows are LicenseProfileIntRow.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new LicenseProfileIntRow(builder);
            }

            /// <summary>
            /// Reports the row class to DataTable, which uses it when it builds arrays of this
            /// table's rows.
            /// </summary>
            protected override Type GetRowType()
            {
                return typeof(LicenseProfileIntRow);
            }
        }

        public partial class LicenseProfileIntRow : DataRow
        {
            /// <summary>
            /// Internal and called only from NewRowFromBuilder, so callers get rows from the table,
            /// never by constructing them.
            /// </summary>
            internal LicenseProfileIntRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Unboxing cast: works while the column holds an int and throws InvalidCastException
            /// on DBNull. This row class has no IsNull helper, so call
            /// IsNull("LicenseProfileIntID") first wherever the value may be missing.
            /// </summary>
            public int LicenseProfileIntID
            {
                get { return (int)this["LicenseProfileIntID"]; }
                set { this["LicenseProfileIntID"] = value; }
            }

            public Guid LicenseCode
            {
                get { return (Guid)this["LicenseCode"]; }
                set { this["LicenseCode"] = value; }
            }

            public DateTime RegDate
            {
                get { return (DateTime)this["RegDate"]; }
                set { this["RegDate"] = value; }
            }

            public DateTime ModDate
            {
                get { return (DateTime)this["ModDate"]; }
                set { this["ModDate"] = value; }
            }

            /// <summary>
            /// (string) on DBNull also throws InvalidCastException, so an unset note is never read
            /// back as null or as an empty string.
            /// </summary>
            public string Notes
            {
                get { return (string)this["Notes"]; }
                set { this["Notes"] = value; }
            }

            public int Patient_ID
            {
                get { return (int)this["Patient_ID"]; }
                set { this["Patient_ID"] = value; }
            }

            public int User_ID
            {
                get { return (int)this["User_ID"]; }
                set { this["User_ID"] = value; }
            }
        }

        [Serializable]
        public partial class LicenseProfileXmlIntDataTable : TypedTableBase<LicenseProfileXmlIntRow>
        {
            /// <summary>
            /// Follows the same pattern as LicenseProfileIntDataTable. Each row names its profile
            /// through LicenseProfileInt_ID, matched by value only. XMLLicenseProfile is a plain
            /// string column with no length limit (MaxLength stays -1) and no XML check.
            /// </summary>
            public LicenseProfileXmlIntDataTable()
            {
                TableName = "LicenseProfileXmlInt";
                // The name is spelled with XML in capitals, unlike the table name. The row
                // property LicenseProfileXMLIntID uses this exact spelling, so a rename must
                // change the name in both places.
                Columns.Add("LicenseProfileXMLIntID", typeof(int));
                Columns.Add("LicenseProfileInt_ID", typeof(int));
                Columns.Add("CreationDate", typeof(DateTime));
                Columns.Add("Notes", typeof(string));
                Columns.Add("User_ID", typeof(int));
                Columns.Add("XMLLicenseProfile", typeof(string));
            }

            /// <summary>
            /// Indexer, count and add/remove members work as in LicenseProfileIntDataTable:
            /// out-of-range indexes throw, and an added row must come from this table's
            /// NewLicenseProfileXmlIntRow.
            /// </summary>
            public LicenseProfileXmlIntRow this[int index]
            {
                get { return (LicenseProfileXmlIntRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public LicenseProfileXmlIntRow NewLicenseProfileXmlIntRow()
            {
                return (LicenseProfileXmlIntRow)NewRow();
            }

            public void AddLicenseProfileXmlIntRow(LicenseProfileXmlIntRow row)
            {
                Rows.Add(row);
            }

            public void RemoveLicenseProfileXmlIntRow(LicenseProfileXmlIntRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new LicenseProfileXmlIntDataTable();
            }

            /// <summary>
            /// Guarantees that every row of this table is a LicenseProfileXmlIntRow, which the
            /// casts in the indexer and in NewLicenseProfileXmlIntRow rely on.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new LicenseProfileXmlIntRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(LicenseProfileXmlIntRow);
            }
        }

        public partial class LicenseProfileXmlIntRow : DataRow
        {
            internal LicenseProfileXmlIntRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int LicenseProfileXMLIntID
            {
                get { return (int)this["LicenseProfileXMLIntID"]; }
                set { this["LicenseProfileXMLIntID"] = value; }
            }

            public int LicenseProfileInt_ID
            {
                get { return (int)this["LicenseProfileInt_ID"]; }
                set { this["LicenseProfileInt_ID"] = value; }
            }

            public DateTime CreationDate
            {
                get { return (DateTime)this["CreationDate"]; }
                set { this["CreationDate"] = value; }
            }

            public string Notes
            {
                get { return (string)this["Notes"]; }
                set { this["Notes"] = value; }
            }

            public int User_ID
            {
                get { return (int)this["User_ID"]; }
                set { this["User_ID"] = value; }
            }

            /// <summary>
            /// Returns the stored text unchanged, and nothing in this class parses it. The getter
            /// throws InvalidCastException if the column was never set.
            /// </summary>
            public string XMLLicenseProfile
            {
                get { return (string)this["XMLLicenseProfile"]; }
                set { this["XMLLicenseProfile"] = value; }
            }
        }

        [Serializable]
        public partial class BusinessIntDataTable : TypedTableBase<BusinessIntRow>
        {
            /// <summary>
            /// BusinessIntID, BusinessOPUSID and BusinessID are three separate int columns; nothing
            /// in this file links or checks one against another. LicenseProfileInt_ID ties the row
            /// to a profile by value.
            /// </summary>
            public BusinessIntDataTable()
            {
                TableName = "BusinessInt";
                Columns.Add("BusinessIntID", typeof(int));
                Columns.Add("BusinessOPUSID", typeof(int));
                Columns.Add("BusinessName", typeof(string));
                Columns.Add("BusinessID", typeof(int));
                Columns.Add("LicenseProfileInt_ID", typeof(int));
                // CheckSum is a plain int column, and nothing in this file computes or verifies
                // it. Whatever value a writer stores is read back unchanged.
                Columns.Add("CheckSum", typeof(int));
            }

            public BusinessIntRow this[int index]
            {
                get { return (BusinessIntRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public BusinessIntRow NewBusinessIntRow()
            {
                return (BusinessIntRow)NewRow();
            }

            /// <summary>
            /// A row from another table, such as an EmployeeIntRow, cannot be passed here; the
            /// parameter type and Rows.Add together keep this table to BusinessIntRow rows.
            /// </summary>
            public void AddBusinessIntRow(BusinessIntRow row)
            {
                Rows.Add(row);
            }

            public void RemoveBusinessIntRow(BusinessIntRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new BusinessIntDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new BusinessIntRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(BusinessIntRow);
            }
        }

        public partial class BusinessIntRow : DataRow
        {
            internal BusinessIntRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int BusinessIntID
            {
                get { return (int)this["BusinessIntID"]; }
                set { this["BusinessIntID"] = value; }
            }

            public int BusinessOPUSID
            {
                get { return (int)this["BusinessOPUSID"]; }
                set { this["BusinessOPUSID"] = value; }
            }

            public string BusinessName
            {
                get { return (string)this["BusinessName"]; }
                set { this["BusinessName"] = value; }
            }

            public int BusinessID
            {
                get { return (int)this["BusinessID"]; }
                set { this["BusinessID"] = value; }
            }

            public int LicenseProfileInt_ID
            {
                get { return (int)this["LicenseProfileInt_ID"]; }
                set { this["LicenseProfileInt_ID"] = value; }
            }

            public int CheckSum
            {
                get { return (int)this["CheckSum"]; }
                set { this["CheckSum"] = value; }
            }
        }

        [Serializable]
        public partial class EmployeeIntDataTable : TypedTableBase<EmployeeIntRow>
        {
            /// <summary>
            /// Eleven columns. EmployeeNo and RegQuitted are the only ones whose row class has
            /// IsNull and SetNull helpers; every other getter throws when its column holds DBNull.
            /// </summary>
            public EmployeeIntDataTable()
            {
                TableName = "EmployeeInt";
                Columns.Add("EmployeeIntID", typeof(int));
                Columns.Add("EmployeeOPUSID", typeof(int));
                Columns.Add("EmployeeID", typeof(int));
                Columns.Add("EmployeeNo", typeof(int));
                Columns.Add("EmployeeType", typeof(string));
                Columns.Add("Title", typeof(string));
                Columns.Add("FirstName", typeof(string));
                Columns.Add("LastName", typeof(string));
                // The only DateTime column in this table; an empty value is kept as DBNull, not as
                // DateTime.MinValue.
                Columns.Add("RegQuitted", typeof(DateTime));
                Columns.Add("LicenseProfileInt_ID", typeof(int));
                Columns.Add("CheckSum", typeof(int));
            }

            public EmployeeIntRow this[int index]
            {
                get { return (EmployeeIntRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public EmployeeIntRow NewEmployeeIntRow()
            {
                return (EmployeeIntRow)NewRow();
            }

            public void AddEmployeeIntRow(EmployeeIntRow row)
            {
                Rows.Add(row);
            }

            public void RemoveEmployeeIntRow(EmployeeIntRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new EmployeeIntDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new EmployeeIntRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(EmployeeIntRow);
            }
        }

        public partial class EmployeeIntRow : DataRow
        {
            internal EmployeeIntRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int EmployeeIntID
            {
                get { return (int)this["EmployeeIntID"]; }
                set { this["EmployeeIntID"] = value; }
            }

            public int EmployeeOPUSID
            {
                get { return (int)this["EmployeeOPUSID"]; }
                set { this["EmployeeOPUSID"] = value; }
            }

            public int EmployeeID
            {
                get { return (int)this["EmployeeID"]; }
                set { this["EmployeeID"] = value; }
            }

            /// <summary>
            /// Throws InvalidCastException on DBNull. Since the row offers IsEmployeeNoNull, call
            /// it first wherever an employee may have no number.
            /// </summary>
            public int EmployeeNo
            {
                get { return (int)this["EmployeeNo"]; }
                set { this["EmployeeNo"] = value; }
            }

            public string EmployeeType
            {
                get { return (string)this["EmployeeType"]; }
                set { this["EmployeeType"] = value; }
            }

            public string Title
            {
                get { return (string)this["Title"]; }
                set { this["Title"] = value; }
            }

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
            /// Throws on DBNull like the other getters. Call IsRegQuittedNull first;
            /// SetRegQuittedNull is how a stored date is cleared.
            /// </summary>
            public DateTime RegQuitted
            {
                get { return (DateTime)this["RegQuitted"]; }
                set { this["RegQuitted"] = value; }
            }

            public int LicenseProfileInt_ID
            {
                get { return (int)this["LicenseProfileInt_ID"]; }
                set { this["LicenseProfileInt_ID"] = value; }
            }

            public int CheckSum
            {
                get { return (int)this["CheckSum"]; }
                set { this["CheckSum"] = value; }
            }

            /// <summary>
            /// DataRow.IsNull by column name returns true only for DBNull. An EmployeeNo of 0 is a
            /// stored value and reports false.
            /// </summary>
            public bool IsEmployeeNoNull()
            {
                return IsNull("EmployeeNo");
            }

            /// <summary>
            /// Writing DBNull empties the column; from then on the EmployeeNo getter throws until a
            /// number is stored again.
            /// </summary>
            public void SetEmployeeNoNull()
            {
                this["EmployeeNo"] = DBNull.Value;
            }

            public bool IsRegQuittedNull()
            {
                return IsNull("RegQuitted");
            }

            public void SetRegQuittedNull()
            {
                this["RegQuitted"] = DBNull.Value;
            }
        }

        [Serializable]
        public partial class PermissionIntDataTable : TypedTableBase<PermissionIntRow>
        {
            /// <summary>
            /// Permission is the only short column in the set. Employee_ID, Business_ID and
            /// Application_ID each get IsNull and SetNull helpers on the row, so a permission row
            /// may leave any of them empty.
            /// </summary>
            public PermissionIntDataTable()
            {
                TableName = "PermissionInt";
                Columns.Add("PermissionID", typeof(int));
                Columns.Add("PermissionEntity_ID", typeof(int));
                Columns.Add("Application_ID", typeof(int));
                // Declared as short, so stored values are boxed Int16 and the row's (short) cast
                // unboxes them. An int assigned through the name indexer is converted by the
                // column, and a value outside the short range is rejected.
                Columns.Add("Permission", typeof(short));
                Columns.Add("Employee_ID", typeof(int));
                Columns.Add("Business_ID", typeof(int));
                Columns.Add("LicenseProfileInt_ID", typeof(int));
            }

            public PermissionIntRow this[int index]
            {
                get { return (PermissionIntRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            public PermissionIntRow NewPermissionIntRow()
            {
                return (PermissionIntRow)NewRow();
            }

            public void AddPermissionIntRow(PermissionIntRow row)
            {
                Rows.Add(row);
            }

            public void RemovePermissionIntRow(PermissionIntRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new PermissionIntDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new PermissionIntRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(PermissionIntRow);
            }
        }

        public partial class PermissionIntRow : DataRow
        {
            internal PermissionIntRow(DataRowBuilder builder) : base(builder)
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

            public int Application_ID
            {
                get { return (int)this["Application_ID"]; }
                set { this["Application_ID"] = value; }
            }

            /// <summary>
            /// The unboxing to short works only because the column's DataType is Int16. Reading the
            /// value as (int) through the name indexer would throw InvalidCastException.
            /// </summary>
            public short Permission
            {
                get { return (short)this["Permission"]; }
                set { this["Permission"] = value; }
            }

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

            public int LicenseProfileInt_ID
            {
                get { return (int)this["LicenseProfileInt_ID"]; }
                set { this["LicenseProfileInt_ID"] = value; }
            }

            /// <summary>
            /// Check this before reading Employee_ID, whose getter throws InvalidCastException on
            /// DBNull; Business_ID and Application_ID follow the same rule with their own helpers.
            /// </summary>
            public bool IsEmployee_IDNull()
            {
                return IsNull("Employee_ID");
            }

            public void SetEmployee_IDNull()
            {
                this["Employee_ID"] = DBNull.Value;
            }

            public bool IsBusiness_IDNull()
            {
                return IsNull("Business_ID");
            }

            public void SetBusiness_IDNull()
            {
                this["Business_ID"] = DBNull.Value;
            }

            public bool IsApplication_IDNull()
            {
                return IsNull("Application_ID");
            }

            /// <summary>
            /// Stores DBNull, after which IsApplication_IDNull returns true and the Application_ID
            /// getter throws until a value is set again.
            /// </summary>
            public void SetApplication_IDNull()
            {
                this["Application_ID"] = DBNull.Value;
            }
        }

        [Serializable]
        public partial class RegSettingIntDataTable : TypedTableBase<RegSettingIntRow>
        {
            /// <summary>
            /// Stores settings as pairs: Setting_ID is an int and SettingValue is always text, so
            /// any conversion of a value to another type is left to whoever reads it.
            /// </summary>
            public RegSettingIntDataTable()
            {
                TableName = "RegSettingInt";
                Columns.Add("RegSettingIntID", typeof(int));
                Columns.Add("Setting_ID", typeof(int));
                Columns.Add("SettingValue", typeof(string));
                Columns.Add("LicenseProfileInt_ID", typeof(int));
            }

            public RegSettingIntRow this[int index]
            {
                get { return (RegSettingIntRow)Rows[index]; }
            }

            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// Returns a detached RegSettingIntRow whose four columns hold DBNull. Set them before
            /// reading, and add the row with AddRegSettingIntRow.
            /// </summary>
            public RegSettingIntRow NewRegSettingIntRow()
            {
                return (RegSettingIntRow)NewRow();
            }

            public void AddRegSettingIntRow(RegSettingIntRow row)
            {
                Rows.Add(row);
            }

            public void RemoveRegSettingIntRow(RegSettingIntRow row)
            {
                Rows.Remove(row);
            }

            protected override DataTable CreateInstance()
            {
                return new RegSettingIntDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new RegSettingIntRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(RegSettingIntRow);
            }
        }

        public partial class RegSettingIntRow : DataRow
        {
            internal RegSettingIntRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int RegSettingIntID
            {
                get { return (int)this["RegSettingIntID"]; }
                set { this["RegSettingIntID"] = value; }
            }

            public int Setting_ID
            {
                get { return (int)this["Setting_ID"]; }
                set { this["Setting_ID"] = value; }
            }

            /// <summary>
            /// An empty string is a stored value and reads back as "", while a never-set value is
            /// DBNull and makes this getter throw InvalidCastException.
            /// </summary>
            public string SettingValue
            {
                get { return (string)this["SettingValue"]; }
                set { this["SettingValue"] = value; }
            }

            /// <summary>
            /// Links the setting to a LicenseProfileInt row by equal value only. Removing that
            /// profile row leaves this row and its ID as they are.
            /// </summary>
            public int LicenseProfileInt_ID
            {
                get { return (int)this["LicenseProfileInt_ID"]; }
                set { this["LicenseProfileInt_ID"] = value; }
            }
        }
    }
}
