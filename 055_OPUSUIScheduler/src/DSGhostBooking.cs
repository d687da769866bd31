// Typed DataSet of UIScheduler.SetToWaitingList, which moves a booking to a waiting list, and of the waiting-list save
// it hands it to (022's Facade.SaveDynamicWaitingList): the tables GhostBooking, Period,
// lnkBookingTreatment and BookingHistory with the columns that SetToWaitingList fills and the modifiers
// (WaitingListModifier, PeriodModifier, BookingModifier, BookingHistoryModifier) write. Keys and relations are
// added by SetToWaitingList itself.
using System;
using System.Data;

namespace OPUS.Data.Scheduler
{
    [Serializable]
    public partial class DSGhostBooking : DataSet
    {
        public DSGhostBooking()
        {
            // DataSetName is the root element name that GetXml and WriteXml use for this set.
            DataSetName = "DSGhostBooking";
            // The four getters below find each table by name, so the TableName that each table
            // constructor sets must match the string its getter uses. A name that is not found
            // makes the getter return null. The order of the adds does not matter to the getters.
            Tables.Add(new GhostBookingDataTable());
            Tables.Add(new PeriodDataTable());
            Tables.Add(new lnkBookingTreatmentDataTable());
            Tables.Add(new BookingHistoryDataTable());
        }

        public GhostBookingDataTable GhostBooking
        {
            // The cast holds because the constructor added this typed table under that name.
            get { return (GhostBookingDataTable)Tables["GhostBooking"]; }
        }

        public PeriodDataTable Period
        {
            get { return (PeriodDataTable)Tables["Period"]; }
        }

        public lnkBookingTreatmentDataTable lnkBookingTreatment
        {
            get { return (lnkBookingTreatmentDataTable)Tables["lnkBookingTreatment"]; }
        }

        public BookingHistoryDataTable BookingHistory
        {
            get { return (BookingHistoryDataTable)Tables["BookingHistory"]; }
        }

        [Serializable]
        public partial class GhostBookingDataTable : TypedTableBase<GhostBookingRow>
        {
            /// <summary>
            /// No column gets a default and AllowDBNull stays true, so every field of a new row is
            /// DBNull until it is set. The typed getters on the row throw InvalidCastException if
            /// read before then.
            /// </summary>
            public GhostBookingDataTable()
            {
                TableName = "GhostBooking";
                // These column names are the strings that the row properties index by. If a name
                // here is renamed without its property, that property throws ArgumentException
                // when used.
                Columns.Add("GhostBookingID", typeof(int));
                Columns.Add("Business_ID", typeof(int));
                Columns.Add("BookingDuration_ID", typeof(int));
                Columns.Add("Meeting_ID", typeof(int));
                Columns.Add("BookingCategory_GUID", typeof(Guid));
                Columns.Add("RegByUser_ID", typeof(int));
                Columns.Add("RegDate", typeof(DateTime));
                Columns.Add("RevDate", typeof(DateTime));
                Columns.Add("Duration", typeof(int));
                Columns.Add("AllDayEvent", typeof(bool));
                Columns.Add("IsRecurring", typeof(bool));
                Columns.Add("Description", typeof(string));
                Columns.Add("BookingCode", typeof(int));
                Columns.Add("Busy", typeof(bool));
                Columns.Add("Private", typeof(bool));
                Columns.Add("Actor_ID", typeof(int));
                Columns.Add("RespEmployee_ID", typeof(int));
                Columns.Add("OriginalBooking_ID", typeof(int));
                Columns.Add("GhostType", typeof(byte));
                Columns.Add("ShortNotice", typeof(bool));
                Columns.Add("Priority", typeof(byte));
                Columns.Add("Notes", typeof(string));
                Columns.Add("TS_Booking", typeof(byte[]));
                Columns.Add("WaitinglistCategory_GUID", typeof(Guid));
                Columns.Add("Difficulty", typeof(byte));
            }

            /// <summary>
            /// NewRow builds the row through NewRowFromBuilder below, so the cast always succeeds.
            /// The row stays detached, and not part of Rows, until it is added.
            /// </summary>
            public GhostBookingRow NewGhostBookingRow() { return (GhostBookingRow)NewRow(); }

