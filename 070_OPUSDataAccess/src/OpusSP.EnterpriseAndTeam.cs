/*
 * Builds the T-SQL text of stored procedures that insert and update enterprises, insert and delete
 * teams, and insert businesses. Each result is wrapped in an SP object that carries the procedure
 * name and the same version values as the method's OpusDB attribute. No method runs any SQL: each
 * only sets CommandLine to a CREATE PROCEDURE script and returns the SP. The enterprise and
 * business scripts write one MainActor row plus EnterpriseActor or BusinessActor,
 * EconomySettingActor and optional Address rows, all keyed by the same actor ID, inside one
 * transaction. They then call a select procedure so the caller gets the saved row back. The two
 * team scripts are built line by line in the shared _commandLine field rather than in a local
 * string.
 */
using System;
using OPUS.BusinessLogic;
using OPUS.Main;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Contains a listing of OpusSP's (SQL-ProcedureObject) contained in the system.
    /// </summary>
    partial class OpusSP
    {

        /// <summary>
        /// The attribute carries the same procedure name and version values that are passed to the
        /// SP constructor below, so a change to one should be matched in the other.
        /// </summary>
        [OpusDB("UpdateEnterprise", 1560, OpusAppVer.Opus71, 3059, OPUS.Main.OpusBuild.General)]
        public SP UpdateEnterprise()
        {
            // A null @RevDate becomes the server's current time, so callers may omit it. Inside
            // the timestamp guard the MainActor row is updated. EnterpriseActor is updated only
            // when a row for the actor already exists and is never created here.
            // EconomySettingActor is upserted: it is updated if present, otherwise inserted with
            // @EnterpriseID as its key.
            SP spMainActor = new SP("UpdateEnterprise", OpusAppVer.Opus71, 3059);
            // The update runs only when the row still carries @TS_Enterprise, so a stale timestamp
            // changes nothing, yet the transaction still commits and the current row is returned.
            // The IF guards the MainActor UPDATE and every statement after it up to the commit.
            string ComString = @"
CREATE PROCEDURE dbo.UpdateEnterprise
(
@EnterpriseID [int],
@RegisteredOffice varchar(50),
@TS_Enterprise timestamp, 
@EnterpriseName [varchar](50),
@OrgNo [varchar](50),
@Active bit,
@RevDate smalldatetime = null,
@Notes varchar(2000) = '' ,
@BirthDate smalldatetime, 
@FirstName varchar(50), 
@LastName varchar(50), 
@Title varchar(20), 
@Initials varchar(6), 
@Home varchar(30), 
@Work varchar(30), 
@Fax varchar(30), 
@Mobile varchar(30), 
@Address1 varchar(50),
@Address2 varchar(50),
@PostalCode varchar(10),
@City varchar(50),
@AddressDiffer bit,
@MunicipalityCode varchar(4),
@PersonalNo varchar(40),
@Sex tinyint,
@Profession varchar(50),
@Email varchar(50),
@AccountType SmallInt,
@AccountNumber VarChar(20),
@ReminderFee Decimal(9,2), 
@DaysToDue SmallInt, 
@DaysDueToReminder1 SmallInt,
@DaysDueToReminder2 SmallInt,
@DaysToDeptRecovery SmallInt,
@MinInterestFee Decimal(9,2), 
@DaysBeforeInterest SmallInt, 
@DeptRecoveryFee Decimal(9,2), 
@InvoiceFee Decimal(9,2), 
@PatDealsWithDentInc Bit, 
@InterestRate Decimal(9,2), 
@DaysReminder SmallInt, 
@ReminderFee2 Decimal(9,2), 
@MinLoss Decimal(9,2), 
@AdmFee Bit, 
@AbsenteeFee Decimal(9,2),
@CostCenter varchar(20),
@ExportInvoicesForAllBussines bit,
@ExportFileType tinyint,
@ExportFilePath nvarchar(4000),
@ExportInvoiceStatus smallint,
@PatDoNotDealWithHygInc bit,
@UseAdminFee Bit = 0,
@StandardAdminFee Decimal(9,2) = null,
@ExportInvoiceDate DateTime,
@RollbackFeesForCredicare Bit,
@AutogenHygien Bit = 0,
@AutogenAmount Decimal(9,2) = null,
@AutogenProductNo SmallInt = null,
@PaymentRejectDate SmallDateTime = null,
@PaymentReject Bit = null
)
AS 
SET NOCOUNT OFF; 
if (@RevDate is null)  set @RevDate = getDate()
BEGIN TRAN
if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise) begin
		UPDATE    MainActor 
		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate,Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @EnterpriseName, OrgNo = @OrgNo, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile
		WHERE     ActorID = @EnterpriseID

		if exists(select ActorID from EnterpriseActor where ActorID = @EnterpriseID) begin
		UPDATE EnterpriseActor set RegisteredOffice = @RegisteredOffice, CostCenter = @CostCenter
      		 WHERE ActorID = @EnterpriseID
		end
		if exists(select ActorID from EconomySettingActor where ActorID = @EnterpriseID) begin
		UPDATE EconomySettingActor set ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @ReminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare, AutogenHygien = @AutogenHygien, AutogenAmount = @AutogenAmount, AutogenProductNo = @AutogenProductNo, PaymentRejectDate = @PaymentRejectDate, PaymentReject = @PaymentReject 
      		 WHERE ActorID = @EnterpriseID
		end
		else begin
		INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, AutogenHygien, AutogenAmount, AutogenProductNo, PaymentRejectDate, PaymentReject)
		VALUES (@EnterpriseID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @AutogenHygien, @AutogenAmount, @AutogenProductNo, @PaymentRejectDate, @PaymentReject);
		end

		if exists (select Actor_ID from Address where Actor_ID =  @EnterpriseID) begin
		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EnterpriseID
		end
		else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin
		insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EnterpriseID)
		end

