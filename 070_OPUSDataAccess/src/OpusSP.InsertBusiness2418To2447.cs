/*
 * Builds the T-SQL text of a `CREATE PROCEDURE dbo.InsertBusiness` statement in three variants and
 * hands each back inside an `SP` object. None of the methods runs SQL itself. Each method clears
 * the shared `_commandLine` field, appends the procedure text line by line, then stores the result
 * in the new `SP` object's `CommandLine` and returns that object. Each method's attribute and `SP`
 * constructor carry the same build numbers. Each range starts where the previous one ends
 * (2389→2418, 2418→2440, 2440→2447), so the three variants form a chain. The generated procedure
 * inserts a `MainActor` row, then `BusinessActor`, `EconomySettingActor` and an optional `Address`
 * row keyed on its identity, all inside one transaction, and finally calls `SelectBusinessByID`.
 */
using System;
using OPUS.Main;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
  internal partial class OpusSP
  {
    // -----------------------------------------------------
    [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2389, (OpusBuild)Int16.MaxValue, OpusAppVer.Opus71, 2418)]
    public SP InsertBusiness2418()
    {
        // Creates a fresh `SP` per call, passing the same name and the same two build pairs (2389
        // and 2418) as the attribute above. The procedure text is then built into `_commandLine`
        // and copied onto it. The constructor arguments and the attribute arguments must stay in
        // step when either is changed.
        SP TheSP = new SP("InsertBusiness", OpusAppVer.Opus71, 2389, "", OpusAppVer.Opus71, 2418);

        // `_commandLine` is an instance field shared by every builder in this class, not a local.
        // Without this reset, the text left by the previous builder would be prefixed to this one
        // and the `CREATE` statement would be invalid.
        _commandLine = "";
        // `CREATE PROCEDURE` fails if a procedure named `dbo.InsertBusiness` already exists when
        // the text is executed. The leading spaces are harmless to SQL Server.
        _commandLine = _commandLine + "    CREATE PROCEDURE dbo.InsertBusiness " + "\n";
        _commandLine = _commandLine + "( " + "\n";
        // The parameter list runs from here to the closing parenthesis on the `@ChildAllowance`
        // line, 78 parameters in all. Each parameter without an `= default` must be supplied on
        // every call, or SQL Server rejects the call before any statement in the body runs.
        _commandLine = _commandLine + "@BusinessID int,"+ "\n";
        _commandLine = _commandLine + "@BusinessLicenseID int,"+ "\n";
        _commandLine = _commandLine + "@RespEmployee_ID int, "+ "\n";
        _commandLine = _commandLine + "@Enterprise_ID int, "+ "\n";
        // `@BusinessName` is stored in the `MainActor.CompanyName` column, not in a column with
        // its own name. A longer value passed to a varchar(50) parameter is silently cut: a
        // 60-character name is stored as its first 50 characters.
        _commandLine = _commandLine + "@BusinessName varchar(50), "+ "\n";
        _commandLine = _commandLine + "@OrgNo varchar(50) ," + "\n";
        _commandLine = _commandLine + "@Active bit," + "\n";
        _commandLine = _commandLine + "@ActiveLicense bit, " + "\n";
        // `@RegDate` and `@RevDate` default to null only so the body can replace a missing date
        // with the server's current time. A caller that passes an explicit date keeps it.
        _commandLine = _commandLine + "@RegDate smalldatetime = null," + "\n";
        _commandLine = _commandLine + "@RevDate smalldatetime = null," + "\n";
        // An omitted `@Notes` arrives as an empty string, so the `MainActor.Notes` column receives
        // '' rather than NULL. Passing NULL explicitly still stores NULL.
        _commandLine = _commandLine + "@Notes varchar(2000) = ''," + "\n";
        _commandLine = _commandLine + "@Home varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Work varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Fax varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Mobile varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Address1 varchar(50),"+ "\n";
        _commandLine = _commandLine + "@Address2 varchar(50),"+ "\n";
        _commandLine = _commandLine + "@PostalCode varchar(10)," + "\n";
        _commandLine = _commandLine + "@City varchar(50),"+ "\n";
        _commandLine = _commandLine + "@MunicipalityCode varchar(4),"+ "\n";
        _commandLine = _commandLine + "@AddressDiffer bit,"+ "\n";
        _commandLine = _commandLine + "@FirstName varchar(50), "+ "\n";
        _commandLine = _commandLine + "@LastName varchar(50), "+ "\n";
        _commandLine = _commandLine + "@Title varchar(20), "+ "\n";
        _commandLine = _commandLine + "@Initials varchar(6),"+ "\n";
        _commandLine = _commandLine + "@PersonalNo varchar(40),"+ "\n";
        // tinyint accepts 0 to 255. A value outside that range fails conversion when the call is
        // made, before any insert.
        _commandLine = _commandLine + "@Sex tinyint,"+ "\n";
        _commandLine = _commandLine + "@Profession varchar(50)," + "\n";
        _commandLine = _commandLine + "@Email varchar(50)," + "\n";
        _commandLine = _commandLine + "@BirthDate smalldatetime," + "\n";
        // Decimal(9,2) keeps two places and at most 9999999.99. For example, 12.345 is stored as
        // 12.35, while 10000000 raises an arithmetic overflow error and the call fails. The same
        // limits apply to every Decimal(9,2) parameter below.
        _commandLine = _commandLine + "@ReminderFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@DaysToDue SmallInt," + "\n";
        _commandLine = _commandLine + "@DaysDueToReminder1 SmallInt," + "\n";
        _commandLine = _commandLine + "@DaysDueToReminder2 SmallInt," + "\n";
        _commandLine = _commandLine + "@DaysToDeptRecovery SmallInt," + "\n";
        _commandLine = _commandLine + "@RegistratedCompany bit," + "\n";
        _commandLine = _commandLine + "@AccountType SmallInt,"+ "\n";
        _commandLine = _commandLine + "@AccountNumber VarChar(20)," + "\n";
        _commandLine = _commandLine + "@MinInterestFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@DaysBeforeInterest SmallInt," + "\n";
        _commandLine = _commandLine + "@UseOCR bit,"+ "\n";
        _commandLine = _commandLine + "@OCRID VarChar(10),"+ "\n";
        _commandLine = _commandLine + "@DeptRecoveryFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@InvoiceFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@PatDealsWithDentInc bit,"+ "\n";
        _commandLine = _commandLine + "@InterestRate Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@PaymReceiver SmallInt,"+ "\n";
        _commandLine = _commandLine + "@DaysReminder SmallInt," + "\n";
        _commandLine = _commandLine + "@ReminderFee2 Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@MinLoss Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@AdmFee bit," + "\n";
        _commandLine = _commandLine + "@InvoiceType SmallInt,"+ "\n";
        _commandLine = _commandLine + "@InvoiceExtCheck bit,"+ "\n";
        _commandLine = _commandLine + "@AbsenteeFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@UseEnterpriseEcoSettings bit,"+ "\n";
        _commandLine = _commandLine + "@CostCenter VarChar(20)," + "\n";
        _commandLine = _commandLine + "@ResponsibilityNo VarChar(20)," + "\n";
        _commandLine = _commandLine + "@SupplierNo VarChar(20)," + "\n";
        _commandLine = _commandLine + "@ClinicNo VarChar(20)," + "\n";
        _commandLine = _commandLine + "@CATType int,"+ "\n";
        _commandLine = _commandLine + "@CATShopID VarChar(8),"+ "\n";
        _commandLine = _commandLine + "@CATTermID VarChar(8)," + "\n";
        _commandLine = _commandLine + "@IBANNr VarChar(20)," + "\n";
        _commandLine = _commandLine + "@BICCode VarChar(8)," + "\n";
        _commandLine = _commandLine + "@ExportInvoicesForAllBussines bit,"+ "\n";
        _commandLine = _commandLine + "@ExportFileType tinyint,"+ "\n";
        _commandLine = _commandLine + "@ExportFilePath nvarchar(4000)," + "\n";
        _commandLine = _commandLine + "@ExportInvoiceStatus tinyint," + "\n";
        _commandLine = _commandLine + "@EmailExtraNet varchar(50)," + "\n";
        _commandLine = _commandLine + "@PatDoNotDealWithHygInc bit, "+ "\n";
        // From here to the end of the list every parameter has a default, so callers may omit
        // them. A bit defaulting to null stores NULL, which is distinct from 0.
        // `@useCompanySpecificReportTexts`, `@UseEKelaWarnings` and `@UseAdminFee` default to 0
        // instead.
        _commandLine = _commandLine + "@NorwegianRegisteredCompany bit = null," + "\n";
        _commandLine = _commandLine + "@useCompanySpecificReportTexts bit = 0," + "\n";
        _commandLine = _commandLine + "@EKelaFee Decimal(9,2) = null,"+ "\n";
        _commandLine = _commandLine + "@UseEKelaWarnings bit = 0," + "\n";
        _commandLine = _commandLine + "@UseAdminFee bit = 0," + "\n";
        _commandLine = _commandLine + "@StandardAdminFee Decimal(9,2) = null,"+ "\n";
        _commandLine = _commandLine + "@MunterClinicId varchar(4) = null," + "\n";
        // The closing parenthesis of the parameter list sits on the last parameter. Adding a
        // parameter means turning it into a comma here and closing on the new line, as the next
        // two builders do.
        _commandLine = _commandLine + "@ChildAllowance Decimal(9,2) = null) " + "\n";
        _commandLine = _commandLine + "AS " + "\n";
        // With NOCOUNT OFF, each `INSERT` sends a rows-affected message to the client. These
        // messages arrive ahead of the result set produced by the final `Exec`.
        _commandLine = _commandLine + "SET NOCOUNT OFF; " + "\n";
        // getDate() returns a datetime, and assigning it to smalldatetime rounds to the minute.
        // For example, 10:15:29.998 becomes 10:15 and 10:15:30 becomes 10:16. This happens before
        // the transaction starts.
        _commandLine = _commandLine + "if (@RegDate is null)  set @RegDate = getDate()" + "\n";
        _commandLine = _commandLine + "if (@RevDate is null)  set @RevDate = getDate()" + "\n";
        // `XACT_ABORT` is set before `BEGIN TRAN`, so any runtime error in the inserts rolls back
        // the whole transaction and ends the batch. Without it, a failing `BusinessActor` insert
        // could be skipped and `COMMIT` would keep a lone `MainActor` row.
        _commandLine = _commandLine + "SET XACT_ABORT ON" + "\n";
        _commandLine = _commandLine + "BEGIN TRAN" + "\n";
        // `@ActorID` is the single key that ties every row written below to the `MainActor` row.
        // It is also the argument of the final `SelectBusinessByID` call.
        _commandLine = _commandLine + "Declare @ActorID int" + "\n";
        // `MainActor` must be inserted first because its generated identity becomes the key for
        // all other inserts.
        _commandLine = _commandLine + "INSERT INTO MainActor" + "\n";
        _commandLine = _commandLine + "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)" + "\n";
        // ActorType -11 and CreationType 1 are literals, so every row created by this procedure
        // gets those same values. The column list and the `VALUES` list pair up by position, 24
        // entries each. Inserting or removing one entry without the matching other shifts every
        // later value into the wrong column.
        _commandLine = _commandLine + "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);" + "\n";
        // `@@Identity` holds the last identity generated in the session, so it must be read
        // immediately after the `MainActor` insert. The later inserts into other tables could
        // overwrite it.
        _commandLine = _commandLine + "set @ActorID = @@Identity" + "\n";
        _commandLine = _commandLine + " " + "\n";
        // The new business's settings row is keyed on the same `@ActorID`. The license, employee
        // and enterprise ids are stored as given and are not looked up here.
        _commandLine = _commandLine + "INSERT INTO BusinessActor " + "\n";
        // This line and its `VALUES` counterpart end without "\n". The next string starts with
        // spaces, so the column list continues on the same SQL line. The trailing comma must stay
        // before the join or the list breaks.
        _commandLine = _commandLine + "    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
        _commandLine = _commandLine + "     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance)" + "\n";
        // Pairs with the 25 columns listed above in the same order, ending with `@ChildAllowance`.
        _commandLine = _commandLine + "VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, ";
        _commandLine = _commandLine + "     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance); " + "\n";
        _commandLine = _commandLine + "" + "\n";
        // The fee, interest, reminder and export settings go into their own table under the same
        // `@ActorID`. This table has 26 columns, each matched by position to the `VALUES` list on
        // the next line.
        _commandLine = _commandLine + "INSERT INTO EconomySettingActor " + "\n";
        _commandLine = _commandLine + "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee)  " + "\n";
        _commandLine = _commandLine + "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee); " + "\n";
        // This line and the next add only whitespace lines to the procedure text and do not affect
        // the SQL.
        _commandLine = _commandLine + "\t" + "\n";
        _commandLine = _commandLine + "\t\t\t\t\t\t\t\t     " + "\n";
        // The `Address` row is written only when at least one of the four address fields is
        // non-null. If only `@MunicipalityCode` or `@AddressDiffer` is given, no row is written
        // and those values are lost. An empty string is not null, so `@City` = '' alone does
        // create the row.
        _commandLine = _commandLine + "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin" + "\n";
        // Priority 1 and an empty `Name` are literals. `Actor_ID` links the address to the same
        // `@ActorID` as the other rows.
        _commandLine = _commandLine + "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)" + "\n";
        _commandLine = _commandLine + "\tend" + "\n";
        _commandLine = _commandLine + "" + "\n";
        // Only after `COMMIT` are all three or four rows visible to other sessions, all at once.
        _commandLine = _commandLine + "COMMIT TRAN" + "\n";
        // `SelectBusinessByID` runs after the commit, outside the transaction. Its result set is
        // what the caller receives, and if it fails the inserted rows stay committed.
        _commandLine = _commandLine + "Exec SelectBusinessByID @ActorID" + "\n";

        // Copies the finished text onto the `SP` object. The caller receives the object and
        // decides when the text is executed.
        TheSP.CommandLine = _commandLine;
        return TheSP;
    }


    // -----------------------------------------------------
    // 2937 - ADD KelaId
    [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2418, (OpusBuild)Int16.MaxValue, OpusAppVer.Opus71, 2440)]
    public SP InsertBusiness2440()
    {
        // Builds the same procedure text as `InsertBusiness2418` plus an optional `@KelaId`
        // written to `BusinessActor`. Its build range starts at 2418, exactly where that builder's
        // range ends.
        SP TheSP = new SP("InsertBusiness", OpusAppVer.Opus71, 2418, "", OpusAppVer.Opus71, 2440);

        // The same reset as in the other builders; it is needed because `_commandLine` is shared
        // between them.
        _commandLine = "";
        _commandLine = _commandLine + "    CREATE PROCEDURE dbo.InsertBusiness " + "\n";
        _commandLine = _commandLine + "( " + "\n";
        _commandLine = _commandLine + "@BusinessID int,"+ "\n";
        _commandLine = _commandLine + "@BusinessLicenseID int,"+ "\n";
        _commandLine = _commandLine + "@RespEmployee_ID int, "+ "\n";
        _commandLine = _commandLine + "@Enterprise_ID int, "+ "\n";
        _commandLine = _commandLine + "@BusinessName varchar(50), "+ "\n";
        _commandLine = _commandLine + "@OrgNo varchar(50) ," + "\n";
        _commandLine = _commandLine + "@Active bit," + "\n";
        _commandLine = _commandLine + "@ActiveLicense bit, " + "\n";
        _commandLine = _commandLine + "@RegDate smalldatetime = null," + "\n";
        _commandLine = _commandLine + "@RevDate smalldatetime = null," + "\n";
        _commandLine = _commandLine + "@Notes varchar(2000) = ''," + "\n";
        _commandLine = _commandLine + "@Home varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Work varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Fax varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Mobile varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Address1 varchar(50),"+ "\n";
        _commandLine = _commandLine + "@Address2 varchar(50),"+ "\n";
        _commandLine = _commandLine + "@PostalCode varchar(10)," + "\n";
        _commandLine = _commandLine + "@City varchar(50),"+ "\n";
        _commandLine = _commandLine + "@MunicipalityCode varchar(4),"+ "\n";
        _commandLine = _commandLine + "@AddressDiffer bit,"+ "\n";
        _commandLine = _commandLine + "@FirstName varchar(50), "+ "\n";
        _commandLine = _commandLine + "@LastName varchar(50), "+ "\n";
        _commandLine = _commandLine + "@Title varchar(20), "+ "\n";
        _commandLine = _commandLine + "@Initials varchar(6),"+ "\n";
        _commandLine = _commandLine + "@PersonalNo varchar(40),"+ "\n";
        _commandLine = _commandLine + "@Sex tinyint,"+ "\n";
        _commandLine = _commandLine + "@Profession varchar(50)," + "\n";
        _commandLine = _commandLine + "@Email varchar(50)," + "\n";
        _commandLine = _commandLine + "@BirthDate smalldatetime," + "\n";
        _commandLine = _commandLine + "@ReminderFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@DaysToDue SmallInt," + "\n";
        _commandLine = _commandLine + "@DaysDueToReminder1 SmallInt," + "\n";
        _commandLine = _commandLine + "@DaysDueToReminder2 SmallInt," + "\n";
        _commandLine = _commandLine + "@DaysToDeptRecovery SmallInt," + "\n";
        _commandLine = _commandLine + "@RegistratedCompany bit," + "\n";
        _commandLine = _commandLine + "@AccountType SmallInt,"+ "\n";
        _commandLine = _commandLine + "@AccountNumber VarChar(20)," + "\n";
        _commandLine = _commandLine + "@MinInterestFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@DaysBeforeInterest SmallInt," + "\n";
        _commandLine = _commandLine + "@UseOCR bit,"+ "\n";
        _commandLine = _commandLine + "@OCRID VarChar(10),"+ "\n";
        _commandLine = _commandLine + "@DeptRecoveryFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@InvoiceFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@PatDealsWithDentInc bit,"+ "\n";
        _commandLine = _commandLine + "@InterestRate Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@PaymReceiver SmallInt,"+ "\n";
        _commandLine = _commandLine + "@DaysReminder SmallInt," + "\n";
        _commandLine = _commandLine + "@ReminderFee2 Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@MinLoss Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@AdmFee bit," + "\n";
        _commandLine = _commandLine + "@InvoiceType SmallInt,"+ "\n";
        _commandLine = _commandLine + "@InvoiceExtCheck bit,"+ "\n";
        _commandLine = _commandLine + "@AbsenteeFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@UseEnterpriseEcoSettings bit,"+ "\n";
        _commandLine = _commandLine + "@CostCenter VarChar(20)," + "\n";
        _commandLine = _commandLine + "@ResponsibilityNo VarChar(20)," + "\n";
        _commandLine = _commandLine + "@SupplierNo VarChar(20)," + "\n";
        _commandLine = _commandLine + "@ClinicNo VarChar(20)," + "\n";
        _commandLine = _commandLine + "@CATType int,"+ "\n";
        _commandLine = _commandLine + "@CATShopID VarChar(8),"+ "\n";
        _commandLine = _commandLine + "@CATTermID VarChar(8)," + "\n";
        _commandLine = _commandLine + "@IBANNr VarChar(20)," + "\n";
        _commandLine = _commandLine + "@BICCode VarChar(8)," + "\n";
        _commandLine = _commandLine + "@ExportInvoicesForAllBussines bit,"+ "\n";
        _commandLine = _commandLine + "@ExportFileType tinyint,"+ "\n";
        _commandLine = _commandLine + "@ExportFilePath nvarchar(4000)," + "\n";
        _commandLine = _commandLine + "@ExportInvoiceStatus tinyint," + "\n";
        _commandLine = _commandLine + "@EmailExtraNet varchar(50)," + "\n";
        _commandLine = _commandLine + "@PatDoNotDealWithHygInc bit, "+ "\n";
        _commandLine = _commandLine + "@NorwegianRegisteredCompany bit = null," + "\n";
        _commandLine = _commandLine + "@useCompanySpecificReportTexts bit = 0," + "\n";
        _commandLine = _commandLine + "@EKelaFee Decimal(9,2) = null,"+ "\n";
        _commandLine = _commandLine + "@UseEKelaWarnings bit = 0," + "\n";
        _commandLine = _commandLine + "@UseAdminFee bit = 0," + "\n";
        _commandLine = _commandLine + "@StandardAdminFee Decimal(9,2) = null,"+ "\n";
        _commandLine = _commandLine + "@MunterClinicId varchar(4) = null," + "\n";
        // Now ends with a comma because `@KelaId` is the new last parameter, 79 in total.
        _commandLine = _commandLine + "@ChildAllowance Decimal(9,2) = null," + "\n";
        // The null default lets callers that never pass `@KelaId` keep working. Because the column
        // is named in the `INSERT`, an omitted value stores NULL even if the table defines its own
        // default.
        _commandLine = _commandLine + "@KelaId varchar(50) = null) " + "\n";
        _commandLine = _commandLine + "AS " + "\n";
        _commandLine = _commandLine + "SET NOCOUNT OFF; " + "\n";
        _commandLine = _commandLine + "if (@RegDate is null)  set @RegDate = getDate()" + "\n";
        _commandLine = _commandLine + "if (@RevDate is null)  set @RevDate = getDate()" + "\n";
        // The transaction and error handling are identical to `InsertBusiness2418`, so a failure
        // in the extra `KelaId` column also rolls back the `MainActor` row.
        _commandLine = _commandLine + "SET XACT_ABORT ON" + "\n";
        _commandLine = _commandLine + "BEGIN TRAN" + "\n";
        _commandLine = _commandLine + "Declare @ActorID int" + "\n";
        _commandLine = _commandLine + "INSERT INTO MainActor" + "\n";
        _commandLine = _commandLine + "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)" + "\n";
        _commandLine = _commandLine + "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);" + "\n";
        // All later inserts and the final `Exec` use this one captured value, so nothing may be
        // inserted into an identity table between the `MainActor` insert and this line.
        _commandLine = _commandLine + "set @ActorID = @@Identity" + "\n";
        _commandLine = _commandLine + " " + "\n";
        _commandLine = _commandLine + "INSERT INTO BusinessActor " + "\n";
        _commandLine = _commandLine + "    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
        // The `BusinessActor` column list grows to 26 entries, with `KelaId` at the end to match
        // `@KelaId` at the end of the `VALUES` list.
        _commandLine = _commandLine + "     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId)" + "\n";
        _commandLine = _commandLine + "VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, ";
        // Order here must mirror the column list, so `@KelaId` stays last.
        _commandLine = _commandLine + "     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId); " + "\n";
        _commandLine = _commandLine + "" + "\n";
        _commandLine = _commandLine + "INSERT INTO EconomySettingActor " + "\n";
        _commandLine = _commandLine + "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee)  " + "\n";
        // The `EconomySettingActor` insert is unchanged in this variant, still 26 columns.
        _commandLine = _commandLine + "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee); " + "\n";
        _commandLine = _commandLine + "\t" + "\n";
        _commandLine = _commandLine + "\t\t\t\t\t\t\t\t     " + "\n";
        // The same rule applies: a non-null value in any of the four fields is enough to create
        // the `Address` row.
        _commandLine = _commandLine + "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin" + "\n";
        _commandLine = _commandLine + "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)" + "\n";
        _commandLine = _commandLine + "\tend" + "\n";
        _commandLine = _commandLine + "" + "\n";
        _commandLine = _commandLine + "COMMIT TRAN" + "\n";
        // The returned row comes from `SelectBusinessByID`, so what the caller sees is whatever
        // that procedure selects for `@ActorID`.
        _commandLine = _commandLine + "Exec SelectBusinessByID @ActorID" + "\n";

        // Stores the text, which ends with the `Exec` line and a newline.
        TheSP.CommandLine = _commandLine;
        return TheSP;
    }



    // -----------------------------------------------------
    // 2938 - ADD ExportInvoiceDate
    // 2939 - ADD RollbackFeesForCredicare
    [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2440, (OpusBuild)Int16.MaxValue, OpusAppVer.Opus71, 2447)]
    public SP InsertBusiness2447()
    {
        // Builds the procedure text with two more optional parameters, `@ExportInvoiceDate` and
        // `@RollbackFeesForCredicare`, both written to `EconomySettingActor`. It also declares
        // `@ExportInvoiceStatus` as SmallInt instead of tinyint. The build range starts at 2440,
        // where `InsertBusiness2440` ends.
        SP TheSP = new SP("InsertBusiness", OpusAppVer.Opus71, 2440, "", OpusAppVer.Opus71, 2447);

        // The shared field is cleared again before appending, as in the other two builders.
        _commandLine = "";
        _commandLine = _commandLine + "    CREATE PROCEDURE dbo.InsertBusiness " + "\n";
        _commandLine = _commandLine + "( " + "\n";
        _commandLine = _commandLine + "@BusinessID int,"+ "\n";
        _commandLine = _commandLine + "@BusinessLicenseID int,"+ "\n";
        _commandLine = _commandLine + "@RespEmployee_ID int, "+ "\n";
        _commandLine = _commandLine + "@Enterprise_ID int, "+ "\n";
        _commandLine = _commandLine + "@BusinessName varchar(50), "+ "\n";
        _commandLine = _commandLine + "@OrgNo varchar(50) ," + "\n";
        _commandLine = _commandLine + "@Active bit," + "\n";
        _commandLine = _commandLine + "@ActiveLicense bit, " + "\n";
        _commandLine = _commandLine + "@RegDate smalldatetime = null," + "\n";
        _commandLine = _commandLine + "@RevDate smalldatetime = null," + "\n";
        _commandLine = _commandLine + "@Notes varchar(2000) = ''," + "\n";
        _commandLine = _commandLine + "@Home varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Work varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Fax varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Mobile varchar(30), "+ "\n";
        _commandLine = _commandLine + "@Address1 varchar(50),"+ "\n";
        _commandLine = _commandLine + "@Address2 varchar(50),"+ "\n";
        _commandLine = _commandLine + "@PostalCode varchar(10)," + "\n";
        _commandLine = _commandLine + "@City varchar(50),"+ "\n";
        _commandLine = _commandLine + "@MunicipalityCode varchar(4),"+ "\n";
        _commandLine = _commandLine + "@AddressDiffer bit,"+ "\n";
        _commandLine = _commandLine + "@FirstName varchar(50), "+ "\n";
        _commandLine = _commandLine + "@LastName varchar(50), "+ "\n";
        _commandLine = _commandLine + "@Title varchar(20), "+ "\n";
        _commandLine = _commandLine + "@Initials varchar(6),"+ "\n";
        _commandLine = _commandLine + "@PersonalNo varchar(40),"+ "\n";
        _commandLine = _commandLine + "@Sex tinyint,"+ "\n";
        _commandLine = _commandLine + "@Profession varchar(50)," + "\n";
        _commandLine = _commandLine + "@Email varchar(50)," + "\n";
        _commandLine = _commandLine + "@BirthDate smalldatetime," + "\n";
        _commandLine = _commandLine + "@ReminderFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@DaysToDue SmallInt," + "\n";
        _commandLine = _commandLine + "@DaysDueToReminder1 SmallInt," + "\n";
        _commandLine = _commandLine + "@DaysDueToReminder2 SmallInt," + "\n";
        _commandLine = _commandLine + "@DaysToDeptRecovery SmallInt," + "\n";
        _commandLine = _commandLine + "@RegistratedCompany bit," + "\n";
        _commandLine = _commandLine + "@AccountType SmallInt,"+ "\n";
        _commandLine = _commandLine + "@AccountNumber VarChar(20)," + "\n";
        _commandLine = _commandLine + "@MinInterestFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@DaysBeforeInterest SmallInt," + "\n";
        _commandLine = _commandLine + "@UseOCR bit,"+ "\n";
        _commandLine = _commandLine + "@OCRID VarChar(10),"+ "\n";
        _commandLine = _commandLine + "@DeptRecoveryFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@InvoiceFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@PatDealsWithDentInc bit,"+ "\n";
        _commandLine = _commandLine + "@InterestRate Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@PaymReceiver SmallInt,"+ "\n";
        _commandLine = _commandLine + "@DaysReminder SmallInt," + "\n";
        _commandLine = _commandLine + "@ReminderFee2 Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@MinLoss Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@AdmFee bit," + "\n";
        _commandLine = _commandLine + "@InvoiceType SmallInt,"+ "\n";
        _commandLine = _commandLine + "@InvoiceExtCheck bit,"+ "\n";
        _commandLine = _commandLine + "@AbsenteeFee Decimal(9,2)," + "\n";
        _commandLine = _commandLine + "@UseEnterpriseEcoSettings bit,"+ "\n";
        _commandLine = _commandLine + "@CostCenter VarChar(20)," + "\n";
        _commandLine = _commandLine + "@ResponsibilityNo VarChar(20)," + "\n";
        _commandLine = _commandLine + "@SupplierNo VarChar(20)," + "\n";
        _commandLine = _commandLine + "@ClinicNo VarChar(20)," + "\n";
        _commandLine = _commandLine + "@CATType int,"+ "\n";
        _commandLine = _commandLine + "@CATShopID VarChar(8),"+ "\n";
        _commandLine = _commandLine + "@CATTermID VarChar(8)," + "\n";
        _commandLine = _commandLine + "@IBANNr VarChar(20)," + "\n";
        _commandLine = _commandLine + "@BICCode VarChar(8)," + "\n";
        _commandLine = _commandLine + "@ExportInvoicesForAllBussines bit,"+ "\n";
        _commandLine = _commandLine + "@ExportFileType tinyint,"+ "\n";
        _commandLine = _commandLine + "@ExportFilePath nvarchar(4000)," + "\n";
        // SmallInt accepts -32768 to 32767, so a value such as 300 or -1, which tinyint would
        // reject, now passes the parameter. Whether the `ExportInvoiceStatus` column can hold it
        // depends on that column's type.
        _commandLine = _commandLine + "@ExportInvoiceStatus SmallInt," + "\n";
        _commandLine = _commandLine + "@EmailExtraNet varchar(50)," + "\n";
        _commandLine = _commandLine + "@PatDoNotDealWithHygInc bit, "+ "\n";
        _commandLine = _commandLine + "@NorwegianRegisteredCompany bit = null," + "\n";
        _commandLine = _commandLine + "@useCompanySpecificReportTexts bit = 0," + "\n";
        _commandLine = _commandLine + "@EKelaFee Decimal(9,2) = null,"+ "\n";
        _commandLine = _commandLine + "@UseEKelaWarnings bit = 0," + "\n";
        _commandLine = _commandLine + "@UseAdminFee bit = 0," + "\n";
        _commandLine = _commandLine + "@StandardAdminFee Decimal(9,2) = null,"+ "\n";
        _commandLine = _commandLine + "@MunterClinicId varchar(4) = null," + "\n";
        // Still ends with a comma; `@KelaId` keeps the meaning it had in `InsertBusiness2440`.
        _commandLine = _commandLine + "@ChildAllowance Decimal(9,2) = null," + "\n";
        _commandLine = _commandLine + "@KelaId varchar(50) = null," + "\n";
        // DateTime keeps time to about three milliseconds, unlike the smalldatetime parameters
        // above, which round to the minute. Omitted, it stores NULL in `ExportInvoiceDate`.
        _commandLine = _commandLine + "@ExportInvoiceDate DateTime = null," + "\n";
        // This is the new last parameter, 81 in total, so it carries the closing parenthesis. A
        // null default here stores NULL, not 0, in the column.
        _commandLine = _commandLine + "@RollbackFeesForCredicare Bit = null)" + "\n";
        _commandLine = _commandLine + "AS " + "\n";
        _commandLine = _commandLine + "SET NOCOUNT OFF; " + "\n";
        // Date defaults are applied exactly as in the other builders, before the transaction
        // begins.
        _commandLine = _commandLine + "if (@RegDate is null)  set @RegDate = getDate()" + "\n";
        _commandLine = _commandLine + "if (@RevDate is null)  set @RevDate = getDate()" + "\n";
        // With `XACT_ABORT` on, an error in one of the two new `EconomySettingActor` columns
        // undoes the `MainActor` and `BusinessActor` rows as well.
        _commandLine = _commandLine + "SET XACT_ABORT ON" + "\n";
        _commandLine = _commandLine + "BEGIN TRAN" + "\n";
        _commandLine = _commandLine + "Declare @ActorID int" + "\n";
        _commandLine = _commandLine + "INSERT INTO MainActor" + "\n";
        _commandLine = _commandLine + "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)" + "\n";
        _commandLine = _commandLine + "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);" + "\n";
        // `@ActorID` is again captured straight after the `MainActor` insert.
        _commandLine = _commandLine + "set @ActorID = @@Identity" + "\n";
        _commandLine = _commandLine + " " + "\n";
        _commandLine = _commandLine + "INSERT INTO BusinessActor " + "\n";
        _commandLine = _commandLine + "    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
        // `BusinessActor` keeps the 26 columns of `InsertBusiness2440`, including `KelaId`.
        _commandLine = _commandLine + "     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId)" + "\n";
        _commandLine = _commandLine + "VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, ";
        _commandLine = _commandLine + "     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId); " + "\n";
        _commandLine = _commandLine + "" + "\n";
        _commandLine = _commandLine + "INSERT INTO EconomySettingActor " + "\n";
        // The column list grows to 28 entries, with `ExportInvoiceDate` and
        // `RollbackFeesForCredicare` appended at the end.
        _commandLine = _commandLine + "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare)  " + "\n";
        // The two new values are appended last, in the same order as their columns above.
        _commandLine = _commandLine + "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare); " + "\n";
        _commandLine = _commandLine + "\t" + "\n";
        _commandLine = _commandLine + "\t\t\t\t\t\t\t\t     " + "\n";
        // The `Address` row is still written only when an address line, postal code or city is
        // non-null.
        _commandLine = _commandLine + "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin" + "\n";
        _commandLine = _commandLine + "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)" + "\n";
        _commandLine = _commandLine + "\tend" + "\n";
        _commandLine = _commandLine + "" + "\n";
        // The commit makes all rows for the new actor visible together.
        _commandLine = _commandLine + "COMMIT TRAN" + "\n";
        // As before, this runs outside the committed transaction and supplies the result set.
        _commandLine = _commandLine + "Exec SelectBusinessByID @ActorID" + "\n";

        // Stores the text and returns the `SP` object built at the start of this method.
        TheSP.CommandLine = _commandLine;
        return TheSP;
    }
  }
}
