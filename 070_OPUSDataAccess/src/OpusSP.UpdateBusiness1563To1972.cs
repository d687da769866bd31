/*
 * Generates three T-SQL scripts, each of which creates the stored procedure dbo.UpdateBusiness,
 * one script for each version range declared in its OpusDB attribute. Every method clears the
 * shared _commandLine field, appends the script one line at a time, copies the finished text into
 * a new SP object's CommandLine and returns that object. Each script runs one transaction. It
 * first compares the caller's @TS_Business with MainActor.TS_MainActor, and only on a match does
 * it write MainActor, BusinessActor, EconomySettingActor and Address for @BusinessID. After the
 * commit, each script returns the business through one of two other procedures, chosen by
 * @UpdateEcoSettings. The three scripts differ only in their parameter lists and in the columns
 * those parameters fill.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
	partial class OpusSP
	{
		#region Version 7.0.1743.32767

		/// <summary>
		/// This method covers Opus70 build 1743 up to Opus71 build 1833. The SP constructor below
		/// repeats the same procedure name and version pairs, and so does the constructor in each
		/// of the other two methods, so a change to one of the two should be made to the other.
		/// </summary>
		[OpusDB("UpdateBusiness", 805, OpusAppVer.Opus70, 1743, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1833)]
		public SP UpdateBusiness1833()
		{
			// The SP object holds nothing but these constructor values until the end of the
			// method, where CommandLine is assigned from the finished text.
			SP l_return = new SP("UpdateBusiness", OpusAppVer.Opus70, 1743, "", OpusAppVer.Opus71, 1833);
			// _commandLine is a field rather than a local, so it is emptied first. Without this
			// reset, the script left by the previous call would come before this one, and the text
			// would hold two CREATE PROCEDURE statements.
			_commandLine = "";
			// The script uses CREATE, not ALTER, so running it succeeds only on a database where
			// dbo.UpdateBusiness does not exist at that moment.
			_commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
			_commandLine += "(\n";
			// @BusinessID is the key for every table the script touches: MainActor, BusinessActor
			// and EconomySettingActor by ActorID, and Address by Actor_ID.
			_commandLine += "@BusinessID [int],\n";
			_commandLine += "@BusinessLicenseID int,\n";
			// @TS_Business carries the timestamp value the caller read earlier. It is compared
			// with MainActor.TS_MainActor below, and that comparison alone decides whether
			// anything is written.
			_commandLine += "@TS_Business timestamp, \n";
			_commandLine += "@RespEmployee_ID [int],\n";
			_commandLine += "@Enterprise_ID [int],\n";
			// @BusinessName is stored in MainActor.CompanyName. The UPDATE below has no column
			// named BusinessName.
			_commandLine += "@BusinessName [varchar](50),\n";
			_commandLine += "@OrgNo [varchar](50),\n";
			_commandLine += "@Active bit,\n";
			_commandLine += "@ActiveLicense bit,\n";
			// @RevDate and @Notes are the only parameters with defaults, so they are the only ones
			// a caller may leave out. Every other parameter must be passed, even if only as NULL.
			_commandLine += "@RevDate smalldatetime = null,\n";
			// The UPDATE always sets Notes, so a caller that omits @Notes overwrites any stored
			// notes with the empty default when the timestamp matches.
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
			_commandLine += "@Initials varchar(5),\n";
			_commandLine += "@PersonalNo varchar(40),\n";
			_commandLine += "@Sex tinyint,\n";
			_commandLine += "@Profession varchar(50),\n";
			_commandLine += "@Email varchar(50),\n";
			_commandLine += "@BirthDate smalldatetime,\n";
			// The Decimal(9,2) fee and rate parameters allow seven digits before the point, so
			// 9999999.99 is the largest value. Extra decimals are rounded on conversion, so 12.345
			// arrives as 12.35.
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
			// @UseEnterpriseEcoSettings is written to BusinessActor, not EconomySettingActor.
			// Unlike the economy values, it is therefore saved whatever @UpdateEcoSettings holds.
			_commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";

			// This bit gates both the EconomySettingActor write and the choice of result
			// procedure. Only the value 1 enables them, so 0 and NULL behave the same way.
			_commandLine += "@UpdateEcoSettings bit,\n";
			_commandLine += "@CostCenter VarChar(20),\n";
			_commandLine += "@ResponsibilityNo VarChar(20),\n";

			_commandLine += "@SupplierNo VarChar(20),\n";
			_commandLine += "@ClinicNo VarChar(20),\n";
			_commandLine += "@CATType int,\n";

			_commandLine += "@CATShopID VarChar(8),\n";
			_commandLine += "@CATTermID VarChar(8),\n";
			// In this script and in UpdateBusiness1972, IBANNr is VarChar(20). BICCode is
			// VarChar(8) in all three scripts.
			_commandLine += "@IBANNr VarChar(20),\n";
			_commandLine += "@BICCode VarChar(8),\n";

			// These four export settings are columns of EconomySettingActor, so they are saved
			// only when @UpdateEcoSettings is 1. With 0, the values passed here are ignored.
			_commandLine += "@ExportInvoicesForAllBussines bit,\n";
			_commandLine += "@ExportFileType tinyint,\n";
			// @ExportFilePath is the only Unicode (nvarchar) parameter. Every other text parameter
			// is varchar.
			_commandLine += "@ExportFilePath nvarchar(4000),\n";
			// As the last parameter, this line has no trailing comma. A parameter added after it
			// needs a comma here, as UpdateBusiness1972 adds one on the same line for
			// @EmailExtraNet.
			_commandLine += "@ExportInvoiceStatus tinyint\n";

			_commandLine += ")\n";
			_commandLine += "AS \n";
			// With NOCOUNT OFF, the server sends a row-count message for each statement, covering
			// the writes inside the transaction as well as the final select.
			_commandLine += "SET NOCOUNT OFF; \n";
			// A NULL or omitted @RevDate becomes the server's current time. Because the variable
			// is smalldatetime, getDate() is rounded to the minute, so 10:15:31 is stored as
			// 10:16. On a timestamp mismatch the value is set but never used.
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			// The transaction spans the timestamp check and all four table writes, so they commit
			// together. It is still committed when the timestamp does not match and nothing was
			// written.
			_commandLine += "BEGIN TRAN\n";
			// This is the optimistic-concurrency check. The IF opens a block that ends before the
			// commit, so when @TS_Business no longer matches, the MainActor UPDATE and the
			// BusinessActor, economy settings and address writes below are all skipped.
			_commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
			_commandLine += "		\n";
			_commandLine += "	UPDATE    MainActor \n";
			// Every listed MainActor column is overwritten with the passed value, and nothing
			// keeps the current value when a parameter is NULL. A caller that sends NULL for
			// Email, for example, clears the stored email.
			_commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile \n";
			_commandLine += "	WHERE     ActorID = @BusinessID\n";
			_commandLine += "\n";
			// This runs only when the timestamp matched.
			_commandLine += "	UPDATE BusinessActor\n";
			// BusinessActor is only updated, never inserted. If no row has this ActorID, the
			// statement affects zero rows and the script carries on without raising an error.
			_commandLine += "		SET	 ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode  \n";
			_commandLine += "	WHERE   ActorID = @BusinessID\n";
			_commandLine += "\n";
			// The economy settings are upserted here. With @updateEcoSettings = 1, an existing row
			// is updated and a missing one is inserted. With 0 or NULL, both conditions are false
			// and the table is left as it is. For example, a flag of 1 and no row for business 42
			// leads to the INSERT with ActorID 42.
			_commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
			_commandLine += "	UPDATE    EconomySettingActor \n";
			_commandLine += "		SET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus \n";
			_commandLine += "	WHERE     ActorID = @BusinessID\n";
			_commandLine += "end\n";
			_commandLine += "else IF @updateEcoSettings = 1 begin \n";
			_commandLine += "	INSERT INTO EconomySettingActor \n";
			// The column list and the VALUES list must keep the same order and count. Here each
			// holds 21 entries, with ActorID first and the four export columns last.
			_commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)  \n";
			_commandLine += "	VALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus)\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			// If any Address row has this Actor_ID, every such row receives the same values,
			// because the UPDATE filters on Actor_ID alone and not on Priority.
			_commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
			_commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
			_commandLine += "		end\n";
			// When no Address row exists, one is inserted only if at least one of Address1,
			// Address2, PostalCode or City is non-NULL. An empty string counts as non-NULL and
			// triggers the insert. If all four are NULL and only @MunicipalityCode is set, no row
			// is created and that value is dropped.
			_commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			// The new row gets Priority 1 and an empty Unicode Name. MunicipalityCode and
			// AddressDiffer are stored with it.
			_commandLine += "	insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
			_commandLine += "	end\n";
			_commandLine += "\n";
			// This end closes the block opened by the timestamp check. Any statement placed after
			// it and before the commit would run even on a mismatch.
			_commandLine += "end\n";
			// The result procedure runs after the commit, outside the transaction, in both the
			// match and the mismatch case. On a mismatch the caller therefore gets back the
			// business as it is stored, unchanged by this call.
			_commandLine += "Commit tran\n";
			_commandLine += "\n";
			// A flag of 1 selects GetBusinessWithEcoSettings, and anything else selects
			// SelectBusinessByID, so a NULL flag takes the ELSE branch. Both receive only
			// @BusinessID.
			_commandLine += "IF @updateEcoSettings  = 1\n";
			_commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
			_commandLine += "ELSE\n";
			_commandLine += "     exec SelectBusinessByID @BusinessID\n";

			// Only here does the SP object receive the script. The method adds no parameters,
			// opens no connection and returns the object without running it.
			l_return.CommandLine = _commandLine;
			return l_return;
		}

		#endregion Version 7.0.1743.32767

		#region Version 7.1.1833.32767

		/// <summary>
		/// This method covers Opus71 builds 1833 to 1972. Its range begins where
		/// UpdateBusiness1833's range ends.
		/// </summary>
		[OpusDB("UpdateBusiness", 805, OpusAppVer.Opus71, 1833, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1972)]
		public SP UpdateBusiness1972()
		{
			SP l_return = new SP("UpdateBusiness", OpusAppVer.Opus71, 1833, "", OpusAppVer.Opus71, 1972);
			// The field is reset for the same reason as in UpdateBusiness1833: it still holds
			// whatever script was built last.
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
			_commandLine += "@Initials varchar(5),\n";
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
			// This line ends in a comma because @EmailExtraNet now follows it as the last
			// parameter.
			_commandLine += "@ExportInvoiceStatus tinyint,\n";

			// @EmailExtraNet is the one parameter this script adds over UpdateBusiness1833. It
			// goes to MainActor.EmailExtraNet, so like the other MainActor fields it is saved only
			// on a timestamp match, and passing NULL clears it.
			_commandLine += "@EmailExtraNet varchar(50)\n";

			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "BEGIN TRAN\n";
			// The MainActor UPDATE, including EmailExtraNet, and the statements after it up to the
			// commit depend on the timestamp match.
			_commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
			_commandLine += "		\n";
			_commandLine += "	UPDATE    MainActor \n";
			_commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile, EmailExtraNet = @EmailExtraNet \n";
			_commandLine += "	WHERE     ActorID = @BusinessID\n";
			_commandLine += "\n";
			_commandLine += "	UPDATE BusinessActor\n";
			_commandLine += "		SET	 ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode  \n";
			_commandLine += "	WHERE   ActorID = @BusinessID\n";
			_commandLine += "\n";
			// The economy settings upsert matches UpdateBusiness1833, including the four export
			// columns and the 21-entry INSERT lists.
			_commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
			_commandLine += "	UPDATE    EconomySettingActor \n";
			_commandLine += "		SET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee, ExportInvoicesForAllBussines = @ExportInvoicesForAllBussines, ExportFileType = @ExportFileType, ExportFilePath = @ExportFilePath, ExportInvoiceStatus = @ExportInvoiceStatus \n";
			_commandLine += "	WHERE     ActorID = @BusinessID\n";
			_commandLine += "end\n";
			_commandLine += "else IF @updateEcoSettings = 1 begin \n";
			_commandLine += "	INSERT INTO EconomySettingActor \n";
			_commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee,ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)  \n";
			_commandLine += "	VALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus)\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			// Address handling also matches: every Address row for the actor is updated, or one
			// row is inserted when an address field is non-NULL.
			_commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
			_commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
			_commandLine += "		end\n";
			_commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "	insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
			_commandLine += "	end\n";
			_commandLine += "\n";
			_commandLine += "end\n";
			_commandLine += "Commit tran\n";
			_commandLine += "\n";
			// The selected procedure reads the business by @BusinessID alone, so the result
			// reflects what is stored, not the values passed in.
			_commandLine += "IF @updateEcoSettings  = 1\n";
			_commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
			_commandLine += "ELSE\n";
			_commandLine += "     exec SelectBusinessByID @BusinessID\n";

			l_return.CommandLine = _commandLine;
			return l_return;
		}

		#endregion Version 7.1.1833.32767

		#region Version 6.2.1547.32767

		/// <summary>
		/// This method covers Opus62 builds 1547 to 1563, the earliest range in this file, even
		/// though it appears last.
		/// </summary>
		[OpusDB("UpdateBusiness", 805, OpusAppVer.Opus62, 1547, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1563)]
		public SP UpdateBusiness1563()
		{
			// The constructor arguments repeat the attribute's name and version pairs, as in the
			// two methods above.
			SP l_return = new SP("UpdateBusiness", OpusAppVer.Opus62, 1547, "", OpusAppVer.Opus62, 1563);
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
			_commandLine += "@Initials varchar(5),\n";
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

			// This list has no @ResponsibilityNo and none of the four export parameters, so this
			// script never touches BusinessActor.ResponsibilityNo or the export columns of
			// EconomySettingActor.
			_commandLine += "@CostCenter VarChar(20),\n";
			_commandLine += "@SupplierNo VarChar(20),\n";
			_commandLine += "@ClinicNo VarChar(20),\n";
			_commandLine += "@CATType int,\n";
			_commandLine += "@CATShopID VarChar(8),\n";
			_commandLine += "@CATTermID VarChar(8),\n";
			// @IBANNr is VarChar(18) here, compared with VarChar(20) in the two Opus7x scripts. A
			// longer string passed to a varchar parameter is cut to the declared length, so a
			// 20-character value keeps only its first 18 characters.
			_commandLine += "@IBANNr VarChar(18),\n";
			_commandLine += "@BICCode VarChar(8)\n";
			_commandLine += ")\n";
			_commandLine += "AS \n";
			_commandLine += "SET NOCOUNT OFF; \n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			_commandLine += "BEGIN TRAN\n";
			// The MainActor UPDATE and the later writes up to the commit depend on the timestamp
			// match.
			_commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
			_commandLine += "		\n";
			_commandLine += "	UPDATE    MainActor \n";
			_commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile \n";
			_commandLine += "	WHERE     ActorID = @BusinessID\n";
			_commandLine += "\n";
			_commandLine += "	UPDATE BusinessActor\n";
			// Apart from the missing ResponsibilityNo, this BusinessActor column list matches the
			// other two scripts.
			_commandLine += "		SET	 ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode  \n";
			_commandLine += "	WHERE   ActorID = @BusinessID\n";
			_commandLine += "\n";
			_commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
			_commandLine += "	UPDATE    EconomySettingActor \n";
			// The SET list ends at AbsenteeFee, so updating an existing row leaves any export
			// columns in EconomySettingActor as they are.
			_commandLine += "		SET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee \n";
			_commandLine += "	WHERE     ActorID = @BusinessID\n";
			_commandLine += "end\n";
			_commandLine += "else IF @updateEcoSettings = 1 begin \n";
			_commandLine += "	INSERT INTO EconomySettingActor \n";
			// Here the column and VALUES lists hold 17 entries each, ending at AbsenteeFee.
			// Columns left out of them are given no value by this INSERT.
			_commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
			_commandLine += "	VALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee)\n";
			_commandLine += "end\n";
			_commandLine += "\n";
			_commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
			_commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
			_commandLine += "		end\n";
			_commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			_commandLine += "	insert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
			_commandLine += "	end\n";
			_commandLine += "\n";
			_commandLine += "end\n";
			// As in the other scripts, the commit follows the end of the timestamp block, so a
			// mismatch still commits an empty transaction.
			_commandLine += "Commit tran\n";
			_commandLine += "\n";
			_commandLine += "IF @updateEcoSettings  = 1\n";
			_commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
			_commandLine += "ELSE\n";
			_commandLine += "     exec SelectBusinessByID @BusinessID\n";

			// The returned SP carries only the name, the version pairs and this script text.
			l_return.CommandLine = _commandLine;
			return l_return;
		}

		#endregion Version 6.2.1547.32767
	}
}
