/*
 * Builds the T-SQL text of two SQL Server stored procedures, dbo.InsertBusiness and
 * dbo.UpdateBusiness, and wraps each one in an SP object that carries the procedure name and
 * version values. Both methods append lines to the shared _commandLine field, copy the finished
 * text into the SP's CommandLine, and return the SP, so the field holds whichever script was built
 * last. Each generated procedure spreads one business across the MainActor, BusinessActor,
 * EconomySettingActor, Address and Phone tables inside a transaction. After committing, it ends by
 * executing a select procedure so that the caller gets back the stored business as a result set.
 */
namespace OPUS.DataAccess
{
    using System;
    using OPUS.Main;

    internal partial class OpusSP
    {

        /// <summary>
        /// Returns an SP whose CommandLine creates dbo.InsertBusiness. When that procedure runs, it
        /// inserts a MainActor row, then uses the new identity value as the key for the
        /// BusinessActor and EconomySettingActor rows and for optional Address and Phone rows. The
        /// attribute repeats the procedure name and the version arguments given to the SP
        /// constructor below, with its own number in second place. The method runs no SQL itself;
        /// it only produces the script text.
        /// </summary>
        [
        OpusDB("InsertBusiness", 800, OpusAppVer.Opus60, 0x4a8, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 0x4e2)
        ]
        public SP InsertBusiness1250()
        {
            // The name and version values here match the OpusDB attribute above this method, so a
            // change to one usually has to be made to the other as well.
            SP cmd = new SP("InsertBusiness", OpusAppVer.Opus60, 0x4a8, "", OpusAppVer.Opus60, 0x4e2);
            // Resetting the shared field first stops text built by an earlier call on this
            // instance from ending up in front of this script.
            this._commandLine = "";
            this._commandLine = this._commandLine + "    CREATE PROCEDURE dbo.InsertBusiness \n";
            this._commandLine = this._commandLine + "( \n";
            this._commandLine = this._commandLine + "@BusinessID int,\n";
            this._commandLine = this._commandLine + "@BusinessLicenseID int,\n";
            this._commandLine = this._commandLine + "@RespEmployee_ID int, \n";
            this._commandLine = this._commandLine + "@Enterprise_ID int, \n";
            this._commandLine = this._commandLine + "@BusinessName varchar(50), \n";
            this._commandLine = this._commandLine + "@OrgNo varchar(50) ,\n";
            this._commandLine = this._commandLine + "@Active bit,\n";
            this._commandLine = this._commandLine + "@ActiveLicense bit, \n";
            // Only @RegDate, @RevDate and @Notes have defaults. SQL Server rejects a call that
            // leaves out any other parameter, so the caller must pass every one of them, even if
            // the value is NULL.
            this._commandLine = this._commandLine + "@RegDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "@RevDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "@Notes varchar(2000) = '',\n";
            this._commandLine = this._commandLine + "@Home varchar(30), \n";
            this._commandLine = this._commandLine + "@Work varchar(30), \n";
            this._commandLine = this._commandLine + "@Fax varchar(30), \n";
            this._commandLine = this._commandLine + "@Mobile varchar(30), \n";
            this._commandLine = this._commandLine + "@Address1 varchar(50),\n";
            this._commandLine = this._commandLine + "@Address2 varchar(50),\n";
            this._commandLine = this._commandLine + "@PostalCode varchar(10),\n";
            this._commandLine = this._commandLine + "@City varchar(50),\n";
            this._commandLine = this._commandLine + "@MunicipalityCode varchar(4),\n";
            this._commandLine = this._commandLine + "@AddressDiffer bit,\n";
            this._commandLine = this._commandLine + "@FirstName varchar(50), \n";
            this._commandLine = this._commandLine + "@LastName varchar(50), \n";
            this._commandLine = this._commandLine + "@Title varchar(20), \n";
            this._commandLine = this._commandLine + "@Initials varchar(5),\n";
            this._commandLine = this._commandLine + "@PersonalNo varchar(40),\n";
            this._commandLine = this._commandLine + "@Sex tinyint,\n";
            this._commandLine = this._commandLine + "@Profession varchar(50),\n";
            this._commandLine = this._commandLine + "@Email varchar(50),\n";
            this._commandLine = this._commandLine + "@BirthDate smalldatetime,\n";
            this._commandLine = this._commandLine + "@ReminderFee Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@DaysToDue SmallInt,\n";
            this._commandLine = this._commandLine + "@DaysDueToReminder1 SmallInt,\n";
            this._commandLine = this._commandLine + "@DaysDueToReminder2 SmallInt,\n";
            this._commandLine = this._commandLine + "@DaysToDeptRecovery SmallInt,\n";
            this._commandLine = this._commandLine + "@RegistratedCompany bit,\n";
            this._commandLine = this._commandLine + "@AccountType SmallInt,\n";
            this._commandLine = this._commandLine + "@AccountNumber VarChar(20),\n";
            this._commandLine = this._commandLine + "@MinInterestFee Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@DaysBeforeInterest SmallInt,\n";
            this._commandLine = this._commandLine + "@UseOCR bit,\n";
            this._commandLine = this._commandLine + "@OCRID VarChar(10),\n";
            this._commandLine = this._commandLine + "@DeptRecoveryFee Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@InvoiceFee Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@PatDealsWithDentInc bit,\n";
            this._commandLine = this._commandLine + "@InterestRate Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@PaymReceiver SmallInt,\n";
            this._commandLine = this._commandLine + "@DaysReminder SmallInt,\n";
            this._commandLine = this._commandLine + "@ReminderFee2 Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@MinLoss Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@AdmFee bit,\n";
            this._commandLine = this._commandLine + "@InvoiceType SmallInt,\n";
            this._commandLine = this._commandLine + "@InvoiceExtCheck bit,\n";
            this._commandLine = this._commandLine + "@AbsenteeFee Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@EmailSender VarChar(50),\n";
            this._commandLine = this._commandLine + "@EmailSmtpSender VarChar(50),\n";
            this._commandLine = this._commandLine + "@UseEnterpriseEcoSettings bit,\n";
            this._commandLine = this._commandLine + "@CostCenter VarChar(20),\n";
            this._commandLine = this._commandLine + "@SupplierNo VarChar(20),\n";
            this._commandLine = this._commandLine + "@ClinicNo VarChar(20),\n";
            this._commandLine = this._commandLine + "@CATType int,\n";
            this._commandLine = this._commandLine + "@CATShopID VarChar(8),\n";
            this._commandLine = this._commandLine + "@CATTermID VarChar(8)\n";
            this._commandLine = this._commandLine + ") \n";
            this._commandLine = this._commandLine + "AS \n";
            // With NOCOUNT OFF, SQL Server sends a row-count message for each INSERT before the
            // final result set. A client that reads results in order sees these counts ahead of
            // the business row.
            this._commandLine = this._commandLine + "SET NOCOUNT OFF; \n";
            // Both dates default to the server's current time when the caller passes NULL or
            // leaves them out, so a new row always gets RegDate and RevDate values.
            this._commandLine = this._commandLine + "if (@RegDate is null)  set @RegDate = getDate()\n";
            this._commandLine = this._commandLine + "if (@RevDate is null)  set @RevDate = getDate()\n";
            // XACT_ABORT ON makes any runtime error in the statements below roll back the whole
            // transaction. A failure in a later insert, such as a Phone row, therefore leaves no
            // orphaned MainActor or BusinessActor row behind.
            this._commandLine = this._commandLine + "SET XACT_ABORT ON\n";
            this._commandLine = this._commandLine + "BEGIN TRAN\n";
            // @ActorID holds the key of the new MainActor row. Every child insert below uses it,
            // and the final select call uses it too.
            this._commandLine = this._commandLine + "Declare @ActorID int\n";
            this._commandLine = this._commandLine + "INSERT INTO MainActor\n";
            // The business's name goes into CompanyName, and ActorType and CreationType are fixed
            // literals (-11 and 1) rather than parameters. The contact-person fields (FirstName
            // through BirthDate) and the account fields share this row with the company data.
            this._commandLine = this._commandLine + "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber)\n";
            this._commandLine = this._commandLine + "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber);\n";
            // The identity must be read right after the MainActor insert and before any other
            // insert. @@Identity reports the last identity generated in the session, so reading it
            // after a later insert could return that table's key instead.
            this._commandLine = this._commandLine + "set @ActorID = @@Identity\n";
            this._commandLine = this._commandLine + " \n";
            // The license, OCR, invoicing, e-mail, cost-centre and CAT values go into a separate
            // BusinessActor row. That row is tied to the MainActor row only by the shared ActorID.
            this._commandLine = this._commandLine + "INSERT INTO BusinessActor \n";
            this._commandLine = this._commandLine + "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, EmailSender, EmailSmtpSender, UseEnterpriseEcoSettings, CostCenter, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID)  \n";
            this._commandLine = this._commandLine + "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @EmailSender, @EmailSmtpSender, @UseEnterpriseEcoSettings, @CostCenter, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID); \n";
            this._commandLine = this._commandLine + "\n";
            // Fees, intervals and interest values go into EconomySettingActor under the same
            // ActorID. This row is always created on insert; the update procedure below only
            // maintains it when its flag is set.
            this._commandLine = this._commandLine + "INSERT INTO EconomySettingActor \n";
            this._commandLine = this._commandLine + "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
            this._commandLine = this._commandLine + "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee); \n";
            this._commandLine = this._commandLine + "\t\n";
            this._commandLine = this._commandLine + "\t\t\t\t\t\t\t\t     \n";
            // An Address row is created only if at least one of Address1, PostalCode or City is
            // non-NULL. Address2, MunicipalityCode and AddressDiffer alone do not cause a row to
            // be written. The row always gets Priority 1 and an empty Name.
            this._commandLine = this._commandLine + "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            this._commandLine = this._commandLine + "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            this._commandLine = this._commandLine + "\tend\n";
            this._commandLine = this._commandLine + "\n";
            // Each phone number becomes its own Phone row only when it is non-NULL, with Priority
            // 1 and a fixed PhoneType_ID: Home 2, Work 1, Fax 3, Mobile 4. An empty string is not
            // NULL, so it still produces a row. For example, passing only @Mobile = '0701' writes
            // a single Phone row with type 4.
            this._commandLine = this._commandLine + "\tif (@Home is not null) begin\n";
            this._commandLine = this._commandLine + "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
            this._commandLine = this._commandLine + "\tend\n";
            this._commandLine = this._commandLine + "\tif (@Work is not null) begin\n";
            this._commandLine = this._commandLine + "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
            this._commandLine = this._commandLine + "\tend\n";
            this._commandLine = this._commandLine + "\tif (@Fax is not null ) begin\n";
            this._commandLine = this._commandLine + "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
            this._commandLine = this._commandLine + "\tend\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\tif (@Mobile is not null) begin\n";
            this._commandLine = this._commandLine + "\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
            this._commandLine = this._commandLine + "\tend\n";
            this._commandLine = this._commandLine + "\n";
            // The select runs after COMMIT, so it reads the committed rows and is not part of the
            // insert transaction.
            this._commandLine = this._commandLine + "COMMIT TRAN\n";
            // The procedure's result set comes from SelectBusinessByID called with the new
            // ActorID, not from a separate SELECT here. Callers that need the generated ID read it
            // from that result.
            this._commandLine = this._commandLine + "Exec SelectBusinessByID @ActorID\n";
            // The script is handed to the SP only at the end. Until this assignment,
            // cmd.CommandLine does not hold the text built above.
            cmd.CommandLine = this._commandLine;
            return cmd;
        }

