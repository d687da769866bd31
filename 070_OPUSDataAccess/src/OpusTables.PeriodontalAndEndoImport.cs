

/*
 * Builds the schema descriptions for three import tables, JournalImportLog, PeriodontalExImport
 * and EndoImport, one method per table. Each method creates a Table at Opus61 with minor version
 * 0, copies the class's shared OrderNum onto it, registers it in the shared objDB.Tables
 * collection and then fills its Fields list before returning it. Every field carries the
 * application version and minor version it belongs to. A column whose definition changes is
 * declared twice under one name: the old entry gets an ending version pair and the new one starts
 * at that same pair.
 */
namespace OPUS.DataAccess
{
    internal partial class OpusTables
    {
        #region Tables

        #region DataTables V7

        #region JournalImportLog
        /// <summary>
        /// The attribute repeats the table name, Opus61 and minor version 0 that the Table
        /// constructor below receives, and tags the table as OpusTableType.Import; the three
        /// methods here carry the consecutive numbers 29021, 29022 and 29023.
        /// </summary>
        [OpusDB("JournalImportLog", 29021, OpusAppVer.Opus61, 0, OpusTableType.Import)]
        public Table JournalImportLog()
        {
            // TableName is passed twice to the constructor, so both name arguments of the Table
            // always match for this table.
            const string TableName = "JournalImportLog";
            short TableMinorVersion = 0;

            Table tbl = new Table(TableName, OpusAppVer.Opus61, TableMinorVersion, TableName);
            tbl.OrderNum = OrderNum;
            // The table is registered in objDB.Tables before any field is added, and the same tbl
            // is returned at the end, so the caller and objDB both get the table built in this
            // method.
            objDB.Tables.Add(tbl);

            // ID is the only JournalImportLog field whose second boolean is true; the key columns
            // of the other two tables pass false there, so keep that argument as it is when
            // copying this line.
            tbl.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus51, TableMinorVersion);
            // The optional trailing string is a free-text description attached to the field; later
            // entries pass an empty string or leave it off.
            tbl.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion, "Which user was logged in when row was created");
            tbl.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("AnBetID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("PriceList_GUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("Price_GUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("FaktID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("BetID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("KretsID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("TidsDebTid", FieldType.opSmallInt, true, OpusAppVer.Opus51, TableMinorVersion);
            // Char and varchar fields pass their length right after the type, so Takst holds
            // exactly one character here, and Status and Debitering further down follow the same
            // one-character form.
            tbl.Fields.Add("Takst", FieldType.opChar, 1, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("Kode", FieldType.opSmallInt, true, OpusAppVer.Opus51, TableMinorVersion);

            tbl.Fields.Add("CodeX", FieldType.opSmallInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("CodeY", FieldType.opSmallInt, true, OpusAppVer.Opus51, TableMinorVersion);

            // The varchar lengths here (10, 6, 10 and 5000) set the most each text column can
            // hold; imported values longer than this must fit the declared length.
            tbl.Fields.Add("TakstID", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("InternalCode", FieldType.opVarchar, 6, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("PriceCode", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("Tekst", FieldType.opVarchar, 5000, true, OpusAppVer.Opus51, TableMinorVersion);

            tbl.Fields.Add("Tann", FieldType.opSmallInt, true, OpusAppVer.Opus51, TableMinorVersion);
            // Non-null bit flags get their default in a second step through the Fields indexer,
            // which looks the field up by name, so each Default assignment must come after its
            // Add; FL1 to FL5 all default to "0".
            tbl.Fields.Add("FL1", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["FL1"].Default = "0";
            tbl.Fields.Add("FL2", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["FL2"].Default = "0";
            tbl.Fields.Add("FL3", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["FL3"].Default = "0";
            tbl.Fields.Add("FL4", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["FL4"].Default = "0";
            tbl.Fields.Add("FL5", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["FL5"].Default = "0";

            tbl.Fields.Add("Surface", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("RootSurface", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("RootCanal", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            // Nearly every column from here down is nullable and tagged Opus51, an earlier version
            // than the table's own Opus61, with the table's minor version 0.
            tbl.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus51, TableMinorVersion);
            // Fakturert, Skjult, Trans, Garanti, TVR99 and ForhojdErs follow the same non-null bit
            // pattern as FL1 to FL5, each with a separate Default of "0".
            tbl.Fields.Add("Fakturert", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["Fakturert"].Default = "0";
            tbl.Fields.Add("Status", FieldType.opChar, 1, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("Hon", FieldType.opFloat, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("FkHon", FieldType.opFloat, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("RefHon", FieldType.opFloat, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("AHon", FieldType.opFloat, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("RefTB", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("RefTBID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("Skjult", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["Skjult"].Default = "0";
            tbl.Fields.Add("Trans", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["Trans"].Default = "0";
            tbl.Fields.Add("OldFaktId", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("KvittNr", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("SubID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("FaktHon", FieldType.opFloat, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("Garanti", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["Garanti"].Default = "0";
            tbl.Fields.Add("Fordeling", FieldType.opVarchar, 2, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("TVRID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("RefDato", FieldType.opDateTime, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("SignDato", FieldType.opDateTime, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("Debitering", FieldType.opChar, 1, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("MvaSats", FieldType.opFloat, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("FkHon2", FieldType.opFloat, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("TVR99", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["TVR99"].Default = "0";
            tbl.Fields.Add("SBID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("Refusjon", FieldType.opSmallInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("ForhojdErs", FieldType.opBit, false, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields["ForhojdErs"].Default = "0";
            tbl.Fields.Add("UtskTekst", FieldType.opVarchar, 300, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("AID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("ICD10", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("NCSP", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("TransHon", FieldType.opFloat, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("RotFlate", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("TakstIDText", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("PNoteID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("PNoteSubID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("Jaw", FieldType.opSmallInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("AdditionalCharge", FieldType.opSmallInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("TakstIDRef", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, TableMinorVersion);

            // Moved FkHon1 into Opus51	(Was not in Opus60 by mistake)
            tbl.Fields.Add("FkHon1", FieldType.opFloat, true, OpusAppVer.Opus51, TableMinorVersion);
            // OrgKode through BehDato continue the Opus51 group at minor version 0, after FkHon1.
            tbl.Fields.Add("OrgKode", FieldType.opSmallInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("FkHonTime", FieldType.opFloat, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("TSID", FieldType.opInt, true, OpusAppVer.Opus51, TableMinorVersion);
            tbl.Fields.Add("BehDato", FieldType.opDateTime, true, OpusAppVer.Opus51, TableMinorVersion);

            // The arguments after the description give this entry an ending version pair, Opus51
            // and 322, that equals the starting pair of the next line, so the nullable
            // EcoExport_ID runs from minor version 299 up to 322.
            tbl.Fields.Add("EcoExport_ID", FieldType.opInt, true, OpusAppVer.Opus51, 299, "", OpusAppVer.Opus51, 322); //This field is obsoleted by 322 version
            // From Opus51 minor version 322 EcoExport_ID is non-null, and the default "0" is
            // passed inside the Add call itself rather than set afterward through the indexer.
            tbl.Fields.Add("EcoExport_ID", FieldType.opInt, false, "0", OpusAppVer.Opus51, 322);

            // From here on the minor version is an explicit number instead of TableMinorVersion,
            // so each column is tagged with the exact point at which it was introduced, 304 in
            // this case.
            tbl.Fields.Add("FaktKvittRecallIntervall", FieldType.opSmallInt, true, OpusAppVer.Opus51, 304);

            // EcoClosedToZero is a nullable bit with no default, unlike the non-null flags above,
            // so it can hold null as well as true or false.
            tbl.Fields.Add("EcoClosedToZero", FieldType.opBit, true, OpusAppVer.Opus60, 1160, "If the dentalrecord rows sum is Zero they are marked by true");

            // InsuranceSystem and RefBel are non-null with an inline default of "0", given at
            // Opus60 minor versions 1329 and 1344.
            tbl.Fields.Add("InsuranceSystem", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1329, "");
            tbl.Fields.Add("RefBel", FieldType.opFloat, false, "0", OpusAppVer.Opus60, 1344, "");
            // DiagnosisCode and ToothPosition share minor version 1373 and are nullable varchars
            // of length 5 and 2.
            tbl.Fields.Add("DiagnosisCode", FieldType.opVarchar, 5, true, OpusAppVer.Opus60, 1373);
            tbl.Fields.Add("ToothPosition", FieldType.opVarchar, 2, true, OpusAppVer.Opus60, 1373);

            // TechnicanAmount is spelled as it stands; the string is the column name, so changing
            // it changes the column.
            tbl.Fields.Add("TechnicanAmount", FieldType.opFloat, true, OpusAppVer.Opus60, 1376);

            // These three nullable ints are the only JournalImportLog columns tagged with the
            // table's own version Opus61.
            tbl.Fields.Add("OldActorID", FieldType.opInt, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("OldRespBusiness_ID", FieldType.opInt, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("OldRespEmployee_ID", FieldType.opInt, true, OpusAppVer.Opus61, TableMinorVersion);

            return tbl;
        }
        #endregion

        #region PeriodontalExImport
        /// <summary>
        /// Same construction pattern as JournalImportLog, but every field here starts at Opus61 or
        /// later instead of Opus51.
        /// </summary>
        [OpusDB("PeriodontalExImport", 29022, OpusAppVer.Opus61, 0, OpusTableType.Import)]
        public Table PeriodontalExImport()
        {
            const string TableName = "PeriodontalExImport";
            short TableMinorVersion = 0;

            Table tbl = new Table(TableName, OpusAppVer.Opus61, TableMinorVersion, TableName);
            tbl.OrderNum = OrderNum;
            objDB.Tables.Add(tbl);

            // PeriodontalExID is non-null, with its second boolean false, like the EndoImport ID
            // column and unlike the JournalImportLog ID column.
            tbl.Fields.Add("PeriodontalExID", FieldType.opInt, false, false, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("Customer_ID", FieldType.opInt, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("Employee_ID", FieldType.opInt, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("PType", FieldType.opSmallInt, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("PDate", FieldType.opDateTime, true, OpusAppVer.Opus61, TableMinorVersion);

            // V7 split
            tbl.Fields.Add("ExtOral", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // Each "V7 split" pair has the same shape: an nullable Ntext column marked
            // "[Deprecated]" that stops at Opus70 minor version 1934, then an nullable Nvarchar of
            // length 0 under the same name starting at that same version pair. Fourteen columns,
            // ExtOral through Suppuration, are declared this way, and both lines of a pair must be
            // kept together.
            tbl.Fields.Add("ExtOral", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("IntOral", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // IntOral follows the same Ntext to Nvarchar pairing as ExtOral.
            tbl.Fields.Add("IntOral", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("Xray", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("Xray", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("Diagnose", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("Diagnose", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("TreatPlan", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("TreatPlan", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("Surgery", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // Surgery, MedTreat, Prognose and Comments each repeat the pairing with the same
            // Opus70 and 1934 boundary.
            tbl.Fields.Add("Surgery", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("MedTreat", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("MedTreat", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("Prognose", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("Prognose", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("Comments", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("Comments", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("Pocket", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            // Pocket, Plaque, Ret, Bleeding and Suppuration keep the same boundary, so in this
            // table every text column replaced at Opus70 changes at minor version 1934.
            tbl.Fields.Add("Pocket", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("Plaque", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("Plaque", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("Ret", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("Ret", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("Bleeding", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("Bleeding", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // V7 split
            tbl.Fields.Add("Suppuration", FieldType.opNtext, true, OpusAppVer.Opus61, TableMinorVersion, "[Deprecated]", OpusAppVer.Opus70, 1934);
            tbl.Fields.Add("Suppuration", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934);

            // PLI, GI, INV, MOB, SubCalculus and SupraCalculus are nullable varchars with fixed
            // lengths (8, 8, 38, 32, 32 and 32) and are declared once, with no version split.
            tbl.Fields.Add("PLI", FieldType.opVarchar, 8, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("GI", FieldType.opVarchar, 8, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("INV", FieldType.opVarchar, 38, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("MOB", FieldType.opVarchar, 32, true, OpusAppVer.Opus61, TableMinorVersion);
            // Status is a smallint here, while the JournalImportLog Status column is a
            // one-character char; the two tables define the name independently.
            tbl.Fields.Add("Status", FieldType.opSmallInt, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("SubCalculus", FieldType.opVarchar, 32, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("SupraCalculus", FieldType.opVarchar, 32, true, OpusAppVer.Opus61, TableMinorVersion);

            // OldPeriodontalExID and OldCustomer_ID are nullable ints at Opus61 and minor version
            // 0, declared after the regular columns.
            tbl.Fields.Add("OldPeriodontalExID", FieldType.opInt, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("OldCustomer_ID", FieldType.opInt, true, OpusAppVer.Opus61, TableMinorVersion);

            return tbl;
        }
        #endregion

        #region EndoImport
        /// <summary>
        /// Same construction pattern again, with a flat set of short text columns and no version
        /// splits.
        /// </summary>
        [OpusDB("EndoImport", 29023, OpusAppVer.Opus61, 0, OpusTableType.Import)]
        public Table EndoImport()
        {
            const string TableName = "EndoImport";
            short TableMinorVersion = 0;

            Table tbl = new Table(TableName, OpusAppVer.Opus61, TableMinorVersion, TableName);
            tbl.OrderNum = OrderNum;
            objDB.Tables.Add(tbl);

            // ID is non-null with its second boolean false; every other column in this table is
            // nullable.
            tbl.Fields.Add("ID", FieldType.opInt, false, false, OpusAppVer.Opus61, TableMinorVersion);
            // The M columns come in seven groups, with the second digit running from 0 to 6, and
            // each group holds M1x, M2x and M3x. That gives 21 nullable varchars, each with length
            // 4 and all at Opus61 minor version 0.
            tbl.Fields.Add("M10", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M20", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M30", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);

            tbl.Fields.Add("M11", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M21", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M31", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);

            tbl.Fields.Add("M12", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M22", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M32", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);

            tbl.Fields.Add("M13", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M23", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M33", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);

            tbl.Fields.Add("M14", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M24", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M34", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);

            tbl.Fields.Add("M15", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M25", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M35", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);

            tbl.Fields.Add("M16", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M26", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);
            tbl.Fields.Add("M36", FieldType.opVarchar, 4, true, OpusAppVer.Opus61, TableMinorVersion);

            // OldID is the only nullable int in this table and is added last, after the M columns.
            tbl.Fields.Add("OldID", FieldType.opInt, true, OpusAppVer.Opus61, TableMinorVersion);

            // Returns the same Table object that was already added to objDB.Tables, now holding
            // ID, the 21 M columns and OldID.
            return tbl;
        }
        #endregion

        #endregion

        #endregion
    }
}
