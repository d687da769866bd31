/*
 * Builds the T-SQL text for the dbo.InsertBusiness stored procedure at three successive build
 * points, each wrapped in an SP object tagged with the build range it covers. Each method clears
 * the shared _commandLine field, appends the script one piece at a time, copies it into
 * sp.CommandLine and returns sp. The scripted procedure creates one business inside one
 * transaction. It inserts the MainActor row first, then BusinessActor and EconomySettingActor rows
 * keyed by the new identity, and an Address row if one is given. It then returns the business
 * through SelectBusinessByID. The ranges chain 2254→2288, 2288→2354 (adds UseEKelaWarnings) and
 * 2354→2389 (adds MunterClinicId).
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        //***********************************************************************************************
        // OPUS 7
        //***********************************************************************************************


        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2254, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2288)]
        public SP InsertBusiness2288()
        {
            // The SP repeats the name and both version/build pairs from the OpusDB attribute: from
            // Opus71 build 2254 to Opus71 build 2288, with an empty string in the fourth position.
            // The end point 2288 is the start point of InsertBusiness2354, so the three methods
            // cover adjoining ranges. Changing a number here without its match in the attribute
            // and in the neighbouring method leaves a gap or overlap.
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 2254, "", OpusAppVer.Opus71, 2288);
            // _commandLine is a class field, not a local, so it must be emptied first; otherwise
            // this script would be appended after whatever text the last call built.
            _commandLine = "";
            // Each piece ends in "\n", so the script keeps one parameter or statement per line;
            // the leading spaces before CREATE do not affect SQL Server.
            _commandLine += "    CREATE PROCEDURE dbo.InsertBusiness \n";
            _commandLine += "( \n";
            // Parameters without "= value" are required, and SQL Server raises an error for a call
            // that omits any of them. In this method only @RegDate, @RevDate, @Notes and the
            // trailing group from @NorwegianRegisteredCompany on have defaults.
            _commandLine += "@BusinessID int,\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Enterprise_ID int, \n";
            _commandLine += "@BusinessName varchar(50), \n";
            _commandLine += "@OrgNo varchar(50) ,\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit, \n";
            // Both dates default to null and are replaced by getDate() in the body, so omitting
            // them stamps the server's current time; smalldatetime keeps only whole minutes, so
            // seconds are rounded away.
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            // @Notes defaults to an empty string rather than null, so an omitted note is stored as
            // '' in MainActor.Notes.
            _commandLine += "@Notes varchar(2000) = '',\n";
            _commandLine += "@Home varchar(30), \n";
            _commandLine += "@Work varchar(30), \n";
            _commandLine += "@Fax varchar(30), \n";
            _commandLine += "@Mobile varchar(30), \n";
            _commandLine += "@Address1 varchar(50),\n";
            _commandLine += "@Address2 varchar(50),\n";
            _commandLine += "@PostalCode varchar(10),\n";
            _commandLine += "@City varchar(50),\n";
            // String parameter lengths cap what reaches the tables: a longer argument is cut to
            // the declared length, so a five-character value for @MunicipalityCode keeps only its
            // first four characters.
            _commandLine += "@MunicipalityCode varchar(4),\n";
            _commandLine += "@AddressDiffer bit,\n";
            _commandLine += "@FirstName varchar(50), \n";
            _commandLine += "@LastName varchar(50), \n";
            _commandLine += "@Title varchar(20), \n";
            _commandLine += "@Initials varchar(6),\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Sex tinyint,\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Email varchar(50),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            // Decimal(9,2) allows seven digits before the point and two after, so the largest
            // amount is 9999999.99; a value such as 12.345 is rounded to 12.35 when converted to
            // this type.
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
            _commandLine += "@UseEnterpriseEcoSettings bit,\n";
            _commandLine += "@CostCenter VarChar(20),\n";
            _commandLine += "@ResponsibilityNo VarChar(20),\n";
            _commandLine += "@SupplierNo VarChar(20),\n";
            _commandLine += "@ClinicNo VarChar(20),\n";
            _commandLine += "@CATType int,\n";
            _commandLine += "@CATShopID VarChar(8),\n";
            _commandLine += "@CATTermID VarChar(8),\n";
            _commandLine += "@IBANNr VarChar(20),\n";
            _commandLine += "@BICCode VarChar(8),\n";
            _commandLine += "@ExportInvoicesForAllBussines bit,\n";
            _commandLine += "@ExportFileType tinyint,\n";
            _commandLine += "@ExportFilePath nvarchar(4000),\n";
            _commandLine += "@ExportInvoiceStatus tinyint,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit, \n";
            // These trailing defaults let callers skip the parameters.
            // @NorwegianRegisteredCompany, @EKelaFee and @StandardAdminFee then become null, and
            // @useCompanySpecificReportTexts and @UseAdminFee become 0.
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null)\n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, each INSERT sends its row-count message to the client ahead of the
            // result set from SelectBusinessByID.
            _commandLine += "SET NOCOUNT OFF; \n";
            // The two dates are defaulted independently: passing only @RegDate still stamps
            // @RevDate with the current time, and the reverse.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // With XACT_ABORT ON, a run-time error in any insert below aborts the batch and rolls
            // back the whole transaction, so a MainActor row is not left without its BusinessActor
            // and EconomySettingActor rows.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            // @ActorID links every later insert to the MainActor row created next.
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "INSERT INTO MainActor\n";
            // The 24 columns here pair by position with the 24 values on the next line, so a new
            // column needs its value at the same place. ActorType and CreationType get the
            // literals -11 and 1 rather than parameters, and @BusinessName is stored in
            // CompanyName.
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);\n";
            // This must directly follow the MainActor insert: @@Identity reports the last identity
            // value generated in the session, so another identity-producing insert placed between
            // them would change which id is captured.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            // BusinessActor gets the new ActorID plus 22 values taken directly from parameters, 23
            // columns matched by position with 23 values.
            _commandLine += "INSERT INTO BusinessActor \n";
            // This piece has no trailing "\n" and the next piece continues the same column list,
            // so the comma after BICCode is the only separator before NorwegianRegisteredCompany.
            _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
            _commandLine += "NorwegianRegisteredCompany, UseCompanySpecificReportTexts)\n";
            // Here the separating comma is at the start of the following piece; dropping it, or
            // the comma on the line above, joins two names into invalid SQL.
            _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode";
            _commandLine += ", @NorwegianRegisteredCompany, @useCompanySpecificReportTexts); \n";
            _commandLine += "\n";
            // EconomySettingActor, keyed by the same ActorID, receives the fee, day-count,
            // interest and export settings: 25 columns and 25 values matched by position.
            _commandLine += "INSERT INTO EconomySettingActor \n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseAdminFee, StandardAdminFee)  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseAdminFee, @StandardAdminFee); \n";
            _commandLine += "\t\n";
            // These two pieces add only whitespace lines to the script and change nothing it does.
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // The Address row is written only if at least one of Address1, Address2, PostalCode or
            // City is non-null; MunicipalityCode or AddressDiffer alone never triggers it. An
            // empty string counts as non-null, so Address1 = '' with the rest null still inserts a
            // row.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The address is stored with Priority 1 and an empty Unicode Name, linked to the new
            // actor through Actor_ID.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // The commit ends the transaction before the result set is produced, so the select
            // below is not part of it.
            _commandLine += "COMMIT TRAN\n";
            // The procedure ends by running SelectBusinessByID with the new id, so the caller
            // receives that procedure's result for the business just created rather than a bare
            // id.
            _commandLine += "Exec SelectBusinessByID @ActorID\n";
            // The script is only stored on the SP object; nothing in this method runs it against a
            // database.
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Covers Opus71 build 2288 to 2354, starting exactly where InsertBusiness2288 ends.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2288, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2354)]
        public SP InsertBusiness2354()
        {
            // The version/build pairs repeat the attribute above and must change together with it.
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 2288, "", OpusAppVer.Opus71, 2354);
            // The shared field is emptied for the same reason as in InsertBusiness2288.
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE dbo.InsertBusiness \n";
            _commandLine += "( \n";
            _commandLine += "@BusinessID int,\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Enterprise_ID int, \n";
            _commandLine += "@BusinessName varchar(50), \n";
            _commandLine += "@OrgNo varchar(50) ,\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit, \n";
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
            _commandLine += "@Initials varchar(6),\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Sex tinyint,\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Email varchar(50),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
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
            _commandLine += "@UseEnterpriseEcoSettings bit,\n";
            _commandLine += "@CostCenter VarChar(20),\n";
            _commandLine += "@ResponsibilityNo VarChar(20),\n";
            _commandLine += "@SupplierNo VarChar(20),\n";
            _commandLine += "@ClinicNo VarChar(20),\n";
            _commandLine += "@CATType int,\n";
            _commandLine += "@CATShopID VarChar(8),\n";
            _commandLine += "@CATTermID VarChar(8),\n";
            _commandLine += "@IBANNr VarChar(20),\n";
            _commandLine += "@BICCode VarChar(8),\n";
            _commandLine += "@ExportInvoicesForAllBussines bit,\n";
            _commandLine += "@ExportFileType tinyint,\n";
            _commandLine += "@ExportFilePath nvarchar(4000),\n";
            _commandLine += "@ExportInvoiceStatus tinyint,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit, \n";
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            // New parameter @UseEKelaWarnings defaults to 0, so a caller that does not send it
            // still succeeds and stores 0.
            _commandLine += "@UseEKelaWarnings bit = 0,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null)\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // The transaction handling, identity capture and MainActor and BusinessActor inserts
            // below match InsertBusiness2288.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);\n";
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            _commandLine += "INSERT INTO BusinessActor \n";
            _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
            _commandLine += "NorwegianRegisteredCompany, UseCompanySpecificReportTexts)\n";
            _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode";
            _commandLine += ", @NorwegianRegisteredCompany, @useCompanySpecificReportTexts); \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO EconomySettingActor \n";
            // EconomySettingActor now has 26 columns and 26 values, with UseEKelaWarnings placed
            // between EKelaFee and UseAdminFee in both lists so the positions still line up.
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee)  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // Same address rule: a row is added only when one of the four address fields is
            // non-null.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            // As before, the result set of SelectBusinessByID for the new id is what the caller
            // receives.
            _commandLine += "Exec SelectBusinessByID @ActorID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// Covers Opus71 build 2354 to 2389, continuing the chain from InsertBusiness2354.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2354, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2389)]
        public SP InsertBusiness2389()
        {
            // The version/build pairs must match the attribute above.
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 2354, "", OpusAppVer.Opus71, 2389);
            // Reset so this script does not follow the text built by an earlier call.
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE dbo.InsertBusiness \n";
            _commandLine += "( \n";
            _commandLine += "@BusinessID int,\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Enterprise_ID int, \n";
            _commandLine += "@BusinessName varchar(50), \n";
            _commandLine += "@OrgNo varchar(50) ,\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit, \n";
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
            _commandLine += "@Initials varchar(6),\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Sex tinyint,\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Email varchar(50),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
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
            _commandLine += "@UseEnterpriseEcoSettings bit,\n";
            _commandLine += "@CostCenter VarChar(20),\n";
            _commandLine += "@ResponsibilityNo VarChar(20),\n";
            _commandLine += "@SupplierNo VarChar(20),\n";
            _commandLine += "@ClinicNo VarChar(20),\n";
            _commandLine += "@CATType int,\n";
            _commandLine += "@CATShopID VarChar(8),\n";
            _commandLine += "@CATTermID VarChar(8),\n";
            _commandLine += "@IBANNr VarChar(20),\n";
            _commandLine += "@BICCode VarChar(8),\n";
            _commandLine += "@ExportInvoicesForAllBussines bit,\n";
            _commandLine += "@ExportFileType tinyint,\n";
            _commandLine += "@ExportFilePath nvarchar(4000),\n";
            _commandLine += "@ExportInvoiceStatus tinyint,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit, \n";
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            _commandLine += "@UseEKelaWarnings bit = 0,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            // @StandardAdminFee now ends in a comma because it is no longer the last parameter;
            // the closing parenthesis moves to the next line.
            _commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
            // New parameter @MunterClinicId, varchar(4) with a null default, so a caller that does
            // not send it still succeeds and stores null.
            _commandLine += "@MunterClinicId varchar(4) = null)\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);\n";
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            _commandLine += "INSERT INTO BusinessActor \n";
            // BusinessActor now has 24 columns ending with MunterClinicId. The extra leading
            // spaces in the continuation pieces only pad the text; the commas after BICCode and
            // @BICCode still separate the entries.
            _commandLine += "    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
            _commandLine += "     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId)\n";
            _commandLine += "VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, ";
            // @MunterClinicId is the last value and pairs with the MunterClinicId column, keeping
            // 24 values for 24 columns.
            _commandLine += "     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId); \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO EconomySettingActor \n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee)  \n";
            // The EconomySettingActor insert matches InsertBusiness2354, including
            // UseEKelaWarnings.
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // Same address rule as in the other two methods: Address1, Address2, PostalCode or
            // City must be non-null for the row to be added.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Commit before the final select, as in the other two methods.
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "Exec SelectBusinessByID @ActorID\n";
            // Only the text is attached here; running it is left to whatever consumes the returned
            // SP.
            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
