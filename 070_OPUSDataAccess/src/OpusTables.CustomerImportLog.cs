/*
 * Builds the schema description of the CustomerImportLog import table and returns it to the
 * caller. A Table is created, given the class's current OrderNum, added to objDB.Tables, and then
 * filled column by column through Fields.Add. Some columns get a default straight after they are
 * added. Every column is declared from Opus61 with number zero, except Picture, which is declared
 * twice so that its type changes at Opus70.
 */
namespace OPUS.DataAccess
{
    /// <summary> Create the SQL statements for the opus database</summary>
    internal partial class OpusTables
    {
        /// <summary>
        /// The fourth attribute argument is 0, the same value the method keeps in tnumber and
        /// passes for the table and almost every column.
        /// </summary>
        [OpusDB("CustomerImportLog", 29007, OpusAppVer.Opus61, 0, OpusTableType.Import)]
        public Table CustomerImportLog()
        {
            // tnumber is the number paired with Opus61 for the table and each column below, so
            // changing it moves all of them together. The replacement Picture column is the
            // exception, because it carries its own explicit 1934.
            short tnumber = 0;
            Table tbl = new Table("CustomerImportLog", OpusAppVer.Opus61, tnumber, "CustomerImportLog");

            // OrderNum is read from the enclosing OpusTables instance, so the table gets whatever
            // that shared member holds when this method runs.
            tbl.OrderNum = OrderNum;
            objDB.Tables.Add(tbl);
            // ActorID is the only column here added with two flags instead of one, and both flags
            // are false.
            tbl.Fields.Add("ActorID", FieldType.opInt, false, false, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("RespEmployee_ID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("RespBusiness_ID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("CustomerNo", FieldType.opInt, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("ClassicID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("ActorType", FieldType.opInt, false, OpusAppVer.Opus61, tnumber);
            // Default is set through the name indexer, so it has to come after the Add call that
            // creates the column. Here non-nullable ActorType gets "0".
            tbl.Fields["ActorType"].Default = "0";
            tbl.Fields.Add("RegDate", FieldType.opDateTime, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("RevDate", FieldType.opDateTime, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Active", FieldType.opBit, false, OpusAppVer.Opus61, tnumber);
            // Active is non-nullable with default "1". Of the other bit columns, HaveNBActor
            // defaults to "0" and Import has no default at all.
            tbl.Fields["Active"].Default = "1";
            tbl.Fields.Add("Notes", FieldType.opVarchar, 2000, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("CreationType", FieldType.opTinyInt, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Country", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("HaveNBActor", FieldType.opBit, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields["HaveNBActor"].Default = "0";
            tbl.Fields.Add("Email", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("OrgNo", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("CompanyName", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Title", FieldType.opVarchar, 20, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("FirstName", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("LastName", FieldType.opVarchar, 50, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Initials", FieldType.opVarchar, 6, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("BirthDate", FieldType.opDateTime, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("PersonalNo", FieldType.opVarchar, 6, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Sex", FieldType.opTinyInt, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Profession", FieldType.opVarchar, 60, true, OpusAppVer.Opus61, tnumber);
            // Picture is declared twice. This opImage column carries the "[Deprecated]" text and
            // has Opus70 with 1934 as its trailing pair. The next line starts the opVarbinaryMAX
            // column at that same pair, so both lines must keep the same version and number.
            tbl.Fields.Add("Picture", FieldType.opImage, true, OpusAppVer.Opus61, tnumber, "[Deprecated]",
                OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("Picture", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("AccountType", FieldType.opSmallInt, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("AccountNumber", FieldType.opVarchar, 20, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Specialist", FieldType.opInt, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Home", FieldType.opVarchar, 30, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Work", FieldType.opVarchar, 30, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Mobile", FieldType.opVarchar, 30, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Fax", FieldType.opVarchar, 30, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("OldActorID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("Import", FieldType.opBit, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("ErrorCode", FieldType.opSmallInt, true, OpusAppVer.Opus61, tnumber);
            
            return tbl;
        }
    }
}
