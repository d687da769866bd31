/*
 * Builds three successive texts of the T-SQL stored procedure dbo.UpdateEnterprise, each wrapped
 * in an SP object together with the OpusAppVer and number pairs passed to its constructor. Each
 * method clears the shared _commandLine field, appends the CREATE PROCEDURE script one line at a
 * time, copies the finished string into sp.CommandLine and returns the SP. The three ranges chain
 * end to start: 1500 to 1646, 1646 to 1743 and 1743 to 1972, matching each method's OpusDB
 * attribute. The generated procedure writes MainActor, EnterpriseActor, EconomySettingActor and
 * Address rows inside one transaction guarded by a timestamp check, then returns the enterprise
 * through SelectEnterpriseByID.
 */
using System;

namespace OPUS.DataAccess
{
      internal partial class OpusSP
      {
			#region SP UpdateEnterprise
            /// <summary>
            /// Procedure that updates an Enterprise
            /// </summary>
            [OpusDB("UpdateEnterprise", 1560, OpusAppVer.Opus62, 1500, OpusAppVer.Opus62, 1646)]
            public SP UpdateEnterprise1646()
            {
                // The SP values repeat the last four arguments of the OpusDB attribute above,
                // (Opus62, 1500) and (Opus62, 1646). They are written separately, so editing one
                // of them leaves the other unchanged.
                SP sp = new SP("UpdateEnterprise", OpusAppVer.Opus62, 1500, "", OpusAppVer.Opus62, 1646);
                #region Stored procedure code
                // _commandLine is a field used by every method here, not a local, so it must be
                // cleared first. Without this line the script would be appended to whatever text
                // the previous call left behind.
                _commandLine = "";
                // The script only creates the procedure and holds no DROP or ALTER, so SQL Server
                // raises an error when it runs against a database that already has
                // dbo.UpdateEnterprise.
                _commandLine += "   CREATE PROCEDURE dbo.UpdateEnterprise\n";
                _commandLine += "(\n";
                _commandLine += "@EnterpriseID [int],\n";
                _commandLine += "@RegisteredOffice varchar(50),\n";
                // @TS_Enterprise is compared with MainActor.TS_MainActor in the guard below.
                // Because a comparison with NULL is never true, passing NULL here behaves like a
                // stale value and nothing is written.
                _commandLine += "@TS_Enterprise timestamp, \n";
                _commandLine += "@EnterpriseName [varchar](50),\n";
                _commandLine += "@OrgNo [varchar](50),\n";
                _commandLine += "@Active bit,\n";
                // @RevDate and @Notes are the only parameters with defaults, so they are the only
                // ones a caller may omit. Every other parameter must be supplied, even when its
                // value is NULL.
                _commandLine += "@RevDate smalldatetime = null,\n";
                // Omitting @Notes stores an empty string rather than NULL in MainActor.Notes, so a
                // caller that leaves it out clears any existing notes instead of keeping them.
                _commandLine += "@Notes varchar(2000) = '' ,\n";
                _commandLine += "@BirthDate smalldatetime, \n";
                _commandLine += "@FirstName varchar(50), \n";
                _commandLine += "@LastName varchar(50), \n";
                _commandLine += "@Title varchar(20), \n";
                _commandLine += "@Initials varchar(5), \n";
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
                // @AbsenteeFee ends the parameter list and has no comma. Adding a parameter after
                // it means adding a comma here as well.
                _commandLine += "@AbsenteeFee Decimal(9,2)\n";
                _commandLine += ")\n";
                _commandLine += "AS \n";
                // With NOCOUNT OFF, the client receives a row-count message for each UPDATE and
                // INSERT before the result set from SelectEnterpriseByID.
                _commandLine += "SET NOCOUNT OFF; \n";
                // A missing or NULL @RevDate becomes the server's current time. Stored as
                // smalldatetime it is rounded to the minute; for example, 10:15:31 becomes 10:16.
                _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
                // All writes share this transaction, so the MainActor, EnterpriseActor,
                // EconomySettingActor and Address changes commit together. The commit comes after
                // the guard's end, so it runs whether or not the guard matched.
                _commandLine += "BEGIN TRAN\n";
                // The IF guards the MainActor UPDATE and every statement after it up to the
                // commit. When @TS_Enterprise no longer matches the stored TS_MainActor, they are
                // all skipped without raising an error, and the procedure still returns the record.
                _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise) begin\n";
                // Every listed MainActor column is overwritten with the value passed, so NULL for
                // a field such as Email or Fax clears it. @EnterpriseName is stored in
                // CompanyName.
                _commandLine += "\t\tUPDATE    MainActor \n";
                _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate,Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @EnterpriseName, OrgNo = @OrgNo, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
                _commandLine += "\t\tWHERE     ActorID = @EnterpriseID\n";
                _commandLine += "\n";
                // EnterpriseActor is only updated, never inserted. When the enterprise has no
                // EnterpriseActor row, @RegisteredOffice is dropped without an error.
                _commandLine += "\t\tif exists(select ActorID from EnterpriseActor where ActorID = @EnterpriseID) begin\n";
                _commandLine += "\t\tUPDATE EnterpriseActor set RegisteredOffice = @RegisteredOffice\n";
                _commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
                _commandLine += "\t\tend\n";
                // EconomySettingActor is upserted: an existing row for the ID is overwritten,
                // otherwise the else branch inserts one. After a matched call the enterprise
                // therefore has at least one settings row holding these values.
                _commandLine += "\t\tif exists(select ActorID from EconomySettingActor where ActorID = @EnterpriseID) begin\n";
                _commandLine += "\t\tUPDATE EconomySettingActor set ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @ReminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee\n";
                _commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
                _commandLine += "\t\tend\n";
                _commandLine += "\t\telse begin\n";
                // The INSERT column list and the VALUES list are matched by position: ActorID
                // first, then 16 settings. A new setting has to go at the same position in both
                // lists and into the UPDATE above.
                _commandLine += "\t\tINSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)\n";
                _commandLine += "\t\tVALUES (@EnterpriseID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee);\n";
                _commandLine += "\t\tend\n";
                _commandLine += "\n";
                // When any Address rows exist for the enterprise, every one of them is overwritten
                // with the same values, whatever its Priority or Name.
                _commandLine += "\t\tif exists (select Actor_ID from Address where Actor_ID =  @EnterpriseID) begin\n";
                _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EnterpriseID\n";
                _commandLine += "\t\tend\n";
                // A new Address row is created only when at least one of Address1, Address2,
                // PostalCode or City is non-NULL. For example, if all four are NULL and only
                // @MunicipalityCode is set, nothing is written. An empty string counts as
                // non-NULL.
                _commandLine += "\t\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
                // The inserted row gets Priority 1 and an empty Name, and takes MunicipalityCode
                // and AddressDiffer as passed.
                _commandLine += "\t\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EnterpriseID)\n";
                _commandLine += "\t\tend\n";
                _commandLine += "\n";
                _commandLine += "end\n";
                // On the unmatched path, the commit closes a transaction that made no changes.
                _commandLine += "Commit tran\n";
                // The select runs after the commit, outside the transaction, so the caller
                // receives the enterprise as it is stored once this call's writes, if any, are
                // final.
                _commandLine += "exec SelectEnterpriseByID @EnterpriseID\n";
                // Only the finished string is handed to the SP. _commandLine keeps the same text
                // until the next method clears it.
                sp.CommandLine = _commandLine;
                #endregion
                // The returned SP carries the script, but nothing in this method runs it.
                return sp;
            }

