/*
 * Builds three successive texts of the SQL Server stored procedure dbo.UpdateEnterprise, each
 * returned as an SP object whose CommandLine holds a full CREATE PROCEDURE script. Each method
 * clears and then appends to the shared _commandLine field before copying it into the SP, so two
 * calls must not interleave on the same instance. The version numbers in each attribute and SP
 * constructor chain together: 1972 to 2254, 2254 to 2440, and 2440 to 2972. All three scripts
 * share one body: a timestamp check, updates to MainActor, EnterpriseActor and Address, an
 * update-or-insert on EconomySettingActor, a commit, and a final read of the enterprise. The later
 * scripts only add parameters and columns.
 */
using System;   

namespace OPUS.DataAccess {

    internal partial class OpusSP {



        /// <summary>
        /// Produces the script for the 1972 to 2254 step. The SP constructor below gets the same
        /// procedure name and version pairs as this attribute, with an empty string between them.
        /// </summary>
        [OPUS.DataAccess.OpusDB("UpdateEnterprise", 1560, OpusAppVer.Opus71, 1972, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2254)]
        public SP UpdateEnterprise2254() {

            SP sp = new SP("UpdateEnterprise", OpusAppVer.Opus71, 1972, "", OpusAppVer.Opus71, 2254);

            // _commandLine is a field of the class, and every line below appends to it with +=.
            // Clearing it first keeps text from an earlier call out of this script.
            _commandLine = "";
_commandLine += "   CREATE PROCEDURE dbo.UpdateEnterprise\n";
_commandLine += "(\n";
_commandLine += "@EnterpriseID [int],\n";
_commandLine += "@RegisteredOffice varchar(50),\n";
// A timestamp value is eight bytes of binary, not a date, so the caller passes back the exact
// bytes it last read for this enterprise.
_commandLine += "@TS_Enterprise timestamp, \n";
_commandLine += "@EnterpriseName [varchar](50),\n";
_commandLine += "@OrgNo [varchar](50),\n";
_commandLine += "@Active bit,\n";
// @RevDate and @Notes are the only parameters in this version with defaults, so a caller may omit
// just these two. Every other parameter must be supplied, even if its value is NULL.
_commandLine += "@RevDate smalldatetime = null,\n";
_commandLine += "@Notes varchar(2000) = '' ,\n";
_commandLine += "@BirthDate smalldatetime, \n";
_commandLine += "@FirstName varchar(50), \n";
_commandLine += "@LastName varchar(50), \n";
_commandLine += "@Title varchar(20), \n";
// SQL Server silently truncates a string longer than a varchar parameter's declared size. For
// example, a seven-character value such as ABCDEFG arrives here as ABCDEF and is stored that way
// without an error.
_commandLine += "@Initials varchar(6), \n";
_commandLine += "@Home varchar(30), \n";
_commandLine += "@Work varchar(30), \n";
_commandLine += "@Fax varchar(30), \n";
_commandLine += "@Mobile varchar(30), \n";
_commandLine += "@Address1 varchar(50),\n";
_commandLine += "@Address2 varchar(50),\n";
_commandLine += "@PostalCode varchar(10),\n";
_commandLine += "@City varchar(50),\n";
_commandLine += "@AddressDiffer bit,\n";
_commandLine += "@MunicipalityCode varchar(4),\n";
_commandLine += "@PersonalNo varchar(40),\n";
_commandLine += "@Sex tinyint,\n";
_commandLine += "@Profession varchar(50),\n";
_commandLine += "@Email varchar(50),\n";
_commandLine += "@AccountType SmallInt,\n";
_commandLine += "@AccountNumber VarChar(20),\n";
// Decimal(9,2) keeps two digits after the point and seven before it, so the largest fee or rate
// these parameters can hold is 9999999.99. A value of 12.345 is rounded to 12.35.
_commandLine += "@ReminderFee Decimal(9,2), \n";
_commandLine += "@DaysToDue SmallInt, \n";
_commandLine += "@DaysDueToReminder1 SmallInt,\n";
_commandLine += "@DaysDueToReminder2 SmallInt,\n";
_commandLine += "@DaysToDeptRecovery SmallInt,\n";
_commandLine += "@MinInterestFee Decimal(9,2), \n";
_commandLine += "@DaysBeforeInterest SmallInt, \n";
_commandLine += "@DeptRecoveryFee Decimal(9,2), \n";
_commandLine += "@InvoiceFee Decimal(9,2), \n";
_commandLine += "@PatDealsWithDentInc Bit, \n";
_commandLine += "@InterestRate Decimal(9,2), \n";
_commandLine += "@DaysReminder SmallInt, \n";
_commandLine += "@ReminderFee2 Decimal(9,2), \n";
_commandLine += "@MinLoss Decimal(9,2), \n";
_commandLine += "@AdmFee Bit, \n";
_commandLine += "@AbsenteeFee Decimal(9,2),\n";
_commandLine += "@CostCenter varchar(20),\n";
_commandLine += "@ExportInvoicesForAllBussines bit,\n";
_commandLine += "@ExportFileType tinyint,\n";
_commandLine += "@ExportFilePath nvarchar(4000),\n";
_commandLine += "@ExportInvoiceStatus tinyint,\n";
_commandLine += "@PatDoNotDealWithHygInc bit \n";
_commandLine += ")\n";
_commandLine += "AS \n";
// With NOCOUNT OFF, each UPDATE and INSERT sends its row-count message to the caller ahead of the
// result set from the final exec.
_commandLine += "SET NOCOUNT OFF; \n";
// An omitted or NULL @RevDate becomes the server's current date and time. Because the type is
// smalldatetime, that value is rounded to the minute.
_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
// The transaction opens before the timestamp check, and everything up to Commit tran runs inside
// it. When the check fails, the transaction still commits, with nothing written.
_commandLine += "BEGIN TRAN\n";
// This check covers the MainActor update and the EnterpriseActor, EconomySettingActor and
// Address statements up to the commit, so a @TS_Enterprise that no longer matches the stored
// TS_MainActor writes none of them.
_commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise) begin\n";
_commandLine += "\t\tUPDATE    MainActor \n";
// @EnterpriseName is written to the CompanyName column. The person fields (names, birth date,
// phones, personal number) go to the same MainActor row, keyed by ActorID.
_commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate,Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @EnterpriseName, OrgNo = @OrgNo, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
_commandLine += "\t\tWHERE     ActorID = @EnterpriseID\n";
_commandLine += "\n";
// EnterpriseActor has no insert branch. When no row with this ActorID exists, @RegisteredOffice
// and @CostCenter are not stored anywhere.
_commandLine += "\t\tif exists(select ActorID from EnterpriseActor where ActorID = @EnterpriseID) begin\n";
_commandLine += "\t\tUPDATE EnterpriseActor set RegisteredOffice = @RegisteredOffice, CostCenter = @CostCenter\n";
_commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
_commandLine += "\t\tend\n";
// The settings row is updated when one exists for this ActorID and inserted otherwise. Either way,
// a settings row exists after a call that passed the timestamp check.
_commandLine += "\t\tif exists(select ActorID from EconomySettingActor where ActorID = @EnterpriseID) begin\n";
_commandLine += "\t\tUPDATE EconomySettingActor set ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @ReminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus\n";
_commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
_commandLine += "\t\tend\n";
_commandLine += "\t\telse begin\n";
// The column list and the VALUES list must stay in the same order, column for column. A new
// setting has to be added to the UPDATE above and to both lists here.
_commandLine += "\t\tINSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)\n";
_commandLine += "\t\tVALUES (@EnterpriseID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus);\n";
_commandLine += "\t\tend\n";
_commandLine += "\n";
// Address is keyed by Actor_ID, not ActorID as in the other tables. The update changes every
// Address row of this actor and writes NULL into any field passed as NULL.
_commandLine += "\t\tif exists (select Actor_ID from Address where Actor_ID =  @EnterpriseID) begin\n";
_commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EnterpriseID\n";
_commandLine += "\t\tend\n";
// A new Address row is made only if at least one of Address1, Address2, PostalCode or City is
// non-null. If all four are NULL and only MunicipalityCode or AddressDiffer is set, nothing is
// inserted.
_commandLine += "\t\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
// The inserted row always gets Priority 1 and an empty Unicode Name. Neither of these columns
// comes from a parameter.
_commandLine += "\t\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EnterpriseID)\n";
_commandLine += "\t\tend\n";
_commandLine += "\n";
_commandLine += "end\n";
// The commit runs whether or not the timestamp check passed, closing the transaction opened above.
_commandLine += "Commit tran\n";
// SelectEnterpriseByID runs after the commit for both outcomes of the check. The caller gets the
// stored enterprise back whether the update was applied or skipped, and no error marks a skipped
// update.
_commandLine += "exec SelectEnterpriseByID @EnterpriseID\n";

