/*
 * Builds three successive versions of the dbo.InsertBusiness stored procedure, each returned as an
 * SP object whose CommandLine holds the full CREATE PROCEDURE text. The build numbers on each
 * attribute and SP chain from one method to the next: 0 to 1096, 1096 to 1144, 1144 to 1192. Every
 * version creates a business in one call. It inserts a MainActor row, uses its new identity to key
 * BusinessActor, EconomySettingActor, an optional Address and up to four Phone rows, commits, and
 * returns the row through SelectBusinessByID. Later versions only widen the BusinessActor insert.
 */
using System;

using OPUS.Main;
namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The first build number is 0 and the last is 1096. InsertBusiness1144 starts its own
        /// range from this 1096.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus60, 0,OPUS.Main.OpusBuild.General,OpusAppVer.Opus60, 1096)]
		public SP InsertBusiness1096()
		{   
             // The constructor takes the same name and numbers as the attribute, and the two have
             // to be kept in step if either changes.
             SP setup = new SP("InsertBusiness",OpusAppVer.Opus60, 0 , "",OpusAppVer.Opus60, 1096 );
            // Each builder empties the shared _commandLine field before appending, so the SP
            // receives only this procedure's text.
            _commandLine = "";
			_commandLine += "  CREATE PROCEDURE dbo.InsertBusiness \n";
			_commandLine += "( \n";
			// Only RegDate, RevDate and Notes have defaults. Every other parameter in this list
			// has to be supplied on each call, even when its value is NULL.
			_commandLine += "@BusinessID int,\n";
			_commandLine += "@BusinessLicenseID int,\n";
			_commandLine += "@RespEmployee_ID int, \n";
			_commandLine += "@Enterprise_ID int, \n";
			_commandLine += "@BusinessName varchar(50), \n";
			_commandLine += "@OrgNo varchar(50) ,\n";
			_commandLine += "@Active bit,\n";
			// The NULL default lets callers leave out the registration and revision dates. Both
			// are replaced with the current time before the inserts run.
			_commandLine += "@RegDate smalldatetime = null,\n";
			_commandLine += "@RevDate smalldatetime = null,\n";
			// Notes defaults to an empty string, not NULL, so a call that leaves it out stores ''.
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
			_commandLine += "@EmailSender VarChar(50),\n";
			_commandLine += "@EmailSmtpSender VarChar(50),\n";
			_commandLine += "@UseEnterpriseEcoSettings bit\n";
			_commandLine += ") \n";
			_commandLine += "AS \n";
			// NOCOUNT is OFF, so each insert below sends its row count to the caller ahead of the
			// final result set from SelectBusinessByID.
			_commandLine += "SET NOCOUNT OFF; \n";
			// For example, a call with @RegDate NULL and @RevDate set to a given day stores the
			// current time as RegDate and keeps the given RevDate.
			_commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
			_commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
			// MainActor, BusinessActor, EconomySettingActor, Address and Phone rows are written in
			// one transaction. There is no TRY/CATCH, but XACT_ABORT is ON, so any failed statement
			// rolls back the earlier inserts.
			_commandLine += "SET XACT_ABORT ON; \n";
			_commandLine += "BEGIN TRAN\n";
			// @ActorID holds the key from the MainActor insert. Every later insert uses it as the
			// foreign key.
			_commandLine += "Declare @ActorID int\n";
			_commandLine += "INSERT INTO MainActor\n";
			_commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber)\n";
			// ActorType and CreationType are fixed literals here, not parameters. The business
			// name goes into MainActor.CompanyName.
			_commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber);\n";
			// @ActorID is read right after the MainActor insert, so MainActor has to remain the
			// first insert in the transaction.
			_commandLine += "set @ActorID = @@Identity\n";
			_commandLine += " \n";
			// A BusinessActor row is always written, whatever values the caller passes, and it
			// shares its ActorID with the new MainActor row.
			_commandLine += "INSERT INTO BusinessActor \n";
			_commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, EmailSender, EmailSmtpSender, UseEnterpriseEcoSettings)  \n";
			_commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @EmailSender, @EmailSmtpSender, @UseEnterpriseEcoSettings); \n";
			_commandLine += "\n";
			// An EconomySettingActor row is always created for the new business, keyed by the same
			// ActorID. This is the row that GetBusinessWithEcoSettings later joins on.
			_commandLine += "INSERT INTO EconomySettingActor \n";
			_commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
			_commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee); \n";
			_commandLine += "\t\n";
			_commandLine += "\t\t\t\t\t\t\t\t     \n";
			// An Address row is written when at least one of Address1, PostalCode or City is not
			// NULL. For example, Address1 NULL, PostalCode '123' and City NULL still inserts a
			// row. A call with only Address2 or MunicipalityCode set inserts none.
			_commandLine += "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
			// The address is stored with priority 1 and an empty Unicode name.
			_commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
			_commandLine += "\tend\n";
			_commandLine += "\n";
			// Each phone number that is not NULL gets its own Phone row with priority 1 and a
			// fixed PhoneType_ID for its field. An empty string is not NULL, so Home = '' with
			// Mobile NULL still writes one row, for Home.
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
			// All rows written above become durable together here.
			_commandLine += "COMMIT TRAN\n";
			// The procedure's last result set is the new business, read back by ActorID through
			// SelectBusinessByID, which has to exist in the database. Because it runs after
			// COMMIT, a failure in that call does not undo the inserted rows.
			_commandLine += "Exec SelectBusinessByID @ActorID\n";
            setup.CommandLine = _commandLine;
            return setup;
		}


        /// <summary>
        /// This attribute's range starts at 1096, where InsertBusiness1096 ends, and runs to 1144.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus60, 1096, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1144)]
        public SP InsertBusiness1144()
        {
            // The constructor repeats the attribute's range of 1096 to 1144.
            SP setup = new SP("InsertBusiness", OpusAppVer.Opus60, 1096, "", OpusAppVer.Opus60, 1144);
            // The shared field is cleared again before this version's text is built.
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertBusiness \n";
            _commandLine += "( \n";
            _commandLine += "@BusinessID int,\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Enterprise_ID int, \n";
            _commandLine += "@BusinessName varchar(50), \n";
            _commandLine += "@OrgNo varchar(50) ,\n";
            _commandLine += "@Active bit,\n";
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
            _commandLine += "@EmailSender VarChar(50),\n";
            _commandLine += "@EmailSmtpSender VarChar(50),\n";
            _commandLine += "@UseEnterpriseEcoSettings bit,\n";
            // The three new parameters have no defaults, so any caller of this version has to pass
            // all three, while callers of the 1096 text must not. They are stored only in
            // BusinessActor.
            _commandLine += "@CostCenter VarChar(20),\n";
            _commandLine += "@SupplierNo VarChar(20),\n";
            _commandLine += "@ClinicNo VarChar(20)\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // XACT_ABORT is turned on before BEGIN TRAN, so it covers the first MainActor insert
            // too. Only the date defaults run before it.
            _commandLine += "SET XACT_ABORT ON; \n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber)\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber);\n";
            // As in the earlier version, the identity is read straight after the MainActor insert
            // and keys every row that follows.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            _commandLine += "INSERT INTO BusinessActor \n";
            // CostCenter, SupplierNo and ClinicNo are appended at the end of both the column list
            // and the VALUES list, so the two lists stay aligned by position.
            _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, EmailSender, EmailSmtpSender, UseEnterpriseEcoSettings, CostCenter, SupplierNo, ClinicNo)  \n";
            _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck,  @EmailSender, @EmailSmtpSender, @UseEnterpriseEcoSettings, @CostCenter, @SupplierNo, @ClinicNo); \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO EconomySettingActor \n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // The address and phone rules are the same as in InsertBusiness1096. The only
            // difference in this version is the wider BusinessActor insert.
            _commandLine += "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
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
            _commandLine += "COMMIT TRAN\n";
            // Returns the new business through SelectBusinessByID after the commit, as in the
            // previous version.
            _commandLine += "Exec SelectBusinessByID @ActorID\n";
            setup.CommandLine = _commandLine;
            return setup;
        }

        /// <summary>
        /// This range continues from 1144, where InsertBusiness1144 ends, and runs to 1192.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus60, 1144, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1192)]
        public SP InsertBusiness1192()
        {
            // The constructor repeats the attribute's range of 1144 to 1192.
            SP setup = new SP("InsertBusiness", OpusAppVer.Opus60, 1144, "", OpusAppVer.Opus60, 1192);
            // Cleared before building so this text does not follow the 1144 version's text.
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.InsertBusiness \n";
            _commandLine += "( \n";
            _commandLine += "@BusinessID int,\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Enterprise_ID int, \n";
            _commandLine += "@BusinessName varchar(50), \n";
            _commandLine += "@OrgNo varchar(50) ,\n";
            _commandLine += "@Active bit,\n";
            // @ActiveLicense has no default and is a required parameter in this version only. A
            // caller that binds by name is not affected by its position after @Active, but a
            // caller that binds by position has to shift every later argument by one.
            _commandLine += "@ActiveLicense bit, \n";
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
            _commandLine += "@EmailSender VarChar(50),\n";
            _commandLine += "@EmailSmtpSender VarChar(50),\n";
            _commandLine += "@UseEnterpriseEcoSettings bit,\n";
            _commandLine += "@CostCenter VarChar(20),\n";
            _commandLine += "@SupplierNo VarChar(20),\n";
            _commandLine += "@ClinicNo VarChar(20)\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            // The date defaults are applied before the transaction starts, as in both earlier
            // versions.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "SET XACT_ABORT ON; \n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber)\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber);\n";
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            _commandLine += "INSERT INTO BusinessActor \n";
            // ActiveLicense comes fifth in both the column list and the VALUES list. If one list
            // is reordered, the other has to be changed to match, or values go into the wrong
            // columns.
            _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, EmailSender, EmailSmtpSender, UseEnterpriseEcoSettings, CostCenter, SupplierNo, ClinicNo)  \n";
            _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck,  @EmailSender, @EmailSmtpSender, @UseEnterpriseEcoSettings, @CostCenter, @SupplierNo, @ClinicNo); \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO EconomySettingActor \n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // Address is inserted only when Address1, PostalCode or City is not NULL, the same
            // rule as the earlier versions.
            _commandLine += "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Each phone field that is not NULL adds one Phone row, as before.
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
            _commandLine += "COMMIT TRAN\n";
            // This version also ends by returning the new business through SelectBusinessByID once
            // the transaction has committed.
            _commandLine += "Exec SelectBusinessByID @ActorID\n";
            setup.CommandLine = _commandLine;
            return setup;
        }
    }
}
