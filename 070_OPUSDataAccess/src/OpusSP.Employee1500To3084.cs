/*
 * Builds SQL Server CREATE PROCEDURE scripts as text, one method per procedure variant. The
 * procedures update a business, add employees and employee–resource links, and read an employee's
 * resource links. Each method carries an OpusDB attribute with the procedure name and two
 * version/build pairs. It passes the name and pairs to a new SP, stores the script in CommandLine
 * and returns it without running anything. Where a procedure has two variants here, the second
 * pair of the first method's attribute equals the first pair of the next. Every builder except
 * UpdateBusiness3084 writes to the class-level _commandLine member, so each one empties it before
 * appending.
 */
using System;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.ComponentModel;


namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 3083, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus71, 3084)]
        public SP UpdateBusiness3084()
        {
            // The name, both version/build pairs and the suffix 3084 all match the attribute
            // above.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 3083, "", OpusAppVer.Opus71, 3084);

            // Declared as a local, so it shadows the class-level _commandLine that the other
            // builders overwrite; the verbatim string keeps the script's line breaks. Every write
            // sits behind the timestamp test and runs only if the MainActor row still carries the
            // @TS_Business value the caller read. Example: if another update changed that row
            // after the read, its timestamp differs, IF EXISTS fails and nothing is written. The
            // empty transaction still commits, and the closing exec still returns the stored row.
            // A null @RevDate is replaced by the server's current time before the test.
            string _commandLine = @"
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
        ChildAllowance = @ChildAllowance, KelaId = @KelaId, SubunitNumber = @SubunitNumber, SFM = @SFM, OrgNrHealthID = @OrgNrHealthID, NationalRegistryId = @NationalRegistryId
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
            // The method only stores the text; no SQL is executed here.
            sp.CommandLine = _commandLine;

            return sp;
        }


        /// <summary>
        /// Returns an SP whose script creates dbo.InsertEmployeeResource, which adds one
        /// lnkEmployeeResource row pairing an employee with a resource. The script checks for no
        /// existing pair, so whether a duplicate pair is rejected depends on the table itself.
        /// </summary>
        [OpusDB("InsertEmployeeResource", 2140, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1617)]
        public SP InsertEmployeeResource1617()
        {
            SP sp = new SP("InsertEmployeeResource", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1527);

            // Emptied first because _commandLine is shared with the other builders and still holds
            // the last script built; without this the += lines would append to that text.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertEmployeeResource\n";
            _commandLine += "(\t\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Resource_ID int\n";
            _commandLine += ")\n";
            // NOCOUNT OFF lets the caller receive the affected-row count, 1 after a successful
            // insert, since the procedure returns no result set.
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO lnkEmployeeResource (Employee_ID, Resource_ID)\n";
            _commandLine += "\tVALUES(@Employee_ID, @Resource_ID)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// Returns an SP whose script creates dbo.SelectEmployeeResourceByEmployeeID, listing one
        /// employee's resource links with each resource's name and description.
        /// </summary>
        [OpusDB("SelectEmployeeResourceByEmployeeID", 2090, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1617)]
        public SP SelectEmployeeResourceByEmployeeID1617()
        {
            // Constructor arguments match the attribute's name and version/build pairs.
            SP sp = new SP("SelectEmployeeResourceByEmployeeID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1617);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectEmployeeResourceByEmployeeID\n";
            _commandLine += "@EmployeeID int\n";
            _commandLine += "AS \n";
            // The block comment sits after AS, so it becomes part of the procedure text stored in
            // the database.
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tlnkEmployeeResource \tAlways \n";
            _commandLine += "Table \tResource \tAlways \n";
            _commandLine += "*/ \n";
            // NOCOUNT ON keeps row-count messages out of the reply, so the caller receives only
            // the result set.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "\tSelect Employee_ID, Resource_ID, ResourceName, [Description]\n";
            // The LEFT JOIN keeps link rows with no matching Resource, returning null ResourceName
            // and Description for them; an employee with no links yields an empty set.
            _commandLine += "\tFROM lnkEmployeeResource LEFT JOIN Resource ON Resource_ID = ResourceID\n";
            _commandLine += "\tWHERE Employee_ID = @EmployeeID\n";
            _commandLine += "\t\n";
            // A bare RETURN ends the procedure with status 0.
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }


        /// <summary>
        /// Same query as SelectEmployeeResourceByEmployeeID1617, plus the Priority column and
        /// ascending ordering on it. The attribute's first pair (Opus62, 1617) is the second pair
        /// of that method's attribute.
        /// </summary>
        [OpusDB("SelectEmployeeResourceByEmployeeID", 2090, OpusAppVer.Opus62, 1617, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus70, 1792)]
        public SP SelectEmployeeResourceByEmployeeID1792()
        {
            SP sp = new SP("SelectEmployeeResourceByEmployeeID", OpusAppVer.Opus62, 1617, "", OpusAppVer.Opus70, 1792);

            // Emptied for the same reason as in InsertEmployeeResource1617, since _commandLine is
            // shared.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectEmployeeResourceByEmployeeID\n";
            _commandLine += "@EmployeeID int\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tlnkEmployeeResource \tAlways \n";
            _commandLine += "Table \tResource \tAlways \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // Priority is unqualified, so it resolves to whichever joined table defines that
            // column.
            _commandLine += "\tSelect Employee_ID, Resource_ID, ResourceName, [Description], Priority\n";
            _commandLine += "\tFROM lnkEmployeeResource LEFT JOIN Resource ON Resource_ID = ResourceID\n";
            // SQL Server sorts nulls first in ascending order. Example: priorities 2, null and 1
            // come back as null, 1, 2.
            _commandLine += "\tWHERE Employee_ID = @EmployeeID ORDER BY Priority ASC\n";
            _commandLine += "\t\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }
        /// <summary>
        /// Returns an SP whose script creates dbo.InsertEmployee. It creates an employee as one
        /// MainActor row and one EmployeeActor row, adds optional Address and Phone rows, and
        /// returns the new employee through SelectEmployeeByID, all in one transaction.
        /// </summary>
        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus60, 1434, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1500)]
        public SP InsertEmployee1500()
        {
            SP sp = new SP("InsertEmployee", OpusAppVer.Opus60, 1434, "", OpusAppVer.Opus62, 1500);

            // Emptied first because _commandLine is shared with the other builders.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine += "(\t\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            _commandLine += "\t@EmployeeNo int,\n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@Initials varchar(5),\n";
            _commandLine += "\t@RegDate smalldatetime = null,\n";
            _commandLine += "\t@RevDate smalldatetime = null,\n";
            _commandLine += "\t@ActiveLicense bit,\n";
            _commandLine += "\t@Colour int,\n";
            _commandLine += "\t@Pride1Emp_ID int,\n";
            _commandLine += "\t@Pride2Emp_ID int,\n";
            _commandLine += "\t@RecallMinutes int,\n";
            _commandLine += "\t@Home varchar(30), \n";
            _commandLine += "\t@Work varchar(30), \n";
            _commandLine += "\t@Fax varchar(30), \n";
            _commandLine += "\t@Mobile varchar(30), \n";
            _commandLine += "\t@Address1 varchar(50),\n";
            _commandLine += "\t@Address2 varchar(50),\n";
            _commandLine += "\t@PostalCode varchar(10),\n";
            _commandLine += "\t@City varchar(50),\n";
            _commandLine += "\t@MunicipalityCode varchar(4),\n";
            _commandLine += "\t@AddressDiffer bit,\n";
            _commandLine += "\t@AccountNumber VarChar(20),\n";
            _commandLine += "\t@AccountType smallint,\n";
            _commandLine += "\t@PersonalNo varchar(40),\n";
            _commandLine += "\t@Sex tinyint,\n";
            _commandLine += "\t@Profession varchar(50),\n";
            _commandLine += "\t@Email varchar(50),\n";
            _commandLine += "\t@CompanyName varchar(50),\n";
            _commandLine += "\t@OrgNo varchar(50),\n";
            _commandLine += "\t@ProviderID VarChar(20),\n";
            _commandLine += "\t@MaxRecEachDay tinyint,\n";
            _commandLine += "\t@AppDisplProvider bit,\n";
            _commandLine += "\t@AppDisplDuration bit,\n";
            _commandLine += "\t@Specialist int,\n";
            _commandLine += "\t@ServicePermission bit,\n";
            _commandLine += "\t@Country varchar(2)\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            // Null registration and revision dates default to the server's current time, so
            // callers may omit both.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            // With XACT_ABORT ON, a run-time error in any later statement rolls back the whole
            // transaction. A MainActor row therefore never survives without its EmployeeActor row.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\tDeclare @ActorID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            // ActorType -10 and CreationType 1 are fixed values written for every actor created
            // here.
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country)\n";
            _commandLine += "\tVALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country);\n";
            // @@Identity holds the last identity value created in this session, here the new
            // MainActor key. Every following insert uses it as ActorID or Actor_ID.
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission)\n";
            _commandLine += "\tVALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission);\n";
            _commandLine += "\n";
            // Only the four main fields decide whether an Address row is written. Example: with
            // just @MunicipalityCode and @AddressDiffer set, no Address row is created and both
            // values are dropped.
            _commandLine += "\tif (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Each non-null number becomes its own Phone row with Priority 1: Home uses
            // PhoneType_ID 2, Work 1, Fax 3 and Mobile 4. Example: with Home and Mobile set, two
            // rows are inserted, with types 2 and 4.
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
            // The select runs before COMMIT, inside the same transaction, so it sees the new rows.
            // Under XACT_ABORT, a failure here also undoes the inserts.
            _commandLine += "\tExec SelectEmployeeByID @ActorID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";

            sp.CommandLine = _commandLine;

            return sp;
        }
        /// <summary>
        /// Same flow as InsertEmployee1500, but Home, Work, Fax and Mobile are stored as MainActor
        /// columns and no Phone rows are written. The attribute's first pair (Opus62, 1500) is the
        /// second pair of InsertEmployee1500's attribute.
        /// </summary>
        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General,
            OpusAppVer.Opus62, 1646)]
        public SP InsertEmployee1646()
        {
            SP sp = new SP("InsertEmployee", OpusAppVer.Opus62, 1500, "", OpusAppVer.Opus62, 1646);

            // Emptied first because _commandLine is shared with the other builders.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine += "(\t\n";
            _commandLine += "\t@EmployeeLicenseID int,\n";
            _commandLine += "\t@EmployeeNo int,\n";
            _commandLine += "\t@PrescriptionID VarChar(20),\n";
            _commandLine += "\t@EmployeeType tinyint,\n";
            _commandLine += "\t@RegQuitted smalldatetime,\n";
            _commandLine += "\t@BirthDate smalldatetime,\n";
            _commandLine += "\t@Active bit,\n";
            _commandLine += "\t@Notes varchar(2000),\n";
            _commandLine += "\t@FirstName varchar(50),\n";
            _commandLine += "\t@LastName varchar(50),\n";
            _commandLine += "\t@Title varchar(20),\n";
            _commandLine += "\t@Initials varchar(5),\n";
            _commandLine += "\t@RegDate smalldatetime = null,\n";
            _commandLine += "\t@RevDate smalldatetime = null,\n";
            _commandLine += "\t@ActiveLicense bit,\n";
            _commandLine += "\t@Colour int,\n";
            _commandLine += "\t@Pride1Emp_ID int,\n";
            _commandLine += "\t@Pride2Emp_ID int,\n";
            _commandLine += "\t@RecallMinutes int,\n";
            _commandLine += "\t@Home varchar(30), \n";
            _commandLine += "\t@Work varchar(30), \n";
            _commandLine += "\t@Fax varchar(30), \n";
            _commandLine += "\t@Mobile varchar(30), \n";
            _commandLine += "\t@Address1 varchar(50),\n";
            _commandLine += "\t@Address2 varchar(50),\n";
            _commandLine += "\t@PostalCode varchar(10),\n";
            _commandLine += "\t@City varchar(50),\n";
            _commandLine += "\t@MunicipalityCode varchar(4),\n";
            _commandLine += "\t@AddressDiffer bit,\n";
            _commandLine += "\t@AccountNumber VarChar(20),\n";
            _commandLine += "\t@AccountType smallint,\n";
            _commandLine += "\t@PersonalNo varchar(40),\n";
            _commandLine += "\t@Sex tinyint,\n";
            _commandLine += "\t@Profession varchar(50),\n";
            _commandLine += "\t@Email varchar(50),\n";
            _commandLine += "\t@CompanyName varchar(50),\n";
            _commandLine += "\t@OrgNo varchar(50),\n";
            _commandLine += "\t@ProviderID VarChar(20),\n";
            _commandLine += "\t@MaxRecEachDay tinyint,\n";
            _commandLine += "\t@AppDisplProvider bit,\n";
            _commandLine += "\t@AppDisplDuration bit,\n";
            _commandLine += "\t@Specialist int,\n";
            _commandLine += "\t@ServicePermission bit,\n";
            _commandLine += "\t@Country varchar(2)\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\tDeclare @ActorID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The phone numbers go straight into MainActor with no null checks, so a missing
            // number is stored as null instead of being skipped.
            _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile)\n";
            _commandLine += "\tVALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile);\n";
            _commandLine += "\tset @ActorID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission)\n";
            _commandLine += "\tVALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission);\n";
            _commandLine += "\n";
            // Address stays a separate table keyed by the new actor, with the same rule as
            // InsertEmployee1500: a row is written only if Address1, Address2, PostalCode or City
            // is non-null.
            _commandLine += "\tif (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Runs inside the transaction before COMMIT, as in InsertEmployee1500, so the new
            // employee is returned with the rows just inserted.
            _commandLine += "\tExec SelectEmployeeByID @ActorID\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