            // The SP keeps the finished script. The field also keeps it until the next method
            // clears it.
            sp.CommandLine = _commandLine;

            return sp;
        }

        /// <summary>
        /// Second step of the chain, from 2254 to 2440. The body matches UpdateEnterprise2254 and
        /// adds two admin fee parameters that flow into EconomySettingActor.
        /// </summary>
        [OPUS.DataAccess.OpusDB("UpdateEnterprise", 1560, OpusAppVer.Opus71, 2254, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2440)]
        public SP UpdateEnterprise2440() {

            SP sp = new SP("UpdateEnterprise", OpusAppVer.Opus71, 2254, "", OpusAppVer.Opus71, 2440);

            _commandLine = "";
_commandLine += "   CREATE PROCEDURE dbo.UpdateEnterprise\n";
_commandLine += "(\n";
_commandLine += "@EnterpriseID [int],\n";
_commandLine += "@RegisteredOffice varchar(50),\n";
_commandLine += "@TS_Enterprise timestamp, \n";
_commandLine += "@EnterpriseName [varchar](50),\n";
_commandLine += "@OrgNo [varchar](50),\n";
_commandLine += "@Active bit,\n";
_commandLine += "@RevDate smalldatetime = null,\n";
_commandLine += "@Notes varchar(2000) = '' ,\n";
_commandLine += "@BirthDate smalldatetime, \n";
_commandLine += "@FirstName varchar(50), \n";
_commandLine += "@LastName varchar(50), \n";
_commandLine += "@Title varchar(20), \n";
_commandLine += "@Initials varchar(6), \n";
_commandLine += "@Home varchar(30), \n";
_commandLine += "@Work varchar(30), \n";
_commandLine += "@Fax varchar(30), \n";
_commandLine += "@Mobile varchar(30), \n";
_commandLine += "@Address1 varchar(50),\n";
_commandLine += "@Address2 varchar(50),\n";
_commandLine += "@PostalCode varchar(10),\n";
_commandLine += "@City varchar(50),\n";
_commandLine += "@AddressDiffer bit,\n";
_commandLine += "@MunicipalityCode varchar(4),\n";
_commandLine += "@PersonalNo varchar(40),\n";
_commandLine += "@Sex tinyint,\n";
_commandLine += "@Profession varchar(50),\n";
_commandLine += "@Email varchar(50),\n";
_commandLine += "@AccountType SmallInt,\n";
_commandLine += "@AccountNumber VarChar(20),\n";
_commandLine += "@ReminderFee Decimal(9,2), \n";
_commandLine += "@DaysToDue SmallInt, \n";
_commandLine += "@DaysDueToReminder1 SmallInt,\n";
_commandLine += "@DaysDueToReminder2 SmallInt,\n";
_commandLine += "@DaysToDeptRecovery SmallInt,\n";
_commandLine += "@MinInterestFee Decimal(9,2), \n";
_commandLine += "@DaysBeforeInterest SmallInt, \n";
_commandLine += "@DeptRecoveryFee Decimal(9,2), \n";
_commandLine += "@InvoiceFee Decimal(9,2), \n";
_commandLine += "@PatDealsWithDentInc Bit, \n";
_commandLine += "@InterestRate Decimal(9,2), \n";
_commandLine += "@DaysReminder SmallInt, \n";
_commandLine += "@ReminderFee2 Decimal(9,2), \n";
_commandLine += "@MinLoss Decimal(9,2), \n";
_commandLine += "@AdmFee Bit, \n";
_commandLine += "@AbsenteeFee Decimal(9,2),\n";
_commandLine += "@CostCenter varchar(20),\n";
_commandLine += "@ExportInvoicesForAllBussines bit,\n";
_commandLine += "@ExportFileType tinyint,\n";
_commandLine += "@ExportFilePath nvarchar(4000),\n";
_commandLine += "@ExportInvoiceStatus tinyint,\n";
_commandLine += "@PatDoNotDealWithHygInc bit,\n";
// @UseAdminFee defaults to 0 and @StandardAdminFee to NULL, so a caller using the earlier
// parameter list still succeeds. In that case the settings UPDATE below overwrites any stored
// values with 0 and NULL.
_commandLine += "@UseAdminFee Bit = 0,\n";
_commandLine += "@StandardAdminFee Decimal(9,2) = null\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "BEGIN TRAN\n";
_commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise) begin\n";
_commandLine += "\t\tUPDATE    MainActor \n";
_commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate,Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @EnterpriseName, OrgNo = @OrgNo, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
_commandLine += "\t\tWHERE     ActorID = @EnterpriseID\n";
_commandLine += "\n";
_commandLine += "\t\tif exists(select ActorID from EnterpriseActor where ActorID = @EnterpriseID) begin\n";
_commandLine += "\t\tUPDATE EnterpriseActor set RegisteredOffice = @RegisteredOffice, CostCenter = @CostCenter\n";
_commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
_commandLine += "\t\tend\n";
_commandLine += "\t\tif exists(select ActorID from EconomySettingActor where ActorID = @EnterpriseID) begin\n";
_commandLine += "\t\tUPDATE EconomySettingActor set ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @ReminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee\n";
_commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
_commandLine += "\t\tend\n";
_commandLine += "\t\telse begin\n";
// The insert list gains the same two columns at its end, matching the two values added to the end
// of VALUES below.
_commandLine += "\t\tINSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, UseAdminFee, StandardAdminFee)\n";
_commandLine += "\t\tVALUES (@EnterpriseID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @UseAdminFee, @StandardAdminFee);\n";
_commandLine += "\t\tend\n";
_commandLine += "\n";
_commandLine += "\t\tif exists (select Actor_ID from Address where Actor_ID =  @EnterpriseID) begin\n";
_commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EnterpriseID\n";
_commandLine += "\t\tend\n";
_commandLine += "\t\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
_commandLine += "\t\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EnterpriseID)\n";
_commandLine += "\t\tend\n";
_commandLine += "\n";
_commandLine += "end\n";
_commandLine += "Commit tran\n";
_commandLine += "exec SelectEnterpriseByID @EnterpriseID\n";

