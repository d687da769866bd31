/*
 * Builds the T-SQL CREATE PROCEDURE scripts for two enterprise procedures: one UpdateEnterprise
 * script and three InsertEnterprise scripts, each for a different version/build pair. Every method
 * first clears the class-level _commandLine field. It then appends the script one line at a time,
 * stores the finished text in the CommandLine of a new SP and returns that SP. No method touches
 * the database itself. Each method's OpusDB attribute repeats the procedure name and the two
 * version/build pairs passed to the SP constructor, and the method name ends in the last build
 * number. The three InsertEnterprise ranges chain: each method's ending pair is the next method's
 * starting pair.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The attribute repeats the procedure name and the Opus71 2972 and Opus71 3059 pairs given
        /// to the SP constructor below. If one is changed, the other should change too, or the
        /// attribute and the returned SP will disagree. The 1560 and the OpusBuild.General value
        /// appear only in the attribute.
        /// </summary>
        [OpusDB("UpdateEnterprise", 1560, OpusAppVer.Opus71, 2972, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3059)]
        public SP UpdateEnterprise3059()
        {
            // The SP gets only the name and version pairs here; its script text is attached
            // through CommandLine after the whole string is built.
            SP sp = new SP("UpdateEnterprise", OpusAppVer.Opus71, 2972, "", OpusAppVer.Opus71, 3059);
            // _commandLine is a field, not a local, so it must be emptied first. Without this
            // reset the new script would be appended to whatever text the previous builder left in
            // it.
            _commandLine = "";
            // The script uses CREATE, not ALTER. SQL Server rejects CREATE PROCEDURE when
            // dbo.UpdateEnterprise already exists, so the old procedure must be gone before this
            // text is run.
            _commandLine += "   CREATE PROCEDURE dbo.UpdateEnterprise\n";
            _commandLine += "(\n";
            // Only parameters with an = default may be left out of a call: RevDate, Notes,
            // UseAdminFee, StandardAdminFee, AutogenHygien, AutogenAmount and AutogenProductNo.
            // SQL Server rejects a call that omits any other parameter, even one whose value would
            // be null.
            _commandLine += "@EnterpriseID [int],\n";
            _commandLine += "@RegisteredOffice varchar(50),\n";
            // @TS_Enterprise must hold the MainActor timestamp value as the caller last read it.
            // The procedure only compares it and never writes it.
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
            // MunicipalityCode and AddressDiffer are written to Address, but on their own they
            // never cause an Address row to be created.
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
            // CostCenter is stored only in EnterpriseActor, and only when that row already exists.
            _commandLine += "@CostCenter varchar(20),\n";
            // The parameters from ExportInvoicesForAllBussines to AutogenProductNo feed only
            // EconomySettingActor.
            _commandLine += "@ExportInvoicesForAllBussines bit,\n";
            _commandLine += "@ExportFileType tinyint,\n";
            _commandLine += "@ExportFilePath nvarchar(4000),\n";
            _commandLine += "@ExportInvoiceStatus smallint,\n";
            _commandLine += "@PatDoNotDealWithHygInc bit,\n";
            // When a caller omits them, UseAdminFee and AutogenHygien arrive as 0, and
            // StandardAdminFee, AutogenAmount and AutogenProductNo arrive as null. Those values
            // are then written to EconomySettingActor, overwriting whatever the row held.
            _commandLine += "@UseAdminFee Bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
            _commandLine += "@ExportInvoiceDate DateTime,\n";
            _commandLine += "@RollbackFeesForCredicare Bit,\n";
            _commandLine += "@AutogenHygien Bit = 0,\n";
            _commandLine += "@AutogenAmount Decimal(9,2) = null,\n";
            _commandLine += "@AutogenProductNo SmallInt = null \n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, a row-count message for each statement reaches the client
            // alongside the result set of the final exec.
            _commandLine += "SET NOCOUNT OFF; \n";
            // A missing RevDate takes the server clock, and smalldatetime rounds it to the minute.
            // For example, a call at 10:15:40 stores 10:16.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // Every write below belongs to this one transaction and is committed together.
            _commandLine += "BEGIN TRAN\n";
            // The MainActor update and the EnterpriseActor, EconomySettingActor and Address
            // blocks below, up to the commit, wait on this check. A timestamp that no longer
            // matches skips them all.
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise) begin\n";
            // CompanyName takes @EnterpriseName. The four phone parameters go straight into
            // MainActor columns, and RevDate marks this change.
            _commandLine += "\t\tUPDATE    MainActor \n";
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate,Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @EnterpriseName, OrgNo = @OrgNo, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
            _commandLine += "\t\tWHERE     ActorID = @EnterpriseID\n";
            _commandLine += "\n";
            // EnterpriseActor is only updated, never inserted. If the actor has no such row,
            // RegisteredOffice and CostCenter are not stored anywhere.
            _commandLine += "\t\tif exists(select ActorID from EnterpriseActor where ActorID = @EnterpriseID) begin\n";
            _commandLine += "\t\tUPDATE EnterpriseActor set RegisteredOffice = @RegisteredOffice, CostCenter = @CostCenter\n";
            _commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
            _commandLine += "\t\tend\n";
            // EconomySettingActor is updated when it exists and inserted otherwise. After a
            // matching timestamp, the actor therefore has this row with every setting taken from
            // this call.
            _commandLine += "\t\tif exists(select ActorID from EconomySettingActor where ActorID = @EnterpriseID) begin\n";
            _commandLine += "\t\tUPDATE EconomySettingActor set ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @ReminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare, AutogenHygien = @AutogenHygien, AutogenAmount = @AutogenAmount, AutogenProductNo = @AutogenProductNo \n";
            _commandLine += "      \t\t WHERE ActorID = @EnterpriseID\n";
            _commandLine += "\t\tend\n";
            // The insert branch writes ActorID plus all 28 setting columns, the same set the
            // update branch writes.
            _commandLine += "\t\telse begin\n";
            _commandLine += "\t\tINSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, AutogenHygien, AutogenAmount, AutogenProductNo)\n";
            _commandLine += "\t\tVALUES (@EnterpriseID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @AutogenHygien, @AutogenAmount, @AutogenProductNo);\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\n";
            // The existence test and the update both match on Actor_ID alone. Every Address row of
            // this actor receives the new values, whatever its Priority.
            _commandLine += "\t\tif exists (select Actor_ID from Address where Actor_ID =  @EnterpriseID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EnterpriseID\n";
            _commandLine += "\t\tend\n";
            // An Address row is created only if at least one of the four text fields is not null.
            // Example: all four null with a MunicipalityCode given creates no row. An empty string
            // counts as not null, so Address1 = '' does create one.
            _commandLine += "\t\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // A new address always gets Priority 1 and an empty Name.
            _commandLine += "\t\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EnterpriseID)\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\n";
            // This end closes the timestamp block. The commit and the exec below run whether or
            // not the check matched.
            _commandLine += "end\n";
            // A mismatched timestamp raises no error. The transaction holds no writes, commits,
            // and the result set returned next still shows the old values and old timestamp.
            _commandLine += "Commit tran\n";
            // Runs after the commit, so the returned rows reflect what is now stored for
            // @EnterpriseID.
            _commandLine += "exec SelectEnterpriseByID @EnterpriseID\n";
            // The text is only attached here; nothing executes it in this method.
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Builds InsertEnterprise for the range Opus60 1126 to Opus62 1500. It creates the
        /// MainActor row first, then the EnterpriseActor and EconomySettingActor rows keyed on the
        /// new ID, then optional Address and Phone rows.
        /// </summary>
        [OpusDB("InsertEnterprise", 1570, OpusAppVer.Opus60, 1126, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP InsertEnterprise1500()
        {
            SP sp = new SP("InsertEnterprise", OpusAppVer.Opus60, 1126, "", OpusAppVer.Opus62, 1500);
            // The shared field is reset so this script does not carry text from an earlier
            // builder.
            _commandLine = "";
            // All three InsertEnterprise builders emit CREATE PROCEDURE dbo.InsertEnterprise, so
            // only one of their texts can exist in a database at a time.
            _commandLine += "CREATE PROCEDURE dbo.InsertEnterprise\n";
            _commandLine += "( \n";
            _commandLine += "@EnterpriseID int,\n";
            _commandLine += "@RegisteredOffice varchar(50),\n";
            _commandLine += "@EnterpriseName varchar(50), \n";
            _commandLine += "@OrgNo varchar(50) ,\n";
            _commandLine += "@Active bit,\n";
            // RegDate and RevDate both default to null. Each is replaced separately with getDate()
            // below, before the transaction starts.
            _commandLine += "@RegDate smalldatetime = null,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Notes varchar(2000) = '',\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            _commandLine += "@FirstName varchar(50),\n";
            _commandLine += "@LastName varchar(50),\n";
            _commandLine += "@Title varchar(20),\n";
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
            // This is the last parameter; this script takes no CostCenter, and the EnterpriseActor
            // row gets only RegisteredOffice.
            _commandLine += "@AbsenteeFee Decimal(9,2)\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // With XACT_ABORT ON, a runtime error in any later insert rolls back the whole
            // transaction, including the MainActor row already inserted.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            // @ActorID holds the key of the new MainActor row. Every later insert uses it as the
            // foreign key.
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "\n";
            // ActorType -12 and CreationType 1 are fixed literals, and CompanyName takes
            // @EnterpriseName. The phone parameters are not written to MainActor here.
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, AccountType, AccountNumber)\n";
            _commandLine += "\tVALUES  (-12,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @EnterpriseName, @OrgNo, @AccountType, @AccountNumber);\n";
            _commandLine += "\n";
            // @@Identity reports the last identity value the session generated in any scope. It
            // must therefore follow the MainActor insert directly. Another identity-producing
            // insert placed in between would make all following rows point at the wrong actor.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            // Each new enterprise gets exactly one EnterpriseActor row, sharing the MainActor key.
            _commandLine += "INSERT INTO EnterpriseActor (ActorID, RegisteredOffice) \n";
            _commandLine += "VALUES     (@ActorID, @RegisteredOffice); \n";
            _commandLine += "\n";
            // Sixteen settings are written, plus ActorID. EconomySettingActor columns missing from
            // this list get whatever the table definition supplies.
            _commandLine += "INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)\n";
            _commandLine += "VALUES (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee);\n";
            _commandLine += "\n";
            // The Address rule matches UpdateEnterprise's insert branch: at least one of Address1,
            // Address2, PostalCode or City must be non-null. An empty string counts as not null.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Each non-null number gets its own Phone row with Priority 1: Home uses PhoneType_ID
            // 2, Work 1, Fax 3 and Mobile 4. Example: Home and Mobile given, Work and Fax null,
            // gives two rows with types 2 and 4.
            _commandLine += "\tif (@Home is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Work is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Fax is not null ) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\tif (@Mobile is not null) begin\n";
            _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Nothing is visible to other sessions until this commit. After it, the MainActor,
            // EnterpriseActor, EconomySettingActor and any Address and Phone rows all exist
            // together.
            _commandLine += "COMMIT TRAN\n";
            // Returns the stored enterprise for the newly generated key. This is how the caller
            // learns the new ID.
            _commandLine += "Exec SelectEnterpriseByID @ActorID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Builds InsertEnterprise for the range Opus62 1500 to Opus62 1646; its starting pair is
        /// the ending pair of InsertEnterprise1500.
        /// </summary>
        [OpusDB("InsertEnterprise", 1570, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1646)]
        public SP InsertEnterprise1646()
        {
            // The constructor pairs must match the attribute above.
            SP sp = new SP("InsertEnterprise", OpusAppVer.Opus62, 1500, "", OpusAppVer.Opus62, 1646);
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
            _commandLine += "@AbsenteeFee Decimal(9,2)\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "\n";
            // Home, Work, Fax and Mobile are stored as MainActor columns, and this script writes
            // no Phone rows. That matches how UpdateEnterprise stores the phones.
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
            _commandLine += "\tVALUES  (-12,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @EnterpriseName, @OrgNo, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
            _commandLine += "\n";
            // Same @@Identity rule: this line must stay directly after the MainActor insert.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            _commandLine += "INSERT INTO EnterpriseActor (ActorID, RegisteredOffice) \n";
            _commandLine += "VALUES     (@ActorID, @RegisteredOffice); \n";
            _commandLine += "\n";
            // Same sixteen settings plus ActorID. Any other EconomySettingActor columns are left
            // to the table definition.
            _commandLine += "INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)\n";
            _commandLine += "VALUES (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee);\n";
            _commandLine += "\n";
            // The address insert depends on the four text fields exactly as in the update
            // procedure.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Commits all inserts at once; XACT_ABORT above covers a failure before this point.
            _commandLine += "COMMIT TRAN\n";
            // Returns the new enterprise by its generated key.
            _commandLine += "Exec SelectEnterpriseByID @ActorID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Builds InsertEnterprise for the range Opus62 1646 to Opus70 1743; its starting pair is
        /// the ending pair of InsertEnterprise1646.
        /// </summary>
        [OpusDB("InsertEnterprise", 1570, OpusAppVer.Opus62, 1646, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1743)]
        public SP InsertEnterprise1743()
        {
            // The constructor pairs must match the attribute above.
            SP sp = new SP("InsertEnterprise", OpusAppVer.Opus62, 1646, "", OpusAppVer.Opus70, 1743);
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
            // CostCenter has no default, so every call must pass it, though its value may be null.
            _commandLine += "@CostCenter varchar(20)\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
            _commandLine += "\tVALUES  (-12,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @EnterpriseName, @OrgNo, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
            _commandLine += "\n";
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            // The EnterpriseActor row now stores CostCenter together with RegisteredOffice.
            _commandLine += "INSERT INTO EnterpriseActor (ActorID, RegisteredOffice, CostCenter) \n";
            _commandLine += "VALUES     (@ActorID, @RegisteredOffice, @CostCenter); \n";
            _commandLine += "\n";
            // Settings such as ExportFileType or AutogenHygien are not set here. They are first
            // written when UpdateEnterprise updates this row, since the row already exists by
            // then.
            _commandLine += "INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)\n";
            _commandLine += "VALUES (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee);\n";
            _commandLine += "\n";
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            // Returns the stored enterprise for the new key after the commit.
            _commandLine += "Exec SelectEnterpriseByID @ActorID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

    }
}
