/*
 * Builds four successive CREATE PROCEDURE scripts for dbo.InsertEnterprise as text, each wrapped
 * in an SP object tagged with a start and end version pair. The four ranges chain without gaps:
 * 1743 to 1972, 1972 to 2254, 2254 to 2440, and 2440 to 2972. Every method clears the shared
 * _commandLine field, appends the script line by line, copies the finished text into
 * SP.CommandLine and returns the SP, so the field still holds the last built script afterwards.
 * Each procedure runs one transaction that inserts a MainActor row, reuses its identity as ActorID
 * for the EnterpriseActor and EconomySettingActor rows and an optional Address row, then calls
 * SelectEnterpriseByID. The scripts differ only in their parameter lists and in the
 * EconomySettingActor columns they fill.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
  internal partial class OpusSP
  {


    /// <summary>
    /// The attribute repeats the procedure name and the two version/number pairs that the SP
    /// constructor below receives, and adds 1570 and OpusBuild.General, which appear nowhere else
    /// in the method. If a range changes, both places must be edited together. The end pair
    /// (Opus71, 1972) is also the start pair of InsertEnterprise2254.
    /// </summary>
    [OpusDB("InsertEnterprise", 1570, OpusAppVer.Opus70, 1743, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1972)]
    public SP InsertEnterprise1972()
    {
      // The arguments are the procedure name, the start pair (Opus70, 1743), an empty fourth
      // argument and the end pair (Opus71, 1972). They must match the OpusDB attribute above.
      SP aSP = new SP("InsertEnterprise", OpusAppVer.Opus70, 1743, "", OpusAppVer.Opus71, 1972);

      // _commandLine is a class field, not a local. It must be cleared first, or this script would
      // be appended to whatever the previous Insert method left there.
      _commandLine = "";

      // CREATE rather than ALTER means the script only succeeds on a database where
      // dbo.InsertEnterprise does not exist yet. Nothing in this text drops an existing procedure.
      _commandLine += "CREATE PROCEDURE dbo.InsertEnterprise\n";
      _commandLine += "( \n";
      _commandLine += "@EnterpriseID int,\n";
      _commandLine += "@RegisteredOffice varchar(50),\n";
      _commandLine += "@EnterpriseName varchar(50), \n";
      _commandLine += "@OrgNo varchar(50) ,\n";
      _commandLine += "@Active bit,\n";
      // Because RegDate and RevDate default to null, callers may omit them. The body below turns a
      // null into the current server time.
      _commandLine += "@RegDate smalldatetime = null,\n";
      _commandLine += "@RevDate smalldatetime = null,\n";
      _commandLine += "@Notes varchar(2000) = '',\n";
      // Parameters from BirthDate onward mostly have no default, so SQL Server rejects any call
      // that omits one of them. Only RegDate, RevDate and Notes are optional in this script.
      _commandLine += "@BirthDate smalldatetime,\n";
      _commandLine += "@FirstName varchar(50),\n";
      _commandLine += "@LastName varchar(50),\n";
      _commandLine += "@Title varchar(20),\n";
      // In this script Initials accepts five characters. Longer input passed to a varchar(5)
      // parameter is silently cut to five characters by SQL Server.
      _commandLine += "@Initials varchar(5),\n";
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
      _commandLine += "@PersonalNo varchar(40),\n";
      _commandLine += "@Sex tinyint,\n";
      _commandLine += "@Profession varchar(50),\n";
      _commandLine += "@Email varchar(50),\n";
      _commandLine += "@AccountType SmallInt,\n";
      _commandLine += "@AccountNumber VarChar(20),\n";
      // The Decimal(9,2) fee and rate parameters hold up to seven digits before the point and two
      // after, so the largest value is 9999999.99.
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
      // This is the last parameter, so it has no trailing comma. Adding a parameter after it
      // requires adding the comma here, as InsertEnterprise2254 does.
      _commandLine += "@ExportInvoiceStatus tinyint\n";
      _commandLine += "\n";
      _commandLine += ") \n";
      _commandLine += "AS \n";
      // NOCOUNT OFF lets each INSERT report its row count to the client ahead of the result of
      // SelectEnterpriseByID.
      _commandLine += "SET NOCOUNT OFF; \n";
      // Example: a call with RegDate null and RevDate given stores getDate() as RegDate and keeps
      // the given RevDate unchanged. Both checks run before the transaction starts.
      _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
      _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
      // With XACT_ABORT ON, a runtime error in any of the inserts below rolls back the whole
      // transaction. A failed EconomySettingActor insert therefore leaves no MainActor or
      // EnterpriseActor row behind.
      _commandLine += "SET XACT_ABORT ON\n";
      _commandLine += "BEGIN TRAN\n";
      _commandLine += "Declare @ActorID int\n";
      _commandLine += "\n";
      // ActorType and CreationType are written as the fixed literals -12 and 1 for every
      // enterprise. EnterpriseName is stored in the CompanyName column. The person fields such as
      // FirstName and BirthDate land on the same MainActor row.
      _commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
      _commandLine += "	VALUES  (-12,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @EnterpriseName, @OrgNo, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
      _commandLine += "\n";
      // @@Identity is read immediately after the MainActor insert. The value it returns is the key
      // that ties the next three inserts to this actor, so no other identity-generating statement
      // should be placed between the two.
      _commandLine += "set @ActorID = @@Identity\n";
      _commandLine += " \n";
      // EnterpriseActor gets only the new ActorID, RegisteredOffice and CostCenter. The
      // EnterpriseID parameter is not used in this body.
      _commandLine += "INSERT INTO EnterpriseActor (ActorID, RegisteredOffice, CostCenter) \n";
      _commandLine += "VALUES     (@ActorID, @RegisteredOffice, @CostCenter); \n";
      _commandLine += "\n";
      // The column list and the VALUES list match by position only. Adding a setting means
      // inserting the column and its parameter at the same position in both lists.
      _commandLine += "INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)\n";
      _commandLine += "VALUES (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus);\n";
      _commandLine += "\n";
      // An Address row is written when at least one of Address1, Address2, PostalCode or City is
      // non-null. Example: only MunicipalityCode and AddressDiffer given, all four others null,
      // means no Address row is written. PostalCode alone given means a row with null Address1,
      // Address2 and City.
      _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
      // The address is stored with Priority 1 and linked back through Actor_ID to the actor
      // created above.
      _commandLine += "	insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
      _commandLine += "	end\n";
      _commandLine += "\n";
      // The commit covers all three or four inserts as one unit. SelectEnterpriseByID below runs
      // after the transaction is closed.
      _commandLine += "COMMIT TRAN\n";
      // SelectEnterpriseByID is called with the new ActorID, so its output follows the insert row
      // counts in what the procedure returns.
      _commandLine += "Exec SelectEnterpriseByID @ActorID\n";

      // The finished text is copied into the SP. The method does not run it; it only builds and
      // returns the script.
      aSP.CommandLine = _commandLine;
      return aSP;
    }

    /// <summary>
    /// This range starts at (Opus71, 1972), where InsertEnterprise1972 ends, and ends at (Opus71,
    /// 2254), where InsertEnterprise2440 begins.
    /// </summary>
    [OpusDB("InsertEnterprise", 1570, OpusAppVer.Opus71, 1972, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2254)]
    public SP InsertEnterprise2254()
    {
      // Start and end pairs mirror the attribute above, as in InsertEnterprise1972.
      SP aSP = new SP("InsertEnterprise", OpusAppVer.Opus71, 1972, "", OpusAppVer.Opus71, 2254);

      // The field is cleared here too, so the text from InsertEnterprise1972 does not carry over
      // into this script.
      _commandLine = "";

      _commandLine += "CREATE PROCEDURE dbo.InsertEnterprise\n";
      _commandLine += "( \n";
      _commandLine += "@EnterpriseID int,\n";
      _commandLine += "@RegisteredOffice varchar(50),\n";
      _commandLine += "@EnterpriseName varchar(50), \n";
      _commandLine += "@OrgNo varchar(50) ,\n";
      _commandLine += "@Active bit,\n";
      _commandLine += "@RegDate smalldatetime = null,\n";
      _commandLine += "@RevDate smalldatetime = null,\n";
      _commandLine += "@Notes varchar(2000) = '',\n";
      _commandLine += "@BirthDate smalldatetime,\n";
      _commandLine += "@FirstName varchar(50),\n";
      _commandLine += "@LastName varchar(50),\n";
      _commandLine += "@Title varchar(20),\n";
      // Initials widens here from varchar(5) to varchar(6). A six-character value now reaches the
      // MainActor insert without being cut.
      _commandLine += "@Initials varchar(6),\n";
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
      // This line gains a trailing comma because ExportInvoiceStatus is no longer the last
      // parameter.
      _commandLine += "@ExportInvoiceStatus tinyint,\n";
      // PatDoNotDealWithHygInc has no default. Callers written for InsertEnterprise1972's
      // parameter set fail against this procedure until they pass it.
      _commandLine += "@PatDoNotDealWithHygInc Bit \n";
      _commandLine += "\n";
      _commandLine += ") \n";
      _commandLine += "AS \n";
      // The setup is unchanged from InsertEnterprise1972: row counts stay on, null dates become
      // getDate(), and XACT_ABORT guards the transaction that follows.
      _commandLine += "SET NOCOUNT OFF; \n";
      _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
      _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
      _commandLine += "SET XACT_ABORT ON\n";
      _commandLine += "BEGIN TRAN\n";
      _commandLine += "Declare @ActorID int\n";
      _commandLine += "\n";
      _commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
      _commandLine += "	VALUES  (-12,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @EnterpriseName, @OrgNo, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
      _commandLine += "\n";
      // ActorID again comes from @@Identity right after the MainActor insert, before any other
      // statement runs.
      _commandLine += "set @ActorID = @@Identity\n";
      _commandLine += " \n";
      _commandLine += "INSERT INTO EnterpriseActor (ActorID, RegisteredOffice, CostCenter) \n";
      _commandLine += "VALUES     (@ActorID, @RegisteredOffice, @CostCenter); \n";
      _commandLine += "\n";
      // PatDoNotDealWithHygInc sits directly after PatDealsWithDentInc in both the column list and
      // the VALUES list below. Keeping the two lists in the same order is what routes each value
      // to its column.
      _commandLine += "INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)\n";
      _commandLine += "VALUES (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus);\n";
      _commandLine += "\n";
      // The address condition is the same four-field null test as in InsertEnterprise1972.
      _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
      _commandLine += "	insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
      _commandLine += "	end\n";
      _commandLine += "\n";
      _commandLine += "COMMIT TRAN\n";
      // The procedure still ends by calling SelectEnterpriseByID with the new ActorID after the
      // commit.
      _commandLine += "Exec SelectEnterpriseByID @ActorID\n";

      // The returned SP carries this script in CommandLine, ready for whatever code applies it.
      aSP.CommandLine = _commandLine;
      return aSP;
    }

    /// <summary>
    /// This range continues the chain from (Opus71, 2254) to (Opus71, 2440), the start of
    /// InsertEnterprise2972.
    /// </summary>
    [OpusDB("InsertEnterprise", 1570, OpusAppVer.Opus71, 2254, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2440)]
    public SP InsertEnterprise2440()
    {
      // The constructor pairs match the attribute, following the same pattern as the two earlier
      // methods.
      SP aSP = new SP("InsertEnterprise", OpusAppVer.Opus71, 2254, "", OpusAppVer.Opus71, 2440);

      // The field is cleared first so the previous method's script is not prepended to this one.
      _commandLine = "";
      
      _commandLine += "CREATE PROCEDURE dbo.InsertEnterprise\n";
      _commandLine += "( \n";
      _commandLine += "@EnterpriseID int,\n";
      _commandLine += "@RegisteredOffice varchar(50),\n";
      _commandLine += "@EnterpriseName varchar(50), \n";
      _commandLine += "@OrgNo varchar(50) ,\n";
      _commandLine += "@Active bit,\n";
      _commandLine += "@RegDate smalldatetime = null,\n";
      _commandLine += "@RevDate smalldatetime = null,\n";
      _commandLine += "@Notes varchar(2000) = '',\n";
      _commandLine += "@BirthDate smalldatetime,\n";
      _commandLine += "@FirstName varchar(50),\n";
      _commandLine += "@LastName varchar(50),\n";
      _commandLine += "@Title varchar(20),\n";
      _commandLine += "@Initials varchar(6),\n";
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
      // PatDoNotDealWithHygInc gets a trailing comma here because two parameters now follow it.
      _commandLine += "@PatDoNotDealWithHygInc Bit,\n";
      // Both new parameters have defaults, so callers built for InsertEnterprise2254's parameters
      // keep working. Example: omitting both stores UseAdminFee 0 and StandardAdminFee null in
      // EconomySettingActor.
      _commandLine += "@UseAdminFee Bit = 0,\n";
      _commandLine += "@StandardAdminFee Decimal(9,2) = null\n";
      _commandLine += "\n";
      _commandLine += ") \n";
      _commandLine += "AS \n";
      _commandLine += "SET NOCOUNT OFF; \n";
      _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
      _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
      // XACT_ABORT still makes a failure in the now longer EconomySettingActor insert undo the
      // MainActor and EnterpriseActor rows as well.
      _commandLine += "SET XACT_ABORT ON\n";
      _commandLine += "BEGIN TRAN\n";
      _commandLine += "Declare @ActorID int\n";
      _commandLine += "\n";
      _commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
      _commandLine += "	VALUES  (-12,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @EnterpriseName, @OrgNo, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
      _commandLine += "\n";
      // The identity read must stay directly after the MainActor insert, exactly as in the earlier
      // scripts.
      _commandLine += "set @ActorID = @@Identity\n";
      _commandLine += " \n";
      _commandLine += "INSERT INTO EnterpriseActor (ActorID, RegisteredOffice, CostCenter) \n";
      _commandLine += "VALUES     (@ActorID, @RegisteredOffice, @CostCenter); \n";
      _commandLine += "\n";
      // UseAdminFee and StandardAdminFee are appended at the end of both lists, after
      // ExportInvoiceStatus, so every earlier column keeps its position.
      _commandLine += "INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, UseAdminFee, StandardAdminFee)\n";
      _commandLine += "VALUES (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @UseAdminFee, @StandardAdminFee);\n";
      _commandLine += "\n";
      // The Address insert still depends on the same four fields. UseAdminFee and StandardAdminFee
      // play no part in that condition.
      _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
      _commandLine += "	insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
      _commandLine += "	end\n";
      _commandLine += "\n";
      // The commit still closes the transaction before the select call below.
      _commandLine += "COMMIT TRAN\n";
      _commandLine += "Exec SelectEnterpriseByID @ActorID\n";

      // CommandLine receives the full text ending with the SelectEnterpriseByID call.
      aSP.CommandLine = _commandLine;
      return aSP;
    }

    /// <summary>
    /// This last range runs from (Opus71, 2440), where InsertEnterprise2440 ends, to (Opus71,
    /// 2972).
    /// </summary>
    [OpusDB("InsertEnterprise", 1570, OpusAppVer.Opus71, 2440, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2972)]
    public SP InsertEnterprise2972()
    {
      // The pairs match the attribute, and the empty fourth argument is passed as in every method
      // here.
      SP aSP = new SP("InsertEnterprise", OpusAppVer.Opus71, 2440, "", OpusAppVer.Opus71, 2972);

      // The reset keeps this script free of the text built by InsertEnterprise2440.
      _commandLine = "";

      _commandLine += "CREATE PROCEDURE dbo.InsertEnterprise\n";
      _commandLine += "( \n";
      _commandLine += "@EnterpriseID int,\n";
      _commandLine += "@RegisteredOffice varchar(50),\n";
      _commandLine += "@EnterpriseName varchar(50), \n";
      _commandLine += "@OrgNo varchar(50) ,\n";
      _commandLine += "@Active bit,\n";
      _commandLine += "@RegDate smalldatetime = null,\n";
      _commandLine += "@RevDate smalldatetime = null,\n";
      _commandLine += "@Notes varchar(2000) = '',\n";
      _commandLine += "@BirthDate smalldatetime,\n";
      _commandLine += "@FirstName varchar(50),\n";
      _commandLine += "@LastName varchar(50),\n";
      _commandLine += "@Title varchar(20),\n";
      _commandLine += "@Initials varchar(6),\n";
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
      // ExportInvoiceStatus widens from tinyint, which holds 0 to 255, to smallint, which holds
      // -32768 to 32767. Values such as 300 or -1, rejected by the earlier scripts, are accepted
      // here.
      _commandLine += "@ExportInvoiceStatus smallint,\n";
      _commandLine += "@PatDoNotDealWithHygInc Bit,\n";
      _commandLine += "@UseAdminFee Bit = 0,\n";
      // StandardAdminFee gets a trailing comma because the two new parameters follow it.
      _commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
      // ExportInvoiceDate and RollbackFeesForCredicare have no defaults. Every call to this
      // procedure must supply both, unlike UseAdminFee and StandardAdminFee above.
      _commandLine += "@ExportInvoiceDate DateTime,\n";
      _commandLine += "@RollbackFeesForCredicare Bit\n";
      _commandLine += "\n";
      _commandLine += ") \n";
      _commandLine += "AS \n";
      // The opening statements match the earlier scripts, so the transaction handling is unchanged
      // by the new parameters.
      _commandLine += "SET NOCOUNT OFF; \n";
      _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
      _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
      _commandLine += "SET XACT_ABORT ON\n";
      _commandLine += "BEGIN TRAN\n";
      _commandLine += "Declare @ActorID int\n";
      _commandLine += "\n";
      _commandLine += "	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
      _commandLine += "	VALUES  (-12,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @EnterpriseName, @OrgNo, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
      _commandLine += "\n";
      // The new ActorID feeds all later inserts, including the two new EconomySettingActor
      // columns.
      _commandLine += "set @ActorID = @@Identity\n";
      _commandLine += " \n";
      _commandLine += "INSERT INTO EnterpriseActor (ActorID, RegisteredOffice, CostCenter) \n";
      _commandLine += "VALUES     (@ActorID, @RegisteredOffice, @CostCenter); \n";
      _commandLine += "\n";
      // ExportInvoiceDate and RollbackFeesForCredicare are added at the end of both lists, after
      // StandardAdminFee, keeping the positional match intact.
      _commandLine += "INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare)\n";
      _commandLine += "VALUES (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare);\n";
      _commandLine += "\n";
      // The address condition is unchanged from the earlier scripts.
      _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
      _commandLine += "	insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
      _commandLine += "	end\n";
      _commandLine += "\n";
      _commandLine += "COMMIT TRAN\n";
      // As before, SelectEnterpriseByID runs with the new ActorID only after COMMIT TRAN has
      // completed.
      _commandLine += "Exec SelectEnterpriseByID @ActorID\n";

      // The SP returned here holds the widest parameter set of the four scripts in this class.
      aSP.CommandLine = _commandLine;
      return aSP;
    }
  }
}
