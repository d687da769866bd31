// Typed DataSet: the tables and columns the code reads and writes.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class dsAnnouncement : DataSet
    {
        /// <summary>
        /// A new set holds one empty Announcement table.
        /// </summary>
        public dsAnnouncement()
        {
            DataSetName = "dsAnnouncement";
            Tables.Add(new AnnouncementDataTable());
        }

        /// <summary>
        /// Tables["Announcement"] yields null when no table has that name, and the cast passes the
        /// null on.
        /// </summary>
        public AnnouncementDataTable Announcement
        {
            get { return (AnnouncementDataTable)Tables["Announcement"]; }
        }

        [Serializable]
        public partial class AnnouncementDataTable : TypedTableBase<AnnouncementRow>
        {
            /// <summary>
            /// AnnouncementID has no AutoIncrement and no primary key is set. A new row holds
            /// DBNull there until it is assigned, and two rows may carry the same id.
            /// </summary>
            public AnnouncementDataTable()
            {
                TableName = "Announcement";
                // The order of Columns.Add fixes the indexes: AnnouncementID is row[0] and
                // Company_id is row[1].
                Columns.Add("AnnouncementID", typeof(int));
                Columns.Add("Company_id", typeof(int));
                // RegDate, AnnouncementDate, ProcessDate and BirthDate are DateTime columns
                // without null helpers, so their getters throw while the column holds DBNull.
                Columns.Add("RegDate", typeof(DateTime));
                Columns.Add("AnnouncementDate", typeof(DateTime));
                // Reason1 and Reason2 are both int, but only Reason2 has IsReason2Null and
                // SetReason2Null.
                Columns.Add("Reason1", typeof(int));
                Columns.Add("Reason2", typeof(int));
                // ProcessEmployee_ID, ProcessUser_ID and Customer_ID are plain int columns without
                // null helpers.
                Columns.Add("ProcessEmployee_ID", typeof(int));
                Columns.Add("ProcessUser_ID", typeof(int));
                Columns.Add("ProcessDate", typeof(DateTime));
                // A byte column converts assigned values. row["ProcessType"] = 3 stores byte 3,
                // while assigning 300 fails with ArgumentException.
                Columns.Add("ProcessType", typeof(byte));
                Columns.Add("ProcessResult", typeof(byte));
                Columns.Add("Customer_ID", typeof(int));
                Columns.Add("BirthDate", typeof(DateTime));
                Columns.Add("PersonalNo", typeof(string));
                Columns.Add("FirstName", typeof(string));
                Columns.Add("LastName", typeof(string));
                Columns.Add("Address1", typeof(string));
                Columns.Add("Address2", typeof(string));
                Columns.Add("City", typeof(string));
                Columns.Add("PostalCode", typeof(string));
                // Among the three search columns, only SearchCriteria2 has null helpers.
                Columns.Add("SearchCriteria1", typeof(string));
                Columns.Add("SearchCriteria2", typeof(string));
                Columns.Add("SearchCriteria3", typeof(string));
                Columns.Add("Note", typeof(string));
                Columns.Add("Mobile", typeof(string));
                Columns.Add("Email", typeof(string));
                // No bool column has a default, so HasCCRInfo and the guardian flags hold DBNull
                // on a new row and their getters throw.
                Columns.Add("HasCCRInfo", typeof(bool));
                Columns.Add("AddressProtection", typeof(byte)); // the register's protection level, as MainActor's
                Columns.Add("ParentalResponsibilityType", typeof(int));
                // The first guardian's block holds name parts, number, address, contact details
                // and five flags. The block starting at Guardian2Name repeats it column for
                // column, with "2" after "Guardian".
                Columns.Add("GuardianName", typeof(string));
                Columns.Add("GuardianFirstName", typeof(string));
                Columns.Add("GuardianLastName", typeof(string));
                Columns.Add("GuardianPersonalNo", typeof(string));
                Columns.Add("GuardianAddress", typeof(string));
                Columns.Add("GuardianAddress2", typeof(string));
                Columns.Add("GuardianCity", typeof(string));
                Columns.Add("GuardianPostalCode", typeof(string));
                Columns.Add("GuardianMobile", typeof(string));
                Columns.Add("GuardianEmail", typeof(string));
                Columns.Add("GuardianHasCCRInfo", typeof(bool));
                Columns.Add("GuardianToRemove", typeof(bool));
                Columns.Add("GuardianDNumber", typeof(bool));
                Columns.Add("GuardianTestNumber", typeof(bool));
                Columns.Add("GuardianTestNumber65", typeof(bool));
                Columns.Add("Guardian2Name", typeof(string));
                Columns.Add("Guardian2FirstName", typeof(string));
                Columns.Add("Guardian2LastName", typeof(string));
                Columns.Add("Guardian2PersonalNo", typeof(string));
                Columns.Add("Guardian2Address", typeof(string));
                Columns.Add("Guardian2Address2", typeof(string));
                Columns.Add("Guardian2City", typeof(string));
                Columns.Add("Guardian2PostalCode", typeof(string));
                Columns.Add("Guardian2Mobile", typeof(string));
                Columns.Add("Guardian2Email", typeof(string));
                Columns.Add("Guardian2HasCCRInfo", typeof(bool));
                Columns.Add("Guardian2ToRemove", typeof(bool));
                Columns.Add("Guardian2DNumber", typeof(bool));
                Columns.Add("Guardian2TestNumber", typeof(bool));
                Columns.Add("Guardian2TestNumber65", typeof(bool));
            }

            /// <summary>
            /// The cast holds because NewRowFromBuilder builds every row as an AnnouncementRow. An
            /// index outside 0 to Count - 1 throws IndexOutOfRangeException.
            /// </summary>
            public AnnouncementRow this[int index]
            {
                get { return (AnnouncementRow)Rows[index]; }
            }

            /// <summary>
            /// Rows.Count includes rows marked Deleted, because they stay in Rows until their
            /// changes are accepted.
            /// </summary>
            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// Returns a detached row with every column DBNull, because no column here is
            /// auto-incremented or has a default value.
            /// </summary>
            public AnnouncementRow NewAnnouncementRow()
            {
                return (AnnouncementRow)NewRow();
            }

            /// <summary>
            /// Rows.Add throws if the row already belongs to a table. The added row takes the Added
            /// state.
            /// </summary>
            public void AddAnnouncementRow(AnnouncementRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// Rows.Remove deletes and accepts in one step, so the row leaves Rows at once and does
            /// not show up in GetChanges, unlike row.Delete().
            /// </summary>
            public void RemoveAnnouncementRow(AnnouncementRow row)
            {
                Rows.Remove(row);
            }

            /// <summary>
            /// Clone and Copy create their tables through this, so copies stay
            /// AnnouncementDataTable instances.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new AnnouncementDataTable();
            }

            /// <summary>
            /// Rows created by NewRow or loaded from data are built here, so every row in the table
            /// is an AnnouncementRow.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new AnnouncementRow(builder);
            }

            /// <summary>
            /// The base table uses this type when it creates arrays of rows.
            /// </summary>
            protected override Type GetRowType()
            {
                return typeof(AnnouncementRow);
            }
        }

        public partial class AnnouncementRow : DataRow
        {
            /// <summary>
            /// The constructor is internal, so rows come only from the table, through
            /// NewAnnouncementRow or NewRow.
            /// </summary>
            internal AnnouncementRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Every getter casts the stored value, so any column holding DBNull throws
            /// InvalidCastException. Only eleven columns have Is…Null helpers; for the rest,
            /// row.IsNull("column name") answers first.
            /// </summary>
            public int AnnouncementID
            {
                get { return (int)this["AnnouncementID"]; }
                set { this["AnnouncementID"] = value; }
            }

            public int Company_id
            {
                get { return (int)this["Company_id"]; }
                set { this["Company_id"] = value; }
            }

            public DateTime RegDate
            {
                get { return (DateTime)this["RegDate"]; }
                set { this["RegDate"] = value; }
            }

            public DateTime AnnouncementDate
            {
                get { return (DateTime)this["AnnouncementDate"]; }
                set { this["AnnouncementDate"] = value; }
            }

            /// <summary>
            /// Reason1 has no null helper, unlike Reason2, so it must hold a value before this
            /// getter is read.
            /// </summary>
            public int Reason1
            {
                get { return (int)this["Reason1"]; }
                set { this["Reason1"] = value; }
            }

            /// <summary>
            /// Check IsReason2Null before reading. SetReason2Null is the only way to clear it,
            /// because the int setter cannot store a missing value.
            /// </summary>
            public int Reason2
            {
                get { return (int)this["Reason2"]; }
                set { this["Reason2"] = value; }
            }

            public int ProcessEmployee_ID
            {
                get { return (int)this["ProcessEmployee_ID"]; }
                set { this["ProcessEmployee_ID"] = value; }
            }

            public int ProcessUser_ID
            {
                get { return (int)this["ProcessUser_ID"]; }
                set { this["ProcessUser_ID"] = value; }
            }

            public DateTime ProcessDate
            {
                get { return (DateTime)this["ProcessDate"]; }
                set { this["ProcessDate"] = value; }
            }

            /// <summary>
            /// The unboxing cast to byte matches the column's type, so it holds for any stored
            /// value that is not DBNull.
            /// </summary>
            public byte ProcessType
            {
                get { return (byte)this["ProcessType"]; }
                set { this["ProcessType"] = value; }
            }

            /// <summary>
            /// Like ProcessType, this stores 0 to 255 only, and assigning a larger number through
            /// the row indexer fails.
            /// </summary>
            public byte ProcessResult
            {
                get { return (byte)this["ProcessResult"]; }
                set { this["ProcessResult"] = value; }
            }

            public int Customer_ID
            {
                get { return (int)this["Customer_ID"]; }
                set { this["Customer_ID"] = value; }
            }

            /// <summary>
            /// BirthDate has no null helper, so reading it on a row where it was never set throws.
            /// </summary>
            public DateTime BirthDate
            {
                get { return (DateTime)this["BirthDate"]; }
                set { this["BirthDate"] = value; }
            }

            /// <summary>
            /// PersonalNo has no null helper, while GuardianPersonalNo and Guardian2PersonalNo do.
            /// </summary>
            public string PersonalNo
            {
                get { return (string)this["PersonalNo"]; }
                set { this["PersonalNo"] = value; }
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
            /// Address1 has no null helper, while Address2 has one. An announcement row with only a
            /// first address line reads safely through IsAddress2Null before Address2.
            /// </summary>
            public string Address1
            {
                get { return (string)this["Address1"]; }
                set { this["Address1"] = value; }
            }

            public string Address2
            {
                get { return (string)this["Address2"]; }
                set { this["Address2"] = value; }
            }

            public string City
            {
                get { return (string)this["City"]; }
                set { this["City"] = value; }
            }

            public string PostalCode
            {
                get { return (string)this["PostalCode"]; }
                set { this["PostalCode"] = value; }
            }

            /// <summary>
            /// SearchCriteria1 and SearchCriteria3 throw on DBNull. Test them with row.IsNull,
            /// since only SearchCriteria2 has helpers.
            /// </summary>
            public string SearchCriteria1
            {
                get { return (string)this["SearchCriteria1"]; }
                set { this["SearchCriteria1"] = value; }
            }

            public string SearchCriteria2
            {
                get { return (string)this["SearchCriteria2"]; }
                set { this["SearchCriteria2"] = value; }
            }

            public string SearchCriteria3
            {
                get { return (string)this["SearchCriteria3"]; }
                set { this["SearchCriteria3"] = value; }
            }

            public string Note
            {
                get { return (string)this["Note"]; }
                set { this["Note"] = value; }
            }

            public string Mobile
            {
                get { return (string)this["Mobile"]; }
                set { this["Mobile"] = value; }
            }

            public string Email
            {
                get { return (string)this["Email"]; }
                set { this["Email"] = value; }
            }

            public bool HasCCRInfo
            {
                get { return (bool)this["HasCCRInfo"]; }
                set { this["HasCCRInfo"] = value; }
            }

            /// <summary>
            /// The byte setter limits values to 0 to 255. A row loaded without a value throws on
            /// this getter.
            /// </summary>
            public byte AddressProtection
            {
                get { return (byte)this["AddressProtection"]; }
                set { this["AddressProtection"] = value; }
            }

            /// <summary>
            /// ParentalResponsibilityType is an int without null helpers, so it has to hold a value
            /// before it is read.
            /// </summary>
            public int ParentalResponsibilityType
            {
                get { return (int)this["ParentalResponsibilityType"]; }
                set { this["ParentalResponsibilityType"] = value; }
            }

            /// <summary>
            /// GuardianName has null helpers, but GuardianFirstName and GuardianLastName do not.
            /// </summary>
            public string GuardianName
            {
                get { return (string)this["GuardianName"]; }
                set { this["GuardianName"] = value; }
            }

            public string GuardianFirstName
            {
                get { return (string)this["GuardianFirstName"]; }
                set { this["GuardianFirstName"] = value; }
            }

            public string GuardianLastName
            {
                get { return (string)this["GuardianLastName"]; }
                set { this["GuardianLastName"] = value; }
            }

            public string GuardianPersonalNo
            {
                get { return (string)this["GuardianPersonalNo"]; }
                set { this["GuardianPersonalNo"] = value; }
            }

            /// <summary>
            /// GuardianAddress, GuardianAddress2, GuardianCity and GuardianPostalCode all have null
            /// helpers, so a missing first-guardian address can be tested column by column.
            /// </summary>
            public string GuardianAddress
            {
                get { return (string)this["GuardianAddress"]; }
                set { this["GuardianAddress"] = value; }
            }

            public string GuardianAddress2
            {
                get { return (string)this["GuardianAddress2"]; }
                set { this["GuardianAddress2"] = value; }
            }

            public string GuardianCity
            {
                get { return (string)this["GuardianCity"]; }
                set { this["GuardianCity"] = value; }
            }

            public string GuardianPostalCode
            {
                get { return (string)this["GuardianPostalCode"]; }
                set { this["GuardianPostalCode"] = value; }
            }

            /// <summary>
            /// GuardianMobile and GuardianEmail have no null helpers and throw on DBNull.
            /// </summary>
            public string GuardianMobile
            {
                get { return (string)this["GuardianMobile"]; }
                set { this["GuardianMobile"] = value; }
            }

            public string GuardianEmail
            {
                get { return (string)this["GuardianEmail"]; }
                set { this["GuardianEmail"] = value; }
            }

            /// <summary>
            /// The five first-guardian bool flags have no null helpers, so each must be set before
            /// its getter is read.
            /// </summary>
            public bool GuardianHasCCRInfo
            {
                get { return (bool)this["GuardianHasCCRInfo"]; }
                set { this["GuardianHasCCRInfo"] = value; }
            }

            public bool GuardianToRemove
            {
                get { return (bool)this["GuardianToRemove"]; }
                set { this["GuardianToRemove"] = value; }
            }

            public bool GuardianDNumber
            {
                get { return (bool)this["GuardianDNumber"]; }
                set { this["GuardianDNumber"] = value; }
            }

            public bool GuardianTestNumber
            {
                get { return (bool)this["GuardianTestNumber"]; }
                set { this["GuardianTestNumber"] = value; }
            }

            public bool GuardianTestNumber65
            {
                get { return (bool)this["GuardianTestNumber65"]; }
                set { this["GuardianTestNumber65"] = value; }
            }

            /// <summary>
            /// Of the second guardian's columns, only Guardian2Name and Guardian2PersonalNo have
            /// null helpers. Reading Guardian2Address on a row without a second guardian throws.
            /// </summary>
            public string Guardian2Name
            {
                get { return (string)this["Guardian2Name"]; }
                set { this["Guardian2Name"] = value; }
            }

            public string Guardian2FirstName
            {
                get { return (string)this["Guardian2FirstName"]; }
                set { this["Guardian2FirstName"] = value; }
            }

            public string Guardian2LastName
            {
                get { return (string)this["Guardian2LastName"]; }
                set { this["Guardian2LastName"] = value; }
            }

            public string Guardian2PersonalNo
            {
                get { return (string)this["Guardian2PersonalNo"]; }
                set { this["Guardian2PersonalNo"] = value; }
            }

            public string Guardian2Address
            {
                get { return (string)this["Guardian2Address"]; }
                set { this["Guardian2Address"] = value; }
            }

            public string Guardian2Address2
            {
                get { return (string)this["Guardian2Address2"]; }
                set { this["Guardian2Address2"] = value; }
            }

            public string Guardian2City
            {
                get { return (string)this["Guardian2City"]; }
                set { this["Guardian2City"] = value; }
            }

            public string Guardian2PostalCode
            {
                get { return (string)this["Guardian2PostalCode"]; }
                set { this["Guardian2PostalCode"] = value; }
            }

            public string Guardian2Mobile
            {
                get { return (string)this["Guardian2Mobile"]; }
                set { this["Guardian2Mobile"] = value; }
            }

            public string Guardian2Email
            {
                get { return (string)this["Guardian2Email"]; }
                set { this["Guardian2Email"] = value; }
            }

            /// <summary>
            /// The second guardian's five bool flags have no null helpers either, and they hold
            /// DBNull until set.
            /// </summary>
            public bool Guardian2HasCCRInfo
            {
                get { return (bool)this["Guardian2HasCCRInfo"]; }
                set { this["Guardian2HasCCRInfo"] = value; }
            }

            public bool Guardian2ToRemove
            {
                get { return (bool)this["Guardian2ToRemove"]; }
                set { this["Guardian2ToRemove"] = value; }
            }

            public bool Guardian2DNumber
            {
                get { return (bool)this["Guardian2DNumber"]; }
                set { this["Guardian2DNumber"] = value; }
            }

            public bool Guardian2TestNumber
            {
                get { return (bool)this["Guardian2TestNumber"]; }
                set { this["Guardian2TestNumber"] = value; }
            }

            public bool Guardian2TestNumber65
            {
                get { return (bool)this["Guardian2TestNumber65"]; }
                set { this["Guardian2TestNumber65"] = value; }
            }

            /// <summary>
            /// Returns true when Address2 holds DBNull, which is also its state on a new row.
            /// </summary>
            public bool IsAddress2Null()
            {
                return IsNull("Address2");
            }

            /// <summary>
            /// Stores DBNull, which the string setter would not do when given an empty string.
            /// </summary>
            public void SetAddress2Null()
            {
                this["Address2"] = DBNull.Value;
            }

            /// <summary>
            /// Guardian2Name is one of the two second-guardian columns whose absence can be tested
            /// without reading it.
            /// </summary>
            public bool IsGuardian2NameNull()
            {
                return IsNull("Guardian2Name");
            }

            public void SetGuardian2NameNull()
            {
                this["Guardian2Name"] = DBNull.Value;
            }

            /// <summary>
            /// Reason2 is the only int column in this table with null helpers.
            /// </summary>
            public bool IsReason2Null()
            {
                return IsNull("Reason2");
            }

            public void SetReason2Null()
            {
                this["Reason2"] = DBNull.Value;
            }

            /// <summary>
            /// GuardianAddress and GuardianAddress2 each have their own check, so either line can
            /// be missing independently.
            /// </summary>
            public bool IsGuardianAddressNull()
            {
                return IsNull("GuardianAddress");
            }

            public void SetGuardianAddressNull()
            {
                this["GuardianAddress"] = DBNull.Value;
            }

            public bool IsGuardianAddress2Null()
            {
                return IsNull("GuardianAddress2");
            }

            public void SetGuardianAddress2Null()
            {
                this["GuardianAddress2"] = DBNull.Value;
            }

            /// <summary>
            /// Checks the first guardian's postal code. There is no matching helper for
            /// Guardian2PostalCode.
            /// </summary>
            public bool IsGuardianPostalCodeNull()
            {
                return IsNull("GuardianPostalCode");
            }

            public void SetGuardianPostalCodeNull()
            {
                this["GuardianPostalCode"] = DBNull.Value;
            }

            /// <summary>
            /// Checks the first guardian's city. Guardian2City can be tested only through
            /// row.IsNull.
            /// </summary>
            public bool IsGuardianCityNull()
            {
                return IsNull("GuardianCity");
            }

            public void SetGuardianCityNull()
            {
                this["GuardianCity"] = DBNull.Value;
            }

            /// <summary>
            /// Checks GuardianPersonalNo before its getter is read, since that getter throws on
            /// DBNull.
            /// </summary>
            public bool IsGuardianPersonalNoNull()
            {
                return IsNull("GuardianPersonalNo");
            }

            public void SetGuardianPersonalNoNull()
            {
                this["GuardianPersonalNo"] = DBNull.Value;
            }

            /// <summary>
            /// Checks the second guardian's number, the other second-guardian column besides
            /// Guardian2Name that has helpers.
            /// </summary>
            public bool IsGuardian2PersonalNoNull()
            {
                return IsNull("Guardian2PersonalNo");
            }

            public void SetGuardian2PersonalNoNull()
            {
                this["Guardian2PersonalNo"] = DBNull.Value;
            }

            /// <summary>
            /// Covers SearchCriteria2 only. The other two search columns have no helpers.
            /// </summary>
            public bool IsSearchCriteria2Null()
            {
                return IsNull("SearchCriteria2");
            }

            public void SetSearchCriteria2Null()
            {
                this["SearchCriteria2"] = DBNull.Value;
            }

            /// <summary>
            /// Checks GuardianName, which is separate from GuardianFirstName and GuardianLastName.
            /// Those have no helpers.
            /// </summary>
            public bool IsGuardianNameNull()
            {
                return IsNull("GuardianName");
            }

            /// <summary>
            /// Clears GuardianName by storing DBNull. The two name-part columns are left unchanged.
            /// </summary>
            public void SetGuardianNameNull()
            {
                this["GuardianName"] = DBNull.Value;
            }
        }
    }
}