            /// <summary>
            /// Arrays of rows that the table creates, such as Select results, are built with this
            /// type.
            /// </summary>
            protected override Type GetRowType() { return typeof(GhostBookingRow); }
            /// <summary>
            /// Clone and Copy create their new table through this, so they return this typed class
            /// and not a plain DataTable.
            /// </summary>
            protected override DataTable CreateInstance() { return new GhostBookingDataTable(); }
            /// <summary>
            /// This is the only place these rows are constructed, which is why the row constructor
            /// can be internal.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new GhostBookingRow(builder); }
        }

        public partial class GhostBookingRow : DataRow
        {
            internal GhostBookingRow(DataRowBuilder builder) : base(builder) { }

            /// <summary>
            /// Each property unboxes the stored value to its exact type. DBNull throws
            /// InvalidCastException, so callers must set a column, or test it with IsNull, before
            /// reading it.
            /// </summary>
            public int GhostBookingID { get { return (int)this["GhostBookingID"]; } set { this["GhostBookingID"] = value; } }
            public int Business_ID { get { return (int)this["Business_ID"]; } set { this["Business_ID"] = value; } }
            public int BookingDuration_ID { get { return (int)this["BookingDuration_ID"]; } set { this["BookingDuration_ID"] = value; } }
            public int Meeting_ID { get { return (int)this["Meeting_ID"]; } set { this["Meeting_ID"] = value; } }
            public Guid BookingCategory_GUID { get { return (Guid)this["BookingCategory_GUID"]; } set { this["BookingCategory_GUID"] = value; } }
            public int RegByUser_ID { get { return (int)this["RegByUser_ID"]; } set { this["RegByUser_ID"] = value; } }
            public DateTime RegDate { get { return (DateTime)this["RegDate"]; } set { this["RegDate"] = value; } }
            public DateTime RevDate { get { return (DateTime)this["RevDate"]; } set { this["RevDate"] = value; } }
            public int Duration { get { return (int)this["Duration"]; } set { this["Duration"] = value; } }
            public bool AllDayEvent { get { return (bool)this["AllDayEvent"]; } set { this["AllDayEvent"] = value; } }
            public bool IsRecurring { get { return (bool)this["IsRecurring"]; } set { this["IsRecurring"] = value; } }
            /// <summary>
            /// The string getters throw on DBNull as well, rather than returning null.
            /// </summary>
            public string Description { get { return (string)this["Description"]; } set { this["Description"] = value; } }
            public int BookingCode { get { return (int)this["BookingCode"]; } set { this["BookingCode"] = value; } }
            public bool Busy { get { return (bool)this["Busy"]; } set { this["Busy"] = value; } }
            public bool Private { get { return (bool)this["Private"]; } set { this["Private"] = value; } }
            public int Actor_ID { get { return (int)this["Actor_ID"]; } set { this["Actor_ID"] = value; } }
            public int RespEmployee_ID { get { return (int)this["RespEmployee_ID"]; } set { this["RespEmployee_ID"] = value; } }
            public int OriginalBooking_ID { get { return (int)this["OriginalBooking_ID"]; } set { this["OriginalBooking_ID"] = value; } }
            public byte GhostType { get { return (byte)this["GhostType"]; } set { this["GhostType"] = value; } }
            public bool ShortNotice { get { return (bool)this["ShortNotice"]; } set { this["ShortNotice"] = value; } }
            public byte Priority { get { return (byte)this["Priority"]; } set { this["Priority"] = value; } }
            public string Notes { get { return (string)this["Notes"]; } set { this["Notes"] = value; } }
            public byte[] TS_Booking { get { return (byte[])this["TS_Booking"]; } set { this["TS_Booking"] = value; } }
            public Guid WaitinglistCategory_GUID { get { return (Guid)this["WaitinglistCategory_GUID"]; } set { this["WaitinglistCategory_GUID"] = value; } }
            public byte Difficulty { get { return (byte)this["Difficulty"]; } set { this["Difficulty"] = value; } }
        }