        [
        OpusDB("UpdateBusiness", 0x325, OpusAppVer.Opus60, 0x4a8, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 0x4e2)
        ]
        public SP UpdateBusiness1250()
        {
            SP cmd = new SP("UpdateBusiness", OpusAppVer.Opus60, 0x4a8, "", OpusAppVer.Opus60, 0x4e2);
            // As in the insert method, the shared field is cleared so this script starts fresh.
            this._commandLine = "";
            this._commandLine = this._commandLine + "CREATE PROCEDURE dbo.UpdateBusiness\n";
            this._commandLine = this._commandLine + "(\n";
            this._commandLine = this._commandLine + "@BusinessID [int],\n";
            this._commandLine = this._commandLine + "@BusinessLicenseID int,\n";
            // @TS_Business is the timestamp value the caller read earlier. A SQL Server timestamp
            // (rowversion) column changes automatically every time its row is updated, so after a
            // successful save the caller's old value no longer matches.
            this._commandLine = this._commandLine + "@TS_Business timestamp, \n";
            this._commandLine = this._commandLine + "@RespEmployee_ID [int],\n";
            this._commandLine = this._commandLine + "@Enterprise_ID [int],\n";
            this._commandLine = this._commandLine + "@BusinessName [varchar](50),\n";
            this._commandLine = this._commandLine + "@OrgNo [varchar](50),\n";
            this._commandLine = this._commandLine + "@Active bit,\n";
            this._commandLine = this._commandLine + "@ActiveLicense bit,\n";
            // There is no @RegDate parameter, so the registration date set at insert time is never
            // changed here. Only RevDate moves, defaulting to the current server time when it is
            // passed as NULL.
            this._commandLine = this._commandLine + "@RevDate smalldatetime = null,\n";
            this._commandLine = this._commandLine + "@Notes varchar(2000) = '' ,\n";
            this._commandLine = this._commandLine + "@Home varchar(30), \n";
            this._commandLine = this._commandLine + "@Work varchar(30), \n";
            this._commandLine = this._commandLine + "@Fax varchar(30), \n";
            this._commandLine = this._commandLine + "@Mobile varchar(30), \n";
            this._commandLine = this._commandLine + "@Address1 varchar(50),\n";
            this._commandLine = this._commandLine + "@Address2 varchar(50),\n";
            this._commandLine = this._commandLine + "@PostalCode varchar(10),\n";
            this._commandLine = this._commandLine + "@City varchar(50),\n";
            this._commandLine = this._commandLine + "@MunicipalityCode varchar(4),\n";
            this._commandLine = this._commandLine + "@AddressDiffer bit,\n";
            this._commandLine = this._commandLine + "@FirstName varchar(50), \n";
            this._commandLine = this._commandLine + "@LastName varchar(50), \n";
            this._commandLine = this._commandLine + "@Title varchar(20), \n";
            this._commandLine = this._commandLine + "@Initials varchar(5),\n";
            this._commandLine = this._commandLine + "@PersonalNo varchar(40),\n";
            this._commandLine = this._commandLine + "@Sex tinyint,\n";
            this._commandLine = this._commandLine + "@Profession varchar(50),\n";
            this._commandLine = this._commandLine + "@Email varchar(50),\n";
            this._commandLine = this._commandLine + "@BirthDate smalldatetime,\n";
            this._commandLine = this._commandLine + "@ReminderFee Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@DaysToDue SmallInt,\n";
            this._commandLine = this._commandLine + "@DaysDueToReminder1 SmallInt,\n";
            this._commandLine = this._commandLine + "@DaysDueToReminder2 SmallInt,\n";
            this._commandLine = this._commandLine + "@DaysToDeptRecovery SmallInt,\n";
            this._commandLine = this._commandLine + "@RegistratedCompany bit,\n";
            this._commandLine = this._commandLine + "@AccountType SmallInt,\n";
            this._commandLine = this._commandLine + "@AccountNumber VarChar(20),\n";
            this._commandLine = this._commandLine + "@MinInterestFee Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@DaysBeforeInterest SmallInt,\n";
            this._commandLine = this._commandLine + "@UseOCR bit,\n";
            this._commandLine = this._commandLine + "@OCRID VarChar(10),\n";
            this._commandLine = this._commandLine + "@DeptRecoveryFee Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@InvoiceFee Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@PatDealsWithDentInc bit,\n";
            this._commandLine = this._commandLine + "@InterestRate Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@PaymReceiver SmallInt,\n";
            this._commandLine = this._commandLine + "@DaysReminder SmallInt,\n";
            this._commandLine = this._commandLine + "@ReminderFee2 Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@MinLoss Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@AdmFee bit,\n";
            this._commandLine = this._commandLine + "@InvoiceType SmallInt,\n";
            this._commandLine = this._commandLine + "@InvoiceExtCheck bit,\n";
            this._commandLine = this._commandLine + "@AbsenteeFee Decimal(9,2),\n";
            this._commandLine = this._commandLine + "@EmailSender VarChar(50),\n";
            this._commandLine = this._commandLine + "@EmailSmtpSender VarChar(50),\n";
            this._commandLine = this._commandLine + "@UseEnterpriseEcoSettings VarChar(20),\n";
            // @UpdateEcoSettings decides both whether EconomySettingActor is written and which
            // select procedure produces the result at the end.
            this._commandLine = this._commandLine + "@UpdateEcoSettings bit,\n";
            this._commandLine = this._commandLine + "@CostCenter VarChar(20),\n";
            this._commandLine = this._commandLine + "@SupplierNo VarChar(20),\n";
            this._commandLine = this._commandLine + "@ClinicNo VarChar(20),\n";
            this._commandLine = this._commandLine + "@CATType int,\n";
            this._commandLine = this._commandLine + "@CATShopID VarChar(8),\n";
            this._commandLine = this._commandLine + "@CATTermID VarChar(8)\n";
            this._commandLine = this._commandLine + ")\n";
            this._commandLine = this._commandLine + "AS \n";
            this._commandLine = this._commandLine + "SET NOCOUNT OFF; \n";
            this._commandLine = this._commandLine + "if (@RevDate is null)  set @RevDate = getDate()\n";
            // Every write below sits inside the timestamp check that follows, so the transaction
            // either covers all of them or, when the timestamp is stale, covers none.
            this._commandLine = this._commandLine + "BEGIN TRAN\n";
            // The row is touched only when the caller's timestamp still matches the stored
            // TS_MainActor value. If another session has saved the business since the caller read
            // it, the timestamp differs and nothing up to the commit is written.
            this._commandLine = this._commandLine + "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            this._commandLine = this._commandLine + "\t\t\n";
            this._commandLine = this._commandLine + "\tUPDATE    MainActor \n";
            // Columns are assigned straight from the parameters. A NULL parameter therefore clears
            // the stored value rather than keeping it; for example, @Email = NULL blanks the Email
            // column.
            this._commandLine = this._commandLine + "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber \n";
            this._commandLine = this._commandLine + "\tWHERE     ActorID = @BusinessID\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\tUPDATE BusinessActor\n";
            // BusinessActor is updated unconditionally by ActorID. If no such row exists, the
            // UPDATE affects zero rows and no BusinessActor row is created.
            this._commandLine = this._commandLine + "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, EmailSender = @EmailSender, EmailSmtpSender = @EmailSmtpSender, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID,  CATTermID = @CATTermID \n";
            this._commandLine = this._commandLine + "\tWHERE   ActorID = @BusinessID\n";
            this._commandLine = this._commandLine + "\n";
            // The economy settings are written only when @updateEcoSettings is 1. If a row already
            // exists it is updated; otherwise the else branch inserts one. With the flag at 0, the
            // existing settings stay exactly as they are, whatever fee and day values were passed.
            this._commandLine = this._commandLine + "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            this._commandLine = this._commandLine + "\tUPDATE    EconomySettingActor \n";
            this._commandLine = this._commandLine + "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee \n";
            this._commandLine = this._commandLine + "\tWHERE     ActorID = @BusinessID\n";
            this._commandLine = this._commandLine + "end\n";
            // This branch covers a business that has no EconomySettingActor row yet, and it
            // creates one keyed by @BusinessID only when the flag asks for it.
            this._commandLine = this._commandLine + "else IF @updateEcoSettings = 1 begin \n";
            this._commandLine = this._commandLine + "\tINSERT INTO EconomySettingActor \n";
            this._commandLine = this._commandLine + "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
            this._commandLine = this._commandLine + "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee)\n";
            this._commandLine = this._commandLine + "end\n";
            this._commandLine = this._commandLine + "\n";
            // If the business has any Address row, all of its rows are overwritten with these
            // values, including NULLs, so passing all-NULL address fields blanks the existing
            // address instead of removing it. A new row is inserted only when none exists and
            // Address1, PostalCode or City is non-NULL, the same rule the insert uses.
            this._commandLine = this._commandLine + "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            this._commandLine = this._commandLine + "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\telse if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            this._commandLine = this._commandLine + "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            this._commandLine = this._commandLine + "\tend\n";
            this._commandLine = this._commandLine + "\n";
            // Each phone type is reconciled on its own. If a row exists, a non-NULL number updates
            // it and NULL deletes it. If no row exists, a non-NULL number inserts one with
            // Priority 1. For example, Home NULL with a stored type-2 row removes that row, while
            // Home '123' with no row adds one.
            this._commandLine = this._commandLine + "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @BusinessID) begin\n";
            this._commandLine = this._commandLine + "\t\tif (NOT @Home IS NULL)\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tupdate Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @BusinessID\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\telse\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tDELETE Phone WHERE Actor_ID = @BusinessID AND PhoneType_ID = 2\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\telse begin\n";
            this._commandLine = this._commandLine + "\t\tif (NOT @Home IS NULL)\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@BusinessID, @Home, 2, 1)\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\n";
            this._commandLine = this._commandLine + "\n";
            // Same rule for the mobile number, stored with PhoneType_ID 4.
            this._commandLine = this._commandLine + "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @BusinessID) begin\n";
            this._commandLine = this._commandLine + "\t\tif (NOT @Mobile IS NULL)\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tupdate Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @BusinessID\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\telse\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tDELETE Phone WHERE Actor_ID = @BusinessID AND PhoneType_ID = 4\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\telse begin\n";
            this._commandLine = this._commandLine + "\t\tif (NOT @Mobile IS NULL)\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@BusinessID, @Mobile, 4, 1)\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\n";
            // Same rule for the work number, stored with PhoneType_ID 1.
            this._commandLine = this._commandLine + "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @BusinessID) begin\n";
            this._commandLine = this._commandLine + "\t\tif (NOT @Work IS NULL)\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tupdate Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @BusinessID\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\telse\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tDELETE Phone WHERE Actor_ID = @BusinessID AND PhoneType_ID = 1\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\telse begin\n";
            this._commandLine = this._commandLine + "\t\tif (NOT @Work IS NULL)\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@BusinessID, @Work, 1, 1)\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\n";
            // Same rule for the fax number, stored with PhoneType_ID 3.
            this._commandLine = this._commandLine + "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @BusinessID) begin\n";
            this._commandLine = this._commandLine + "\t\tif (NOT @Fax IS NULL)\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tupdate Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @BusinessID\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\telse\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tDELETE Phone WHERE Actor_ID = @BusinessID AND PhoneType_ID = 3\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\telse begin\n";
            this._commandLine = this._commandLine + "\t\tif (NOT @Fax IS NULL)\n";
            this._commandLine = this._commandLine + "\t\tbegin\n";
            this._commandLine = this._commandLine + "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@BusinessID, @Fax, 3, 1)\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\t\tend\n";
            this._commandLine = this._commandLine + "\n";
            // This closes the timestamp-guarded block. On a mismatch, execution jumps here with
            // nothing written, and the procedure still commits and returns the select result
            // below.
            this._commandLine = this._commandLine + "end\n";
            // COMMIT is reached whether or not the timestamp matched. In the mismatch case it
            // commits an empty transaction.
            this._commandLine = this._commandLine + "Commit tran\n";
            this._commandLine = this._commandLine + "\n";
            // The result set comes from GetBusinessWithEcoSettings when the economy settings were
            // part of the save, and from SelectBusinessByID otherwise. Either way, the caller
            // receives the row as it is now stored, which is the unchanged data when the timestamp
            // did not match.
            this._commandLine = this._commandLine + "IF @updateEcoSettings  = 1\n";
            this._commandLine = this._commandLine + "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            this._commandLine = this._commandLine + "ELSE\n";
            this._commandLine = this._commandLine + "     exec SelectBusinessByID @BusinessID\n";
            // As in the insert method, the finished script reaches the returned SP only through
            // this assignment.
            cmd.CommandLine = this._commandLine;
            return cmd;
        }
    }
}
