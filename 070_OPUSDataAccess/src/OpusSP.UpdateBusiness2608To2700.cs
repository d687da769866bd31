/*
 * Builds the T-SQL text of the dbo.UpdateBusiness stored procedure in two forms, each returned as
 * an SP object whose CommandLine holds a CREATE PROCEDURE script. Each method clears the shared
 * _commandLine field, appends the header, parameter list and body piece by piece, then copies the
 * finished string into the SP it made. The generated procedure checks a caller-supplied timestamp,
 * then, inside one transaction, updates the business's MainActor and BusinessActor rows and
 * upserts its economy settings and address. Finally it returns the business by calling another
 * procedure. In what the SQL does, the two methods differ only in that UpdateBusiness2700 also
 * renames the matching AccountingSystem row.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {

        /// <summary>
        /// Returns the procedure script whose attribute and SP both carry the numbers 2447 and
        /// 2608. The 2608 it ends on is the number UpdateBusiness2700 starts from, so the two
        /// methods form a chain.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2447, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2608)]
        public SP UpdateBusiness2608()
        {

            // The name and the numbers passed here repeat those in the attribute above, with an
            // empty string between the two number pairs.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 2447, "", OpusAppVer.Opus71, 2608);

            // The field is shared by every script builder in this class, so it is cleared first;
            // otherwise text from an earlier call would be prefixed to this script.
            this._commandLine = "";
            // The script only creates the procedure; nothing in this method drops an existing
            // dbo.UpdateBusiness first.
            this._commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
            
            #region
            // Parameters up to @PatDoNotDealWithHygInc have no default except @RevDate and @Notes,
            // so SQL Server rejects a call that leaves any of them out. Each fragment ends with a
            // comma and newline, so a new parameter must keep that form, and only the last one may
            // end with the closing parenthesis.
            _commandLine+="(\n";
            _commandLine+="@BusinessID [int],\n";
            _commandLine+="@BusinessLicenseID int,\n";
            _commandLine+="@TS_Business timestamp, \n";
            _commandLine+="@RespEmployee_ID [int],\n";
            _commandLine+="@Enterprise_ID [int],\n";
            _commandLine+="@BusinessName [varchar](50),\n";
            _commandLine+="@OrgNo [varchar](50),\n";
            _commandLine+="@Active bit,\n";
            _commandLine+="@ActiveLicense bit,\n";
            // A default of null lets callers omit the revision date; the body then replaces it
            // with the server's current time.
            _commandLine+="@RevDate smalldatetime = null,\n";
            // When omitted, Notes is stored as an empty string rather than null.
            _commandLine+="@Notes varchar(2000) = '' ,\n";
            _commandLine+="@Home varchar(30), \n";
            _commandLine+="@Work varchar(30), \n";
            _commandLine+="@Fax varchar(30), \n";
            _commandLine+="@Mobile varchar(30), \n";
            _commandLine+="@Address1 varchar(50),\n";
            _commandLine+="@Address2 varchar(50),\n";
            _commandLine+="@PostalCode varchar(10),\n";
            _commandLine+="@City varchar(50),\n";
            _commandLine+="@MunicipalityCode varchar(4),\n";
            _commandLine+="@AddressDiffer bit,\n";
            _commandLine+="@FirstName varchar(50), \n";
            _commandLine+="@LastName varchar(50), \n";
            _commandLine+="@Title varchar(20), \n";
            _commandLine+="@Initials varchar(6),\n";
            _commandLine+="@PersonalNo varchar(40),\n";
            _commandLine+="@Sex tinyint,\n";
            _commandLine+="@Profession varchar(50),\n";
            _commandLine+="@Email varchar(50),\n";
            _commandLine+="@BirthDate smalldatetime,\n";
            _commandLine+="@ReminderFee Decimal(9,2),\n";
            _commandLine+="@DaysToDue SmallInt,\n";
            _commandLine+="@DaysDueToReminder1 SmallInt,\n";
            _commandLine+="@DaysDueToReminder2 SmallInt,\n";
            _commandLine+="@DaysToDeptRecovery SmallInt,\n";
            _commandLine+="@RegistratedCompany bit,\n";
            _commandLine+="@AccountType SmallInt,\n";
            _commandLine+="@AccountNumber VarChar(20),\n";
            _commandLine+="@MinInterestFee Decimal(9,2),\n";
            _commandLine+="@DaysBeforeInterest SmallInt,\n";
            _commandLine+="@UseOCR bit,\n";
            _commandLine+="@OCRID VarChar(10),\n";
            _commandLine+="@DeptRecoveryFee Decimal(9,2),\n";
            _commandLine+="@InvoiceFee Decimal(9,2),\n";
            _commandLine+="@PatDealsWithDentInc bit,\n";
            _commandLine+="@InterestRate Decimal(9,2),\n";
            _commandLine+="@PaymReceiver SmallInt,\n";
            _commandLine+="@DaysReminder SmallInt,\n";
            _commandLine+="@ReminderFee2 Decimal(9,2),\n";
            _commandLine+="@MinLoss Decimal(9,2),\n";
            _commandLine+="@AdmFee bit,\n";
            _commandLine+="@InvoiceType SmallInt,\n";
            _commandLine+="@InvoiceExtCheck bit,\n";
            _commandLine+="@AbsenteeFee Decimal(9,2),\n";
            _commandLine+="@UseEnterpriseEcoSettings VarChar(20),\n";
            _commandLine+="@UpdateEcoSettings bit,\n";
            _commandLine+="@CostCenter VarChar(20),\n";
            _commandLine+="@ResponsibilityNo VarChar(20),\n";
            _commandLine+="@SupplierNo VarChar(20),\n";
            _commandLine+="@ClinicNo VarChar(20),\n";
            _commandLine+="@CATType int,\n";
            _commandLine+="@CATShopID VarChar(8),\n";
            _commandLine+="@CATTermID VarChar(8),\n";
            _commandLine+="@IBANNr VarChar(20),\n";
            _commandLine+="@BICCode VarChar(8),\n";
            _commandLine+="@ExportInvoicesForAllBussines bit,\n";
            _commandLine+="@ExportFileType tinyint,\n";
            _commandLine+="@ExportFilePath nvarchar(4000),\n";
            _commandLine+="@ExportInvoiceStatus SmallInt,\n";
            _commandLine+="@EmailExtraNet varchar(50),\n";
            _commandLine+="@PatDoNotDealWithHygInc bit,\n";
            // From here on, every parameter has a default, so callers may leave these out. Bits
            // default to 0 and the rest to null, and those values are then written to the columns.
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";
            

            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            _commandLine += "@UseEKelaWarnings bit = 0,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
            _commandLine += "@MunterClinicId varchar(4) = null,\n";
            _commandLine += "@ChildAllowance Decimal(9,2) = null,\n";
            _commandLine += "@KelaId varchar(50) = null, \n";
            _commandLine += "@ExportInvoiceDate DateTime = null,\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null,\n";
            // The closing parenthesis ends the parameter list, so a parameter added after
            // @CardType must move it.
            _commandLine += "@CardType SmallInt = null)\n";
            

            _commandLine+="AS \n";
            // With NOCOUNT off, each UPDATE and INSERT below sends its affected-row count back to
            // the client.
            _commandLine+="SET NOCOUNT OFF; \n";
            // Example: a call without @RevDate made at 14:05:40 stores that moment in
            // MainActor.RevDate, rounded to the minute by smalldatetime.
            _commandLine+="if (@RevDate is null)  set @RevDate = getDate()\n";
            // The transaction spans every write below, and the commit follows the timestamp block,
            // so the transaction is committed even when the timestamp did not match and nothing
            // was written.
            _commandLine+="BEGIN TRAN\n";
            // The timestamp check is for optimistic concurrency. Its begin opens a block that ends
            // before the commit, so the MainActor update and the BusinessActor, economy and address
            // statements below run only when the timestamp matched.
            _commandLine+="if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine+="\t\t\n";
            // Overwrites every listed MainActor column with the supplied value, including nulls,
            // so the caller must send the full current record and not only the changed fields.
            _commandLine+="\tUPDATE    MainActor \n";
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine+="\tWHERE     ActorID = @BusinessID\n";
            _commandLine+="\n";
            // Each appended SET fragment ends in ", " so the next fragment continues the same
            // column list.
            _commandLine+="\tUPDATE BusinessActor\n";
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode, ";
            _commandLine += "       NorwegianRegisteredCompany = @NorwegianRegisteredCompany, " +
                            "UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId, ";
            // The last assignment has no trailing comma; a column added after KelaId needs a comma
            // placed before it.
            _commandLine += "       ChildAllowance = @ChildAllowance, KelaId = @KelaId ";

            // The newline keeps the last assignment and the WHERE keyword apart.
            _commandLine+="\n";
            _commandLine+="\tWHERE   ActorID = @BusinessID\n";
            _commandLine+="\n";
            // The settings row is updated only when it already exists and @updateEcoSettings is 1.
            // Example: if the flag is 0 or null, both this branch and the insert branch are
            // skipped, and the economy settings stay as they are.
            _commandLine+="IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare, CardType = @CardType \n";
            _commandLine+="\tWHERE     ActorID = @BusinessID\n";
            _commandLine+="end\n";
            // Reached when no settings row exists yet. With the flag set to 1, a new row keyed by
            // @BusinessID is inserted, so one business ends up with one settings row created here.
            _commandLine+="else IF @updateEcoSettings = 1 begin \n";
            _commandLine+="\tINSERT INTO EconomySettingActor \n";
            // The column list and the VALUES list must stay in the same order and count; a column
            // added to one must be added at the same position in the other.
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType)  \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType)\n";
            _commandLine+="end\n";
            _commandLine +="\n";
            // If the actor already has Address rows, every row with that Actor_ID gets the
            // supplied values, whichever priority it has.
            _commandLine+="if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine+="\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine+="\t\tend\n";
            // A new address is inserted only when at least one of Address1, Address2, PostalCode
            // or City is non-null. Example: a call with only @MunicipalityCode set and no existing
            // address inserts nothing.
            _commandLine+="\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The inserted row gets priority 1 and an empty Name.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // This end closes the timestamp block opened above. Any statement added after it runs
            // even when the timestamp check failed.
            _commandLine += "end\n";
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // The result set is produced after the commit and outside the timestamp check, so a
            // call with a stale timestamp still returns the business's current data. Example: with
            // @updateEcoSettings null, the condition is not true, and SelectBusinessByID runs.
            _commandLine+="IF @updateEcoSettings  = 1\n";
            _commandLine+="     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine+="ELSE\n";
            _commandLine+="     exec SelectBusinessByID @BusinessID\n";
            #endregion

            // The finished script is handed to the SP object, which is the only result;
            // _commandLine keeps the same text until the next builder clears it.
            sp.CommandLine = this._commandLine;

            return sp;
        }


        /// <summary>
        /// Returns the procedure script tagged with 2608 and 2700. It has the same parameters,
        /// transaction, economy and address logic as UpdateBusiness2608, plus an AccountingSystem
        /// update inside the timestamp block.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2608, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2700)]
        public SP UpdateBusiness2700()
        {
            // As in UpdateBusiness2608, the numbers given to SP repeat those in the attribute
            // above.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 2608, "", OpusAppVer.Opus71, 2700);

            // Cleared for the same reason as in UpdateBusiness2608, so this script does not
            // inherit that method's text.
            this._commandLine = "";
            this._commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";

            #region
            // The parameter list matches UpdateBusiness2608 entry for entry, so callers pass the
            // same arguments to either form of the procedure.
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
            _commandLine += "@ExportInvoiceStatus SmallInt,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            _commandLine += "@PatDoNotDealWithHygInc bit,\n";
            _commandLine += "@NorwegianRegisteredCompany bit = null,\n";


            _commandLine += "@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine += "@EKelaFee Decimal(9,2) = null,\n";
            _commandLine += "@UseEKelaWarnings bit = 0,\n";
            _commandLine += "@UseAdminFee bit = 0,\n";
            _commandLine += "@StandardAdminFee Decimal(9,2) = null,\n";
            _commandLine += "@MunterClinicId varchar(4) = null,\n";
            _commandLine += "@ChildAllowance Decimal(9,2) = null,\n";
            _commandLine += "@KelaId varchar(50) = null, \n";
            _commandLine += "@ExportInvoiceDate DateTime = null,\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null,\n";
            _commandLine += "@CardType SmallInt = null)\n";


            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            // An omitted @RevDate is filled with the server's current time before the transaction
            // starts, as in the other form.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "BEGIN TRAN\n";
            
            // Here BEGIN/END puts the MainActor update, the AccountingSystem update and the
            // BusinessActor, economy and address changes below under the timestamp check.
            _commandLine += "IF EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business)\n";
            _commandLine += "BEGIN \n";
            // Same MainActor column set as UpdateBusiness2608; a semicolon now ends the statement.
            _commandLine += "\tUPDATE MainActor \n";
            _commandLine += "   SET Notes = @Notes, Active = @Active, RevDate = @RevDate, CompanyName = @BusinessName, OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE ActorID = @BusinessID; \n";
            // Copies the new business name to the AccountingSystem row whose Accounting_ID equals
            // @BusinessLicenseID. When no such row exists, the update affects zero rows and the
            // procedure goes on.
            _commandLine += "\tUPDATE AccountingSystem \n";
            _commandLine += "   SET CompanyName = @BusinessName \n";
            _commandLine += "\tWHERE Accounting_ID = @BusinessLicenseID; \n";

            // This statement runs inside the timestamp block.
            _commandLine += "\tUPDATE BusinessActor\n";
            // Same BusinessActor column list as in the other method; each fragment again ends in
            // ", " until the KelaId assignment.
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode, ";
            _commandLine += "       NorwegianRegisteredCompany = @NorwegianRegisteredCompany, " +
                            "UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId, ";
            _commandLine += "       ChildAllowance = @ChildAllowance, KelaId = @KelaId ";

            _commandLine += "\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            // Economy settings follow the same update-or-insert rule: update when a row exists and
            // the flag is 1, insert when none exists and the flag is 1, otherwise leave them
            // unchanged.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare, CardType = @CardType \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            // Column and VALUES lists must stay aligned in order and count, as in
            // UpdateBusiness2608.
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType)  \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // An existing address is overwritten on all of the actor's Address rows; otherwise a
            // priority-1 row is inserted only when one of the four main address fields is
            // non-null.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // This END closes the BEGIN opened after the timestamp check; statements placed after
            // it run whether or not the timestamp matched.
            _commandLine += "END \n";
            // The commit runs on every path, including the one where the timestamp check failed
            // and nothing was changed.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // The business is returned after the commit in either case. GetBusinessWithEcoSettings
            // is called only when the flag is 1; otherwise SelectBusinessByID is.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";
            #endregion

            // The SP returned here carries the complete script; _commandLine still holds the same
            // text until another builder resets it.
            sp.CommandLine = this._commandLine;

            return sp;
        }

    }
}
