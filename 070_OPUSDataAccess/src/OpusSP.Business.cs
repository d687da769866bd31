/*
 * Builds the SQL Server CREATE PROCEDURE scripts that read, insert and update a business together
 * with its economy settings, address and phone rows, one script per method and version range. Each
 * method first clears the shared _commandLine member and then appends the procedure text line by
 * line. It stores the finished string on a new SP whose name and version bounds repeat those in
 * the method's OpusDB attribute, and returns that SP. The insert and update procedures finish by
 * calling SelectBusinessByID or GetBusinessWithEcoSettings, so those procedures have to exist in
 * the database by the time the generated ones are executed.
 */
using System;
using System.Linq;
using OPUS.Main;
#pragma warning disable 1591

namespace OPUS.DataAccess
{
   internal partial class OpusSP
   {
         
        #region [GetBusinessWithEcoSettings,1535,Opus60,1279,32767,Opus60,1313]
        /// <summary>
        /// The attribute and the SP constructor below carry the same procedure name and the same
        /// Opus60 build 1279 to Opus60 build 1313 range, and the region header repeats them too.
        /// Changing the range therefore means editing all three places together.
        /// </summary>
        [OpusDB("GetBusinessWithEcoSettings", 1535, OpusAppVer.Opus60, 1279, OpusBuild.General, OpusAppVer.Opus60, 1313 )]
        public SP GetBusinessWithEcoSettings1313()
        { 
            SP sp1535 = new SP("GetBusinessWithEcoSettings", OpusAppVer.Opus60, 1279, "", OpusAppVer.Opus60, 1313);
            // _commandLine is shared by every builder in the class and still holds the last script
            // built, so it has to be emptied before anything is appended.
            _commandLine = "";
               _commandLine += "CREATE PROCEDURE dbo.GetBusinessWithEcoSettings \n";
			   _commandLine += "@BusinessID int\n";
               _commandLine += "AS\n";
               _commandLine += "\n";
			    // NOCOUNT ON keeps the "rows affected" messages out of the output, so a reader of
			    // this procedure sees only the three SELECT result sets in order.
			    _commandLine += "SET NOCOUNT ON;\n";
			   _commandLine += "\n";
               _commandLine += "DECLARE @EnterpriseID int \n";
               // The enterprise id is looked up once from the business row. If @BusinessID matches
               // no business, @EnterpriseID stays NULL, and the second result set comes back empty
               // because ActorID = NULL matches no row.
               _commandLine += "SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)\n";
               _commandLine += "\n";
               // First result set: the business columns followed by the economy setting columns
               // that belong to the business itself, one row for the requested ActorID.
               _commandLine += "SELECT     Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo, \n";
               _commandLine += "                      Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType, \n";
               _commandLine += "                      Business.InvoiceExtCheck, Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.SupplierNo, Business.ClinicNo, Business.AddressID, \n";
               _commandLine += "                      Business.TS_Address, Business.Name, Business.Address1, Business.Address2, Business.City, Business.PostalCode, Business.MunicipalityCode, \n";
               _commandLine += "                      Business.AddressDiffer, Business.Home, Business.[Work], Business.Fax, Business.Mobile, Business.ActorID, Business.TS_MainActor, \n";
               _commandLine += "                      Business.ClassicID, Business.ActorType, Business.RegDate, Business.RevDate, Business.Active, Business.ActiveLicense, Business.Notes, Business.CreationType, \n";
               _commandLine += "                      Business.Country, Business.HaveNBActor, Business.Email, Business.OrgNo, Business.CompanyName, Business.Title, Business.FirstName, \n";
               _commandLine += "                      Business.LastName, Business.Initials, Business.DisplayedName, Business.BirthDate, dbo.Business.PersonalNo, \n";
               _commandLine += "                      Business.Sex, Business.Profession, Business.Picture, Business.AccountType, Business.AccountNumber, Business.CATType, Business.CATShopID, Business.CATTermID, \n";
               _commandLine += "                      dbo.EconomySettingActor.ReminderFee, dbo.EconomySettingActor.DaysToDue, dbo.EconomySettingActor.DaysDueToReminder1, \n";
               _commandLine += "                      dbo.EconomySettingActor.DaysDueToReminder2, dbo.EconomySettingActor.DaysToDeptRecovery, dbo.EconomySettingActor.MinInterestFee, \n";
               _commandLine += "                      dbo.EconomySettingActor.DaysBeforeInterest, dbo.EconomySettingActor.DeptRecoveryFee, dbo.EconomySettingActor.InvoiceFee, \n";
               _commandLine += "                      dbo.EconomySettingActor.PatDealsWithDentInc, dbo.EconomySettingActor.InterestRate, dbo.EconomySettingActor.DaysReminder, \n";
               _commandLine += "                      dbo.EconomySettingActor.ReminderFee2, dbo.EconomySettingActor.MinLoss, dbo.EconomySettingActor.AdmFee, \n";
               _commandLine += "                      dbo.EconomySettingActor.AbsenteeFee\n";
               // The LEFT OUTER JOIN keeps the business row even when it has no
               // EconomySettingActor row. In that case every EconomySettingActor column in this
               // result set, for example ReminderFee and InterestRate, is NULL.
               _commandLine += "FROM         dbo.Business LEFT OUTER JOIN\n";
               _commandLine += "                      dbo.EconomySettingActor ON dbo.Business.ActorID = dbo.EconomySettingActor.ActorID\n";
               _commandLine += "WHERE dbo.Business.ActorID = @BusinessID\n";
               _commandLine += "\n";
               // Second result set: the economy settings row of the business's enterprise, found
               // through the @EnterpriseID lookup above. Because it uses SELECT *, its columns
               // follow the table's own column order rather than a fixed list.
               _commandLine += "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID\n";
			    _commandLine += "\n";
				 // Third result set: every ImageActor row stored under the business's own ActorID,
				 // which may be zero rows.
				 _commandLine += "Select * FROM ImageActor WHERE ActorID = @BusinessID\n";
               // Strings are immutable, so the SP keeps this exact text even after a later builder
               // resets _commandLine.
               sp1535.CommandLine = _commandLine;
            return sp1535; 
        }
        #endregion

