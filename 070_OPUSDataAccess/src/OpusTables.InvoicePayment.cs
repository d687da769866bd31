/*
 * Describes the schema of several database tables, with one public method per table that builds a
 * Table object holding its columns, primary key and secondary indexes, and returns it. Each method
 * reads the two shared properties. It stamps the current OrderNum onto the new table and appends
 * the table to objDB.Tables right after construction, before any column is added. A caller must
 * therefore assign objDB, and the wanted OrderNum, before invoking any of them. Columns whose type
 * changed appear twice under one name: an old entry marked deprecated and a replacement, told
 * apart by the version pairs passed with them.
 */
using System;
using System.Linq;

namespace OPUS.DataAccess
{
    internal partial class OpusTables
    {
        /// <summary>
        /// Set by the caller before a Table method runs. Each method copies the value current at
        /// call time into the table it builds, so every table built between two changes of this
        /// property gets the same OrderNum.
        /// </summary>
        internal short OrderNum { get; set; }

        /// <summary>
        /// Receives every table built here, because each Table method appends its result to
        /// objDB.Tables. If objDB is null, any of these methods throws a NullReferenceException at
        /// that append, before any column is defined.
        /// </summary>
        internal DB objDB { get; set; }

        #region Validation tables
        #region Fylke

        /// <summary>
        /// Builds the county table: a two-character text key, a name of up to 50 characters and six
        /// further optional text columns. All of them use the Opus51 version with idx, and the
        /// method declares no secondary index.
        /// </summary>
        [OpusDB("Fylke", 10110, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public Table TableFylke()
        {
            // Fills the numeric slot that follows the version argument in each field and index
            // added with Opus51. Columns and indexes with a later version pass their own number in
            // that slot instead, for example 2695 with Opus71 in TableInvoicePaymentFile.
            const short idx = 0;

            Table objTable = new Table("Fylke", OpusAppVer.Opus51, 0, "Table for county data");
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);

            // The key column passes false for the boolean after its length, while every other
            // county column passes true. Across this file, that argument is false for each
            // primary-key column and for each bit column given a default of 0.
            objTable.Fields.Add("Fylkenr", FieldType.opVarchar, 2, false, OpusAppVer.Opus51, idx, "County no");
            objTable.Fields.Add("Fylkenavn", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, idx, "County name");
            objTable.Fields.Add("Forkortn", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, idx, "Not used");
            objTable.Fields.Add("Riksomr", FieldType.opVarchar, 2, true, OpusAppVer.Opus51, idx, "Not used");
            objTable.Fields.Add("Aklagardistr", FieldType.opVarchar, 3, true, OpusAppVer.Opus51, idx, "Not used");
            objTable.Fields.Add("Kronofogdsreg", FieldType.opVarchar, 2, true, OpusAppVer.Opus51, idx, "Not used");
            objTable.Fields.Add("NUTS2", FieldType.opVarchar, 4, true, OpusAppVer.Opus51, idx, "Not used");
            objTable.Fields.Add("NUTS3", FieldType.opVarchar, 5, true, OpusAppVer.Opus51, idx, "Not used");

            // The constraint name follows the pattern PK_<table>_<column>. The column is
            // referenced by the same string used in Fields.Add above, so renaming a column means
            // editing this line as well.
            objTable.PrimaryKey.Add("PK_Fylke_Fylkenr");
            objTable.PrimaryKey.Fields.Add("Fylkenr");

            return objTable;
        }

        #endregion

        #region GlobalSettings

        /// <summary>
        /// Builds a settings table keyed by an integer ID. Each setting is stored as up to 50
        /// characters of text, next to an integer column named SettingDataType and three integer
        /// lookup columns.
        /// </summary>
        [OpusDB("GlobalSettings", 10115, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public Table TableGlobalSettings()
        {
            const short idx = 0;

            Table objTable = new Table("GlobalSettings", OpusAppVer.Opus51, 0, "");
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);

            // Integer key columns in this file pass two booleans, false and then true, where
            // ordinary integer columns pass a single true.
            objTable.Fields.Add("GlobalSettingsID", FieldType.opInt, false, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("Kode", FieldType.opInt, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("SettingValue", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("SettingDataType", FieldType.opInt, true, OpusAppVer.Opus51, idx, "");

            objTable.PrimaryKey.Add("PK_GlobalSettings_GlobalSettingsID");
            objTable.PrimaryKey.Fields.Add("GlobalSettingsID");

            // Three single-column indexes rather than one composite index, so a lookup by any one
            // of BID, RID or Kode has its own index. Each index name repeats the table and column
            // name.
            objTable.Indexes.Add("IX_GlobalSettings_BID", false, OpusAppVer.Opus51, idx, new string[] { "BID" });
            objTable.Indexes.Add("IX_GlobalSettings_RID", false, OpusAppVer.Opus51, idx, new string[] { "RID" });
            objTable.Indexes.Add("IX_GlobalSettings_Kode", false, OpusAppVer.Opus51, idx, new string[] { "Kode" });

            return objTable;
        }

        #endregion

        #region Helse

        /// <summary>
        /// Builds a record table with identifier and date columns, free-text columns, 49 bit flags
        /// (H0 to H48) and a Slettet flag. Unlike the other tables here, both the attribute and the
        /// constructor carry an extra trailing version pair, Opus71 with 1886.
        /// </summary>
        [OpusDB("Helse", 10120, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1886)]
        public Table TableHelse()
        {
            const short idx = 0;

            Table objTable = new Table("Helse", OpusAppVer.Opus51, 0, "", OpusAppVer.Opus71, 1886);
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);

            objTable.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("GravideTermin", FieldType.opVarchar, 8, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("Lege", FieldType.opVarchar, 70, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("SisteTannbeh", FieldType.opVarchar, 15, true, OpusAppVer.Opus51, idx, "");
            // The old ntext definition is described as deprecated and carries the pair Opus70,
            // 1934 after its description. The next line adds the same column name again as
            // nvarchar, starting at that same pair, so the two entries must keep matching version
            // numbers when either is edited.
            objTable.Fields.Add("HvorforKommer", FieldType.opNtext, true, OpusAppVer.Opus51, idx, "[Deprecated]",
                OpusAppVer.Opus70, 1934);
            objTable.Fields.Add("HvorforKommer", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            objTable.Fields.Add("Medikamentbruk", FieldType.opNtext, true, OpusAppVer.Opus51, idx, "[Deprecated]",
                OpusAppVer.Opus70, 1934);
            objTable.Fields.Add("Medikamentbruk", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            objTable.Fields.Add("AnnetBeskrivelse", FieldType.opNtext, true, OpusAppVer.Opus51, idx, "[Deprecated]",
                OpusAppVer.Opus70, 1934);
            objTable.Fields.Add("AnnetBeskrivelse", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");

            // Each H flag is followed immediately by setting its Default through the name indexer.
            // The indexer string must repeat exactly the name just added, otherwise the default is
            // not set on this flag.
            objTable.Fields.Add("H0", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H0"].Default = "0";
            objTable.Fields.Add("H1", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H1"].Default = "0";
            objTable.Fields.Add("H2", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H2"].Default = "0";
            objTable.Fields.Add("H3", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H3"].Default = "0";
            objTable.Fields.Add("H4", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H4"].Default = "0";
            objTable.Fields.Add("H5", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H5"].Default = "0";
            objTable.Fields.Add("H6", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H6"].Default = "0";
            objTable.Fields.Add("H7", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H7"].Default = "0";
            objTable.Fields.Add("H8", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H8"].Default = "0";
            objTable.Fields.Add("H9", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H9"].Default = "0";
            objTable.Fields.Add("H10", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H10"].Default = "0";
            objTable.Fields.Add("H11", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H11"].Default = "0";
            objTable.Fields.Add("H12", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H12"].Default = "0";
            objTable.Fields.Add("H13", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H13"].Default = "0";
            objTable.Fields.Add("H14", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H14"].Default = "0";
            objTable.Fields.Add("H15", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H15"].Default = "0";
            objTable.Fields.Add("H16", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H16"].Default = "0";
            objTable.Fields.Add("H17", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H17"].Default = "0";
            objTable.Fields.Add("H18", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H18"].Default = "0";
            objTable.Fields.Add("H19", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H19"].Default = "0";
            objTable.Fields.Add("H20", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H20"].Default = "0";
            objTable.Fields.Add("H21", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H21"].Default = "0";
            objTable.Fields.Add("H22", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H22"].Default = "0";
            objTable.Fields.Add("H23", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H23"].Default = "0";
            objTable.Fields.Add("H24", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H24"].Default = "0";
            objTable.Fields.Add("H25", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H25"].Default = "0";
            objTable.Fields.Add("H26", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H26"].Default = "0";
            objTable.Fields.Add("H27", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H27"].Default = "0";
            objTable.Fields.Add("H28", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H28"].Default = "0";
            objTable.Fields.Add("H29", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H29"].Default = "0";
            objTable.Fields.Add("H30", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H30"].Default = "0";
            objTable.Fields.Add("H31", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H31"].Default = "0";
            objTable.Fields.Add("H32", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H32"].Default = "0";
            objTable.Fields.Add("H33", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H33"].Default = "0";
            objTable.Fields.Add("H34", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H34"].Default = "0";
            objTable.Fields.Add("H35", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H35"].Default = "0";
            objTable.Fields.Add("H36", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H36"].Default = "0";
            objTable.Fields.Add("H37", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H37"].Default = "0";
            objTable.Fields.Add("H38", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H38"].Default = "0";
            objTable.Fields.Add("H39", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H39"].Default = "0";
            objTable.Fields.Add("H40", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H40"].Default = "0";
            
            // These three non-flag columns are added between H40 and H41, so the flag calls are
            // not one contiguous run. When editing a flag, find it by name rather than by
            // position.
            objTable.Fields.Add("SignDato", FieldType.opDateTime, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("SBID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "");
            // Same ntext-to-nvarchar replacement as the free-text columns above, with the same
            // Opus70, 1934 pair on both entries.
            objTable.Fields.Add("tagDescription", FieldType.opNtext, true, OpusAppVer.Opus51, idx, "[Deprecated]",
                OpusAppVer.Opus70, 1934);
            objTable.Fields.Add("tagDescription", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "");

            objTable.Fields.Add("H41", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H41"].Default = "0";
            objTable.Fields.Add("H42", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H42"].Default = "0";
            objTable.Fields.Add("H43", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H43"].Default = "0";
            objTable.Fields.Add("H44", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H44"].Default = "0";
            objTable.Fields.Add("H45", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H45"].Default = "0";
            objTable.Fields.Add("H46", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H46"].Default = "0";
            objTable.Fields.Add("H47", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H47"].Default = "0";
            objTable.Fields.Add("H48", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["H48"].Default = "0";

            // Slettet follows the same pattern as the H flags (a bit column whose default is set
            // to "0" right after it is added), but it is added after H48.
            objTable.Fields.Add("Slettet", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["Slettet"].Default = "0";

            objTable.PrimaryKey.Add("PK_Helse_ID");
            objTable.PrimaryKey.Fields.Add("ID");

            // A composite index over PID and then Dato. The array gives the order in which the
            // columns are listed in the index.
            objTable.Indexes.Add("IX_Helse_PID_Dato", false, OpusAppVer.Opus51, idx, new string[] { "PID", "Dato" });

            return objTable;
        }

        #endregion
        #region Henvisning

        /// <summary>
        /// Builds the referral table. Each row holds integer columns for an employee license (BID),
        /// a receiving actor (SID) and a patient (PID), plus four text bodies, Innh1 to Innh4. Each
        /// text body switches from ntext to nvarchar at Opus70, 1934. The method declares no
        /// secondary index.
        /// </summary>
        [OpusDB("Henvisning", 10125, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public Table TableHenvisning()
        {
            const short idx = 0;

            Table objTable = new Table("Henvisning", OpusAppVer.Opus51, 0, "Table for referrals to other healtcare providers");
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);

            objTable.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus51, idx, "ID of the referral");
            // The targets of BID, SID and PID are named only in their description strings. This
            // method declares no foreign key, so nothing here ties these values to the tables
            // described.
            objTable.Fields.Add("BID", FieldType.opInt, true,
                OpusAppVer.Opus51, idx, "The license id of the employee that created the journal entry. Refers to EmployeeActor::EmployeeLicenseID");
            objTable.Fields.Add("SID", FieldType.opInt, true,
                OpusAppVer.Opus51, idx, "ID of the doctor/specialist/hygienist receiving this referral. Refers to MainActor::ActorId");
            objTable.Fields.Add("PID", FieldType.opInt, true,
                OpusAppVer.Opus51, idx, "The actor id of the patient. Refers to MainActor::ActorId");
            objTable.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus51, idx, "Date and time when referal was saved");
            objTable.Fields.Add("EpiDato", FieldType.opDateTime, true, OpusAppVer.Opus51, idx, "??? seems not to be in use");
            objTable.Fields.Add("Dato1", FieldType.opDateTime, true, OpusAppVer.Opus51, idx, "??? seems not to be used");
            // Each Innh column is listed twice: first the deprecated ntext entry ending with
            // Opus70, 1934, then an nvarchar entry starting at that pair. The replacement carries
            // the meaningful description.
            objTable.Fields.Add("Innh1", FieldType.opNtext, true, OpusAppVer.Opus51, idx, "[Deprecated]",
                OpusAppVer.Opus70, 1934);
            objTable.Fields.Add("Innh1", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Diagnosis and case description");
            objTable.Fields.Add("Innh2", FieldType.opNtext, true, OpusAppVer.Opus51, idx, "[Deprecated]",
                OpusAppVer.Opus70, 1934);
            objTable.Fields.Add("Innh2", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Brief anamnesis - status");
            objTable.Fields.Add("Innh3", FieldType.opNtext, true, OpusAppVer.Opus51, idx, "[Deprecated]",
                OpusAppVer.Opus70, 1934);
            objTable.Fields.Add("Innh3", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Comment");
            objTable.Fields.Add("Innh4", FieldType.opNtext, true, OpusAppVer.Opus51, idx, "[Deprecated]",
                OpusAppVer.Opus70, 1934);
            objTable.Fields.Add("Innh4", FieldType.opNvarchar, 0, true, OpusAppVer.Opus70, 1934, "Referal to (used as address for referral to orthodontist)");
            // Intern and Inn each get Default "0" right after being added, in the same way as the
            // flags in TableHelse.
            objTable.Fields.Add("Intern", FieldType.opBit, false, OpusAppVer.Opus51, idx, "??? seems not to be in use");
            objTable.Fields["Intern"].Default = "0";
            objTable.Fields.Add("Inn", FieldType.opBit, false, OpusAppVer.Opus51, idx, "??? seems not to be in use");
            objTable.Fields["Inn"].Default = "0";

            objTable.PrimaryKey.Add("PK_Henvisning_ID");
            objTable.PrimaryKey.Fields.Add("ID");

            return objTable;
        }

        #endregion
        #region INI

        /// <summary>
        /// Builds a table keyed by an integer ID with assorted smallint, text and date columns, a
        /// bit with default 0, a four-character text column with a text default, and a binary
        /// column.
        /// </summary>
        [OpusDB("INI", 10130, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public Table TableINI()
        {
            const short idx = 0;

            Table objTable = new Table("INI", OpusAppVer.Opus51, 0, "");
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);

            objTable.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("DBVer", FieldType.opSmallInt, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("Service", FieldType.opSmallInt, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("PD", FieldType.opVarchar, 15, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("Supp", FieldType.opSmallInt, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("Distrikt", FieldType.opVarchar, 40, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("SDt", FieldType.opDateTime, true, OpusAppVer.Opus51, idx, "");

            objTable.Fields.Add("GmlGiro", FieldType.opBit, false, OpusAppVer.Opus51, idx, "");
            objTable.Fields["GmlGiro"].Default = "0";
            objTable.Fields.Add("ResPersNr", FieldType.opVarchar, 4, true, OpusAppVer.Opus51, idx, "");
            // The default is the four-character literal AA1A, which exactly fills the declared
            // length of 4. A longer default string would exceed the column length.
            objTable.Fields["ResPersNr"].Default = "AA1A";
            // The opImage entry is described as deprecated and carries Opus70, 1934. The next line
            // adds BIN again as opVarbinaryMAX from that same pair, following the
            // ntext-to-nvarchar switches in the other tables.
            objTable.Fields.Add("BIN", FieldType.opImage, true, OpusAppVer.Opus51, idx, "[Deprecated]",
                OpusAppVer.Opus70, 1934);
            objTable.Fields.Add("BIN", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "");
            objTable.Fields.Add("TypeOfDBUse", FieldType.opSmallInt, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("Audit", FieldType.opSmallInt, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("AuditDB", FieldType.opVarchar, 256, true, OpusAppVer.Opus51, idx, "");
            objTable.Fields.Add("DBConv", FieldType.opSmallInt, true, OpusAppVer.Opus51, idx, "");
            objTable.PrimaryKey.Add("PK_INI_ID");
            objTable.PrimaryKey.Fields.Add("ID");

            return objTable;
        }

        #endregion

        #region Payment (OCR) File
        #region InvoicePaymentFile

        /// <summary>
        /// Builds the top level of a three-table payment-file structure. InvoicePaymentSection rows
        /// name a file through InvoicePaymentFile_ID, and InvoicePaymentRecord rows name a section
        /// through InvoicePaymentSection_ID. These links are plain integer columns described in
        /// text; no foreign key is declared in these methods.
        /// </summary>
        [OpusDB("InvoicePaymentFile", 10135, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public Table TableInvoicePaymentFile()
        {
            const short idx = 0;

            Table objTable = new Table("InvoicePaymentFile", OpusAppVer.Opus51, 0, "Table for invoice payment file (OCR/Settlement file)");
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);

            objTable.Fields.Add("InvoicePaymentFileID", FieldType.opInt, false, true, OpusAppVer.Opus51, idx, "ID of the table");
            // The format codes come only from the description string. Nothing in this method
            // limits System to the listed values.
            objTable.Fields.Add("System", FieldType.opSmallInt, true, OpusAppVer.Opus51, idx, "File format: 4 - Postgiro, 5 - Bankgiro, 6 - BBS, 7 - BG Max, 8 - Total In, 9 - P27");
            objTable.Fields.Add("FileNo", FieldType.opVarchar, 35, true, OpusAppVer.Opus51, idx, "File number");
            objTable.Fields.Add("FileCreatedDate", FieldType.opDateTime, true, OpusAppVer.Opus51, idx, "Date and time when the file was created");
            objTable.Fields.Add("FileReadDate", FieldType.opDateTime, true, OpusAppVer.Opus51, idx, "Date when file was read (invoices were settled with data from the file)");
            objTable.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "??? not used");
            objTable.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "??? not used");
            // FileName, ReadStatus, StatusType and md5Hash pass Opus71 with 2695, 2743 or 2211
            // instead of Opus51 and idx, so they carry a later version pair than the columns above
            // them.
            objTable.Fields.Add("FileName", FieldType.opVarchar, 2000, true, OpusAppVer.Opus71, 2695, "File name");
            objTable.Fields.Add("ReadStatus", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, 2695, "Status text if something went wrong during the read.");
            objTable.Fields.Add("StatusType", FieldType.opInt, true, OpusAppVer.Opus71, 2743, "Status type for ReadStatus, defined in the Enum AutoReadStatusType.");
            // 32 characters holds an MD5 digest written as hexadecimal: 16 bytes at 2 hex digits
            // each gives 32.
            objTable.Fields.Add("md5Hash", FieldType.opVarchar, 32, true, OpusAppVer.Opus71, 2211, "MD5 hash of the payment (OCR/Settlement) file");

            objTable.PrimaryKey.Add("PK_InvoicePaymentFile_InvoicePaymentFileID");
            objTable.PrimaryKey.Fields.Add("InvoicePaymentFileID");

            objTable.Indexes.Add("IX_InvoicePaymentFile_RID", false, OpusAppVer.Opus51, idx, new string[] { "RID" });
            objTable.Indexes.Add("IX_InvoicePaymentFile_BID", false, OpusAppVer.Opus51, idx, new string[] { "BID" });
            // These three indexes carry Opus71, 2211, the same pair as md5Hash, while the RID and
            // BID indexes above use Opus51 with idx.
            objTable.Indexes.Add("IX_InvoicePaymentFile_System", false, OpusAppVer.Opus71, 2211, new string[] { "System" });
            objTable.Indexes.Add("IX_InvoicePaymentFile_FileNo", false, OpusAppVer.Opus71, 2211, new string[] { "FileNo" });
            objTable.Indexes.Add("IX_InvoicePaymentFile_FileCreatedDate", false, OpusAppVer.Opus71, 2211, new string[] { "FileCreatedDate" });

            return objTable;
        }

        #endregion
        #region InvoicePaymentRecord

        /// <summary>
        /// Builds the per-line table of a payment file. Each row holds integer IDs for its section,
        /// a Betaling row and a Journal row, three float amounts, a payment date and the raw file
        /// line in RecordText (up to 150 characters).
        /// </summary>
        [OpusDB("InvoicePaymentRecord", 10140, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public Table TableInvoicePaymentRecord()
        {
            const short idx = 0;

            Table objTable = new Table("InvoicePaymentRecord", OpusAppVer.Opus51, 0, "The table for records from payment file (OCR/Settlement file)");
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);

            objTable.Fields.Add("InvoicePaymentRecordID", FieldType.opInt, false, true, OpusAppVer.Opus51, idx, "ID of the table");
            objTable.Fields.Add("InvoicePaymentSection_ID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "ID of the invoice payment file. Refers to InvoicePaymentSection::InvoicePaymentSectionID");
            objTable.Fields.Add("Betaling_ID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "ID of the payment. Refers to Betaling::ID");
            objTable.Fields.Add("Journal_ID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "ID of the journal row. Refers to Journal::ID");
            // Amount, AmountAgainstInvoice and AmountAgainstDeposit are separate float columns. No
            // constraint in this method relates the last two to the first.
            objTable.Fields.Add("Amount", FieldType.opFloat, true, OpusAppVer.Opus51, idx, "Paid amount");
            objTable.Fields.Add("AmountAgainstInvoice", FieldType.opFloat, true, OpusAppVer.Opus51, idx, "Invoice amount paid");
            objTable.Fields.Add("AmountAgainstDeposit", FieldType.opFloat, true, OpusAppVer.Opus51, idx, "Deposit amount paid");
            objTable.Fields.Add("PayDate", FieldType.opDateTime, true, OpusAppVer.Opus51, idx, "Payment date");
            objTable.Fields.Add("Success", FieldType.opBit, false, OpusAppVer.Opus51, idx, "If the record is successful. It is always 1 (True), only for PostGiro it can be 0 (False).");
            objTable.Fields["Success"].Default = "0";
            objTable.Fields.Add("RecordText", FieldType.opVarchar, 150, true, OpusAppVer.Opus51, idx, "Line from payment file");
            // The six Customer columns share the pair Opus70, 1702, with lengths ranging from 9
            // (postal code) to 100 (info).
            objTable.Fields.Add("CustomerInfo", FieldType.opVarchar, 100, true, OpusAppVer.Opus70, 1702, "Info about the customer");
            objTable.Fields.Add("CustomerName", FieldType.opVarchar, 75, true, OpusAppVer.Opus70, 1702, "Name of the customer");
            objTable.Fields.Add("CustomerAddress", FieldType.opVarchar, 70, true, OpusAppVer.Opus70, 1702, "Address of the customer");
            objTable.Fields.Add("CustomerPostalCode", FieldType.opVarchar, 9, true, OpusAppVer.Opus70, 1702, "Postal code of the customer");
            objTable.Fields.Add("CustomerCity", FieldType.opVarchar, 35, true, OpusAppVer.Opus70, 1702, "City of the customer");
            objTable.Fields.Add("CustomerOrgNo", FieldType.opVarchar, 12, true, OpusAppVer.Opus70, 1702, "Organisation number of the customer");
            // Code is a smallint whose default is set as the text 2200, within the smallint limit
            // of 32767. The description lists 2200 and 2300 as the bank transaction codes.
            objTable.Fields.Add("Code", FieldType.opSmallInt, false, OpusAppVer.Opus71, 2818, "Code for Journal.Kode row according to bank transaction type: 2200 - regular bank transfer - BankGiro, 2300 - PlusGiro (used in Sweden)");
            objTable.Fields["Code"].Default = "2200";
            // RejectedPayment passes true in the position where Success passes false, and it gets
            // no Default, unlike Success just above.
            objTable.Fields.Add("RejectedPayment", FieldType.opBit, true, OpusAppVer.Opus71, 3051, "If true, the payment was rejected due to Payment rejection date setting");

            objTable.PrimaryKey.Add("PK_InvoicePaymentRecord_InvoicePaymentRecordID");
            objTable.PrimaryKey.Fields.Add("InvoicePaymentRecordID");

            // Each of the three reference columns gets its own single-column index, named
            // IX_<table>_<column> like the indexes in the other tables.
            objTable.Indexes.Add("IX_InvoicePaymentRecord_InvoicePaymentSection_ID", false, OpusAppVer.Opus51, idx, new string[] { "InvoicePaymentSection_ID" });
            objTable.Indexes.Add("IX_InvoicePaymentRecord_Betaling_ID", false, OpusAppVer.Opus51, idx, new string[] { "Betaling_ID" });
            objTable.Indexes.Add("IX_InvoicePaymentRecord_Journal_ID", false, OpusAppVer.Opus51, idx, new string[] { "Journal_ID" });

            return objTable;
        }

        #endregion
        #region InvoicePaymentSection

        /// <summary>
        /// Builds the middle level between InvoicePaymentFile and InvoicePaymentRecord. Each row
        /// carries the ID of the file it belongs to, a smallint section type and an accounting ID
        /// of up to eight characters.
        /// </summary>
        [OpusDB("InvoicePaymentSection", 10145, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public Table TableInvoicePaymentSection()
        {
            const short idx = 0;

            Table objTable = new Table("InvoicePaymentSection", OpusAppVer.Opus51, 0, "Table for sections in the invoice payment file (OCR/Settlement file)");
            objTable.OrderNum = OrderNum;
            objDB.Tables.Add(objTable);

            objTable.Fields.Add("InvoicePaymentSectionID", FieldType.opInt, false, true, OpusAppVer.Opus51, idx, "ID of the table");
            // The record table indexes its link to sections, but this method declares no index on
            // the file link.
            objTable.Fields.Add("InvoicePaymentFile_ID", FieldType.opInt, true, OpusAppVer.Opus51, idx, "ID of the payment file. Refers to InvoicePaymentFile::InvoicePaymentFileID");
            // The section type values are defined only in the description string; nothing in this
            // method restricts the column to 1 or 2.
            objTable.Fields.Add("FileSectionType", FieldType.opSmallInt, true, OpusAppVer.Opus51, idx, "Type fo the file section: 1 - Default value, 2 - Previously used in Denmark");
            objTable.Fields.Add("AccountingID", FieldType.opVarchar, 8, true, OpusAppVer.Opus51, idx, "Accounting ID");

            objTable.PrimaryKey.Add("PK_InvoicePaymentSection_InvoicePaymentSectionID");
            objTable.PrimaryKey.Fields.Add("InvoicePaymentSectionID");

            return objTable;
        }

        #endregion
        #endregion
        #endregion
    }
}
