/*
 * Declares the schema of two tables, Journal and its companion JrLocked, one method each. Every
 * method carries an OpusDB attribute, constructs a Table, and registers it in objDB.Tables
 * straight away. It then adds the columns, defaults, primary key and indexes, and returns the same
 * table. Each column and index is tagged with an OpusAppVer and a Since value: the local Since
 * where nothing more specific is given, or a literal number for later additions. JrLocked repeats
 * a subset of the Journal columns with the same types and sizes, plus its own key, user, link and
 * lock date.
 */
using System;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusTables
    {

        /// <summary>
        /// The attribute repeats the table name, OpusAppVer.Opus51 and the starting value 0 that
        /// the Table constructor below receives, and marks the table with OpusBuild.General; only
        /// the Sv3TreatmentId column narrows itself to a single build.
        /// </summary>
        [OpusDB("Journal", 10150, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public Table TableJournal()
        {
            // Since is 0 and is passed to every column and index that has no number of its own.
            // Most additions from EcoExport_ID on pass a literal instead, while StudentActor_ID,
            // StudentSignDate and TeacherApprovedDate still pass Since together with Opus62.
            short Since = 0;
            // The object initializer copies the class's OrderNum member into the new table, so
            // both tables in this file take whatever value OrderNum holds when their method runs.
            Table tJournal = new Table("Journal", OpusAppVer.Opus51, 0, "Contains the journal data for customers.")
            { OrderNum = OrderNum };
            // The table goes into objDB.Tables before any column exists; all later Fields,
            // PrimaryKey and Indexes calls are made through the tJournal reference that was
            // registered here.
            objDB.Tables.Add(tJournal);
            // ID is the only Journal column given two booleans, and it is the column the primary
            // key is built on further down.
            tJournal.Fields.Add("ID", FieldType.opInt, false, true, OpusAppVer.Opus51, Since, "The id of the journal entry");
            tJournal.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "Which user created the journal entry");
            tJournal.Fields.Add("BID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "The license id of the employee that created the journal entry. Refers to EmployeeActor::EmployeeLicenseID");
            tJournal.Fields.Add("RID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "The license id of the business that created the journal entry. Refers to BusinessActor::BusinessLicenseId");
            tJournal.Fields.Add("AnBetID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "??? Other payer id. Is specified when there is more than one payer of a row.");
            tJournal.Fields.Add("PID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "The actor id of the patient. Refers to MainActor::ActorId");
            tJournal.Fields.Add("PriceList_GUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus51, Since, "The id of the pricelist used to determine the amounts for this entry.");
            // InsuranceList_GUID differs from its neighbours only in the version argument, Opus60
            // instead of Opus51, and still passes Since.
            tJournal.Fields.Add("InsuranceList_GUID", FieldType.opUniqueidentifier,true,OpusAppVer.Opus60,Since, "The id of the insurance list used for this entry. Determines social security reimbursement.");
            tJournal.Fields.Add("Price_GUID", FieldType.opUniqueidentifier, true, OpusAppVer.Opus51, Since, "The id of the price used.");
            tJournal.Fields.Add("FaktID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "The id of the invoice that this entry is a part of (and also the invoice journal row itself, as well as any payments towards this invoice). Refers to Betaling::Id ");
            tJournal.Fields.Add("BetID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "PaymentId (for cash/card payments). The meaning of this field depends on the context. For rows that are paid it will point to the journal row of the payment (Journal::id). For the payment row itself it will contain the Receiptnumber.");
            tJournal.Fields.Add("KretsID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "???");
            // TidsDebTid is a smallint, so it holds at most 32767 minutes, about 546 hours for one
            // row (32767 / 60 ≈ 546.1).
            tJournal.Fields.Add("TidsDebTid", FieldType.opSmallInt, true, OpusAppVer.Opus51, Since, "Debited time. When using time debiting, the number of invoiced minutes is stored here. Constraints that should apply: Takst = T; ");
            // Takst has length 1, so it holds exactly one rate letter; JrLocked declares its copy
            // with the same length.
            tJournal.Fields.Add("Takst", FieldType.opChar, 1, true, OpusAppVer.Opus51, Since, "The rate type of the used price. Each price can have several price rates. This tells which one it is. H=high, M=medium, L=Low, E=Own price, T = Per minute");
            // Kode is a smallint, so codes such as 22000 for invoice rows and 24100 for reversed
            // rows fit below its 32767 limit; OrgKode uses the same type, so a reversed row's
            // original code fits there as well.
            tJournal.Fields.Add("Kode", FieldType.opSmallInt, true, OpusAppVer.Opus51, Since, "The type code of the journal row. For more information, see separate document. ");
            tJournal.Fields.Add("CodeX", FieldType.opSmallInt, true, OpusAppVer.Opus51, Since, "Used to provide additional context for some types of journal rows, such as a subtype, a rate, etc.. For more information see external documentation.");
            tJournal.Fields.Add("CodeY", FieldType.opSmallInt, true, OpusAppVer.Opus51, Since, "Used to provide additional context for some types of journal rows, such as a subtype, a rate, etc.. For more information see external documentation.");
            // TakstID, InternalCode and PriceCode each allow 10 characters, so values copied in
            // from the insurance, treatment and price tables have to fit that length; JrLocked
            // repeats all three at 10.
            tJournal.Fields.Add("TakstID", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, Since, "Insurance code. The value here is taken from the insurance table when the row is created.");
            tJournal.Fields.Add("InternalCode", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, Since, "Treatment code. The value here is taken from the treatment table when the row is created.");
            tJournal.Fields.Add("PriceCode", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, Since, "Price code. The value here is taken from the price table when the row is created.");
            // Tekst allows 5000 characters, and JrLocked defines its copy with the same length, so
            // a locked copy can hold the full text.
            tJournal.Fields.Add("Tekst", FieldType.opVarchar, 5000, true, OpusAppVer.Opus51, Since, "The journal entry text.");
            tJournal.Fields.Add("Tann", FieldType.opSmallInt, true, OpusAppVer.Opus51, Since, "Tooth number that the entry applies to. 11-48 for adults; 51-85 for children.");
            tJournal.Fields.Add("FL1", FieldType.opBit, false, OpusAppVer.Opus51, Since, "Surface code 1. Only used in the old surface numbering system (old graphics).");
            // The surface flags FL1 to FL5 are passed false, and each gets Default "0" right after
            // its Add, looked up by name through the Fields indexer. That lookup needs the Add to
            // come first. The same pairing is used for Fakturert, Skjult, Trans, Garanti, TVR99
            // and ForhojdErs.
            tJournal.Fields["FL1"].Default = "0";
            tJournal.Fields.Add("FL2", FieldType.opBit, false, OpusAppVer.Opus51, Since, "Surface code 2. Only used in the old surface numbering system (old graphics).");
            tJournal.Fields["FL2"].Default = "0";
            tJournal.Fields.Add("FL3", FieldType.opBit, false, OpusAppVer.Opus51, Since, "Surface code 3. Only used in the old surface numbering system (old graphics).");
            tJournal.Fields["FL3"].Default = "0";
            tJournal.Fields.Add("FL4", FieldType.opBit, false, OpusAppVer.Opus51, Since, "Surface code 4. Only used in the old surface numbering system (old graphics).");
            tJournal.Fields["FL4"].Default = "0";
            tJournal.Fields.Add("FL5", FieldType.opBit, false, OpusAppVer.Opus51, Since, "Surface code 5. Only used in the old surface numbering system (old graphics).");
            tJournal.Fields["FL5"].Default = "0";
            // Surface stands beside the FL1 to FL5 flags rather than replacing them; JrLocked
            // copies both the flags and Surface.
            tJournal.Fields.Add("Surface", FieldType.opInt, true, OpusAppVer.Opus51, Since, "Surface code enum. Defined in OPUS.BusinessLogic.Enums::SurfaceTypes");
            tJournal.Fields.Add("RootSurface", FieldType.opInt, true, OpusAppVer.Opus51, Since, "??? No usage found.");
            tJournal.Fields.Add("RootCanal", FieldType.opInt, true, OpusAppVer.Opus51, Since, "??? No usage found.");
            tJournal.Fields.Add("Dato", FieldType.opDateTime, true, OpusAppVer.Opus51, Since, "The time when the journal entry was created.");
            // Fakturert is one of the columns carried in both IX_Journal_Large_14 indexes, along
            // with FaktID and the amount columns.
            tJournal.Fields.Add("Fakturert", FieldType.opBit, false, OpusAppVer.Opus51, Since, "If the row has been invoiced. If this has been set, the row will not be included in future invoices/payments.");
            tJournal.Fields["Fakturert"].Default = "0";
            // The length 3 fits a one-letter status with the two-letter ST prefix from the
            // description, for example STU for a student's performed row, and nothing longer.
            tJournal.Fields.Add("Status", FieldType.opVarchar, 3, true, OpusAppVer.Opus51, Since, "The status of the journal row. The status of the row is stored as a string. U=Performed, P=Planned, D=Diagnosis, F=Finding, T=therapy; In the educational versions theses codes can be modified by prepending ST, to denote that the registration was made by a student");
            // Hon and the other amount columns are all opFloat; Hon, RefHon and FkHon appear
            // together in both IX_Journal_Large_14 indexes, and Hon also in
            // IX_Journal_Status_PID_RID_Hon.
            tJournal.Fields.Add("Hon", FieldType.opFloat, true, OpusAppVer.Opus51, Since, "The total amount of this journal entry.");
            tJournal.Fields.Add("FkHon", FieldType.opFloat, true, OpusAppVer.Opus51, Since, "Social security amount");
            tJournal.Fields.Add("RefHon", FieldType.opFloat, true, OpusAppVer.Opus51, Since, "??? Stores the original amount from journal lines, where there is a an amount, but it should not be invoiced. Two examples are deleted journal rows and *ingående karens*. The amount here is usually also mentioned in the journal row text.");
            tJournal.Fields.Add("AHon", FieldType.opFloat, true, OpusAppVer.Opus51, Since, "??? Subscription amount?");
            tJournal.Fields.Add("RefTB", FieldType.opInt, true, OpusAppVer.Opus51, Since, "??? Related to economy. ");
            // Because the meaning of RefTBID depends on the row type, the index
            // IX_Journal_Kode_RefTBID pairs it with Kode, and IX_INC_PID_KODE_REFTBID_3 puts it
            // after PID and Kode.
            tJournal.Fields.Add("RefTBID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "Referenced table Id. The value of the id in the other table. Usage depends on the row type.");
            tJournal.Fields.Add("Skjult", FieldType.opBit, false, OpusAppVer.Opus51, Since, "If the  row is hidden from view. Will be excluded from view unless a special checkbox is checked.");
            tJournal.Fields["Skjult"].Default = "0";
            tJournal.Fields.Add("Trans", FieldType.opBit, false, OpusAppVer.Opus51, Since,"???");
            tJournal.Fields["Trans"].Default = "0";
            tJournal.Fields.Add("OldFaktId", FieldType.opInt, true, OpusAppVer.Opus51, Since, "Used to refer back to a payment. Refers to Betaling::Id");
            tJournal.Fields.Add("KvittNr", FieldType.opInt, true, OpusAppVer.Opus51, Since, "Receipt number. Contains the number of the payment.");
            tJournal.Fields.Add("SubID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "Refers to another journal row. An example is a remittance referring to its response. Another example is commenting on another row.");
            tJournal.Fields.Add("FaktHon", FieldType.opFloat, true, OpusAppVer.Opus51, Since, "Invoice amount. It is set for the invoice rows (kode=22000). This column is used instead of  Hon to store the amount of the invoice. This has to do with the summation of the the amounts, since an invoice does not mean that it is paid.");
            tJournal.Fields.Add("Garanti", FieldType.opBit, false, OpusAppVer.Opus51, Since, "???");
            tJournal.Fields["Garanti"].Default = "0";
            // Fordeling allows 2 characters and appears in the key of the nine-column
            // INC_IX_Journal index and in the includes of
            // INC_IX_Journal_RID_Status_TVRID_InsuranceSystem_5.
            tJournal.Fields.Add("Fordeling", FieldType.opVarchar, 2, true, OpusAppVer.Opus51, Since, "Payment division type. Specifies wthe payment scheme for social insurance payments. Country specific.");
            tJournal.Fields.Add("TVRID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "The id of the social insurance claim. What it refers to depend on the specific country. For swedish databases it points SeClaimMessage::SeClaimMessageId");
            tJournal.Fields.Add("RefDato", FieldType.opDateTime, true, OpusAppVer.Opus51, Since, "???");
            tJournal.Fields.Add("SignDato", FieldType.opDateTime, true, OpusAppVer.Opus51, Since, "When the journal entry was signed by a treater. A signed entry can not be changed or removed.");
            tJournal.Fields.Add("Debitering", FieldType.opChar, 1, true, OpusAppVer.Opus51, Since, "??? Related to social insurance reimbursement.");
            tJournal.Fields.Add("MvaSats", FieldType.opFloat, true, OpusAppVer.Opus51, Since, "VAT rate. Since the VAT-rates can change, they need to be stored in the journal. The amounts in the journal are stored including VAT.");
            tJournal.Fields.Add("FkHon2", FieldType.opFloat, true, OpusAppVer.Opus51, Since, "Social insurance amount. Meaining can be country specific, but is usually the reference price.");
            tJournal.Fields.Add("TVR99", FieldType.opBit, false, OpusAppVer.Opus51, Since, "If TVR99 in use for this row. This applies only to very old swedish journal entries, since TVR99 was replaced in 2008. ");
            tJournal.Fields["TVR99"].Default = "0";
            tJournal.Fields.Add("SBID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "Signing treater Id. Refers to MainActor::actorID. The actortype this refers to should be an employee. If this value is set, then SignDato should also be set.");
            tJournal.Fields.Add("Refusjon", FieldType.opSmallInt, true, OpusAppVer.Opus51, Since, "??? Only seems to be used in norway. Found values: 0, 3, 6, 10, 15, 20, 30. Usage needs to be clarified.");
            tJournal.Fields.Add("ForhojdErs", FieldType.opBit, false, OpusAppVer.Opus51, Since, "??? If the patient has requested extra reimbursement for this entry.");
            tJournal.Fields["ForhojdErs"].Default = "0";
            tJournal.Fields.Add("UtskTekst", FieldType.opVarchar, 300, true, OpusAppVer.Opus51, Since, "Printout text for the journal entry. Will be used on invoices, etc. Associated with field [Treatment].PrintoutText");
            tJournal.Fields.Add("AID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "Subscription ID. This column refers to ");
            tJournal.Fields.Add("ICD10", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, Since, "The ICD10 code for the entry. Taken from the treatment table when creating the row.");
            tJournal.Fields.Add("NCSP", FieldType.opVarchar, 20, true, OpusAppVer.Opus51, Since, "???");
            tJournal.Fields.Add("TransHon", FieldType.opFloat, true, OpusAppVer.Opus51, Since, "???");
            tJournal.Fields.Add("RotFlate", FieldType.opInt, true, OpusAppVer.Opus51, Since, "??? Translates to rootsurface, but can not find out where it is used. Seem to be related to import of journal data.");
            tJournal.Fields.Add("TakstIDText", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, Since, "The treatment code from the list of reimbursed treatments");
            tJournal.Fields.Add("PNoteID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "??? No usage found");
            tJournal.Fields.Add("PNoteSubID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "??? No usage found");
            tJournal.Fields.Add("Jaw", FieldType.opSmallInt, true, OpusAppVer.Opus51, Since, "Contains the jaw affected by this entry. Valid values (from Opus.Main.Jaw): None = 0, Upper = 1, Lower = 2, Both = 3. There seems to be some cases where this can be >9, undtermined what that means.");
            tJournal.Fields.Add("AdditionalCharge", FieldType.opSmallInt, true, OpusAppVer.Opus51, Since, "Contains if the the row uses a reimbursement scheme that gives additional reimbursement");
            tJournal.Fields.Add("TakstIDRef", FieldType.opVarchar, 10, true, OpusAppVer.Opus51, Since, "");
            tJournal.Fields.Add("FkHon1", FieldType.opFloat, true, OpusAppVer.Opus51, Since, "An amount related to social insurance. Has different use in every country. Sweden: STE (Särskild tandvårdsersättning i Tiotandvården).");
            tJournal.Fields.Add("OrgKode", FieldType.opSmallInt, true, OpusAppVer.Opus51, Since, "When a journal row is reversed, it gets the row type 24100 (misc). The original journal row type is stored in OrgKode.");
            tJournal.Fields.Add("FkHonTime", FieldType.opFloat, true, OpusAppVer.Opus51, Since, "Time debited time related to social insurance.");
            tJournal.Fields.Add("TSID", FieldType.opInt, true, OpusAppVer.Opus51, Since, "???");
            tJournal.Fields.Add("BehDato", FieldType.opDateTime, true, OpusAppVer.Opus51, Since, "The treatment date. The date the treatment was performed. Can be different from registration date (Dato)");
            // EcoExport_ID is added twice under the same name. This call passes true, 299, an
            // empty description and a trailing pair Opus51, 322. The next one starts at Opus51,
            // 322, passes false and the default "0". The trailing pair here equals the starting
            // pair there, so the two calls have to be changed together.
            tJournal.Fields.Add("EcoExport_ID", FieldType.opInt, true, OpusAppVer.Opus51, 299,"",OpusAppVer.Opus51,322);
            tJournal.Fields.Add("EcoExport_ID", FieldType.opInt, false, "0", OpusAppVer.Opus51, 322, "If the row has been exported then then this points to the export batch");
            tJournal.Fields.Add("FaktKvittRecallIntervall", FieldType.opSmallInt, true, OpusAppVer.Opus51, 304, "???");
            // EcoClosedToZero is passed true where the flags above pass false, and it gets no
            // default.
            tJournal.Fields.Add("EcoClosedToZero", FieldType.opBit, true, OpusAppVer.Opus60, 1160, "If the dentalrecord rows sum is Zero they are marked by true");
            // InsuranceSystem, RefBel and LockedByPatient take their "0" default as an argument of
            // the Add call instead of through a Default assignment afterwards.
            tJournal.Fields.Add("InsuranceSystem", FieldType.opInt, false, "0", OpusAppVer.Opus60, 1329, "Names the used insurance system. Usually 200807 for new journal rows in swedish databases. Has other value for really old journal rows, or for some changes not related to treatments, such as toothhealth data. Needs validation.");
            tJournal.Fields.Add("RefBel", FieldType.opFloat, false, "0", OpusAppVer.Opus60, 1344, "???");
            tJournal.Fields.Add("DiagnosisCode", FieldType.opVarchar, 5, true, OpusAppVer.Opus60, 1373, "Diagnosis code. Same as diagnosis code in treatement when the row was registered.");
            tJournal.Fields.Add("ToothPosition", FieldType.opVarchar, 2, true, OpusAppVer.Opus60, 1373, "??? Contains a tooth number, but it is not nescessarily the same as the value stored in tann");
            tJournal.Fields.Add("TechnicanAmount", FieldType.opFloat, true, OpusAppVer.Opus60, 1376, "Contains the part of the amount that is related to a dental technincian. Should not be greater than the amount");
            tJournal.Fields.Add("MaterialText", FieldType.opVarchar, 400, true, OpusAppVer.Opus62, 1507, "Contains a description of all materials involved with this treatment");
            // LockedByPatient carries Opus62 and 1683, the same version and number that JrLocked
            // is created with below.
            tJournal.Fields.Add("LockedByPatient", FieldType.opBit, false, "0", OpusAppVer.Opus62, 1683, "Patient can choose to lock this record");
            // The three student columns pass Opus62 with Since, which is 0 here, instead of a
            // number of their own.
            tJournal.Fields.Add("StudentActor_ID", FieldType.opInt, true,OpusAppVer.Opus62,Since,"[Only used in university versions] The id of the student that created the entry.");
            tJournal.Fields.Add("StudentSignDate", FieldType.opDateTime,true,OpusAppVer.Opus62,Since,"[Only used in university versions] When the row was signed for approval by a student.");
            tJournal.Fields.Add("TeacherApprovedDate", FieldType.opDateTime,true,OpusAppVer.Opus62,Since,"[Only used in university versions] When a teacher approved the students journal entry.");
            tJournal.Fields.Add("JournalFinished", FieldType.opBit, true, OpusAppVer.Opus71, 1943, "Ortho sets journal finished today");
            // Color passes a literal 0 with Opus71, so it has the same number as columns that use
            // Since, but a later version.
            tJournal.Fields.Add("Color", FieldType.opInt, true, OpusAppVer.Opus71, 0, "What color the Status-column in the journal should have");
            tJournal.Fields.Add("PriceType", FieldType.opSmallInt, true, OpusAppVer.Opus71, 2059, "Type of price used(ex specialist price, Low, High, Normal)");
            tJournal.Fields.Add("AlternativeId", FieldType.opInt, true, OpusAppVer.Opus71, 2272, "Used to link a journal row to an external customer (such as a dentist or specialist)");
            tJournal.Fields.Add("ExaminationInterval", FieldType.opSmallInt, true, OpusAppVer.Opus71, 2286, "Used to store examination interval in months for Kela compensation.");
            tJournal.Fields.Add("ExaminationPurpose", FieldType.opBit, true, OpusAppVer.Opus71, 2287, "Examination Purpose: If the Xray/laboratory examination is for the purpose of diagnosing a disease");
            // Sv3TreatmentId is the only column in this file that ends with an OpusBuild argument,
            // Finland, while the table as a whole is marked General.
            tJournal.Fields.Add("Sv3TreatmentId", FieldType.opInt, true, OpusAppVer.Opus71, 2326, "Optional connected SV 3 treatment item in table FiSv3Treatment. Used when invoicing.", OpusBuild.Finland);

            // The primary key is named first and then given its single column ID; JrLocked follows
            // the same two-step order.
            tJournal.PrimaryKey.Add("PK_Journal_ID");
            tJournal.PrimaryKey.Fields.Add("ID");
            // The indexes from here through IX_Journal_EcoExport_ID use Opus51 with Since. Each
            // passes false as its second argument and lists its columns with one name per array
            // element, in key order.
            tJournal.Indexes.Add("IX_Journal_PID_DATO", false, OpusAppVer.Opus51, Since, new[] { "PID", "Dato" });
            tJournal.Indexes.Add("IX_Journal_PID", false, OpusAppVer.Opus51, Since, new[] { "PID" });
            tJournal.Indexes.Add("IX_Journal_FaktID", false, OpusAppVer.Opus51, Since, new[] { "FaktID" });
            tJournal.Indexes.Add("IX_Journal_RID", false, OpusAppVer.Opus51, Since, new[] { "RID" });
            tJournal.Indexes.Add("IX_Journal_Kode", false, OpusAppVer.Opus51, Since, new[] { "Kode" });
            tJournal.Indexes.Add("IX_Journal_TVRID", false, OpusAppVer.Opus51, Since, new[] { "TVRID" });
            tJournal.Indexes.Add("IX_Journal_SBID", false, OpusAppVer.Opus51, Since, new[] { "SBID" });
            tJournal.Indexes.Add("IX_Journal_BetID_Index", false, OpusAppVer.Opus51, Since, new[] { "BetID" });
            tJournal.Indexes.Add("IX_Journal_TSID", false, OpusAppVer.Opus51, Since, new[] { "TSID" });
            tJournal.Indexes.Add("IX_Journal_EcoExport_ID", false, OpusAppVer.Opus51, Since, new[] { "EcoExport_ID" });
            // Later indexes carry their own version and number; this one and IX_Journal_BehDato
            // still list plain names.
            tJournal.Indexes.Add("IX_Journal_REFTBID", false, OpusAppVer.Opus60, 1211, new[] { "REFTBID" });
            // The four indexes sharing Opus60 and 1278 write names in square brackets. Since an
            // index lookup can seek only on a leading prefix of its column order, the first entry
            // decides which queries each index can serve: here PID, then Kode, Dato, CodeY.
            tJournal.Indexes.Add("IX_Journal_PID_Kode_Dato_CodeY", false, OpusAppVer.Opus60, 1278, new[] { "[PID]", "[Kode]", "[Dato]", "[CodeY]" });
            tJournal.Indexes.Add("IX_Journal_Status_PID_RID_Hon", false, OpusAppVer.Opus60, 1278, new[] { "[Status]", "[PID]", "[RID]", "[Hon]" });
            tJournal.Indexes.Add("IX_Journal_Large_8_A", false, OpusAppVer.Opus60, 1278, new[] { "[PID]", "[Skjult]", "[Kode]", "[Status]", "[TakstID]", "[ID]", "[RefDato]", "[Dato]" });
            // After PID, Dato, Status and Tann, the surface flags are listed from FL5 down to FL1,
            // followed by CodeY, CodeX and Kode.
            tJournal.Indexes.Add("IX_Journal_Large_12_A", false, OpusAppVer.Opus60, 1278, new[] { "[PID]", "[Dato]", "[Status]", "[Tann]", "[FL5]", "[FL4]", "[FL3]", "[FL2]", "[FL1]", "[CodeY]", "[CodeX]", "[Kode]" });
            // This index and the next hold the same fourteen columns and differ only in that Dato
            // and RID swap places. This one leads with Dato and the next with RID, so each
            // supports seeks starting from a different column.
            tJournal.Indexes.Add("IX_Journal_Large_14_A", false, OpusAppVer.Opus60, 1278, new[] { "[Dato]", "[Kode]", "[Status]", "[Hon]", "[RID]", "[PID]", "[FaktID]", "[RefDato]", "[ID]", "[Fakturert]", "[CodeX]", "[RefHon]", "[CodeY]", "[FkHon]" });
            tJournal.Indexes.Add("IX_Journal_Large_14_B", false, OpusAppVer.Opus60, 1278, new[] { "[RID]", "[Kode]", "[Status]", "[Hon]", "[Dato]", "[PID]", "[FaktID]", "[RefDato]", "[ID]", "[Fakturert]", "[CodeX]", "[RefHon]", "[CodeY]", "[FkHon]" });
            tJournal.Indexes.Add("IX_Journal_BehDato", false, OpusAppVer.Opus60, 1441, new[] { "BehDato" });
            // From here the indexes pass an empty string and then the named arguments
            // includeFields and fields. Each array holds one element containing the whole
            // comma-separated list, for example "[PID] ASC, [Kode] ASC, [RefTBID] ASC" as a single
            // string, with BID, RID and Dato included.
            tJournal.Indexes.Add("IX_INC_PID_KODE_REFTBID_3", false, OpusAppVer.Opus70, 0, "", includeFields: new[] { "[BID], [RID], [Dato]" },fields: new[] { "[PID] ASC, [Kode] ASC, [RefTBID] ASC" });
            // The key is RID, Status, TVRID, InsuranceSystem, with ID, PID, TakstID, Hon and
            // Fordeling included, each list again written as one string.
            tJournal.Indexes.Add("INC_IX_Journal_RID_Status_TVRID_InsuranceSystem_5", false, OpusAppVer.Opus70, 0, "", includeFields: new[] { "[ID],[PID],[TakstID],[Hon],[Fordeling]" }, fields: new[] { "[RID],[Status],[TVRID],[InsuranceSystem]" }
                );
            // Nine key columns and seven included columns are each packed into one string, with
            // ASC given for every key column.
            tJournal.Indexes.Add("INC_IX_Journal_PID_RID_ID_Skjult_Kode_Status_InsuranceSystem_Fordeling_TVRID_7", false, OpusAppVer.Opus71, 0, "", includeFields: new[] { "[TakstID], [Dato], [Hon], [RefHon], [RefTB], [FkHon2], [BehDato]" }, fields: new[] { "[PID] ASC, [RID] ASC, [ID] ASC, [Skjult] ASC, [Kode] ASC, [Status] ASC, [InsuranceSystem] ASC, [Fordeling] ASC, [TVRID] ASC" });
            // The AnBetID index goes back to the positional form with one name per element, under
            // Opus71 and 2131.
            tJournal.Indexes.Add("IX_Journal_AnBetID", false, OpusAppVer.Opus71, 2131, new string[] { "AnBetID" });
            // The key is Kode then RefTBID, with CodeY included, so a lookup by row type and
            // referenced id can read CodeY from the index.
            tJournal.Indexes.Add("IX_Journal_Kode_RefTBID", false, OpusAppVer.Opus71, 2759, "", includeFields: new[] {"[CodeY]"}, fields: new[] { "[Kode],[RefTBID]"});

            // The returned object is the same one already added to objDB.Tables.
            return tJournal;
        }

        /// <summary>
        /// The attribute carries Opus62 and 1683, the same pair that the local Since and the
        /// constructor below use.
        /// </summary>
        [OpusDB("JrLocked", 10151, OpusAppVer.Opus62, 1683, OPUS.Main.OpusBuild.General)]
        public Table TableJrLocked()
        {
            // Since is 1683 here, not 0, and every JrLocked column and index passes it, so the
            // whole table shares one number.
            short Since = 1683;
            // The same OrderNum initializer as for Journal; the table is registered before its
            // columns are added.
            Table tJrLocked = new Table("JrLocked", OpusAppVer.Opus62, Since, "Table for locked journal rows") { OrderNum = OrderNum };
            objDB.Tables.Add(tJrLocked);
            // JrLockedID is the only column given two booleans, matching the primary key built on
            // it below.
            tJrLocked.Fields.Add("JrLockedID", FieldType.opInt, false, true, OpusAppVer.Opus62, Since, "ID of the table");
            tJrLocked.Fields.Add("User_ID", FieldType.opInt, true, OpusAppVer.Opus62, Since, "Which user was logged in when row was created");
            // The link to Journal::ID is recorded only in the description text; IX_DentalRecord_ID
            // below lets locked rows be found by it.
            tJrLocked.Fields.Add("DentalRecord_ID", FieldType.opInt, true, OpusAppVer.Opus62, Since, "ID of the locked dental record. Refers to Journal::ID");
            // LockedDate uses opSmallDateTime, unlike the opDateTime columns of Journal. In SQL
            // Server smalldatetime keeps only minutes, so a lock at 10:15:40 is stored as 10:16.
            tJrLocked.Fields.Add("LockedDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus62, Since, "Date and time when dental record was locked");
            // From Takst on, each column repeats a Journal column with the same name, type and
            // size, for example Tekst at 5000 and UtskTekst at 300 in both. The two definitions
            // are kept in step by hand.
            tJrLocked.Fields.Add("Takst", FieldType.opChar, 1, true, OpusAppVer.Opus62, Since, "Journal::Takst from locked dental record.");
            tJrLocked.Fields.Add("Kode", FieldType.opSmallInt, true, OpusAppVer.Opus62, Since, "Journal::Kode from locked dental record.");
            tJrLocked.Fields.Add("TakstID", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, Since, "Journal::TakstID from locked dental record.");
            tJrLocked.Fields.Add("InternalCode", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, Since, "Journal::InternalCode from locked dental record.");
            tJrLocked.Fields.Add("PriceCode", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, Since, "Journal::PriceCode from locked dental record.");
            tJrLocked.Fields.Add("Tekst", FieldType.opVarchar, 5000, true, OpusAppVer.Opus62, Since, "Journal::Tekst from locked dental record.");
            tJrLocked.Fields.Add("Tann", FieldType.opSmallInt, true, OpusAppVer.Opus62, Since, "Journal::Tann from locked dental record.");
            tJrLocked.Fields.Add("FL1", FieldType.opBit, false, OpusAppVer.Opus62, Since, "Journal::FL1 from locked dental record.");
            // As in Journal, each FL flag is passed false and given Default "0" right after its
            // Add.
            tJrLocked.Fields["FL1"].Default = "0";
            tJrLocked.Fields.Add("FL2", FieldType.opBit, false, OpusAppVer.Opus62, Since, "Journal::FL2 from locked dental record.");
            tJrLocked.Fields["FL2"].Default = "0";
            tJrLocked.Fields.Add("FL3", FieldType.opBit, false, OpusAppVer.Opus62, Since, "Journal::FL3 from locked dental record.");
            tJrLocked.Fields["FL3"].Default = "0";
            tJrLocked.Fields.Add("FL4", FieldType.opBit, false, OpusAppVer.Opus62, Since, "Journal::FL4 from locked dental record.");
            tJrLocked.Fields["FL4"].Default = "0";
            tJrLocked.Fields.Add("FL5", FieldType.opBit, false, OpusAppVer.Opus62, Since, "Journal::FL5 from locked dental record.");
            tJrLocked.Fields["FL5"].Default = "0";
            tJrLocked.Fields.Add("Surface", FieldType.opInt, true, OpusAppVer.Opus62, Since, "Journal::Surface from locked dental record.");
            tJrLocked.Fields.Add("RootSurface", FieldType.opInt, true, OpusAppVer.Opus62, Since, "Journal::RootSurface from locked dental record.");
            tJrLocked.Fields.Add("RootCanal", FieldType.opInt, true, OpusAppVer.Opus62, Since, "Journal::RootCanal from locked dental record.");
            tJrLocked.Fields.Add("Fordeling", FieldType.opVarchar, 2, true, OpusAppVer.Opus62, Since, "Journal::Fordeling from locked dental record.");
            tJrLocked.Fields.Add("Debitering", FieldType.opChar, 1, true, OpusAppVer.Opus62, Since, "Journal::Debitering from locked dental record.");
            // Refusjon is a smallint as in Journal, so every value the Journal column holds fits
            // the copy.
            tJrLocked.Fields.Add("Refusjon", FieldType.opSmallInt, true, OpusAppVer.Opus62, Since, "Journal::Refusion from locked dental record.");
            tJrLocked.Fields.Add("ForhojdErs", FieldType.opBit, false, OpusAppVer.Opus62, Since, "Journal::ForhojdErs from locked dental record.");
            tJrLocked.Fields["ForhojdErs"].Default = "0";
            tJrLocked.Fields.Add("UtskTekst", FieldType.opVarchar, 300, true, OpusAppVer.Opus62, Since, "Journal::UtskTekst from locked dental record.");
            tJrLocked.Fields.Add("RotFlate", FieldType.opInt, true, OpusAppVer.Opus62, Since, "Journal::RotFlate from locked dental record.");
            tJrLocked.Fields.Add("TakstIDText", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, Since, "Journal::TakstIDText from locked dental record.");
            tJrLocked.Fields.Add("TakstIDRef", FieldType.opVarchar, 10, true, OpusAppVer.Opus62, Since, "Journal::TakstIDRef from locked dental record.");
            tJrLocked.Fields.Add("DiagnosisCode", FieldType.opVarchar, 5, true, OpusAppVer.Opus62, Since, "Journal::DiagnosisCode from locked dental record.");
            tJrLocked.Fields.Add("ToothPosition", FieldType.opVarchar, 2, true, OpusAppVer.Opus62, Since, "Journal::ToothPosition from locked dental record.");
            // Same two-step key setup as Journal: the name PK_JrLockedID first, then its single
            // column.
            tJrLocked.PrimaryKey.Add("PK_JrLockedID");
            tJrLocked.PrimaryKey.Fields.Add("JrLockedID");
            // Both indexes take Opus62 and Since, one on Kode and one on DentalRecord_ID, each
            // with a single column.
            tJrLocked.Indexes.Add("IX_JrLockedKode", false, OpusAppVer.Opus62, Since, new[] { "Kode" });
            tJrLocked.Indexes.Add("IX_DentalRecord_ID", false, OpusAppVer.Opus62, Since, new[] { "DentalRecord_ID" });
            // As with Journal, the returned table is the instance already registered in
            // objDB.Tables.
            return tJrLocked;
        }
    }
}
