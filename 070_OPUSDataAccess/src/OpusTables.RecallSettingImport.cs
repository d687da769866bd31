/*
 * Builds the RecallSettingImport table description and returns it after giving it the class's
 * OrderNum and placing it in objDB.Tables. The per-patient setting columns are declared from
 * Opus60 and OldActorID from Opus61, all with tnumber zero. The method name
 * TableRecallSettingImport differs from the table name, which comes only from the attribute and
 * the Table constructor.
 */
namespace OPUS.DataAccess
{
    /// <summary>
    /// Create the SQL statements for the recall setting import table
    /// </summary>
    internal partial class OpusTables
    {
        /// <summary>
        /// Adds a table of type import called RecallSettingImport to the Tables collection.
        /// </summary>
        [OpusDB("RecallSettingImport", 29012, OpusAppVer.Opus61, 0, OpusTableType.Import)]
        public Table TableRecallSettingImport()
        {
            // tnumber is 0, the same value as the fourth attribute argument, and it is used for
            // every column below.
            short tnumber = 0;
            Table tbl = new Table("RecallSettingImport", OpusAppVer.Opus61, tnumber, "The table is used when importing recall settings for patients");

            tbl.OrderNum = OrderNum;
            objDB.Tables.Add(tbl);
            // RecallSettingGUID is the only column added with two flags, false and then true, as
            // the other import tables do for their row IDs.
            tbl.Fields.Add("RecallSettingGUID", FieldType.opUniqueidentifier, false, true, OpusAppVer.Opus60, tnumber, "ID of the row");
            tbl.Fields.Add("TS_RecallSetting", FieldType.opTimestamp, false, OpusAppVer.Opus60, tnumber, "Timestamp");
            tbl.Fields.Add("Patient_ID", FieldType.opInt, false, OpusAppVer.Opus60, tnumber, "Patient actor ID");
            // NotifyType holds a sum of flags. A patient to be reached by email and SMS gets 2 + 4
            // = 6, and 0 means no notice.
            tbl.Fields.Add("NotifyType", FieldType.opTinyInt, false, OpusAppVer.Opus60, tnumber, "Bitwise enum how the patient should be notified: 0 = None, 1 = CallingCard, 2 = Email, 4 = SMS.");
            tbl.Fields.Add("Notes", FieldType.opVarchar, 500, true, OpusAppVer.Opus60, tnumber, "Notes");
            // TimeDesires, SelfCaller and Blank are non-nullable bit columns with no Default set
            // here, unlike the bit columns in CustomerImportLog and JournalImport.
            tbl.Fields.Add("TimeDesires", FieldType.opBit, false, OpusAppVer.Opus60, tnumber, "1 if the patient has specific requests about the time, otherwise 0.");
            tbl.Fields.Add("SelfCaller", FieldType.opBit, false, OpusAppVer.Opus60, tnumber, "1 if the patient wants to call the clinic himself/herself, otherwise 0.");
            tbl.Fields.Add("Blank", FieldType.opBit, false, OpusAppVer.Opus60, tnumber, "1 if the patient wants a blank appointment notice, otherwise 0.");

            tbl.Fields.Add("OldActorID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber, "Old patient actor ID");
            
            return tbl;
        }
    }
}
