/*
 * Builds, as plain text, two successive definitions of the SQL Server stored procedure
 * dbo.UpdateBusiness and returns each inside an SP object; nothing here opens a connection or runs
 * the SQL. Each method clears the shared _commandLine field, appends the CREATE PROCEDURE script
 * piece by piece, copies the finished text into SP.CommandLine and returns the SP. The generated
 * procedure checks the caller's timestamp against MainActor inside one transaction. When the check
 * passes it updates MainActor and BusinessActor, optionally updates or inserts
 * EconomySettingActor, and updates or inserts Address; it then commits and reads the business back
 * through another procedure. UpdateBusiness2254 produces the same script plus one parameter,
 * @EKelaFee, which it writes into EconomySettingActor.
 */
using System;
using OPUS;
using OPUS.Main;
using OPUS.DataAccess;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
        #region UpdateBusiness
        /// <summary>
        /// The attribute's last number, 2203, matches the method name's suffix and reappears as the
        /// fourth attribute argument of UpdateBusiness2254, so the two methods are linked by that
        /// shared value under the same procedure name.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2084, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2203)]
        public SP UpdateBusiness2203()
        {
            // The SP receives the procedure name, the same version values as the attribute and an
            // empty string; the script is attached only at the end, after the whole string has
            // been built.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 2084, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2203);
            // _commandLine is a field of the partial class, not a local, so it has to be reset
            // here; without this line the new script would be appended to whatever text an earlier
            // builder left in the field.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            _commandLine += "@BusinessID [int],\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@TS_Business timestamp, \n";
            _commandLine += "@RespEmployee_ID [int],\n";
            _commandLine += "@Enterprise_ID [int],\n";
            _commandLine += "@BusinessName [varchar](50),\n";
            _commandLine += "@OrgNo [varchar](50),\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            // Defaults matter because every listed column is overwritten. A caller that omits
            // @Notes clears MainActor.Notes to an empty string, while an omitted @RevDate is
            // replaced further down with the server's current time.
            _commandLine += "@Notes varchar(2000) = '' ,\n";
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
            _commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";
            _commandLine += "@UpdateEcoSettings bit,\n";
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
            _commandLine += "@PatDoNotDealWithHygInc bit,\n";
            // @NorwegianRegisteredCompany defaults to null and @useCompanySpecificReportTexts to
            // 0. Both appear in the BusinessActor SET list, so omitting them writes null or 0 over
            // the stored values instead of keeping them.
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            // The closing parenthesis of the parameter list sits on the last parameter's line, so
            // adding a parameter means moving it, as the 2254 version does with @EKelaFee.
            _commandLine += "@useCompanySpecificReportTexts bit = 0)\n";
            _commandLine += "AS \n";
            // SET NOCOUNT OFF leaves the per-statement row-count messages switched on for each
            // UPDATE and INSERT below.
            _commandLine += "SET NOCOUNT OFF; \n";
            // getDate() returns a datetime that is converted to smalldatetime on assignment, so
            // the RevDate written to MainActor is kept only to the minute.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // The transaction spans the timestamp check and all four writes, so the MainActor,
            // BusinessActor, EconomySettingActor and Address changes commit together; the final
            // read runs only after the commit.
            _commandLine += "BEGIN TRAN\n";
            // The begin after this check opens a block that ends before the commit. If the
            // timestamp does not match, MainActor keeps its values, and the BusinessActor, economy
            // and address steps below do not run either.
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine += "\t\t\n";
            // A mismatch raises no error. The transaction still commits and the closing read still
            // runs, so the caller receives the stored row instead of its own values and has to
            // notice the difference itself.
            _commandLine += "\tUPDATE    MainActor \n";
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "\tUPDATE BusinessActor\n";
            // This string has no trailing newline. The next append continues the same SET clause
            // with a leading comma, so the two appends must stay adjacent and in this order.
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode";
            _commandLine += ", NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts";
            _commandLine += "\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            // EconomySettingActor is touched only when @UpdateEcoSettings is 1: an existing row
            // for the business is updated, otherwise the else branch inserts one. With 0 or null
            // neither branch runs, because null = 1 is not true in SQL, and the economy values
            // passed in are ignored.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            // The INSERT names ActorID plus the same 21 economy columns the UPDATE sets, and the
            // VALUES list follows that order. Keep the two lists aligned when a field is added.
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)  \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // If the business already has Address rows, the WHERE matches on Actor_ID alone, so
            // every such row gets these values, and null parameters overwrite the stored fields.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // With no Address row, one is inserted only if at least one of @Address1, @Address2,
            // @PostalCode or @City is non-null. For example, all four null with @MunicipalityCode
            // set creates no row, because MunicipalityCode and AddressDiffer are not tested.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The new row gets Priority 1 and an empty Unicode Name. The UPDATE branch does not
            // set these two columns, so an existing row keeps its own Priority and Name.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "end\n";
            // COMMIT runs on both outcomes of the timestamp check, so a mismatched call ends with
            // a committed transaction that changed nothing, not with a rollback.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // The read-back picks its procedure by the same flag: 1 calls
            // GetBusinessWithEcoSettings, while 0 or null falls through to ELSE and calls
            // SelectBusinessByID. Both receive @BusinessID.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";

            // Only now is the finished script stored in the SP. The method returns the definition
            // without executing it, and _commandLine still holds the same text afterwards.
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// The fourth attribute argument, 2203, equals the last number in the UpdateBusiness2203
        /// attribute; this definition carries the range from 2203 to 2254.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2203, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2254)]
        public SP UpdateBusiness2254()
        {
            // Unlike UpdateBusiness2203, this constructor call passes six arguments, with no
            // OPUS.Main.OpusBuild value between the empty string and the second version pair.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 2203, "", OpusAppVer.Opus71, 2254);
            // This is the same reset of the shared _commandLine field as in the earlier method,
            // because both builders write into it.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            _commandLine += "@BusinessID [int],\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@TS_Business timestamp, \n";
            _commandLine += "@RespEmployee_ID [int],\n";
            _commandLine += "@Enterprise_ID [int],\n";
            _commandLine += "@BusinessName [varchar](50),\n";
            _commandLine += "@OrgNo [varchar](50),\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Notes varchar(2000) = '' ,\n";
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
            _commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";
            _commandLine += "@UpdateEcoSettings bit,\n";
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
            _commandLine += "@PatDoNotDealWithHygInc bit,\n";
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            // @EKelaFee defaults to null, so callers built for the earlier signature still match.
            // When such a caller passes @UpdateEcoSettings = 1, though, the UPDATE writes null
            // into EKelaFee and the INSERT stores null.
            _commandLine += "@EKelaFee Decimal(9,2) = null)\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "BEGIN TRAN\n";
            // As in the earlier version, this timestamp check covers the MainActor UPDATE and the
            // later steps up to the commit.
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tUPDATE    MainActor \n";
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "\tUPDATE BusinessActor\n";
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode";
            _commandLine += ", NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts";
            _commandLine += "\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            // This UPDATE is identical to the earlier EconomySettingActor UPDATE except for the
            // trailing EKelaFee assignment. The MainActor, BusinessActor and Address statements
            // are unchanged between the two versions.
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            // EKelaFee is added at the end of both the column list and the VALUES list, which
            // keeps the two in step.
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee)  \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // The insert condition is the same as before: only the four address text fields decide
            // whether a new Address row is created.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "end\n";
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // As in the earlier version, the result returned to the caller comes from one of these
            // two procedures, chosen by @UpdateEcoSettings after the commit.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";

            // The SP is returned with the extended script, so whatever consumes it receives the
            // definition that includes @EKelaFee.
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion
	}
}
