/*
 * Builds the T-SQL definition of the InsertBusiness stored procedure as plain text, in two
 * successive forms, and returns each form as an SP object. Each SP carries the version numbers
 * given in the OpusDB attribute on its method. Each method clears the class-level _commandLine
 * buffer, appends the CREATE PROCEDURE text piece by piece, copies the finished string into the SP
 * and returns it. After a call, that buffer therefore holds the text of the last builder run. The
 * procedure inserts one MainActor row and takes its identity, then adds matching BusinessActor,
 * EconomySettingActor and optional Address rows in one transaction, and finally calls
 * SelectBusinessByID. The second form differs only by an extra @SFM parameter and SFM column.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
        #region InsertBusiness
        /// <summary>
        /// The name and the four version values here are repeated in the SP constructor below, so
        /// editing only one of the two places leaves them disagreeing. The closing value 2984 is
        /// also the opening value on InsertBusiness2998, so the two builders cover adjoining
        /// ranges.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2972, OpusBuild.General, OpusAppVer.Opus71, 2984)]
        public SP InsertBusiness2984()
        {
            // Built with the same procedure name and version values as the attribute above, so the
            // returned object describes the same range.
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 2972, "", OpusAppVer.Opus71, 2984);

            // _commandLine is a field used by both builders in this class, so it is emptied first.
            // Without this reset, the new text would be appended after whatever an earlier call
            // left in it.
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
            // RegDate and RevDate default to null so the body can replace an omitted value with
            // the current server time. smalldatetime keeps only whole minutes, so a value taken at
            // 10:15:40 is stored as 10:16.
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Notes varchar(2000) = '',\n";
            // This parameter and each one after it down to @PatDoNotDealWithHygInc has no default,
            // as do those before @RegDate. Every caller must supply them or SQL Server rejects the
            // call, although an explicit NULL is accepted.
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
            // Decimal(9,2) holds at most seven digits before the point and two after. An argument
            // of 12.345 is rounded to 12.35 on conversion, and one of 10000000 or more fails with
            // an arithmetic overflow.
            _commandLine += "@ReminderFee Decimal(9,2),\n";
            // SmallInt covers -32768 to 32767, so a day count outside that range fails when the
            // call is made, not inside the inserts.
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
            _commandLine += "@ExportInvoiceStatus SmallInt,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit, \n";
            // From here to the end of the list every parameter has a default, so callers may leave
            // any of them out. Omitted bits become 0 or null as written, and the other omitted
            // values become null.
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            _commandLine += "@UseEKelaWarnings bit = 0,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
            _commandLine += "@MunterClinicId varchar(4) = null,\n";
            _commandLine += "@ChildAllowance Decimal(9,2) = null,\n";
            _commandLine += "@KelaId varchar(50) = null,\n";
            _commandLine += "@ExportInvoiceDate DateTime = null,\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null,\n";
            _commandLine += "@CardType SmallInt = null,\n";
            _commandLine += "@BellarenCostCenter varchar(20) = null,\n";
            _commandLine += "@SubunitNumber varchar(20) = null,\n";
            _commandLine += "@AutogenHygien bit = 0,\n";
            _commandLine += "@AutogenAmount Decimal(9,2) = null,\n";
            // In this form the list closes after @AutogenProductNo; the later builder adds @SFM
            // after it.
            _commandLine += "@AutogenProductNo SmallInt = null)\n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, each insert sends its row-count message to the client ahead of the
            // final result set from SelectBusinessByID.
            _commandLine += "SET NOCOUNT OFF; \n";
            // The current time is filled in here rather than in the parameter list, because a
            // T-SQL parameter default must be a constant or NULL, not a function call.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // With XACT_ABORT ON, a run-time error in any insert below rolls back the whole
            // transaction and ends the batch. This way, no MainActor row is left without its
            // BusinessActor and EconomySettingActor rows.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            // The MainActor insert must come first, because its identity value is the key every
            // later insert refers to. ActorType and CreationType are written as the fixed values
            // shown.
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)\n";
            // The 24 values match the 24 columns above by position, so @BusinessName lands in
            // CompanyName. Inserting or removing an entry in only one list shifts every later
            // value into the wrong column.
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);\n";
            // The identity is read straight after the MainActor insert and kept in @ActorID. A
            // later insert into a table with an identity column would replace what @@Identity
            // returns.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            // BusinessActor receives the 27 columns listed, matched one for one with the 27 values
            // below. A new field must go at the same position in both lists.
            _commandLine += "INSERT INTO BusinessActor \n";
            // This piece has no trailing newline, so the next piece continues the same column
            // list; the values list is split the same way.
            _commandLine += "    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
            _commandLine += "     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId, SubunitNumber)\n";
            _commandLine += "VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, ";
            _commandLine += "     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId, @SubunitNumber); \n";
            _commandLine += "\n";
            // EconomySettingActor takes 33 columns keyed by the same @ActorID, again matched by
            // position to the VALUES list that follows.
            _commandLine += "INSERT INTO EconomySettingActor \n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter, AutogenHygien, AutogenAmount, AutogenProductNo )  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter, @AutogenHygien, @AutogenAmount, @AutogenProductNo ); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // An Address row is added only when at least one of Address1, Address2, PostalCode or
            // City is non-null. MunicipalityCode and AddressDiffer alone do not count, so a call
            // with only @MunicipalityCode set writes no address.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The address is written with priority 1 and an empty Unicode name, and it is linked
            // to the new actor through Actor_ID.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Committing here makes all the inserted rows permanent before the new business is
            // read back.
            _commandLine += "COMMIT TRAN\n";
            // Runs after COMMIT, outside the transaction, with the new actor id. The caller's
            // final result set therefore comes from SelectBusinessByID rather than from this
            // procedure's own inserts.
            _commandLine += "Exec SelectBusinessByID @ActorID\n";
      
            // Only the finished text is stored in the SP object; the procedure is neither created
            // nor run by this method.
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Opens at 2984, where InsertBusiness2984 closes, and runs to 2998. These values are
        /// repeated in the SP constructor below and must change together with them.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2984, OpusBuild.General, OpusAppVer.Opus71, 2998)]
        public SP InsertBusiness2998()
        {
            // Same name and version values as the attribute above, so the object describes the
            // range 2984 to 2998.
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 2984, "", OpusAppVer.Opus71, 2998);

            // Reset as in InsertBusiness2984, so this builder's text does not follow the earlier
            // builder's text in the shared buffer.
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
            _commandLine += "@ExportInvoiceStatus SmallInt,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit, \n";
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            _commandLine += "@UseEKelaWarnings bit = 0,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
            _commandLine += "@MunterClinicId varchar(4) = null,\n";
            _commandLine += "@ChildAllowance Decimal(9,2) = null,\n";
            _commandLine += "@KelaId varchar(50) = null,\n";
            _commandLine += "@ExportInvoiceDate DateTime = null,\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null,\n";
            _commandLine += "@CardType SmallInt = null,\n";
            _commandLine += "@BellarenCostCenter varchar(20) = null,\n";
            _commandLine += "@SubunitNumber varchar(20) = null,\n";
            _commandLine += "@AutogenHygien bit = 0,\n";
            _commandLine += "@AutogenAmount Decimal(9,2) = null,\n";
            // Unlike the earlier form, this line ends with a comma because @SFM now follows as the
            // last parameter.
            _commandLine += "@AutogenProductNo SmallInt = null,\n";
            // @SFM defaults to 0, so a caller that omits it stores 0 in BusinessActor.SFM. It is
            // the only parameter this form adds.
            _commandLine += "@SFM bit = 0 )\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // Same all-or-nothing rule as in the earlier form: an error in any of the inserts
            // below undoes all of them.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);\n";
            // The identity is again captured straight after the MainActor insert, before
            // BusinessActor, whose insert now also carries @SFM.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            _commandLine += "INSERT INTO BusinessActor \n";
            _commandLine += "    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
            // SFM is added as the 28th column, matched by @SFM as the 28th value in the list
            // below.
            _commandLine += "     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId, SubunitNumber, SFM)\n";
            _commandLine += "VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, ";
            _commandLine += "     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId, @SubunitNumber, @SFM); \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO EconomySettingActor \n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter, AutogenHygien, AutogenAmount, AutogenProductNo )  \n";
            // Unchanged from the earlier form: the 33 settings values are matched by position to
            // the columns above.
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter, @AutogenHygien, @AutogenAmount, @AutogenProductNo ); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // Same address rule as before: a row is added only when one of the four address fields
            // is non-null.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            // The result again comes from SelectBusinessByID, called after the commit with the new
            // actor id.
            _commandLine += "Exec SelectBusinessByID @ActorID\n";
      
            // The returned SP holds the full text including @SFM; nothing is sent to the database
            // here.
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion
    }
}