        #region [GetBusinessWithEcoSettings,1535,Opus60,1313,32767,Opus62,1547]
        /// <summary>
        /// Generates the same GetBusinessWithEcoSettings procedure for the next version range,
        /// which starts at Opus60 build 1313, exactly where the previous method's range ends, and
        /// runs up to Opus62 build 1547.
        /// </summary>
        [OpusDB("GetBusinessWithEcoSettings", 1535, OpusAppVer.Opus60, 1313, OpusBuild.General, OpusAppVer.Opus62, 1547 )]
        public SP GetBusinessWithEcoSettings1547()
        { 
            // The script built below is identical to the one in GetBusinessWithEcoSettings1313. A
            // change to the query has to be made in both methods if both ranges are to keep
            // producing the same procedure.
            SP sp1535 = new SP("GetBusinessWithEcoSettings", OpusAppVer.Opus60, 1313, "", OpusAppVer.Opus62, 1547);
            _commandLine = "";
               _commandLine += "CREATE PROCEDURE dbo.GetBusinessWithEcoSettings \n";
			   _commandLine += "@BusinessID int\n";
               _commandLine += "AS\n";
               _commandLine += "\n";
			    _commandLine += "SET NOCOUNT ON;\n";
			   _commandLine += "\n";
               _commandLine += "DECLARE @EnterpriseID int \n";
               _commandLine += "SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)\n";
               _commandLine += "\n";
               _commandLine += "SELECT     Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo, \n";
               _commandLine += "                      Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType, \n";
               _commandLine += "                      Business.InvoiceExtCheck, Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.SupplierNo, Business.ClinicNo, Business.AddressID, \n";
               _commandLine += "                      Business.TS_Address, Business.Name, Business.Address1, Business.Address2, Business.City, Business.PostalCode, Business.MunicipalityCode, \n";
               _commandLine += "                      Business.AddressDiffer, Business.Home, Business.[Work], Business.Fax, Business.Mobile, Business.ActorID, Business.TS_MainActor, \n";
               _commandLine += "                      Business.ClassicID, Business.ActorType, Business.RegDate, Business.RevDate, Business.Active, Business.ActiveLicense, Business.Notes, Business.CreationType, \n";
               _commandLine += "                      Business.Country, Business.HaveNBActor, Business.Email, Business.OrgNo, Business.CompanyName, Business.Title, Business.FirstName, \n";
               _commandLine += "                      Business.LastName, Business.Initials, Business.DisplayedName, Business.BirthDate, dbo.Business.PersonalNo, \n";
               _commandLine += "                      Business.Sex, Business.Profession, Business.Picture, Business.AccountType, Business.AccountNumber, Business.CATType, Business.CATShopID, Business.CATTermID, \n";
               _commandLine += "                      dbo.EconomySettingActor.ReminderFee, dbo.EconomySettingActor.DaysToDue, dbo.EconomySettingActor.DaysDueToReminder1, \n";
               _commandLine += "                      dbo.EconomySettingActor.DaysDueToReminder2, dbo.EconomySettingActor.DaysToDeptRecovery, dbo.EconomySettingActor.MinInterestFee, \n";
               _commandLine += "                      dbo.EconomySettingActor.DaysBeforeInterest, dbo.EconomySettingActor.DeptRecoveryFee, dbo.EconomySettingActor.InvoiceFee, \n";
               _commandLine += "                      dbo.EconomySettingActor.PatDealsWithDentInc, dbo.EconomySettingActor.InterestRate, dbo.EconomySettingActor.DaysReminder, \n";
               _commandLine += "                      dbo.EconomySettingActor.ReminderFee2, dbo.EconomySettingActor.MinLoss, dbo.EconomySettingActor.AdmFee, \n";
               _commandLine += "                      dbo.EconomySettingActor.AbsenteeFee\n";
               _commandLine += "FROM         dbo.Business LEFT OUTER JOIN\n";
               _commandLine += "                      dbo.EconomySettingActor ON dbo.Business.ActorID = dbo.EconomySettingActor.ActorID\n";
               _commandLine += "WHERE dbo.Business.ActorID = @BusinessID\n";
               _commandLine += "\n";
               _commandLine += "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID\n";
			    _commandLine += "\n";
				 _commandLine += "Select * FROM ImageActor WHERE ActorID = @BusinessID\n";
               sp1535.CommandLine = _commandLine;
            return sp1535; 
        }
        #endregion

