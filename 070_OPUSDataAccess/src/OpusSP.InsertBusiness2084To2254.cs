/*
 * Builds successive versions of the T-SQL script that creates the dbo.InsertBusiness stored
 * procedure, one method per version, each tagged with an OpusDB attribute carrying a starting and
 * an ending version pair. Every method clears the shared _commandLine field, appends the script
 * one line at a time, stores the finished text on a new SP object and returns it. The generated
 * procedure writes one new business into MainActor, BusinessActor and EconomySettingActor, and
 * into Address when any address part is given, all in one transaction. It then returns the new row
 * through SelectBusinessByID. Later versions behave like earlier ones but accept and store added
 * values.
 */
namespace OPUS.DataAccess
{
	using System ;
	using OPUS.Main ;

	internal partial class OpusSP
	{
        /// <summary>
        /// Tags the method with the procedure name and two version pairs, the same values the SP
        /// constructor below receives. The ending pair, Opus71/2084, matches the method name and is
        /// the starting pair of InsertBusiness2203, so the methods chain 2045 to 2084 to 2203 to
        /// 2254.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2045, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2084)]
        public SP InsertBusiness2084()
        {
            // The SP object repeats the attribute's name and version pairs, with an empty string
            // in the fourth position; only CommandLine is filled in later, once the whole script
            // is built.
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 2045, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2084);
            // _commandLine is a class field shared by every builder method, not a local, so it
            // must be reset here; without this the script would be appended to the text the
            // previous builder left, giving two CREATE PROCEDURE statements in one batch.
            _commandLine = "";
            // A plain CREATE, so SQL Server rejects this script while a dbo.InsertBusiness
            // procedure already exists. The leading spaces are harmless, because CREATE PROCEDURE
            // only has to be the first statement of its batch.
            _commandLine += "    CREATE PROCEDURE dbo.InsertBusiness \n";
            _commandLine += "( \n";
            _commandLine += "@BusinessID int,\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Enterprise_ID int, \n";
            // @BusinessName is stored in MainActor.CompanyName, not in a column of its own name.
            // Like every varchar parameter here, a longer argument is silently cut to the declared
            // length, so a 60-character name keeps its first 50 characters.
            _commandLine += "@BusinessName varchar(50), \n";
            _commandLine += "@OrgNo varchar(50) ,\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit, \n";
            // RegDate and RevDate may be omitted; the body replaces a null with the server's
            // current time before the first insert.
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            // @Notes defaults to an empty string rather than null, so a caller that leaves it out
            // stores '' in MainActor.Notes. Parameters with no default, such as @Home below, must
            // be supplied on every call, even as null, or SQL Server raises an error.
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
            // Decimal(9,2) holds seven digits before the point and two after, so 9999999.99 is the
            // largest fee or rate any of these parameters accept.
            _commandLine += "@ReminderFee Decimal(9,2),\n";
            // SmallInt limits these day counts and codes to -32768 through 32767; a larger
            // argument raises an arithmetic overflow error instead of being stored.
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
            // The only Unicode string parameter; 4000 is the longest fixed length nvarchar
            // accepts.
            _commandLine += "@ExportFilePath nvarchar(4000),\n";
            _commandLine += "@ExportInvoiceStatus tinyint,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit, \n";
            // The only defaulted flag in this version; a caller that omits it stores null in
            // BusinessActor.NorwegianRegisteredCompany. The closing parenthesis ends the parameter
            // list, so an added parameter has to move it, as InsertBusiness2203 does.
            _commandLine += "@NorwegianRegisteredCompany bit = null)\n";
            _commandLine += "AS \n";
            // NOCOUNT OFF lets the rows-affected message of each insert reach the client ahead of
            // the result set from SelectBusinessByID.
            _commandLine += "SET NOCOUNT OFF; \n";
            // Only null is replaced; a supplied date is kept. getDate() is converted to
            // smalldatetime, which rounds to the nearest minute, so a call at 14:05:31 stores
            // 14:06.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // With XACT_ABORT ON, a runtime error in any insert below, such as a constraint
            // violation, rolls back the whole transaction and ends the procedure. A MainActor row
            // is therefore not left behind without its BusinessActor and EconomySettingActor rows.
            _commandLine += "SET XACT_ABORT ON\n";
            // The transaction spans all the inserts, including the optional address insert; COMMIT
            // TRAN comes only after that.
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "INSERT INTO MainActor\n";
            // The 24 names in this column list pair by position with the 24 values on the next
            // line. ActorType gets the constant -11 and CreationType the constant 1, fixed by the
            // script rather than taken from parameters. A new column needs a value at the same
            // position.
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);\n";
            // @@Identity returns the last identity value generated in the session, which the
            // script uses as the key of the MainActor row just inserted. That key links the
            // following inserts and is passed to SelectBusinessByID.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            _commandLine += "INSERT INTO BusinessActor \n";
            // The column list spans two appended strings. This one ends without a comma and the
            // next begins with ', ', so exactly one comma separates BICCode from
            // NorwegianRegisteredCompany. The VALUES list below is split the same way.
            _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode";
            _commandLine += ", NorwegianRegisteredCompany)\n";
            _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode";
            _commandLine += ", @NorwegianRegisteredCompany); \n";
            _commandLine += "\n";
            // One row keyed by the same @ActorID, with 22 columns matched by 22 values in the same
            // order on the next line.
            _commandLine += "INSERT INTO EconomySettingActor \n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // The address row is written only when at least one of the four address parts is
            // non-null; @MunicipalityCode and @AddressDiffer alone never trigger it. For example,
            // a call with only @City set inserts a row with null Address1, Address2 and
            // PostalCode, while four nulls insert no Address row at all.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The single row gets Priority 1 and an empty Unicode Name, and is tied back to the
            // business through Actor_ID = @ActorID.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // The commit comes before the select, so the returned row reflects committed data, and
            // an error in SelectBusinessByID cannot undo the inserts.
            _commandLine += "COMMIT TRAN\n";
            // Runs SelectBusinessByID with the new key, so callers receive the inserted business
            // as a result set rather than as an output parameter.
            _commandLine += "Exec SelectBusinessByID @ActorID\n";

