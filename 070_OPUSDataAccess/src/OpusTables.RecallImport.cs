/*
 * Builds the schema description of the RecallImport import table. The Table gets the class's
 * OrderNum, is added to objDB.Tables, receives twelve columns declared from Opus60 and three Old
 * columns from Opus61, and is returned. Every column uses tnumber as its number. The column list
 * matches RecallImportLog name for name, type for type and flag for flag, and only the table
 * description differs.
 */
namespace OPUS.DataAccess
{
    /// <summary> Create the SQL statements for the opus database</summary>
    internal partial class OpusTables
    {
        /// <summary>RecallImport</summary>
        /// <returns>A Table object for RecallImport</returns>
        [OpusDB("RecallImport", 29010, OpusAppVer.Opus61, 0, OpusTableType.Import)]
        public Table RecallImport()
        {
            // tnumber is 0 and pairs with both Opus60 and Opus61 below, even though the table
            // itself is declared from Opus61.
            short tnumber = 0;
            Table tbl = new Table("RecallImport", OpusAppVer.Opus61, tnumber, "The table is created and used when importing patient recalls");

            tbl.OrderNum = OrderNum;
            objDB.Tables.Add(tbl);
            // RecallGUID is the only column here added with two flags, false and then true, as the
            // ID columns of the other import tables are.
            tbl.Fields.Add("RecallGUID", FieldType.opUniqueidentifier, false, true, OpusAppVer.Opus60, tnumber, "ID of the row");
            tbl.Fields.Add("TS_Recall", FieldType.opTimestamp, false, OpusAppVer.Opus60, tnumber, "Timestamp");
            tbl.Fields.Add("Patient_ID", FieldType.opInt, false, OpusAppVer.Opus60, tnumber, "Patient actor ID");
            tbl.Fields.Add("Business_ID", FieldType.opInt, false, OpusAppVer.Opus60, tnumber, "Business actor ID");
            tbl.Fields.Add("Employee_ID", FieldType.opInt, true, OpusAppVer.Opus60, tnumber, "Employee actor ID");
            tbl.Fields.Add("BookingModel_ID", FieldType.opInt, true, OpusAppVer.Opus60, tnumber, "BookingModel ID from BookingModelObject or NULL");
            // RecallInterval and BookingDuration are non-nullable opTinyInt columns. For example,
            // a six-month recall is stored as 6 and a half-hour booking as 30.
            tbl.Fields.Add("RecallInterval", FieldType.opTinyInt, false, OpusAppVer.Opus60, tnumber, "Interval in months");
            // LastRecall may be null, while NextRecall is non-nullable, so every row carries a
            // next recall date.
            tbl.Fields.Add("LastRecall", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, tnumber, "Date of last recall");
            tbl.Fields.Add("NextRecall", FieldType.opSmallDateTime, false, OpusAppVer.Opus60, tnumber, "Date of next recall");
            tbl.Fields.Add("BookingDuration", FieldType.opTinyInt, false, OpusAppVer.Opus60, tnumber, "Duration of booking in minutes");
            tbl.Fields.Add("SchedulerText", FieldType.opVarchar, 100, true, OpusAppVer.Opus60, tnumber, "Text displayed in the timebook for the bookings");
            tbl.Fields.Add("Notes", FieldType.opVarchar, 100, true, OpusAppVer.Opus60, tnumber, "Notes");

            // The three Old columns are nullable and start at Opus61, the table's own version,
            // after the Opus60 columns above.
            tbl.Fields.Add("OldActorID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber, "Old patient actor ID");
            tbl.Fields.Add("OldRespBusiness_ID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber, "Old business actor ID");
            tbl.Fields.Add("OldRespEmployee_ID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber, "Old employee actor ID");
            
            return tbl;
        }
    }
}
