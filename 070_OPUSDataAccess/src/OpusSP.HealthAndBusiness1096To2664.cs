/*
 * Builds the text of SQL Server CREATE PROCEDURE scripts and hands each one back inside an SP
 * object. Every method resets the shared class member _commandLine, appends the procedure line by
 * line, then copies the finished text into sp.CommandLine before returning. Because that member is
 * shared, two of these methods must not run at the same time, or one script would mix into the
 * other. Each generated procedure ends by returning the affected record, either with SELECT * or
 * with exec, so callers get current data back whether or not anything was written. UpdateBusiness
 * has two definitions whose number ranges meet at 1096. The 1144 definition adds three
 * BusinessActor columns.
 */
using System;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// Builds the UpdateHealthProp script. The attribute and the SP constructor carry the same
        /// name and the same version/number pairs, and the method name's suffix repeats the last
        /// number, 2664.
        /// </summary>
        [OpusDB("UpdateHealthProp", 730, OpusAppVer.Opus71, 2426, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2664)]
        public SP UpdateHealthProp2664()
        {
            // The SP object gets the same name and version/number pairs as the attribute. Its
            // CommandLine stays unset until the script is complete.
            SP sp = new SP("UpdateHealthProp", OpusAppVer.Opus71, 2426, "", OpusAppVer.Opus71, 2664);
            // _commandLine is a class member, not a local. Without this reset the text left over
            // from the previous method would end up in front of this script.
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.UpdateHealthProp\n";
            _commandLine += "(\n";
            _commandLine += "@HealthPropID int,\n";
            // The timestamp parameter carries the value the caller last read. It is compared in
            // the WHERE clause below, so an update only happens if the row has not changed since
            // it was read.
            _commandLine += "@TS_HealthProp timestamp,\n";
            _commandLine += "@Health_ID int, \n";
            _commandLine += "@PropValue bit,\n";
            _commandLine += "@PropCode smallint,\n";
            _commandLine += "@PropNB varchar(4000),\n";
            _commandLine += "@HealthField_ID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += ")\n";            
             _commandLine += "AS\n";
            // With NOCOUNT OFF, SQL Server reports the rows affected by the UPDATE. A skipped
            // update therefore shows up as 0 affected rows, not as an error.
            _commandLine += "SET NOCOUNT OFF;\n";

            _commandLine += "\n";

            // Health_ID is both assigned here and used in the join below. The join sees the row's
            // current Health_ID, so the signature check applies to the record the property belongs
            // to before the update, not to the new @Health_ID.
            _commandLine += "Update HealthProp Set  HealthProp.Health_ID =  @Health_ID, HealthProp.HealthField_ID = @HealthField_ID, HealthProp.PropValue =  @PropValue, HealthProp.PropNB = @PropNB, HealthProp.PropCode = @PropCode\n";

            // Health is joined only so that its SignDate can be checked. The old-style comma join
            // together with the WHERE clause acts as an inner join.
            _commandLine += "FROM HealthProp, Health\n";

            // The update happens only if three things hold: the parent Health row is unsigned
            // (SignDate null), the ID matches, and the timestamp matches. Example: if the linked
            // Health row has a SignDate, 0 rows are updated and the property keeps its old values.
            _commandLine += "WHERE Health.HealthID = HealthProp.Health_ID AND Health.SignDate is null AND HealthPropID = @HealthPropID AND TS_HealthProp = @TS_HealthProp\n";

            _commandLine += " \n";
            
            // This SELECT runs unconditionally after the UPDATE. It returns the stored row when
            // the update was skipped by the signature or timestamp check, and returns nothing if
            // @HealthPropID does not exist.
            _commandLine += "Select * from HealthProp where HealthPropID = @HealthPropID\n";
            



            // The finished text is attached to the SP object only here. Until this line, sp
            // carries no script.
            sp.CommandLine = _commandLine;
            return sp;
        }

        #region Definitions for SPs

        /// <summary>
        /// Builds the UpdateUseOfMedicament script for the 0 to 1239 range, according to the
        /// attribute's numbers.
        /// </summary>
        [OpusDB("UpdateUseOfMedicament", 734, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1239)]
        public SP UpdateUseOfMedicament1239()
        {
            // The second number is 0 here, as in the attribute above.
            SP sp = new SP("UpdateUseOfMedicament", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1239);
            _commandLine = "";
            _commandLine += "create PROCEDURE dbo.UpdateUseOfMedicament\n";
            _commandLine += "(\n";
            // This procedure takes no timestamp, so it overwrites Medicament_ID without any
            // concurrency check.
            _commandLine += "@UseOfMedicamentID int,\n";
            _commandLine += "@Medicament_ID int\n";
            _commandLine += "\n";
            _commandLine += "  \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";

            _commandLine += "\n";
            
            // Only Medicament_ID changes. Every other column of UseOfMedicament keeps its value.
            _commandLine += "UPDATE\tUseOfMedicament\n";
            _commandLine += "SET     Medicament_ID = @Medicament_ID\n";
            _commandLine += "WHERE \tUseOfMedicamentID = @UseOfMedicamentID              \n";

            _commandLine += "\n";

            // The row is read back after the update. An unknown @UseOfMedicamentID gives 0 updated
            // rows and an empty result set, not an error.
            _commandLine += "SELECT * FROM UseOfMedicament WHERE UseOfMedicamentID = @UseOfMedicamentID\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Builds the first UpdateBusiness script, for the 0 to 1096 range. It writes one business
        /// across MainActor, BusinessActor, EconomySettingActor, Address and Phone in a single
        /// transaction.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1096)]
        public SP UpdateBusiness1096()
        {
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1096);
            _commandLine = "";
            // The leading spaces before CREATE become part of the script text. They do not change
            // what SQL Server executes.
            _commandLine += "        CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            _commandLine += "@BusinessID [int],\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@TS_Business timestamp, \n";
            _commandLine += "@RespEmployee_ID [int],\n";
            _commandLine += "@Enterprise_ID [int],\n";
            _commandLine += "@BusinessName [varchar](50),\n";
            _commandLine += "@OrgNo [varchar](50),\n";
            _commandLine += "@Active bit,\n";
            // Only @RevDate and @Notes have defaults. Every other parameter in this list must be
            // supplied on each call, even if its value is null.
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
            _commandLine += "@EmailSender VarChar(50),\n";
            _commandLine += "@EmailSmtpSender VarChar(50),\n";
            _commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";
            // @UpdateEcoSettings controls two things: whether EconomySettingActor is written, and
            // which procedure returns the result at the end.
            _commandLine += "@UpdateEcoSettings bit\n";

            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            // A missing revision date becomes the server's current time. This happens before the
            // transaction starts, so the MainActor update always gets a non-null RevDate.
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // Everything up to Commit tran runs in one transaction, so the table writes are
            // committed together.
            _commandLine += "BEGIN TRAN\n";
            // In T-SQL, an IF without BEGIN/END governs only the next single statement. The
            // timestamp test therefore opens a BEGIN/END block that closes just before the commit,
            // so nothing is written when the timestamp does not match.
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business)\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\tUPDATE    MainActor \n";
            // The same UPDATE writes the business fields and the person fields (FirstName through
            // BirthDate) into the one MainActor row identified by @BusinessID.
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";

            _commandLine += "\n";

            _commandLine += "\tUPDATE BusinessActor\n";
            // This statement sits inside the timestamp condition, so it executes only when the
            // timestamp matches.
            _commandLine += "\t\tSET\t BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, EmailSender = @EmailSender, EmailSmtpSender = @EmailSmtpSender, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";

            _commandLine += "\n";

            // This is an upsert. When @UpdateEcoSettings is 1, an existing EconomySettingActor row
            // is updated. When @UpdateEcoSettings is 0 or null, neither branch runs and the
            // settings stay as they are.
            _commandLine += "IF exists(select ActorID FROM EconomySettingActor WHERE ActorID = @BusinessID) AND @updateEcoSettings = 1 begin\n";
            _commandLine += "\tUPDATE    EconomySettingActor \n";
            _commandLine += "\t\tSET  ReminderFee = @ReminderFee, DaysToDue = @DaysToDue, DaysDueToReminder1 = @DaysDueToReminder1, DaysDueToReminder2 = @DaysDueToReminder2, DaysToDeptRecovery = @DaysToDeptRecovery, MinInterestFee = @MinInterestFee, DaysBeforeInterest = @DaysBeforeInterest, DeptRecoveryFee = @DeptRecoveryFee, InvoiceFee = @InvoiceFee, PatDealsWithDentInc = @PatDealsWithDentInc, InterestRate = @InterestRate, DaysReminder = @DaysReminder, ReminderFee2 = @reminderFee2, MinLoss = @MinLoss, AdmFee = @AdmFee, AbsenteeFee = @AbsenteeFee \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "end\n";
            // This branch is reached only when no EconomySettingActor row exists for the business.
            // The INSERT then creates one with the same sixteen values the UPDATE above would have
            // written.
            _commandLine += "else IF @updateEcoSettings = 1 begin \n";
            _commandLine += "\tINSERT INTO EconomySettingActor \n";
            _commandLine += "                           (ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)  \n";
            _commandLine += "\tVALUES  (@BusinessID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // If any Address row exists for the actor, every Address row of that actor is
            // overwritten, and null parameters clear the matching columns. Example: all address
            // parameters null and one existing row leaves that row with null Address1, PostalCode
            // and City.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            // A new address is created only if Address1, PostalCode or City is non-null. A call
            // that supplies only Address2 or MunicipalityCode inserts nothing. The new row gets
            // Priority 1 and an empty Name.
            _commandLine += "\telse if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";

            // Each phone number follows the same three-way rule; here type 2 is paired with @Home.
            // If a row exists and the value is non-null, it is updated. If a row exists and the
            // value is null, it is deleted. If no row exists and the value is non-null, one is
            // inserted with Priority 1.
            _commandLine += "\t\tif exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tif (NOT @Home IS NULL)\n";
            _commandLine += "\t\tbegin\n";
            // The UPDATE and DELETE filter only on actor and type. If an actor has several rows of
            // one type, all of them get the same number or all of them are deleted.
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
            // Same rule, with type 4 paired with @Mobile. Example: @Mobile non-null and no type 4
            // row leads to a single INSERT with Priority 1.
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
            // Same rule, with type 1 paired with @Work.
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
            // Same rule, with type 3 paired with @Fax. This is the last write inside the timestamp
            // block.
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
            // This end closes the begin opened after the MainActor timestamp test. Moving it would
            // change which writes depend on the timestamp matching.
            _commandLine += "end\n";
            // The commit runs on both paths. When the timestamp did not match, the transaction
            // holds no writes and commits empty.
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // This choice is made after the commit and outside the timestamp block, so a result is
            // returned even when nothing was written. With 1 the business is returned through
            // GetBusinessWithEcoSettings; with 0 or null it is returned through
            // SelectBusinessByID.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID        \n";


            


            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Builds the second UpdateBusiness script. Its range starts at 1096, the end value of
        /// UpdateBusiness1096, and ends at 1144, which the method name repeats.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus60, 1096, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1144)]
        public SP UpdateBusiness1144()
        {
            // The constructor repeats the attribute's pairs, with 1096 as the second number in
            // place of the 0 used by the earlier definition.
            SP sp = new SP("UpdateBusiness", OpusAppVer.Opus60, 1096, "", OpusAppVer.Opus60, 1144);
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            _commandLine += "@BusinessID [int],\n";
            _commandLine += "@BusinessLicenseID int,\n";
            _commandLine += "@TS_Business timestamp, \n";
            _commandLine += "@RespEmployee_ID [int],\n";
            _commandLine += "@Enterprise_ID [int],\n";
            _commandLine += "@BusinessName [varchar](50),\n";
            _commandLine += "@OrgNo [varchar](50),\n";
            _commandLine += "@Active bit,\n";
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
            _commandLine += "@EmailSender VarChar(50),\n";
            _commandLine += "@EmailSmtpSender VarChar(50),\n";
            _commandLine += "@UseEnterpriseEcoSettings VarChar(20),\n";
            // A comma is needed here, unlike in the 1096 script, because three more parameters
            // follow.
            _commandLine += "@UpdateEcoSettings bit,\n";
            // @CostCenter, @SupplierNo and @ClinicNo have no defaults. A call that passes only the
            // 1096 parameter list fails against this procedure.
            _commandLine += "@CostCenter VarChar(20),\n";
            _commandLine += "@SupplierNo VarChar(20),\n";
            _commandLine += "@ClinicNo VarChar(20)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            // The transaction layout matches the 1096 script: the RevDate default is applied
            // first, then all writes run inside one transaction.
            _commandLine += "BEGIN TRAN\n";
            // As in the earlier version, the timestamp test guards a BEGIN/END block that closes
            // just before the commit.
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business)\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\tUPDATE    MainActor \n";
            // The MainActor update is identical to the 1096 version. The only table with different
            // columns is BusinessActor.
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";

            _commandLine += "\n";

            _commandLine += "\tUPDATE BusinessActor\n";
            // CostCenter, SupplierNo and ClinicNo are written here whenever the timestamp matches,
            // even when they are null.
            _commandLine += "\t\tSET\t BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, EmailSender = @EmailSender, EmailSmtpSender = @EmailSmtpSender, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";

            _commandLine += "\n";

            // The EconomySettingActor upsert is unchanged from the 1096 version and is still
            // controlled by @UpdateEcoSettings.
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
            // The Address rule is unchanged: existing rows are overwritten, including with nulls,
            // and an insert requires Address1, PostalCode or City.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\telse if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";

            // The phone handling repeats the 1096 logic for the four types, in the same order:
            // home, mobile, work, fax.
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
            // This end closes the timestamp block, as in the 1096 script.
            _commandLine += "end\n";
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // The result is chosen as in the 1096 script, so both definitions return the same
            // shape for the same @UpdateEcoSettings value.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";

            // The script is attached last, as in every other method here, so it contains every
            // appended line.
            sp.CommandLine = _commandLine;
            return sp;
        }

        #endregion
    }
}
