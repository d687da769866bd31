/*
 * Builds the T-SQL text of stored procedures as SP objects, one method per procedure and version
 * range, with an OpusDB attribute on each that repeats the procedure name and range given to the
 * SP constructor. Each method clears the shared _commandLine field, appends the CREATE PROCEDURE
 * text one line at a time, copies it into SP.CommandLine and returns the SP. Because the text is
 * built in that shared field, one method's build must finish before another starts on the same
 * instance. UpdateBusiness writes a business's actor, economy, address and phone data under a
 * timestamp check, then returns the row by executing either GetBusinessWithEcoSettings or
 * SelectBusinessByID. The two GetBusinessWithEcoSettings methods produce identical text for
 * consecutive version ranges.
 */
namespace OPUS.DataAccess {
  using System.Text; using System.Reflection; using System;
  using OPUS.BusinessLogic;
  using System.Data.SqlClient;
  using OPUS.Main;

  /// <summary>
  /// Contains all stored procedures.
  /// </summary>
  internal partial class OpusSP {


    /// <summary>
    /// Registers this builder for the procedure named UpdateBusiness over the range 1250 to 1279,
    /// the same range passed to the SP constructor below.
    /// </summary>
    [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus60, 1250, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1279)]
    public SP UpdateBusiness1279() { 
      // The local is named SP like its type; C# resolves SP.CommandLine further down to this
      // instance.
      SP SP = new SP("UpdateBusiness", OpusAppVer.Opus60, 1250, "", OpusAppVer.Opus60, 1279); 
      // Every later line uses +=, so without this reset the text left in the shared field by a
      // previous builder would end up in front of the CREATE statement.
      _commandLine = "";
      _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
      _commandLine += "(\n";
      _commandLine += "@BusinessID [int],\n";
      _commandLine += "@BusinessLicenseID int,\n";
      // The caller passes the timestamp it last read; the procedure body writes nothing unless it
      // still equals MainActor.TS_MainActor for this ActorID.
      _commandLine += "@TS_Business timestamp, \n";
      _commandLine += "@RespEmployee_ID [int],\n";
      _commandLine += "@Enterprise_ID [int],\n";
      _commandLine += "@BusinessName [varchar](50),\n";
      _commandLine += "@OrgNo [varchar](50),\n";
      _commandLine += "@Active bit,\n";
      _commandLine += "@ActiveLicense bit,\n";
      // A null here, whether passed or defaulted, is replaced with the server's current time
      // before the transaction starts.
      _commandLine += "@RevDate smalldatetime = null,\n";
      // @RevDate and @Notes are the only parameters with defaults, so a call must supply every
      // other parameter in this list or SQL Server rejects it.
      _commandLine += "@Notes varchar(2000) = '' ,\n";
      _commandLine += "@Home varchar(30), \n";
      _commandLine += "@Work varchar(30), \n";
      _commandLine += "@Fax varchar(30), \n";
      _commandLine += "@Mobile varchar(30), \n";

      // These address values go to the Address rows with Actor_ID equal to @BusinessID; the insert
      // branch further down runs only if at least one of Address1, PostalCode or City is non-null.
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

      // These economy values are written only when @UpdateEcoSettings is 1; otherwise they are
      // accepted but ignored.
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
      _commandLine += "@EmailSender VarChar(50),\n";
      _commandLine += "@EmailSmtpSender VarChar(50),\n";
      _commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";
      // This flag chooses both whether EconomySettingActor is written and which procedure produces
      // the final result set.
      _commandLine += "@UpdateEcoSettings bit,\n";
      _commandLine += "@CostCenter VarChar(20),\n";
      _commandLine += "@SupplierNo VarChar(20),\n";
      _commandLine += "@ClinicNo VarChar(20),\n";
      _commandLine += "@CATType int,\n";
      _commandLine += "@CATShopID VarChar(8),\n";
      // The last parameter has no trailing comma; a parameter added after it must also add a comma
      // to this line or the CREATE statement fails to parse.
      _commandLine += "@CATTermID VarChar(8)\n";
      _commandLine += ")\n";
      _commandLine += "AS \n";
      // With NOCOUNT OFF, each UPDATE, INSERT and DELETE below sends its rows-affected count back
      // to the caller ahead of the result set.
      _commandLine += "SET NOCOUNT OFF; \n";
      _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
      // Every write from here to the Commit is one transaction. When the timestamp check fails,
      // the transaction commits with no changes and the final SELECT still runs, so a caller
      // holding a stale timestamp gets back the current row and its newer TS_MainActor.
      _commandLine += "BEGIN TRAN\n";
      // The timestamp check guards the MainActor update and every later step up to the commit, so
      // a stale @TS_Business changes neither MainActor nor BusinessActor, economy settings, address
      // or phones.
      _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
      _commandLine += "\t\t\n";
      // The begin after the if makes this UPDATE and the steps after it conditional on the
      // timestamp match.
      _commandLine += "\tUPDATE    MainActor \n";
      _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber \n";
      _commandLine += "\tWHERE     ActorID = @BusinessID\n";
      _commandLine += "\n";
      // BusinessActor is keyed by the same ActorID as MainActor, so both rows of one business are
      // updated from the same @BusinessID.
      _commandLine += "\tUPDATE BusinessActor\n";
      _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, EmailSender = @EmailSender, EmailSmtpSender = @EmailSmtpSender, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID \n";
      _commandLine += "\tWHERE   ActorID = @BusinessID\n";
      _commandLine += "\n";
      // Three cases: a row exists and the flag is 1, so it is updated; no row exists and the flag
      // is 1, so one is inserted; the flag is 0 or null, so neither branch runs and existing
      // settings stay as they were.
      _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
      _commandLine += "\tUPDATE    EconomySettingActor \n";
      _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee \n";
      _commandLine += "\tWHERE     ActorID = @BusinessID\n";
      _commandLine += "end\n";
      _commandLine += "else IF @updateEcoSettings = 1 begin \n";
      _commandLine += "\tINSERT INTO EconomySettingActor \n";
      // The column list and the VALUES list on the next line are matched by position, so a column
      // added to one must be added at the same place in the other.
      _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
      _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee)\n";
      _commandLine += "end\n";

