// Typed DataSet: UIDental builds one "Record" row per journal entry and sends it to
// DentalWebService.InsertRecord, whose RecordModifier.InsertRecord (022) maps these columns to the insert procedure's
// parameters.
using System;
using System.Data;

namespace OPUS.BusinessLogic.Migrated.OPUS.Data.Dental
{
    [Serializable]
    public partial class DSRecord : DataSet
    {
        public DSRecord()
        {
            DataSetName = "DSRecord";
            // The table constructor adds every column, so a new DSRecord can take rows at once.
            Tables.Add(new RecordDataTable());
        }

        public RecordDataTable Record
        {
            // Looks the table up by name on each read. If no table named Record exists, the lookup
            // gives null and this returns null.
            get { return (RecordDataTable)Tables["Record"]; }
        }

        [Serializable]
        public partial class RecordDataTable : TypedTableBase<RecordRow>
        {
            public RecordDataTable()
            {
                // Column names and types are what the insert side maps to procedure parameters, so
                // renaming or retyping a column changes what reaches the database.
                TableName = "Record";
                Columns.Add("BID", typeof(int));
                Columns.Add("RID", typeof(int));
                Columns.Add("PID", typeof(int));
                Columns.Add("Kode", typeof(short));
                Columns.Add("Tekst", typeof(string));
                Columns.Add("Fakturert", typeof(bool));
                Columns.Add("Status", typeof(string));
                Columns.Add("Hon", typeof(decimal));
                Columns.Add("Takst", typeof(string));
                Columns.Add("UtskTekst", typeof(string));
                Columns.Add("TakstID", typeof(string));
                Columns.Add("User_ID", typeof(int));
                Columns.Add("InternalCode", typeof(string));
                Columns.Add("PriceCode", typeof(string));
                // Guid, DateTime and the other columns have no default and stay DBNull until set.
                Columns.Add("PriceList_GUID", typeof(Guid));
                Columns.Add("Price_GUID", typeof(Guid));
                Columns.Add("TVR99", typeof(bool));
                Columns.Add("FKHon", typeof(decimal));
                Columns.Add("FKHon2", typeof(decimal));
                Columns.Add("Fordeling", typeof(string));
                Columns.Add("Garanti", typeof(bool));
                Columns.Add("AID", typeof(int));
                Columns.Add("ForhojdErs", typeof(bool));
                Columns.Add("AHon", typeof(decimal));
                Columns.Add("CodeX", typeof(short));
                Columns.Add("CodeY", typeof(short));
                Columns.Add("RefTBID", typeof(int));
                Columns.Add("StudentActor_ID", typeof(int));
                Columns.Add("BehDato", typeof(DateTime));
            }

            public RecordRow this[int index]
            {
                // The cast holds because NewRowFromBuilder makes every row of this table a
                // RecordRow.
                get { return (RecordRow)Rows[index]; }
            }

            public void AddRecordRow(RecordRow row)
            {
                Rows.Add(row);
            }

            protected override DataTable CreateInstance()
            {
                // Lets DataTable.Clone and Copy produce a RecordDataTable rather than a plain
                // DataTable.
                return new RecordDataTable();
            }

            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                // Called by NewRow, which is how every row of this table becomes a RecordRow.
                return new RecordRow(builder);
            }

            protected override Type GetRowType()
            {
                return typeof(RecordRow);
            }
        }

        public partial class RecordRow : DataRow
        {
            /// <summary>
            /// Internal, so outside code gets rows only through the table's NewRow.
            /// </summary>
            internal RecordRow(DataRowBuilder builder) : base(builder)
            {
            }

            public int StudentActor_ID
            {
                // Unboxing throws InvalidCastException while the value is DBNull, so set the
                // column before reading it.
                get { return (int)this["StudentActor_ID"]; }
                set { this["StudentActor_ID"] = value; }
            }
        }
    }
}
