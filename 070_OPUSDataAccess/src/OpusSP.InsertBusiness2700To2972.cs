/*
 * Generates, as plain strings, three successive definitions of the SQL Server stored procedure
 * dbo.InsertBusiness, each wrapped in an SP object. The OpusDB attribute and the SP constructor of
 * each builder carry the same pair of Opus71 numbers (2447 and 2700, 2700 and 2747, 2747 and
 * 2972), so each builder starts at the number where the one before it ends. Every builder clears
 * the shared _commandLine field, appends the procedure text fragment by fragment, copies it into
 * SP.CommandLine and returns the SP. The generated procedure writes one business into MainActor,
 * BusinessActor, EconomySettingActor and, when address data is given, Address inside one
 * transaction, then runs SelectBusinessByID for the new key.
 */
using OPUS.DataAccess;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The procedure name and the numbers 2447 and 2700 in this attribute must match the
        /// arguments of the SP constructor below, and 2700 is also the start number used by
        /// InsertBusiness2747, so changing one number means changing its partners.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2447, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2700)]
        public SP InsertBusiness2700()
        {
            // The SP object receives its name and number pair first, and its CommandLine is filled
            // only after the whole text has been assembled.
            SP psSP = new SP("InsertBusiness", OpusAppVer.Opus71, 2447, "", OpusAppVer.Opus71, 2700);
            // _commandLine is a field shared by the builders, not a local variable, so it must be
            // cleared here; otherwise text left by an earlier call would sit in front of this
            // CREATE PROCEDURE and the batch would hold two definitions.
            _commandLine = "";

            // Each fragment ends in \n so the generated T-SQL keeps one parameter or clause per
            // line. The leading spaces before CREATE are only whitespace and do not stop CREATE
            // PROCEDURE from being the first statement of the batch.
            _commandLine += "    " + "CREATE PROCEDURE dbo.InsertBusiness " + "\n";
            _commandLine += "( " + "\n";
            // Parameters declared without a default, like these, must be supplied on every EXEC,
            // and SQL Server rejects a call that leaves one out. Only the ones declared further
            // down with = null, = 0 or = '' may be omitted.
            _commandLine += "@BusinessID int," + "\n";
            _commandLine += "@BusinessLicenseID int," + "\n";
            _commandLine += "@RespEmployee_ID int, " + "\n";
            _commandLine += "@Enterprise_ID int, " + "\n";
            // SQL Server silently cuts a longer string passed to a varchar(50) parameter down to
            // 50 characters, so these declared sizes limit what reaches the tables even if the
            // columns are wider.
            _commandLine += "@BusinessName varchar(50), " + "\n";
            _commandLine += "@OrgNo varchar(50) ," + "\n";
            _commandLine += "@Active bit," + "\n";
            _commandLine += "@ActiveLicense bit, " + "\n";
            // When left out, RegDate and RevDate are set to the current server time in the body.
            // smalldatetime keeps whole minutes, so a time of 10:15:40 is stored rounded to 10:16.
            _commandLine += "@RegDate smalldatetime = null," + "\n";
            _commandLine += "@RevDate smalldatetime = null," + "\n";
            _commandLine += "@Notes varchar(2000) = ''," + "\n";
            _commandLine += "@Home varchar(30), " + "\n";
            _commandLine += "@Work varchar(30), " + "\n";
            _commandLine += "@Fax varchar(30), " + "\n";
            _commandLine += "@Mobile varchar(30), " + "\n";
            _commandLine += "@Address1 varchar(50)," + "\n";
            _commandLine += "@Address2 varchar(50)," + "\n";
            _commandLine += "@PostalCode varchar(10)," + "\n";
            _commandLine += "@City varchar(50)," + "\n";
            _commandLine += "@MunicipalityCode varchar(4)," + "\n";
            _commandLine += "@AddressDiffer bit," + "\n";
            _commandLine += "@FirstName varchar(50), " + "\n";
            _commandLine += "@LastName varchar(50), " + "\n";
            _commandLine += "@Title varchar(20), " + "\n";
            _commandLine += "@Initials varchar(6)," + "\n";
            _commandLine += "@PersonalNo varchar(40)," + "\n";
            _commandLine += "@Sex tinyint," + "\n";
            _commandLine += "@Profession varchar(50)," + "\n";
            _commandLine += "@Email varchar(50)," + "\n";
            _commandLine += "@BirthDate smalldatetime," + "\n";
            // Decimal(9,2) holds nine digits with two after the point, so the largest fee it can
            // take is 9999999.99. A value such as 12.345 is rounded to 12.35 on the way in.
            _commandLine += "@ReminderFee Decimal(9,2)," + "\n";
            _commandLine += "@DaysToDue SmallInt," + "\n";
            _commandLine += "@DaysDueToReminder1 SmallInt," + "\n";
            _commandLine += "@DaysDueToReminder2 SmallInt," + "\n";
            _commandLine += "@DaysToDeptRecovery SmallInt," + "\n";
            _commandLine += "@RegistratedCompany bit," + "\n";
            _commandLine += "@AccountType SmallInt," + "\n";
            _commandLine += "@AccountNumber VarChar(20)," + "\n";
            _commandLine += "@MinInterestFee Decimal(9,2)," + "\n";
            _commandLine += "@DaysBeforeInterest SmallInt," + "\n";
            _commandLine += "@UseOCR bit," + "\n";
            _commandLine += "@OCRID VarChar(10)," + "\n";
            _commandLine += "@DeptRecoveryFee Decimal(9,2)," + "\n";
            _commandLine += "@InvoiceFee Decimal(9,2)," + "\n";
            _commandLine += "@PatDealsWithDentInc bit," + "\n";
            _commandLine += "@InterestRate Decimal(9,2)," + "\n";
            _commandLine += "@PaymReceiver SmallInt," + "\n";
            _commandLine += "@DaysReminder SmallInt," + "\n";
            _commandLine += "@ReminderFee2 Decimal(9,2)," + "\n";
            _commandLine += "@MinLoss Decimal(9,2)," + "\n";
            _commandLine += "@AdmFee bit," + "\n";
            _commandLine += "@InvoiceType SmallInt," + "\n";
            _commandLine += "@InvoiceExtCheck bit," + "\n";
            _commandLine += "@AbsenteeFee Decimal(9,2)," + "\n";
            _commandLine += "@UseEnterpriseEcoSettings bit," + "\n";
            _commandLine += "@CostCenter VarChar(20)," + "\n";
            _commandLine += "@ResponsibilityNo VarChar(20)," + "\n";
            _commandLine += "@SupplierNo VarChar(20)," + "\n";
            _commandLine += "@ClinicNo VarChar(20)," + "\n";
            _commandLine += "@CATType int," + "\n";
            _commandLine += "@CATShopID VarChar(8)," + "\n";
            _commandLine += "@CATTermID VarChar(8)," + "\n";
            _commandLine += "@IBANNr VarChar(20)," + "\n";
            _commandLine += "@BICCode VarChar(8)," + "\n";
            _commandLine += "@ExportInvoicesForAllBussines bit," + "\n";
            _commandLine += "@ExportFileType tinyint," + "\n";
            // ExportFilePath is the only nvarchar parameter. Every other text parameter is
            // varchar, so only this path keeps characters outside the database code page. It is
            // stored in EconomySettingActor.
            _commandLine += "@ExportFilePath nvarchar(4000)," + "\n";
            _commandLine += "@ExportInvoiceStatus SmallInt," + "\n";
            _commandLine += "@EmailExtraNet varchar(50)," + "\n";
            _commandLine += "@PatDoNotDealWithHygInc bit, " + "\n";
            // From here to the end every parameter has a default, so callers may omit any of them.
            // The three declared = 0 pass 0 into their columns, and the rest pass null.
            _commandLine += "@NorwegianRegisteredCompany bit = null," + "\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0," + "\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null," + "\n";
            _commandLine += "@UseEKelaWarnings bit = 0," + "\n";
            _commandLine += "@UseAdminFee bit = 0," + "\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null," + "\n";
            _commandLine += "@MunterClinicId varchar(4) = null," + "\n";
            _commandLine += "@ChildAllowance Decimal(9,2) = null," + "\n";
            _commandLine += "@KelaId varchar(50) = null," + "\n";
            _commandLine += "@ExportInvoiceDate DateTime = null," + "\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null," + "\n";
            // The closing parenthesis of the parameter list belongs to the last parameter, so a
            // parameter added after it has to take the ) with it, as the later builders do.
            _commandLine += "@CardType SmallInt = null)" + "\n";
            _commandLine += "AS " + "\n";
            // With NOCOUNT OFF, SQL Server sends a row-count message for each INSERT, so the
            // caller gets those messages before the output of SelectBusinessByID.
            _commandLine += "SET NOCOUNT OFF; " + "\n";
            // Both date defaults come from the server clock, not the client, and they are applied
            // before the transaction starts.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()" + "\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()" + "\n";
            // XACT_ABORT ON makes any runtime error in the inserts roll back the whole transaction
            // and stop the batch. A failure in BusinessActor, EconomySettingActor or Address
            // therefore leaves no MainActor row behind, and SelectBusinessByID is never reached.
            _commandLine += "SET XACT_ABORT ON" + "\n";
            _commandLine += "BEGIN TRAN" + "\n";
            // @ActorID links the four inserts. It takes the identity value of the new MainActor
            // row and is written as ActorID or Actor_ID in every later table.
            _commandLine += "Declare @ActorID int" + "\n";
            // ActorType and CreationType get the literals -11 and 1 in the VALUES list rather than
            // parameters, so every business created here carries those two values. @BusinessName
            // is stored in the CompanyName column.
            _commandLine += "INSERT INTO MainActor" + "\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)" + "\n";
            // The 24 values must line up by position with the 24 columns above. Swapping two
            // entries would store data in the wrong column without any error when the types are
            // compatible.
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);" + "\n";
            // @@Identity gives the last identity value created in the session, so this assignment
            // must follow the MainActor insert directly. Putting another insert between them would
            // change the key that the following inserts use.
            _commandLine += "set @ActorID = @@Identity" + "\n";
            _commandLine += " " + "\n";
            _commandLine += "INSERT INTO BusinessActor " + "\n";
            // This fragment ends without \n, so the column list continues on the same SQL line in
            // the next fragment, and the trailing comma keeps the two halves one valid list.
            _commandLine += "    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
            _commandLine += "     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId)" + "\n";
            // The VALUES list is split in the same way and must hold 26 entries in the same order
            // as the 26 BusinessActor columns. Here @useCompanySpecificReportTexts fills the
            // UseCompanySpecificReportTexts column.
            _commandLine += "VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, ";
            _commandLine += "     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId); " + "\n";
            _commandLine += "" + "\n";
            // The fee, day-count, invoice-export and card parameters go into one
            // EconomySettingActor row keyed by the same @ActorID, with 29 columns in this version.
            _commandLine += "INSERT INTO EconomySettingActor " + "\n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType)  " + "\n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType); " + "\n";
            // This line and the next add only whitespace to the generated text and change nothing
            // in the procedure.
            _commandLine += "\t" + "\n";
            _commandLine += "\t\t\t\t\t\t\t\t     " + "\n";
            // The Address row is written only when at least one of Address1, Address2, PostalCode
            // or City is not null. For example, if only City is set, a row is inserted with null
            // Address1, Address2 and PostalCode. If only MunicipalityCode or AddressDiffer is set,
            // no row is written.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin" + "\n";
            // Priority and Name come from literals, not parameters. The key column here is
            // Actor_ID with an underscore, unlike ActorID in the other tables.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)" + "\n";
            _commandLine += "\tend" + "\n";
            _commandLine += "" + "\n";
            // COMMIT runs before the Exec, so SelectBusinessByID is called with @ActorID after the
            // rows are committed, and whatever it returns is the last output the caller receives.
            _commandLine += "COMMIT TRAN" + "\n";
            _commandLine += "Exec SelectBusinessByID @ActorID" + "\n";
            // The finished text reaches the SP only here. The field keeps the same text until the
            // next builder clears it.
            psSP.CommandLine = _commandLine;

            return psSP;
        }

        /// <summary>
        /// This builder is the same as the previous one except for the added BellarenCostCenter
        /// parameter. The parameter is stored in EconomySettingActor.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2700, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2747)]
        public SP InsertBusiness2747()
        {
            // 2700 here is the closing number of InsertBusiness2700, and 2747 is picked up again
            // by InsertBusiness2972, so this builder sits between those two.
            SP psSP = new SP("InsertBusiness", OpusAppVer.Opus71, 2700, "", OpusAppVer.Opus71, 2747);
            // This clears the same shared field as the builder above; without the reset, that
            // builder's text would be prefixed to this one.
            _commandLine = "";

            // Apart from @BellarenCostCenter and its column, the fragments from here on match
            // InsertBusiness2700 exactly. A change to the shared body therefore has to be copied
            // into each builder that should carry it.
            _commandLine += "    " + "CREATE PROCEDURE dbo.InsertBusiness " + "\n";
            _commandLine += "( " + "\n";
            _commandLine += "@BusinessID int," + "\n";
            _commandLine += "@BusinessLicenseID int," + "\n";
            _commandLine += "@RespEmployee_ID int, " + "\n";
            _commandLine += "@Enterprise_ID int, " + "\n";
            _commandLine += "@BusinessName varchar(50), " + "\n";
            _commandLine += "@OrgNo varchar(50) ," + "\n";
            _commandLine += "@Active bit," + "\n";
            _commandLine += "@ActiveLicense bit, " + "\n";
            _commandLine += "@RegDate smalldatetime = null," + "\n";
            _commandLine += "@RevDate smalldatetime = null," + "\n";
            _commandLine += "@Notes varchar(2000) = ''," + "\n";
            _commandLine += "@Home varchar(30), " + "\n";
            _commandLine += "@Work varchar(30), " + "\n";
            _commandLine += "@Fax varchar(30), " + "\n";
            _commandLine += "@Mobile varchar(30), " + "\n";
            // These address parameters have no default, so callers must pass them. Passing null is
            // allowed and is what decides whether the Address insert runs.
            _commandLine += "@Address1 varchar(50)," + "\n";
            _commandLine += "@Address2 varchar(50)," + "\n";
            _commandLine += "@PostalCode varchar(10)," + "\n";
            _commandLine += "@City varchar(50)," + "\n";
            _commandLine += "@MunicipalityCode varchar(4)," + "\n";
            _commandLine += "@AddressDiffer bit," + "\n";
            _commandLine += "@FirstName varchar(50), " + "\n";
            _commandLine += "@LastName varchar(50), " + "\n";
            _commandLine += "@Title varchar(20), " + "\n";
            _commandLine += "@Initials varchar(6)," + "\n";
            _commandLine += "@PersonalNo varchar(40)," + "\n";
            _commandLine += "@Sex tinyint," + "\n";
            _commandLine += "@Profession varchar(50)," + "\n";
            _commandLine += "@Email varchar(50)," + "\n";
            _commandLine += "@BirthDate smalldatetime," + "\n";
            _commandLine += "@ReminderFee Decimal(9,2)," + "\n";
            _commandLine += "@DaysToDue SmallInt," + "\n";
            _commandLine += "@DaysDueToReminder1 SmallInt," + "\n";
            _commandLine += "@DaysDueToReminder2 SmallInt," + "\n";
            _commandLine += "@DaysToDeptRecovery SmallInt," + "\n";
            _commandLine += "@RegistratedCompany bit," + "\n";
            _commandLine += "@AccountType SmallInt," + "\n";
            _commandLine += "@AccountNumber VarChar(20)," + "\n";
            _commandLine += "@MinInterestFee Decimal(9,2)," + "\n";
            _commandLine += "@DaysBeforeInterest SmallInt," + "\n";
            _commandLine += "@UseOCR bit," + "\n";
            _commandLine += "@OCRID VarChar(10)," + "\n";
            _commandLine += "@DeptRecoveryFee Decimal(9,2)," + "\n";
            _commandLine += "@InvoiceFee Decimal(9,2)," + "\n";
            _commandLine += "@PatDealsWithDentInc bit," + "\n";
            _commandLine += "@InterestRate Decimal(9,2)," + "\n";
            _commandLine += "@PaymReceiver SmallInt," + "\n";
            _commandLine += "@DaysReminder SmallInt," + "\n";
            _commandLine += "@ReminderFee2 Decimal(9,2)," + "\n";
            _commandLine += "@MinLoss Decimal(9,2)," + "\n";
            _commandLine += "@AdmFee bit," + "\n";
            _commandLine += "@InvoiceType SmallInt," + "\n";
            _commandLine += "@InvoiceExtCheck bit," + "\n";
            _commandLine += "@AbsenteeFee Decimal(9,2)," + "\n";
            _commandLine += "@UseEnterpriseEcoSettings bit," + "\n";
            // CostCenter is stored in BusinessActor, while BellarenCostCenter, added at the end of
            // this list, is stored in EconomySettingActor. They are separate columns in separate
            // tables.
            _commandLine += "@CostCenter VarChar(20)," + "\n";
            _commandLine += "@ResponsibilityNo VarChar(20)," + "\n";
            _commandLine += "@SupplierNo VarChar(20)," + "\n";
            _commandLine += "@ClinicNo VarChar(20)," + "\n";
            _commandLine += "@CATType int," + "\n";
            _commandLine += "@CATShopID VarChar(8)," + "\n";
            _commandLine += "@CATTermID VarChar(8)," + "\n";
            _commandLine += "@IBANNr VarChar(20)," + "\n";
            _commandLine += "@BICCode VarChar(8)," + "\n";
            _commandLine += "@ExportInvoicesForAllBussines bit," + "\n";
            _commandLine += "@ExportFileType tinyint," + "\n";
            _commandLine += "@ExportFilePath nvarchar(4000)," + "\n";
            _commandLine += "@ExportInvoiceStatus SmallInt," + "\n";
            _commandLine += "@EmailExtraNet varchar(50)," + "\n";
            _commandLine += "@PatDoNotDealWithHygInc bit, " + "\n";
            _commandLine += "@NorwegianRegisteredCompany bit = null," + "\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0," + "\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null," + "\n";
            _commandLine += "@UseEKelaWarnings bit = 0," + "\n";
            _commandLine += "@UseAdminFee bit = 0," + "\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null," + "\n";
            _commandLine += "@MunterClinicId varchar(4) = null," + "\n";
            _commandLine += "@ChildAllowance Decimal(9,2) = null," + "\n";
            _commandLine += "@KelaId varchar(50) = null," + "\n";
            _commandLine += "@ExportInvoiceDate DateTime = null," + "\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null," + "\n";
            // The ) that ended the list after @CardType in InsertBusiness2700 now moves to the new
            // last parameter. Leaving it on this line would end the list early and turn the next
            // line into a syntax error.
            _commandLine += "@CardType SmallInt = null," + "\n";
            // This new parameter defaults to null, so callers that do not pass it store null in
            // BellarenCostCenter.
            _commandLine += "@BellarenCostCenter varchar(20) = null)" + "\n";
            _commandLine += "AS " + "\n";
            _commandLine += "SET NOCOUNT OFF; " + "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()" + "\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()" + "\n";
            // Because of XACT_ABORT, any error in the EconomySettingActor insert, which now
            // includes BellarenCostCenter, also undoes the MainActor and BusinessActor rows
            // already written.
            _commandLine += "SET XACT_ABORT ON" + "\n";
            _commandLine += "BEGIN TRAN" + "\n";
            _commandLine += "Declare @ActorID int" + "\n";
            _commandLine += "INSERT INTO MainActor" + "\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)" + "\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);" + "\n";
            // The key is read before BusinessActor is written, which is what lets all three later
            // inserts use the same value.
            _commandLine += "set @ActorID = @@Identity" + "\n";
            _commandLine += " " + "\n";
            _commandLine += "INSERT INTO BusinessActor " + "\n";
            // BusinessActor keeps the same 26 columns as in InsertBusiness2700; this version
            // changes only EconomySettingActor.
            _commandLine += "    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
            _commandLine += "     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId)" + "\n";
            _commandLine += "VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, ";
            _commandLine += "     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId); " + "\n";
            _commandLine += "" + "\n";
            _commandLine += "INSERT INTO EconomySettingActor " + "\n";
            // BellarenCostCenter is the last column here and @BellarenCostCenter is the last
            // value below. The two lists must stay in step.
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter)  " + "\n";
            // With @BellarenCostCenter appended, this list holds 30 values, matching the 30
            // columns above.
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter); " + "\n";
            _commandLine += "\t" + "\n";
            _commandLine += "\t\t\t\t\t\t\t\t     " + "\n";
            // For example, a call with all four of these null but @MunicipalityCode set writes no
            // Address row, and the municipality code is not stored in any other table.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin" + "\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)" + "\n";
            _commandLine += "\tend" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "COMMIT TRAN" + "\n";
            // The inserts are committed before this line, so an error raised by SelectBusinessByID
            // does not remove the new business.
            _commandLine += "Exec SelectBusinessByID @ActorID" + "\n";
            // The assembled text is handed over here, just as the previous builder does.
            psSP.CommandLine = _commandLine;

            return psSP;
        }

        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 2747, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2972)]
        public SP InsertBusiness2972()
        {
            // 2747 continues from InsertBusiness2747, and the numbers in this call must stay equal
            // to those in the attribute above.
            SP psSP = new SP("InsertBusiness", OpusAppVer.Opus71, 2747, "", OpusAppVer.Opus71, 2972);
            // This clears the shared field again so only this builder's text ends up in the SP.
            _commandLine = "";

            _commandLine += "    " + "CREATE PROCEDURE dbo.InsertBusiness " + "\n";
            _commandLine += "( " + "\n";
            _commandLine += "@BusinessID int," + "\n";
            _commandLine += "@BusinessLicenseID int," + "\n";
            _commandLine += "@RespEmployee_ID int, " + "\n";
            _commandLine += "@Enterprise_ID int, " + "\n";
            _commandLine += "@BusinessName varchar(50), " + "\n";
            _commandLine += "@OrgNo varchar(50) ," + "\n";
            _commandLine += "@Active bit," + "\n";
            _commandLine += "@ActiveLicense bit, " + "\n";
            _commandLine += "@RegDate smalldatetime = null," + "\n";
            _commandLine += "@RevDate smalldatetime = null," + "\n";
            _commandLine += "@Notes varchar(2000) = ''," + "\n";
            _commandLine += "@Home varchar(30), " + "\n";
            _commandLine += "@Work varchar(30), " + "\n";
            _commandLine += "@Fax varchar(30), " + "\n";
            _commandLine += "@Mobile varchar(30), " + "\n";
            _commandLine += "@Address1 varchar(50)," + "\n";
            _commandLine += "@Address2 varchar(50)," + "\n";
            _commandLine += "@PostalCode varchar(10)," + "\n";
            _commandLine += "@City varchar(50)," + "\n";
            _commandLine += "@MunicipalityCode varchar(4)," + "\n";
            _commandLine += "@AddressDiffer bit," + "\n";
            _commandLine += "@FirstName varchar(50), " + "\n";
            _commandLine += "@LastName varchar(50), " + "\n";
            _commandLine += "@Title varchar(20), " + "\n";
            _commandLine += "@Initials varchar(6)," + "\n";
            _commandLine += "@PersonalNo varchar(40)," + "\n";
            _commandLine += "@Sex tinyint," + "\n";
            _commandLine += "@Profession varchar(50)," + "\n";
            _commandLine += "@Email varchar(50)," + "\n";
            _commandLine += "@BirthDate smalldatetime," + "\n";
            _commandLine += "@ReminderFee Decimal(9,2)," + "\n";
            _commandLine += "@DaysToDue SmallInt," + "\n";
            _commandLine += "@DaysDueToReminder1 SmallInt," + "\n";
            _commandLine += "@DaysDueToReminder2 SmallInt," + "\n";
            _commandLine += "@DaysToDeptRecovery SmallInt," + "\n";
            _commandLine += "@RegistratedCompany bit," + "\n";
            _commandLine += "@AccountType SmallInt," + "\n";
            _commandLine += "@AccountNumber VarChar(20)," + "\n";
            _commandLine += "@MinInterestFee Decimal(9,2)," + "\n";
            _commandLine += "@DaysBeforeInterest SmallInt," + "\n";
            _commandLine += "@UseOCR bit," + "\n";
            _commandLine += "@OCRID VarChar(10)," + "\n";
            _commandLine += "@DeptRecoveryFee Decimal(9,2)," + "\n";
            _commandLine += "@InvoiceFee Decimal(9,2)," + "\n";
            _commandLine += "@PatDealsWithDentInc bit," + "\n";
            _commandLine += "@InterestRate Decimal(9,2)," + "\n";
            _commandLine += "@PaymReceiver SmallInt," + "\n";
            _commandLine += "@DaysReminder SmallInt," + "\n";
            _commandLine += "@ReminderFee2 Decimal(9,2)," + "\n";
            _commandLine += "@MinLoss Decimal(9,2)," + "\n";
            _commandLine += "@AdmFee bit," + "\n";
            _commandLine += "@InvoiceType SmallInt," + "\n";
            _commandLine += "@InvoiceExtCheck bit," + "\n";
            _commandLine += "@AbsenteeFee Decimal(9,2)," + "\n";
            _commandLine += "@UseEnterpriseEcoSettings bit," + "\n";
            // CostCenter, ResponsibilityNo, SupplierNo and ClinicNo are each VarChar(20), the same
            // size as the new @SubunitNumber, and all five are stored in BusinessActor.
            _commandLine += "@CostCenter VarChar(20)," + "\n";
            _commandLine += "@ResponsibilityNo VarChar(20)," + "\n";
            _commandLine += "@SupplierNo VarChar(20)," + "\n";
            _commandLine += "@ClinicNo VarChar(20)," + "\n";
            _commandLine += "@CATType int," + "\n";
            _commandLine += "@CATShopID VarChar(8)," + "\n";
            _commandLine += "@CATTermID VarChar(8)," + "\n";
            _commandLine += "@IBANNr VarChar(20)," + "\n";
            _commandLine += "@BICCode VarChar(8)," + "\n";
            _commandLine += "@ExportInvoicesForAllBussines bit," + "\n";
            _commandLine += "@ExportFileType tinyint," + "\n";
            _commandLine += "@ExportFilePath nvarchar(4000)," + "\n";
            _commandLine += "@ExportInvoiceStatus SmallInt," + "\n";
            _commandLine += "@EmailExtraNet varchar(50)," + "\n";
            _commandLine += "@PatDoNotDealWithHygInc bit, " + "\n";
            // @NorwegianRegisteredCompany is a bit that defaults to null, so omitting it passes
            // null rather than 0, unlike @useCompanySpecificReportTexts on the next line.
            _commandLine += "@NorwegianRegisteredCompany bit = null," + "\n";
            _commandLine += "@useCompanySpecificReportTexts bit = 0," + "\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null," + "\n";
            _commandLine += "@UseEKelaWarnings bit = 0," + "\n";
            _commandLine += "@UseAdminFee bit = 0," + "\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null," + "\n";
            _commandLine += "@MunterClinicId varchar(4) = null," + "\n";
            _commandLine += "@ChildAllowance Decimal(9,2) = null," + "\n";
            _commandLine += "@KelaId varchar(50) = null," + "\n";
            _commandLine += "@ExportInvoiceDate DateTime = null," + "\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null," + "\n";
            _commandLine += "@CardType SmallInt = null," + "\n";
            // @BellarenCostCenter now ends with a comma because @SubunitNumber follows it, and the
            // closing ) moves down to that new last parameter.
            _commandLine += "@BellarenCostCenter varchar(20) = null," + "\n";
            // Because SubunitNumber defaults to null, a caller built for the InsertBusiness2747
            // parameter list can run this version unchanged and gets null in
            // BusinessActor.SubunitNumber.
            _commandLine += "@SubunitNumber varchar(20) = null)" + "\n";
            _commandLine += "AS " + "\n";
            _commandLine += "SET NOCOUNT OFF; " + "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()" + "\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()" + "\n";
            _commandLine += "SET XACT_ABORT ON" + "\n";
            // The transaction covers everything from here to COMMIT TRAN. No explicit ROLLBACK
            // appears, so undoing the work on error depends on the XACT_ABORT setting just above.
            _commandLine += "BEGIN TRAN" + "\n";
            _commandLine += "Declare @ActorID int" + "\n";
            _commandLine += "INSERT INTO MainActor" + "\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)" + "\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);" + "\n";
            // @ActorID now also keys the BusinessActor row that carries SubunitNumber, so this
            // assignment must still come straight after the MainActor insert.
            _commandLine += "set @ActorID = @@Identity" + "\n";
            _commandLine += " " + "\n";
            _commandLine += "INSERT INTO BusinessActor " + "\n";
            _commandLine += "    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,";
            // SubunitNumber is the 27th column. @SubunitNumber must stay the 27th entry in the
            // VALUES fragments below, which are split across two fragments in the same way.
            _commandLine += "     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId, SubunitNumber)" + "\n";
            _commandLine += "VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, ";
            // The list closes with @KelaId followed by @SubunitNumber, giving 27 values for the 27
            // columns.
            _commandLine += "     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId, @SubunitNumber); " + "\n";
            _commandLine += "" + "\n";
            _commandLine += "INSERT INTO EconomySettingActor " + "\n";
            // EconomySettingActor is unchanged from InsertBusiness2747 and still ends with
            // BellarenCostCenter, 30 columns in all.
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter)  " + "\n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter); " + "\n";
            _commandLine += "\t" + "\n";
            _commandLine += "\t\t\t\t\t\t\t\t     " + "\n";
            // This uses the same address rule as the earlier builders; SubunitNumber plays no part
            // in whether the Address row is written.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin" + "\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)" + "\n";
            _commandLine += "\tend" + "\n";
            _commandLine += "" + "\n";
            _commandLine += "COMMIT TRAN" + "\n";
            // The new key is passed to SelectBusinessByID after the commit, as in the two builders
            // above.
            _commandLine += "Exec SelectBusinessByID @ActorID" + "\n";
            // CommandLine receives the complete text, including the SubunitNumber changes.
            psSP.CommandLine = _commandLine;

            return psSP;
        }

    }
}