end
Commit tran
exec SelectEnterpriseByID @EnterpriseID";

            // The Address step is also an upsert. An existing row for the actor is overwritten
            // field by field, even with nulls. A missing row is created only when at least one of
            // Address1, Address2, PostalCode or City is non-null. Example: with no Address row and
            // only @City set, the script inserts a row with Priority 1, an empty Name, the given
            // City and null in the other three fields.
            spMainActor.CommandLine = ComString;
            // Each call builds a new SP, so no two callers share one instance or its command text.
            return spMainActor; 
        }

        [OpusDB("InsertEnterprise", 1570, OpusAppVer.Opus71, 3059, OPUS.Main.OpusBuild.General)]
        public SP InsertEnterprise()
        {
            // The new actor's ID comes from the MainActor identity column. The script reads it
            // through @@Identity right after that insert and reuses it as the key of the
            // EnterpriseActor, EconomySettingActor and Address rows, so the @EnterpriseID argument
            // plays no part in the key.
            SP spMainActor = new SP("InsertEnterprise", OpusAppVer.Opus71, 3059);
            // SET XACT_ABORT ON makes any runtime error roll back the whole transaction, so a
            // failing EnterpriseActor or EconomySettingActor insert leaves no MainActor row
            // behind. The MainActor row is stamped ActorType -12 and CreationType 1. RegDate and
            // RevDate fall back to the current server time when null. Unlike the update script,
            // these inserts run without any existence check, so both linked rows are created on
            // every call.
            string ComString = @"
CREATE PROCEDURE dbo.InsertEnterprise
( 
@EnterpriseID int,
@RegisteredOffice varchar(50),
@EnterpriseName varchar(50), 
@OrgNo varchar(50) ,
@Active bit,
@RegDate smalldatetime = null,
@RevDate smalldatetime = null,
@Notes varchar(2000) = '',
@BirthDate smalldatetime,
@FirstName varchar(50),
@LastName varchar(50),
@Title varchar(20),
@Initials varchar(6),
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
@PersonalNo varchar(40),
@Sex tinyint,
@Profession varchar(50),
@Email varchar(50),
@AccountType SmallInt,
@AccountNumber VarChar(20),
@ReminderFee Decimal(9,2), 
@DaysToDue SmallInt, 
@DaysDueToReminder1 SmallInt,
@DaysDueToReminder2 SmallInt,
@DaysToDeptRecovery SmallInt,
@MinInterestFee Decimal(9,2), 
@DaysBeforeInterest SmallInt, 
@DeptRecoveryFee Decimal(9,2), 
@InvoiceFee Decimal(9,2), 
@PatDealsWithDentInc Bit, 
@InterestRate Decimal(9,2), 
@DaysReminder SmallInt, 
@ReminderFee2 Decimal(9,2), 
@MinLoss Decimal(9,2), 
@AdmFee Bit, 
@AbsenteeFee Decimal(9,2),
@CostCenter varchar(20),
@ExportInvoicesForAllBussines bit,
@ExportFileType tinyint,
@ExportFilePath nvarchar(4000),
@ExportInvoiceStatus smallint,
@PatDoNotDealWithHygInc Bit,
@UseAdminFee Bit = 0,
@StandardAdminFee Decimal(9,2) = null,
@ExportInvoiceDate DateTime,
@RollbackFeesForCredicare Bit,
@AutogenHygien Bit = 0,
@AutogenAmount Decimal(9,2) = null,
@AutogenProductNo SmallInt = null,
@PaymentRejectDate SmallDateTime = null,
@PaymentReject Bit = null
) 
AS 
SET NOCOUNT OFF; 
if (@RegDate is null)  set @RegDate = getDate()
if (@RevDate is null)  set @RevDate = getDate()
SET XACT_ABORT ON
BEGIN TRAN
Declare @ActorID int

	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, AccountType, AccountNumber, Home, Work, Fax, Mobile)
	VALUES  (-12,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @EnterpriseName, @OrgNo, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);

