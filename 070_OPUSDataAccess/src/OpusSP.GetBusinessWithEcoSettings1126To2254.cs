/*
 * Builds the T-SQL text for successive revisions of two stored procedures and returns each one
 * wrapped in an SP object. Each builder clears the shared _commandLine field, appends the script
 * line by line, copies the finished text into SP.CommandLine and returns the object. The OpusDB
 * attribute on each method repeats the name and build numbers that the method passes to the SP
 * constructor. GetBusinessWithEcoSettings returns three result sets: the business row with its own
 * economy settings, the economy settings of its enterprise, and its image rows. UpdateEnterprise
 * writes an enterprise's person, economy, address and phone data under a timestamp check, then
 * returns the enterprise through SelectEnterpriseByID.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The attribute carries the same procedure name and build numbers as the SP constructor
        /// call below, with the last number matching the method-name suffix (1148 here). Among
        /// these builders the start build of each one equals the end build of the one before it
        /// (1096 to 1148, then 1148 to 1192), except between 1192 and 1563.
        /// </summary>
        [OpusDB("GetBusinessWithEcoSettings", 1535, OpusAppVer.Opus60, 1096, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1148)]
        public SP GetBusinessWithEcoSettings1148()
            {
            // Keep these constructor arguments identical to the attribute above, because both
            // describe the same revision of the procedure.
            SP SP = new SP("GetBusinessWithEcoSettings", OpusAppVer.Opus60, 1096, "", OpusAppVer.Opus60, 1148);
            // _commandLine is class-level rather than local, so it must be cleared first;
            // otherwise the text of whichever builder ran last would be prepended to this script.
            _commandLine = "";
            // The script holds only the CREATE PROCEDURE statement and takes a single int,
            // @BusinessID, which is the ActorID of the Business row to load.
            _commandLine +=   "  CREATE PROCEDURE dbo.GetBusinessWithEcoSettings \n";
            _commandLine +=   "@BusinessID int\n";
            _commandLine +=   "AS\n";
            _commandLine +=   "\n";
            // NOCOUNT ON stops the server from sending row-count messages, so the caller receives
            // only the three SELECT result sets.
            _commandLine +=   "SET NOCOUNT ON;\n";
            _commandLine +=   "\n";
            _commandLine +=   "DECLARE @EnterpriseID int \n";
            // The scalar subquery yields NULL when no Business row has this ActorID, and it fails
            // if more than one row matches, so one Business row per ActorID is expected.
            _commandLine +=   "SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)\n";
            _commandLine +=   "\n";           
            // First result set: the business's own columns followed by its own EconomySettingActor
            // columns. Consumers read these by name or position, so adding or removing a column
            // changes the shape they receive.
            _commandLine +=   "SELECT     Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo, \n";
            _commandLine +=   "                      Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType, \n";
            _commandLine +=   "                      Business.InvoiceExtCheck, Business.EmailSender, Business.EmailSmtpSender, \n";
            _commandLine +=   "                      Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.SupplierNo, Business.ClinicNo, Business.AddressID, \n";
            _commandLine +=   "                      Business.TS_Address, Business.Name, Business.Address1, Business.Address2, Business.City, Business.PostalCode, Business.MunicipalityCode, \n";
            // Work is a reserved word in T-SQL (as in COMMIT WORK), so the column must stay
            // bracketed or the CREATE statement will not parse.
            _commandLine +=   "                      Business.AddressDiffer, Business.Home, Business.[Work], Business.Fax, Business.Mobile, Business.ActorID, Business.TS_MainActor, \n";
            _commandLine +=   "                      Business.ClassicID, Business.ActorType, Business.RegDate, Business.RevDate, Business.Active, Business.Notes, Business.CreationType, \n";
            _commandLine +=   "                      Business.Country, Business.HaveNBActor, Business.Email, Business.OrgNo, Business.CompanyName, Business.Title, Business.FirstName, \n";
            _commandLine +=   "                      dbo.Business.LastName, dbo.Business.Initials, dbo.Business.DisplayedName, dbo.Business.BirthDate, dbo.Business.PersonalNo, \n";
            _commandLine +=   "                      dbo.Business.Sex, dbo.Business.Profession, dbo.Business.Picture, dbo.Business.AccountType, dbo.Business.AccountNumber, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.ReminderFee, dbo.EconomySettingActor.DaysToDue, dbo.EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.DaysDueToReminder2, dbo.EconomySettingActor.DaysToDeptRecovery, dbo.EconomySettingActor.MinInterestFee, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.DaysBeforeInterest, dbo.EconomySettingActor.DeptRecoveryFee, dbo.EconomySettingActor.InvoiceFee, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.PatDealsWithDentInc, dbo.EconomySettingActor.InterestRate, dbo.EconomySettingActor.DaysReminder, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.ReminderFee2, dbo.EconomySettingActor.MinLoss, dbo.EconomySettingActor.AdmFee, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.AbsenteeFee\n";
            // With the LEFT OUTER JOIN, a business that has no EconomySettingActor row still comes
            // back, with every economy column set to NULL.
            _commandLine +=   "FROM         dbo.Business LEFT OUTER JOIN\n";
            _commandLine +=   "                      dbo.EconomySettingActor ON dbo.Business.ActorID = dbo.EconomySettingActor.ActorID\n";
            _commandLine +=   "WHERE dbo.Business.ActorID = @BusinessID\n";
            _commandLine +=   "\n";
            // Second result set: the enterprise's own settings, kept separate from the business's.
            // When @EnterpriseID is NULL, ActorID = NULL is never true, so this set is empty
            // rather than missing.
            _commandLine +=   "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID\n";
            _commandLine +=   "\n";
            // Third result set: every ImageActor row of the business. It may hold zero or several
            // rows.
            _commandLine +=   "Select * FROM ImageActor WHERE ActorID = @BusinessID\n";
            // The finished script is stored on the SP object; this method builds text only and
            // runs nothing.
            SP.CommandLine = _commandLine;
            return SP;
        }

        /// <summary>
        /// This revision starts at build 1148, where the previous one ended, and runs to 1192. Its
        /// only change to the script is the extra ActiveLicense column in the first result set.
        /// </summary>
        [OpusDB("GetBusinessWithEcoSettings", 1535, OpusAppVer.Opus60, 1148, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1192)]
        public SP GetBusinessWithEcoSettings1192()
            {
            // The constructor arguments mirror the attribute, the same as in the 1148 builder.
            SP SP = new SP("GetBusinessWithEcoSettings", OpusAppVer.Opus60, 1148, "", OpusAppVer.Opus60, 1192);
            // Cleared for the same reason as in the other builders, because _commandLine is
            // shared.
            _commandLine = "";
            _commandLine +=   "  CREATE PROCEDURE dbo.GetBusinessWithEcoSettings \n";
            _commandLine +=   "@BusinessID int\n";
            _commandLine +=   "AS\n";
            _commandLine +=   "\n";
            _commandLine +=   "SET NOCOUNT ON;\n";
            _commandLine +=   "\n";
            _commandLine +=   "DECLARE @EnterpriseID int \n";
            _commandLine +=   "SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)\n";
            _commandLine +=   "\n";
            _commandLine +=   "SELECT     Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo, \n";
            _commandLine +=   "                      Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType, \n";
            _commandLine +=   "                      Business.InvoiceExtCheck, Business.EmailSender, Business.EmailSmtpSender, \n";
            _commandLine +=   "                      Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.SupplierNo, Business.ClinicNo, Business.AddressID, \n";
            _commandLine +=   "                      Business.TS_Address, Business.Name, Business.Address1, Business.Address2, Business.City, Business.PostalCode, Business.MunicipalityCode, \n";
            _commandLine +=   "                      Business.AddressDiffer, Business.Home, Business.[Work], Business.Fax, Business.Mobile, Business.ActorID, Business.TS_MainActor, \n";
            // ActiveLicense sits between Active and Notes, which moves the position of every later
            // column in the first result set by one.
            _commandLine +=   "                      Business.ClassicID, Business.ActorType, Business.RegDate, Business.RevDate, Business.Active, Business.ActiveLicense, Business.Notes, Business.CreationType, \n";
            _commandLine +=   "                      Business.Country, Business.HaveNBActor, Business.Email, Business.OrgNo, Business.CompanyName, Business.Title, Business.FirstName, \n";
            _commandLine +=   "                      dbo.Business.LastName, dbo.Business.Initials, dbo.Business.DisplayedName, dbo.Business.BirthDate, dbo.Business.PersonalNo, \n";
            _commandLine +=   "                      dbo.Business.Sex, dbo.Business.Profession, dbo.Business.Picture, dbo.Business.AccountType, dbo.Business.AccountNumber, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.ReminderFee, dbo.EconomySettingActor.DaysToDue, dbo.EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.DaysDueToReminder2, dbo.EconomySettingActor.DaysToDeptRecovery, dbo.EconomySettingActor.MinInterestFee, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.DaysBeforeInterest, dbo.EconomySettingActor.DeptRecoveryFee, dbo.EconomySettingActor.InvoiceFee, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.PatDealsWithDentInc, dbo.EconomySettingActor.InterestRate, dbo.EconomySettingActor.DaysReminder, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.ReminderFee2, dbo.EconomySettingActor.MinLoss, dbo.EconomySettingActor.AdmFee, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.AbsenteeFee\n";
            _commandLine +=   "FROM         dbo.Business LEFT OUTER JOIN\n";
            _commandLine +=   "                      dbo.EconomySettingActor ON dbo.Business.ActorID = dbo.EconomySettingActor.ActorID\n";
            _commandLine +=   "WHERE dbo.Business.ActorID = @BusinessID\n";
            _commandLine +=   "\n";
            _commandLine +=   "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID\n";
            _commandLine +=   "\n";
            _commandLine +=   "Select * FROM ImageActor WHERE ActorID = @BusinessID\n";
            SP.CommandLine = _commandLine;
            return SP;
        }

        /// <summary>
        /// Version 1563
        /// Added ResponsibilityNo
        /// Added CATType
        /// Added CATShopID
        /// Added CATTermID
        /// Added IBANNr 
        /// Added BICCode
        /// </summary>
        [OpusDB("GetBusinessWithEcoSettings", 1535, OpusAppVer.Opus62, 1563, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1972)]
        public SP GetBusinessWithEcoSettings1972()
        {
            // This revision spans Opus62 build 1563 to Opus71 build 1972, so it does not chain
            // from the 1192 builder above.
            SP SP = new SP("GetBusinessWithEcoSettings", OpusAppVer.Opus62, 1563, "", OpusAppVer.Opus71, 1972);
            // Cleared before appending, as in each builder here.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.GetBusinessWithEcoSettings \n";
            _commandLine += "@BusinessID int\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @EnterpriseID int \n";
            // Same enterprise lookup as in the earlier revisions: a missing business gives NULL,
            // which leaves the second result set empty.
            _commandLine += "SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)\n";
            _commandLine += "\n";
            _commandLine += "SELECT     Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo, \n";
            _commandLine += "                      Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType, \n";
            // Beyond the additions listed in the summary, this revision no longer selects
            // EmailSender or EmailSmtpSender. Most Business columns also lose the dbo. prefix,
            // which does not change the result because Business is the table named in FROM.
            _commandLine += "                      Business.InvoiceExtCheck, Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.ResponsibilityNo, Business.SupplierNo, Business.ClinicNo, Business.AddressID, \n";
            _commandLine += "                      Business.TS_Address, Business.Name, Business.Address1, Business.Address2, Business.City, Business.PostalCode, Business.MunicipalityCode, \n";
            _commandLine += "                      Business.AddressDiffer, Business.Home, Business.[Work], Business.Fax, Business.Mobile, Business.ActorID, Business.TS_MainActor, \n";
            _commandLine += "                      Business.ClassicID, Business.ActorType, Business.RegDate, Business.RevDate, Business.Active, Business.ActiveLicense, Business.Notes, Business.CreationType, \n";
            _commandLine += "                      Business.Country, Business.HaveNBActor, Business.Email, Business.OrgNo, Business.CompanyName, Business.Title, Business.FirstName, \n";
            _commandLine += "                      Business.LastName, Business.Initials, Business.DisplayedName, Business.BirthDate, dbo.Business.PersonalNo, \n";
            // The trailing comma after BICCode is needed because the EconomySettingActor columns
            // follow in the same SELECT list.
            _commandLine += "                      Business.Sex, Business.Profession, Business.Picture, Business.AccountType, Business.AccountNumber, Business.CATType, Business.CATShopID, Business.CATTermID, Business.IBANNr, Business.BICCode,\n";
            _commandLine += "                      dbo.EconomySettingActor.ReminderFee, dbo.EconomySettingActor.DaysToDue, dbo.EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine += "                      dbo.EconomySettingActor.DaysDueToReminder2, dbo.EconomySettingActor.DaysToDeptRecovery, dbo.EconomySettingActor.MinInterestFee, \n";
            _commandLine += "                      dbo.EconomySettingActor.DaysBeforeInterest, dbo.EconomySettingActor.DeptRecoveryFee, dbo.EconomySettingActor.InvoiceFee, \n";
            _commandLine += "                      dbo.EconomySettingActor.PatDealsWithDentInc, dbo.EconomySettingActor.InterestRate, dbo.EconomySettingActor.DaysReminder, \n";
            _commandLine += "                      dbo.EconomySettingActor.ReminderFee2, dbo.EconomySettingActor.MinLoss, dbo.EconomySettingActor.AdmFee, \n";
            _commandLine += "                      dbo.EconomySettingActor.AbsenteeFee\n";
            // The join and filter are unchanged, so a business with no settings row still returns
            // one row with NULL economy columns.
            _commandLine += "FROM         dbo.Business LEFT OUTER JOIN\n";
            _commandLine += "                      dbo.EconomySettingActor ON dbo.Business.ActorID = dbo.EconomySettingActor.ActorID\n";
            _commandLine += "WHERE dbo.Business.ActorID = @BusinessID\n";
            _commandLine += "\n";
            // The second and third result sets are unchanged from the earlier revisions.
            _commandLine += "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID\n";
            _commandLine += "\n";
            _commandLine += "Select * FROM ImageActor WHERE ActorID = @BusinessID\n";
            SP.CommandLine = _commandLine;
            return SP;
        }

        /// <summary>
        /// Version 1972
        /// Added PatDoNotDealWithHygInc
        /// </summary>
        [OpusDB("GetBusinessWithEcoSettings", 1535, OpusAppVer.Opus71, 1972, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2254)]
        public SP GetBusinessWithEcoSettings2254()
            {
            // Starts at build 1972, where the previous revision ended, and runs to 2254. Only the
            // economy column list differs.
            SP SP = new SP("GetBusinessWithEcoSettings", OpusAppVer.Opus71, 1972, "", OpusAppVer.Opus71, 2254);
            // Cleared first because _commandLine is shared across builders.
            _commandLine = "";
            _commandLine +=   "CREATE PROCEDURE dbo.GetBusinessWithEcoSettings \n";
            _commandLine +=   "@BusinessID int\n";
            _commandLine +=   "AS\n";
            _commandLine +=   "\n";
            _commandLine +=   "SET NOCOUNT ON;\n";
            _commandLine +=   "\n";
            _commandLine +=   "DECLARE @EnterpriseID int \n";
            // Same enterprise lookup as before. With no matching business, @EnterpriseID stays
            // NULL.
            _commandLine +=   "SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)\n";
            _commandLine +=   "\n";
            _commandLine +=   "SELECT     Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo, \n";
            _commandLine +=   "                      Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType, \n";
            _commandLine +=   "                      Business.InvoiceExtCheck, Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.ResponsibilityNo, Business.SupplierNo, Business.ClinicNo, Business.AddressID, \n";
            _commandLine +=   "                      Business.TS_Address, Business.Name, Business.Address1, Business.Address2, Business.City, Business.PostalCode, Business.MunicipalityCode, \n";
            _commandLine +=   "                      Business.AddressDiffer, Business.Home, Business.[Work], Business.Fax, Business.Mobile, Business.ActorID, Business.TS_MainActor, \n";
            _commandLine +=   "                      Business.ClassicID, Business.ActorType, Business.RegDate, Business.RevDate, Business.Active, Business.ActiveLicense, Business.Notes, Business.CreationType, \n";
            _commandLine +=   "                      Business.Country, Business.HaveNBActor, Business.Email, Business.OrgNo, Business.CompanyName, Business.Title, Business.FirstName, \n";
            _commandLine +=   "                      Business.LastName, Business.Initials, Business.DisplayedName, Business.BirthDate, dbo.Business.PersonalNo, \n";
            _commandLine +=   "                      Business.Sex, Business.Profession, Business.Picture, Business.AccountType, Business.AccountNumber, Business.CATType, Business.CATShopID, Business.CATTermID, Business.IBANNr, Business.BICCode,\n";
            _commandLine +=   "                      dbo.EconomySettingActor.ReminderFee, dbo.EconomySettingActor.DaysToDue, dbo.EconomySettingActor.DaysDueToReminder1, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.DaysDueToReminder2, dbo.EconomySettingActor.DaysToDeptRecovery, dbo.EconomySettingActor.MinInterestFee, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.DaysBeforeInterest, dbo.EconomySettingActor.DeptRecoveryFee, dbo.EconomySettingActor.InvoiceFee, \n";
            // The new column sits between PatDealsWithDentInc and InterestRate, so readers that go
            // by column position see every later economy column shift by one.
            _commandLine +=   "                      dbo.EconomySettingActor.PatDealsWithDentInc, dbo.EconomySettingActor.PatDoNotDealWithHygInc, dbo.EconomySettingActor.InterestRate, dbo.EconomySettingActor.DaysReminder, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.ReminderFee2, dbo.EconomySettingActor.MinLoss, dbo.EconomySettingActor.AdmFee, \n";
            _commandLine +=   "                      dbo.EconomySettingActor.AbsenteeFee\n";
            // A business with no EconomySettingActor row still returns one row, with NULL economy
            // columns.
            _commandLine +=   "FROM         dbo.Business LEFT OUTER JOIN\n";
            _commandLine +=   "                      dbo.EconomySettingActor ON dbo.Business.ActorID = dbo.EconomySettingActor.ActorID\n";
            _commandLine +=   "WHERE dbo.Business.ActorID = @BusinessID\n";
            _commandLine +=   "\n";
            // An empty set here means the business has no enterprise, or the enterprise has no
            // settings row.
            _commandLine +=   "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID\n";
            _commandLine +=   "\n";
            _commandLine +=   "Select * FROM ImageActor WHERE ActorID = @BusinessID\n";
            // Only the text is assigned; the SP object decides elsewhere how to use it.
            SP.CommandLine = _commandLine;
            return SP;
            }

        /// <summary>
        /// The first UpdateEnterprise revision starts at build 0 and ends at 1126, the number in
        /// the method name.
        /// </summary>
        [OpusDB("UpdateEnterprise", 1560, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1126)]
        public SP UpdateEnterprise1126()
            {
            // Constructor arguments repeat the attribute values.
            SP SP = new SP("UpdateEnterprise", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1126);
            // Cleared so that text left by a GetBusinessWithEcoSettings builder does not precede
            // this CREATE statement.
            _commandLine = "";
            _commandLine +=   "     CREATE PROCEDURE dbo.UpdateEnterprise\n";
            _commandLine +=   "(\n";
            _commandLine +=   "@EnterpriseID [int],\n";
            // The caller passes the timestamp it read earlier. The update runs only if it still
            // equals MainActor.TS_MainActor, so a row changed in the meantime is left untouched.
            _commandLine +=   "@TS_Enterprise timestamp, \n";
            _commandLine +=   "@EnterpriseName [varchar](50),\n";
            _commandLine +=   "@OrgNo [varchar](50),\n";
            _commandLine +=   "@Active bit,\n";
            // @RevDate and @Notes are the only parameters with defaults, so a caller may omit just
            // these two; every other parameter must be supplied, even if as NULL.
            _commandLine +=   "@RevDate smalldatetime = null,\n";
            _commandLine +=   "@Notes varchar(2000) = '' ,\n";
            _commandLine +=   "@BirthDate smalldatetime, \n";
            _commandLine +=   "@FirstName varchar(50), \n";
            _commandLine +=   "@LastName varchar(50), \n";
            _commandLine +=   "@Title varchar(20), \n";
            _commandLine +=   "@Initials varchar(5), \n";
            _commandLine +=   "@Home varchar(30), \n";
            _commandLine +=   "@Work varchar(30), \n";
            _commandLine +=   "@Fax varchar(30), \n";
            _commandLine +=   "@Mobile varchar(30), \n";
            _commandLine +=   "@Address1 varchar(50),\n";
            _commandLine +=   "@Address2 varchar(50),\n";
            _commandLine +=   "@PostalCode varchar(10),\n";
            _commandLine +=   "@City varchar(50),\n";
            _commandLine +=   "@AddressDiffer bit,\n";
            _commandLine +=   "@MunicipalityCode varchar(4),\n";
            _commandLine +=   "@PersonalNo varchar(40),\n";
            _commandLine +=   "@Sex tinyint,\n";
            _commandLine +=   "@Profession varchar(50),\n";
            _commandLine +=   "@Email varchar(50),\n";
            _commandLine +=   "@AccountType SmallInt,\n";
            _commandLine +=   "@AccountNumber VarChar(20),\n";
            _commandLine +=   "@ReminderFee Decimal(9,2), \n";
            _commandLine +=   "@DaysToDue SmallInt, \n";
            _commandLine +=   "@DaysDueToReminder1 SmallInt,\n";
            _commandLine +=   "@DaysDueToReminder2 SmallInt,\n";
            _commandLine +=   "@DaysToDeptRecovery SmallInt,\n";
            _commandLine +=   "@MinInterestFee Decimal(9,2), \n";
            _commandLine +=   "@DaysBeforeInterest SmallInt, \n";
            _commandLine +=   "@DeptRecoveryFee Decimal(9,2), \n";
            _commandLine +=   "@InvoiceFee Decimal(9,2), \n";
            _commandLine +=   "@PatDealsWithDentInc Bit, \n";
            _commandLine +=   "@InterestRate Decimal(9,2), \n";
            _commandLine +=   "@DaysReminder SmallInt, \n";
            _commandLine +=   "@ReminderFee2 Decimal(9,2), \n";
            _commandLine +=   "@MinLoss Decimal(9,2), \n";
            _commandLine +=   "@AdmFee Bit, \n";
            _commandLine +=   "@AbsenteeFee Decimal(9,2)\n";
            _commandLine +=   ")\n";
            _commandLine +=   "AS \n";
            // NOCOUNT OFF makes the server report the rows affected by each statement, unlike the
            // NOCOUNT ON in GetBusinessWithEcoSettings.
            _commandLine +=   "SET NOCOUNT OFF; \n";
            // An omitted or NULL revision date becomes the server's current date and time, so
            // RevDate is never written as NULL.
            _commandLine +=   "if (@RevDate is null)  set @RevDate = getDate()\n";
            // All writes below share one transaction, so the MainActor, economy, address and phone
            // changes are committed together.
            _commandLine +=   "BEGIN TRAN\n";
            // The whole write block depends on this check. If the ActorID/timestamp pair is not
            // found, no table is changed, but the transaction is still committed and the
            // enterprise is still returned.
            _commandLine +=   "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EnterpriseID AND TS_MainActor = @TS_Enterprise) begin\n";
            _commandLine +=   "\t\tUPDATE    MainActor \n";
            // @EnterpriseName is stored in the CompanyName column. The address and phone
            // parameters are not written here, because they go to the Address and Phone tables
            // below.
            _commandLine +=   "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate,Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @EnterpriseName, OrgNo = @OrgNo, AccountType = @AccountType, AccountNumber = @AccountNumber\n";
            _commandLine +=   "\t\tWHERE     ActorID = @EnterpriseID\n";
            _commandLine +=   "\n";
            // Upsert of the enterprise's economy settings: existing settings rows for the ActorID
            // are overwritten, otherwise one row is inserted with the same sixteen values.
            _commandLine +=   "\t\tif exists(select ActorID from EconomySettingActor where ActorID = @EnterpriseID) begin\n";
            _commandLine +=   "\t\tUPDATE EconomySettingActor set ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @ReminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee\n";
            _commandLine +=   "       WHERE ActorID = @EnterpriseID\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\telse begin\n";
            _commandLine +=   "\t\tINSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)\n";
            _commandLine +=   "\t\tVALUES (@EnterpriseID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee);\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\n";
            // The update touches every Address row of the enterprise, so an enterprise with
            // several addresses gets the same values in all of them.
            _commandLine +=   "\t\tif exists (select Actor_ID from Address where Actor_ID =  @EnterpriseID) begin\n";
            _commandLine +=   "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EnterpriseID\n";
            _commandLine +=   "\t\tend\n";
            // A new address row is created only if at least one of Address1, PostalCode or City is
            // non-NULL. For example, an enterprise with no address and all three NULL gets no row,
            // even when Address2 or MunicipalityCode is set.
            _commandLine +=   "\t\telse if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // Inserted addresses get Priority 1 and an empty Name.
            _commandLine +=   "\t\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EnterpriseID)\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\n";
            // Each phone block follows one rule for a single PhoneType_ID: an existing row is
            // updated when the value is non-NULL and deleted when it is NULL, and a missing row is
            // inserted only for a non-NULL value. An empty string is not NULL, so it is stored
            // rather than deleting the row.
            _commandLine +=   "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @EnterpriseID) begin\n";
            _commandLine +=   "\t\tif (NOT @Home IS NULL)\n";
            _commandLine +=   "\t\tbegin\n";
            // This updates every type-2 phone row of the enterprise, not just one.
            _commandLine +=   "\t\tupdate Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @EnterpriseID\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\telse\n";
            _commandLine +=   "\t\tbegin\n";
            _commandLine +=   "\t\tDELETE Phone WHERE Actor_ID = @EnterpriseID AND PhoneType_ID = 2\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\telse begin\n";
            _commandLine +=   "\t\tif (NOT @Home IS NULL)\n";
            _commandLine +=   "\t\tbegin\n";
            // New phone rows are always inserted with Priority 1.
            _commandLine +=   "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EnterpriseID, @Home, 2, 1)\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\n";
            // Same rule for @Mobile, stored under PhoneType_ID 4.
            _commandLine +=   "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @EnterpriseID) begin\n";
            _commandLine +=   "\t\tif (NOT @Mobile IS NULL)\n";
            _commandLine +=   "\t\tbegin\n";
            _commandLine +=   "\t\tupdate Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @EnterpriseID\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\telse\n";
            _commandLine +=   "\t\tbegin\n";
            _commandLine +=   "\t\tDELETE Phone WHERE Actor_ID = @EnterpriseID AND PhoneType_ID = 4\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\telse begin\n";
            _commandLine +=   "\t\tif (NOT @Mobile IS NULL)\n";
            _commandLine +=   "\t\tbegin\n";
            _commandLine +=   "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EnterpriseID, @Mobile, 4, 1)\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\n";
            // Same rule for @Work, stored under PhoneType_ID 1.
            _commandLine +=   "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @EnterpriseID) begin\n";
            _commandLine +=   "\t\tif (NOT @Work IS NULL)\n";
            _commandLine +=   "\t\tbegin\n";
            _commandLine +=   "\t\tupdate Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @EnterpriseID\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\telse\n";
            _commandLine +=   "\t\tbegin\n";
            _commandLine +=   "\t\tDELETE Phone WHERE Actor_ID = @EnterpriseID AND PhoneType_ID = 1\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\telse begin\n";
            _commandLine +=   "\t\tif (NOT @Work IS NULL)\n";
            _commandLine +=   "\t\tbegin\n";
            _commandLine +=   "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EnterpriseID, @Work, 1, 1)\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\n";
            // Same rule for @Fax, stored under PhoneType_ID 3.
            _commandLine +=   "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @EnterpriseID) begin\n";
            _commandLine +=   "\t\tif (NOT @Fax IS NULL)\n";
            _commandLine +=   "\t\tbegin\n";
            _commandLine +=   "\t\tupdate Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @EnterpriseID\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\telse\n";
            _commandLine +=   "\t\tbegin\n";
            _commandLine +=   "\t\tDELETE Phone WHERE Actor_ID = @EnterpriseID AND PhoneType_ID = 3\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\telse begin\n";
            _commandLine +=   "\t\tif (NOT @Fax IS NULL)\n";
            _commandLine +=   "\t\tbegin\n";
            _commandLine +=   "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EnterpriseID, @Fax, 3, 1)\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\t\tend\n";
            _commandLine +=   "\n";
            // Closes the timestamp-check block, so every write above runs only when the check
            // succeeded.
            _commandLine +=   "\tend\n";
            // The commit runs on both branches of the timestamp check, so the transaction opened
            // above is always closed.
            _commandLine +=   "Commit tran\n";
            // Runs after the commit, outside the transaction, and returns the enterprise as it now
            // stands. On a timestamp mismatch this is the unchanged row with its current
            // timestamp.
            _commandLine +=   "exec SelectEnterpriseByID @EnterpriseID\n";
            // As with the other builders, the script is only stored on the SP object and returned.
            SP.CommandLine = _commandLine;
            return SP;
        }
    }
}