            /// <summary>
            /// Procedure that updates an Enterprise
            /// </summary>
            [OpusDB("UpdateEnterprise", 1560, OpusAppVer.Opus62, 1646, OpusAppVer.Opus70, 1743)]
            public SP UpdateEnterprise1743()
            {
                // This range, (Opus62, 1646) to (Opus70, 1743), starts exactly where
                // UpdateEnterprise1646 ends. Its script adds only the @CostCenter parameter and
                // its write to EnterpriseActor.
                SP sp = new SP("UpdateEnterprise", OpusAppVer.Opus62, 1646, "", OpusAppVer.Opus70, 1743);
                #region Stored procedure code
                // Cleared for the same reason as in UpdateEnterprise1646: the field may still hold
                // the text of an earlier call.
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
                _commandLine += "@Initials varchar(5), \n";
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
                // The comma after @AbsenteeFee is needed because @CostCenter now follows it as the
                // last parameter.
                _commandLine += "@AbsenteeFee Decimal(9,2),\n";
                // @CostCenter has no default, so every call to this procedure must supply it, even
                // as NULL. A call that uses the parameter set of the 1646 script fails against
                // this one.
                _commandLine += "@CostCenter varchar(20)\n";
                _commandLine += ")\n";
                _commandLine += "AS \n";
                _commandLine += "SET NOCOUNT OFF; \n";
                _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
                // The transaction and commit sit exactly where they do in the 1646 script, so an
                // unmatched call again commits an empty transaction.
                _commandLine += "BEGIN TRAN\n";
                // The same concurrency rule applies here: every write up to the commit depends on
                // the timestamp match.
                _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise) begin\n";
                _commandLine += "\t\tUPDATE    MainActor \n";
                _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate,Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @EnterpriseName, OrgNo = @OrgNo, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
                _commandLine += "\t\tWHERE     ActorID = @EnterpriseID\n";
                _commandLine += "\n";
                _commandLine += "\t\tif exists(select ActorID from EnterpriseActor where ActorID = @EnterpriseID) begin\n";
                // CostCenter is written only through this conditional UPDATE. Like
                // RegisteredOffice, it is lost when the enterprise has no EnterpriseActor row.
                _commandLine += "\t\tUPDATE EnterpriseActor set RegisteredOffice = @RegisteredOffice, CostCenter = @CostCenter\n";
                _commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
                _commandLine += "\t\tend\n";
                // The EconomySettingActor upsert is unchanged from the 1646 script: 16 settings,
                // plus ActorID in the INSERT.
                _commandLine += "\t\tif exists(select ActorID from EconomySettingActor where ActorID = @EnterpriseID) begin\n";
                _commandLine += "\t\tUPDATE EconomySettingActor set ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @ReminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee\n";
                _commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
                _commandLine += "\t\tend\n";
                _commandLine += "\t\telse begin\n";
                _commandLine += "\t\tINSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)\n";
                _commandLine += "\t\tVALUES (@EnterpriseID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee);\n";
                _commandLine += "\t\tend\n";
                _commandLine += "\n";
                _commandLine += "\t\tif exists (select Actor_ID from Address where Actor_ID =  @EnterpriseID) begin\n";
                _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EnterpriseID\n";
                _commandLine += "\t\tend\n";
                // The Address rule is the same as in the 1646 script: an insert happens only when
                // one of the four address text fields is non-NULL.
                _commandLine += "\t\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
                _commandLine += "\t\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EnterpriseID)\n";
                _commandLine += "\t\tend\n";
                _commandLine += "\n";
                _commandLine += "end\n";
                _commandLine += "Commit tran\n";
                // As before, the select follows the commit, so it reads the stored state after
                // this call's writes.
                _commandLine += "exec SelectEnterpriseByID @EnterpriseID\n";
                sp.CommandLine = _commandLine;
                #endregion
                return sp;
            }
            /// <summary>
            /// Procedure that updates an Enterprise
            /// </summary>
            [OpusDB("UpdateEnterprise", 1560, OpusAppVer.Opus70, 1743, OpusAppVer.Opus71, 1972)]
            public SP UpdateEnterprise1972()
            {
                // This range, (Opus70, 1743) to (Opus71, 1972), continues from
                // UpdateEnterprise1743. It keeps @CostCenter and adds four export settings that
                // are stored in EconomySettingActor.
                SP sp = new SP("UpdateEnterprise", OpusAppVer.Opus70, 1743, "", OpusAppVer.Opus71, 1972);
                #region Stored procedure code
                // The field is reset so this script does not inherit text from an earlier call.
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
                _commandLine += "@Initials varchar(5), \n";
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
                // @CostCenter now needs a trailing comma because the export parameters follow it.
                _commandLine += "@CostCenter varchar(20),\n";
                // None of the four export parameters has a default, so a call built for the 1743
                // parameter set fails here. @ExportFilePath is nvarchar(4000), unlike the varchar
                // text parameters above.
                _commandLine += "@ExportInvoicesForAllBussines bit,\n";
                _commandLine += "@ExportFileType tinyint,\n";
                _commandLine += "@ExportFilePath nvarchar(4000),\n";
                // @ExportInvoiceStatus is now the last parameter and therefore has no comma.
                _commandLine += "@ExportInvoiceStatus tinyint\n";
                _commandLine += ")\n";
                _commandLine += "AS \n";
                _commandLine += "SET NOCOUNT OFF; \n";
                _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
                // The transaction boundaries match the earlier scripts, so the new export columns
                // commit or stay unchanged together with everything else.
                _commandLine += "BEGIN TRAN\n";
                // The MainActor update and the EnterpriseActor, EconomySettingActor and Address
                // writes below all depend on the timestamp match.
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
                // The export columns are set in the UPDATE branch here and again in the INSERT
                // branch below, so both the update path and the insert path store them.
                _commandLine += "\t\tUPDATE EconomySettingActor set ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @ReminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus\n";
                _commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
                _commandLine += "\t\tend\n";
                _commandLine += "\t\telse begin\n";
                // The INSERT now lists 21 columns, ActorID plus 20 settings, and the VALUES list
                // below matches them one for one. A column added or removed in only one of the two
                // lists breaks the positional pairing.
                _commandLine += "\t\tINSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)\n";
                _commandLine += "\t\tVALUES (@EnterpriseID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus);\n";
                _commandLine += "\t\tend\n";
                _commandLine += "\n";
                // Address handling is the same in all three scripts: every existing row for the
                // actor is overwritten, and otherwise a row is inserted only when an address text
                // field is non-NULL.
                _commandLine += "\t\tif exists (select Actor_ID from Address where Actor_ID =  @EnterpriseID) begin\n";
                _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EnterpriseID\n";
                _commandLine += "\t\tend\n";
                _commandLine += "\t\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
                _commandLine += "\t\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EnterpriseID)\n";
                _commandLine += "\t\tend\n";
                _commandLine += "\n";
                _commandLine += "end\n";
                // Both the matched and the unmatched path reach this commit.
                _commandLine += "Commit tran\n";
                // This is the last statement, so the procedure's final result set is the
                // enterprise as SelectEnterpriseByID returns it.
                _commandLine += "exec SelectEnterpriseByID @EnterpriseID\n";
                sp.CommandLine = _commandLine;
                #endregion
                // The returned SP holds the script as built above. The shared _commandLine field
                // still holds the same text after this method returns.
                return sp;
            }
            
            #endregion
      }
}
