/*
 * Builds, as plain text, two successive definitions of the dbo.UpdateBusiness stored procedure and
 * returns each wrapped in an SP object whose CommandLine holds the CREATE PROCEDURE script. Each
 * builder clears the shared _commandLine field, appends the script piece by piece, and then copies
 * the text into the SP it created. The scripted procedure checks the caller's row version against
 * MainActor inside a transaction. It then updates MainActor and BusinessActor, updates or inserts
 * the economy settings and the address, commits, and returns the business through one of two other
 * procedures. The second builder differs only by an added @ChildAllowance parameter written to
 * BusinessActor, and its range starts at 2389, where the first one ends.
 */
using System;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Stored procedures...
    /// </summary>
    partial class OpusSP
	{
/***********BUSINESS MANAGER******************************/

        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2354, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2389)]
        public DataAccess.SP UpdateBusiness2389()
        {
            // The SP gets the same name and version range as the attribute. The script text is
            // attached to it only at the end, after all the appends.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 2354, "", OpusAppVer.Opus71, 2389);

            // _commandLine is a field shared by the builders of this partial class, so it is
            // emptied first. Without this, text left from a previous build would sit in front of
            // the CREATE statement.
            _commandLine=string.Empty;
            // CREATE fails while a procedure with this name still exists in the database the
            // script runs against.
            _commandLine+="CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine+="(\n";
            // @BusinessID is the ActorID that keys MainActor, BusinessActor, EconomySettingActor
            // and Address (there as Actor_ID) in every statement below.
            _commandLine+="@BusinessID [int],\n";
            _commandLine+="@BusinessLicenseID int,\n";
            // timestamp is SQL Server's rowversion type. Its value changes on every write to the
            // row, so a copy the caller read before another write no longer matches.
            _commandLine+="@TS_Business timestamp, \n";
            _commandLine+="@RespEmployee_ID [int],\n";
            _commandLine+="@Enterprise_ID [int],\n";
            _commandLine+="@BusinessName [varchar](50),\n";
            _commandLine+="@OrgNo [varchar](50),\n";
            _commandLine+="@Active bit,\n";
            _commandLine+="@ActiveLicense bit,\n";
            // @RevDate may be omitted, and the body then fills it with the current time. As a
            // smalldatetime it keeps whole minutes and rounds the seconds, so 14:05:40 is stored
            // as 14:06.
            _commandLine+="@RevDate smalldatetime = null,\n";
            _commandLine+="@Notes varchar(2000) = '' ,\n";
            _commandLine+="@Home varchar(30), \n";
            _commandLine+="@Work varchar(30), \n";
            _commandLine+="@Fax varchar(30), \n";
            _commandLine+="@Mobile varchar(30), \n";
            _commandLine+="@Address1 varchar(50),\n";
            _commandLine+="@Address2 varchar(50),\n";
            _commandLine+="@PostalCode varchar(10),\n";
            _commandLine+="@City varchar(50),\n";
            // A value longer than a parameter's declared length is cut when it is bound, so a
            // five-character code passed here arrives as its first four characters.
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
            // Decimal(9,2) holds nine digits, two of them after the point, so the largest fee or
            // rate is 9999999.99. A larger value fails with an arithmetic overflow.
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
            // This flag decides two things: whether EconomySettingActor is written at all, and
            // which procedure returns the result at the end.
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
            _commandLine+="@ExportInvoiceStatus tinyint,\n";
            _commandLine+="@EmailExtraNet varchar(50),\n";
            _commandLine+="@PatDoNotDealWithHygInc bit,\n";
            // Apart from @RevDate and @Notes, this is the first parameter with a default. It and
            // every parameter after it may be left out, while the earlier ones must all be passed.
            _commandLine+="@NorwegianRegisteredCompany bit = null,\n";
            _commandLine+="@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine+="@EKelaFee Decimal(9,2) = null,\n";
            _commandLine+="@UseEKelaWarnings bit = 0,\n";
            _commandLine+="@UseAdminFee bit = 0,\n";
            _commandLine+="@StandardAdminFee Decimal(9,2) = null,\n";
            // The last parameter closes the list. Adding a parameter therefore means putting a
            // comma here and moving the closing parenthesis, as the next builder does for
            // @ChildAllowance.
            _commandLine+="@MunterClinicId varchar(4) = null)\n";        
            _commandLine+="AS \n";
            // NOCOUNT OFF sends the rows-affected count of each statement back to the client along
            // with the final result set.
            _commandLine+="SET NOCOUNT OFF; \n";
            // The default is applied before the transaction starts, so the MainActor update writes
            // one fixed RevDate value.
            _commandLine+="if (@RevDate is null)  set @RevDate = getDate()\n";
            // The transaction covers the guard and every write up to the commit. The final select
            // runs after the commit.
            _commandLine+="BEGIN TRAN\n";
            // The IF opens a BEGIN/END block that ends before the commit, so the MainActor UPDATE
            // and the BusinessActor, economy and address statements after it depend on the
            // timestamp match.
            _commandLine+="if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine+="\t\t\n";
            // Person and contact fields are written to MainActor, and company-level settings go to
            // BusinessActor next; the same ActorID keys both tables.
            _commandLine+="\tUPDATE    MainActor \n";
            // Every listed column is overwritten, with NULL if NULL is passed, so callers must
            // send the current values of fields they mean to keep. This update also changes
            // TS_MainActor, so the caller's timestamp no longer matches once it has run.
            _commandLine+="\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine+="\tWHERE     ActorID = @BusinessID\n";
            _commandLine+="\n";
            _commandLine+="\tUPDATE BusinessActor\n";
            // This piece ends with a comma and no newline, and the next piece continues the same
            // SET list. A column added between pieces needs a comma on each side of the join.
            _commandLine+="\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode, ";
            // MunterClinicId is the last assignment, so it has no trailing comma. The newline
            // piece after it separates the SET list from the WHERE.
            _commandLine+="       NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId ";
			_commandLine+="\n";
            _commandLine+="\tWHERE   ActorID = @BusinessID\n";
            _commandLine+="\n";
            // The update branch needs both an existing row and the flag at 1. Traced: row present
            // and flag 1 updates; row absent and flag 1 falls through to the insert below; flag 0
            // or NULL does neither, whatever the table holds.
            _commandLine+="IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine+="\tUPDATE    EconomySettingActor \n";
            _commandLine+="\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee \n";
            _commandLine+="\tWHERE     ActorID = @BusinessID\n";
            _commandLine+="end\n";
            // This branch is reached only when the combined test above failed, so with flag 1 it
            // means no settings row exists yet for the business.
            _commandLine+="else IF @updateEcoSettings = 1 begin \n";
            // The insert writes ActorID plus the same 25 setting columns as the update. The column
            // list and the VALUES list must stay in the same order, and a setting added to the
            // update above also needs adding to both lists here.
            _commandLine+="\tINSERT INTO EconomySettingActor \n";
            _commandLine+="                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee)  \n";
            _commandLine+="\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee)\n";
            _commandLine+="end\n";
            _commandLine+="\n";
            // If the business already has address rows, the update below changes all of them. It
            // filters only on Actor_ID, so when there are several rows, each one receives the same
            // values.
            _commandLine+="if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine+="\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine+="\t\tend\n";
            // A new address is created only when at least one of Address1, Address2, PostalCode or
            // City is not NULL. For example, all four NULL with only MunicipalityCode set inserts
            // nothing, while an empty string counts as a value.
            _commandLine+="\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // The new row gets Priority 1 and an empty Unicode name, next to the passed address
            // fields.
            _commandLine+="\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine+="\tend\n";
            _commandLine+="\n";
            // This end closes the timestamp guard, so all the writes above fall inside it.
            _commandLine+="end\n";
            // The commit sits outside the guard, so the transaction is also closed when the row
            // version did not match.
            _commandLine+="Commit tran\n";
            _commandLine+="\n";
            // The result is produced after the commit. With the flag at 1, the business comes back
            // with its economy settings; otherwise it comes back through the plain lookup by ID.
            _commandLine+="IF @updateEcoSettings  = 1\n";
            _commandLine+="     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine+="ELSE\n";
            _commandLine+="     exec SelectBusinessByID @BusinessID\n";
  
            // The finished text is placed on the SP only here. The shared field keeps the same
            // string until the next builder clears it.
            sp.CommandLine = _commandLine;
			
			return sp;
		}

        /// <summary>
        /// This range starts at 2389, where the previous builder's range ends, and runs to 2418.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2389, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2418)]
        public DataAccess.SP UpdateBusiness2418()
        {
            // The constructor arguments mirror this method's attribute, in the same way as in the
            // earlier builder.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 2389, "", OpusAppVer.Opus71, 2418);

            _commandLine=string.Empty;
            // The script matches the earlier builder's except for @ChildAllowance, which is added
            // to the parameter list and to the BusinessActor update.
            _commandLine+="CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine+="(\n";
            _commandLine+="@BusinessID [int],\n";
            _commandLine+="@BusinessLicenseID int,\n";
            // This row version guards the MainActor update and the steps after it, as in the
            // earlier version.
            _commandLine+="@TS_Business timestamp, \n";
            _commandLine+="@RespEmployee_ID [int],\n";
            _commandLine+="@Enterprise_ID [int],\n";
            _commandLine+="@BusinessName [varchar](50),\n";
            _commandLine+="@OrgNo [varchar](50),\n";
            _commandLine+="@Active bit,\n";
            _commandLine+="@ActiveLicense bit,\n";
            _commandLine+="@RevDate smalldatetime = null,\n";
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
            _commandLine+="@ExportInvoiceStatus tinyint,\n";
            _commandLine+="@EmailExtraNet varchar(50),\n";
            _commandLine+="@PatDoNotDealWithHygInc bit,\n";
            _commandLine+="@NorwegianRegisteredCompany bit = null,\n";
            _commandLine+="@useCompanySpecificReportTexts bit = 0,\n";
            _commandLine+="@EKelaFee Decimal(9,2) = null,\n";
            _commandLine+="@UseEKelaWarnings bit = 0,\n";
            _commandLine+="@UseAdminFee bit = 0,\n";
            _commandLine+="@StandardAdminFee Decimal(9,2) = null,\n";
            // @MunterClinicId now ends with a comma instead of the closing parenthesis, because
            // @ChildAllowance follows it.
            _commandLine+="@MunterClinicId varchar(4) = null,\n";
            // @ChildAllowance defaults to NULL, so calls built for the earlier parameter list
            // still run. In that case the BusinessActor column is set to NULL on each update,
            // because the SET list always assigns it.
            _commandLine+="@ChildAllowance Decimal(9,2) = null) \n";
            _commandLine+="AS \n";
            _commandLine+="SET NOCOUNT OFF; \n";
            _commandLine+="if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine+="BEGIN TRAN\n";
            // As before, the MainActor UPDATE and the remaining statements up to the commit depend
            // on the timestamp match.
            _commandLine+="if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine+="\t\t\n";
            _commandLine+="\tUPDATE    MainActor \n";
            _commandLine+="\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine+="\tWHERE     ActorID = @BusinessID\n";
            _commandLine+="\n";
            _commandLine+="\tUPDATE BusinessActor\n";
            _commandLine+="\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode, ";
            // The comma after MunterClinicId is what lets the ChildAllowance piece continue the
            // SET list.
            _commandLine+="       NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId, ";
            // ChildAllowance is stored only on BusinessActor. The economy-setting update and
            // insert below are unchanged and do not touch it.
            _commandLine+="       ChildAllowance = @ChildAllowance ";
            _commandLine+="\n";
            _commandLine+="\tWHERE   ActorID = @BusinessID\n";
            _commandLine+="\n";
            // The branch rules are unchanged: the update needs an existing row and the flag at 1,
            // and the insert needs the flag at 1 and no row.
            _commandLine+="IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine+="\tUPDATE    EconomySettingActor \n";
            _commandLine+="\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee \n";
            _commandLine+="\tWHERE     ActorID = @BusinessID\n";
            _commandLine+="end\n";
            _commandLine+="else IF @updateEcoSettings = 1 begin \n";
            _commandLine+="\tINSERT INTO EconomySettingActor \n";
            _commandLine+="                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee)  \n";
            _commandLine+="\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee)\n";
            _commandLine+="end\n";
            _commandLine+="\n";
            // Address handling is unchanged: every address row of the actor is updated, or one row
            // is inserted only when a street, postal code or city value is given.
            _commandLine+="if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine+="\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine+="\t\tend\n";
            _commandLine+="\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine+="\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine+="\tend\n";
            _commandLine+="\n";
            _commandLine+="end\n";
            // As in the earlier script, the commit closes the transaction whether or not the
            // timestamp matched.
            _commandLine+="Commit tran\n";
            _commandLine+="\n";
            // The saved business is returned with or without its economy settings, depending on
            // the flag, after the transaction has ended.
            _commandLine+="IF @updateEcoSettings  = 1\n";
            _commandLine+="     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine+="ELSE\n";
            _commandLine+="     exec SelectBusinessByID @BusinessID\n";

            // As in the earlier builder, the script reaches the SP only once it is complete.
            sp.CommandLine = _commandLine;
			
			return sp;
		}
	}
}
