/*
 * Builds the T-SQL text of the dbo.UpdateBusiness and dbo.GetBusinessWithEcoSettings stored
 * procedures, one method per procedure body. Each method clears the shared _commandLine field,
 * appends the script piece by piece, copies the finished string to a new SP object and returns it.
 * Every method reuses _commandLine, so calls on one OpusSP instance must not run at the same time.
 * Both UpdateBusiness scripts end by executing either GetBusinessWithEcoSettings or
 * SelectBusinessByID, so those procedures must exist in the database before UpdateBusiness is run,
 * though not when it is created. The two UpdateBusiness methods differ in their extra parameters
 * and in where phone numbers are stored.
 */
using System;
using System.Linq;
using System.Data.SqlClient;

namespace OPUS.DataAccess
{
    /// <summary> Stored procedures </summary>
    internal partial class OpusSP
    {
        #region SP341
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus62, 1563, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1743)]
        public SP UpdateBusiness1743()
        {
            // The constructor gets the same procedure name and the same two version and number
            // pairs as the attribute. In place of the attribute's second and fifth arguments it
            // takes the OPUSpath setting.
            SP SP = new SP("UpdateBusiness", OpusAppVer.Opus62, 1563, BelreVik.Kylix.DB.OpusDBconfigClass.OPUSpath, OpusAppVer.Opus70, 1743);
            // The lines below append with +=, so without this reset the new script would start
            // with whatever the previous method left in the field.
            _commandLine = "";
            // The script uses CREATE PROCEDURE, not ALTER, so SQL Server rejects it while a
            // dbo.UpdateBusiness procedure already exists.
            _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            // Only @RevDate and @Notes have defaults, so a caller must supply every other
            // parameter, even as NULL.
            _commandLine += "@BusinessID [int],\n";;
            _commandLine += "@BusinessLicenseID int,\n";;
            _commandLine += "@TS_Business timestamp, \n";
            _commandLine += "@RespEmployee_ID [int],\n";
            _commandLine += "@Enterprise_ID [int],\n";;
            // When a longer string is passed to a varchar(n) procedure parameter, SQL Server
            // silently truncates it to n characters before any statement sees it. For example, a
            // 60-character business name is stored as its first 50 characters.
            _commandLine += "@BusinessName [varchar](50),\n";
            _commandLine += "@OrgNo [varchar](50),\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit,\n";
            // smalldatetime keeps whole minutes. A supplied 10:15:29 is stored as 10:15 and
            // 10:15:30 as 10:16, and the getDate() default below is rounded the same way.
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Notes varchar(2000) = '' ,\n";;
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
            _commandLine += "@Initials varchar(5),\n";;
            _commandLine += "@PersonalNo varchar(40),\n";;
            _commandLine += "@Sex tinyint,\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Email varchar(50),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            // Decimal(9,2) holds seven digits before the point and two after, so the largest fee
            // it accepts is 9999999.99. A caller value with more decimals is rounded to two
            // places.
            _commandLine += "@ReminderFee Decimal(9,2),\n";
            // SmallInt day counts range from -32768 to 32767.
            _commandLine += "@DaysToDue SmallInt,\n";
            _commandLine += "@DaysDueToReminder1 SmallInt,\n";
            _commandLine += "@DaysDueToReminder2 SmallInt,\n";
            _commandLine += "@DaysToDeptRecovery SmallInt,\n";;
            _commandLine += "@RegistratedCompany bit,\n";
            _commandLine += "@AccountType SmallInt,\n";
            _commandLine += "@AccountNumber VarChar(20),\n";;
            _commandLine += "@MinInterestFee Decimal(9,2),\n";
            _commandLine += "@DaysBeforeInterest SmallInt,\n";
            _commandLine += "@UseOCR bit,\n";;
            _commandLine += "@OCRID VarChar(10),\n";;
            _commandLine += "@DeptRecoveryFee Decimal(9,2),\n";
            _commandLine += "@InvoiceFee Decimal(9,2),\n";;
            _commandLine += "@PatDealsWithDentInc bit,\n";;
            _commandLine += "@InterestRate Decimal(9,2),\n";
            _commandLine += "@PaymReceiver SmallInt,\n";
            _commandLine += "@DaysReminder SmallInt,\n";
            _commandLine += "@ReminderFee2 Decimal(9,2),\n";;
            _commandLine += "@MinLoss Decimal(9,2),\n";;
            _commandLine += "@AdmFee bit,\n";;
            _commandLine += "@InvoiceType SmallInt,\n";
            _commandLine += "@InvoiceExtCheck bit,\n";;
            _commandLine += "@AbsenteeFee Decimal(9,2),\n";
            _commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";;
            // This one flag decides two things: whether EconomySettingActor is written at all, and
            // which procedure produces the result set at the end.
            _commandLine += "@UpdateEcoSettings bit,\n";
            _commandLine += "@CostCenter VarChar(20),\n";;
            _commandLine += "@ResponsibilityNo VarChar(20),\n";
            _commandLine += "@SupplierNo VarChar(20),\n";
            _commandLine += "@ClinicNo VarChar(20),\n";;
            _commandLine += "@CATType int,\n";
            _commandLine += "@CATShopID VarChar(8),\n";;
            _commandLine += "@CATTermID VarChar(8),\n";
            _commandLine += "@IBANNr VarChar(18),\n";
            // This is the last parameter, so it has no trailing comma. A parameter added after it
            // needs a comma appended here.
            _commandLine += "@BICCode VarChar(8)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // With NOCOUNT OFF, each UPDATE and INSERT sends a rows-affected count to the client
            // ahead of the final result sets. GetBusinessWithEcoSettings turns this off.
            _commandLine += "SET NOCOUNT OFF; \n";
            // The default time is taken once, before the transaction starts, and only
            // MainActor.RevDate receives it.
            _commandLine += "if (@RevDate is null) " + " set @RevDate = getDate()\n";
            // The transaction covers every write below. It is committed after the timestamp block
            // whether that block ran or not.
            _commandLine += "BEGIN TRAN\n";

            // The begin after this optimistic-concurrency check opens a block that ends before the
            // commit, so the MainActor UPDATE and the BusinessActor, EconomySettingActor and
            // Address steps below run only when the timestamp matched.
            _commandLine += "if EXISTS (Select " + " TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            // The main actor row is rewritten first. Its TS_MainActor timestamp therefore changes
            // inside the transaction, so a second call with the same @TS_Business finds no match.
            _commandLine += "\t\t\n";
            _commandLine += "\tUPDATE    MainActor \n";
            // When @TS_Business does not match, this UPDATE and the later steps are skipped
            // without raising an error. The phone numbers are written straight into MainActor columns
            // here rather than into Phone rows.
            _commandLine += "\t\tSET " + " Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile \n";
            // The row is matched by ActorID alone. If no MainActor row exists, the EXISTS test
            // above is already false and nothing in the block runs.
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";

            _commandLine += "\n";
            // BusinessActor is only updated, never inserted. If the actor has no BusinessActor
            // row, this statement changes nothing and raises no error.
            _commandLine += "\tUPDATE BusinessActor\n";
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense,";
            _commandLine += " BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, ResponsibilityNo = @ResponsibilityNo, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID, " + " CATTermID = @CATTermID, IBANNr = @IBANNr, BICCode = @BICCode  \n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            // This is an upsert that runs only when the flag is 1. With an existing row and flag 1
            // the row is updated. With no row and flag 1 the row is inserted. With flag 0 or NULL
            // neither branch runs, because a comparison with NULL is not true.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET " + " ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            // The insert sets ActorID to @BusinessID, so the row that is created is the one the
            // exists test above looks for on the next call.
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee) " + " \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // The exists test looks for any Address row of the actor. The update that follows then
            // overwrites every Address row with that Actor_ID, not just one.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // An address is created only if at least one of Address1, Address2, PostalCode or City
            // is not NULL. A call that passes only @MunicipalityCode or @AddressDiffer with the
            // four others NULL inserts nothing.
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            // A new address gets Priority 1 and is linked to the business through Actor_ID.
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";


            _commandLine += "\n";
            // This end closes the timestamp block, so the MainActor, BusinessActor, economy and
            // address writes all sit inside it.
            _commandLine += "end\n";
            // The commit runs on both paths. When the timestamp did not match, it commits an empty
            // transaction.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // The result set is produced after the commit and also when the timestamp check
            // skipped the writes, so it shows what is stored rather than what was sent. A flag of
            // 0 or NULL takes the ELSE branch and runs SelectBusinessByID.
            _commandLine += "IF @updateEcoSettings "+" = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID "+"  \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";
            // Strings are immutable, so the SP keeps this finished text even after a later call
            // resets _commandLine.
            SP.CommandLine = _commandLine;
            return SP;
        }
        #endregion


        #region SP342
        [OpusDB("GetBusinessWithEcoSettings", 1535,  OpusAppVer.Opus62, 1547, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1563)]
        public SP GetBusinessWithEcoSettings1563()
        {
            // As in the other methods, the constructor repeats the attribute's procedure name and
            // version pairs and adds the OPUSpath setting.
            SP SP = new SP("GetBusinessWithEcoSettings", OpusAppVer.Opus62, 1547, BelreVik.Kylix.DB.OpusDBconfigClass.OPUSpath, OpusAppVer.Opus62, 1563);



            // The field is cleared before building, for the same reason as in UpdateBusiness1743.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.GetBusinessWithEcoSettings" + " \n";
            _commandLine += "@BusinessID int\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            // NOCOUNT ON keeps row-count messages out of the output, so the client receives only
            // the three result sets.
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "DECLARE @EnterpriseID int \n";
            // The enterprise id is looked up from the same dbo.Business source as the first
            // SELECT. If no row has this ActorID, @EnterpriseID stays NULL. If more than one row
            // matches, the scalar subquery raises an error.
            _commandLine += "SET @EnterpriseID = (SELECT EnterPrise_ID FROM dbo.Business WHERE ActorID = @BusinessID)\n";
            _commandLine += "\n";
            // The first result set lists Business columns explicitly, followed by the economy
            // columns. Column order here is the order in which a reader receives them.
            _commandLine += "SELECT     Business.BusinessLicenseID, Business.RespEmployee_ID, Business.Enterprise_ID, Business.ReceiptNo, Business.InvoiceNo," + " \n";
            _commandLine += "                      Business.RegistratedCompany, Business.UseOCR, Business.OCRID, Business.PaymReceiver, Business.InvoiceType," + " \n";
            _commandLine += "                      Business.InvoiceExtCheck, Business.UseEnterpriseEcoSettings, Business.CostCenter, Business.SupplierNo, Business.ClinicNo, Business.AddressID," + " \n";
            _commandLine += "                      Business.TS_Address, Business.Name, Business.Address1, Business.Address2, Business.City, Business.PostalCode, Business.MunicipalityCode," + " \n";
            _commandLine += "                      Business.AddressDiffer, Business.Home, Business.[Work], Business.Fax, Business.Mobile, Business.ActorID, Business.TS_MainActor," + " \n";
            _commandLine += "                      Business.ClassicID, Business.ActorType, Business.RegDate, Business.RevDate, Business.Active, Business.ActiveLicense, Business.Notes, Business.CreationType," + " \n";
            _commandLine += "                      Business.Country, Business.HaveNBActor, Business.Email, Business.OrgNo, Business.CompanyName, Business.Title, Business.FirstName," + " \n";
            _commandLine += "                      Business.LastName, Business.Initials, Business.DisplayedName, Business.BirthDate, dbo.Business.PersonalNo," + " \n";
            _commandLine += "                      Business.Sex, Business.Profession, Business.Picture, Business.AccountType, Business.AccountNumber, Business.CATType, Business.CATShopID, Business.CATTermID, Business.IBANNr, Business.BICCode," + "\n";
            _commandLine += "                      dbo.EconomySettingActor.ReminderFee, dbo.EconomySettingActor.DaysToDue, dbo.EconomySettingActor.DaysDueToReminder1," + " \n";
            _commandLine += "                      dbo.EconomySettingActor.DaysDueToReminder2, dbo.EconomySettingActor.DaysToDeptRecovery, dbo.EconomySettingActor.MinInterestFee," + " \n";
            _commandLine += "                      dbo.EconomySettingActor.DaysBeforeInterest, dbo.EconomySettingActor.DeptRecoveryFee, dbo.EconomySettingActor.InvoiceFee," + " \n";
            _commandLine += "                      dbo.EconomySettingActor.PatDealsWithDentInc, dbo.EconomySettingActor.InterestRate, dbo.EconomySettingActor.DaysReminder," + " \n";
            _commandLine += "                      dbo.EconomySettingActor.ReminderFee2, dbo.EconomySettingActor.MinLoss, dbo.EconomySettingActor.AdmFee," + " \n";
            _commandLine += "                      dbo.EconomySettingActor.AbsenteeFee" + "\n";
            // The LEFT OUTER JOIN keeps the business row even without an EconomySettingActor row;
            // the economy columns then come back as NULL.
            _commandLine += "FROM         dbo.Business LEFT OUTER JOIN" + "\n";
            _commandLine += "                      dbo.EconomySettingActor ON dbo.Business.ActorID = dbo.EconomySettingActor.ActorID" + "\n";
            // When no business has this id, this set is empty.
            _commandLine += "WHERE dbo.Business.ActorID = @BusinessID" + "\n";
            _commandLine += "\n";
            // The second result set holds the enterprise's own economy settings. When
            // @EnterpriseID is NULL, the equality test is never true and the set is empty rather
            // than missing.
            _commandLine += "SELECT * FROM dbo.EconomySettingActor WHERE ActorID = @EnterpriseID" + "\n";
            _commandLine += "\n";
            // The third result set holds the actor's image rows. The three SELECTs return in this
            // order, so reordering them changes which set a reader gets at each position.
            _commandLine += "Select * FROM ImageActor WHERE ActorID = @BusinessID" + "\n";
            SP.CommandLine = _commandLine;
            return SP;
        }
        #endregion SP342


        #region OLD SPs
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus60, 1313, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP UpdateBusiness1500()
        {
            // The constructor arguments repeat this method's attribute values, with the OPUSpath
            // setting in place of the attribute's second and fifth arguments.
            SP SP = new SP("UpdateBusiness", OpusAppVer.Opus60, 1313, BelreVik.Kylix.DB.OpusDBconfigClass.OPUSpath, OpusAppVer.Opus62, 1500);
            // The shared field is reset before this script is built.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            _commandLine += "@BusinessID [int],\n"; ;
            _commandLine += "@BusinessLicenseID int,\n"; ;
            _commandLine += "@TS_Business timestamp, \n";
            _commandLine += "@RespEmployee_ID [int],\n";
            _commandLine += "@Enterprise_ID [int],\n"; ;
            _commandLine += "@BusinessName [varchar](50),\n";
            _commandLine += "@OrgNo [varchar](50),\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit,\n";
            _commandLine += "@RevDate smalldatetime = null,\n";
            _commandLine += "@Notes varchar(2000) = '' ,\n"; ;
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
            _commandLine += "@Initials varchar(5),\n"; ;
            _commandLine += "@PersonalNo varchar(40),\n"; ;
            _commandLine += "@Sex tinyint,\n";
            _commandLine += "@Profession varchar(50),\n";
            _commandLine += "@Email varchar(50),\n";
            _commandLine += "@BirthDate smalldatetime,\n";
            _commandLine += "@ReminderFee Decimal(9,2),\n";
            _commandLine += "@DaysToDue SmallInt,\n";
            _commandLine += "@DaysDueToReminder1 SmallInt,\n";
            _commandLine += "@DaysDueToReminder2 SmallInt,\n";
            _commandLine += "@DaysToDeptRecovery SmallInt,\n"; ;
            _commandLine += "@RegistratedCompany bit,\n";
            _commandLine += "@AccountType SmallInt,\n";
            _commandLine += "@AccountNumber VarChar(20),\n"; ;
            _commandLine += "@MinInterestFee Decimal(9,2),\n";
            _commandLine += "@DaysBeforeInterest SmallInt,\n";
            _commandLine += "@UseOCR bit,\n"; ;
            _commandLine += "@OCRID VarChar(10),\n"; ;
            _commandLine += "@DeptRecoveryFee Decimal(9,2),\n";
            _commandLine += "@InvoiceFee Decimal(9,2),\n"; ;
            _commandLine += "@PatDealsWithDentInc bit,\n"; ;
            _commandLine += "@InterestRate Decimal(9,2),\n";
            _commandLine += "@PaymReceiver SmallInt,\n";
            _commandLine += "@DaysReminder SmallInt,\n";
            _commandLine += "@ReminderFee2 Decimal(9,2),\n"; ;
            _commandLine += "@MinLoss Decimal(9,2),\n"; ;
            _commandLine += "@AdmFee bit,\n"; ;
            _commandLine += "@InvoiceType SmallInt,\n";
            _commandLine += "@InvoiceExtCheck bit,\n"; ;
            _commandLine += "@AbsenteeFee Decimal(9,2),\n";
            _commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n"; ;
            // In this variant, @UpdateEcoSettings likewise chooses both the economy upsert and the
            // final result procedure.
            _commandLine += "@UpdateEcoSettings bit,\n";
            _commandLine += "@CostCenter VarChar(20),\n"; ;
            _commandLine += "@SupplierNo VarChar(20),\n";
            _commandLine += "@ClinicNo VarChar(20),\n"; ;
            _commandLine += "@CATType int,\n";
            _commandLine += "@CATShopID VarChar(8),\n"; ;
            // The parameter list ends at @CATTermID, so this procedure has no IBAN, BIC or
            // responsibility number inputs.
            _commandLine += "@CATTermID VarChar(8)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            // The default revision time is taken once, before the transaction, and only MainActor
            // receives it.
            _commandLine += "if (@RevDate is null) " + " set @RevDate = getDate()\n";
            _commandLine += "BEGIN TRAN\n";

            // The timestamp test opens a block that ends before the commit. If @TS_Business does
            // not match, every write below, including the phone rows, is skipped without an error.
            _commandLine += "if EXISTS (Select " + " TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business) begin\n";
            _commandLine += "\t\t\n";
            _commandLine += "\tUPDATE    MainActor \n";
            // Phone numbers are not part of this MainActor update; they are handled by the Phone
            // steps further down.
            _commandLine += "\t\tSET " + " Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";

            _commandLine += "\n";
            _commandLine += "\tUPDATE BusinessActor\n";
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense,";
            // As above, a missing BusinessActor row means nothing is updated and nothing is
            // inserted.
            _commandLine += " BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo, CATType = @CATType, CATShopID = @CATShopID, " + " CATTermID = @CATTermID  \n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            // The economy settings follow the same flag-gated update-or-insert as in
            // UpdateBusiness1743, and nothing is written when the flag is 0 or NULL.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET " + " ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee) " + " \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee)\n";
            _commandLine += "end\n";
            _commandLine += "\n";



            // Every Address row of the actor is updated. A new row is inserted only when one of
            // the four main address fields is not NULL.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\telse if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Home numbers are kept as Phone rows with PhoneType_ID 2. If such a row exists, a
            // non-NULL @Home updates it and a NULL @Home deletes it. If none exists, a non-NULL
            // @Home inserts one, and a NULL @Home changes nothing.
            _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tif (NOT @Home IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            // The update covers every type-2 row of the actor, so duplicate rows all receive the
            // same number.
            _commandLine += "\t\tupdate Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\telse\n";
            _commandLine += "\t\tbegin\n";
            // Passing NULL is how a caller removes a stored number. It deletes all type-2 rows of
            // the actor.
            _commandLine += "\t\tDELETE Phone WHERE Actor_ID = @BusinessID AND PhoneType_ID = 2\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\telse begin\n";
            _commandLine += "\t\tif (NOT @Home IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            // A new phone row always gets Priority 1.
            _commandLine += "\t\tINSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@BusinessID, @Home, 2, 1)\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // Mobile uses PhoneType_ID 4, with the same update, delete or insert rules as Home.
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
            // Work uses PhoneType_ID 1, with the same update, delete or insert rules.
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
            // Fax uses PhoneType_ID 3, with the same update, delete or insert rules.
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

            // This end closes the timestamp block opened before the MainActor update, so all four
            // phone steps are also skipped on a timestamp mismatch.
            _commandLine += "end\n";
            // The commit runs whether or not the block executed.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // The result is returned after the commit, even when the timestamp did not match. A
            // flag that is not 1, including NULL, runs SelectBusinessByID.
            _commandLine += "IF @updateEcoSettings " + " = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID " + "  \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";
            // The finished script is stored on the SP object, which this method returns.
            SP.CommandLine = _commandLine;
            return SP;
        }
        #endregion
    }
}