			// The script is only text at this point; this method neither connects to a database
			// nor runs anything, and simply hands the script back inside sp.
			sp.CommandLine = _commandLine ;

			return sp ;
        }

        /// <summary>
        /// Next step in the chain: the starting pair, 2084, equals the ending pair of
        /// InsertBusiness2084, and the ending pair, 2203, is the starting pair of
        /// InsertBusiness2254.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2084, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2203)]
        public SP InsertBusiness2203()
        {
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 2084, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2203);
            // Reset again, since any earlier builder call leaves its whole script in the shared
            // field.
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
            // New in this version. The default of 0 keeps calls that pass only the older
            // parameters valid, and those calls store 0, not null, in
            // BusinessActor.UseCompanySpecificReportTexts.
            _commandLine += "@useCompanySpecificReportTexts bit = 0)\n";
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
            // Here the comma moves to the end of this string, and the next string starts directly
            // with the column name, which still gives exactly one comma. The two columns after
            // BICCode must line up with the two values after @BICCode below.
            _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
            _commandLine += "NorwegianRegisteredCompany, UseCompanySpecificReportTexts)\n";
            _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode";
            // The new flag is the last BusinessActor value, matching UseCompanySpecificReportTexts
            // as the last column, 23 of each.
            _commandLine += ", @NorwegianRegisteredCompany, @useCompanySpecificReportTexts); \n";
            _commandLine += "\n";
            // Unchanged from InsertBusiness2084; the economy settings still take the same 22
            // columns.
            _commandLine += "INSERT INTO EconomySettingActor \n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "Exec SelectBusinessByID @ActorID\n";

            // As before, only the text is stored on sp for the caller to execute.
            sp.CommandLine = _commandLine;

            return sp;
        }

        /// <summary>
        /// Starts at 2203, the ending pair of InsertBusiness2203, and ends at 2254, matching the
        /// method name.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2203, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2254)]
        public SP InsertBusiness2254()
        {
            // Repeats the attribute's starting pair 2203 and ending pair 2254; CommandLine is set
            // only once the script below is complete.
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 2203, "", OpusAppVer.Opus71, 2254);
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
            // No longer the last parameter, so it now ends with a comma; its default of 0 is
            // unchanged.
            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            // New in this version. The default of null lets calls written for InsertBusiness2203's
            // parameter list still work, storing null in EconomySettingActor.EKelaFee. The
            // Decimal(9,2) range is the same as for the other fees.
            _commandLine += "@EKelaFee Decimal(9,2) = null)\n";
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
            _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
            _commandLine += "NorwegianRegisteredCompany, UseCompanySpecificReportTexts)\n";
            _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode";
            _commandLine += ", @NorwegianRegisteredCompany, @useCompanySpecificReportTexts); \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO EconomySettingActor \n";
            // The only column change in this version: EKelaFee is the 23rd EconomySettingActor
            // column, matched by @EKelaFee as the 23rd value on the next line. The MainActor and
            // BusinessActor inserts are the same as in InsertBusiness2203.
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee)  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus,@EKelaFee); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // Address handling is the same as before. An empty string counts as non-null, so a
            // call whose only address part is @PostalCode = '' still inserts an Address row.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            // As in the earlier versions, the procedure ends by returning the new business through
            // SelectBusinessByID, called with the key taken from @@Identity.
            _commandLine += "Exec SelectBusinessByID @ActorID\n";

            // Building the text changes nothing in the database; sp carries the script and its
            // version pairs back to the caller.
            sp.CommandLine = _commandLine;

            return sp;
        }
	}
}
