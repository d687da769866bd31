/*
 * Builds the T-SQL text of CREATE PROCEDURE scripts and returns each one wrapped in an SP object
 * whose version pair matches its OpusDB attribute; nothing here executes the SQL. Each builder
 * clears the shared _commandLine field, appends the script piece by piece, and assigns the
 * finished text to sp.CommandLine, so the field afterwards holds the last script built.
 * InsertBusiness writes one business across several tables inside a single transaction. The two
 * SelectRecordTextTables builders emit the same multi-result lookup procedure, and only its
 * insurance query varies with DB.CurrentBuild, which is read at the moment each builder is called.
 */
using System;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		/// <summary>
		/// The numbers 1250 and 1279 here reappear in the SP constructor below, and the script
		/// produced is a full CREATE PROCEDURE rather than an ALTER.
		/// </summary>
		[OpusDB("InsertBusiness", 800, OpusAppVer.Opus60, 1250, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1279)]
		public SP InsertBusiness1279()
		{
            // The SP gets the procedure name and the same version pair as the attribute, with an
            // empty string as its fourth argument; the script text is attached only at the end,
            // through CommandLine.
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus60, 1250, "", OpusAppVer.Opus60, 1279);
            // _commandLine is a field shared by every builder in this partial class, so it is
            // reset first; without the reset this script would be appended to whatever the
            // previous builder left there.
            _commandLine = "";
			// Every appended piece ends in a newline, so each clause stays on its own line;
			// dropping one can run two SQL tokens together.
			_commandLine += "    CREATE PROCEDURE dbo.InsertBusiness \n";
			_commandLine += "( \n";
			// Only @RegDate, @RevDate and @Notes declare defaults, so a caller must pass every
			// other parameter, though NULL may be passed for the address and phone fields that the
			// body tests with is not null.
			_commandLine += "@BusinessID int,\n";
			_commandLine += "@BusinessLicenseID int,\n";
			_commandLine += "@RespEmployee_ID int, \n";
			_commandLine += "@Enterprise_ID int, \n";
			_commandLine += "@BusinessName varchar(50), \n";
			_commandLine += "@OrgNo varchar(50) ,\n";
			_commandLine += "@Active bit,\n";
			_commandLine += "@ActiveLicense bit, \n";
			// A NULL here is replaced with getDate() in the body, so leaving it out stamps the
			// rows with the server's current time.
			_commandLine += "@RegDate smalldatetime = null,\n";
			_commandLine += "@RevDate smalldatetime = null,\n";
			_commandLine += "@Notes varchar(2000) = '',\n";
			_commandLine += "@Home varchar(30), \n";
			_commandLine += "@Work varchar(30), \n";
			_commandLine += "@Fax varchar(30), \n";
			_commandLine += "@Mobile varchar(30), \n";
			_commandLine += "@Address1 varchar(50),\n";
			_commandLine += "@Address2 varchar(50),\n";
			_commandLine += "@PostalCode varchar(10),\n";
			_commandLine += "@City varchar(50),\n";
			_commandLine += "@MunicipalityCode varchar(4),\n";
			_commandLine += "@AddressDiffer bit,\n";
			_commandLine += "@FirstName varchar(50), \n";
			_commandLine += "@LastName varchar(50), \n";
			_commandLine += "@Title varchar(20), \n";
			_commandLine += "@Initials varchar(5),\n";
			_commandLine += "@PersonalNo varchar(40),\n";
			_commandLine += "@Sex tinyint,\n";
			_commandLine += "@Profession varchar(50),\n";
			_commandLine += "@Email varchar(50),\n";
			_commandLine += "@BirthDate smalldatetime,\n";
			// Each parameter from here to the end of the list feeds the same-named column in
			// exactly one of the MainActor, BusinessActor or EconomySettingActor inserts below;
			// for example @AccountType goes to MainActor and @ReminderFee to EconomySettingActor.
			_commandLine += "@ReminderFee Decimal(9,2),\n";
			_commandLine += "@DaysToDue SmallInt,\n";
			_commandLine += "@DaysDueToReminder1 SmallInt,\n";
			_commandLine += "@DaysDueToReminder2 SmallInt,\n";
			_commandLine += "@DaysToDeptRecovery SmallInt,\n";
			_commandLine += "@RegistratedCompany bit,\n";
			_commandLine += "@AccountType SmallInt,\n";
			_commandLine += "@AccountNumber VarChar(20),\n";
			_commandLine += "@MinInterestFee Decimal(9,2),\n";
			_commandLine += "@DaysBeforeInterest SmallInt,\n";
			_commandLine += "@UseOCR bit,\n";
			_commandLine += "@OCRID VarChar(10),\n";
			_commandLine += "@DeptRecoveryFee Decimal(9,2),\n";
			_commandLine += "@InvoiceFee Decimal(9,2),\n";
			_commandLine += "@PatDealsWithDentInc bit,\n";
			_commandLine += "@InterestRate Decimal(9,2),\n";
			_commandLine += "@PaymReceiver SmallInt,\n";
			_commandLine += "@DaysReminder SmallInt,\n";
			_commandLine += "@ReminderFee2 Decimal(9,2),\n";
			_commandLine += "@MinLoss Decimal(9,2),\n";
			_commandLine += "@AdmFee bit,\n";
			_commandLine += "@InvoiceType SmallInt,\n";
			_commandLine += "@InvoiceExtCheck bit,\n";
			_commandLine += "@AbsenteeFee Decimal(9,2),\n";
			_commandLine += "@EmailSender VarChar(50),\n";
			_commandLine += "@EmailSmtpSender VarChar(50),\n";
			_commandLine += "@UseEnterpriseEcoSettings bit,\n";
			_commandLine += "@CostCenter VarChar(20),\n";
			_commandLine += "@SupplierNo VarChar(20),\n";
			_commandLine += "@ClinicNo VarChar(20),\n";
			_commandLine += "@CATType int,\n";
			_commandLine += "@CATShopID VarChar(8),\n";
			// The last parameter carries no trailing comma, so adding a parameter after it also
			// means adding a comma here.
			_commandLine += "@CATTermID VarChar(8)\n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			// NOCOUNT OFF leaves the row-count message of each INSERT in the output sent back to
			// the client.
			_commandLine += "SET NOCOUNT OFF; \n";
			// The date defaults are applied before the transaction starts, so both columns receive
			// concrete values in the MainActor insert.
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			// With XACT_ABORT ON, a runtime error in any statement rolls back the whole
			// transaction, so a failure in a later insert also removes the MainActor row already
			// written.
			_commandLine += "SET XACT_ABORT ON\n";
			_commandLine += "BEGIN TRAN\n";
			_commandLine += "Declare @ActorID int\n";
			// MainActor is written first because its identity value becomes @ActorID, the key
			// every later insert needs; ActorType and CreationType are fixed at -11 and 1, and
			// CompanyName takes @BusinessName.
			_commandLine += "INSERT INTO MainActor\n";
			_commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber)\n";
			_commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber);\n";
			// @@Identity is read straight after the MainActor insert, before any other insert in
			// this procedure can produce a newer identity value.
			_commandLine += "set @ActorID = @@Identity\n";
			_commandLine += " \n";
			// Each call creates exactly one BusinessActor row and one EconomySettingActor row,
			// both keyed by the same @ActorID.
			_commandLine += "INSERT INTO BusinessActor \n";
			_commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, EmailSender, EmailSmtpSender, UseEnterpriseEcoSettings, CostCenter, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID)  \n";
			_commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @EmailSender, @EmailSmtpSender, @UseEnterpriseEcoSettings, @CostCenter, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID); \n";
			_commandLine += "\n";
			_commandLine += "INSERT INTO EconomySettingActor \n";
			_commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
			_commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee); \n";
			_commandLine += "\t\n";
			_commandLine += "\t\t\t\t\t\t\t\t     \n";
			// An address row is added only if Address1, PostalCode or City is non-null; Address2,
			// MunicipalityCode and AddressDiffer alone do not trigger it. Example: Address1 and
			// City NULL with PostalCode '0150' still gives one row at Priority 1 with Name N'' and
			// a NULL Address1.
			_commandLine += "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
			_commandLine += "\tend\n";
			_commandLine += "\n";
			// Each phone number becomes its own Phone row at Priority 1 only when non-null, with
			// PhoneType_ID 2 for @Home, 1 for @Work, 3 for @Fax and 4 for @Mobile. Passing @Home =
			// '123' and NULL for the other three creates exactly one row, while an empty string
			// counts as non-null and still creates one.
			_commandLine += "\tif (@Home is not null) begin\n";
			_commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
			_commandLine += "\tend\n";
			_commandLine += "\tif (@Work is not null) begin\n";
			_commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
			_commandLine += "\tend\n";
			_commandLine += "\tif (@Fax is not null ) begin\n";
			_commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
			_commandLine += "\tend\n";
			_commandLine += "\n";
			_commandLine += "\tif (@Mobile is not null) begin\n";
			_commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
			_commandLine += "\tend\n";
			_commandLine += "\n";
			// COMMIT comes before the Exec, so every insert is already kept when
			// SelectBusinessByID runs.
			_commandLine += "COMMIT TRAN\n";
			// The new @ActorID is handed to SelectBusinessByID as the last statement, so whatever
			// that procedure selects is returned to the caller of InsertBusiness along with the
			// results above.
			_commandLine += "Exec SelectBusinessByID @ActorID\n";
			// Only at this point is the built text stored on the SP; the method returns it without
			// running it.
			sp.CommandLine = _commandLine;
		    return sp;
		}

		// Increments SelectRecordTextTables adding insurancetable metadata
		[OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1332, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1359)]
		public SP SelectRecordTextTables1359()
		{
            // The version pair 1332 to 1359 matches the attribute above.
            SP sp = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1332, "", OpusAppVer.Opus60, 1359);
			// These three strings are the only part of the script that changes between builds;
			// they are set from DB.CurrentBuild and spliced into the insurance SELECT.
			string InsuranceRateTable = "";
			string InsuranceNames = "";
			string end = "";
            // The internal builds share their public counterparts' text. For a build with no case
            // here, such as General, no branch runs and all three strings stay empty.
            switch (DB.CurrentBuild)
            {
                case OPUS.Main.OpusBuild.InternalSweden:
                case OPUS.Main.OpusBuild.Sweden:
                    InsuranceRateTable = "InsuranceRatesSe";
                    // The column list ends in a comma and a space because the CASE column is
                    // appended directly after it.
                    InsuranceNames = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    end = "";
                    break;
                case OPUS.Main.OpusBuild.InternalNorway:
                case OPUS.Main.OpusBuild.Norway:
                    InsuranceRateTable = "InsuranceRatesNo";
                    // Norway leaves out InsuranceName, adds its own rate columns qualified with
                    // the table name, and is the only build that orders the insurance rows, by
                    // SortIndex.
                    InsuranceNames = "InsuranceGUID, TS_Insurance, InsuranceCode, [Description], InsuranceRatesNo.RateLow, InsuranceRatesNo.Rate, InsuranceRatesNo.RateHigh, InsuranceRatesNo.RateHour, InsuranceRatesNo.Amount, InsuranceRatesNo.InsuranceType, ";
                    // end holds either the closing ORDER BY or nothing, and is appended on its own
                    // line after the join condition.
                    end = "\t\tORDER BY InsuranceRatesNo.SortIndex;";
                    break;
                case OPUS.Main.OpusBuild.Finland:
                    InsuranceRateTable = "InsuranceRatesFi";
                    InsuranceNames = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    end = "";
                    break;
                case OPUS.Main.OpusBuild.Iceland:
                    InsuranceRateTable = "InsuranceRatesIs";
                    InsuranceNames = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    end = "";
                    break;
            }
            _commandLine = "";
			// @PriceList_GUID filters the two price result sets, and @InsuranceList_GUID decides
			// which insurances are marked active.
			_commandLine += "CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
			_commandLine += "\t\t@PriceList_GUID uniqueidentifier,\n";
			_commandLine += "\t\t@InsuranceList_GUID uniqueidentifier\n";
			_commandLine += "\t\tAS\n";
			// NOCOUNT ON keeps row-count messages out of the stream, leaving only the result sets.
			_commandLine += "\t\tSET NOCOUNT ON \n";
			_commandLine += "\n";
			// The SELECTs return 16 result sets in this fixed order: treatment codes, five
			// material groups, colours, measurements, joined prices, Prices rows, ICD10, VAT,
			// price links, insurances, and PriceList types 1 and 2. Adding, removing or reordering
			// one shifts the position of every set after it.
			_commandLine += "\t\tSELECT\tTreatmentCodeID,FullName, [Type] \n";
			_commandLine += "\t\tFROM\t\tTreatmentCode;\n";
			_commandLine += "\n";
			_commandLine += "\t\t\t-- Material\n";
			// The five MaterialRegister queries differ only in the OpusArticleType value (1 to 5)
			// and their column aliases. The left join keeps a material with no linked treatment
			// code, giving it a NULL TreatmentCode_ID, and repeats a material once for each code
			// it is linked to.
			_commandLine += "\t\tSELECT\tMaterialRegisterGUID as MaterialGUID, ArticleName as MaterialName, TreatmentCode_ID \n";
			_commandLine += "\t\tFROM\t\tMaterialRegister left join \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode on \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "\t\tWHERE\tOpusArticleType = 1\n";
			_commandLine += "\n";
			_commandLine += "\t\t\t-- Liner\n";
			_commandLine += "\t\tSELECT\tMaterialRegisterGUID as LinerGUID, ArticleName as LinerName, TreatmentCode_ID \n";
			_commandLine += "\t\tFROM\t\tMaterialRegister left join \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode on \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "\t\tWHERE\tOpusArticleType = 2\n";
			_commandLine += "\n";
			_commandLine += "\t\t\t-- Bonding\n";
			_commandLine += "\t\tSELECT\tMaterialRegisterGUID as BondingGUID, ArticleName as BondingName, TreatmentCode_ID \n";
			_commandLine += "\t\tFROM\t\tMaterialRegister left join \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode on \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "\t\tWHERE\tOpusArticleType = 3\n";
			_commandLine += "\n";
			_commandLine += "\t\t\t-- Etch\n";
			_commandLine += "\t\tSELECT\tMaterialRegisterGUID as EtchGUID, ArticleName as EtchName, TreatmentCode_ID \n";
			_commandLine += "\t\tFROM\t\tMaterialRegister left join \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode on \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "\t\tWHERE\tOpusArticleType = 4\n";
			_commandLine += "\n";
			// Type 5 rows come back under the Cement aliases.
			_commandLine += "\t\tSELECT\tMaterialRegisterGUID as CementGUID, ArticleName as CementName, TreatmentCode_ID \n";
			_commandLine += "\t\tFROM\t\tMaterialRegister left join \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode on \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "\t\tWHERE\tOpusArticleType = 5\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT \tTreatmentColourID, ColourName \n";
			_commandLine += "\t\tFROM\t\tTreatmentColour;\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT \tMeasurementID, MeasurementName \n";
			_commandLine += "\t\tFROM\t\tMeasurement;\n";
			_commandLine += "\n";
			// Each Price in the requested list yields one row for every combination of matching
			// Prices and lnkPriceTreatmentCode rows; because all three joins are LEFT OUTER, a
			// price with no VAT, rate or treatment link still appears, with NULLs in those
			// columns.
			_commandLine += "\t\tSELECT\tlnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
			_commandLine += "\t\t\t\tVAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
			_commandLine += "\t\t\t\tPrice.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
			_commandLine += "\t\tFROM\t\tPrice LEFT OUTER JOIN \n";
			_commandLine += "\t\t\t\tVAT ON \n";
			_commandLine += "\t\t\t\tPrice.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
			_commandLine += "\t\t\t\tPrices ON \n";
			_commandLine += "\t\t\t\tPrice.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
			_commandLine += "\t\t\t\tlnkPriceTreatmentCode ON \n";
			_commandLine += "\t\t\t\tlnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
			_commandLine += "\t\tWHERE \tPriceList_GUID = @PriceList_GUID ; \n";
			_commandLine += "\n";
			// Returns the raw Prices rows for the same price list, separately from the joined view
			// above.
			_commandLine += "\t\tSELECT * \n";
			_commandLine += "\t\tFROM\t\tPrices\n";
			_commandLine += "\t\tWHERE \tPriceList_GUID = @PriceList_GUID;\n";
			_commandLine += "\n";
			// This set and the next two are unfiltered and return whole tables.
			_commandLine += "\t\tSELECT * \n";
			_commandLine += "\t\tFROM\t\tICD10;\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT \tVATID, VatName \n";
			_commandLine += "\t\tFROM\t\tVAT;\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT * \t\n";
			_commandLine += "\t\tFROM\t\tlnkPriceTreatmentCode;\n";
			_commandLine += "        \t\n";
			// The left join returns every Insurance row, and Active is 1 only when a rate row
			// exists for @InsuranceList_GUID. Example: insurance A has a row in InsuranceRatesSe
			// for that list and B has none, so A gets Active 1 and B gets Active 0. The list
			// filter sits in the ON clause; in a WHERE clause it would drop B altogether.
			_commandLine +=   "\t\tSELECT\t" + InsuranceNames + "\n";
			_commandLine +=   "\t\t\t\tCASE WHEN "+ InsuranceRateTable +".Insurance_GUID is null THEN 0 ELSE 1 END AS Active "+"\n";
			_commandLine +=   "\t\tFROM\t\tInsurance left join \n";
			_commandLine +=   "\t\t\t\t"+ InsuranceRateTable +" on "+"\n";
			_commandLine +=   "\t\t\t\t"+ InsuranceRateTable +".Insurance_GUID = Insurance.InsuranceGUID AND PriceList_GUID = @InsuranceList_GUID"+"\n";
			// For every build except Norway this adds only a newline.
			_commandLine +=   "" + end + "\n";
			_commandLine +=   "\n";
			// The last two sets return PriceList rows of Type 1 and Type 2 as separate results.
			_commandLine += "\t\tSELECT * FROM PriceList WHERE [Type] = 1;\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT * FROM PriceList where [Type] = 2;\n";
			_commandLine += "        \t\n";
			// A bare RETURN ends the procedure with status 0 once all result sets have been sent.
			_commandLine += "\t\tRETURN\n";
            sp.CommandLine = _commandLine;
            return sp;
		}

		// Same procedure as 1359, registered for the next build step
		[OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1359, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1363)]
		public SP SelectRecordTextTables1363()
		{
            // This range starts at 1359, where the range of SelectRecordTextTables1359 ends, and
            // runs to 1363.
            SP sp = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1359, "", OpusAppVer.Opus60, 1363);
			string InsuranceRateTable = "";
			string InsuranceNames = "";
			string end = "";
            // This is the same build switch as in SelectRecordTextTables1359; a change to one
            // country's insurance columns has to be made in both methods to keep the two scripts
            // identical.
            switch (DB.CurrentBuild)
            {
                case OPUS.Main.OpusBuild.InternalSweden:
                case OPUS.Main.OpusBuild.Sweden:
                    InsuranceRateTable = "InsuranceRatesSe";
                    InsuranceNames = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    end = "";
                    break;
                case OPUS.Main.OpusBuild.InternalNorway:
                case OPUS.Main.OpusBuild.Norway:
                    InsuranceRateTable = "InsuranceRatesNo";
                    InsuranceNames = "InsuranceGUID, TS_Insurance, InsuranceCode, [Description], InsuranceRatesNo.RateLow, InsuranceRatesNo.Rate, InsuranceRatesNo.RateHigh, InsuranceRatesNo.RateHour, InsuranceRatesNo.Amount, InsuranceRatesNo.InsuranceType, ";
                    end = "\t\tORDER BY InsuranceRatesNo.SortIndex;";
                    break;
                case OPUS.Main.OpusBuild.Finland:
                    InsuranceRateTable = "InsuranceRatesFi";
                    InsuranceNames = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    end = "";
                    break;
                case OPUS.Main.OpusBuild.Iceland:
                    InsuranceRateTable = "InsuranceRatesIs";
                    InsuranceNames = "InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, [Description], ";
                    end = "";
                    break;
            }
            // From here the script body matches the text built by SelectRecordTextTables1359,
            // including the 16 result sets and their order.
            _commandLine = "";
			_commandLine += "CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n";
			_commandLine += "\t\t@PriceList_GUID uniqueidentifier,\n";
			_commandLine += "\t\t@InsuranceList_GUID uniqueidentifier\n";
			_commandLine += "\t\tAS\n";
			_commandLine += "\t\tSET NOCOUNT ON \n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT\tTreatmentCodeID,FullName, [Type] \n";
			_commandLine += "\t\tFROM\t\tTreatmentCode;\n";
			_commandLine += "\n";
			_commandLine += "\t\t\t-- Material\n";
			_commandLine += "\t\tSELECT\tMaterialRegisterGUID as MaterialGUID, ArticleName as MaterialName, TreatmentCode_ID \n";
			_commandLine += "\t\tFROM\t\tMaterialRegister left join \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode on \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "\t\tWHERE\tOpusArticleType = 1\n";
			_commandLine += "\n";
			_commandLine += "\t\t\t-- Liner\n";
			_commandLine += "\t\tSELECT\tMaterialRegisterGUID as LinerGUID, ArticleName as LinerName, TreatmentCode_ID \n";
			_commandLine += "\t\tFROM\t\tMaterialRegister left join \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode on \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "\t\tWHERE\tOpusArticleType = 2\n";
			_commandLine += "\n";
			_commandLine += "\t\t\t-- Bonding\n";
			_commandLine += "\t\tSELECT\tMaterialRegisterGUID as BondingGUID, ArticleName as BondingName, TreatmentCode_ID \n";
			_commandLine += "\t\tFROM\t\tMaterialRegister left join \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode on \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "\t\tWHERE\tOpusArticleType = 3\n";
			_commandLine += "\n";
			_commandLine += "\t\t\t-- Etch\n";
			_commandLine += "\t\tSELECT\tMaterialRegisterGUID as EtchGUID, ArticleName as EtchName, TreatmentCode_ID \n";
			_commandLine += "\t\tFROM\t\tMaterialRegister left join \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode on \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "\t\tWHERE\tOpusArticleType = 4\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT\tMaterialRegisterGUID as CementGUID, ArticleName as CementName, TreatmentCode_ID \n";
			_commandLine += "\t\tFROM\t\tMaterialRegister left join \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode on \n";
			_commandLine += "\t\t\t\tlnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n";
			_commandLine += "\t\tWHERE\tOpusArticleType = 5\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT \tTreatmentColourID, ColourName \n";
			_commandLine += "\t\tFROM\t\tTreatmentColour;\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT \tMeasurementID, MeasurementName \n";
			_commandLine += "\t\tFROM\t\tMeasurement;\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT\tlnkPriceTreatmentCode.TreatmentCode_ID, Price.PriceGUID, Price.TS_Price, Price.Business_ID, Price.Enterprise_ID, \n";
			_commandLine += "\t\t\t\tVAT.VATName, Price.PriceGroup_ID, Price.ValidSurfaces, Price.ValidQuantities, Price.PriceName, Price.PriceCode, \n";
			_commandLine += "\t\t\t\tPrice.Description, Prices.Rate1, Prices.Rate2, Prices.Rate3, Prices.Rate4, Prices.IsPerHour, Price.VAT_ID \n";
			_commandLine += "\t\tFROM\t\tPrice LEFT OUTER JOIN \n";
			_commandLine += "\t\t\t\tVAT ON \n";
			_commandLine += "\t\t\t\tPrice.VAT_ID = VAT.VATID LEFT OUTER JOIN \n";
			_commandLine += "\t\t\t\tPrices ON \n";
			_commandLine += "\t\t\t\tPrice.PriceGUID = Prices.Price_GUID LEFT OUTER JOIN \n";
			_commandLine += "\t\t\t\tlnkPriceTreatmentCode ON \n";
			_commandLine += "\t\t\t\tlnkPriceTreatmentCode.Price_GUID = Price.PriceGUID \n";
			_commandLine += "\t\tWHERE \tPriceList_GUID = @PriceList_GUID ; \n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT * \n";
			_commandLine += "\t\tFROM\t\tPrices\n";
			_commandLine += "\t\tWHERE \tPriceList_GUID = @PriceList_GUID;\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT * \n";
			_commandLine += "\t\tFROM\t\tICD10;\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT \tVATID, VatName \n";
			_commandLine += "\t\tFROM\t\tVAT;\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT * \t\n";
			_commandLine += "\t\tFROM\t\tlnkPriceTreatmentCode;\n";
			_commandLine += "        \t\n";
			// The same per-build splice as in SelectRecordTextTables1359 applies; for a build with
			// no case, the table and column strings are empty here too.
			_commandLine +=   "\t\tSELECT\t" + InsuranceNames + "\n";
			_commandLine +=   "\t\t\t\tCASE WHEN "+ InsuranceRateTable +".Insurance_GUID is null THEN 0 ELSE 1 END AS Active "+"\n";
			_commandLine +=   "\t\tFROM\t\tInsurance left join \n";
			_commandLine +=   "\t\t\t\t"+ InsuranceRateTable +" on "+"\n";
			_commandLine +=   "\t\t\t\t"+ InsuranceRateTable +".Insurance_GUID = Insurance.InsuranceGUID AND PriceList_GUID = @InsuranceList_GUID"+"\n";
			_commandLine +=   "" + end + "\n";
			_commandLine +=   "\n";
			_commandLine += "\t\tSELECT * FROM PriceList WHERE [Type] = 1;\n";
			_commandLine += "\n";
			_commandLine += "\t\tSELECT * FROM PriceList where [Type] = 2;\n";
			_commandLine += "        \t\n";
			_commandLine += "\t\tRETURN\n";
            // The text is stored on the SP and returned without being executed.
            sp.CommandLine = _commandLine;
            return sp;
		}
	}
}