            sp.CommandLine = _commandLine;

            return sp;
        }

        /// <summary>
        /// Third step, from 2440 to 2972. ExportInvoiceStatus is widened, and two more settings
        /// join EconomySettingActor.
        /// </summary>
        [OPUS.DataAccess.OpusDB("UpdateEnterprise", 1560, OpusAppVer.Opus71, 2440, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2972)]
        public SP UpdateEnterprise2972() {

            SP sp = new SP("UpdateEnterprise", OpusAppVer.Opus71, 2440, "", OpusAppVer.Opus71, 2972);

            _commandLine = "";
_commandLine += "   CREATE PROCEDURE dbo.UpdateEnterprise\n";
_commandLine += "(\n";
_commandLine += "@EnterpriseID [int],\n";
_commandLine += "@RegisteredOffice varchar(50),\n";
_commandLine += "@TS_Enterprise timestamp, \n";
_commandLine += "@EnterpriseName [varchar](50),\n";
_commandLine += "@OrgNo [varchar](50),\n";
_commandLine += "@Active bit,\n";
_commandLine += "@RevDate smalldatetime = null,\n";
_commandLine += "@Notes varchar(2000) = '' ,\n";
_commandLine += "@BirthDate smalldatetime, \n";
_commandLine += "@FirstName varchar(50), \n";
_commandLine += "@LastName varchar(50), \n";
_commandLine += "@Title varchar(20), \n";
_commandLine += "@Initials varchar(6), \n";
_commandLine += "@Home varchar(30), \n";
_commandLine += "@Work varchar(30), \n";
_commandLine += "@Fax varchar(30), \n";
_commandLine += "@Mobile varchar(30), \n";
_commandLine += "@Address1 varchar(50),\n";
_commandLine += "@Address2 varchar(50),\n";
_commandLine += "@PostalCode varchar(10),\n";
_commandLine += "@City varchar(50),\n";
_commandLine += "@AddressDiffer bit,\n";
_commandLine += "@MunicipalityCode varchar(4),\n";
_commandLine += "@PersonalNo varchar(40),\n";
_commandLine += "@Sex tinyint,\n";
_commandLine += "@Profession varchar(50),\n";
_commandLine += "@Email varchar(50),\n";
_commandLine += "@AccountType SmallInt,\n";
_commandLine += "@AccountNumber VarChar(20),\n";
_commandLine += "@ReminderFee Decimal(9,2), \n";
_commandLine += "@DaysToDue SmallInt, \n";
_commandLine += "@DaysDueToReminder1 SmallInt,\n";
_commandLine += "@DaysDueToReminder2 SmallInt,\n";
_commandLine += "@DaysToDeptRecovery SmallInt,\n";
_commandLine += "@MinInterestFee Decimal(9,2), \n";
_commandLine += "@DaysBeforeInterest SmallInt, \n";
_commandLine += "@DeptRecoveryFee Decimal(9,2), \n";
_commandLine += "@InvoiceFee Decimal(9,2), \n";
_commandLine += "@PatDealsWithDentInc Bit, \n";
_commandLine += "@InterestRate Decimal(9,2), \n";
_commandLine += "@DaysReminder SmallInt, \n";
_commandLine += "@ReminderFee2 Decimal(9,2), \n";
_commandLine += "@MinLoss Decimal(9,2), \n";
_commandLine += "@AdmFee Bit, \n";
_commandLine += "@AbsenteeFee Decimal(9,2),\n";
_commandLine += "@CostCenter varchar(20),\n";
_commandLine += "@ExportInvoicesForAllBussines bit,\n";
_commandLine += "@ExportFileType tinyint,\n";
_commandLine += "@ExportFilePath nvarchar(4000),\n";
// @ExportInvoiceStatus is smallint here rather than tinyint, widening its range from 0..255 to
// -32768..32767. A value of 300, which tinyint could not hold, now passes through.
_commandLine += "@ExportInvoiceStatus smallint,\n";
_commandLine += "@PatDoNotDealWithHygInc bit,\n";
_commandLine += "@UseAdminFee Bit = 0,\n";
_commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
// @ExportInvoiceDate and the bit parameter after it have no defaults, unlike the admin fee pair.
// Every call must pass both, or SQL Server rejects the call for a missing parameter.
_commandLine += "@ExportInvoiceDate DateTime,\n";
_commandLine += "@RollbackFeesForCredicare Bit\n";
_commandLine += ")\n";
_commandLine += "AS \n";
_commandLine += "SET NOCOUNT OFF; \n";
_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
_commandLine += "BEGIN TRAN\n";
_commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise) begin\n";
_commandLine += "\t\tUPDATE    MainActor \n";
_commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate,Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @EnterpriseName, OrgNo = @OrgNo, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
_commandLine += "\t\tWHERE     ActorID = @EnterpriseID\n";
_commandLine += "\n";
_commandLine += "\t\tif exists(select ActorID from EnterpriseActor where ActorID = @EnterpriseID) begin\n";
_commandLine += "\t\tUPDATE EnterpriseActor set RegisteredOffice = @RegisteredOffice, CostCenter = @CostCenter\n";
_commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
_commandLine += "\t\tend\n";
_commandLine += "\t\tif exists(select ActorID from EconomySettingActor where ActorID = @EnterpriseID) begin\n";
// Both new values are written by this update as well as by the insert below. Passing NULL for
// @ExportInvoiceDate therefore clears the stored date for an existing settings row.
_commandLine += "\t\tUPDATE EconomySettingActor set ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @ReminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare\n";
_commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
_commandLine += "\t\tend\n";
_commandLine += "\t\telse begin\n";
// The two new columns are appended after StandardAdminFee, and the VALUES list below keeps the
// same order.
_commandLine += "\t\tINSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare)\n";
_commandLine += "\t\tVALUES (@EnterpriseID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare);\n";
_commandLine += "\t\tend\n";
_commandLine += "\n";
_commandLine += "\t\tif exists (select Actor_ID from Address where Actor_ID =  @EnterpriseID) begin\n";
_commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EnterpriseID\n";
_commandLine += "\t\tend\n";
// The insert condition is the same as in the earlier versions. The new parameters in this version
// have no effect on Address.
_commandLine += "\t\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
_commandLine += "\t\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EnterpriseID)\n";
_commandLine += "\t\tend\n";
_commandLine += "\n";
_commandLine += "end\n";
_commandLine += "Commit tran\n";
// The read-back uses only @EnterpriseID, so it returns the enterprise even when the timestamp
// passed in was stale. This lets the caller see the values actually stored.
_commandLine += "exec SelectEnterpriseByID @EnterpriseID\n";

            sp.CommandLine = _commandLine;

            return sp;
        }
    }

}
