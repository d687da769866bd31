// Typed DataSet: the tables and columns the code reads and writes.
using System;
using System.Data;

namespace OPUS.Data.Main
{
    [Serializable]
    public partial class dsCustomerHistory : DataSet
    {
        /// <summary>
        /// Only one table is added; the CustomerHistory property below finds it by name.
        /// </summary>
        public dsCustomerHistory()
        {
            // This name becomes the root element when the set is written or read as XML.
            DataSetName = "dsCustomerHistory";
            Tables.Add(new CustomerHistoryDataTable());
        }

        public CustomerHistoryDataTable CustomerHistory
        {
            // The cast holds only while the constructor's table keeps the name "CustomerHistory";
            // with another name the indexer gives null and this property returns null.
            get { return (CustomerHistoryDataTable)Tables["CustomerHistory"]; }
        }

        [Serializable]
        public partial class CustomerHistoryDataTable : TypedTableBase<CustomerHistoryRow>
        {
            /// <summary>
            /// The type given to each column here is exactly what the matching row property unboxes
            /// to, so changing one without the other makes every read of that column throw
            /// InvalidCastException. No key or defaults are set, so new rows start all DBNull and
            /// duplicates are accepted.
            /// </summary>
            public CustomerHistoryDataTable()
            {
                TableName = "CustomerHistory";
                Columns.Add("Announcement_ID", typeof(int));
                Columns.Add("MainRecord_ID", typeof(int));
                Columns.Add("Customer_ID", typeof(int));
                Columns.Add("PersonalNo", typeof(string));
                Columns.Add("FirstName", typeof(string));
                Columns.Add("LastName", typeof(string));
                Columns.Add("Address1", typeof(string));
                Columns.Add("Address2", typeof(string));
                Columns.Add("City", typeof(string));
                Columns.Add("PostalCode", typeof(string));
                Columns.Add("Deceased", typeof(bool));
                Columns.Add("HaveNBActor", typeof(bool));
                Columns.Add("AnaesthesiaWanted", typeof(bool));
                // RegQuitted is the only DateTime column here, and this row class has no Is...Null
                // helper for it; a missing date is DBNull and must be tested with
                // IsNull("RegQuitted").
                Columns.Add("RegQuitted", typeof(DateTime));
                Columns.Add("SMS", typeof(bool));
                Columns.Add("HealthGroup", typeof(string));
                Columns.Add("GuardianName1", typeof(string));
                Columns.Add("GuardianName2", typeof(string));
            }

            /// <summary>
            /// Rows[index] throws IndexOutOfRangeException outside 0 to Count - 1; the cast
            /// succeeds because NewRowFromBuilder makes every row in this table a
            /// CustomerHistoryRow.
            /// </summary>
            public CustomerHistoryRow this[int index]
            {
                get { return (CustomerHistoryRow)Rows[index]; }
            }

            /// <summary>
            /// Rows.Count also counts rows marked Deleted by Delete() until AcceptChanges removes
            /// them.
            /// </summary>
            public int Count
            {
                get { return Rows.Count; }
            }

            /// <summary>
            /// NewRow gives a detached row with this table's schema and every column DBNull; it is
            /// not part of the table until AddCustomerHistoryRow is called.
            /// </summary>
            public CustomerHistoryRow NewCustomerHistoryRow()
            {
                return (CustomerHistoryRow)NewRow();
            }

            /// <summary>
            /// Rows.Add throws ArgumentException if the row already belongs to this or another
            /// table, so each row from NewCustomerHistoryRow can be added only once.
            /// </summary>
            public void AddCustomerHistoryRow(CustomerHistoryRow row)
            {
                Rows.Add(row);
            }

            /// <summary>
            /// Unlike row.Delete(), Remove takes the row out at once instead of marking it Deleted,
            /// so a later adapter update sees no deletion for it.
            /// </summary>
            public void RemoveCustomerHistoryRow(CustomerHistoryRow row)
            {
                Rows.Remove(row);
            }

            /// <summary>
            /// Clone and Copy call this, so copies of the table stay CustomerHistoryDataTable.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new CustomerHistoryDataTable();
            }

            /// <summary>
            /// NewRow calls this through the DataRowBuilder; without it rows would be plain DataRow
            /// and the casts in the indexer and NewCustomerHistoryRow would fail.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new CustomerHistoryRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(CustomerHistoryRow);
            }
        }

        public partial class CustomerHistoryRow : DataRow
        {
            internal CustomerHistoryRow(DataRowBuilder builder) : base(builder)
            {
            }

            /// <summary>
            /// Getters unbox the stored value, so a column still holding DBNull throws
            /// InvalidCastException, and a row removed or marked Deleted throws
            /// DeletedRowInaccessibleException on any read.
            /// </summary>
            public int Announcement_ID
            {
                get { return (int)this["Announcement_ID"]; }
                set { this["Announcement_ID"] = value; }
            }

            public int MainRecord_ID
            {
                get { return (int)this["MainRecord_ID"]; }
                set { this["MainRecord_ID"] = value; }
            }

            public int Customer_ID
            {
                get { return (int)this["Customer_ID"]; }
                set { this["Customer_ID"] = value; }
            }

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
            /// The bool columns also start as DBNull, not false, so reading one before it is set
            /// throws rather than returning false.
            /// </summary>
            public bool Deceased
            {
                get { return (bool)this["Deceased"]; }
                set { this["Deceased"] = value; }
            }

            public bool HaveNBActor
            {
                get { return (bool)this["HaveNBActor"]; }
                set { this["HaveNBActor"] = value; }
            }

            public bool AnaesthesiaWanted
            {
                get { return (bool)this["AnaesthesiaWanted"]; }
                set { this["AnaesthesiaWanted"] = value; }
            }

            public DateTime RegQuitted
            {
                // Throws InvalidCastException when the date is missing, since DBNull cannot be
                // unboxed to DateTime.
                get { return (DateTime)this["RegQuitted"]; }
                set { this["RegQuitted"] = value; }
            }

            public bool SMS
            {
                get { return (bool)this["SMS"]; }
                set { this["SMS"] = value; }
            }

            /// <summary>
            /// String columns are no exception: (string) on DBNull throws too, so an unset
            /// HealthGroup does not read as null.
            /// </summary>
            public string HealthGroup
            {
                get { return (string)this["HealthGroup"]; }
                set { this["HealthGroup"] = value; }
            }

            public string GuardianName1
            {
                get { return (string)this["GuardianName1"]; }
                set { this["GuardianName1"] = value; }
            }

            public string GuardianName2
            {
                get { return (string)this["GuardianName2"]; }
                set { this["GuardianName2"] = value; }
            }
        }
    }
}
