/*
 * Builds three versions of the SQL Server script that creates the dbo.InsertBusiness stored
 * procedure and returns each one as an SP object whose CommandLine holds the text. Each builder
 * clears the shared _commandLine field, appends the procedure line by line, copies the text into
 * the SP and returns it, so two builders must not interleave on one instance. The procedure runs
 * in one transaction: it inserts a MainActor row, uses that row's identity to insert BusinessActor
 * and EconomySettingActor rows and an optional Address row, then commits and calls
 * SelectBusinessByID. The versions differ only in parameters and column lists: EmailExtraNet is
 * added first, then a wider Initials and PatDoNotDealWithHygInc.
 */
using System;


namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// The attribute and the SP constructor below both receive the procedure name and two
        /// version/build pairs, here Opus70 1743 and Opus71 1833. The method name carries the
        /// second build number, which is how the three builders in this file are told apart.
        /// </summary>
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus70, 1743, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1833)] 
        public SP InsertBusiness1833()
        {
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus70, 1743, "", OpusAppVer.Opus71, 1833);
            // _commandLine is an instance field shared by every builder of the partial class.
            // Resetting it to empty first keeps text left by an earlier call out of this script.
            // Because the field is shared, a builder has to finish and copy it into sp before
            // another builder starts.
            _commandLine = "";
            // The script uses CREATE rather than ALTER, so it fails if dbo.InsertBusiness already
            // exists when the script is run.
            _commandLine += "    CREATE PROCEDURE dbo.InsertBusiness \n";
            _commandLine += "( \n";
            // SQL Server raises an error when a caller leaves out a parameter that has no default.
            // Here only @RegDate, @RevDate and @Notes have defaults, so every other parameter must
            // be supplied, even as null.
            _commandLine += "@BusinessID int,\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@RespEmployee_ID int, \n";
            _commandLine += "@Enterprise_ID int, \n";
            // @BusinessName has no column of its own and is stored in MainActor.CompanyName.
            _commandLine += "@BusinessName varchar(50), \n";
            _commandLine += "@OrgNo varchar(50) ,\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit, \n";
            // A caller may leave out either date, and the body then fills it in. smalldatetime
            // keeps only minutes, so any seconds in a passed value are rounded to the nearest
            // minute.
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
            // A varchar parameter silently cuts a longer argument to its declared length. With 5
            // here, "ABCDEF" arrives as "ABCDE". InsertBusiness2045 widens this parameter to 6.
            _commandLine += "@Initials varchar(5),\n";
            _commandLine += "@PersonalNo varchar(40),\n";
            _commandLine += "@Sex tinyint,\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Email varchar(50),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            // Decimal(9,2) holds seven digits before the point and two after. For example, 12.345
            // is stored as 12.35, and a value of 10000000 or more raises an overflow error that,
            // under XACT_ABORT, rolls back the whole insert.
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
            // The last parameter carries no trailing comma. Adding a parameter after it means
            // adding a comma to this line as well, as InsertBusiness1972 does.
            _commandLine += "@ExportInvoiceStatus tinyint\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, a row-count message for each INSERT reaches the client ahead of
            // the result of SelectBusinessByID.
            _commandLine += "SET NOCOUNT OFF; \n";
            // These checks run before any insert, so an omitted or null date becomes the server's
            // current time. For example, a caller that passes only @RegDate gets RevDate set to
            // the moment of the call.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // XACT_ABORT ON makes any run-time error roll back the whole transaction and end the
            // batch. A failure in a later insert therefore leaves no MainActor row without its
            // BusinessActor and EconomySettingActor rows.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            // The column list and the VALUES list pair up by position, 23 columns against 23
            // values. The literals -11 and 1 fill ActorType and CreationType. A new column needs
            // its value at the same position in both lists.
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile)\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile);\n";
            // @@Identity returns the last identity value created in this session in any scope. It
            // must be read straight after the MainActor insert, before another insert replaces it.
            // The value keys every row written below.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            // The BusinessActor row reuses the new ActorID, and its 21 columns line up by position
            // with 21 values.
            _commandLine += "INSERT INTO BusinessActor \n";
            _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode)  \n";
            _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode); \n";
            _commandLine += "\n";
            // The EconomySettingActor row is keyed by the same ActorID. It takes the 21 fee,
            // day-count and export settings in matching column and value order.
            _commandLine += "INSERT INTO EconomySettingActor \n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // An Address row is written only when at least one of these four fields is not null.
            // @MunicipalityCode and @AddressDiffer alone do not trigger it. For example, passing
            // only @City inserts a row whose other address fields are null. An empty string counts
            // as not null, so passing '' for all four still inserts a row.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // Priority is always 1 and Name is an empty Unicode string. Actor_ID links the address
            // to the MainActor row created above.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // The commit happens before the closing call, so the new rows are committed when
            // SelectBusinessByID reads them by id.
            _commandLine += "COMMIT TRAN\n";
            // Calls SelectBusinessByID with the new ActorID after the transaction. Whatever it
            // outputs follows the row counts of the inserts.
            _commandLine += "Exec SelectBusinessByID @ActorID\n";
            
            // The builder only assembles text. Nothing is executed here, and the caller receives
            // the script through sp.CommandLine.
            sp.CommandLine = _commandLine;
            
            return sp;
        }
        
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 1833, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1972)] 
        public SP InsertBusiness1972()
        {
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus70, 1743, "", OpusAppVer.Opus71, 1972);
            // The shared field is reset for the same reason as in InsertBusiness1833.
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
            // @ExportInvoiceStatus gains a trailing comma because @EmailExtraNet now comes last.
            _commandLine += "@ExportInvoiceStatus tinyint,\n";
            // @EmailExtraNet has no default, so every caller of this version must pass it. The
            // body stores it in MainActor.EmailExtraNet.
            _commandLine += "@EmailExtraNet varchar(50)\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "INSERT INTO MainActor\n";
            // MainActor now takes 24 columns, with EmailExtraNet last in both the column list and
            // the VALUES list so their positions still match.
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);\n";
            // The identity is read straight after the MainActor insert, as in InsertBusiness1833,
            // and keys the three inserts that follow.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            _commandLine += "INSERT INTO BusinessActor \n";
            _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode)  \n";
            _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode); \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO EconomySettingActor \n";
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // The Address row is written only when at least one of the four fields is not null, as
            // in InsertBusiness1833.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // The commit comes before SelectBusinessByID, as in InsertBusiness1833, so the call
            // reads committed rows.
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "Exec SelectBusinessByID @ActorID\n";
            
            // The finished text is copied into sp before the field can be reset by the next
            // builder call.
            sp.CommandLine = _commandLine;
            
            return sp;
        }
        
        [OpusDB("InsertBusiness", 800, OpusAppVer.Opus71, 1972, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2045)] 
        public SP InsertBusiness2045()
        {
            // The first version/build pair passed here is Opus71 1972, the build produced by
            // InsertBusiness1972.
            SP sp = new SP("InsertBusiness", OpusAppVer.Opus71, 1972, "", OpusAppVer.Opus71, 2045);
            // The shared field is reset for the same reason as in the earlier builders.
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
            // The width is now 6, so a six-character value such as "ABCDEF" passes the parameter
            // whole instead of losing its last letter.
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
            _commandLine += "@UseEnterpriseEcoSettings bit,\n";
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
            // @ExportInvoiceStatus keeps its trailing comma because parameters still follow it.
            _commandLine += "@ExportInvoiceStatus tinyint,\n";
            // @EmailExtraNet gains a trailing comma because @PatDoNotDealWithHygInc now comes
            // last.
            _commandLine += "@EmailExtraNet varchar(50),\n";
            // @PatDoNotDealWithHygInc is required like the other flags, so callers of the earlier
            // versions must add it when calling this one.
            _commandLine += "@PatDoNotDealWithHygInc bit\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "Declare @ActorID int\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, RegDate, RevDate,Active,Notes,CreationType, CompanyName,OrgNo, FirstName, LastName, Title, Initials, PersonalNo, Sex, Profession, Email, BirthDate, AccountType, AccountNumber, Home, Work, Fax, Mobile, EmailExtraNet)\n";
            _commandLine += "VALUES     (-11,@RegDate, @RevDate,@Active,@Notes,1, @BusinessName,@OrgNo,@FirstName, @LastName, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @BirthDate, @AccountType, @AccountNumber, @Home, @Work, @Fax, @Mobile, @EmailExtraNet);\n";
            // The identity is captured straight after the MainActor insert, before any other
            // insert can change @@Identity.
            _commandLine += "set @ActorID = @@Identity\n";
            _commandLine += " \n";
            _commandLine += "INSERT INTO BusinessActor \n";
            _commandLine += "           (ActorID,BusinessLicenseID,RespEmployee_ID, Enterprise_ID,  ActiveLicense, RegistratedCompany,  UseOCR, OCRID,  PaymReceiver,  InvoiceType, InvoiceExtCheck, UseEnterpriseEcoSettings, CostCenter, ResponsibilityNo, SupplierNo, ClinicNo, CATType, CATShopID, CATTermID, IBANNr, BICCode)  \n";
            _commandLine += "VALUES  (@ActorID,@BusinessLicenseID,@RespEmployee_ID, @Enterprise_ID, @ActiveLicense, @RegistratedCompany, @UseOCR, @OCRID, @PaymReceiver, @InvoiceType, @InvoiceExtCheck, @UseEnterpriseEcoSettings, @CostCenter, @ResponsibilityNo, @SupplierNo, @ClinicNo, @CATType, @CATShopID, @CATTermID, @IBANNr, @BICCode); \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO EconomySettingActor \n";
            // EconomySettingActor now takes 22 columns. PatDoNotDealWithHygInc sits right after
            // PatDealsWithDentInc in both the column list and the VALUES list, which keeps each
            // value at its column's position.
            _commandLine += "           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, PatDoNotDealWithHygInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee, ExportInvoicesForAllBussines, ExportFileType, ExportFilePath, ExportInvoiceStatus)  \n";
            _commandLine += "VALUES  (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @PatDoNotDealWithHygInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee, @ExportInvoicesForAllBussines, @ExportFileType, @ExportFilePath, @ExportInvoiceStatus); \n";
            _commandLine += "\t\n";
            _commandLine += "\t\t\t\t\t\t\t\t     \n";
            // The Address condition and its values are unchanged from the earlier builders.
            _commandLine += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // The commit again precedes SelectBusinessByID, so the call reads the committed
            // business.
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "Exec SelectBusinessByID @ActorID\n";
            
            // The same text is handed back through sp.CommandLine, and this builder runs nothing
            // itself.
            sp.CommandLine = _commandLine;
            
            return sp;
        }
    }
}
