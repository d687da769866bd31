/*
 * Defines five cash-book and export tables plus one form-style table as schema objects, one method
 * per table, each tagged with OpusDB carrying the table name, a number and the Opus version the
 * table belongs to. Every method follows the same sequence: build a Table, copy the shared
 * OrderNum into it, register it in objDB.Tables, then add columns, optional defaults, the primary
 * key, indexes and foreign keys, and return it. Columns and keys each carry their own version and
 * number. A table created in one version can therefore gain columns in a later one, as the Opus71
 * columns below do. Foreign keys refer by name to tables such as BusinessActor, Betaling and User.
 */
using System.Linq;
using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Creation of the DB for Opus.
    /// 
    /// This code is using reflection. When this assembly is loaded, all routines with the custom attribute (OpusDB) 
    /// are collected and runned by that instructions. In that routine there are attributes again, so you can filter
    /// what you create. 
    /// </summary>
    internal partial class OpusTables
    {
        //=============================================================================================
        //=============================================================================================
        [OpusDB("ExportedInvoices",
                12404,
                OpusAppVer.Opus70)]
        public Table TableExportedInvoices()
        {
            // The zero number is passed to the table and to most columns and keys below. A few
            // columns pass their own number instead: 1916, 1748, 2405 and 2640.
            const short opusLineNo = 0;

            // The constructor takes the table name, the version it belongs to, the number and a
            // description; here the description only repeats the table name.
            Table TableExportedInvoices = new Table("ExportedInvoices", OpusAppVer.Opus70, opusLineNo, "ExportedInvoices");
            // OrderNum is read from the enclosing OpusTables instance, so this table gets whatever
            // value that shared member holds when the method runs; the method itself never changes
            // it.
            TableExportedInvoices.OrderNum = this.OrderNum;

            // The table is registered in objDB before any of its columns are added; the columns
            // are then added through the same TableExportedInvoices variable.
            this.objDB.Tables.Add(TableExportedInvoices);

            // The key column passes false then true for the two booleans after its type, the same
            // pair used for CashBalanceID and NoNAV0807ID below; every other column in this file
            // that takes two booleans has false as the second.
            TableExportedInvoices.Fields.Add("ExportedInvoicesGUID", FieldType.opSequentialUniqueidentifier, false, true, OpusAppVer.Opus70, opusLineNo, "PK");
            // Links each exported invoice row to its batch; the matching foreign key is declared
            // at the end of the method.
            TableExportedInvoices.Fields.Add("ExportedInvoiceBatch_GUID", FieldType.opUniqueidentifier, false, false, OpusAppVer.Opus70, opusLineNo, "FK to ExportedInvoiceBatch");
            // Betaling_ID references Betaling.ID through the foreign key declared below, while the
            // primary key holds only ExportedInvoicesGUID.
            TableExportedInvoices.Fields.Add("Betaling_ID", FieldType.opInt, false, OpusAppVer.Opus70, opusLineNo, "PK & FK to betaling");
            TableExportedInvoices.Fields.Add("BusinessActor_ID", FieldType.opInt, false, OpusAppVer.Opus70, opusLineNo, "FK to MainActor");
            TableExportedInvoices.Fields.Add("InvoiceNumber", FieldType.opInt, true, OpusAppVer.Opus70, opusLineNo, "Betaling.No");
            // Text columns use the overload with a length between the type and the boolean, here
            // 25 characters. The description names a source column, here Betaling.OCR.
            TableExportedInvoices.Fields.Add("InvoiceOCR", FieldType.opVarchar, 25, true, OpusAppVer.Opus70, opusLineNo, "Betaling.OCR");
            // Apart from the four ID columns above, CustomerSSN is the only column in this table
            // that passes false; the other customer and guardian details pass true.
            TableExportedInvoices.Fields.Add("CustomerSSN", FieldType.opVarchar, 20, false, OpusAppVer.Opus70, opusLineNo, "MainActor.DisplayedPersoanlNo");
            TableExportedInvoices.Fields.Add("CustomerFirstName", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "MainActor.Firstname");
            TableExportedInvoices.Fields.Add("CustomerLastName", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "MainActor.Lastname");
            TableExportedInvoices.Fields.Add("CustomerAddress", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "Address.Address1");
            TableExportedInvoices.Fields.Add("CustomerAddress2", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "Address.Address2");
            TableExportedInvoices.Fields.Add("CustomerPostalCode", FieldType.opVarchar, 10, true, OpusAppVer.Opus70, opusLineNo, "Address.Postalcode");
            TableExportedInvoices.Fields.Add("CustomerCity", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "Address.City");
            TableExportedInvoices.Fields.Add("CustomerPhoneHome", FieldType.opVarchar, 30, true, OpusAppVer.Opus70, opusLineNo, "Address.Home");
            TableExportedInvoices.Fields.Add("CustomerFax", FieldType.opVarchar, 30, true, OpusAppVer.Opus70, opusLineNo, "Address.Fax");
            // GuardianSSN passes 1916 instead of opusLineNo, unlike the other guardian columns,
            // which share the table's zero.
            TableExportedInvoices.Fields.Add("GuardianSSN", FieldType.opVarchar, 20, true, OpusAppVer.Opus70, 1916, "MainActor.DisplayedPersoanlNo");
            TableExportedInvoices.Fields.Add("GuardianFirstName", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "MainActor.Firstname");
            TableExportedInvoices.Fields.Add("GuardianLastName", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "MainActor.Lastname");
            TableExportedInvoices.Fields.Add("GuardianAddress", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "Address.Address");
            TableExportedInvoices.Fields.Add("GuardianAddress2", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "Address.Address2");
            TableExportedInvoices.Fields.Add("GuardianPostalCode", FieldType.opVarchar, 10, true, OpusAppVer.Opus70, opusLineNo, "Address.PostalCode");
            TableExportedInvoices.Fields.Add("GuardianCity", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "Address.City");
            TableExportedInvoices.Fields.Add("GuardianPhoneHome", FieldType.opVarchar, 30, true, OpusAppVer.Opus70, opusLineNo, "Address.Home");
            // Date columns use the shorter overload, which has no length and a single boolean.
            TableExportedInvoices.Fields.Add("InvoiceDate", FieldType.opDateTime, true, OpusAppVer.Opus70, opusLineNo, "Betaling.Dato");
            // Amounts are opFloat here, as in CashBalance, Saldo and TransReg. The original and
            // remaining amounts are stored side by side, and nothing in this method computes one
            // from the other.
            TableExportedInvoices.Fields.Add("InvoiceOrgAmount", FieldType.opFloat, true, OpusAppVer.Opus70, opusLineNo, "Betaling.Bel");
            TableExportedInvoices.Fields.Add("InvoiceRemainingAmount", FieldType.opFloat, true, OpusAppVer.Opus70, opusLineNo, "Betaling.RestBel");
            TableExportedInvoices.Fields.Add("InvoiceDueDate", FieldType.opDateTime, true, OpusAppVer.Opus70, opusLineNo, "Betaling.Forfall");
            TableExportedInvoices.Fields.Add("InvoicePayedDate", FieldType.opDateTime, true, OpusAppVer.Opus70, opusLineNo, "Payed date");
            TableExportedInvoices.Fields.Add("InvoiceReminderDate", FieldType.opDateTime, true, OpusAppVer.Opus70, opusLineNo, "Betaling.Purr1Dto");
            TableExportedInvoices.Fields.Add("Sender", FieldType.opVarchar, 50, true, OpusAppVer.Opus70, opusLineNo, "MainActor.Orgnr");
            TableExportedInvoices.Fields.Add("BusinessOCR", FieldType.opVarchar, 10, true, OpusAppVer.Opus70, opusLineNo, "BusinessActor.OCRID");
            TableExportedInvoices.Fields.Add("StatusBeforeExport", FieldType.opSmallInt, true, OpusAppVer.Opus70, opusLineNo, "Invoice reminder status");
            // CostCenter has an empty description and its own number, 1748.
            TableExportedInvoices.Fields.Add("CostCenter", FieldType.opVarchar, 20, true, OpusAppVer.Opus70, 1748, "");
            // The three columns with number 2405 are assigned to Opus71, a later version than the
            // Opus70 the table is created with; CustomerPersonalNumber has the same description as
            // CustomerSSN.
            TableExportedInvoices.Fields.Add("CustomerPhoneMobile", FieldType.opVarchar, 30, true, OpusAppVer.Opus71, 2405, "MainActor.Mobile");
            TableExportedInvoices.Fields.Add("GuardianPhoneMobile", FieldType.opVarchar, 30, true, OpusAppVer.Opus71, 2405, "MainActor.Mobile");
            TableExportedInvoices.Fields.Add("CustomerPersonalNumber", FieldType.opVarchar, 20, true, OpusAppVer.Opus71, 2405, "MainActor.DisplayedPersoanlNo");
            // Per its description, rows written before this Opus71 column was filled hold null, so
            // code reading ExportedDate has to allow for a missing value.
            TableExportedInvoices.Fields.Add("ExportedDate", FieldType.opDateTime, true, OpusAppVer.Opus71, 2640, "Date time when row was inserted, or null for old rows.");

            // PrimaryKey.Add takes only the constraint name; the key's columns are added
            // separately through PrimaryKey.Fields.
            TableExportedInvoices.PrimaryKey.Add("PK_ExportedInvoices");
            TableExportedInvoices.PrimaryKey.Fields.Add("ExportedInvoicesGUID");

            // Each foreign key gives the constraint name, the local column, the referenced table
            // and referenced column, then a version, a number and an empty description. The three
            // keys here reference ExportedInvoiceBatchGUID, ID and ActorID.
            TableExportedInvoices.ForeignKeys.Add("FK_ExportedInvoices_ExportedInvoiceBatch_GUID", "ExportedInvoiceBatch_GUID", "ExportedInvoiceBatch", "ExportedInvoiceBatchGUID", OpusAppVer.Opus70, opusLineNo, "");
            TableExportedInvoices.ForeignKeys.Add("FK_ExportedInvoices_Betaling_ID", "Betaling_ID", "Betaling", "ID", OpusAppVer.Opus70, opusLineNo, "");
            TableExportedInvoices.ForeignKeys.Add("FK_ExportedInvoices_BusinessActor_ID", "BusinessActor_ID", "BusinessActor", "ActorID", OpusAppVer.Opus70, opusLineNo, "");

            // The same Table that was added to objDB is also returned to the caller.
            return TableExportedInvoices;
        }
        

        //=============================================================================================
        //=============================================================================================
        [OpusDB("Ansvar",
                12500,
                OpusAppVer.Opus62)]
        public Table TableAnsvar()
        {
            // As in the other methods, this zero number is shared by the table and by every column
            // and key in it.
            const short opusLineNo = 0;

            // The table's description says it is not used, yet it is defined and registered in the
            // same way as the others.
            Table TableAnsvar = new Table("Ansvar", OpusAppVer.Opus62, opusLineNo, "Table not used (responsible person for the business)");
            TableAnsvar.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(TableAnsvar);

            // AnsvarID and RakenskapsID are bigint and pass false for both booleans; no primary
            // key is declared for this table.
            TableAnsvar.Fields.Add("AnsvarID", FieldType.opBigInt, false, false, OpusAppVer.Opus62, opusLineNo, "");
            // Business_ID passes true and is the only column here tied to another table, through
            // the foreign key to BusinessActor.ActorID below.
            TableAnsvar.Fields.Add("Business_ID", FieldType.opInt, true, false, OpusAppVer.Opus62, opusLineNo, "");
            TableAnsvar.Fields.Add("RakenskapsID", FieldType.opBigInt, false, false, OpusAppVer.Opus62, opusLineNo, "");
            TableAnsvar.Fields.Add("Namn", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, opusLineNo, "");
            // Signatur is limited to three characters, while Period and RedovisningsEnhet take
            // ten.
            TableAnsvar.Fields.Add("Signatur", FieldType.opVarchar, 3, true, OpusAppVer.Opus62, opusLineNo, "");
            TableAnsvar.Fields.Add("Period", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, opusLineNo, "");
            TableAnsvar.Fields.Add("RedovisningsEnhet", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, opusLineNo, "");

            TableAnsvar.ForeignKeys.Add("FK_Ansvar_BusinessActor_Actor_ID", "Business_ID", "BusinessActor", "ActorID", OpusAppVer.Opus62, opusLineNo, "");

            return TableAnsvar;
        }

        //=============================================================================================
        //=============================================================================================
        [OpusDB("CashBalance",
                12501,
                OpusAppVer.Opus62)]
        public Table TableCashBalance()
        {
            const short opusLineNo = 0;

            // Each row is described as a reconciliation in the cash book. TransReg.AvstamningsID
            // is described as a reference back to CashBalanceID, but no foreign key ties the two.
            Table TableCashBalance = new Table("CashBalance", OpusAppVer.Opus62, opusLineNo, "Table for storing reconciliations in the cashbook.");
            TableCashBalance.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(TableCashBalance);

            // CashBalanceID uses the false-then-true pair also seen on the GUID and NoNAV0807ID
            // key columns, but unlike those tables no PrimaryKey entry is added here.
            TableCashBalance.Fields.Add("CashBalanceID", FieldType.opInt, false, true, OpusAppVer.Opus62, opusLineNo, "ID of the reconciliation");
            // All amount columns are opFloat and pass true then false. Unlike the Saldo amounts
            // below, none is given a Default.
            TableCashBalance.Fields.Add("InitialBalance", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Initial balance");
            TableCashBalance.Fields.Add("ImportedOpus", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Cash from Opus");

            TableCashBalance.Fields.Add("Buying", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Purchases");
            // ChangeAmount, described as deposits, carries its own number, 1662, while the rest of
            // the table uses zero.
            TableCashBalance.Fields.Add("ChangeAmount", FieldType.opFloat, true, false, OpusAppVer.Opus62, 1662, "Deposits");
            TableCashBalance.Fields.Add("CashInOut", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Withdrawals");
            TableCashBalance.Fields.Add("OtherRevenue", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Other revenue");
            TableCashBalance.Fields.Add("Keeping", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Keeping");

            TableCashBalance.Fields.Add("Difference", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Difference");
            TableCashBalance.Fields.Add("DepositBank", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Deposit central");

            // NewBalance is stored in its own column, and nothing in this method derives it from
            // InitialBalance and the movement columns, so whatever writes a row has to supply it.
            TableCashBalance.Fields.Add("NewBalance", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "New (outgoing) balance");
            TableCashBalance.Fields.Add("RegDate", FieldType.opDateTime, true, false, OpusAppVer.Opus62, opusLineNo, "Registration date");
            TableCashBalance.Fields.Add("PrintoutDate", FieldType.opDateTime, true, false, OpusAppVer.Opus62, opusLineNo, "Printout date");

            TableCashBalance.Fields.Add("Signature", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, opusLineNo, "Performed by signature");

            // ImportedOpusPaycard and CountedKeeping come after Signature in the add order but
            // belong to the same Opus62 version as the rest.
            TableCashBalance.Fields.Add("ImportedOpusPaycard", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Paycard from Opus");
            TableCashBalance.Fields.Add("CountedKeeping", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Counted keeping");
            // Comment allows 100 characters, twice the 50 allowed for Signature.
            TableCashBalance.Fields.Add("Comment", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, opusLineNo, "Comment");

            return TableCashBalance;
        }

        //=============================================================================================
        //=============================================================================================
        [OpusDB("Saldo",
                12503,
                OpusAppVer.Opus62)]
        public Table TableSaldo()
        {
            const short opusLineNo = 0;

            // Saldo holds current balances as one amount column per payment type, tied to
            // BusinessActor by Business_ID; no primary key is declared.
            Table TableSaldo = new Table("Saldo", OpusAppVer.Opus62, opusLineNo, "Table for current balances in the cashbook");
            TableSaldo.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(TableSaldo);

            // AnsvarID is a bigint that passes true and is described as not used; it has no
            // foreign key to Ansvar.
            TableSaldo.Fields.Add("AnsvarID", FieldType.opBigInt, true, false, OpusAppVer.Opus62, opusLineNo, "Not used.");
            TableSaldo.Fields.Add("Business_ID", FieldType.opInt, true, false, OpusAppVer.Opus62, opusLineNo, "Business ID");
            // Datum uses the overload with a single boolean, the same shape as the date columns in
            // ExportedInvoices.
            TableSaldo.Fields.Add("Datum", FieldType.opDateTime, true, OpusAppVer.Opus62, opusLineNo, "Date");
            // Kontant is the only amount column here without a default; each of the four that
            // follow gets "0".
            TableSaldo.Fields.Add("Kontant", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Cash");
            TableSaldo.Fields.Add("Betalkort", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Paycard");
            // The indexer looks the column up by name, so each Default line has to stay after its
            // Add. The default is given as the string "0", not as a number.
            TableSaldo.Fields["Betalkort"].Default = "0";
            TableSaldo.Fields.Add("Cashkort", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Cashcard");
            TableSaldo.Fields["Cashkort"].Default = "0";
            TableSaldo.Fields.Add("Postgiro", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Postgiro");
            TableSaldo.Fields["Postgiro"].Default = "0";
            TableSaldo.Fields.Add("Bankgiro", FieldType.opFloat, true, false, OpusAppVer.Opus62, opusLineNo, "Bankgiro");
            TableSaldo.Fields["Bankgiro"].Default = "0";

            // This is the same foreign key shape as in Ansvar and TransReg: Business_ID references
            // BusinessActor.ActorID.
            TableSaldo.ForeignKeys.Add("FK_Saldo_BusinessActor_Actor_ID", "Business_ID", "BusinessActor", "ActorID", OpusAppVer.Opus62, opusLineNo, "");

            return TableSaldo;
        }

        //=============================================================================================
        //=============================================================================================
        [OpusDB("TransReg",
                12504,
                OpusAppVer.Opus62)]
        public Table TableTransReg()
        {
            const short opusLineNo = 0;

            // TransReg rows link to other records through plain integer columns. Several of those
            // columns default to "0", and only Business_ID is backed by a foreign key.
            Table TableTransReg = new Table("TransReg", OpusAppVer.Opus62, opusLineNo, "Transactions from turnover and exports to other programs etc");
            TableTransReg.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(TableTransReg);

            // TransID passes false then false, so it lacks the false-then-true pair of the key
            // columns, and no primary key is added for this table.
            TableTransReg.Fields.Add("TransID", FieldType.opInt, false, false, OpusAppVer.Opus62, opusLineNo, "ID of the row");
            TableTransReg.Fields.Add("Status", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, opusLineNo, "Status of the row");
            // KvittoID, described as optional, passes false like the other ID columns and is given
            // the default "0".
            TableTransReg.Fields.Add("KvittoID", FieldType.opInt, false, false, OpusAppVer.Opus62, opusLineNo, "Optional receipt ID");
            TableTransReg.Fields["KvittoID"].Default = "0";
            TableTransReg.Fields.Add("KontoID", FieldType.opInt, false, false, OpusAppVer.Opus62, opusLineNo, "Account ID (external)");
            
            // Belopp and Kod get no default, unlike the reference columns that follow.
            TableTransReg.Fields.Add("Belopp", FieldType.opFloat, false, false, OpusAppVer.Opus62, opusLineNo, "Amount");
            TableTransReg.Fields.Add("Kod", FieldType.opInt, false, false, OpusAppVer.Opus62, opusLineNo, "Code");

            // AvstamningsID, ExportID, ImportID and OverforingsID each default to "0". Their
            // descriptions point at CashBalanceID, EcoExportItemID and EcoExportID, but these
            // links are kept only as values, with no foreign key.
            TableTransReg.Fields.Add("AvstamningsID", FieldType.opInt, false, false, OpusAppVer.Opus62, opusLineNo, "Reference to CashBalanceID");
            TableTransReg.Fields["AvstamningsID"].Default = "0";
            TableTransReg.Fields.Add("ExportID", FieldType.opInt, false, false, OpusAppVer.Opus62, opusLineNo, "ExportID");
            TableTransReg.Fields["ExportID"].Default = "0";
            TableTransReg.Fields.Add("ImportID", FieldType.opInt, false, false, OpusAppVer.Opus62, opusLineNo, "ImportID. Reference to EcoExportItemID.");
            TableTransReg.Fields["ImportID"].Default = "0";

            TableTransReg.Fields.Add("BehandlarID", FieldType.opInt, false, false, OpusAppVer.Opus62, opusLineNo, "Not used.");
            TableTransReg.Fields.Add("AnsvarID", FieldType.opBigInt, true, false, OpusAppVer.Opus62, opusLineNo, "Not used.");
            // Business_ID is the one column in this table with a declared foreign key.
            TableTransReg.Fields.Add("Business_ID", FieldType.opInt, true, false, OpusAppVer.Opus62, opusLineNo, "Business ID");
            TableTransReg.Fields.Add("Text", FieldType.opVarchar, 50, false, OpusAppVer.Opus62, opusLineNo, "Description for the row");
            // Text and Datum pass false; Datum uses the overload with a single boolean.
            TableTransReg.Fields.Add("Datum", FieldType.opDateTime, false, OpusAppVer.Opus62, opusLineNo, "Date for the row");

            TableTransReg.Fields.Add("OverforingsID", FieldType.opInt, false, false, OpusAppVer.Opus62, opusLineNo, "Reference to EcoExportID");
            TableTransReg.Fields["OverforingsID"].Default = "0";

            // KontoBenamning and Account_InternNo sit alongside the external KontoID and are
            // described as the account name and the internal account number.
            TableTransReg.Fields.Add("KontoBenamning", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, opusLineNo, "Account name");
            TableTransReg.Fields.Add("Kvittointervall", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, opusLineNo, "Not used ?");
            TableTransReg.Fields.Add("Account_InternNo", FieldType.opInt, true, false, OpusAppVer.Opus62, opusLineNo, "Internal account no");

            TableTransReg.ForeignKeys.Add("FK_TransReg_BusinessActor_Actor_ID", "Business_ID", "BusinessActor", "ActorID", OpusAppVer.Opus62, opusLineNo, "");

            return TableTransReg;
        }

        //=============================================================================================
        //=============================================================================================
        [OpusDB("NoNAV0807",
                12600,
                OpusAppVer.Opus62,
                1574,
                OPUS.Main.OpusBuild.General)]
        public Table TableNoNAV0807()
        {
            // This number matches the 1574 given to the OpusDB attribute above. It is used for the
            // table and for every Opus62 column and foreign key below.
            const short opusLineNo = 1574;

            // The table is created with an empty description. Its columns are named Field_ plus
            // groups of numbers and letters, and all of them have empty descriptions except
            // User_ID and the deprecated entries.
            Table TableNoNAV0807 = new Table("NoNAV0807", OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.OrderNum = this.OrderNum;

            this.objDB.Tables.Add(TableNoNAV0807);

            // The key column passes false then true and is placed in the primary key near the end
            // of the method.
            TableNoNAV0807.Fields.Add("NoNAV0807ID", FieldType.opInt, false, true, OpusAppVer.Opus62, opusLineNo, "");
            // User_ID passes true, while Business_ID, Employee_ID and Patient_ID pass false; all
            // four get foreign keys at the end.
            TableNoNAV0807.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus62, opusLineNo, "Which user was logged in when row was created");
            TableNoNAV0807.Fields.Add("Business_ID", FieldType.opInt, false, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Employee_ID", FieldType.opInt, false, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Patient_ID", FieldType.opInt, false, OpusAppVer.Opus62, opusLineNo, "");
            // RegDate and many later date columns use opSmallDateTime rather than the opDateTime
            // used in the other tables.
            TableNoNAV0807.Fields.Add("RegDate", FieldType.opSmallDateTime, false, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_0_1", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_0_2", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_0_3", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_1_1", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_1_2", FieldType.opVarchar, 12, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_1_3", FieldType.opVarchar, 30, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_1_4", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_1_5_1", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_1_5_2", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_1_6", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_1_7", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_1_8", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_1_9", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, opusLineNo, "");
            // Field_2_1 is added twice under one name. The first entry is an opText described as
            // [Deprecated], with an extra Opus70 and 1934 pair after its description. The second
            // is an opVarchar of length 0, added with that same Opus70 and 1934. Field_5,
            // Field_6_3, Field_C_9, Field_C_11 and Field_C_12 repeat this pairing, so changing one
            // entry of a pair without the other would leave them out of step.
            TableNoNAV0807.Fields.Add("Field_2_1", FieldType.opText, true, OpusAppVer.Opus62, opusLineNo, "[Deprecated]", OpusAppVer.Opus70, 1934);

            TableNoNAV0807.Fields.Add("Field_2_1", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            TableNoNAV0807.Fields.Add("Field_2_2", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_2_3_1", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_2_3_2", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_2_4", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_2_5", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_2_6_1", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_2_6_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_2_7", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_2_8_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_2_8_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_2_9", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_3_1_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_3_1_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_1a_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_4_1a_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_1a_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_1b_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_1b_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_1b_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_4_2_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_2_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_3_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_3_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_4_1", FieldType.opVarchar, 3, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_4_4_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_4_3", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_4_5", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            // This is the second of the six opText and opVarchar pairs, built the same way as
            // Field_2_1.
            TableNoNAV0807.Fields.Add("Field_5", FieldType.opText, true, OpusAppVer.Opus62, opusLineNo, "[Deprecated]", OpusAppVer.Opus70, 1934);

            TableNoNAV0807.Fields.Add("Field_5", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            TableNoNAV0807.Fields.Add("Field_5_1", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_6_1", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_6_2", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_6_3", FieldType.opText, true, OpusAppVer.Opus62, opusLineNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            TableNoNAV0807.Fields.Add("Field_6_3", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            // The six opBit columns and one varchar from Field_6_4_1 to Field_6_6_3 belong to
            // Opus70 with number 2029 instead of Opus62.
            TableNoNAV0807.Fields.Add("Field_6_4_1", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            TableNoNAV0807.Fields.Add("Field_6_4_2", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            TableNoNAV0807.Fields.Add("Field_6_5_1", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");

            TableNoNAV0807.Fields.Add("Field_6_5_2", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            TableNoNAV0807.Fields.Add("Field_6_6_1", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            TableNoNAV0807.Fields.Add("Field_6_6_2", FieldType.opBit, true, OpusAppVer.Opus70, 2029, "");
            // Field_6_6_3 is the only varchar of length 0 without an opText entry of the same name
            // before it.
            TableNoNAV0807.Fields.Add("Field_6_6_3", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 2029, "");
            // The add order does not follow the name order: Field_7_2 comes after the Opus70 block
            // although it belongs to Opus62, and there is no Field_7_1.
            TableNoNAV0807.Fields.Add("Field_7_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_8_1_1", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_1_2", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_1_3", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_1_4", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_1_5", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_8_1_6", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_1_7", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_1_8", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_8_4", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_5_1", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_5_2", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_5_3", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_6", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_8_7_1", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_7_2", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_8_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_8_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_9", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_8_10", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_11", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_12_1", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_12_2", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_13_1", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_8_13_2", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_14_1", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_14_2", FieldType.opBit, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_8_15", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, opusLineNo, "");
            // Most Field_C_ columns are short text of 20 to 100 characters; Field_C_10 is a date,
            // and three of them are among the opText and opVarchar pairs.
            TableNoNAV0807.Fields.Add("Field_C_1", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_C_2", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_C_3", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_C_4", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_C_5", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_C_6", FieldType.opVarchar, 100, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_C_7", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_C_8", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.Fields.Add("Field_C_9", FieldType.opText, true, OpusAppVer.Opus62, opusLineNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            TableNoNAV0807.Fields.Add("Field_C_9", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            TableNoNAV0807.Fields.Add("Field_C_10", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, opusLineNo, "");

            TableNoNAV0807.Fields.Add("Field_C_11", FieldType.opText, true, OpusAppVer.Opus62, opusLineNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            TableNoNAV0807.Fields.Add("Field_C_11", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");
            TableNoNAV0807.Fields.Add("Field_C_12", FieldType.opText, true, OpusAppVer.Opus62, opusLineNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
            TableNoNAV0807.Fields.Add("Field_C_12", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "");

            // MsgId is a GUID that passes true, added under Opus71 with number 2223; the index
            // below uses the same version and number.
            TableNoNAV0807.Fields.Add("MsgId", FieldType.opUniqueidentifier, true, OpusAppVer.Opus71, 2223, "");

            // The primary key covers only NoNAV0807ID, and its constraint name includes the column
            // name, unlike PK_ExportedInvoices.
            TableNoNAV0807.PrimaryKey.Add("PK_NoNAV0807_NoNAV0807ID");
            TableNoNAV0807.PrimaryKey.Fields.Add("NoNAV0807ID");

            // This is the only index in this file. It covers MsgId alone and passes false after
            // its name; its version and number match those of the MsgId column.
            TableNoNAV0807.Indexes.Add("IX_NoNAV0807_MsgId", false, OpusAppVer.Opus71, 2223, new string[] { "MsgId" });

            // User_ID references User.UserID, while the other three reference ActorID in
            // BusinessActor, EmployeeActor and PatientActor.
            TableNoNAV0807.ForeignKeys.Add("FK_NoNAV0807_User_ID", "User_ID", "User", "UserID", OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.ForeignKeys.Add("FK_NoNAV0807_Business_ID", "Business_ID", "BusinessActor", "ActorID", OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.ForeignKeys.Add("FK_NoNAV0807_Employee_ID", "Employee_ID", "EmployeeActor", "ActorID", OpusAppVer.Opus62, opusLineNo, "");
            TableNoNAV0807.ForeignKeys.Add("FK_NoNAV0807_Patient_ID", "Patient_ID", "PatientActor", "ActorID", OpusAppVer.Opus62, opusLineNo, "");

            return TableNoNAV0807;
        }
    }

}