      _commandLine += "\n";
      // The update has no Priority filter, so it rewrites every Address row of this actor with the
      // same values.
      _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
      _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
      _commandLine += "\t\tend\n";
      _commandLine += "\telse if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
      // A new address is inserted with Priority 1 and an empty Name. If Address1, PostalCode and
      // City are all null and no row exists, nothing is inserted even when Address2 or
      // MunicipalityCode has a value.
      _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
      _commandLine += "\tend\n";
      _commandLine += "\n";
      // Each of the four phone blocks follows one rule for its PhoneType_ID: an existing row is
      // updated when the parameter is non-null and deleted when it is null, and a missing row is
      // inserted with Priority 1 only when the parameter is non-null. For example, @Home null with
      // an existing type 2 row deletes that row.
      _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @BusinessID) begin\n";
      // An empty string is not NULL, so passing '' keeps or creates the row with an empty number;
      // only NULL removes it.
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
      // The block for type 4 is paired with @Mobile and follows the same update, delete or insert
      // rule as type 2.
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
      // The block for type 1 is paired with @Work.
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
      // The block for type 3 is paired with @Fax.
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


      // This end closes the begin opened by the timestamp check, so every statement between the
      // two runs only on a timestamp match.
      _commandLine += "end\n";
      // The commit runs whether or not the timestamp matched, because it follows the end of the
      // conditional block.
      _commandLine += "Commit tran\n";
      _commandLine += "\n";
      // The returned shape depends on the flag: 1 gives the result sets of
      // GetBusinessWithEcoSettings, anything else gives those of SelectBusinessByID, so the
      // reading code must expect the shape that matches the flag it sent.
      _commandLine += "IF @updateEcoSettings  = 1\n";
      _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
      _commandLine += "ELSE\n";
      _commandLine += "     exec SelectBusinessByID @BusinessID\n";


      // The finished text is copied into the SP object; the field still holds it until the next
      // builder resets it.
      SP.CommandLine = _commandLine;
      return SP; 
    }

    /// <summary>
    /// Registers this builder for GetBusinessWithEcoSettings over the range 1192 to 1250; the next
    /// method covers the range from 1250 to 1279.
    /// </summary>
    [OpusDB("GetBusinessWithEcoSettings", 1535, OpusAppVer.Opus60, 1192, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1250)]
    public SP GetBusinessWithEcoSettings1250() { 
      SP SP = new SP("GetBusinessWithEcoSettings", OpusAppVer.Opus60, 11, "", OpusAppVer.Opus60, 1250); 
      _commandLine = "";
      _commandLine += "CREATE PROCEDURE dbo.GetBusinessWithEcoSettings \n";
      _commandLine += "@BusinessID int\n";
      _commandLine += "AS\n";
      _commandLine += "\n";
      // NOCOUNT ON suppresses rows-affected messages, so the caller receives only the three result
      // sets.
      _commandLine += "SET NOCOUNT ON;\n";
      _commandLine += "\n";
      _commandLine += "DECLARE @EnterpriseID int \n";
      // If no Business row has this ActorID, @EnterpriseID stays NULL and the second SELECT
      // returns no rows, because ActorID = NULL never matches under default ANSI_NULLS. If more
      // than one row matches, the subquery raises an error.
      _commandLine += "SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)\n";
      _commandLine += "\n";
      // First result set: the business's own columns with its EconomySettingActor row. The join is
      // LEFT OUTER, so a business without economy settings, for example one only ever saved with
      // @UpdateEcoSettings 0, still returns one row with the economy columns NULL.
      _commandLine += "SELECT     Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo, \n";
      _commandLine += "                      Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType, \n";
      _commandLine += "                      Business.InvoiceExtCheck, Business.EmailSender, Business.EmailSmtpSender, \n";
      _commandLine += "                      Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.SupplierNo, Business.ClinicNo, Business.AddressID, \n";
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
      // Second result set: the economy settings stored for the business's enterprise, read with
      // the ActorID of that enterprise.
      _commandLine += "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID\n";
      _commandLine += "\n";
      // Third result set: the ImageActor rows of the business, possibly none. The caller must read
      // the three result sets in this order.
      _commandLine += "Select * FROM ImageActor WHERE ActorID = @BusinessID\n";

      SP.CommandLine = _commandLine;
      return SP; 
    }

    /// <summary>
    /// Registers the version of GetBusinessWithEcoSettings for the range 1250 to 1279; its text is
    /// identical to the one above, so both must be edited together to keep the result shape the
    /// same.
    /// </summary>
    [OpusDB("GetBusinessWithEcoSettings", 1535, OpusAppVer.Opus60, 1250, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1279)]
    public SP GetBusinessWithEcoSettings1279() { 
      // The constructor receives the same range as the attribute on this method.
      SP SP = new SP("GetBusinessWithEcoSettings", OpusAppVer.Opus60, 1250, "", OpusAppVer.Opus60, 1279); 
      // Resets the shared field for the same reason as in UpdateBusiness1279: the lines below only
      // append.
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
      _commandLine += "                      Business.InvoiceExtCheck, Business.EmailSender, Business.EmailSmtpSender, \n";
      _commandLine += "                      Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.SupplierNo, Business.ClinicNo, Business.AddressID, \n";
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
      // As in the earlier version, this second result set is empty when @EnterpriseID is NULL.
      _commandLine += "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID\n";
      _commandLine += "\n";
      _commandLine += "Select * FROM ImageActor WHERE ActorID = @BusinessID\n";

      // CommandLine receives the full CREATE text, which ends with the ImageActor SELECT.
      SP.CommandLine = _commandLine;
      return SP; 
    }

  } // class
} // namespace
