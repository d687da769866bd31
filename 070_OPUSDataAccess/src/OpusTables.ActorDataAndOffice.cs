/*
 * Defines the database schema for patient, economy-setting, e-mail, address, free text, image,
 * remember-note, password, office, room and computer tables. Each method creates a Table, gives it
 * the class-level OrderNum, adds it to objDB.Tables, and then fills in fields, primary key,
 * foreign keys, indexes and check constraints before returning it. Fields, keys and indexes carry
 * a version value and a number, so one definition describes the table across application versions.
 * A column whose type changes is added twice under the same name: once as the deprecated
 * definition with a closing version pair, and once as its replacement starting at that pair.
 */
using System.Data.Sql;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.DataAccess;
using System.Security.Principal;
using System.ComponentModel;

namespace OPUS.DataAccess
{
  // OpusTable contains all table definitions
  // The method for defining the tables must include the OpusDB attribute 
  // The first 2 parameter must have a table name and a table sort order number
  // The method name must include All pre- and post characters in the table name
  internal partial class OpusTables
  {
    /// <summary>
    /// Builds the patient extension table. ActorID is both the primary key and a foreign key to
    /// CustomerActor, so a customer actor has at most one row here. The other *_ID columns are
    /// nullable links to guardian, county, customer and main actor rows, declared further down.
    /// </summary>
    [OpusDB("PatientActor", 43, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
   public Table TablePatientActor()
    {
      short iCurTable = 0; // Must have the current table number in case the table is modified later
      Table objTable;

      // The Opus60 and iCurTable pair passed here is repeated on most fields below. Columns added
      // later carry their own pair instead, for example RegMerged with Opus71 and 3061.
      objTable = new Table("PatientActor", OpusAppVer.Opus60, iCurTable, "Table for patient information. The data stored here is about properties not general enough for customers, but not country specific.");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      // ActorID is passed false for the nullability flag because it is the whole primary key. The
      // nullable date columns below pass true, matching their "If not NULL" descriptions.
      objTable.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, iCurTable, "ID of the patient");
      objTable.Fields.Add("EUCertificateNo", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, iCurTable, "Number of the EU Health Insurance Card");
      objTable.Fields.Add("PassportNo", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, iCurTable, "Number of the passport");
      // opSmallDateTime columns hold SQL Server smalldatetime values. These are stored to the
      // minute and range from 1900 to 2079, unlike the opDateTime columns OrthoActiveDate and
      // OrthoRetDate.
      objTable.Fields.Add("ExaminationDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, iCurTable, "Last examination date");
      objTable.Fields.Add("OPGDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, iCurTable, "Date when last OPG (Orthopantomogram) X-ray was taken");
      objTable.Fields.Add("BWDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, iCurTable, "Date when last bitewing X-ray was taken");
      objTable.Fields.Add("XRayDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, iCurTable, "Date when last X-ray was taken");
      // Each bit flag here is non-nullable and gets Default "0" on the next line. The Default
      // lookup goes through Fields by name, so the assignment has to stay after the matching Add.
      objTable.Fields.Add("NBHealth", FieldType.opBit, false, OpusAppVer.Opus60, iCurTable, "If true, indicates NB/CAVE/OBS in latest health declaration");
      objTable.Fields["NBHealth"].Default = "0";
      objTable.Fields.Add("AnaesthesiaWanted", FieldType.opBit, false, OpusAppVer.Opus60, iCurTable, "If true, patient wants anaesthesia during treatment");
      objTable.Fields["AnaesthesiaWanted"].Default = "0";
      objTable.Fields.Add("BoxNo", FieldType.opVarchar, 10, true, OpusAppVer.Opus60, iCurTable, "Number of the box (with impressions, etc.) for orthodontic treatment");
      objTable.Fields.Add("LastCariesRisk", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTable, "Last registered caries risk. The risk is registered from journal -> Epidemiology.");
      objTable.Fields.Add("LastParodontitisRisk", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTable, "Last registered paradontitis risk. The risk is registered from journal -> Epidemiology.");
      objTable.Fields.Add("LastTechnicalRisk", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTable, "Last registered technical risk. The risk is registered from journal -> Epidemiology.");
      objTable.Fields.Add("LastGeneralRisk", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTable, "Last registered general risk. The risk is registered from journal -> Epidemiology.");
      objTable.Fields.Add("RegQuitted", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, iCurTable, "If not NULL, the date when patient has quit");
      objTable.Fields.Add("RegMoved", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, iCurTable, "If not NULL, the date when patient has moved");
      objTable.Fields.Add("RegDeceased", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, iCurTable, "If not NULL, the date when the patient was registered as deceased.");
      // RegMerged is the only Reg* column added in Opus71, and it uses its own number 3061 rather
      // than iCurTable.
      objTable.Fields.Add("RegMerged", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, 3061, "If not NULL, the date when the patient was merged into another patient");
      objTable.Fields.Add("ShortNotice", FieldType.opBit, false, OpusAppVer.Opus60, iCurTable, "Indicates if patient can come at short notice");
      objTable.Fields["ShortNotice"].Default = "0";
      objTable.Fields.Add("NotCalledByDelay", FieldType.opBit, false, OpusAppVer.Opus60, iCurTable, "???");
      objTable.Fields["NotCalledByDelay"].Default = "0";
      objTable.Fields.Add("NotCalledByPlan", FieldType.opBit, false, OpusAppVer.Opus60, iCurTable, "???");
      objTable.Fields["NotCalledByPlan"].Default = "0";
      objTable.Fields.Add("SMS", FieldType.opBit, false, OpusAppVer.Opus60, iCurTable, "If true, patient accepts sms notifications");
      objTable.Fields["SMS"].Default = "0";
      objTable.Fields.Add("OrthoRecord", FieldType.opBit, false, OpusAppVer.Opus60, iCurTable, "If true, orthodontic journal will be displayed when orthodontist is selected");
      objTable.Fields["OrthoRecord"].Default = "0";
      objTable.Fields.Add("OrthoRetention", FieldType.opBit, false, OpusAppVer.Opus60, iCurTable, "If true, orthodontic retension is active");
      objTable.Fields["OrthoRetention"].Default = "0";
      objTable.Fields.Add("OrthoActive", FieldType.opBit, false, OpusAppVer.Opus60, iCurTable, "If true, patient has active orthodontic treatment");
      objTable.Fields["OrthoActive"].Default = "0";
      objTable.Fields.Add("OrthoActiveDate", FieldType.opDateTime, true, OpusAppVer.Opus60, iCurTable, "The date when orthodontic treatment was activated");
      objTable.Fields.Add("OrthoRetDate", FieldType.opDateTime, true, OpusAppVer.Opus60, iCurTable, "The date when orthodontic retention was activated");
      // EconomicResp_ID and ShowPhone_ID both point at GuardianActor rows. They are nullable, so a
      // patient row can exist with no guardian set.
      objTable.Fields.Add("EconomicResp_ID", FieldType.opInt, true, OpusAppVer.Opus60, iCurTable, "ID of the guardian who will receive bills for the patient");
      objTable.Fields.Add("ShowPhone_ID", FieldType.opInt, true, OpusAppVer.Opus60, iCurTable, "ID of the phone of the guardian what will be shown instead of the phone of the patient");
      // County_ID, Home_ID and Section_ID share the pair Opus71 and 2009 with their foreign keys
      // below. When any of them is changed, keep the field and its key on the same pair.
      objTable.Fields.Add("County_ID", FieldType.opInt, true, OpusAppVer.Opus71, 2009, "ID of the county when selected on patient registration card");
      objTable.Fields.Add("Home_ID", FieldType.opInt, true, OpusAppVer.Opus71, 2009, "ID of the home/residence where patient lives");
      objTable.Fields.Add("Section_ID", FieldType.opInt, true, OpusAppVer.Opus71, 2009, "ID of the section in the home/accomodation where patient lives");
      // The default "0" is passed inside this Add call, not set through Default afterwards as for
      // the Opus60 bit flags. Both forms appear in this file.
      objTable.Fields.Add("ConsentToMarketing", FieldType.opBit, false, "0", OpusAppVer.Opus71, 2531, "Consent to receive marketing information");
      objTable.PrimaryKey.Add("PK_PatientActor_ActorID");
      objTable.PrimaryKey.Fields.Add("ActorID");
      // Because this key uses the primary key column ActorID, each patient row must extend an
      // existing CustomerActor row.
      objTable.ForeignKeys.Add("FK_PatientActor_ActorID", "ActorID", "CustomerActor", "ActorID", OpusAppVer.Opus60, iCurTable);
      // These two keys are added without a version pair, unlike the other foreign keys of this
      // table.
      objTable.ForeignKeys.Add("FK_PatientActor_EconomicResp_ID", "EconomicResp_ID", "GuardianActor", "ActorID");
      objTable.ForeignKeys.Add("FK_PatientActor_ShowPhone_ID", "ShowPhone_ID", "GuardianActor", "ActorID");
      objTable.ForeignKeys.Add("FK_PatientActor_County_ID", "County_ID", "CountyActor", "ActorID", OpusAppVer.Opus71, 2009);
      // Home_ID references CustomerActor, while Section_ID references MainActor, even though both
      // describe where the patient lives.
      objTable.ForeignKeys.Add("FK_PatientActor_Home_ID", "Home_ID", "CustomerActor", "ActorID", OpusAppVer.Opus71, 2009);
      objTable.ForeignKeys.Add("FK_PatientActor_Section_ID", "Section_ID", "MainActor", "ActorID", OpusAppVer.Opus71, 2009);
      // The check constraint limits NBHealth to 0 or 1. It is the only check constraint in this
      // file.
      objTable.CheckConstraints.Add("CHK_PatientActor_NBHealth", "NBHealth IN (0, 1)", OpusAppVer.Opus60, iCurTable);
      return objTable;
    }

    /// <summary>
    /// Holds invoicing, reminder, collection, export and payment settings, one row per ActorID. The
    /// Table constructor gets literal 0 rather than iCurTableNo; both are 0 here. No foreign key is
    /// declared, so this definition does not tie ActorID to another table.
    /// </summary>
    [OpusDB("EconomySettingActor", 44, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
   public Table EconomySettingActor()
    {
      Table objTable;
      short iCurTableNo = 0;

      objTable = new Table("EconomySettingActor", OpusAppVer.Opus60, 0, "Table for economy settings for enterprise and business");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      objTable.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, iCurTableNo, "ID of the actor connected to enterprise or business");
      objTable.Fields.Add("ReminderFee", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus60, iCurTableNo, "Standard reminder fee");
      objTable.Fields.Add("DaysToDue", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTableNo, "Number of days tu due date");
      // Per the field descriptions, the day counts chain from one step to the next. For example,
      // with DaysToDue 30, DaysDueToReminder1 10 and DaysDueToReminder2 14, the collection warning
      // falls 54 days after invoicing.
      objTable.Fields.Add("DaysDueToReminder1", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTableNo, "Number of days from due date to reminder date");
      objTable.Fields.Add("DaysDueToReminder2", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTableNo, "Number of days from reminder to collection warning");
      objTable.Fields.Add("DaysToDeptRecovery", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTableNo, "Number of days from collection warning to collection");
      objTable.Fields.Add("MinInterestFee", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus60, iCurTableNo, "Minimal fee for interest invoice");
      objTable.Fields.Add("DaysBeforeInterest", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTableNo, "Number of day before using interest");
      objTable.Fields.Add("DeptRecoveryFee", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus60, iCurTableNo, "Collection fee");
      objTable.Fields.Add("InvoiceFee", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus60, iCurTableNo, "Standard administration invoice fee");
      objTable.Fields.Add("PatDealsWithDentInc", FieldType.opBit, true, OpusAppVer.Opus60, iCurTableNo, "Direct reinbrusment from social security for treatment of a dentist");
      // This Opus71 column keeps iCurTableNo (0), while the other Opus71 columns of this table
      // carry specific numbers such as 2254 or 2440.
      objTable.Fields.Add("PatDoNotDealWithHygInc", FieldType.opBit, true, OpusAppVer.Opus71, iCurTableNo, "Direct reinbrusment from social security for treatment of a dental hygienst");
      objTable.Fields.Add("InterestRate", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus60, iCurTableNo, "Collect interest rate");
      objTable.Fields.Add("DaysReminder", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTableNo, "Number of days to due date to reminder");
      objTable.Fields.Add("ReminderFee2", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus60, iCurTableNo, "Second reminder fee");
      objTable.Fields.Add("MinLoss", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus60, iCurTableNo, "Record the restamount as loss if it is lower than this value");
      objTable.Fields.Add("AdmFee", FieldType.opBit, true, OpusAppVer.Opus60, iCurTableNo, "If true, use administration fee on invoice");
      // UseAdminFee and StandardAdminFee share Opus71 and 2254 as a pair. They sit beside the
      // older AdmFee flag, which remains defined.
      objTable.Fields.Add("UseAdminFee", FieldType.opBit, true, OpusAppVer.Opus71, 2254, "Checkbox for service fee in business and enterprise.");
      objTable.Fields.Add("AbsenteeFee", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus60, iCurTableNo, "Fee to be charged when patient will not come on appointment");
      objTable.Fields.Add("StandardAdminFee", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus71, 2254, "Setting the standard service fee in business and enterprise");
      objTable.Fields.Add("ExportInvoicesForAllBussines", FieldType.opBit, true, OpusAppVer.Opus60, iCurTableNo, "If true, export invoices for all business");
      // tinyint holds 0 to 255, which leaves room for more codes beyond the eight listed. The
      // description is the only place in this schema where the codes are listed.
      objTable.Fields.Add("ExportFileType", FieldType.opTinyInt, true, OpusAppVer.Opus60, iCurTableNo, "Format of the export file (1 - Opus format, 2, - Inkasso Direct, 3 - Credicare, 4 - Colosseum, 5 - Svea Finans, 6 - Payzmart, 7 - Payex, 8 - Rivr)");
      objTable.Fields.Add("ExportFilePath", FieldType.opNvarchar, 4000, true, OpusAppVer.Opus60, iCurTableNo, "Path where exported invoices will be stored");
      // smallint is used because the listed codes include -1, which tinyint (0 to 255) cannot
      // store. NULL is itself one of the listed meanings, so the column must stay nullable.
      objTable.Fields.Add("ExportInvoiceStatus", FieldType.opSmallInt, true, OpusAppVer.Opus60, iCurTableNo, "What type of invoices will be exported (NULL - do not export invoices, 0 - invoice with status 0, 1 - invoice with status 1, 2 - invoice with status 2, 3 - invoice with status 3, -1 - direct export, 6 - export at selected date)");
      objTable.Fields.Add("EKelaFee", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus71, 2203, "Finland: use: Ekela administration fee on invoces");
      objTable.Fields.Add("UseEKelaWarnings", FieldType.opBit, true, OpusAppVer.Opus71, 2288, "Finland: Use of EKela warnings.");
      // ExportInvoiceDate and RollbackFeesForCredicare share Opus71 and 2440. Both are tied to the
      // same Credicare export change.
      objTable.Fields.Add("ExportInvoiceDate", FieldType.opDateTime, true, OpusAppVer.Opus71, 2440, "For Credicare: from what date will be invoices exported (ExportInvoiceStatus = 6)");
      objTable.Fields.Add("RollbackFeesForCredicare", FieldType.opBit, true, OpusAppVer.Opus71, 2440, "If true, rollback fees when sending to Credicare");
      objTable.Fields.Add("CardType", FieldType.opSmallInt, true, OpusAppVer.Opus71, 2447, "Default card type for payments. Used for Finland.");
      objTable.Fields.Add("BellarenCostCenter", FieldType.opVarchar, 20, true, OpusAppVer.Opus71, 2700, "Cost center for Bellaren Economy");
      objTable.Fields.Add("AutogenHygien", FieldType.opBit, true, OpusAppVer.Opus71, 2972, "True if autogenerated hygien is checked.");
      objTable.Fields.Add("AutogenAmount", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus71, 2972, "Fee used for autogenerated hygien rows.");
      objTable.Fields.Add("AutogenProductNo", FieldType.opSmallInt, true, OpusAppVer.Opus71, 2972, "Product number used for autogenerated hygien rows.");
      objTable.Fields.Add("PaymentRejectDate", FieldType.opSmallDateTime, true, OpusAppVer.Opus71, 3059, "Payment registration before this date will be rejected.");
      objTable.Fields.Add("PaymentReject", FieldType.opBit, true, OpusAppVer.Opus71, 3059, "Enable payment rejection feature");
      // The single-column key on ActorID allows one settings row per actor.
      objTable.PrimaryKey.Add("PK_EconomySettngActor_ActorID");
      objTable.PrimaryKey.Fields.Add("ActorID");      
      return objTable;
    }

    /// <summary>
    /// Unlike most tables here, EmailSetting starts at number 1277, matching the fourth attribute
    /// argument. Later columns use 1507, 1934, 2030 and 2854.
    /// </summary>
    [OpusDB("EmailSetting", 45, OpusAppVer.Opus60, 1277, OPUS.Main.OpusBuild.General)]
   public Table EmailSetting()
    {
      Table objTable;
      short iCurTableNo = 1277;

      objTable = new Table("EmailSetting", OpusAppVer.Opus60, iCurTableNo, "Table for e-mail settings");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      // The primary key is the GUID, and Business_ID is not part of it. The schema therefore
      // allows more than one e-mail setting row per business.
      objTable.Fields.Add("EmailSettingGUID", FieldType.opUniqueidentifier, false, OpusAppVer.Opus60, iCurTableNo, "ID of the e-mail settings");
      objTable.Fields.Add("Business_ID", FieldType.opInt, false, OpusAppVer.Opus60, iCurTableNo, "ID of the business");
      objTable.Fields.Add("Sendername", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, iCurTableNo, "Name of sender");
      objTable.Fields.Add("SenderEmail", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, 1507, "Email of sender");
      objTable.Fields.Add("SMTPServer", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, iCurTableNo, "Outgoing SMTP server");
      objTable.Fields.Add("UseVerification", FieldType.opBit, true, OpusAppVer.Opus60, iCurTableNo, "Indicates if outgoing SMTP server requires authentication");
      objTable.Fields.Add("SMTPUsername", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, iCurTableNo, "Username for SMTP server");
      // The deprecated image definition ends at Opus70 and 1934, and the next line adds the
      // varbinary(max) replacement at that same pair. Keep both pairs equal when editing either
      // line.
      objTable.Fields.Add("SMTPPassword", FieldType.opImage, true, OpusAppVer.Opus60, iCurTableNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
      objTable.Fields.Add("SMTPPassword", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "Password for SMTP server");
      objTable.Fields.Add("SMTPPort", FieldType.opInt, true, OpusAppVer.Opus62, 1507, "Outgoing port");
      objTable.Fields.Add("BCC", FieldType.opVarchar, 255, true, OpusAppVer.Opus62, 1507, "BCC (hidden copy) receiver");
      objTable.Fields.Add("CC", FieldType.opVarchar, 255, true, OpusAppVer.Opus62, 1507, "CC (copy) receiver");
      // RequireSSL is non-nullable with its default "0" supplied inside the Add call.
      objTable.Fields.Add("RequireSSL", FieldType.opBit, false, "0", OpusAppVer.Opus71, 2030, "True if server requires SSL, false otherwise");
      objTable.Fields.Add("ProxyServer", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, 2854, "Proxy server");
      objTable.Fields.Add("ProxyPort", FieldType.opInt, true, OpusAppVer.Opus71, 2854, "Proxy ougoing port");
      objTable.PrimaryKey.Add("PK_EmailSetting");
      objTable.PrimaryKey.Fields.Add("EmailSettingGUID");
      // Business_ID must match an existing BusinessActor.ActorID. Because the column is
      // non-nullable, every row needs a business.
      objTable.ForeignKeys.Add("FK_BusinessActor_Actor_ID", "Business_ID", "BusinessActor", "ActorID", OpusAppVer.Opus60, iCurTableNo);
      return objTable;
    }

    /// <summary>
    /// Stores addresses for actors. Actor_ID is not part of the key, so an actor can have several
    /// addresses, and the Priority column gives their order.
    /// </summary>
    [OpusDB("Address", 50, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
   public Table TableAddress()
    {
      Table objTable;
      short iCurTableNo = 0;

      objTable = new Table("Address", OpusAppVer.Opus60, iCurTableNo, "Table for the address of the actor");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      // The extra true after the nullability flag is passed for AddressID, OfficeID, RoomID and
      // ComputerID, the single-column integer keys in this file. PasswordActor's ActorID passes
      // false in the same position.
      objTable.Fields.Add("AddressID", FieldType.opInt, false, true, OpusAppVer.Opus60, iCurTableNo, "ID of the table");
      // opTimestamp columns are SQL Server timestamp (rowversion) values. The server changes them
      // on every update of the row, so code never writes them.
      objTable.Fields.Add("TS_Address", FieldType.opTimestamp, false, OpusAppVer.Opus60, iCurTableNo, "Timestamp");
      // Actor_ID is nullable, so an address row may exist without an actor. When it is set, the
      // foreign key below requires a MainActor row.
      objTable.Fields.Add("Actor_ID", FieldType.opInt, true, OpusAppVer.Opus60, iCurTableNo, "ID of the actor");
      objTable.Fields.Add("Country_ID", FieldType.opInt, true, OpusAppVer.Opus60, iCurTableNo, "ID of the country");
      objTable.Fields.Add("Priority", FieldType.opTinyInt, false, OpusAppVer.Opus60, iCurTableNo, "The order number");
      objTable.Fields.Add("Name", FieldType.opVarchar, 20, false, OpusAppVer.Opus60, iCurTableNo, "??? Name of the address type (seems not to be in use anymore)");
      objTable.Fields.Add("Address1", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, iCurTableNo, "Address 1");
      objTable.Fields.Add("Address2", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, iCurTableNo, "Address 2");
      objTable.Fields.Add("City", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, iCurTableNo, "City");
      objTable.Fields.Add("PostalCode", FieldType.opVarchar, 10, true, OpusAppVer.Opus60, iCurTableNo, "Postal code");
      // MunicipalityCode and AddressDiffer pass literal 0 instead of iCurTableNo; both are 0 here.
      objTable.Fields.Add("MunicipalityCode", FieldType.opVarchar, 4, true, OpusAppVer.Opus60, 0, "Municipality code");
      objTable.Fields.Add("AddressDiffer", FieldType.opBit, true, OpusAppVer.Opus60, 0, "Indicates if address differs from municipality");
      objTable.PrimaryKey.Add("PK_Address_AddressID");
      objTable.PrimaryKey.Fields.Add("AddressID");
      // This index names its column without brackets, while the two indexes added at number 1278
      // use bracketed names.
      objTable.Indexes.Add("IX_Address_Priority", false, OpusAppVer.Opus60, 0, "Priority");
      objTable.Indexes.Add("IX_Address_Actor_ID_PostalCode", false, OpusAppVer.Opus60, 1278, "[Actor_ID]", "[PostalCode]");
      // The index lists all 12 columns of Address. A column added to the table later is not
      // included unless it is appended here.
      objTable.Indexes.Add("IX_Address_Large_12_A", false, OpusAppVer.Opus60, 1278, "[Actor_ID]", "[PostalCode]", "[Address2]", "[Address1]", "[AddressDiffer]", "[City]", "[AddressID]", "[MunicipalityCode]", "[Priority]", "[TS_Address]", "[Country_ID]", "[Name]");
      objTable.ForeignKeys.Add("FK_Address_Actor_ID", "Actor_ID", "MainActor", "ActorID", OpusAppVer.Opus60, iCurTableNo);
      return objTable;
    }

    /// <summary>
    /// Keeps one free text row per actor. ActorID is both the primary key and a foreign key to
    /// MainActor.
    /// </summary>
    [OpusDB("ActorFreeTextRecord", 51, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
   public Table TableActorFreeTextRecord()
    {
      Table objTable;
      short iCurTableNo = 0;

      objTable = new Table("ActorFreeTextRecord", OpusAppVer.Opus60, iCurTableNo, "Table for free text record (feature is discontinued in Sweden)");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      objTable.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, iCurTableNo, "ID of the table. Refers to MainActor::ActorID");
      objTable.Fields.Add("TS_ActorFreeTextRecord", FieldType.opTimestamp, false, OpusAppVer.Opus60, iCurTableNo, "Timestamp");
      // The deprecated ntext column was non-nullable, while its varchar replacement from Opus70
      // and 1934 is nullable.
      objTable.Fields.Add("FreeTextRecord", FieldType.opNtext, false, OpusAppVer.Opus60, iCurTableNo, "[Deprecated]OLD PASIENT FUNN", OpusAppVer.Opus70, 1934);
      objTable.Fields.Add("FreeTextRecord", FieldType.opVarchar, 0, true, OpusAppVer.Opus70, 1934, "Free text");
      objTable.PrimaryKey.Add("PK_ActorFreeTextRecord_ActorID");
      objTable.PrimaryKey.Fields.Add("ActorID");
      objTable.ForeignKeys.Add("FK_ActorFreeTextRecord_MainActor_ID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus60, iCurTableNo);
      return objTable;
    }

    /// <summary>
    /// Stores actor images. The table description is empty. The key is ActorID plus ImageType, so
    /// an actor can hold one row per type: actor 5 may have type 1 and type 2 rows, but not two
    /// type 1 rows.
    /// </summary>
    [OpusDB("ImageActor", 52, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
   public Table TableImageActor()
    {
      Table objTable;
      short iCurTableNo = 0;

      objTable = new Table("ImageActor", OpusAppVer.Opus60, iCurTableNo, "");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      objTable.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, iCurTableNo, "ID of the table");
      objTable.Fields.Add("TS_ImageActor", FieldType.opTimestamp, false, OpusAppVer.Opus60, iCurTableNo, "Timestamp");
      objTable.Fields.Add("ImageType", FieldType.opTinyInt, false, OpusAppVer.Opus60, iCurTableNo, "1 picture, 2 logotype");
      // The deprecated image definition closes at Opus70 and 1934, where the non-nullable
      // varbinary(max) replacement starts.
      objTable.Fields.Add("ActorImage", FieldType.opImage, false, OpusAppVer.Opus60, iCurTableNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
      objTable.Fields.Add("ActorImage", FieldType.opVarbinaryMAX, false, OpusAppVer.Opus70, 1934, "Can be a picture or a logotype");
      objTable.PrimaryKey.Add("PK_ImageActor_ActorID_ImageType");
      objTable.PrimaryKey.Fields.Add("ActorID");
      objTable.PrimaryKey.Fields.Add("ImageType");      
      objTable.ForeignKeys.Add("FK_ImageActor_MainActor_ID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus60, iCurTableNo);
      return objTable;
    }

    /// <summary>
    /// Keeps one remember-note row per actor, keyed by ActorID and bound to MainActor.
    /// </summary>
    [OpusDB("ActorRememberNotes", 53, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
   public Table TableActorRememberNotes()
    {
      Table objTable;
      short iCurTableNo = 0;

      objTable = new Table("ActorRememberNotes", OpusAppVer.Opus60, iCurTableNo, "Remembernotes on the patients");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      objTable.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, iCurTableNo, "ID of patient");
      objTable.Fields.Add("TS_ActorRememberNotes", FieldType.opTimestamp, false, OpusAppVer.Opus60, iCurTableNo, "Timestamp");
      objTable.Fields.Add("RememberNotes", FieldType.opNtext, false, OpusAppVer.Opus60, iCurTableNo, "[Deprecated]Remembernote on the patient", OpusAppVer.Opus70, 1934);
      objTable.Fields.Add("RememberNotes", FieldType.opNvarchar, 0, false, OpusAppVer.Opus70, 1934, "Remembernote on the patient");
      // PopupRememberNotes is introduced in Opus71 but passes iCurTableNo (0) as its number.
      objTable.Fields.Add("PopupRememberNotes", FieldType.opBit, false, OpusAppVer.Opus71, iCurTableNo, "True if remembernote should popup when patient is selected");
      // The enum values are compared as integers, so this relies on later versions having larger
      // values. If CurrentAppVer is Opus60, the comparison fails, and the column that only exists
      // from Opus71 gets no default.
      if ((int)objTable.CurrentAppVer >= (int)OpusAppVer.Opus71)
        objTable.Fields["PopupRememberNotes"].Default = "0";
      objTable.PrimaryKey.Add("PK_ActorRememberNotes_ActorID");
      objTable.PrimaryKey.Fields.Add("ActorID");
      objTable.ForeignKeys.Add("FK_ActorRememberNotes_MainActor_ID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus60, iCurTableNo);
      return objTable;
    }

    /// <summary>
    /// Stores passwords per actor and PasswordType. With the composite key, one actor can have one
    /// password of each type.
    /// </summary>
    [OpusDB("PasswordActor", 54, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
   public Table TablePasswordActor()
    {
      Table objTable;
      short iCurTableNo = 0;

      objTable = new Table("PasswordActor", OpusAppVer.Opus60, iCurTableNo, "");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      objTable.Fields.Add("ActorID", FieldType.opInt, false, false, OpusAppVer.Opus60, iCurTableNo, "ID of the table");
      objTable.Fields.Add("TS_PasswordActor", FieldType.opTimestamp, false, OpusAppVer.Opus60, iCurTableNo, "Timestamp");
      // The type codes live only in this description.
      objTable.Fields.Add("PasswordType", FieldType.opTinyInt, false, OpusAppVer.Opus60, iCurTableNo, "1 Bus 1,3 Bus Eco 3, 4 Bus Eco 4, 5 EmpEco");
      objTable.Fields.Add("ActorPassword", FieldType.opImage, false, OpusAppVer.Opus60, iCurTableNo, "[Deprecated]", OpusAppVer.Opus70, 1934);
      // Unlike the other replacement columns, this Add passes no description.
      objTable.Fields.Add("ActorPassword", FieldType.opVarbinaryMAX, false, OpusAppVer.Opus70, 1934);
      objTable.PrimaryKey.Add("PK_PasswordActor_ActorID_PasswordType");
      objTable.PrimaryKey.Fields.Add("ActorID");
      objTable.PrimaryKey.Fields.Add("PasswordType");
      objTable.ForeignKeys.Add("FK_PasswordActor_MainActor_ID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus60, iCurTableNo);
      return objTable;
    }


    /// <summary>
    /// Office has no foreign key and is the root of Office, Room and Computer. Their sort numbers
    /// 60, 70 and 80 rise in the same direction as their foreign keys.
    /// </summary>
    [OpusDB("Office", 60, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
   public Table TableOffice()
    {
      Table objTable;
      short iCurTableNo = 0;

      objTable = new Table("Office", OpusAppVer.Opus60, iCurTableNo, "Table for office descriptions.");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      objTable.Fields.Add("OfficeID", FieldType.opInt, false, true, OpusAppVer.Opus60, iCurTableNo, "ID of the office.");
      objTable.Fields.Add("TS_Office", FieldType.opTimestamp, false, OpusAppVer.Opus60, iCurTableNo, "Timestamp.");
      objTable.Fields.Add("OfficeName", FieldType.opVarchar, 20, false, OpusAppVer.Opus60, iCurTableNo, "The name of the office.");
      objTable.PrimaryKey.Add("PK_Office_OfficeID");
      objTable.PrimaryKey.Fields.Add("OfficeID");
      // The index over OfficeName passes true as its second argument, as do the Room and Computer
      // indexes. The Address indexes pass false.
      objTable.Indexes.Add("IX_Office_OfficeName", true, OpusAppVer.Opus60, iCurTableNo, "OfficeName");
      return objTable;
    }

    [OpusDB("Room", 70, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
   public Table TableRoom()
    {
      Table objTable;
      short iCurTableNo = 0;

      objTable = new Table("Room", OpusAppVer.Opus60, iCurTableNo, "Table for room descriptions.");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      objTable.Fields.Add("RoomID", FieldType.opInt, false, true, OpusAppVer.Opus60, iCurTableNo, "ID of the room.");
      objTable.Fields.Add("TS_Room", FieldType.opTimestamp, false, OpusAppVer.Opus60, iCurTableNo, "Timestamp.");
      // Office_ID is non-nullable, so every room needs an existing Office row. This differs from
      // Computer.Room_ID, which is nullable.
      objTable.Fields.Add("Office_ID", FieldType.opInt, false, OpusAppVer.Opus60, iCurTableNo, "ID of the office where the room is located.");
      objTable.Fields.Add("RoomName", FieldType.opVarchar, 20, false, OpusAppVer.Opus60, iCurTableNo, "The name of the room.");
      objTable.Fields.Add("Description", FieldType.opVarchar, 300, true, OpusAppVer.Opus60, iCurTableNo, "The description of the room.");
      objTable.PrimaryKey.Add("PK_Room_RoomID");
      objTable.PrimaryKey.Fields.Add("RoomID");
      objTable.ForeignKeys.Add("FK_Room_Office_ID", "Office_ID", "Office", "OfficeID", OpusAppVer.Opus60, iCurTableNo);
      // The index combines Office_ID and RoomName. The same room name can therefore appear in
      // different offices and still give distinct index entries.
      objTable.Indexes.Add("IX_Room_Office_ID_RoomName", true, OpusAppVer.Opus60, iCurTableNo, "Office_ID", "RoomName");
      return objTable;
    }

    [OpusDB("Computer", 80, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
   public Table TableComputer()
    {
      Table objTable;
      short iCurTableNo = 0;

      objTable = new Table("Computer", OpusAppVer.Opus60, iCurTableNo, "Table for computer description");
      objTable.OrderNum = OrderNum;
      objDB.Tables.Add(objTable);
      objTable.Fields.Add("ComputerID", FieldType.opInt, false, true, OpusAppVer.Opus60, iCurTableNo, "ID of the table");
      objTable.Fields.Add("TS_Computer", FieldType.opTimestamp, false, OpusAppVer.Opus60, iCurTableNo, "Timestamp");
      // Room_ID is nullable, so a computer can be registered without a room. When it is set,
      // FK_Computer_Room_ID requires a matching Room row.
      objTable.Fields.Add("Room_ID", FieldType.opInt, true, OpusAppVer.Opus60, iCurTableNo, "ID of the room");
      objTable.Fields.Add("ComputerName", FieldType.opVarchar, 100, false, OpusAppVer.Opus60, iCurTableNo, "Name of the computer");
      objTable.Fields.Add("AliasName", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, iCurTableNo, "Alias for computer name");
      objTable.Fields.Add("Description", FieldType.opVarchar, 300, true, OpusAppVer.Opus60, iCurTableNo, "Computer description");
      // Active defaults to "1", unlike the bit defaults of "0" elsewhere in this file. Rows
      // therefore count as active unless they are set to 0.
      objTable.Fields.Add("Active", FieldType.opBit, false, "1", OpusAppVer.Opus71, 2793, "1 for active computers, 0 for inactive computers.");
      objTable.PrimaryKey.Add("PK_Computer_ComputerID");
      objTable.PrimaryKey.Fields.Add("ComputerID");
      objTable.ForeignKeys.Add("FK_Computer_Room_ID", "Room_ID", "Room", "RoomID", OpusAppVer.Opus60, iCurTableNo);
      // AliasName is nullable, while ComputerName is not. Both get their own index with the true
      // flag.
      objTable.Indexes.Add("IX_Computer_AliasName", true, OpusAppVer.Opus60, iCurTableNo, "AliasName");
      objTable.Indexes.Add("IX_Computer_ComputerName", true, OpusAppVer.Opus60, iCurTableNo, "ComputerName");
      return objTable;
    }


  }
}