        [Serializable]
        public partial class PeriodDataTable : TypedTableBase<PeriodRow>
        {
            /// <summary>
            /// This follows the same pattern as GhostBookingDataTable: no defaults, all columns
            /// nullable, and names that must match the PeriodRow properties.
            /// </summary>
            public PeriodDataTable()
            {
                TableName = "Period";
                Columns.Add("PeriodID", typeof(int));
                Columns.Add("Booking_ID", typeof(int));
                Columns.Add("Employee_ID", typeof(int));
                Columns.Add("PeriodStart", typeof(DateTime));
                Columns.Add("PeriodEnd", typeof(DateTime));
                Columns.Add("PeriodDuration", typeof(int));
                Columns.Add("Pride", typeof(short));
                Columns.Add("TS_Booking", typeof(byte[]));
            }

            /// <summary>
            /// The row is detached and all its fields are DBNull, as with NewGhostBookingRow.
            /// </summary>
            public PeriodRow NewPeriodRow() { return (PeriodRow)NewRow(); }

            protected override Type GetRowType() { return typeof(PeriodRow); }
            protected override DataTable CreateInstance() { return new PeriodDataTable(); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new PeriodRow(builder); }
        }

        public partial class PeriodRow : DataRow
        {
            internal PeriodRow(DataRowBuilder builder) : base(builder) { }

            public int PeriodID { get { return (int)this["PeriodID"]; } set { this["PeriodID"] = value; } }
            public int Booking_ID { get { return (int)this["Booking_ID"]; } set { this["Booking_ID"] = value; } }
            public int Employee_ID { get { return (int)this["Employee_ID"]; } set { this["Employee_ID"] = value; } }
            public DateTime PeriodStart { get { return (DateTime)this["PeriodStart"]; } set { this["PeriodStart"] = value; } }
            public DateTime PeriodEnd { get { return (DateTime)this["PeriodEnd"]; } set { this["PeriodEnd"] = value; } }
            public int PeriodDuration { get { return (int)this["PeriodDuration"]; } set { this["PeriodDuration"] = value; } }
            public short Pride { get { return (short)this["Pride"]; } set { this["Pride"] = value; } }
            public byte[] TS_Booking { get { return (byte[])this["TS_Booking"]; } set { this["TS_Booking"] = value; } }
        }

        [Serializable]
        public partial class lnkBookingTreatmentDataTable : TypedTableBase<lnkBookingTreatmentRow>
        {
            /// <summary>
            /// The Guid columns read back as Guid only after they are set. On a new row they hold
            /// DBNull, and their getters throw.
            /// </summary>
            public lnkBookingTreatmentDataTable()
            {
                TableName = "lnkBookingTreatment";
                Columns.Add("lnkBookingTreatmentID", typeof(int));
                Columns.Add("Booking_ID", typeof(int));
                Columns.Add("Treatment_GUID", typeof(Guid));
                Columns.Add("IsMain", typeof(bool));
                // Amount is decimal, so amounts keep exact decimal digits. Its getter throws on
                // DBNull like the rest.
                Columns.Add("Amount", typeof(decimal));
                Columns.Add("PriceRateType", typeof(short));
                Columns.Add("PriceList_GUID", typeof(Guid));
                Columns.Add("InsurancePriceList_GUID", typeof(Guid));
                Columns.Add("DentalRecord_ID", typeof(int));
                Columns.Add("OldRecord_ID", typeof(int));
            }

            /// <summary>
            /// The row is detached, with every field DBNull, until it is added to Rows.
            /// </summary>
            public lnkBookingTreatmentRow NewlnkBookingTreatmentRow() { return (lnkBookingTreatmentRow)NewRow(); }

            protected override Type GetRowType() { return typeof(lnkBookingTreatmentRow); }
            protected override DataTable CreateInstance() { return new lnkBookingTreatmentDataTable(); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new lnkBookingTreatmentRow(builder); }
        }

        public partial class lnkBookingTreatmentRow : DataRow
        {
            internal lnkBookingTreatmentRow(DataRowBuilder builder) : base(builder) { }

