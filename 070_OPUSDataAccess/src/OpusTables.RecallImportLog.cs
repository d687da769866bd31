/*
 * Builds the schema description of the RecallImportLog import table and returns it. The Table is
 * given the class's OrderNum and added to objDB.Tables, and then receives the same fifteen columns
 * as RecallImport, in the same order and with the same types and flags. Twelve columns are
 * declared from Opus60 and three Old columns from Opus61, all with tnumber zero, while the table
 * itself is declared from Opus61.
 */
namespace OPUS.DataAccess
{
    /// <summary> Create the SQL statements for the opus database</summary>
    internal partial class OpusTables
    {
        /// <summary>RecallImportLog</summary>
        /// <returns>A Table object for RecallImportLog</returns>
        [OpusDB("RecallImportLog", 29011, OpusAppVer.Opus61, 0, OpusTableType.Import)]
        public Table RecallImportLog()
        {
            // tnumber is 0 and is used as the number for the table and for each column, matching
            // the 0 in the attribute.
            short tnumber = 0;
            Table tbl = new Table("RecallImportLog", OpusAppVer.Opus61, tnumber, "The table is created when importing patient recalls. It is used for logging patient recalls.");

            // The table copies the current OrderNum of the enclosing OpusTables instance, so its
            // value depends on that shared member at call time.
            tbl.OrderNum = OrderNum;
            objDB.Tables.Add(tbl);
            // RecallGUID takes two flags, false and true, and is the only column here that does.
            tbl.Fields.Add("RecallGUID", FieldType.opUniqueidentifier, false, true, OpusAppVer.Opus60, tnumber, "ID of the row");
            tbl.Fields.Add("TS_Recall", FieldType.opTimestamp, false, OpusAppVer.Opus60, tnumber, "Timestamp");
            tbl.Fields.Add("Patient_ID", FieldType.opInt, false, OpusAppVer.Opus60, tnumber, "Patient actor ID");
            tbl.Fields.Add("Business_ID", FieldType.opInt, false, OpusAppVer.Opus60, tnumber, "Business actor ID");
            tbl.Fields.Add("Employee_ID", FieldType.opInt, true, OpusAppVer.Opus60, tnumber, "Employee actor ID");
            // BookingModel_ID is nullable, while Patient_ID and Business_ID above are not, so only
            // the employee and booking model may be absent.
            tbl.Fields.Add("BookingModel_ID", FieldType.opInt, true, OpusAppVer.Opus60, tnumber, "BookingModel ID from BookingModelObject or NULL");
            tbl.Fields.Add("RecallInterval", FieldType.opTinyInt, false, OpusAppVer.Opus60, tnumber, "Interval in months");
            tbl.Fields.Add("LastRecall", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, tnumber, "Date of last recall");
            // NextRecall is non-nullable and LastRecall is nullable, the same split as in
            // RecallImport.
            tbl.Fields.Add("NextRecall", FieldType.opSmallDateTime, false, OpusAppVer.Opus60, tnumber, "Date of next recall");
            tbl.Fields.Add("BookingDuration", FieldType.opTinyInt, false, OpusAppVer.Opus60, tnumber, "Duration of booking in minutes");
            tbl.Fields.Add("SchedulerText", FieldType.opVarchar, 100, true, OpusAppVer.Opus60, tnumber, "Text displayed in the timebook for the bookings");
            tbl.Fields.Add("Notes", FieldType.opVarchar, 100, true, OpusAppVer.Opus60, tnumber, "Notes");

            // The Old columns start at Opus61 and are nullable, so rows from the Opus60 column set
            // still fit.
            tbl.Fields.Add("OldActorID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber, "Old patient actor ID");
            tbl.Fields.Add("OldRespBusiness_ID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber, "Old business actor ID");
            tbl.Fields.Add("OldRespEmployee_ID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber, "Old employee actor ID");
            
            return tbl;
        }
    }
}