set @ActorID = @@Identity
 
INSERT INTO EnterpriseActor (ActorID, RegisteredOffice, CostCenter) 
VALUES     (@ActorID, @RegisteredOffice, @CostCenter); 

INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, AutogenHygien, AutogenAmount, AutogenProductNo, PaymentRejectDate, PaymentReject)
VALUES (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @AutogenHygien, @AutogenAmount, @AutogenProductNo, @PaymentRejectDate, @PaymentReject);

if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin
	insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)
	end

COMMIT TRAN
Exec SelectEnterpriseByID @ActorID";

            // The Address row follows the same rule as in the update: it is written only when
            // Address1, Address2, PostalCode or City is non-null, so an enterprise with all four
            // null gets no Address row. The closing Exec passes the identity value to
            // SelectEnterpriseByID, which returns the newly created enterprise as the procedure's
            // result.
            spMainActor.CommandLine = ComString;
            return spMainActor; 
        }



        [OpusDB("DeleteTeam", 780, OpusAppVer.Opus60)]
        public SP DeleteTeam()
        {
            SP spTeam = new SP("DeleteTeam", OpusAppVer.Opus60);
            // Resetting the shared _commandLine field first keeps text left over from a previously
            // built script out of this one.
            _commandLine = "";
            // Every fragment ends with \n so each clause sits on its own line of the generated
            // script.
            _commandLine += "CREATE PROCEDURE dbo.DeleteTeam \n";
            _commandLine += "( \n";
            _commandLine += "@TeamID int, \n";
            _commandLine += "@TS_Team timestamp \n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            // NOCOUNT OFF leaves the affected-row count visible to the caller, which lets a stale
            // delete (0 rows) be told apart from a successful one (1 row).
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "DELETE FROM Team WHERE (TeamID = @TeamID)  AND (TS_Team = @TS_Team) \n";
            // The script is a single DELETE statement, so it has no BEGIN TRAN of its own.
            spTeam.CommandLine = _commandLine;
            return spTeam; 
        }

        /// <summary>
        /// Only the team name is passed in. TeamID is not a parameter and comes from the table's
        /// identity column.
        /// </summary>
        [OpusDB("InsertTeam", 790, OpusAppVer.Opus60)]
        public SP InsertTeam()
        {
            SP spTeam = new SP("InsertTeam", OpusAppVer.Opus60);
            // This is the same reset of the shared field as in DeleteTeam. Each team method
            // overwrites whatever the field held before.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertTeam \n";
            _commandLine += "( \n";
            _commandLine += "@TeamName varchar(50) \n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "INSERT INTO Team \n";
            _commandLine += "       (TeamName) \n";
            _commandLine += "VALUES (@TeamName); \n";
            // @@IDENTITY holds the identity value generated by the INSERT just above, so
            // SelectTeamByID returns the new team row as the procedure's result.
            _commandLine += "Exec SelectTeamByID @@IDENTITY \n";
            // After this assignment the _commandLine field still refers to this script until the
            // next team method resets it.
            spTeam.CommandLine = _commandLine;
            return spTeam; 
        }



        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 3084, OPUS.Main.OpusBuild.General)]
        public SP InsertBusiness()
        {
            // This follows the same constructor pattern as the enterprise methods, using the
            // version values from the attribute above.
            SP spBusiness = new SP("InsertBusiness", OpusAppVer.Opus71, 3084);
            // XACT_ABORT and a single transaction bind the MainActor, BusinessActor,
            // EconomySettingActor and Address inserts together, so any runtime error undoes all of
            // them. The MainActor row gets ActorType -11, against -12 for enterprises, and also
            // stores @EmailExtraNet. BusinessActor records @Enterprise_ID and @RespEmployee_ID as
            // given. Every parameter after @PatDoNotDealWithHygInc has a default of null or 0, and
            // those defaults go straight into the BusinessActor and EconomySettingActor columns
            // when a caller omits them.
            string ComString = @"
    CREATE PROCEDURE dbo.InsertBusiness 
( 
@BusinessID int,
@BusinessLicenseID int,
@RespEmployee_ID int, 
@Enterprise_ID int, 
@BusinessName varchar(50), 
@OrgNo varchar(50) ,
@Active bit,
@ActiveLicense bit, 
@RegDate smalldatetime = null,
@RevDate smalldatetime = null,
@Notes varchar(2000) = '',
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
@UseEnterpriseEcoSettings bit,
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
@NationalRegistryId varchar(31) = null,
@DefaultTreatmentLocation TinyInt = null,
@PaymentRejectDate SmallDateTime = null,
@PaymentReject Bit = null
)
AS 
SET NOCOUNT OFF; 
if (@RegDate is null)  set @RegDate = getDate()
if (@RevDate is null)  set @RevDate = getDate()
SET XACT_ABORT ON
BEGIN TRAN
Declare @ActorID int
INSERT INTO MainActor
                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)
VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);
set @ActorID = @@Identity
 
INSERT INTO BusinessActor 
    (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode,
     NorwegianRegisteredCompany, UseCompanySpecificReportTexts, MunterClinicId, ChildAllowance, KelaId, SubunitNumber, SFM, OrgNrHealthID, NationalRegistryId, DefaultTreatmentLocation)
VALUES (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode, 
     @NorwegianRegisteredCompany, @useCompanySpecificReportTexts, @MunterClinicId, @ChildAllowance, @KelaId, @SubunitNumber, @SFM, @OrgNrHealthID, @NationalRegistryId, @DefaultTreatmentLocation); 

INSERT INTO EconomySettingActor 
           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter, AutogenHygien, AutogenAmount, AutogenProductNo, PaymentRejectDate, PaymentReject)  
VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter, @AutogenHygien, @AutogenAmount, @AutogenProductNo, @PaymentRejectDate, @PaymentReject); 

if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin
    insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)
    end

COMMIT TRAN
Exec SelectBusinessByID @ActorID
";

            // The address handling and the closing select mirror InsertEnterprise, except that the
            // saved row comes back through SelectBusinessByID. Example: a call with Address1,
            // Address2, PostalCode and City all null creates three rows (MainActor, BusinessActor
            // and EconomySettingActor) and no Address row, then returns the business selected by
            // the new identity value.
            spBusiness.CommandLine = ComString;
            return spBusiness;
        }
    }
}