            public int lnkBookingTreatmentID { get { return (int)this["lnkBookingTreatmentID"]; } set { this["lnkBookingTreatmentID"] = value; } }
            public int Booking_ID { get { return (int)this["Booking_ID"]; } set { this["Booking_ID"] = value; } }
            public Guid Treatment_GUID { get { return (Guid)this["Treatment_GUID"]; } set { this["Treatment_GUID"] = value; } }
            public bool IsMain { get { return (bool)this["IsMain"]; } set { this["IsMain"] = value; } }
            public decimal Amount { get { return (decimal)this["Amount"]; } set { this["Amount"] = value; } }
            public short PriceRateType { get { return (short)this["PriceRateType"]; } set { this["PriceRateType"] = value; } }
            public Guid PriceList_GUID { get { return (Guid)this["PriceList_GUID"]; } set { this["PriceList_GUID"] = value; } }
            public Guid InsurancePriceList_GUID { get { return (Guid)this["InsurancePriceList_GUID"]; } set { this["InsurancePriceList_GUID"] = value; } }
            public int DentalRecord_ID { get { return (int)this["DentalRecord_ID"]; } set { this["DentalRecord_ID"] = value; } }
            public int OldRecord_ID { get { return (int)this["OldRecord_ID"]; } set { this["OldRecord_ID"] = value; } }
        }

        [Serializable]
        public partial class BookingHistoryDataTable : TypedTableBase<BookingHistoryRow>
        {
            /// <summary>
            /// This follows the same construction as the other three tables. The row properties in
            /// BookingHistoryRow depend on these exact names and types.
            /// </summary>
            public BookingHistoryDataTable()
            {
                TableName = "BookingHistory";
                Columns.Add("BookingHistoryID", typeof(int));
                Columns.Add("OriginalBooking_ID", typeof(int));
                Columns.Add("OldBooking_ID", typeof(int));
                Columns.Add("NewBooking_ID", typeof(int));
                Columns.Add("Date", typeof(DateTime));
                Columns.Add("User_ID", typeof(int));
                Columns.Add("Type", typeof(short));
                Columns.Add("OnPatientsDemand", typeof(bool));
                Columns.Add("Reason", typeof(string));
                Columns.Add("RescheduledBy", typeof(string));
                Columns.Add("TS_Booking", typeof(byte[]));
            }

            /// <summary>
            /// The new row is detached and empty until it is added to Rows.
            /// </summary>
            public BookingHistoryRow NewBookingHistoryRow() { return (BookingHistoryRow)NewRow(); }

            protected override Type GetRowType() { return typeof(BookingHistoryRow); }
            protected override DataTable CreateInstance() { return new BookingHistoryDataTable(); }
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder) { return new BookingHistoryRow(builder); }
        }

        public partial class BookingHistoryRow : DataRow
        {
            internal BookingHistoryRow(DataRowBuilder builder) : base(builder) { }

            /// <summary>
            /// Setting any of these properties on a row that is already in the table and Unchanged
            /// makes its RowState Modified, which GetChanges then picks up. On a detached row the
            /// value is only stored.
            /// </summary>
            public int BookingHistoryID { get { return (int)this["BookingHistoryID"]; } set { this["BookingHistoryID"] = value; } }
            public int OriginalBooking_ID { get { return (int)this["OriginalBooking_ID"]; } set { this["OriginalBooking_ID"] = value; } }
            public int OldBooking_ID { get { return (int)this["OldBooking_ID"]; } set { this["OldBooking_ID"] = value; } }
            public int NewBooking_ID { get { return (int)this["NewBooking_ID"]; } set { this["NewBooking_ID"] = value; } }
            public DateTime Date { get { return (DateTime)this["Date"]; } set { this["Date"] = value; } }
            public int User_ID { get { return (int)this["User_ID"]; } set { this["User_ID"] = value; } }
            public short Type { get { return (short)this["Type"]; } set { this["Type"] = value; } }
            public bool OnPatientsDemand { get { return (bool)this["OnPatientsDemand"]; } set { this["OnPatientsDemand"] = value; } }
            public string Reason { get { return (string)this["Reason"]; } set { this["Reason"] = value; } }
            public string RescheduledBy { get { return (string)this["RescheduledBy"]; } set { this["RescheduledBy"] = value; } }
            /// <summary>
            /// TS_Booking is read and written as the byte array held in the row. Like the others,
            /// its getter throws while the column is DBNull.
            /// </summary>
            public byte[] TS_Booking { get { return (byte[])this["TS_Booking"]; } set { this["TS_Booking"] = value; } }
        }
    }
}
