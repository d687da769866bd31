/*
 * Describes the bookkeeping export, EDIFACT envelope and message, payment terminal and exported
 * invoice batch tables as in-memory Table definitions. Each method follows the same sequence: it
 * creates a Table with a name, app version, build and optional description, and copies
 * this.OrderNum onto it. It then registers the table in the shared this.objDB.Tables, adds
 * columns, a primary key and any foreign keys or indexes, and returns the same instance. Every
 * column carries the app version and build where it starts. Some also carry a trailing version and
 * build that close them, so one column name can be listed twice with a different type or length.
 * The terminal tables refer to each other by table and column name.
 */
namespace OPUS.DataAccess
{
    using OPUS.BusinessLogic;
    using OPUS.Main;

    internal partial class OpusTables
    {
        #region "Table"

        #region FileEcoExport

        /// <summary>
        /// Table for export of bookkeeping to file or service
        /// </summary>
        [OpusDB("FileEcoExport", 10531, OpusAppVer.Opus62, 1544, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TableFileEcoExport()
        {
            // Build number shared by the table and most of its columns; columns that appeared
            // later pass their own literal build instead, such as ClinicID at 1657 or RequestXML
            // at 2732.
            short BuildNo = 1544;

            // Unlike most tables below, this one passes BuildNo rather than 0 to the Table
            // constructor, and sets OrderNum in an object initializer instead of a separate
            // statement.
            OPUS.DataAccess.Table t = new Table("FileEcoExport", OpusAppVer.Opus62, BuildNo, "Table for export of economical export to file or service") { OrderNum = this.OrderNum };

            // The table is registered in the shared objDB collection before any field is added;
            // the fields, keys and indexes are then put on the same instance that the method
            // returns.
            this.objDB.Tables.Add(t);

            // The second boolean appears only on the key column of each table that has one, here
            // FileEcoExportID; other columns pass just the nullable flag.
            t.Fields.Add("FileEcoExportID", FieldType.opInt, false, true, OpusAppVer.Opus60, BuildNo, "ID of the table");
            t.Fields.Add("Company_ID", FieldType.opInt, true, OpusAppVer.Opus60, BuildNo, "Business licence ID. Referes to BusinessActor::BusinessLicenseID");
            t.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus60, BuildNo, "Which user was logged in when row was created");
            // The column's own version and build (Opus62, 1657) differ from the table's, so it
            // starts later than the rest of the original column set.
            t.Fields.Add("ClinicID", FieldType.opInt, true, OpusAppVer.Opus62, 1657, "Seems not to be used (Current clinicid from active business registrationcard)");
            t.Fields.Add("FileDate", FieldType.opDateTime, true, OpusAppVer.Opus60, BuildNo, "Date and time when file was created");
            t.Fields.Add("FileNo", FieldType.opInt, true, OpusAppVer.Opus60, BuildNo, "File number");
            // Paired with the next entry under the same name: this 50-character definition ends at
            // Opus71 build 2077, which is exactly where the 4000-character definition starts.
            t.Fields.Add("FileName", FieldType.opNvarchar, 50, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus71, 2077);
            t.Fields.Add("FileName", FieldType.opNvarchar, 4000, true, OpusAppVer.Opus71, 2077, "Name of the file");
            // Each OutputFile column below is declared twice. The image-typed entry is closed at
            // Opus70 build 1934, and the varbinary(max) entry opens at that same version and
            // build, so for any given build only one definition of each name applies.
            t.Fields.Add("OutputFile", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used fo store xml files");
            t.Fields.Add("OutputFile2", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile2", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile3", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile3", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile4", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile4", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile5", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile5", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile6", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile6", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile7", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile7", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile8", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile8", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile9", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile9", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile10", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile10", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile11", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile11", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile12", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile12", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile13", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile13", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile14", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile14", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            t.Fields.Add("OutputFile15", FieldType.opImage, true, OpusAppVer.Opus60, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile15", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Used for big xmlfiles");
            // Unique identifier of the request made when the export goes to a service rather than
            // to a file.
            t.Fields.Add("RequestID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus60, BuildNo, "Request ID when exporting to service");
            // Text columns here pass a length of 0, which is also used for RequestXML and
            // ResponseXML below, instead of an explicit size like the 20 on OpusVersion.
            t.Fields.Add("ResponseMessage", FieldType.opVarchar, 0, true, OpusAppVer.Opus60, BuildNo, "Text of the response message");
            // RequestXML and ResponseXML were introduced at different builds (2732 and 2731)
            // within Opus71, so each carries its own literal build.
            t.Fields.Add("RequestXML", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, 2732, "Base64 encoded XML with request message");
            t.Fields.Add("ResponseXML", FieldType.opVarchar, 0, true, OpusAppVer.Opus71, 2731, "Base64 encoded XML with response message");
            t.Fields.Add("OpusVersion", FieldType.opVarchar, 20, true, OpusAppVer.Opus71, 2732, "Used by Bellaren");

            // The primary key constraint is named first and its column added afterwards; the same
            // two-step pattern is used in every table in this file.
            t.PrimaryKey.Add("PK_FileEcoExport_FileEcoExportID");
            t.PrimaryKey.Fields.Add("FileEcoExportID");

            return t;
        }
        #endregion

        #region NExport

        /// <summary>
        /// Export table for Norway for Oracle economy type
        /// </summary>
        [OpusDB("NExport", 10500, OpusAppVer.Opus51, 299, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TableNExport()
        {
            // Fields in this table use build 299, while the Table itself is constructed with build
            // 0 on the next line.
            short BuildNo = 299;
            // Uses the constructor that takes a description and then sets OrderNum as a separate
            // statement, with the same effect as the initializer style above.
            Table t = new Table("NExport", OpusAppVer.Opus51, 0, "Export table for Norway for Oracle economy type");
            t.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(t);

            // The key column carries the extra true flag, as FileEcoExportID does; the amount
            // columns that follow are all nullable floats.
            t.Fields.Add("NExportID", FieldType.opInt, false, true, OpusAppVer.Opus51, BuildNo, "ID of the row");
            t.Fields.Add("EcoExport_ID", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo, "Reference to EcoExportID");
            t.Fields.Add("Date", FieldType.opSmallDateTime, true, OpusAppVer.Opus51, BuildNo, "Date");
            t.Fields.Add("Honorar", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Fee");
            t.Fields.Add("Fakturagebyr", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Invoice fee");
            t.Fields.Add("Renteinntekter", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Interest income");
            t.Fields.Add("Salg", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Sale");
            t.Fields.Add("Tekniker", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Technician");
            t.Fields.Add("Tap", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Loss");
            t.Fields.Add("Kontant", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Cash");
            t.Fields.Add("Kort", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Card");
            t.Fields.Add("Post", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Postgiro");
            t.Fields.Add("Bankgiro", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Bankgiro");
            t.Fields.Add("Utestaende", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Outstanding");
            t.Fields.Add("Fakturert", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Invoiced");
            // HonRed covers group D; the group G counterpart below was added much later, at Opus71
            // build 2768, so it carries its own version and build.
            t.Fields.Add("HonRed", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Hon reduction group D");
            t.Fields.Add("HonRedGrpG", FieldType.opFloat, true, OpusAppVer.Opus71, 2768, "Hon reduction group G");
            
            t.Fields.Add("InbetMFakt", FieldType.opFloat, true, OpusAppVer.Opus51, BuildNo, "Invoice payment");
            // Imported is a non-nullable bit column; its default is assigned separately on the
            // next line.
            t.Fields.Add("Imported", FieldType.opBit, false, OpusAppVer.Opus51, BuildNo, "Imported");
            // The default is set by looking the field up by name, so this must come after the Add
            // above; the default is the string "0", not a numeric value.
            t.Fields["Imported"].Default = "0";

            t.PrimaryKey.Add("NExport_NExportID");
            t.PrimaryKey.Fields.Add("NExportID");

            return t;
        }
        #endregion

        #region DkSI_Invoice

        /// <summary>
        /// Describes DkSI_Invoice, a small table keyed by InvoiceID that holds a week number and a
        /// short code, with no table description text.
        /// </summary>
        [OpusDB("DkSI_Invoice", 10505, OpusAppVer.Opus51, 300, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TableDkSI_Invoice()
        {
            short BuildNo = 300;
            Table t;
            // Uses the three-argument constructor, so no description is stored for the table; the
            // table build is 0 while its columns use build 300.
            t = new Table("DkSI_Invoice", OpusAppVer.Opus51, 0);
            t.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(t);

            // InvoiceID is added with only the nullable flag, without the second true that
            // identity-style keys such as EdifactEnvelopeID pass.
            t.Fields.Add("InvoiceID", FieldType.opInt, false, OpusAppVer.Opus51, BuildNo);
            // Both text columns are short fixed-size varchars, 4 and 3 characters long.
            t.Fields.Add("SI_InvoiceWeekNo", FieldType.opVarchar, 4, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("SINo", FieldType.opVarchar, 3, true, OpusAppVer.Opus51, BuildNo);
            
            t.PrimaryKey.Add("DkSI_Invoice_InvoiceID");
            t.PrimaryKey.Fields.Add("InvoiceID");

            return t;
        }

        #endregion

        #region EdifactEnvelope

        /// <summary>
        /// Describes EdifactEnvelope: one row per created envelope, with sender and receiver
        /// identifiers, an envelope number and the generated output file.
        /// </summary>
        [OpusDB("EdifactEnvelope", 10510, OpusAppVer.Opus51, 300, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TableEdifactEnvelope()
        {
            short BuildNo = 300;
            Table t;
            t = new Table("EdifactEnvelope", OpusAppVer.Opus51, 0);
            t.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(t);

            // The key column passes the extra true flag, unlike the InvoiceID and EdifactMessageID
            // keys in the neighbouring tables.
            t.Fields.Add("EdifactEnvelopeID", FieldType.opInt, false, true, OpusAppVer.Opus51, BuildNo);
            // Holds the InvoiceID of a DkSI_Invoice row by naming convention; no foreign key
            // constraint is declared for it here.
            t.Fields.Add("DkSI_Invoice_ID", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo, "Which user was logged in when row was created");
            t.Fields.Add("CreationDate", FieldType.opDateTime, true, OpusAppVer.Opus51, BuildNo);
            // In this table the envelope number is an int, whereas EdifactReceivedEnvelope stores
            // EdifactEnvelopeNo as a 14-character varchar.
            t.Fields.Add("EdifactEnvelopeNo", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("SenderId", FieldType.opVarchar, 35, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("ReceiverId", FieldType.opVarchar, 35, true, OpusAppVer.Opus51, BuildNo);
            // Same switch-over as in FileEcoExport: the image definition ends at Opus70 build 1934
            // and the varbinary(max) definition on the next line begins there.
            t.Fields.Add("OutputFile", FieldType.opImage, true, OpusAppVer.Opus51, BuildNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            t.Fields.Add("OutputFile", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934);

            t.PrimaryKey.Add("EdifactEnvelope_EdifactEnvelopeID");
            t.PrimaryKey.Fields.Add("EdifactEnvelopeID");

            return t;
        }
        #endregion

        #region EdifactMessage

        /// <summary>
        /// Describes EdifactMessage, whose rows point at an envelope through EdifactEnvelope_ID and
        /// carry a message number.
        /// </summary>
        [OpusDB("EdifactMessage", 10515, OpusAppVer.Opus51, 300, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TableEdifactMessage()
        {
            short BuildNo = 300;
            Table t;
            t = new Table("EdifactMessage", OpusAppVer.Opus51, 0);
            t.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(t);

            // The key column is added without the extra true flag that EdifactEnvelopeID passes.
            t.Fields.Add("EdifactMessageID", FieldType.opInt, false, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("EdifactEnvelope_ID", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("EdifactMessageNo", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo);

            // The constraint name prefixes the table name to "PK_EdifactMessage", which differs
            // from the Table_Column form used by the other Edifact tables.
            t.PrimaryKey.Add("EdifactMessage_PK_EdifactMessage");
            t.PrimaryKey.Fields.Add("EdifactMessageID");

            return t;
        }

        #endregion

        #region EdifactReceivedEnvelope

        /// <summary>
        /// Describes EdifactReceivedEnvelope: receipt information for an incoming envelope,
        /// including sender, receiver, receipt type, date, numeric result and error text.
        /// </summary>
        [OpusDB("EdifactReceivedEnvelope", 10520, OpusAppVer.Opus51, 302, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TableEdifactReceivedEnvelope()
        {
            short BuildNo = 302;
            Table t;
            t = new Table("EdifactReceivedEnvelope", OpusAppVer.Opus51, 0);
            t.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(t);

            // The key column passes only the nullable flag, without the extra true used on
            // EdifactEnvelopeID.
            t.Fields.Add("EdifactReceivedEnvelopeID", FieldType.opInt, false, OpusAppVer.Opus51, BuildNo);
            // Envelope and message numbers in the received tables are 14-character strings, not
            // ints as in the sent EdifactEnvelope and EdifactMessage tables.
            t.Fields.Add("EdifactEnvelopeNo", FieldType.opVarchar, 14, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("SenderId", FieldType.opVarchar, 35, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("ReceiverId", FieldType.opVarchar, 35, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("ReceiptType", FieldType.opVarchar, 6, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("ReceiptDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus51, BuildNo);
            // ReceiptResult is a small integer, and ReceiptError holds up to 400 characters of
            // error text.
            t.Fields.Add("ReceiptResult", FieldType.opSmallInt, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("ReceiptError", FieldType.opVarchar, 400, true, OpusAppVer.Opus51, BuildNo);

            t.PrimaryKey.Add("EdifactReceivedEnvelope_EdifactReceivedEnvelopeID");
            t.PrimaryKey.Fields.Add("EdifactReceivedEnvelopeID");


            return t;
        }
        #endregion

        #region EdifactReceivedMessage

        /// <summary>
        /// Describes EdifactReceivedMessage, the per-message receipt rows that belong to a received
        /// envelope through EdifactReceivedEnvelope_ID.
        /// </summary>
        [OpusDB("EdifactReceivedMessage", 10525, OpusAppVer.Opus51, 302, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TableEdifactReceivedMessage()
        {
            short BuildNo = 302;
            Table t;
            t = new Table("EdifactReceivedMessage", OpusAppVer.Opus51, 0);
            t.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(t);

            // The key column passes only the nullable flag, like EdifactReceivedEnvelopeID.
            t.Fields.Add("EdifactReceivedMessageID", FieldType.opInt, false, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("EdifactReceivedEnvelope_ID", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("EdifactMessageNo", FieldType.opVarchar, 14, true, OpusAppVer.Opus51, BuildNo);
            // ReceiptType starts at build 303, one build after the other columns of this table, so
            // it passes a literal build instead of BuildNo.
            t.Fields.Add("ReceiptType", FieldType.opVarchar, 6, true, OpusAppVer.Opus51, 303);
            t.Fields.Add("ReceiptDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("ReceiptResult", FieldType.opSmallInt, true, OpusAppVer.Opus51, BuildNo);
            t.Fields.Add("ReceiptError", FieldType.opVarchar, 400, true, OpusAppVer.Opus51, BuildNo);

            t.PrimaryKey.Add("EdifactReceivedMessage_EdifactReceivedMessageID");
            t.PrimaryKey.Fields.Add("EdifactReceivedMessageID");

            return t;
        }

        #endregion

        #region EcoExportItem

        /// <summary>
        /// Table for the items in the economy export
        /// </summary>
        [OpusDB("EcoExportItem", 10530, OpusAppVer.Opus51, 310, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TableEcoExportItem()
        {
            // Columns use build 310, except RegDate at 314 and the Opus71 additions, which carry
            // their own builds.
            short BuildNo = 310;
            Table t;
            // The table build passed to the constructor is 0 while the columns use 310; OrderNum
            // is set through an object initializer.
            t = new Table("EcoExportItem", OpusAppVer.Opus51, 0, "Table for the items in the economy export") { OrderNum = this.OrderNum};

            this.objDB.Tables.Add(t);

            t.Fields.Add("EcoExportItemID", FieldType.opInt, false, true, OpusAppVer.Opus51, BuildNo, "ID of the table");
            // This overload passes the default value "0" inline as a string, after the nullable
            // flag, instead of setting Default afterwards as for Amount.
            t.Fields.Add("EcoExport_ID", FieldType.opInt, false, "0", OpusAppVer.Opus51, BuildNo, "ID of the eco export. Referes to EcoExport::EcoExportID");
            // This column carries a trailing Opus60, build 1294 pair with an empty description, in
            // the same position as the end pair on the deprecated columns in FileEcoExport.
            t.Fields.Add("EdifactReceivedEnvelope_ID", FieldType.opInt, false, OpusAppVer.Opus51, BuildNo, "", OpusAppVer.Opus60, 1294);
            t.Fields.Add("Account_ID", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo, "");
            t.Fields.Add("AccountType", FieldType.opVarchar, 1, true, OpusAppVer.Opus51, BuildNo, "Account type. Refers");
            t.Fields.Add("AccountName", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, BuildNo, "Acount name");
            // AccountIsExternal, InternalAccount and Amount are non-nullable and each gets the
            // string default "0" right after being added.
            t.Fields.Add("AccountIsExternal", FieldType.opBit, false, OpusAppVer.Opus51, BuildNo, "If 1, the account is external");
            t.Fields["AccountIsExternal"].Default = "0";
            t.Fields.Add("InternalAccount", FieldType.opInt, false, OpusAppVer.Opus51, BuildNo, "Internal account number");
            t.Fields["InternalAccount"].Default = "0";
            t.Fields.Add("ExternalAccount", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo, "External account number");
            // Per its description, Amount is a sum worked out from journal rows; it is stored as a
            // float, and 0 is used when no value is given.
            t.Fields.Add("Amount", FieldType.opFloat, false, OpusAppVer.Opus51, BuildNo, "Calculated sum from journal rows");
            t.Fields["Amount"].Default = "0";
            // RegDate is non-nullable and was added at build 314, later than the table's build
            // 310.
            t.Fields.Add("RegDate", FieldType.opSmallDateTime, false, OpusAppVer.Opus51, 314, "Registration date and time for the latest registered journal row");
            // The default is only assigned when a field named "RegDate" is present in the
            // collection, so the indexer on the next line is never reached with a missing key.
            if (t.Fields.ContainsKey("RegDate")) 
            { 
                t.Fields["RegDate"].Default = "2005-12-01"; 
            }

            // Per its description, the value for registrations from the Opus cash diary is the
            // literal KassaDagbok, and Text carries the extra note for those rows.
            t.Fields.Add("RegBy", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, BuildNo, "Who did the registraration. Opus cash diary = KassaDagbok");
            t.Fields.Add("Text", FieldType.opVarchar, 50, true, OpusAppVer.Opus51, BuildNo, "Extra text if registration was from Opus cash diaray");
            t.Fields.Add("TransEvlevan_ID", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo, "ID of the row in TransReg table. Refers to TransReg::TransID");
            // Holds the FileEcoExportID of the export that included this item; the first index
            // below is keyed on this column.
            t.Fields.Add("Exported_ID", FieldType.opInt, true, OpusAppVer.Opus51, BuildNo, "ID of the export to the extern system. Refers to FileEcoExport::FileEcoExportID");
            t.Fields.Add("VoucherNo", FieldType.opInt, true, OpusAppVer.Opus71, 2734, "Voucher no from Galbemex, used by Bellaren");

            t.PrimaryKey.Add("EcoExportItem_EcoExportItemID");
            t.PrimaryKey.Fields.Add("EcoExportItemID");
            // Uses the longer index overload with an empty string argument, a bracketed include
            // list and a bracketed key list with sort order. As the name says, the index is keyed
            // on Exported_ID ascending and includes EcoExport_ID.
            t.Indexes.Add("IX_EcoExportItem_Exported_ID_INC_EcoExport_ID", false, OpusAppVer.Opus71, 2671, string.Empty, new string[] { "[EcoExport_ID]" }, new string[] { "[Exported_ID] ASC" });
            // The two later indexes use a shorter overload that takes only unbracketed column
            // names; both start at Opus71 build 2781.
            t.Indexes.Add("IX_Account_ID", false, OpusAppVer.Opus71, 2781, new string[] { "Account_ID" });
            t.Indexes.Add("IX_RegDate", false, OpusAppVer.Opus71, 2781, new string[] { "RegDate" });

            return t;
        }

        #endregion

        #region PayTerminalPhysical

        /// <summary>
        /// Pay terminal physical properties table
        /// </summary>
        [OpusDB("PayTerminalPhysical", 12100, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TablePayTerminalPhysical()
        {
            // Build 0 is used both for the table and for every column whose build is not given as
            // a literal.
            short BuildNo = 0;
            Table t;
            t = new Table("PayTerminalPhysical", OpusAppVer.Opus60, BuildNo, "Pay terminal physical properties table");
            t.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(t);

            // Key column with the extra true flag; PayTerminalLogical's foreign key points at this
            // column by name.
            t.Fields.Add("PTPhysicalID", FieldType.opInt, false, true, OpusAppVer.Opus60, BuildNo, "PK");
            t.Fields.Add("TerminalID", FieldType.opInt, false, OpusAppVer.Opus60, BuildNo, "Vendor supplied terminal identification number");
            // The integer that selects the terminal brand or type; the valid values are defined
            // elsewhere in Opus, per the description.
            t.Fields.Add("SupportedTermType", FieldType.opInt, false, OpusAppVer.Opus60, BuildNo, "Integer depicting type/brand of payterminal (predefined and recognized by Opus)");
            t.Fields.Add("Brand", FieldType.opVarchar, 30, true, OpusAppVer.Opus60, BuildNo, "Vendor Name");
            t.Fields.Add("Model", FieldType.opVarchar, 30, true, OpusAppVer.Opus60, BuildNo, "Model (brand) name");
            // PTType and NetworkEnabled are small integers and give Opus51 as their start version,
            // while the table and the other original columns give Opus60.
            t.Fields.Add("PTType", FieldType.opSmallInt, false, OpusAppVer.Opus51, BuildNo, "Terminal type (0 = single-business / 1 = multi-business)");
            // WrapperPathName and WrapperInterface hold the path of the wrapper library and the
            // name of the interface to use with it.
            t.Fields.Add("WrapperPathName", FieldType.opVarchar, 2000, true, OpusAppVer.Opus60, BuildNo, "Path and filename of Wrapper dll");
            t.Fields.Add("WrapperInterface", FieldType.opVarchar, 200, true, OpusAppVer.Opus60, BuildNo, "Wrapper Interface to be used");
            t.Fields.Add("IPAddress", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, BuildNo, "Optional IP Address");
            t.Fields.Add("MaxLogTerminals", FieldType.opInt, true, OpusAppVer.Opus60, BuildNo, "Max number of sub-terminals (logical)");
            // ComputerID is non-nullable even though its description says it applies only in some
            // cases.
            t.Fields.Add("ComputerID", FieldType.opInt, false, OpusAppVer.Opus60, BuildNo, "ID of computer to which the terminal is connected (if applicable)");
            t.Fields.Add("NetworkEnabled", FieldType.opSmallInt, false, OpusAppVer.Opus51, BuildNo, "Can / Cannot be conneced through a network address");
            t.Fields.Add("LogFolderPath", FieldType.opVarchar, 2000, true, OpusAppVer.Opus71, 2462, "Path of log folder");
            // The default "0" is passed inline, so rows without a value have manual card entry
            // turned off.
            t.Fields.Add("ManualPayment", FieldType.opBit, false, "0", OpusAppVer.Opus71, 2570, "Only for PasPoy terminals. Indicates if manual entering of card details for Resurs Bank is activated.");
            // APIKey opens at Opus71 build 2923 and is closed at build 2927 by the trailing pair,
            // so it applies only to builds in that range.
            t.Fields.Add("APIKey", FieldType.opVarchar, 30, true, OpusAppVer.Opus71, 2923, "[Deprecated] Encrypted API / Integration key", OpusAppVer.Opus71, 2927);
            // ExtraID is a free 20-character identifier; per its description, one terminal brand
            // stores its point-of-interaction ID here.
            t.Fields.Add("ExtraID", FieldType.opVarchar, 20, true, OpusAppVer.Opus71, 2963, "Extra ID. Swedbank/Payex use it POIID");

            t.PrimaryKey.Add("PK_PayTerminalPhysical_PTPhysicalID");
            t.PrimaryKey.Fields.Add("PTPhysicalID");

            return t;
        }

        #endregion

        #region PTLogical

        /// <summary>
        /// Pay terminal logical properties table
        /// </summary>
        [OpusDB("PayTerminalLogical", 12101, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TablePTLogical()
        {
            // Build 0 here as well; every column and both key declarations of this table use it.
            short BuildNo = 0;
            Table t;
            // The method is named TablePTLogical, but the table it creates is named
            // PayTerminalLogical, and that name is what PayTerminalLink's foreign key refers to.
            t = new Table("PayTerminalLogical", OpusAppVer.Opus60, BuildNo, "Pay terminal logical properties table");
            t.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(t);

            t.Fields.Add("PTLogicalID", FieldType.opInt, false, true, OpusAppVer.Opus60, BuildNo, "PK");
            // Non-nullable reference to a physical terminal, enforced by the foreign key declared
            // below.
            t.Fields.Add("PTPhysicalID", FieldType.opInt, false, OpusAppVer.Opus60, BuildNo, "Foreign key to PTPhysical");
            t.Fields.Add("Name", FieldType.opVarchar, 30, false, OpusAppVer.Opus60, BuildNo, "Logical terminal name");
            // SubID identifies the logical sub-terminal within its physical terminal;
            // PayTerminalPhysical.MaxLogTerminals holds the maximum count of these.
            t.Fields.Add("SubID", FieldType.opInt, false, OpusAppVer.Opus60, BuildNo, "Subterminal (logical) identification number");
            t.Fields.Add("BusinessID", FieldType.opInt, false, OpusAppVer.Opus60, BuildNo, "ID of business that may use the logical terminal");
            // MerchantID gives Opus51 as its start version, while the table and its other columns
            // give Opus60.
            t.Fields.Add("MerchantID", FieldType.opInt, false, OpusAppVer.Opus51, BuildNo, "Number that identifies the mechant of the terminal");

            t.PrimaryKey.Add("PK_PayTerminalLogical_PTLogicalID");
            t.PrimaryKey.Fields.Add("PTLogicalID");
            // The constraint links PTPhysicalID in this table to PTPhysicalID in
            // PayTerminalPhysical, with an empty description argument.
            t.ForeignKeys.Add("FK_PayTerminalLogical_PTLogicalID", "PTPhysicalID", "PayTerminalPhysical", "PTPhysicalID", OpusAppVer.Opus60, BuildNo, "");

            return t;
        }

        #endregion

        #region PTLink

        /// <summary>
        /// Pay terminal/business link table
        /// </summary>
        [OpusDB("PayTerminalLink", 12102, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TablePayTerminalLink()
        {
            // Build 0 is used for the table, all four columns and all three key declarations.
            short BuildNo = 0;
            Table t;
            t = new Table("PayTerminalLink", OpusAppVer.Opus60, BuildNo, "Pay terminal/business link table");
            t.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(t);

            // Each link row ties one business to one logical terminal on one computer.
            t.Fields.Add("PTLinkID", FieldType.opInt, false, true, OpusAppVer.Opus60, BuildNo, "PK");
            t.Fields.Add("BusinessID", FieldType.opInt, false, OpusAppVer.Opus60, BuildNo, "Foreign key to BusinessActor");
            t.Fields.Add("PTLogicalID", FieldType.opInt, false, OpusAppVer.Opus60, BuildNo, "Foreign key to PayTerminalLogical");
            t.Fields.Add("ComputerID", FieldType.opInt, false, OpusAppVer.Opus60, BuildNo, "Computer ID");

            t.PrimaryKey.Add("PK_PTLink_PTLinkID");
            t.PrimaryKey.Fields.Add("PTLinkID");
            // The two foreign keys tie PTLogicalID to PayTerminalLogical.PTLogicalID and
            // BusinessID to BusinessActor.ActorID.
            t.ForeignKeys.Add("FK_PayTerminalLink_PTLogicalID", "PTLogicalID", "PayTerminalLogical", "PTLogicalID", OpusAppVer.Opus60, BuildNo, "");
            t.ForeignKeys.Add("FK_PayTerminalLink_ActorID", "BusinessID", "BusinessActor", "ActorID", OpusAppVer.Opus60, BuildNo, "");

            return t;
        }

        #endregion

        #region ExportedInvoiceBatch

        /// <summary>
        /// Batch
        /// </summary>
        [OpusDB("ExportedInvoiceBatch", 12400, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public OPUS.DataAccess.Table TableExportedInvoiceBatch()
        {
            // Build 0 is the default for this table; later columns pass literal builds between
            // 1738 and 2174.
            short BuildNo = 0;
            Table t;
            // The description passed here is just the table name.
            t = new Table("ExportedInvoiceBatch", OpusAppVer.Opus70, BuildNo, "ExportedInvoiceBatch");
            t.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(t);

            // The key is a sequential unique identifier rather than an int, and it carries the
            // extra true flag that the other key columns pass.
            t.Fields.Add("ExportedInvoiceBatchGUID", FieldType.opSequentialUniqueidentifier, false, true, OpusAppVer.Opus70, BuildNo, "PK");
            t.Fields.Add("ExportedDate", FieldType.opDateTime, false, OpusAppVer.Opus70, BuildNo, "Date of export");
            // The name is bracketed because User is a reserved word in T-SQL. This column is open
            // only from Opus70 build 1738 to build 1750, and User_ID on the next line records the
            // user instead.
            t.Fields.Add("[User]", FieldType.opVarchar, 60, false, OpusAppVer.Opus70, 1738, "User", OpusAppVer.Opus70, 1750);
            // Non-nullable with an inline default of "0", for rows that have no user ID.
            t.Fields.Add("User_ID", FieldType.opInt, false, "0", OpusAppVer.Opus70, BuildNo, "Which user was logged in when row was created");
            // Holds the export format as text, which per its description is an ExportFormat enum
            // value turned into a string, up to 50 characters.
            t.Fields.Add("FileFormat", FieldType.opVarchar, 50, false, OpusAppVer.Opus70, BuildNo, "Enum ExportFormat to string");
            // Up to five characters holding the invoice reminder status as it was before the
            // export.
            t.Fields.Add("StatusBeforeExport", FieldType.opVarchar, 5, false, OpusAppVer.Opus70, BuildNo, "Invoice reminder status");
            // Defaults to "1" (active). Per its description, the flag tells whether the batch is
            // still counted as exported or has been undone.
            t.Fields.Add("Active", FieldType.opBit, false, "1", OpusAppVer.Opus70, 1757, "Exported or undoed");
            // Nullable and starts at Opus71 build 2174; per its description, it is filled in only
            // when sending succeeds.
            t.Fields.Add("SentDate", FieldType.opDateTime, true, OpusAppVer.Opus71, 2174, "Updated with date if sending OK");

            t.PrimaryKey.Add("PK_ExportedInvoiceBatch_ExportedInvoiceBatchGUID");
            t.PrimaryKey.Fields.Add("ExportedInvoiceBatchGUID");

            return t;
        }

        #endregion

        #endregion
    }
}
