/*
 * Builds two successive versions of the T-SQL script that creates the UpdateBusiness stored
 * procedure, each returned as an SP object tagged with a version pair. Each method clears the
 * shared _commandLine field, appends the script piece by piece, copies the finished text into the
 * SP's CommandLine and returns it. Because both methods write the same field, the text belongs to
 * whichever call ran last, so calls must not interleave. The generated procedure checks a row
 * timestamp, updates four tables in one transaction, and then returns the business through one of
 * two other procedures. The later version adds an optional NorwegianRegisteredCompany parameter
 * that is written to BusinessActor.
 */
namespace OPUS.DataAccess
{
    using System;
    using System.Windows.Forms;
    using System.Data.SqlTypes;

    using Rallavik.BusinessLogic;
    using Main;

	using DataAccess;

    //=============================================================================	
	//
	//	Unit	:	OpusSP.cs
	//	
	//	Purpose	:	Generates OPUS Stored Procedures
	//
	//=============================================================================

    internal partial class OpusSP
    {




       /// <summary>
       /// The attribute and the SP constructor below carry the same numbers: the version pair 1972
       /// and 2045. The 2084 method starts at 2045, so the two methods form a chain from 1972 to
       /// 2045 to 2084.
       /// </summary>
       [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 1972, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2045)]
       public SP UpdateBusiness2045()
        {
            // The empty string argument and the version numbers must stay in step with the
            // attribute above.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 1972, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2045);
            // The field is shared with the other generator methods. Without this reset the new
            // script would be appended to the previous call's text and produce invalid SQL.
            _commandLine = "";
            // The script only creates the procedure and holds no DROP or ALTER, so it fails under
            // SQL Server if a procedure of this name already exists.
            _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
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
			_commandLine += "@ExportInvoiceStatus tinyint,\n";
			_commandLine += "@EmailExtraNet varchar(50),\n";
			// The last parameter has no trailing comma. Adding a parameter after it means adding
			// the comma here, as the 2084 version does.
			_commandLine += "@PatDoNotDealWithHygInc bit\n";
			
			
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // With NOCOUNT off, each UPDATE and INSERT sends its row count back to the client.
            _commandLine += "SET NOCOUNT OFF; \n";
            // The substitution happens before the transaction starts, so every table written below
            // gets the same revision timestamp.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tUPDATE    MainActor \n";
            
            // The form's BusinessName is stored in the CompanyName column. Every listed column is
            // overwritten, so a null argument clears its column.
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "\n";
            // Updates the business-specific row that shares ActorID with MainActor. If no
            // BusinessActor row exists, this affects zero rows and raises no error.
            _commandLine += "\tUPDATE BusinessActor\n";
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode  \n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            // This is an upsert guarded by the flag. If a settings row exists and the flag is 1,
            // it is updated. If the row is missing and the flag is 1, one is inserted. If the flag
            // is 0 or null, neither branch runs and the settings stay untouched.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            // The column list and the VALUES list below are matched by position, so any new column
            // must be added to both at the same place.
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)  \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // This address upsert is not governed by the flag. An existing row is always
            // overwritten, and every Address row with this Actor_ID is updated.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // A new address row is created only when at least one of Address1, Address2,
            // PostalCode or City is non-null. A call that supplies only MunicipalityCode or
            // AddressDiffer inserts nothing.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // An inserted row always gets Priority 1 and an empty Name.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            _commandLine += "end\n";
            // The commit runs whether or not the timestamp matched. On a mismatch it commits an
            // empty transaction.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // The result set is produced outside the transaction and on every path, including a
            // timestamp mismatch. Callers with the flag set get the business with its economy
            // settings; all others get the plain business row.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";
            
            // The SP object keeps the text. _commandLine is reused by the next generator call.
            sp.CommandLine = _commandLine;
            return sp;
       }




       /// <summary>
       /// The next step in the chain: from 2045 to 2084. The script is the same as the 2045 version
       /// except for the added NorwegianRegisteredCompany parameter and its column in
       /// BusinessActor.
       /// </summary>
       [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 2045, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2084)]
       public SP UpdateBusiness2084()
        {
            // Must carry the same version pair as the attribute above.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus71, 2045, "", OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2084);
            // Clears text left in the shared field by an earlier generator call.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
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
            // As in the earlier version, this flag selects both the economy settings upsert and
            // the procedure that returns the result.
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
            _commandLine += "@ExportInvoiceStatus tinyint,\n";
            _commandLine += "@EmailExtraNet varchar(50),\n";
            // This comma is required because a parameter now follows.
            _commandLine += "@PatDoNotDealWithHygInc bit,\n";
            _commandLine += "@NorwegianRegisteredCompany bit = null)\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            // Null is replaced before BEGIN TRAN, so all rows written share one revision time.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "BEGIN TRAN\n";
            // The same optimistic check as in the 2045 version: writes run only if the ID exists
            // and the timestamp still matches.
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tUPDATE    MainActor \n";
            
            // Overwrites every listed MainActor column. BusinessName goes to CompanyName, and null
            // arguments clear their columns.
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "\tUPDATE BusinessActor\n";
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode";
            // This is the only column added by this version. It is written on every successful
            // update, whatever value the caller passes.
            _commandLine += ", NorwegianRegisteredCompany = @NorwegianRegisteredCompany  ";
            // The line break must come before WHERE. Without it the WHERE clause still parses but
            // the script lines run together.
            _commandLine += "\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            // The economy settings upsert: update if a row exists and the flag is 1, insert if the
            // flag is 1 and no row exists, otherwise do nothing.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, PatDoNotDealWithHygInc = @PatDoNotDealWithHygInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            // The columns here and the values on the next line are paired by position and must be
            // kept in the same order.
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)  \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // The address is updated whenever a row exists, regardless of the economy settings
            // flag.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // An insert happens only if one of the four main address fields is non-null. The new
            // row gets Priority 1 and an empty Name.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Ends the block guarded by the timestamp check.
            _commandLine += "end\n";
            // Commits even when nothing was written, so a stale timestamp ends without an error.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // Runs after the commit on every path, so the caller always receives the stored state
            // of the business.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";

            // The finished script is handed to the SP object. The shared field is reset by the
            // next generator call.
            sp.CommandLine = _commandLine;
            return sp;
        }

    }  
}
