/*
 * Builds the RecallTimeDesiresImport table description and registers it in objDB.Tables with the
 * class's OrderNum before returning it. It is the only table in this group declared from Opus62
 * instead of Opus61, and all of its columns also use Opus62 with tnumber zero.
 */
namespace OPUS.DataAccess
{
    /// <summary>
    /// Create the SQL statements for the recall time desires import table
    /// </summary>
    internal partial class OpusTables
    {
        /// <summary>
        /// Adds a table of type import called RecallTimeDesiresImport to the Tables collection.
        /// </summary>
        [OpusDB("RecallTimeDesiresImport", 29013, OpusAppVer.Opus62, 0, OpusTableType.Import)]
        public Table TableRecallTimeDesiresImport()
        {
            short tnumber = 0;
            Table tbl = new Table("RecallTimeDesiresImport", OpusAppVer.Opus62, tnumber, "The table is used when importing desired recall times for patients");

            tbl.OrderNum = OrderNum;
            objDB.Tables.Add(tbl);
            // RecallTimeDesiresGUID is added with two flags, false and then true, like the ID
            // columns of the other import tables.
            tbl.Fields.Add("RecallTimeDesiresGUID", FieldType.opUniqueidentifier, false, true, OpusAppVer.Opus62, tnumber, "ID of the row");
            // RecallSetting_GUID is non-nullable and has the same opUniqueidentifier type as
            // RecallSettingGUID in RecallSettingImport.
            tbl.Fields.Add("RecallSetting_GUID", FieldType.opUniqueidentifier, false, OpusAppVer.Opus62, tnumber, "RecallSetting GUID");
            // DayIndex counts from Monday as 1, so a Wednesday request is stored as 3 and a Sunday
            // request as 7.
            tbl.Fields.Add("DayIndex", FieldType.opTinyInt, false, OpusAppVer.Opus62, tnumber, "1 = monday, 2 = tuesday, ..., 7 = sunday.");
            tbl.Fields.Add("StartTime", FieldType.opSmallDateTime, false, OpusAppVer.Opus62, tnumber, "Start time of the desired period. The date part is disregarded.");
            tbl.Fields.Add("EndTime", FieldType.opSmallDateTime, false, OpusAppVer.Opus62, tnumber, "End time of the desired period. The date part is disregarded.");

            // Import is the only nullable column in this table.
            tbl.Fields.Add("Import", FieldType.opBit, true, OpusAppVer.Opus62, tnumber, "Import");

            return tbl;
        }
    }
}
