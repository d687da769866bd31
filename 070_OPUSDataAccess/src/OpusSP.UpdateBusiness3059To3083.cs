/*
 * Produces two successive definitions of the dbo.UpdateBusiness stored procedure, each returned as
 * an SP object that holds the full CREATE PROCEDURE text and an Opus71 build range. The ranges
 * chain: the first runs from 2998 to 3059, and the second starts at 3059 and ends at 3083. Both
 * scripts save one business across MainActor, AccountingSystem, BusinessActor, EconomySettingActor
 * and Address inside a single transaction. They then return the business by calling another
 * procedure. The first method builds its text in the shared _commandLine field, while the second
 * uses a local string and leaves that field alone.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region UpdateBusiness3059
        /// <summary>
        /// The name and both version/build pairs here (Opus71 2998 and Opus71 3059) repeat those
        /// passed to the SP constructor below, so a change to one needs the same change to the
        /// other.
        /// </summary>
        [OpusDB("UpdateBusiness", 805,
            OpusAppVer.Opus71, 2998,
            OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3059)]
        public SP UpdateBusiness3059()
        {
            SP ospSP;

            // The first argument is also the name of the procedure the script creates, and the two
            // version/build pairs match the attribute.
            ospSP = new SP("UpdateBusiness", OpusAppVer.Opus71, 2998, "", OpusAppVer.Opus71, 3059);

            // _commandLine is a class field, not a local, so it is cleared first; without this the
            // new script would be appended to whatever an earlier builder left in it.
            _commandLine = "";
            // The text uses a plain CREATE, so executing it fails if a procedure named
            // dbo.UpdateBusiness already exists at that moment.
            _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            // Every parameter up to @PatDoNotDealWithHygInc has no default, except @RevDate and
            // @Notes, so a call that omits one of them is rejected by SQL Server.
            _commandLine += "@BusinessID [int],\n";
            _commandLine += "@BusinessLicenseID int,\n";
            // The caller passes back the timestamp value it read earlier; the body only compares
            // it and never writes it.
            _commandLine += "@TS_Business timestamp, \n";
            _commandLine += "@RespEmployee_ID [int],\n";
            _commandLine += "@Enterprise_ID [int],\n";
            _commandLine += "@BusinessName [varchar](50),\n";
            _commandLine += "@OrgNo [varchar](50),\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit,\n";
            // @RevDate may be omitted or passed as null; the body then replaces it with the
            // server's current time before anything is written.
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
            // This flag decides whether EconomySettingActor is written and which procedure
            // produces the result. A null flag acts like 0, because a comparison with null is
            // never true.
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
            // The parameters from here to the end have defaults, so callers may omit them. An
            // omitted one still overwrites its column with the default: leaving out @SFM writes 0
            // into BusinessActor.SFM, and leaving out @EKelaFee writes NULL when economy settings
            // are saved.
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
            _commandLine += "@CardType SmallInt = null,\n";
            _commandLine += "@BellarenCostCenter varchar(20) = null,\n";
            _commandLine += "@SubunitNumber varchar(20) = null,\n";
            _commandLine += "@AutogenHygien bit = 0,\n";
            _commandLine += "@AutogenAmount Decimal(9,2) = null,\n";
            _commandLine += "@AutogenProductNo SmallInt = null,\n";
            _commandLine += "@SFM bit = 0, \n";
            // This line closes the parameter list; a new parameter goes before the parenthesis,
            // and this line then needs a trailing comma.
            _commandLine += "@OrgNrHealthID varchar(20) = null)\n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, each statement reports its affected-row count to the client.
            _commandLine += "SET NOCOUNT OFF; \n";
            // getDate() returns a datetime; assigning it to the smalldatetime parameter rounds it
            // to the minute.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // The transaction covers the timestamp check and every write below, and it is
            // committed before the result procedure runs.
            _commandLine += "BEGIN TRAN\n";
            // This is an optimistic concurrency check. MainActor, AccountingSystem and the rows
            // after them are written only when the caller's timestamp still matches the stored row.
            // If another save happened in between, all these writes are silently skipped and no
            // error is raised.
            _commandLine += "IF EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business)\n";
            _commandLine += "BEGIN \n";
            _commandLine += "\tUPDATE MainActor \n";
            // Every listed column is overwritten, so passing null for a field such as @Email
            // clears the stored value. CompanyName is filled from @BusinessName.
            _commandLine += "   SET Notes = @Notes, Active = @Active, RevDate = @RevDate, CompanyName = @BusinessName, OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE ActorID = @BusinessID; \n";
            // AccountingSystem is keyed by @BusinessLicenseID, not @BusinessID, so the name is
            // copied to whichever accounting row that id selects. If no row matches, nothing
            // changes and no error is raised.
            _commandLine += "\tUPDATE AccountingSystem \n";
            _commandLine += "   SET CompanyName = @BusinessName \n";
            _commandLine += "\tWHERE Accounting_ID = @BusinessLicenseID; \n";
            // This update sits inside the timestamp block. It therefore runs only when the
            // timestamp matched, and every column listed is overwritten with the supplied
            // values, including nulls.
            _commandLine += "\tUPDATE BusinessActor\n";
            // Unlike EconomySettingActor and Address below, no row is inserted here; if
            // BusinessActor has no row for this id, the update writes nothing.
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode, ";
            // These strings continue a single SET list and are joined without a line break, so
            // each one except the last must end with a comma.
            _commandLine += "       NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId, ";
            _commandLine += "       ChildAllowance = @ChildAllowance, KelaId = @KelaId, SubunitNumber = @SubunitNumber, SFM = @SFM, OrgNrHealthID = @OrgNrHealthID ";
            _commandLine += "\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            // Still inside the timestamp block. The row is written only when @UpdateEcoSettings is
            // 1: an existing row is updated and a missing one is inserted. With the flag at 0, the
            // stored settings stay as they are, even if the fee and day parameters carry values.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines,\n";
            _commandLine += "            ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare, CardType = @CardType, BellarenCostCenter = @BellarenCostCenter, AutogenHygien = @AutogenHygien, AutogenAmount = @AutogenAmount, AutogenProductNo = @AutogenProductNo \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            // The else branch checks the flag again, so with the flag at 0 and no existing row,
            // nothing is inserted.
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            // The column list and the VALUES list are matched by position, so a new setting must
            // be added to both at the same place.
            _commandLine += "              (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter, AutogenHygien, AutogenAmount, AutogenProductNo) \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter, @AutogenHygien, @AutogenAmount, @AutogenProductNo) \n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // Address is matched on Actor_ID alone, so if several rows belong to this business,
            // every one of them receives the same values.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // A missing address is created only when at least one of Address1, Address2,
            // PostalCode or City is non-null; MunicipalityCode or AddressDiffer alone never
            // creates a row. The new row gets Priority 1 and an empty Name.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "END \n";
            // The commit runs on both paths, including when the timestamp check skipped every
            // write.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // This runs after the commit and outside the timestamp block, so the caller receives a
            // result on both paths. The flag chooses the procedure: 1 calls
            // GetBusinessWithEcoSettings, while 0 or null calls SelectBusinessByID.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";

            // The finished script is stored on the SP object, which the method returns along with
            // the range set in its constructor.
            ospSP.CommandLine = _commandLine;
            return ospSP;
        }
        #endregion
        #region UpdateBusiness3083
        /// <summary>
        /// Its starting build, 3059, is the ending build of UpdateBusiness3059 above, and the
        /// constructor below repeats the same 3059-to-3083 range.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 3059, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3083)]
        public SP UpdateBusiness3083()
        {
            string sqlCreate;
            SP ospSP;

            ospSP = new SP("UpdateBusiness", OpusAppVer.Opus71, 3059, "", OpusAppVer.Opus71, 3083);

            // Same statements as UpdateBusiness3059, plus @PaymentRejectDate and @PaymentReject,
            // both defaulting to null. Both are written to EconomySettingActor in the update
            // branch and the insert branch. Because the defaults are null, a caller that saves
            // economy settings without passing them sets both columns to NULL. As a verbatim
            // string, the text keeps the source file's line breaks and begins with an empty line,
            // so the parameter and SET lists need no manual newline or comma handling between
            // strings.
            sqlCreate = @"
CREATE PROCEDURE dbo.UpdateBusiness
(
@BusinessID [int],
@BusinessLicenseID int,
@TS_Business timestamp, 
@RespEmployee_ID [int],
@Enterprise_ID [int],
@BusinessName [varchar](50),
@OrgNo [varchar](50),
@Active bit,
@ActiveLicense bit,
@RevDate smalldatetime = null,
@Notes varchar(2000) = '' ,
@Home varchar(30), 
@Work varchar(30), 
@Fax varchar(30), 
@Mobile varchar(30), 
@Address1 varchar(50),
@Address2 varchar(50),
@PostalCode varchar(10),
@City varchar(50),
@MunicipalityCode varchar(4),
@AddressDiffer bit,
@FirstName varchar(50), 
@LastName varchar(50), 
@Title varchar(20), 
@Initials varchar(6),
@PersonalNo varchar(40),
@Sex tinyint,
@Profession varchar(50),
@Email varchar(50),
@BirthDate smalldatetime,
@ReminderFee Decimal(9,2),
@DaysToDue SmallInt,
@DaysDueToReminder1 SmallInt,
@DaysDueToReminder2 SmallInt,
@DaysToDeptRecovery SmallInt,
@RegistratedCompany bit,
@AccountType SmallInt,
@AccountNumber VarChar(20),
@MinInterestFee Decimal(9,2),
@DaysBeforeInterest SmallInt,
@UseOCR bit,
@OCRID VarChar(10),
@DeptRecoveryFee Decimal(9,2),
@InvoiceFee Decimal(9,2),
@PatDealsWithDentInc bit,
@InterestRate Decimal(9,2),
@PaymReceiver SmallInt,
@DaysReminder SmallInt,
@ReminderFee2 Decimal(9,2),
@MinLoss Decimal(9,2),
@AdmFee bit,
@InvoiceType SmallInt,
@InvoiceExtCheck bit,
@AbsenteeFee Decimal(9,2),
@UseEnterpriseEcoSettings VarChar(20),
@UpdateEcoSettings bit,
@CostCenter VarChar(20),
@ResponsibilityNo VarChar(20),
@SupplierNo VarChar(20),
@ClinicNo VarChar(20),
@CATType int,
@CATShopID VarChar(8),
@CATTermID VarChar(8),
@IBANNr VarChar(20),
@BICCode VarChar(8),
@ExportInvoicesForAllBussines bit,
@ExportFileType tinyint,
@ExportFilePath nvarchar(4000),
@ExportInvoiceStatus SmallInt,
@EmailExtraNet varchar(50),
@PatDoNotDealWithHygInc bit,
@NorwegianRegisteredCompany bit = null,
@useCompanySpecificReportTexts bit = 0,
@EKelaFee Decimal(9,2) = null,
@UseEKelaWarnings bit = 0,
@UseAdminFee bit = 0,
@StandardAdminFee Decimal(9,2) = null,
@MunterClinicId varchar(4) = null,
@ChildAllowance Decimal(9,2) = null,
@KelaId varchar(50) = null, 
@ExportInvoiceDate DateTime = null,
@RollbackFeesForCredicare Bit = null,
@CardType SmallInt = null,
@BellarenCostCenter varchar(20) = null,
@SubunitNumber varchar(20) = null,
@AutogenHygien bit = 0,
@AutogenAmount Decimal(9,2) = null,
@AutogenProductNo SmallInt = null,
@SFM bit = 0, 
@OrgNrHealthID varchar(20) = null,
@PaymentRejectDate SmallDateTime = null,
@PaymentReject Bit = null
)
AS 
SET NOCOUNT OFF; 
if (@RevDate is null)  set @RevDate = getDate()
BEGIN TRAN
IF EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business)
BEGIN 
    UPDATE MainActor 
   SET Notes = @Notes, Active = @Active, RevDate = @RevDate, CompanyName = @BusinessName, OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet 
    WHERE ActorID = @BusinessID; 
    UPDATE AccountingSystem 
   SET CompanyName = @BusinessName 
    WHERE Accounting_ID = @BusinessLicenseID; 
    UPDATE BusinessActor
        SET  ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID, CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode,
        NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId,
        ChildAllowance = @ChildAllowance, KelaId = @KelaId, SubunitNumber = @SubunitNumber, SFM = @SFM, OrgNrHealthID = @OrgNrHealthID
    WHERE   ActorID = @BusinessID

IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin
    UPDATE    EconomySettingActor 
        SET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines,
            ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare, CardType = @CardType, BellarenCostCenter = @BellarenCostCenter, AutogenHygien = @AutogenHygien, AutogenAmount = @AutogenAmount, AutogenProductNo = @AutogenProductNo, PaymentRejectDate = @PaymentRejectDate, PaymentReject = @PaymentReject
    WHERE     ActorID = @BusinessID
end
else IF @updateEcoSettings = 1 begin 
    INSERT INTO EconomySettingActor 
              (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter, AutogenHygien, AutogenAmount, AutogenProductNo, PaymentRejectDate, PaymentReject) 
    VALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter, @AutogenHygien, @AutogenAmount, @AutogenProductNo, @PaymentRejectDate, @PaymentReject) 
end

if exists (select Actor_ID from Address where Actor_ID = @BusinessID) begin
        update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City = @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID
        end
    else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin
    insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)
    end

END 
Commit tran

IF @updateEcoSettings = 1
     exec GetBusinessWithEcoSettings @BusinessID   
ELSE
     exec SelectBusinessByID @BusinessID
";

            // Only the local script is assigned here, so _commandLine keeps whatever value it held
            // before this call.
            ospSP.CommandLine = sqlCreate;
            return ospSP;
        }
        #endregion
    }
}
