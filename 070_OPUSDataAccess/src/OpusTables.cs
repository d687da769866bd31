/*
 * Describes the database schema for the actor-related tables as Table objects. Each attributed
 * method builds one table, registers it in objDB.Tables, adds its columns, then its primary key,
 * foreign keys and any check constraint or index, and returns it. Most tables use ActorID as both
 * their primary key and a foreign key to MainActor.ActorID, so each holds at most one row per main
 * actor; SocialInsuranceOfficeActor keys to CustomerActor instead. Apart from MainActor, every
 * table named by a foreign key here is built by a method earlier in this file. Column calls pass
 * an OpusAppVer value and a number; some add a second such pair, and a later call with that same
 * pair can redefine the column under the same name with another type.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusTables
	{
		/// <summary>
		/// The attribute repeats the table name and the Opus60 version given to the Table
		/// constructor below, so keep the two in step when changing either.
		/// </summary>
		[OpusDB("EmployeeActor", 12, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public Table TableEmployeeActor()
		{
			// yearTo is 0 and is passed to the table and to most columns and constraints below, so
			// changing it moves all of them at once; columns that pass their own number, such as
			// 1646 or 2397, are not affected.
			short yearTo = 0;

			// The right-hand OrderNum is the enclosing class's member of that name, assigned to
			// the table as it is created.
			Table tbl = new Table("EmployeeActor", OpusAppVer.Opus60, 
				yearTo, "Contains employee specfic fields."){OrderNum = OrderNum};

			// The table is put into objDB.Tables before any of its columns or keys are added, and
			// the same object is returned at the end.
			objDB.Tables.Add(tbl);

			// Not nullable because it is the only primary key column and also the column the
			// MainActor foreign key below uses.
			tbl.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, yearTo, "The actorid of the employee. References the actor id column of main actor.");
				
			// Not nullable and covered by IX_EmployeeActor_EmployeeLicenseID at the end of the
			// method, whose boolean flag is true, as it is for the BusinessLicenseID index.
			tbl.Fields.Add("EmployeeLicenseID", FieldType.opInt, false, OpusAppVer.Opus60, yearTo,  "The license id of the employee. This is a uniquee id between " +
				"databases that is assigned by Opus when license files are generated.");
			// Limited by CHK_EmployeeActor_EmployeeNo below to the range 0 through 99999999
			// inclusive.
			tbl.Fields.Add("EmployeeNo", FieldType.opInt, false, OpusAppVer.Opus60, yearTo,  "The employee number. Should be unique in a database.");

			// The int form of OptionalEmployeeNo ends with the pair Opus71, 2397, and the next
			// call starts a varchar(20) form at that same pair, so the column keeps its name while
			// its type changes from int to varchar.
			tbl.Fields.Add("OptionalEmployeeNo", FieldType.opInt, true, OpusAppVer.Opus62, 1646, "[Deprecated]", OpusAppVer.Opus71, 2397);

			tbl.Fields.Add("OptionalEmployeeNo", FieldType.opVarchar, 20, true, OpusAppVer.Opus71, 2397, "An optional alternative identifier number for the employee.");

			// EmployeeID passes Opus60 twice: with yearTo (0) first and with 1236 last, and no
			// later call redefines it.
			tbl.Fields.Add("EmployeeID", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, yearTo, "[Deprecated]", OpusAppVer.Opus60, 1236);
			
			tbl.Fields.Add("EmployeeType", FieldType.opTinyInt, false, OpusAppVer.Opus60, yearTo,  "Which type of employee it is. Defined in the enum EmployeeType.");
			// Defaults are given as literal strings, here "1" for a tinyint; they are set through
			// the name indexer, so the column has to be added first.
			tbl.Fields["EmployeeType"].Default = "1";
			
			tbl.Fields.Add("RegQuitted", FieldType.opSmallDateTime, true, OpusAppVer.Opus60, yearTo,  "The date from which the employee is registered as not working in the database.");
				
			tbl.Fields.Add("ActiveLicense", FieldType.opBit, false, OpusAppVer.Opus60,  yearTo, "If the employee is active in the system. Only active employees can perform actions");
			// With default "0", a row inserted without an ActiveLicense value starts as inactive.
			tbl.Fields["ActiveLicense"].Default = "0";

			tbl.Fields.Add("Colour", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "The color of the employee. Used in the employee selector as well as in the scheduler. If the column contains null, a value will be calculated separately.");

			// Neither Pride column gets a foreign key among the constraints at the end of this
			// method.
			tbl.Fields.Add("Pride1Emp_ID", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "The id of the first employee for pride bookings.");
			tbl.Fields.Add("Pride2Emp_ID", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "The id of the second employee for pride bookings.");
			tbl.Fields.Add("RecallMinutes", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "The minimum number of of minutes between two recall appointments");
			
			tbl.Fields.Add("UseOwnAppTexts", FieldType.opBit, false, OpusAppVer.Opus60, yearTo, "??? [Unused. There is similar setting (per user) in settings, settingId 266.] Use own apptexts in the form new booking");
			tbl.Fields["UseOwnAppTexts"].Default = "0";
			
			tbl.Fields.Add("AppDisplProvider", FieldType.opBit, false, OpusAppVer.Opus60, yearTo, "If the provider name should be displayed on the recall card");
			tbl.Fields["AppDisplProvider"].Default = "0";
			
			tbl.Fields.Add("AppDisplDuration", FieldType.opBit, false, OpusAppVer.Opus60, yearTo, "If the duration of the appointment should be displayed on the recall card");
			tbl.Fields["AppDisplDuration"].Default = "0";
			
			tbl.Fields.Add("AppTimePeriod", FieldType.opTinyInt, false, OpusAppVer.Opus60, yearTo, "??? [Unused. This is functionality is handled by appointment book views] that  5,10,15 minutes app book");
			// The default "5" is one of the minute values named in the column's description.
			tbl.Fields["AppTimePeriod"].Default = "5";
			
			tbl.Fields.Add("MaxRecEachDay", FieldType.opTinyInt, true, OpusAppVer.Opus60, yearTo, "Max no of recall bookings in one day for the provider");
			tbl.Fields.Add("WorkPeriodNoBusiness", FieldType.opBit, false, OpusAppVer.Opus71, 1856, "If workperiods is connected to a business");
			// The default is set only when the table's CurrentAppVer is at least Opus71, the same
			// version passed when WorkPeriodNoBusiness is added; for a lower CurrentAppVer the
			// column gets no default here.
			if (tbl.CurrentAppVer >= OpusAppVer.Opus71)
				tbl.Fields["WorkPeriodNoBusiness"].Default =  "0";
				
			tbl.Fields.Add("UseOwnDRItems", FieldType.opBit, false, OpusAppVer.Opus60, yearTo, "??? If the provider uses OWN DR-Items");
			tbl.Fields["UseOwnDRItems"].Default = "0";
				
			tbl.Fields.Add("ProviderID", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, yearTo, "Prescription ID in Sweden, YderNo in Denmark");
			
			// Passes a literal 0 where the neighbouring calls pass yearTo; the value is the same.
			tbl.Fields.Add("PrescriptionID", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, 0, "The id used used when creating prescriptions.");
			
			tbl.Fields.Add("UseOwnPriceRange", FieldType.opBit, false, OpusAppVer.Opus60, yearTo, "If the provider uses OWN instead of medium Price range");
			tbl.Fields["UseOwnPriceRange"].Default = "0";

			// BusinessActor defines a column of the same name and size, varchar(31), with its own
			// number 3083.
			tbl.Fields.Add("NationalRegistryId", FieldType.opVarchar, 31, true, OpusAppVer.Opus71, 2512,  "Identification used to identify a health care practitioner in a national registry. In the swedish version this is called HSAId");


			// No foreign key is declared for WorkerGroup_ID among the constraints below.
			tbl.Fields.Add("WorkerGroup_ID", FieldType.opInt, true, OpusAppVer.Opus70, yearTo, "The id of the worker group the employee is a part of. " +
				"Refers to the table WorkerGroup (No FK however). Primarily used for university versions.");

			tbl.Fields.Add("ToothSystem", FieldType.opTinyInt, true, OpusAppVer.Opus60, yearTo, "Tooth numberingsystem. 0 if the international tooth system should be used, 1 otherwise.");
				
			tbl.Fields.Add("ServicePermission", FieldType.opBit, false, OpusAppVer.Opus60, yearTo, "[Finland only] Service producer Resp on the Clinic");
				// Non-null bit with default "0", like the other flag columns in this table that
				// have defaults.
				tbl.Fields["ServicePermission"].Default = "0";

			tbl.Fields.Add("IndependentPractitioner", FieldType.opBit, true, OpusAppVer.Opus71, 2433,
				"[Finland only] For Finland tells if employee is connected to a company with Kela Id");

			// These two columns use nvarchar(50), so unlike the varchar columns here they store
			// Unicode text.
			tbl.Fields.Add("EPrescriptionUsername", FieldType.opNvarchar, 50, true, OpusAppVer.Opus71, 2379, "[Norway, Finland only] Used in Norway for Username to FM Module. Used in Finland for the smartcard registration number for e-prescription.");
			tbl.Fields.Add("EPrescriptionPassword", FieldType.opNvarchar, 50, true, OpusAppVer.Opus71, 2379, "[Norway only] Password to FM Module.");
			// Read as decimal(9,2): at most seven digits before the point and two after, so the
			// largest value is 9999999.99.
			tbl.Fields.Add("BudgetedHourlyRevenue", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus71, 2388, "Used in the Economic Timebook Statistics report.");

			tbl.Fields.Add("ConcurrentWebBookingsProvider", FieldType.opInt, false, OpusAppVer.Opus71, 2724,
				"Max concurrent internet/web bookings on the same provider");
			// Non-null with default "1", so a row inserted without a value allows one concurrent
			// web booking per provider; the resource column below works the same way.
			tbl.Fields["ConcurrentWebBookingsProvider"].Default = "1";

			tbl.Fields.Add("ConcurrentWebBookingsResource", FieldType.opInt, false, OpusAppVer.Opus71, 2724,
				"Max concurrent internet/web bookings to the same resource");
			tbl.Fields["ConcurrentWebBookingsResource"].Default = "1";

			// Nullable bit with no default, so existing and new rows without a value hold NULL.
			tbl.Fields.Add("SfmAdmin", FieldType.opBit, true, OpusAppVer.Opus71, 2990, "[Norway only] SFM Admin");

			// The key is named first and then given ActorID as its only column.
			tbl.PrimaryKey.Add("PK_EmployeeActor_ActorID");
			tbl.PrimaryKey.Fields.Add("ActorID");
			
			// Because ActorID is both the primary key and a foreign key to MainActor, each main
			// actor has at most one EmployeeActor row, and its MainActor row has to exist first.
			tbl.ForeignKeys.Add("FK_EmployeeActor_Actor_ID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus60, yearTo, "");

			// Both bounds are inclusive: 0 and 99999999 pass, while -1 or 100000000 are rejected.
			tbl.CheckConstraints.Add("CHK_EmployeeActor_EmployeeNo", "EmployeeNo >= 0 and EmployeeNo <= 99999999", OpusAppVer.Opus60, yearTo, "");

			tbl.Indexes.Add("IX_EmployeeActor_EmployeeLicenseID", true, OpusAppVer.Opus60, yearTo, new string[] { "EmployeeLicenseID" });
			

			// Returns the same Table object that was added to objDB.Tables above.
			return tbl;
		}


		/// <summary>
		/// Same pattern as EmployeeActor: attribute and constructor both name the table with
		/// Opus60.
		/// </summary>
		[OpusDB("EnterpriseActor", 16, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public Table TableEnterpriseActor()
		{
			short yearTo = 0;

			Table tbl = new Table("EnterpriseActor", OpusAppVer.Opus60,  yearTo, 
				"Table containing enterprise specific fields"){OrderNum = OrderNum};
			objDB.Tables.Add(tbl);

			// Serves as primary key and as the foreign key to MainActor below.
			tbl.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, yearTo, "Id of the enterprise. Should match MainActor::ActorId. The row in mainactor should have the ActorType=-12");
			tbl.Fields.Add("RegisteredOffice", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, yearTo, "[Sweden only] The location of the office");
			// CostCenter passes Opus62 with 1646 rather than the table's Opus60 with yearTo.
			tbl.Fields.Add("CostCenter", FieldType.opVarchar, 20, true, OpusAppVer.Opus62, 1646, "The costcenter for the organization");
			
			tbl.PrimaryKey.Add("PK_EnterpriseActor_ActorID");
			tbl.PrimaryKey.Fields.Add("ActorID");
			
			// One EnterpriseActor row per MainActor row at most, since ActorID is also the primary
			// key.
			tbl.ForeignKeys.Add("FK_EnterpriseActor_Actor_ID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus60, yearTo, "");

			return tbl;
		}


		/// <summary>
		/// BusinessActor references EmployeeActor and EnterpriseActor, both built by methods above.
		/// </summary>
		[OpusDB("BusinessActor", 18, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public Table TableBusinessActor()
		{
			short yearTo = 0;

			Table tbl = new Table("BusinessActor", OpusAppVer.Opus60, yearTo, 
				"Table containing the business specific columns"){OrderNum = OrderNum};
			objDB.Tables.Add(tbl);

			tbl.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, yearTo, "ID of the business. Refers to MainActor::ActorId");
			
			// Not nullable and covered by IX_BusinessActor_BusinessLicenseID at the end of the
			// method.
			tbl.Fields.Add("BusinessLicenseID", FieldType.opInt, false, OpusAppVer.Opus60, yearTo, "The license id of the business. This value is read in from the license file, and should never be changed.");
			
			// Nullable, so a business can have no responsible employee; when set it must match an
			// EmployeeActor row through FK_BusinessActor_RespEmployee_ID.
			tbl.Fields.Add("RespEmployee_ID", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "The id of the employee that is set as responsible for the business");
			
			// Nullable, and when set it must match an EnterpriseActor row through
			// FK_BusinessActor_Enterprise_ID.
			tbl.Fields.Add("Enterprise_ID", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "The Enterprise that this business is connected too, if any.");
			
			// This overload takes the default "0" as an argument instead of setting it through the
			// indexer afterwards; both forms appear in this file.
			tbl.Fields.Add("ActiveLicense", FieldType.opBit, false, "0", OpusAppVer.Opus60, yearTo, "If the business is active in the system");
			
			// Each of the three Password columns is defined twice: an opImage form ending at
			// Opus70, 1934, and an opVarbinaryMAX form starting at that same pair.
			tbl.Fields.Add("Password", FieldType.opImage, true, OpusAppVer.Opus60, yearTo, "[Deprecated]", OpusAppVer.Opus70, 1934);
			tbl.Fields.Add("Password", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "[Depreceated] Password for economics. This functionality has been moved to PasswordActor");
			
			tbl.Fields.Add("Password3", FieldType.opImage, true, OpusAppVer.Opus60, yearTo, "[Deprecated]", OpusAppVer.Opus70, 1934);
			tbl.Fields.Add("Password3", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "[Depreceated] Password for economics. This functionality has been moved to PasswordActor");
			
			tbl.Fields.Add("Password4", FieldType.opImage, true, OpusAppVer.Opus60, yearTo, "[Deprecated]", OpusAppVer.Opus70, 1934);
			tbl.Fields.Add("Password4", FieldType.opVarbinaryMAX, true, OpusAppVer.Opus70, 1934, "[Depreceated] Password for economics. This functionality has been moved to PasswordActor");

			tbl.Fields.Add("ReceiptNo", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "The number of the latest receipt for this business. Incremented as new Payments are made.");
			
			tbl.Fields.Add("InvoiceNo", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "The number of the latest invoic for this business. Incremented as new invoices are issued.");
			
			// Passes OpusBuild.Sweden as an extra last argument, while the method's attribute uses
			// OpusBuild.General; SFNo below passes OpusBuild.Finland the same way.
			tbl.Fields.Add("TVRNo", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "[Sweden only] ??? Related to social insurance. A better descriptions is needed though.", OpusBuild.Sweden);
			
			tbl.Fields.Add("SFNo", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, yearTo, "[Finland only] ???", OpusBuild.Finland);
			
			tbl.Fields.Add("LastTransactionID", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "???");
			
			tbl.Fields.Add("RegistratedCompany", FieldType.opBit, true, OpusAppVer.Opus60, yearTo, "If the company is a registered company. Used for determining VAT related rules.");
			
			tbl.Fields.Add("UseOCR", FieldType.opBit, false, OpusAppVer.Opus60, yearTo, "If OCR numbers should be generated for invoices.");
			// Non-null with default "0", so OCR generation is off unless a row sets it.
			tbl.Fields["UseOCR"].Default = "0";
			
			tbl.Fields.Add("OCRID", FieldType.opVarchar, 10, true, OpusAppVer.Opus60, yearTo, "Used to generate OCR.");
			
			tbl.Fields.Add("PaymReceiver", FieldType.opSmallInt, true, OpusAppVer.Opus60, yearTo, "Which PaymentReceiver should be shown on the sent invoices.");
			
			tbl.Fields.Add("InvoiceType", FieldType.opSmallInt, true, OpusAppVer.Opus60, yearTo, "??? Needs business explanation here");
			
			tbl.Fields.Add("InvoiceExtCheck", FieldType.opBit, true, OpusAppVer.Opus60, yearTo, "??? If there should be a check if there is outstanding invoices to other businesses.");
			
			// EmailSender and EmailSmtpSender both end at Opus60, 1280, and no later call
			// redefines them.
			tbl.Fields.Add("EmailSender", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, yearTo, "[Depreceated] Function moved to EmailSetting",
				OpusAppVer.Opus60, 1280);
			
			tbl.Fields.Add("EmailSmtpSender", FieldType.opVarchar, 50, true, OpusAppVer.Opus60, yearTo, "[Depreceated] Function moved to EmailSetting",
				OpusAppVer.Opus60, 1280);
			
			tbl.Fields.Add("UseEnterpriseEcoSettings", FieldType.opBit, true, OpusAppVer.Opus60, yearTo, "If the economy settings from the enterprise should be used instead of the ones specified in the business registry card.");
			
			tbl.Fields.Add("CostCenter", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, yearTo, "??? Cost center number. Needs documentation what it does.");

			tbl.Fields.Add("ClinicNo", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, yearTo, "??? Clinic number.  Needs documentation what it does.");

			tbl.Fields.Add("SupplierNo", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, yearTo, "??? Supplier number.  Needs documentation what it does."); 

			tbl.Fields.Add("CATType", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "??? Since Payterminal connections are handled by PayTerminalLink, this column is probably no longer used. Confirmation needed");
			tbl.Fields.Add("CATShopID", FieldType.opVarchar, 8, true, OpusAppVer.Opus60, yearTo, "??? Since Payterminal connections are handled by PayTerminalLink, this column is probably no longer used. Confirmation needed");
			tbl.Fields.Add("CATTermID", FieldType.opVarchar, 8, true, OpusAppVer.Opus60, yearTo, "??? Since Payterminal connections are handled by PayTerminalLink, this column is probably no longer used. Confirmation needed");
			
			tbl.Fields.Add("IBANNr", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, yearTo, "The international bank account number.");
				
			tbl.Fields.Add("BICCode", FieldType.opVarchar, 8, true, OpusAppVer.Opus60, yearTo, "The bank identifier code.");

			tbl.Fields.Add("ResponsibilityNo", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, yearTo, "???");

			// Sized varchar(4), the smallest text column in this table.
			tbl.Fields.Add("MunterClinicId", FieldType.opVarchar, 4, true, OpusAppVer.Opus71, 2354, "Munter Clinic Id is used when exporting invoices to Munter.");
			
			// This column and PreviousBatchExportTime share Opus70 with 1751.
			tbl.Fields.Add("ExportedInvoiceBatchCount", FieldType.opInt, true, OpusAppVer.Opus70, 1751, "??? Related to InvoiceExport, but it is not obvoius how.");
				
			tbl.Fields.Add("PreviousBatchExportTime", FieldType.opDateTime, true, OpusAppVer.Opus70, 1751, "??? Related to InvoiceExport, but it is not obvoius how.");
			
			tbl.Fields.Add("NorwegianRegisteredCompany", FieldType.opBit, true, OpusAppVer.Opus70, 2043, "[Norway only] Used for handling additional VAT rules.");

			// Another inline default: non-null with "0".
			tbl.Fields.Add("UseCompanySpecificReportTexts", FieldType.opBit, false, "0", OpusAppVer.Opus71, 2084, "If company specific report texts should be used instead of the general database wide report texts.");
			
			// Passes Opus71 with yearTo (0), while the other Opus71 columns in this table pass a
			// specific number.
			tbl.Fields.Add("KI_Converted", FieldType.opBit, true, OpusAppVer.Opus71, yearTo, 
				"[Sweden University only] If KI-Clinic is converted from recall to lnkKlinikPasient");

			// Read as decimal(9,2) like BudgetedHourlyRevenue, so values range up to 9999999.99.
			tbl.Fields.Add("ChildAllowance", FieldType.opDecimal, 9, 2, true, OpusAppVer.Opus71, 2389, "Used in the Child Allowance Report with Economic Timebook Statistics licence.");

			tbl.Fields.Add("KelaId", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, 2418, "Organisation Id given by Kela, used when logging in to e-prescription.");

			tbl.Fields.Add("SubunitNumber", FieldType.opVarchar, 20, true, OpusAppVer.Opus70, 2747, "Subunit number used for E-prescription in Norway");

			tbl.Fields.Add("SFM", FieldType.opBit, true, OpusAppVer.Opus71, 2984, "[Norway] used for SFM.");
			tbl.Fields.Add("OrgNrHealthID", FieldType.opVarchar, 20, true, OpusAppVer.Opus71, 2998, "OrgNrHealthID is an Org.nr for SFM in Norway");

			tbl.Fields.Add("NationalRegistryId", FieldType.opVarchar, 31, true, OpusAppVer.Opus71, 3083,  
				"Identification used to identify a health care provider in a national registry. Currently used only in Sweden as HSAId on business level");
			// Nullable with no default set here, so rows without a value hold NULL.
			tbl.Fields.Add("DefaultTreatmentLocation", FieldType.opTinyInt, true, OpusAppVer.Opus71, 3084,
				"[Sweden] Office default for the treatment location sent to Forsakringskassan on a new reimbursement. Same value set as SeClaimMessage.TreatmentPerformed: 1 = Clinic address, 2 = Other address, 3 = Mobile operations. NULL = not configured, read as 1.");

			// Single-column key on ActorID, named after the table.
			tbl.PrimaryKey.Add("PK_BusinessActor_ActorID");
			tbl.PrimaryKey.Fields.Add("ActorID");
			
			// One BusinessActor row per MainActor row at most.
			tbl.ForeignKeys.Add("FK_BusinessActor_ActorID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus60, yearTo, "");

			// Points RespEmployee_ID at EmployeeActor.ActorID, so that table has to be defined
			// before this key can refer to it.
			tbl.ForeignKeys.Add("FK_BusinessActor_RespEmployee_ID", "RespEmployee_ID", "EmployeeActor", "ActorID", OpusAppVer.Opus60, yearTo, "");

			tbl.ForeignKeys.Add("FK_BusinessActor_Enterprise_ID", "Enterprise_ID", "EnterpriseActor", "ActorID", OpusAppVer.Opus60, yearTo, "");

			// Same boolean flag (true) as the EmployeeLicenseID index.
			tbl.Indexes.Add("IX_BusinessActor_BusinessLicenseID", true, OpusAppVer.Opus60, yearTo, new string[] { "BusinessLicenseID" });
			
			return tbl;
		}

		/// <summary>
		/// CustomerActor references EmployeeActor and BusinessActor, both built above.
		/// </summary>
		[OpusDB("CustomerActor", 19, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public Table TableCustomerActor()
		{
			short yearTo = 0;

			Table tbl = new Table("CustomerActor", OpusAppVer.Opus60,  yearTo, 
				"Table for customer related infomation"){OrderNum = OrderNum};
			objDB.Tables.Add(tbl);

			tbl.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, yearTo, "ID of the customer actor");
			
			// Nullable and checked by FK_CustomerActor_Employee_ID below when set; RespBusiness_ID
			// works the same way with BusinessActor.
			tbl.Fields.Add("RespEmployee_ID", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "For patient, the ID of the responsible actor (healt care provider) where patient is registered. For other actors than patient it is NULL.");
			
			tbl.Fields.Add("RespBusiness_ID", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "For patient, the ID for the businnes actor (clinic) where patient is registered. For other actors than patient it is NULL.");
			
			tbl.Fields.Add("CustomerNo", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "Displayed number of the customer.");
			
			// Non-null with no default set here, so every insert has to supply a value for
			// Protected.
			tbl.Fields.Add("Protected", FieldType.opBit, false, OpusAppVer.Opus60, yearTo, "VIP-patient with limited access to dental record. If true, the password is requeired to opening dental record of the patient.");
			
			// The listed specialty codes are distinct powers of two from 1 to 64, so a sum such as
			// 6 can only be 2 + 4.
			tbl.Fields.Add("Speciality", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "For actor Specialist (ActorID = -1) this describes the speciality (1-Oral surgery, 2-Orthodontics, 4-Oral prosthetics, 8-Periodontics, 16-Cariology, 32-Oral radiology, 64-Endodontics");
			
			tbl.Fields.Add("SocialSecurityOfficeNo", FieldType.opVarchar, 16, true, OpusAppVer.Opus60, yearTo, "Number of the Social Security Office in Norway.");

			tbl.Fields.Add("ExternalXRayID", FieldType.opVarchar, 20, true, OpusAppVer.Opus60, yearTo, "External XRay id used for backward compatability.");

			// Passes Opus62 with 1640; Locked below passes Opus62 with 1685.
			tbl.Fields.Add("InvoicingRefNo", FieldType.opVarchar, 50, true, OpusAppVer.Opus62, 1640, "Unique reference number for invoice payment per customer.");

			tbl.Fields.Add("Locked", FieldType.opBit, true, OpusAppVer.Opus62, 1685, "If true, the dental record of the customer is locked. If false the dental record is unlocked.");			
			tbl.Fields.Add("AlternativeID", FieldType.opInt, true, OpusAppVer.Opus71, 1980, "Secondary ID. In Norway used for HprNumber.");

			// Both reference columns pass Opus71 with 2918.
			tbl.Fields.Add("EHFReference", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, 2918, "Order reference. Used for Front payments for patients (actor type = 1).");
			tbl.Fields.Add("BuyersReference", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, 2918, "Buyers reference. Used for Front payments for actor types: -3,-4,-6,-7,-9.");

			tbl.PrimaryKey.Add("PK_CustomerActor_ActorID");
			tbl.PrimaryKey.Fields.Add("ActorID");
			
			tbl.ForeignKeys.Add("FK_CustomerActor_Actor_ID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus60, yearTo, "");
			// These two keys pass a literal 0 where the first one passes yearTo; the value is the
			// same.
			tbl.ForeignKeys.Add("FK_CustomerActor_Employee_ID", "RespEmployee_ID", "EmployeeActor", "ActorID", OpusAppVer.Opus60, 0, "");
			tbl.ForeignKeys.Add("FK_CustomerActor_Business_ID", "RespBusiness_ID", "BusinessActor", "ActorID", OpusAppVer.Opus60, 0, "");

			// Unlike the license id indexes, this index passes false as its flag and 1451 instead
			// of yearTo.
			tbl.Indexes.Add("IX_CustomerActor_CustomerNo", false, OpusAppVer.Opus60, 1451, new string[] { "CustomerNo" });
			
			return tbl;
		}

		
		/// <summary>
		/// The attribute carries a second pair, Opus71, 1886, and the Table constructor below
		/// passes the same pair, so keep the two in step.
		/// </summary>
		[OpusDB("ContactActor", 20, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1886)]
		public Table TableContactActor()
		{
			short yearTo = 0;

			// The table description is empty, as are all its column descriptions.
			Table tbl = new Table("ContactActor", OpusAppVer.Opus60, yearTo, "", OpusAppVer.Opus71, 1886){OrderNum = OrderNum};
			objDB.Tables.Add(tbl);

			// Only ActorID is non-null; the three reference columns below are nullable and each
			// has its own foreign key.
			tbl.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, yearTo, "");
			
			tbl.Fields.Add("Employee_ID", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "");
			
			tbl.Fields.Add("Business_ID", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "");
			
			tbl.Fields.Add("Enterprise_ID", FieldType.opInt, true, OpusAppVer.Opus60, yearTo, "");
			
			tbl.PrimaryKey.Add("PK_ContactActor_ActorID");
			tbl.PrimaryKey.Fields.Add("ActorID");
			
			// One ContactActor row per MainActor row at most.
			tbl.ForeignKeys.Add("FK_ContactActor_MainActor_ID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus60, yearTo, "");

			// The three foreign keys point at EmployeeActor, BusinessActor and EnterpriseActor in
			// turn, all built earlier in this file.
			tbl.ForeignKeys.Add("FK_ContactActor_Employee_ID", "Employee_ID", "EmployeeActor", "ActorID", OpusAppVer.Opus60, yearTo, "");

			tbl.ForeignKeys.Add("FK_ContactActor_Business_ID", "Business_ID", "BusinessActor", "ActorID", OpusAppVer.Opus60, yearTo, "");

			tbl.ForeignKeys.Add("FK_ContactActor_Enterprise_ID", "Enterprise_ID", "EnterpriseActor", "ActorID", OpusAppVer.Opus60, yearTo, "");

			return tbl;
		}

		/// <summary>
		/// SocialInsuranceOfficeActor holds only its key column.
		/// </summary>
		[OpusDB("SocialInsuranceOfficeActor", 25, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
		public Table TableSocialInsuranceOfficeActor()
		{
			short yearTo = 0;

			Table tbl = new Table("SocialInsuranceOfficeActor", OpusAppVer.Opus60, yearTo, ""){OrderNum = OrderNum};
			objDB.Tables.Add(tbl);

			tbl.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus60, yearTo, "ID of the table");
			
			tbl.PrimaryKey.Add("PK_SocialInsuranceOfficeActor_ActorID");
			tbl.PrimaryKey.Fields.Add("ActorID");
			
			// The foreign key targets CustomerActor, not MainActor, so a CustomerActor row with
			// the same ActorID has to exist, which in turn needs its MainActor row.
			tbl.ForeignKeys.Add("FK_SocialInsuranceOfficeActor_CustomerActor_ID", "ActorID", "CustomerActor", "ActorID", OpusAppVer.Opus60, yearTo, "");
			return tbl;
		}

		/// <summary>
		/// The attribute's 2218 matches yearFrom below.
		/// </summary>
		[OpusDB("District", 27, OpusAppVer.Opus71, 2218, OPUS.Main.OpusBuild.General)]
		public Table TableDistrict()
		{
			// Named yearFrom and holding 2218, it is passed in the position where the other
			// methods pass yearTo.
			short yearFrom = 2218;

			Table tbl = new Table("District", OpusAppVer.Opus71, yearFrom, "") { OrderNum = OrderNum };
			objDB.Tables.Add(tbl);

			// DistrictID passes an extra boolean after its nullable flag, which no other int
			// column in this file does.
			tbl.Fields.Add("DistrictID", FieldType.opInt, false, true, OpusAppVer.Opus71, yearFrom, "ID of the table");
			tbl.Fields.Add("DistrictName", FieldType.opVarchar, 50, true, OpusAppVer.Opus71, yearFrom, "Name of the district");

			tbl.PrimaryKey.Add("PK_District_DistrictID");
			tbl.PrimaryKey.Fields.Add("DistrictID");

			// District declares no foreign keys, only its primary key.
			return tbl;
		}
		
		[OpusDB("TeacherActor", 10467, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
		public Table TableTeacherActor()
		{
			short yearTo = 0;

			// TeacherActor sets OrderNum in a separate statement instead of an initializer.
			Table tbl = new Table("TeacherActor", OpusAppVer.Opus70, yearTo, "ID of the table");

			// Assigned before the table is added to objDB.Tables, the same order the initializer
			// gives elsewhere.
			tbl.OrderNum = OrderNum;
			objDB.Tables.Add(tbl);

			tbl.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus70, yearTo, "");

			tbl.PrimaryKey.Add("PK_TeacherActor_ActorID");
			tbl.PrimaryKey.Fields.Add("ActorID");


			// One TeacherActor row per MainActor row at most.
			tbl.ForeignKeys.Add("FK_TeacherActor_ActorID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus70, yearTo, "");
			return tbl;
		}

		[OpusDB("StudentActor", 10468, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
		public Table TableStudentActor()
		{
			short yearTo = 0;

			Table tbl = new Table("StudentActor", OpusAppVer.Opus70, yearTo, "ID of the table");

			tbl.OrderNum = OrderNum;
			objDB.Tables.Add(tbl);

			tbl.Fields.Add("ActorID", FieldType.opInt, false, OpusAppVer.Opus70, yearTo, "");
			// Class is a non-null int with no default, so inserts have to supply it.
			tbl.Fields.Add("Class", FieldType.opInt, false, OpusAppVer.Opus60, yearTo, "");

			tbl.PrimaryKey.Add("PK_StudentActor_ActorID");
			tbl.PrimaryKey.Fields.Add("ActorID");
			// One StudentActor row per MainActor row at most.
			tbl.ForeignKeys.Add("FK_StudentActor_ActorID", "ActorID", "MainActor", "ActorID", OpusAppVer.Opus70, yearTo, "");
			return tbl;
		}
	}
}
