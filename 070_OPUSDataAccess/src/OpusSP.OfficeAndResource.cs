/*
 * Builds the T-SQL text of CREATE PROCEDURE statements for businesses, offices, users,
 * office–employee links, resources, health records, medicaments and external users, one method per
 * procedure. Each method creates an SP object with a procedure name and version values, assembles
 * the SQL, assigns it to CommandLine and returns the object. None of these methods runs the SQL
 * itself. Every method except UpdateBusiness assembles its text in the shared _commandLine field,
 * which each one resets before use, so calls on one instance must not overlap. Several procedures
 * end by executing a select procedure, so the caller gets back the inserted or updated row as a
 * result set.
 */
using System;
using System.Linq;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The attribute repeats the name and the version values (Opus71, 3084) that the SP
        /// constructor below receives. The two are written separately in every method here, so a
        /// change to one is not carried over to the other.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 3084, OPUS.Main.OpusBuild.General)]
        public SP UpdateBusiness()
        {
            // The SQL is held in a local variable here rather than in _commandLine, so this method
            // neither reads nor disturbs that field. It is a verbatim string, so line breaks are
            // kept as written and any double quote added inside it must be doubled.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 3084);
            // The whole write block runs only when the MainActor row still carries the timestamp
            // passed in @TS_Business. On a mismatch nothing is written, the transaction commits
            // with no changes, and the final select still returns the stored business. A null
            // @RevDate becomes the server's current time. Every parameter without an "= value"
            // default must be supplied by the caller, even when its value is null.
            string sql = @"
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
@NationalRegistryId varchar(31) = null,
@DefaultTreatmentLocation TinyInt = null,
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
        ChildAllowance = @ChildAllowance, KelaId = @KelaId, SubunitNumber = @SubunitNumber, SFM = @SFM, OrgNrHealthID = @OrgNrHealthID, NationalRegistryId = @NationalRegistryId, DefaultTreatmentLocation = @DefaultTreatmentLocation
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

            // Inside the timestamp check, MainActor and BusinessActor are written by @BusinessID.
            // The AccountingSystem row is renamed by @BusinessLicenseID instead.
            // EconomySettingActor is touched only when @UpdateEcoSettings = 1: an existing row for
            // the business is updated, and otherwise a row is inserted with the same values. For
            // example, a flag of 1 with no row yet takes the INSERT branch. With 0, all economy
            // parameters are ignored.
            sp.CommandLine = sql;
            // When any Address row exists for the business, every row with that Actor_ID is
            // updated. Otherwise a row with Priority 1 and an empty Name is inserted, but only if
            // Address1, Address2, PostalCode or City is non-null, so a MunicipalityCode alone adds
            // no row. After the commit, the result comes from GetBusinessWithEcoSettings when
            // @UpdateEcoSettings = 1, and from SelectBusinessByID otherwise.
            return sp;
        }

        [OpusDB("InsertOffice", 810, OpusAppVer.Opus60)]
        public SP InsertOffice()
        {
            SP sp = new SP("InsertOffice", OpusAppVer.Opus60);
            // The field still holds the text of whichever method last used it. Without this reset,
            // the new procedure would be appended to the old text and the CREATE statement would
            // fail.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertOffice \n";
            _commandLine += "( \n";
            // The parameter is varchar(20), so the procedure never sees more than 20 characters of
            // an office name.
            _commandLine += "  @OfficeName varchar(20) \n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "INSERT INTO Office\n";
            _commandLine += "  ([OfficeName]) \n";
            _commandLine += "VALUES (@OfficeName); \n";
            // @@IDENTITY carries the OfficeID generated by the INSERT just above. SelectOfficeByID
            // therefore returns the new row as the procedure's result.
            _commandLine += "Exec SelectOfficeByID @OfficeID = @@IDENTITY\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("UpdateOffice", 1520, OpusAppVer.Opus60)]
        public SP UpdateOffice()
        {
            SP sp = new SP("UpdateOffice", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdateOffice \n";
            _commandLine += "( \n";
            _commandLine += "	@OfficeID int,\n";
            _commandLine += "	@TS_Office timestamp,\n";
            _commandLine += "	@OfficeName varchar(20) \n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "	UPDATE Office \n";
            _commandLine += "	SET [OfficeName]=@OfficeName\n";
            // The row changes only while TS_Office still equals the value the caller read. If
            // another change has moved the timestamp, no row is updated, but SelectOfficeByID
            // below still returns the stored row. With NOCOUNT OFF, the count of 0 affected rows
            // is still reported.
            _commandLine += "	WHERE     (OfficeID = @OfficeID) AND (TS_Office= @TS_Office);\n";
            _commandLine += "\n";
            _commandLine += "Exec SelectOfficeByID @OfficeID = @OfficeID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("DeleteUser", 820, OpusAppVer.Opus60)]
        public SP DeleteUser()
        {
            SP sp = new SP("DeleteUser", OpusAppVer.Opus60);
            // A plain assignment replaces any earlier text, doing the reset and writing the first
            // line in one step.
            _commandLine = "CREATE PROCEDURE dbo.DeleteUser\n";
            _commandLine += "(\n";
            _commandLine += "	@UserID int,\n";
            _commandLine += "	@TS_User timestamp\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            // Both deletes run in one transaction. The user's RegSetting rows go first, then the
            // User row, which is matched on both UserID and TS_User.
            _commandLine += "BEGIN TRAN\n";
            // This piece and the next end in ';' with no newline, so both deletes and COMMIT TRAN
            // sit on one line of the generated text. The semicolons keep them separate statements.
            _commandLine += "delete from RegSetting where User_ID = @UserID;"; 
            _commandLine += "delete from [User] where (UserID = @UserID) and (TS_User = @TS_User);";
            _commandLine += "COMMIT TRAN\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("InsertUser", 830, OpusAppVer.Opus71, 2996)]
        public SP InsertUser()
        {
            SP sp = new SP("InsertUser", OpusAppVer.Opus71, 2996);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertUser\n";
            _commandLine += "(\n";
            // Only @RegDeletedDate, @SfmAdmin and @SfmAssistant have defaults. Callers must pass
            // every other parameter, null or not.
            _commandLine += "	@ExternalUser_ID int, \n";
            _commandLine += "	@Employee_ID int,\n";
            _commandLine += "	@FullName varchar(60),\n";
            _commandLine += "	@ShortName varchar(6),\n";
            _commandLine += "	@Username varchar(50),\n";
            _commandLine += "	@Description varchar(100),\n";
            _commandLine += "	@Active bit,\n";
            _commandLine += "	@RegDeletedDate smalldatetime = null,\n";
            _commandLine += "	@PersonalIdentityNumber varchar(30),\n";
            _commandLine += "	@ForceUpdatePassword bit,\n";
            _commandLine += "	@Expires [bit],\n";
            _commandLine += "	@ExpiryDate [datetime],\n";
            _commandLine += "	@EprescriptionAssistant bit,\n";
            _commandLine += "	@EprescriptionPrescriber bit,\n";
            _commandLine += "	@AnonymizedTimebook bit,\n";
            _commandLine += "	@SfmAdmin bit = 0,\n";
            _commandLine += "	@SfmAssistant bit = 0)\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO [User]\n";
            // The column list here and the VALUES list below are each built in two pieces. INSERT
            // pairs columns with values by position, so a column added to one list must be added
            // at the same place in the other.
            _commandLine += " (ExternalUser_ID, Employee_ID, FullName, ShortName, Username, [Description], RegDeletedDate, Active, PersonalIdentityNumber, ForceUpdatePassword, Expires, ExpiryDate";
            _commandLine += ", EprescriptionAssistant, EprescriptionPrescriber, AnonymizedTimebook, SfmAdmin, SfmAssistant";
            _commandLine += ")\n";
            _commandLine += "VALUES (@ExternalUser_ID, @Employee_ID, @FullName, @ShortName, @Username, @Description, @RegDeletedDate, @Active, @PersonalIdentityNumber, @ForceUpdatePassword, @Expires, @ExpiryDate";
            _commandLine += ", @EprescriptionAssistant, @EprescriptionPrescriber, @AnonymizedTimebook, @SfmAdmin, @SfmAssistant";
            _commandLine += ");\n";
            _commandLine += "\n";
            // @@IDENTITY passes the new user's identity value positionally to SelectUserByID,
            // which returns the inserted row as the result.
            _commandLine += "Exec SelectUserByID @@IDENTITY\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("DeleteOfficeEmployee", 840, OpusAppVer.Opus60)]
        public SP DeleteOfficeEmployee()
        {
            SP sp = new SP("DeleteOfficeEmployee", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeleteOfficeEmployee\n";
            _commandLine += "(@Employee_ID int,\n";
            _commandLine += "@Office_ID int)\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            // Only link rows are removed, and every row with this employee–office pair is deleted.
            // The employee and the office themselves are left untouched.
            _commandLine += "DELETE FROM lnkEmployeeworksOffice \n";
            _commandLine += "WHERE (Employee_ID = @Employee_ID)  AND (Office_ID = @Office_ID)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("InsertOfficeEmployee", 850, OpusAppVer.Opus60)]
        public SP InsertOfficeEmployee()
        {
            SP sp = new SP("InsertOfficeEmployee", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertOfficeEmployee\n";
            _commandLine += "(	@Employee_ID int,\n";
            _commandLine += "@Office_ID int)\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            // The link row is inserted with no check for an existing pair, and no result set is
            // returned.
            _commandLine += "INSERT INTO lnkEmployeeworksOffice (Employee_ID, Office_ID)\n";
            _commandLine += "VALUES(@Employee_ID, @Office_ID)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("SelectOfficeDynamicByID", 860, OpusAppVer.Opus60)]
        public SP SelectOfficeDynamicByID()
        {
            SP sp = new SP("SelectOfficeDynamicByID", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectOfficeDynamicByID\n";
            // @Employee defaults to 0 but is declared before @OfficeID. A caller passing values by
            // position must give both; a caller using named parameters can leave it out.
            _commandLine += "@Employee bit = 0,\n";
            _commandLine += "@OfficeID int\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table 	Office	Always\n";
            _commandLine += "Table 	OfficeEmployee	Optional\n";
            _commandLine += "*/\n";
            // NOCOUNT ON suppresses row-count messages, so readers receive only the result sets.
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            // The first result set always comes from SelectOfficeByID. The employee table follows
            // only when @Employee = 1, so readers must not expect a second result set otherwise.
            _commandLine += "Exec SelectOfficeByID @OfficeID\n";
            _commandLine += "\n";
            _commandLine += "if (@Employee  = 1)	\n";
            // DisplayedName pads the employee number to four digits and appends any title and
            // names that are non-null. Example: EmployeeNo 7, Title null, FirstName 'A', LastName
            // 'B' gives '0007 A B', because a null Title plus ' ' is null and ISNULL turns it into
            // ''. EmployeeNo 12345 keeps only its last four digits, '2345'.
            _commandLine += "	SELECT Employee_ID, Office_ID, EmployeeLicenseID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') as DisplayedName \n";
            // The LEFT JOIN keeps link rows that have no matching EmployeeSimple row. For those
            // rows EmployeeNo is null, so the whole DisplayedName is null, and ascending ORDER BY
            // places them first.
            _commandLine += "	FROM lnkEmployeeWorksOffice LEFT JOIN EmployeeSimple  ON Employee_ID = ActorID  \n";
            _commandLine += "	WHERE Office_ID = @OfficeID\n";
            _commandLine += "	ORDER BY DisplayedName 	\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("InsertResource", 920, OpusAppVer.Opus60)]
        public SP InsertResource()
        {
            SP sp = new SP("InsertResource", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[InsertResource]\n";
            _commandLine += "(\n";
            _commandLine += "	@Room_ID [int],\n";
            _commandLine += "	@ResourceName [varchar](50),\n";
            _commandLine += "	@Description [varchar](300)\n";
            _commandLine += ")\n";
            _commandLine += "AS INSERT INTO [Resource] \n";
            _commandLine += "(\n";
            _commandLine += "	[Room_ID],\n";
            _commandLine += "	[ResourceName],\n";
            _commandLine += "	[Description]\n";
            _commandLine += ") \n";
            _commandLine += "VALUES \n";
            _commandLine += "( \n";
            _commandLine += "	@Room_ID,\n";
            _commandLine += "	@ResourceName,\n";
            _commandLine += "	@Description\n";
            _commandLine += ")\n";
            // @@Identity passes the new ResourceID to SelectResourceById, whose single row becomes
            // the procedure's result.
            _commandLine += "EXEC SelectResourceById @@Identity\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("UpdateResource", 930, OpusAppVer.Opus60)]
        public SP UpdateResource()
        {
            SP sp = new SP("UpdateResource", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[UpdateResource]\n";
            _commandLine += "(\n";
            _commandLine += "	@ResourceID [int],\n";
            _commandLine += "	@TS_Resource [timestamp],\n";
            _commandLine += "	@Room_ID [int],\n";
            _commandLine += "	@ResourceName [varchar](50),\n";
            _commandLine += "	@Description [varchar](300)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "UPDATE [Resource] \n";
            _commandLine += "SET  	\n";
            _commandLine += "	[Room_ID] = @Room_ID,\n";
            _commandLine += "	[ResourceName] = @ResourceName,\n";
            _commandLine += "	[Description] = @Description\n";
            _commandLine += "WHERE \n";
            _commandLine += "(\n";
            // Matching on TS_Resource as well as ResourceID leaves a resource unchanged if it was
            // modified after the caller read it. SelectResourceById below still runs and returns
            // the stored values either way.
            _commandLine += "	[ResourceID] = @ResourceID And [TS_Resource] = @TS_Resource\n";
            _commandLine += ")\n";
            _commandLine += "exec SelectResourceById @ResourceID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("SelectResourceById", 940, OpusAppVer.Opus60)]
        public SP SelectResourceById()
        {
            SP sp = new SP("SelectResourceById", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[SelectResourceById] \n";
            _commandLine += "(\n";
            _commandLine += "	@ResourceID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            // TS_Resource is returned so callers have the value that UpdateResource and
            // DeleteResource require for their timestamp checks.
            _commandLine += "SELECT \n";
            _commandLine += "	[ResourceID],\n";
            _commandLine += "	[TS_Resource],\n";
            _commandLine += "	[Room_ID],\n";
            _commandLine += "	[ResourceName],\n";
            _commandLine += "	[Description] \n";
            _commandLine += "FROM [Resource]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[ResourceID] = @ResourceID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("SelectResourceList", 950, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1855)]
        public SP SelectResourceList()
        {
            // The constructor takes the attribute's values except 950, adds an empty string before
            // the build value, and keeps the second version pair (Opus70, 1855). The attribute and
            // constructor must be kept in step by hand when either is edited.
            SP sp = new SP("SelectResourceList", OpusAppVer.Opus60, 0, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1855);
            _commandLine = "";
            _commandLine += "\n";
            _commandLine += "create procedure dbo.[SelectResourceList] \n";
            _commandLine += "as\n";
            _commandLine += "\n";
            _commandLine += "select\n";
            _commandLine += "	RS.[ResourceID],\n";
            _commandLine += "	RS.[TS_Resource],\n";
            _commandLine += "	RS.[Room_ID],\n";
            _commandLine += "	R.[Office_ID],\n";
            _commandLine += "	RS.[ResourceName],\n";
            _commandLine += "	RS.[Description] \n";
            // The LEFT JOIN keeps resources whose Room_ID matches no Room row and returns them
            // with a null Office_ID. Office_ID is the only column taken from Room. There is no
            // WHERE or ORDER BY, so every resource comes back in no set order.
            _commandLine += "from ([Resource] RS left join [Room] R on RS.[Room_ID] = R.[RoomID])\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("DeleteResource", 960, OpusAppVer.Opus60)]
        public SP DeleteResource()
        {
            SP sp = new SP("DeleteResource", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[DeleteResource] \n";
            _commandLine += "(\n";
            _commandLine += "	@ResourceID [int],\n";
            _commandLine += "	@TS_Resource [timestamp]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "DELETE FROM [Resource]\n";
            _commandLine += "WHERE \n";
            // The row is deleted only while the timestamp still matches. No result set follows, so
            // a caller learns whether a row went only from the affected-row count.
            _commandLine += "	[ResourceID] = @ResourceID And [TS_Resource] = @TS_Resource\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("DeleteHealth", 970, OpusAppVer.Opus60)]
        public SP DeleteHealth()
        {
            SP sp = new SP("DeleteHealth", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeleteHealth\n";
            _commandLine += "(	\n";
            _commandLine += "		@HealthID int,\n";
            _commandLine += "		@TS_Health timestamp\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "	\n";
            // HealthProp and UseOfMedicament rows are removed by Health_ID alone and before the
            // Health row. The Health row itself is deleted only if TS_Health still matches.
            _commandLine += "delete from HealthProp where Health_ID = @HealthID\n";
            _commandLine += "delete from UseOfMedicament where Health_ID = @HealthID	\n";
            _commandLine += "DELETE FROM Health WHERE (HealthID = @HealthID)  AND (TS_Health = @TS_Health)\n";
            _commandLine += "\n";
            // SelectHealthFullByID runs with the same ID after the deletes, and its output is the
            // procedure's result.
            _commandLine += "exec SelectHealthFullByID @HealthID\n";
            _commandLine += "\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("DeleteMedicament", 980, OpusAppVer.Opus60)]
        public SP DeleteMedicament()
        {
            SP sp = new SP("DeleteMedicament", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "Create  PROCEDURE dbo.DeleteMedicament\n";
            _commandLine += "(\n";
            _commandLine += "	@MedicamentID int\n";
            _commandLine += "	      \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            // The delete is by ID only, with no timestamp check, so it removes the row whatever
            // changes were made since the caller read it.
            _commandLine += "DELETE FROM Medicament WHERE MedicamentID = @MedicamentID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("DeleteUseOfMedicament", 990, OpusAppVer.Opus60)]
        public SP DeleteUseOfMedicament()
        {
            SP sp = new SP("DeleteUseOfMedicament", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "Create PROCEDURE dbo.DeleteUseOfMedicament\n";
            _commandLine += "(\n";
            _commandLine += "	@UseOfMedicamentID int\n";
            _commandLine += "	\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT OFF;\n";
            _commandLine += "DELETE FROM UseOfMedicament\n";
            // The delete is by primary key alone, with no timestamp parameter and no result set.
            _commandLine += "WHERE     (UseOfMedicamentID = @UseOfMedicamentID)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("SelectAllMedicament", 1000, OpusAppVer.Opus60)]
        public SP SelectAllMedicament()
        {
            SP sp = new SP("SelectAllMedicament", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "Create PROCEDURE dbo.SelectAllMedicament\n";
            _commandLine += "AS\n";
            _commandLine += "	/*\n";
            _commandLine += "	Returns:\n";
            _commandLine += "	Table 	Medicament\n";
            _commandLine += "	*/\n";
            _commandLine += "	SET NOCOUNT ON;\n";
            // SELECT * ties the returned columns to the Medicament table's current definition, so
            // a column added to the table appears in this result too.
            _commandLine += "	SELECT * FROM Medicament \n";
            _commandLine += "RETURN \n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("SelectMedication", 1010, OpusAppVer.Opus60)]
        public SP SelectMedication()
        {
            SP sp = new SP("SelectMedication", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "Create  PROCEDURE dbo.SelectMedication \n";
            _commandLine += "	@PatientID int\n";
            _commandLine += "AS\n";
            _commandLine += "	/*\n";
            _commandLine += "	Returns:\n";
            _commandLine += "	Table 	Medication\n";
            _commandLine += "	Table2  MedicationLine\n";
            _commandLine += "	*/\n";
            _commandLine += "	SET NOCOUNT ON;\n";
            // Two result sets are returned. This first one holds every Medication row and is not
            // filtered by @PatientID.
            _commandLine += "	SELECT * FROM Medication \n";
            // The second set holds MedicationLine rows whose Health_ID belongs to a Health row of
            // the given patient. This is the only place @PatientID is used.
            _commandLine += "	SELECT * FROM MedicationLine WHERE MedicationLine.Health_ID IN (Select HealthID from Health where Patient_ID =  @PatientID)\n";
            _commandLine += "RETURN \n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("DeleteExternalUser", 1020, OpusAppVer.Opus60)]
        public SP DeleteExternalUser()
        {
            SP sp = new SP("DeleteExternalUser", OpusAppVer.Opus60);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.[DeleteExternalUser] \n";
            _commandLine += "(\n";
            _commandLine += "@ExternalUserID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            // The ExternalUser row is removed by ID with no timestamp check, and no result set is
            // returned.
            _commandLine += "DELETE FROM [ExternalUser]\n";
            _commandLine += "WHERE \n";
            _commandLine += "[ExternalUserID] = @ExternalUserID\n";
            _commandLine += "\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
