/*
 * Builds the T-SQL text of stored procedures and hands each script back inside an SP object. Each
 * method clears the shared _commandLine field, appends the CREATE PROCEDURE script line by line,
 * copies the text into sP.CommandLine and returns the SP. Because every method writes the same
 * field, two builds on one instance must not interleave, or their texts would mix.
 * UpdateBusiness1192 produces a transactional update of a business and its economy, address and
 * phone rows. The two SelectEmployeeToActivate methods produce versions of one four-result-set
 * query that differ only in the width of the employee number and in which linked businesses they
 * return.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        #region Business
        /// <summary>
        /// The SP constructor below repeats this attribute's procedure name, OpusAppVer values and
        /// the numbers 1144 and 1192, so a change to one should be made to the other as well.
        /// </summary>
        [OpusDB("UpdateBusiness", 805, OpusAppVer.Opus60, 1144, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1192)]
        public SP UpdateBusiness1192()
        {
            SP sP = new SP("UpdateBusiness", OpusAppVer.Opus60, 1144, "", OpusAppVer.Opus60, 1192);
            // Clearing the shared field first is required; without it the script would be appended
            // to whatever text an earlier method call left in _commandLine.
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.UpdateBusiness\n";
            _commandLine += "(\n";
            _commandLine += "@BusinessID [int],\n";
            _commandLine += "@BusinessLicenseID int,\n";
            // The caller passes back the row version it read earlier. If it no longer equals
            // MainActor.TS_MainActor, every write is skipped, yet the transaction still commits
            // and the closing select still returns the current row, so the caller gets no error.
            _commandLine += "@TS_Business timestamp, \n";
            _commandLine += "@RespEmployee_ID [int],\n";
            _commandLine += "@Enterprise_ID [int],\n";
            _commandLine += "@BusinessName [varchar](50),\n";
            _commandLine += "@OrgNo [varchar](50),\n";
            _commandLine += "@Active bit,\n";
            _commandLine += "@ActiveLicense bit,\n";
            // A NULL here, including the default, is replaced with getDate() before the
            // transaction, so MainActor.RevDate always receives a value.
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
            // The same flag gates the EconomySettingActor write and chooses which procedure
            // produces the result set after the commit.
            _commandLine += "@UpdateEcoSettings bit,\n";
            _commandLine += "@CostCenter VarChar(20),\n";
            _commandLine += "@SupplierNo VarChar(20),\n";
            _commandLine += "@ClinicNo VarChar(20)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // Row-count messages stay on, so each UPDATE, INSERT and DELETE below reports its
            // count to the client before the final result set.
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "BEGIN TRAN\n";
            // This IF opens a BEGIN/END block that closes just before the commit, so the MainActor,
            // BusinessActor, economy, address and phone steps below run only when the timestamp
            // matches, all inside the same transaction.
            _commandLine += "if EXISTS (Select  TS_MainActor from MainActor where ActorID = @BusinessID AND TS_MainActor = @TS_Business)\n";
            _commandLine += "\t\tbegin\n";
            _commandLine += "\tUPDATE    MainActor \n";
            _commandLine += "\t\tSET  Notes = @Notes,Active = @Active,RevDate = @RevDate, CompanyName = @BusinessName,OrgNo = @OrgNo, FirstName = @FirstName, LastName = @LastName, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, BirthDate = @BirthDate, AccountType = @AccountType, AccountNumber = @AccountNumber \n";
            _commandLine += "\tWHERE     ActorID = @BusinessID\n";
            _commandLine += "\n";
            _commandLine += "\tUPDATE BusinessActor\n";
            _commandLine += "\t\tSET\t ActiveLicense = @ActiveLicense, BusinessLicenseID = @BusinessLicenseID, RespEmployee_ID = @RespEmployee_ID, Enterprise_ID = @Enterprise_ID, RegistratedCompany = @RegistratedCompany, UseOCR = @UseOCR, OCRID = @OCRID, PaymReceiver = @PaymReceiver, InvoiceType = @InvoiceType, InvoiceExtCheck = @InvoiceExtCheck, EmailSender = @EmailSender, EmailSmtpSender = @EmailSmtpSender, UseEnterpriseEcoSettings = @UseEnterpriseEcoSettings, CostCenter = @CostCenter, SupplierNo = @SupplierNo, ClinicNo = @ClinicNo\n";
            _commandLine += "\tWHERE   ActorID = @BusinessID\n";
            _commandLine += "\n";
            // With the flag at 1, an existing EconomySettingActor row is updated and a missing one
            // is inserted. With the flag at 0, the table is left alone. For example, a business
            // with no settings row and @UpdateEcoSettings = 1 gets a new row keyed by @BusinessID.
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
            // Every Address row of the actor is updated if any exist. Otherwise a row with
            // Priority 1 and an empty Name is inserted, but only when Address1, PostalCode or City
            // is non-NULL. Address2 or MunicipalityCode alone never creates an address.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @BusinessID) begin\n";
            _commandLine += "\t\tupdate Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @BusinessID\n";
            _commandLine += "\t\tend\n";
            _commandLine += "\telse if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @BusinessID)\n";
            _commandLine += "\tend\n";
            _commandLine += "\n";
            // Each of the four phone blocks follows one rule for its PhoneType_ID: if a row exists
            // and the value is non-NULL, the row is updated; if a row exists and the value is
            // NULL, it is deleted; if no row exists and the value is non-NULL, a row with Priority
            // 1 is inserted; otherwise nothing happens. Here @Home maps to type 2. An empty string
            // is not NULL, so it is stored instead of deleting the row.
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
            // The same update, delete or insert rule applied to @Mobile as PhoneType_ID 4.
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
            // The same rule applied to @Work as PhoneType_ID 1.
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
            // The same rule applied to @Fax as PhoneType_ID 3, the last step inside the
            // timestamp-guarded block.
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
            _commandLine += "end\n";
            _commandLine += "Commit tran\n";
            _commandLine += "\n";
            // This runs after the commit and whether or not the timestamp matched.
            // @UpdateEcoSettings = 1 returns the business together with its economy settings
            // through GetBusinessWithEcoSettings; any other value uses SelectBusinessByID.
            _commandLine += "IF @updateEcoSettings  = 1\n";
            _commandLine += "     exec GetBusinessWithEcoSettings @BusinessID   \n";
            _commandLine += "ELSE\n";
            _commandLine += "     exec SelectBusinessByID @BusinessID\n";
            // Only the finished text is handed to the SP; the returned object carries the whole
            // CREATE PROCEDURE script.
            sP.CommandLine = _commandLine;
            return sP;
        }
        #endregion
        #region Employee

        /// <summary>
        /// The numbers 0 and 1145 here and in the constructor are followed by 1145 and 2400 on
        /// SelectEmployeeToActivate2400, so the two methods describe successive scripts for the
        /// same procedure.
        /// </summary>
        [OpusDB("SelectEmployeeToActivate", 530, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1145)]
        public SP SelectEmployeeToActivate1145()
        {
            SP sP = new SP("SelectEmployeeToActivate", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1145);
            _commandLine = "";
            _commandLine += "\n";
            _commandLine += "\t\t\tCREATE PROCEDURE dbo.SelectEmployeeToActivate \n";
            _commandLine += "@EmployeeID int, \n";
            _commandLine += "@OfficeID int, \n";
            // This text is used only as a prefix for employees whose RegQuitted is set; for other
            // employees it is ignored.
            _commandLine += "@Quitted varchar(50)\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table    Employee \n";
            _commandLine += "Table    Office \n";
            _commandLine += "Table    Business \n";
            _commandLine += "Table    Team \n";
            _commandLine += "*/ \n";
            // Row-count messages are suppressed, so the client receives only the four result sets,
            // in the order listed in the script's comment.
            _commandLine += "SET NOCOUNT ON; \n";
            // DisplayedName is built as the quit prefix, a three-digit employee number, a space,
            // then the title, first name and last name, each followed by a space when present, and
            // finally the quit date in style 101 (mm/dd/yyyy) with no separating space. Example:
            // EmployeeNo 7, no Title, FirstName Ann, LastName Lee and RegQuitted NULL give '007
            // Ann Lee'. RIGHT keeps only three digits, so EmployeeNo 1234 shows as '234'.
            _commandLine += "\tSELECT ActorID,  CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName\n";
            _commandLine += "\tFROM Employee  \n";
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            // The second result set is the office row for @OfficeID; it is looked up independently
            // of the employee and may be empty.
            _commandLine += "\tSELECT OfficeID, OfficeName  \n";
            _commandLine += "\tFROM Office \n";
            _commandLine += "\tWHERE OfficeID = @OfficeID \n";
            // Businesses linked to the employee through lnkEmployeeBusiness, sorted by name. This
            // version returns every linked business, whatever its status.
            _commandLine += "\tSELECT ActorID, CompanyName, Employee_ID \n";
            _commandLine += "\tFROM Business  INNER JOIN lnkEmployeeBusiness ON ActorID = Business_ID \n";
            _commandLine += "\tWHERE Employee_ID = @EmployeeID ORDER BY CompanyName \n";
            // Teams linked through lnkTeamEmployee, sorted by TeamName. This result set is
            // identical in both versions of the procedure.
            _commandLine += "\tSELECT TeamID, TeamName, Employee_ID \n";
            _commandLine += "\tFROM Team  INNER JOIN lnkTeamEmployee ON TeamID = Team_ID \n";
            _commandLine += "\tWHERE Employee_ID = @EmployeeID ORDER BY TeamName \n";
            _commandLine += "RETURN\n";
            sP.CommandLine = _commandLine;
            return sP;
        }

        /** Opus 7.1 **/

        /** Correct the letter counts **/
        [OpusDB("SelectEmployeeToActivate", 530, OpusAppVer.Opus60, 1145, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2400)]
        public SP SelectEmployeeToActivate2400()
        {
            // The same procedure name is kept, so this script supersedes the 1145 text; the
            // constructor again repeats the attribute values.
            SP sP = new SP("SelectEmployeeToActivate", OpusAppVer.Opus60, 1145, "", OpusAppVer.Opus71, 2400);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectEmployeeToActivate \n";
            _commandLine += "@EmployeeID int, \n";
            _commandLine += "@OfficeID int, \n";
            _commandLine += "@Quitted varchar(50)\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table    Employee \n";
            _commandLine += "Table    Office \n";
            _commandLine += "Table    Business \n";
            _commandLine += "Table    Team \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // The only change to this query is four-digit zero-padding: EmployeeNo 7 becomes
            // '0007', 1234 stays '1234', and 12345 is cut to '2345'.
            _commandLine += "\tSELECT ActorID,  CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName\n";
            _commandLine += "\tFROM Employee  \n";
            _commandLine += "\tWHERE ActorID = @EmployeeID \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT OfficeID, OfficeName  \n";
            _commandLine += "\tFROM Office \n";
            _commandLine += "\tWHERE OfficeID = @OfficeID \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT ActorID, CompanyName, Employee_ID \n";
            _commandLine += "\tFROM Business  INNER JOIN lnkEmployeeBusiness ON ActorID = Business_ID \n";
            // Unlike the earlier version, linked businesses are returned only when both Active and
            // ActiveLicense equal 1. An inactive or unlicensed business therefore drops out of
            // this result set, while the team set below is unchanged.
            _commandLine += "\tWHERE Employee_ID = @EmployeeID AND Active = 1 AND ActiveLicense = 1 ORDER BY CompanyName \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT TeamID, TeamName, Employee_ID \n";
            _commandLine += "\tFROM Team  INNER JOIN lnkTeamEmployee ON TeamID = Team_ID \n";
            _commandLine += "\tWHERE Employee_ID = @EmployeeID ORDER BY TeamName \n";
            _commandLine += "RETURN\n";

            // As in the other methods, the text accumulated in the shared field becomes the SP's
            // CommandLine before the SP is returned.
            sP.CommandLine = _commandLine;
            return sP;
        }

        #endregion
    }
}