        #region [InsertBusiness,800,Opus60,1279,32767,Opus60,1313]
        /// <summary>
        /// Generates InsertBusiness for the Opus60 build 1279 to 1313 range. The procedure creates
        /// every row of a new business inside one transaction and then returns the business through
        /// SelectBusinessByID.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus60, 1279, OpusBuild.General, OpusAppVer.Opus60, 1313 )]
        public SP InsertBusiness1313()
        {
            SP sp800 = new SP("InsertBusiness", OpusAppVer.Opus60, 1279, "", OpusAppVer.Opus60, 1313);
               // The field is reset here for the same reason as in every builder: it still carries
               // the previously generated script.
               _commandLine = "";
               _commandLine += "    CREATE PROCEDURE dbo.InsertBusiness \n";
               _commandLine += "( \n";
               _commandLine += "@BusinessID int,\n";
               _commandLine += "@BusinessLicenseID int,\n";
               _commandLine += "@RespEmployee_ID int, \n";
               _commandLine += "@Enterprise_ID int, \n";
               _commandLine += "@BusinessName varchar(50), \n";
               _commandLine += "@OrgNo varchar(50) ,\n";
               _commandLine += "@Active bit,\n";
               _commandLine += "@ActiveLicense bit, \n";
               // RegDate and RevDate default to NULL so callers may omit them. The body replaces a
               // NULL with getDate(), so a call that omits both stores the same server time in
               // both columns.
               _commandLine += "@RegDate smalldatetime = null,\n";
               _commandLine += "@RevDate smalldatetime = null,\n";
               _commandLine += "@Notes varchar(2000) = '',\n";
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
               _commandLine += "@UseEnterpriseEcoSettings bit,\n";
               _commandLine += "@CostCenter VarChar(20),\n";
               _commandLine += "@SupplierNo VarChar(20),\n";
               _commandLine += "@ClinicNo VarChar(20),\n";
               _commandLine += "@CATType int,\n";
               _commandLine += "@CATShopID VarChar(8),\n";
               _commandLine += "@CATTermID VarChar(8)\n";
               _commandLine += ") \n";
               _commandLine += "AS \n";
                 // NOCOUNT OFF lets the client receive the affected-row count of each INSERT,
                 // unlike the read procedure above, which turns the counts off.
                 _commandLine += "SET NOCOUNT OFF; \n";
               _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
               _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
               // With XACT_ABORT ON, a run-time error in any statement up to COMMIT rolls back the
               // whole transaction and ends the batch. A failing Phone insert, for example, also
               // undoes the MainActor, BusinessActor and EconomySettingActor rows.
               _commandLine += "SET XACT_ABORT ON\n";
               _commandLine += "BEGIN TRAN\n";
               _commandLine += "Declare @ActorID int\n";
               // MainActor is written first because its insert produces the ActorID that every
               // later insert in this procedure uses as its key. ActorType and CreationType are
               // written as fixed values here, not taken from parameters.
               _commandLine += "INSERT INTO MainActor\n";
               _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber)\n";
               _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber);\n";
               // @@Identity is read right after the MainActor insert. Putting another INSERT
               // between the two statements could change which identity value is captured.
               _commandLine += "set @ActorID = @@Identity\n";
               _commandLine += " \n";
               // The BusinessActor row shares the new ActorID and holds the business-specific
               // columns. These are the same columns that UpdateBusiness later rewrites in
               // BusinessActor.
               _commandLine += "INSERT INTO BusinessActor \n";
               _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID)  \n";
               _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID); \n";
               _commandLine += "\n";
               // An EconomySettingActor row is always created, unlike the address and phone rows
               // below. The LEFT JOIN in GetBusinessWithEcoSettings therefore finds settings for
               // any business created by this procedure.
               _commandLine += "INSERT INTO EconomySettingActor \n";
               _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
               _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee); \n";
               _commandLine += "\t\n";
               _commandLine += "\t\t\t\t\t\t\t\t     \n";
               // An address row is inserted only when at least one of Address1, PostalCode or City
               // is non-NULL. A call that supplies only Address2 or MunicipalityCode creates no
               // address at all.
               _commandLine += "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
               _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
               _commandLine += "\tend\n";
               _commandLine += "\n";
               // Each non-NULL number gets its own Phone row with Priority 1. The type ids are 2
               // for @Home, 1 for @Work, 3 for @Fax and 4 for @Mobile, and UpdateBusiness looks up
               // the existing rows by these same ids.
               _commandLine += "\tif (@Home is not null) begin\n";
               _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
               _commandLine += "\tend\n";
               _commandLine += "\tif (@Work is not null) begin\n";
               _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
               _commandLine += "\tend\n";
               _commandLine += "\tif (@Fax is not null ) begin\n";
               _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
               _commandLine += "\tend\n";
               _commandLine += "\n";
               _commandLine += "\tif (@Mobile is not null) begin\n";
               _commandLine += "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
               _commandLine += "\tend\n";
               _commandLine += "\n";
               // Everything above either commits here as one unit or, because of XACT_ABORT, has
               // already been rolled back.
               _commandLine += "COMMIT TRAN\n";
               // The select runs after the commit, so the caller gets the business as stored,
               // including the getDate() defaults applied above. An error raised in this call no
               // longer affects the committed rows.
               _commandLine += "Exec SelectBusinessByID @ActorID\n";
            sp800.CommandLine = _commandLine;
            return sp800; 
        }
        #endregion

       #region [UpdateBusiness,805,Opus60,1279,32767,Opus60,1313]
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus60, 1279, OpusBuild.General, OpusAppVer.Opus60, 1313 )]
        public SP UpdateBusiness1313()
        { 
            // The constructor bounds must match the OpusDB attribute above, as in the other
            // builders.
            SP sp805 = new SP("UpdateBusiness", OpusAppVer.Opus60, 1279, "", OpusAppVer.Opus60, 1313);
            _commandLine = "";
               _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
               _commandLine += "(\n";
               _commandLine += "@BusinessID [int],\n";
               _commandLine += "@BusinessLicenseID int,\n";
               // @TS_Business holds the TS_MainActor value the caller read earlier. It is only
               // compared in the EXISTS test below and is never written.
               _commandLine += "@TS_Business timestamp, \n";
               _commandLine += "@RespEmployee_ID [int],\n";
               _commandLine += "@Enterprise_ID [int],\n";
               _commandLine += "@BusinessName [varchar](50),\n";
               _commandLine += "@OrgNo [varchar](50),\n";
               _commandLine += "@Active bit,\n";
               _commandLine += "@ActiveLicense bit,\n";
               // There is no @RegDate parameter, so RegDate keeps the value stored at insert time.
               // RevDate falls back to getDate() when the caller omits it.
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
               // Only the value 1 writes EconomySettingActor and makes the result come from
               // GetBusinessWithEcoSettings. A value of 0 or NULL leaves that table untouched and
               // returns SelectBusinessByID instead.
               _commandLine += "@UpdateEcoSettings bit,\n";
               _commandLine += "@CostCenter VarChar(20),\n";
               _commandLine += "@SupplierNo VarChar(20),\n";
               _commandLine += "@ClinicNo VarChar(20),\n";
               _commandLine += "@CATType int,\n";
               _commandLine += "@CATShopID VarChar(8),\n";
               _commandLine += "@CATTermID VarChar(8)\n";
               _commandLine += ")\n";
               _commandLine += "AS \n";
                 _commandLine += "SET NOCOUNT OFF; \n";
               _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
               _commandLine += "BEGIN TRAN\n";
               // The MainActor update runs only when the caller's @TS_Business still matches the
               // stored TS_MainActor row version. A stale timestamp from a concurrent edit leaves
               // MainActor and every later step up to the commit unchanged instead of overwriting
               // the other writer's values.
               _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
               _commandLine += "\t\t\n";
               // Once the check passes, MainActor and BusinessActor are overwritten column by
               // column with the parameters as given. A NULL passed for a field such as Email is
               // therefore stored as NULL, so callers must send the current values of fields they
               // do not mean to change.
               _commandLine += "\tUPDATE    MainActor \n";
               _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber \n";
               _commandLine += "\tWHERE     ActorID = @BusinessID\n";
               _commandLine += "\n";
               _commandLine += "\tUPDATE BusinessActor\n";
               _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID \n";
               _commandLine += "\tWHERE   ActorID = @BusinessID\n";
               _commandLine += "\n";
               // With the flag set to 1, an existing settings row is updated. If no row exists,
               // the else branch inserts one under @BusinessID, so a business that had no
               // EconomySettingActor row gets its first one here. With the flag 0, neither branch
               // runs.
               _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
               _commandLine += "\tUPDATE    EconomySettingActor \n";
               _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee \n";
               _commandLine += "\tWHERE     ActorID = @BusinessID\n";
               _commandLine += "end\n";
               _commandLine += "else IF @updateEcoSettings = 1 begin \n";
               _commandLine += "\tINSERT INTO EconomySettingActor \n";
               _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
               _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee)\n";
               _commandLine += "end\n";
               _commandLine += "\n";
               // If the business has any Address row, this UPDATE rewrites every Address row with
               // that Actor_ID, NULL values included. Only when the business has no address does
               // the Address1/PostalCode/City test decide whether to insert one, as InsertBusiness
               // does.
               _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
               _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\telse if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
               _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
               _commandLine += "\tend\n";
               _commandLine += "\n";
               // Each phone type follows the same three-way rule. A stored row with a non-NULL
               // number is updated, a stored row with a NULL number is deleted, and a missing row
               // with a non-NULL number is inserted with Priority 1. For example, @Home = NULL
               // removes an existing type 2 row.
               _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @BusinessID) begin\n";
               _commandLine += "\t\tif (NOT @Home IS NULL)\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tupdate Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @BusinessID\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\telse\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @BusinessID AND PhoneType_ID = 2\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\telse begin\n";
               _commandLine += "\t\tif (NOT @Home IS NULL)\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@BusinessID, @Home, 2, 1)\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\n";
               _commandLine += "\n";
               // Mobile numbers are matched on PhoneType_ID 4, the same id InsertBusiness writes
               // for @Mobile.
               _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @BusinessID) begin\n";
               _commandLine += "\t\tif (NOT @Mobile IS NULL)\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tupdate Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @BusinessID\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\telse\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @BusinessID AND PhoneType_ID = 4\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\telse begin\n";
               _commandLine += "\t\tif (NOT @Mobile IS NULL)\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@BusinessID, @Mobile, 4, 1)\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\n";
               // Work uses type 1 here and fax uses type 3 below. Each block touches only rows of
               // its own type, so the order of the four blocks does not change the outcome.
               _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @BusinessID) begin\n";
               _commandLine += "\t\tif (NOT @Work IS NULL)\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tupdate Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @BusinessID\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\telse\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @BusinessID AND PhoneType_ID = 1\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\telse begin\n";
               _commandLine += "\t\tif (NOT @Work IS NULL)\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@BusinessID, @Work, 1, 1)\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\n";
               _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @BusinessID) begin\n";
               _commandLine += "\t\tif (NOT @Fax IS NULL)\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tupdate Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @BusinessID\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\telse\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @BusinessID AND PhoneType_ID = 3\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\telse begin\n";
               _commandLine += "\t\tif (NOT @Fax IS NULL)\n";
               _commandLine += "\t\tbegin\n";
               _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@BusinessID, @Fax, 3, 1)\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\t\tend\n";
               _commandLine += "\n";
               // This end closes the row-version check opened before the MainActor update. Commit
               // tran runs in both cases; when the timestamp did not match, it commits a
               // transaction in which nothing was changed.
               _commandLine += "end\n";
               _commandLine += "Commit tran\n";
               _commandLine += "\n";
               // The result is produced after the commit and whether or not the update was
               // applied. A stale @TS_Business still returns the currently stored business, so the
               // presence of a result alone does not show that the write happened.
               _commandLine += "IF @updateEcoSettings  = 1\n";
               // With the flag set, the caller receives the three result sets of
               // GetBusinessWithEcoSettings, including the enterprise settings and ImageActor
               // rows. Otherwise it receives only what SelectBusinessByID returns.
               _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
               _commandLine += "ELSE\n";
               _commandLine += "     exec SelectBusinessByID @BusinessID\n";
               
            // The SP keeps this finished script, and later builders that reset _commandLine do not
            // alter it.
            sp805.CommandLine = _commandLine;
            return sp805; 
        }
        #endregion
   }

}

#pragma warning restore 1591
