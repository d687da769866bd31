/*
 * Builds the schema description of the JournalImport import table. A Table stamped with the
 * class's OrderNum is added to objDB.Tables, given its columns through Fields.Add and then
 * returned. Most columns are declared from Opus51 with number zero, even though the table itself
 * is declared from Opus61, while later columns carry their own Opus60 version and number.
 * Non-nullable bit columns get their default through the Fields indexer right after they are
 * added, while a few later columns pass "0" inside the Add call itself. EcoExport_ID is declared
 * twice so that its nullability changes between two numbered steps.
 */
namespace OPUS.DataAccess
{
    /// <summary> Create the SQL statements for the opus database</summary>
    internal partial class OpusTables
    {
        /// <summary>
        /// The attribute registers the table with Opus61 and 0, and the Table constructor below
        /// repeats that same version and zero.
        /// </summary>
        [OpusDB("JournalImport", 29020, OpusAppVer.Opus61, 0, OpusTableType.Import)]
        public Table JournalImport()
        {
            // tnumber stays 0 and is reused for every column that has no explicit number, so it
            // pairs with Opus51 and with Opus61 below.
            short tnumber = 0;
            Table tbl = new Table("JournalImport", OpusAppVer.Opus61, tnumber, "JournalImport");

            tbl.OrderNum = OrderNum;
            // The table goes into objDB.Tables before it has any columns. All later column
            // additions go through tbl.
            objDB.Tables.Add(tbl);
            // ID is added with two flags, the first false and the second true. The recall import
            // tables use the same pattern on the GUID columns they describe as "ID of the row".
            tbl.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber, "Which user was logged in when row was created");
            tbl.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("AnBetID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("PriceList_GUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("Price_GUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("FaktID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("BetID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("KretsID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("TidsDebTid", FieldType.opSmallInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("Takst", FieldType.opChar, 1, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("Kode", FieldType.opSmallInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("CodeX", FieldType.opSmallInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("CodeY", FieldType.opSmallInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("TakstID", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("InternalCode", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("PriceCode", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, tnumber);
            // Tekst is the only column in this table declared with opNvarchar, and its length of
            // 4000 is the largest here.
            tbl.Fields.Add("Tekst", FieldType.opNvarchar, 4000, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("Tann", FieldType.opSmallInt, true, OpusAppVer.Opus51, tnumber);
            // FL1 to FL5 are non-nullable bit columns, and each gets "0" as its default straight
            // after Add, because the indexer can only find a column once it has been added.
            tbl.Fields.Add("FL1", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["FL1"].Default = "0";
            tbl.Fields.Add("FL2", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["FL2"].Default = "0";
            tbl.Fields.Add("FL3", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["FL3"].Default = "0";
            tbl.Fields.Add("FL4", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["FL4"].Default = "0";
            tbl.Fields.Add("FL5", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["FL5"].Default = "0";
            tbl.Fields.Add("Surface", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("RootSurface", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("RootCanal", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus51, tnumber);
            // Fakturert, Skjult, Trans, Garanti, TVR99 and ForhojdErs follow the same pattern of a
            // non-nullable bit column with a "0" default set afterwards.
            tbl.Fields.Add("Fakturert", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["Fakturert"].Default = "0";
            tbl.Fields.Add("Status", FieldType.opChar, 1, true, OpusAppVer.Opus51, tnumber);
            // Every opFloat column in this table is nullable except RefBel further down, which is
            // non-nullable and takes "0" inside its Add call.
            tbl.Fields.Add("Hon", FieldType.opFloat, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("FkHon", FieldType.opFloat, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("RefHon", FieldType.opFloat, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("AHon", FieldType.opFloat, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("RefTB", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("RefTBID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("Skjult", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["Skjult"].Default = "0";
            tbl.Fields.Add("Trans", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["Trans"].Default = "0";
            tbl.Fields.Add("OldFaktId", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("KvittNr", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("SubID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("FaktHon", FieldType.opFloat, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("Garanti", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["Garanti"].Default = "0";
            tbl.Fields.Add("Fordeling", FieldType.opVarchar, 2, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("TVRID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("RefDato", FieldType.opDateTime, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("SignDato", FieldType.opDateTime, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("Debitering", FieldType.opChar, 1, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("MvaSats", FieldType.opFloat, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("FkHon2", FieldType.opFloat, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("TVR99", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["TVR99"].Default = "0";
            tbl.Fields.Add("SBID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("Refusjon", FieldType.opSmallInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("ForhojdErs", FieldType.opBit, false, OpusAppVer.Opus51, tnumber);
            tbl.Fields["ForhojdErs"].Default = "0";
            tbl.Fields.Add("UtskTekst", FieldType.opVarchar, 300, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("AID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("ICD10", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("NCSP", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("TransHon", FieldType.opFloat, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("RotFlate", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("TakstIDText", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("PNoteID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("PNoteSubID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("Jaw", FieldType.opSmallInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("AdditionalCharge", FieldType.opSmallInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("TakstIDRef", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("FkHon1", FieldType.opFloat, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("OrgKode", FieldType.opSmallInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("FkHonTime", FieldType.opFloat, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("TSID", FieldType.opInt, true, OpusAppVer.Opus51, tnumber);
            tbl.Fields.Add("BehDato", FieldType.opDateTime, true, OpusAppVer.Opus51, tnumber);
            // The first EcoExport_ID declaration is nullable from Opus51 number 299 and carries an
            // empty text with Opus51 and 322 as its trailing pair. The next line declares the
            // column non-nullable with "0" from that same Opus51 and 322, so the two lines must
            // agree on that pair.
            tbl.Fields.Add("EcoExport_ID", FieldType.opInt, true, OpusAppVer.Opus51, 299, "", OpusAppVer.Opus51, 322);
            tbl.Fields.Add("EcoExport_ID", FieldType.opInt, false, "0", OpusAppVer.Opus51, 322);
            tbl.Fields.Add("FaktKvittRecallIntervall", FieldType.opSmallInt, true, OpusAppVer.Opus51, 304);

            // From here on, columns are declared under Opus60, each with its own explicit number
            // (1160, 1329, 1344, 1373, 1376) instead of tnumber.
            tbl.Fields.Add("EcoClosedToZero", FieldType.opBit, true, OpusAppVer.Opus60, 1160, "If the dentalrecord rows sum is Zero they are marked by true");

            // InsuranceSystem and RefBel pass "0" directly in the Add call, unlike the bit columns
            // above that set Default afterwards.
            tbl.Fields.Add("InsuranceSystem", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1329);

            tbl.Fields.Add("RefBel", FieldType.opFloat, false, "0", OpusAppVer.Opus60, 1344);

            // DiagnosisCode and ToothPosition share number 1373, so they are declared at the same
            // step.
            tbl.Fields.Add("DiagnosisCode", FieldType.opVarchar, 5, true, OpusAppVer.Opus60, 1373);
            tbl.Fields.Add("ToothPosition", FieldType.opVarchar, 2, true, OpusAppVer.Opus60, 1373);

            tbl.Fields.Add("TechnicanAmount", FieldType.opFloat, true, OpusAppVer.Opus60, 1376);

            // OldActorID and OldID use Opus61 with tnumber, the same version and number as the
            // table itself, unlike the Opus51 and Opus60 columns above.
            tbl.Fields.Add("OldActorID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber);
            tbl.Fields.Add("OldID", FieldType.opInt, true, OpusAppVer.Opus61, tnumber);

            return tbl;
        }
    }
}
