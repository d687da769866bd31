/*
 * Builds, as text, the SQL Server script that creates the dbo.UpdateBusiness stored procedure and
 * returns it in an SP object that carries the same name and number pairs as the OpusDB attribute.
 * The method clears the shared _commandLine field, appends the script one fragment at a time, and
 * copies the finished text into sp.CommandLine; nothing is run against a database here. The
 * generated procedure takes the business fields as parameters. Inside one transaction it writes
 * MainActor, AccountingSystem and BusinessActor, then EconomySettingActor when @UpdateEcoSettings
 * is 1, then Address. Afterwards it returns the business through one of two other procedures,
 * chosen by the same flag.
 */
using System;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
	{
	internal partial class OpusSP
	{
		/// <summary>
		/// The attribute repeats the procedure name and the Opus71/2700 and Opus71/2747 pairs that
		/// are passed to the SP constructor below; keep both places identical when either changes.
		/// </summary>
		[OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2700, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2747)]
		public SP UpdateBusiness2747()
		{
			SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 2700, "",
			OpusAppVer.Opus71, 2747);
			// _commandLine is a field that UpdateBusiness2972 also uses, so it is cleared first;
			// without this the new script would start with whatever text the previous builder left
			// there.
			_commandLine = "";
			// The script uses CREATE rather than ALTER, so SQL Server rejects it wherever a
			// procedure named dbo.UpdateBusiness already exists.
			_commandLine +=  "CREATE PROCEDURE dbo.UpdateBusiness\n";
			_commandLine +=  "(\n";
			_commandLine +=  "@BusinessID [int],\n";
			_commandLine +=  "@BusinessLicenseID int,\n";
			// @TS_Business is used only in the comparison with MainActor.TS_MainActor below; it is
			// never written to any column.
			_commandLine +=  "@TS_Business timestamp, \n";
			_commandLine +=  "@RespEmployee_ID [int],\n";
			_commandLine +=  "@Enterprise_ID [int],\n";
			_commandLine +=  "@BusinessName [varchar](50),\n";
			_commandLine +=  "@OrgNo [varchar](50),\n";
			_commandLine +=  "@Active bit,\n";
			_commandLine +=  "@ActiveLicense bit,\n";
			_commandLine +=  "@RevDate smalldatetime = null,\n";
			_commandLine +=  "@Notes varchar(2000) = '' ,\n";
			_commandLine +=  "@Home varchar(30), \n";
			_commandLine +=  "@Work varchar(30), \n";
			_commandLine +=  "@Fax varchar(30), \n";
			_commandLine +=  "@Mobile varchar(30), \n";
			_commandLine +=  "@Address1 varchar(50),\n";
            _commandLine +=  "@Address2 varchar(50),\n";
            _commandLine +=  "@PostalCode varchar(10),\n";
			_commandLine +=  "@City varchar(50),\n";
			_commandLine +=  "@MunicipalityCode varchar(4),\n";
			_commandLine +=  "@AddressDiffer bit,\n";
			_commandLine +=  "@FirstName varchar(50), \n";
			_commandLine +=  "@LastName varchar(50), \n";
			_commandLine +=  "@Title varchar(20), \n";
			_commandLine +=  "@Initials varchar(6),\n";
			_commandLine +=  "@PersonalNo varchar(40),\n";
			_commandLine +=  "@Sex tinyint,\n";
			_commandLine +=  "@Profession varchar(50),\n";
			_commandLine +=  "@Email varchar(50),\n";
			_commandLine +=  "@BirthDate smalldatetime,\n";
			_commandLine +=  "@ReminderFee Decimal(9,2),\n";
			_commandLine +=  "@DaysToDue SmallInt,\n";
			_commandLine +=  "@DaysDueToReminder1 SmallInt,\n";
			_commandLine +=  "@DaysDueToReminder2 SmallInt,\n";
			_commandLine +=  "@DaysToDeptRecovery SmallInt,\n";
			_commandLine +=  "@RegistratedCompany bit,\n";
			_commandLine +=  "@AccountType SmallInt,\n";
			_commandLine +=  "@AccountNumber VarChar(20),\n";
			_commandLine +=  "@MinInterestFee Decimal(9,2),\n";
			_commandLine +=  "@DaysBeforeInterest SmallInt,\n";
			_commandLine +=  "@UseOCR bit,\n";
			_commandLine +=  "@OCRID VarChar(10),\n";
			_commandLine +=  "@DeptRecoveryFee Decimal(9,2),\n";
			_commandLine +=  "@InvoiceFee Decimal(9,2),\n";
			_commandLine +=  "@PatDealsWithDentInc bit,\n";
			_commandLine +=  "@InterestRate Decimal(9,2),\n";
			_commandLine +=  "@PaymReceiver SmallInt,\n";
			_commandLine +=  "@DaysReminder SmallInt,\n";
			_commandLine +=  "@ReminderFee2 Decimal(9,2),\n";
			_commandLine +=  "@MinLoss Decimal(9,2),\n";
			_commandLine +=  "@AdmFee bit,\n";
			_commandLine +=  "@InvoiceType SmallInt,\n";
			_commandLine +=  "@InvoiceExtCheck bit,\n";
			_commandLine +=  "@AbsenteeFee Decimal(9,2),\n";
			_commandLine +=  "@UseEnterpriseEcoSettings VarChar(20),\n";
			_commandLine +=  "@UpdateEcoSettings bit,\n";
			_commandLine +=  "@CostCenter VarChar(20),\n";
			_commandLine +=  "@ResponsibilityNo VarChar(20),\n";
			_commandLine +=  "@SupplierNo VarChar(20),\n";
			_commandLine +=  "@ClinicNo VarChar(20),\n";
			_commandLine +=  "@CATType int,\n";
			_commandLine +=  "@CATShopID VarChar(8),\n";
			_commandLine +=  "@CATTermID VarChar(8),\n";
			_commandLine +=  "@IBANNr VarChar(20),\n";
			_commandLine +=  "@BICCode VarChar(8),\n";
			_commandLine +=  "@ExportInvoicesForAllBussines bit,\n";
			_commandLine +=  "@ExportFileType tinyint,\n";
			_commandLine +=  "@ExportFilePath nvarchar(4000),\n";
			_commandLine +=  "@ExportInvoiceStatus SmallInt,\n";
			_commandLine +=  "@EmailExtraNet varchar(50),\n";
			_commandLine +=  "@PatDoNotDealWithHygInc bit,\n";
			_commandLine +=  "@NorwegianRegisteredCompany bit = null,\n";
			_commandLine +=  "@useCompanySpecificReportTexts bit = 0,\n";
			_commandLine +=  "@EKelaFee Decimal(9,2) = null,\n";
			_commandLine +=  "@UseEKelaWarnings bit = 0,\n";
			_commandLine +=  "@UseAdminFee bit = 0,\n";
			_commandLine +=  "@StandardAdminFee Decimal(9,2) = null,\n";
			_commandLine +=  "@MunterClinicId varchar(4) = null,\n";
			_commandLine +=  "@ChildAllowance Decimal(9,2) = null,\n";
			_commandLine +=  "@KelaId varchar(50) = null, \n";
            _commandLine += "@ExportInvoiceDate DateTime = null,\n";
            _commandLine += "@RollbackFeesForCredicare Bit = null,\n";
            _commandLine += "@CardType SmallInt = null,\n";
            // The closing parenthesis of the parameter list sits on this last parameter, so a new
            // parameter goes before it and takes the parenthesis over. Parameters with a default
            // (= null, = 0, = '') may be left out by the caller; all others, including
            // @TS_Business and @UpdateEcoSettings, must be passed.
            _commandLine += "@BellarenCostCenter varchar(20) = null)\n";
			_commandLine +=  "AS \n";
			// With NOCOUNT off, each UPDATE and INSERT below sends a rows-affected message ahead
			// of the result set from the final exec.
			_commandLine +=  "SET NOCOUNT OFF; \n";
			// Runs before the transaction and before the timestamp check. For example, a caller
			// that omits @RevDate gets the server's current time, and the smalldatetime type
			// stores it only to the minute.
			_commandLine +=  "if (@RevDate is null)  set @RevDate = getDate()\n";
			// This transaction is committed after the END of the timestamp block, so it is
			// committed both when the block ran and when it was skipped.
			_commandLine +=  "BEGIN TRAN\n";
			// Concurrency check: MainActor, AccountingSystem and the rows written after them are
			// written only when the caller's timestamp still matches the stored row. On a mismatch
			// all these writes are skipped and no error is raised.
			_commandLine +=  "IF EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business)\n";
			_commandLine +=  "BEGIN \n";
			_commandLine +=  "	UPDATE MainActor \n";
			// @BusinessName goes into MainActor.CompanyName here and into
			// AccountingSystem.CompanyName in the next statement.
			_commandLine +=  "   SET Notes = @Notes, Active = @Active, RevDate = @RevDate, CompanyName = @BusinessName, OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
			_commandLine +=  "	WHERE ActorID = @BusinessID; \n";
			_commandLine +=  "	UPDATE AccountingSystem \n";
			_commandLine +=  "   SET CompanyName = @BusinessName \n";
			// AccountingSystem is matched on @BusinessLicenseID, not @BusinessID. The name
			// therefore lands on the accounting row the caller passes, which is also the value
			// stored in BusinessActor.BusinessLicenseID below.
			_commandLine +=  "	WHERE Accounting_ID = @BusinessLicenseID; \n";
			// This update sits inside the timestamp block. It runs only when the timestamp matched.
			_commandLine +=  "	UPDATE BusinessActor\n";
			// The SET list spans three appended fragments with no newline between them. The
			// trailing ", " and " " on each fragment keep one assignment apart from the next, and
			// the "\n" appended after them ends the line before WHERE.
			_commandLine +=  "		SET	 ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode, ";
            _commandLine += "       NorwegianRegisteredCompany = @NorwegianRegisteredCompany, UseCompanySpecificReportTexts = @UseCompanySpecificReportTexts, MunterClinicId = @MunterClinicId, ";
            _commandLine += "       ChildAllowance = @ChildAllowance, KelaId = @KelaId ";
            _commandLine += "\n";
            _commandLine +=  "	WHERE   ActorID = @BusinessID\n";
			_commandLine +=  "\n";
			// The economy settings step has three outcomes. If the flag is 1 and a row exists,
			// that row is updated. If the flag is 1 and no row exists, a row is inserted. If the
			// flag is 0 or null, neither happens, because a null flag makes both "= 1" tests
			// false.
			_commandLine +=  "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
			_commandLine +=  "	UPDATE    EconomySettingActor \n";
			// This SET list, the INSERT column list and the VALUES list carry the same settings
			// fields. A new setting has to be added to all three, with the column and VALUES
			// entries kept in matching positions.
			_commandLine +=  "		SET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines,\n";
			_commandLine +=  "            ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus, EKelaFee = @EKelaFee, UseEKelaWarnings = @UseEKelaWarnings, UseAdminFee = @UseAdminFee, StandardAdminFee = @StandardAdminFee, ExportInvoiceDate = @ExportInvoiceDate, RollbackFeesForCredicare = @RollbackFeesForCredicare, CardType = @CardType, BellarenCostCenter = @BellarenCostCenter \n";
			_commandLine +=  "	WHERE     ActorID = @BusinessID\n";
			_commandLine +=  "end\n";
			_commandLine +=  "else IF @updateEcoSettings = 1 begin \n";
			// The inserted row is keyed by @BusinessID, so the exists test above finds it on the
			// next call and that call updates it instead.
			_commandLine +=  "	INSERT INTO EconomySettingActor \n";
            _commandLine +=  "              (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus, EKelaFee, UseEKelaWarnings, UseAdminFee, StandardAdminFee, ExportInvoiceDate, RollbackFeesForCredicare, CardType, BellarenCostCenter)  \n";
            _commandLine +=  "	VALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus, @EKelaFee, @UseEKelaWarnings, @UseAdminFee, @StandardAdminFee, @ExportInvoiceDate, @RollbackFeesForCredicare, @CardType, @BellarenCostCenter)\n";
			_commandLine +=  "end\n";
			_commandLine +=  "\n";
			// Every Address row with Actor_ID = @BusinessID is updated. All six address parameters
			// are written even when null, so passing nulls clears the stored values.
			_commandLine +=  "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
			_commandLine +=  "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
			_commandLine +=  "		end\n";
			// When no row exists, one is inserted only if at least one of Address1, Address2,
			// PostalCode or City is not null. MunicipalityCode or AddressDiffer alone create no
			// row, while an empty string '' counts as not null and does create one.
			_commandLine +=  "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			// A newly inserted address gets Priority 1 and an empty Name.
			_commandLine +=  "	insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
			_commandLine +=  "	end\n";
			_commandLine +=  "\n";
			// This END closes the timestamp block that opens after BEGIN TRAN.
			_commandLine +=  "END \n";
			_commandLine +=  "Commit tran\n";
			_commandLine +=  "\n";
			// This step runs outside the timestamp block, so the business is read back and
			// returned even when nothing was written. GetBusinessWithEcoSettings and
			// SelectBusinessByID must exist when UpdateBusiness runs. A null flag falls to ELSE.
			_commandLine +=  "IF @updateEcoSettings  = 1\n";
			_commandLine +=  "     exec GetBusinessWithEcoSettings @BusinessID   \n";
			_commandLine +=  "ELSE\n";
			_commandLine +=  "     exec SelectBusinessByID @BusinessID\n";
			// Only the assembled text is stored on the SP object; running it is left to whoever
			// receives sp.
			sp.CommandLine = _commandLine;
			return sp;
		}
    }
      
}
