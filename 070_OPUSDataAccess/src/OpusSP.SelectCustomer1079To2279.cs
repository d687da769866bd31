/*
 * Builds the text of CREATE PROCEDURE scripts and wraps each one in an SP object together with
 * metadata: one script inserts an enterprise, one deletes a price, and ten successive variants
 * define SelectCustomer. None of the methods opens a connection or runs the text; each only
 * returns the SP. For the SelectCustomer methods, the fourth argument of each OpusDB attribute
 * equals the last argument of the attribute before it, so the attributes form a chain 0, 1082,
 * 1090, 1640, 1685, 1795, 1980, 2009, 2184, 2229, 2279. The first three methods build their text
 * in the shared _commandLine member and reset it first. The later methods use a local string or
 * StringBuilder, so their calls do not touch that member.
 */
using System;
using System.Text;
namespace OPUS.DataAccess 
{
    internal partial class OpusSP 
    {

        /// <summary>
        /// The attribute and the SP constructor below carry the same procedure name and the same
        /// trailing values (Opus60, 0, Opus60, 1126), so editing one without the other makes them
        /// disagree.
        /// </summary>
        [OpusDB("InsertEnterprise", 1570, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1126)]
        public SP InsertEnterprise1126() {
            SP sp = new SP("InsertEnterprise", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1126);
                // _commandLine belongs to the class rather than to this method, so it is reset to
                // an empty string before appending. Without the reset, text left by an earlier
                // call of any method using it would come before CREATE PROCEDURE and break the
                // script.
                _commandLine = "";
                _commandLine += "CREATE PROCEDURE dbo.InsertEnterprise\n";
                _commandLine += "( \n";
                _commandLine += "@EnterpriseID int,\n";
                _commandLine += "@EnterpriseName varchar(50), \n";
                _commandLine += "@OrgNo varchar(50) ,\n";
                _commandLine += "@Active bit,\n";
                // @RegDate, @RevDate and @Notes are the only parameters with defaults, so a caller
                // may leave them out. Every other parameter, including all the phone and address
                // ones, must be passed, even as NULL, or SQL Server rejects the call before the
                // body runs.
                _commandLine += "@RegDate smalldatetime = null,\n";
                _commandLine += "@RevDate smalldatetime = null,\n";
                _commandLine += "@Notes varchar(2000) = '',\n";
                _commandLine += "@BirthDate smalldatetime,\n";
                _commandLine += "@FirstName varchar(50),\n";
                _commandLine += "@LastName varchar(50),\n";
                _commandLine += "@Title varchar(20),\n";
                _commandLine += "@Initials varchar(5),\n";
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
                _commandLine += "@PersonalNo varchar(40),\n";
                _commandLine += "@Sex tinyint,\n";
                _commandLine += "@Profession varchar(50),\n";
                _commandLine += "@Email varchar(50),\n";
                _commandLine += "@AccountType SmallInt,\n";
                _commandLine += "@AccountNumber VarChar(20),\n";
                // Decimal(9,2) keeps two decimals and seven integer digits, so the largest fee or
                // rate it holds is 9999999.99; a larger argument fails with an arithmetic
                // overflow.
                _commandLine += "@ReminderFee Decimal(9,2), \n";
                _commandLine += "@DaysToDue SmallInt, \n";
                _commandLine += "@DaysDueToReminder1 SmallInt,\n";
                _commandLine += "@DaysDueToReminder2 SmallInt,\n";
                _commandLine += "@DaysToDeptRecovery SmallInt,\n";
                _commandLine += "@MinInterestFee Decimal(9,2), \n";
                _commandLine += "@DaysBeforeInterest SmallInt, \n";
                _commandLine += "@DeptRecoveryFee Decimal(9,2), \n";
                _commandLine += "@InvoiceFee Decimal(9,2), \n";
                _commandLine += "@PatDealsWithDentInc Bit, \n";
                _commandLine += "@InterestRate Decimal(9,2), \n";
                _commandLine += "@DaysReminder SmallInt, \n";
                _commandLine += "@ReminderFee2 Decimal(9,2), \n";
                _commandLine += "@MinLoss Decimal(9,2), \n";
                _commandLine += "@AdmFee Bit, \n";
                _commandLine += "@AbsenteeFee Decimal(9,2)\n";
                _commandLine += "\n";
                _commandLine += ") \n";
                _commandLine += "AS \n";
                // With NOCOUNT OFF, each INSERT sends a rows-affected message back to the client
                // ahead of the result set of the final SelectEnterpriseByID call.
                _commandLine += "SET NOCOUNT OFF; \n";
                // A caller that omits both dates gets the server's current time in each.
                // smalldatetime stores whole minutes, so 10:15:40 is stored as 10:16.
                _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
                _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
                // With XACT_ABORT ON, a run-time error in any of the inserts ends the batch and
                // rolls back the whole transaction. A MainActor row is then never left without its
                // EnterpriseActor and EconomySettingActor rows, and the final Exec is not reached.
                _commandLine += "SET XACT_ABORT ON\n";
                _commandLine += "BEGIN TRAN\n";
                _commandLine += "Declare @ActorID int\n";
                _commandLine += "\n";
                _commandLine += "\tINSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, AccountType, AccountNumber)\n";
                // The enterprise's name goes into CompanyName and @OrgNo into OrgNo, while the
                // contact person's fields share the same row. ActorType and CreationType are fixed
                // literals here and are not taken from any parameter.
                _commandLine += "\tVALUES  (-12,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @EnterpriseName, @OrgNo, @AccountType, @AccountNumber);\n";
                _commandLine += "\n";
                // @@Identity returns the last identity value produced in the session, so this must
                // stay directly after the MainActor insert. If another insert that creates an
                // identity ran in between, @ActorID would hold that value, and every later row
                // would be keyed to it.
                _commandLine += "set @ActorID = @@Identity\n";
                _commandLine += " \n";
                // EnterpriseActor and EconomySettingActor each get exactly one row per call,
                // written unconditionally and keyed by the new @ActorID.
                _commandLine += "INSERT INTO EnterpriseActor (ActorID) \n";
                _commandLine += "VALUES     (@ActorID); \n";
                _commandLine += "\n";
                _commandLine += "INSERT INTO EconomySettingActor(ActorID, ReminderFee, DaysToDue, DaysDueToReminder1, DaysDueToReminder2, DaysToDeptRecovery, MinInterestFee, DaysBeforeInterest, DeptRecoveryFee, InvoiceFee, PatDealsWithDentInc, InterestRate, DaysReminder, ReminderFee2, MinLoss, AdmFee, AbsenteeFee)\n";
                _commandLine += "VALUES (@ActorID, @ReminderFee, @DaysToDue, @DaysDueToReminder1, @DaysDueToReminder2, @DaysToDeptRecovery, @MinInterestFee, @DaysBeforeInterest, @DeptRecoveryFee, @InvoiceFee, @PatDealsWithDentInc, @InterestRate, @DaysReminder, @ReminderFee2, @MinLoss, @AdmFee, @AbsenteeFee);\n";
                _commandLine += "\n";
                // An Address row is written only when at least one of Address1, PostalCode or City
                // is not NULL. For example, passing only @Address2 with those three NULL writes no
                // Address row, and @Address2 is dropped.
                _commandLine += "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
                _commandLine += "\tinsert into Address(Priority, Name,Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
                _commandLine += "\tend\n";
                _commandLine += "\n";
                // Each phone parameter yields at most one Phone row with Priority 1 and a fixed
                // PhoneType_ID for that parameter. NULL skips the row, but an empty string passes
                // IS NOT NULL and still writes a row.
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
                // The commit comes before the select, so SelectEnterpriseByID runs outside the
                // transaction and reads the rows just committed for @ActorID.
                _commandLine += "COMMIT TRAN\n";
                // CREATE PROCEDURE takes the rest of the script as its body, so this Exec runs
                // each time InsertEnterprise runs, not when the procedure is created.
                _commandLine += "Exec SelectEnterpriseByID @ActorID\n";

            // Strings are immutable and += builds a new string, so a later call that reassigns
            // _commandLine does not alter the text handed to this SP.
            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// The generated procedure removes one price across three tables inside one transaction. It
        /// commits only when the final Price delete both succeeds and removes a row.
        /// </summary>
        [OpusDB("DeletePriceListView", 1760, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1259)]
        public SP DeletePriceListView1259()
        {
            SP sp = new SP("DeletePriceListView", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1259);
            // The reset is needed for the same reason as in InsertEnterprise, because this method
            // also builds its text in the shared _commandLine member.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[DeletePriceListView]\n";
            _commandLine += "(\n";
            _commandLine += "@PriceGUID uniqueidentifier,\n";
            _commandLine += "@TS_Price timestamp,\n";
            _commandLine += "@PricesGUID uniqueidentifier,\n";
            _commandLine += "@TS_Prices timestamp\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // With NOCOUNT OFF, the caller receives a count for each of the three deletes. When
            // @TS_Price is stale, the last count is 0 and the transaction is rolled back.
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            // Text after -- is a T-SQL comment that runs to the end of the line, so this delete
            // matches on Price_GUID alone and may remove any number of Prices rows, including
            // none.
            _commandLine += "DELETE FROM Prices WHERE (Price_GUID = @PriceGUID)-- AND (TS_Prices = @TS_Prices);\n";
            _commandLine += "\n";
            // The link rows are removed by the same GUID. Matching no rows here is not an error,
            // and the transaction goes on to the Price delete.
            _commandLine += "DELETE FROM lnkPriceTreatmentCode WHERE (Price_GUID = @PriceGUID); \n";
            _commandLine += "\n";
            // Only this delete checks a timestamp. If TS_Price no longer matches, no Price row is
            // removed and no error is raised, so the branch below also checks the row count and
            // rolls back the two earlier deletes.
            _commandLine += "DELETE FROM Price WHERE (PriceGUID = @PriceGUID) AND (TS_Price = @TS_Price);\n";
            _commandLine += "\n";
            // @@error and @@rowcount reflect only the statement directly before them, which is the Price delete.
            _commandLine += "if(@@error <> 0 OR @@rowcount = 0) begin\n";
            _commandLine += "\trollback\n";
            _commandLine += "end else begin\n";
            _commandLine += "\tCOMMIT TRAN\n";
            _commandLine += "end\n";
            sp.CommandLine = _commandLine;
            return sp;
        }


        /// <summary>
        /// This first variant returns a single result set: one Customer row, with Country_ID and
        /// ActorRememberNotes among its columns. Unlike every later variant, it does not call
        /// SelectActorGroupsByActorID.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1082)]
        public SP SelectCustomer1079()
        {

            SP sp = new SP("SelectCustomer", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1082);
            // The reset is needed because this method also builds its text in the shared
            // _commandLine member.
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE [dbo].SelectCustomer\n";
            _commandLine += "@ActorID int\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT     ActorID, TS_MainActor, ClassicID, ActorType, RegDate, RevDate, Active, Notes, CreationType, Country_ID, HaveNBActor, Email, OrgNo, CompanyName, Title, \n";
            _commandLine += "                      FirstName, LastName, Initials, DisplayedName, BirthDate, PersonalNo, Sex, Profession, Picture, AccountNumber, AccountType, RespEmployee_ID, \n";
            _commandLine += "                      CustomerNo, Protected, Speciality, ActorRememberNotes, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, PreLastName\n";
            _commandLine += "FROM         dbo.Customer\n";
            // An @ActorID with no Customer row gives an empty result set, not an error.
            _commandLine += "WHERE     ActorID = @ActorID\n";
            sp.CommandLine = _commandLine;

            return sp;
        }

        /// <summary>
        /// Compared with the previous variant, this one selects Country instead of Country_ID, no
        /// longer returns ActorRememberNotes, and adds the Exec at the end. The procedure therefore
        /// returns two result sets: the customer row, then whatever SelectActorGroupsByActorID
        /// returns.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus60, 1082, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1090)]
        public SP SelectCustomer1090()
        {
            // The script is a single literal joined with +, assigned in an object initializer, so
            // it touches no shared member.
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus60, 1079, "", OpusAppVer.Opus60, 1090)
            {
                CommandLine =
                "  CREATE PROCEDURE dbo.SelectCustomer\n" +
                "@ActorID int\n" +
                "\n" +
                "AS\n" +
                "SELECT     ActorID, TS_MainActor, ClassicID, ActorType, RegDate, RevDate, Active, Notes, CreationType, Country, HaveNBActor, Email, OrgNo, CompanyName, Title, \n" +
                "                      FirstName, LastName, Initials, DisplayedName, BirthDate, PersonalNo, Sex, Profession, Picture, AccountNumber, AccountType, RespEmployee_ID, \n" +
                "                      CustomerNo, Protected, Speciality, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, PreLastName\n" +
                "FROM         dbo.Customer\n" +
                "WHERE     ActorID = @ActorID\n" +
                "\n" +
                " Exec SelectActorGroupsByActorID @ActorID \n"
            };
            return sp;
        }


        /// <summary>
        /// The script text is identical to the previous variant's; only the attribute and SP
        /// arguments differ, here ending at Opus62 and 1640.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus60, 1090, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1640)]
        public SP SelectCustomer1640()
        {
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus60, 1090, "", OpusAppVer.Opus62, 1640)
            {
                CommandLine =
                "  CREATE PROCEDURE dbo.SelectCustomer\n" +
                "@ActorID int\n" +
                "\n" +
                "AS\n" +
                "SELECT     ActorID, TS_MainActor, ClassicID, ActorType, RegDate, RevDate, Active, Notes, CreationType, Country, HaveNBActor, Email, OrgNo, CompanyName, Title, \n" +
                "                      FirstName, LastName, Initials, DisplayedName, BirthDate, PersonalNo, Sex, Profession, Picture, AccountNumber, AccountType, RespEmployee_ID, \n" +
                "                      CustomerNo, Protected, Speciality, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, PreLastName\n" +
                "FROM         dbo.Customer\n" +
                "WHERE     ActorID = @ActorID\n" +
                "\n" +
                " Exec SelectActorGroupsByActorID @ActorID \n"
            };
            return sp;
        }


        /// <summary>
        /// This variant adds DisplayedPersonalNo, SocialSecurityOfficeNo and InvoicingRefNo to the
        /// column list, and its text no longer starts with spaces before CREATE.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus62, 1640, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1685)]
        public SP SelectCustomer1685()
        {
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus62, 1640, "", OpusAppVer.Opus62, 1685)
            {
                CommandLine =
                "CREATE PROCEDURE dbo.SelectCustomer\n" +
                "@ActorID int\n" +
                "\n" +
                "AS\n" +
                "SELECT     ActorID, TS_MainActor, ClassicID, ActorType, RegDate, RevDate, Active, Notes, CreationType, Country, HaveNBActor, Email, OrgNo, CompanyName, Title, \n" +
                "                      FirstName, LastName, Initials, DisplayedName, BirthDate, PersonalNo, DisplayedPersonalNo, Sex, Profession, Picture, AccountNumber, AccountType, RespEmployee_ID, \n" +
                "                      CustomerNo, Protected, Speciality, SocialSecurityOfficeNo, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, PreLastName, InvoicingRefNo\n" +
                "FROM         dbo.Customer\n" +
                "WHERE     ActorID = @ActorID\n" +
                "\n" +
                " Exec SelectActorGroupsByActorID @ActorID\n"
            };
            return sp;
        }


        /// <summary>
        /// This variant adds Locked as the last selected column and otherwise repeats the previous
        /// script.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus62, 1685, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1795)]
        public SP SelectCustomer1795()
        {
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus62, 1685, "", OpusAppVer.Opus70, 1795)
            {
                CommandLine =
                "CREATE PROCEDURE dbo.SelectCustomer\n" +
                "@ActorID int\n" +
                "\n" +
                "AS\n" +
                "SELECT     ActorID, TS_MainActor, ClassicID, ActorType, RegDate, RevDate, Active, Notes, CreationType, Country, HaveNBActor, Email, OrgNo, CompanyName, Title, \n" +
                "                      FirstName, LastName, Initials, DisplayedName, BirthDate, PersonalNo, DisplayedPersonalNo, Sex, Profession, Picture, AccountNumber, AccountType, RespEmployee_ID, \n" +
                "                      CustomerNo, Protected, Speciality, SocialSecurityOfficeNo, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, PreLastName, InvoicingRefNo, Locked\n" +
                "FROM         dbo.Customer\n" +
                "WHERE     ActorID = @ActorID\n" +
                "\n" +
                " Exec SelectActorGroupsByActorID @ActorID\n"
            };
            return sp;
        }


        /// <summary>
        /// This variant adds EmailExtranet after Locked. Here CommandLine is assigned after
        /// construction rather than in an initializer, which yields the same SP.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus70, 1795, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 1980)]
        public SP SelectCustomer1980()                                                              
        {
                SP sp = new SP("SelectCustomer", OpusAppVer.Opus70, 1795, "", OpusAppVer.Opus71, 1980);
            sp.CommandLine =
               "CREATE PROCEDURE dbo.SelectCustomer\n" +
                "@ActorID int\n" +
                "\n" +
                "AS\n" +
                "SELECT     ActorID, TS_MainActor, ClassicID, ActorType, RegDate, RevDate, Active, Notes, CreationType, Country, HaveNBActor, Email, OrgNo, CompanyName, Title, \n" +
                "                      FirstName, LastName, Initials, DisplayedName, BirthDate, PersonalNo, DisplayedPersonalNo, Sex, Profession, Picture, AccountNumber, AccountType, RespEmployee_ID, \n" +
                "                      CustomerNo, Protected, Speciality, SocialSecurityOfficeNo, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, PreLastName, InvoicingRefNo, Locked,EmailExtranet\n" +

                "FROM         dbo.Customer\n" +
                "WHERE     ActorID = @ActorID\n" +
                "\n" +
                " Exec SelectActorGroupsByActorID @ActorID\n";
            return sp;
        }


        /// <summary>
        /// This variant adds AlternativeID as the last column; the rest of the script matches the
        /// previous one.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus71, 1980, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2009)]
        public SP SelectCustomer2009()
        {
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus71, 1980, "", OpusAppVer.Opus71, 2009);
            sp.CommandLine =
               "CREATE PROCEDURE dbo.SelectCustomer\n" +
                "@ActorID int\n" +
                "\n" +
                "AS\n" +
                "SELECT     ActorID, TS_MainActor, ClassicID, ActorType, RegDate, RevDate, Active, Notes, CreationType, Country, HaveNBActor, Email, OrgNo, CompanyName, Title, \n" +
                "                      FirstName, LastName, Initials, DisplayedName, BirthDate, PersonalNo, DisplayedPersonalNo, Sex, Profession, Picture, AccountNumber, AccountType, RespEmployee_ID, \n" +
                "                      CustomerNo, Protected, Speciality, SocialSecurityOfficeNo, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, PreLastName, InvoicingRefNo, Locked,EmailExtranet, AlternativeID\n" +
                "FROM         dbo.Customer\n" +
                "WHERE     ActorID = @ActorID\n" +
                "\n" +
                " Exec SelectActorGroupsByActorID @ActorID\n";
            return sp;
        }

        /// <summary>
        /// This variant rewrites the script with one column per line and joins CountyActor to the
        /// customer. It adds the bracketed columns that follow AlternativeID.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus71, 2009, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2184)]
        public SP SelectCustomer2184()
        {
            // The StringBuilder is local, so each call builds its own text and no shared member is
            // involved.
            StringBuilder commandLine = new StringBuilder();
            commandLine.Append("CREATE PROCEDURE dbo.SelectCustomer @ActorID INT \n");
            commandLine.Append("AS \n");
            // ActorID is qualified with Customer because the join brings a second ActorID from
            // CountyActor, and an unqualified name would be ambiguous between the two sources.
            commandLine.Append("    SELECT Customer.ActorID, \n");
            commandLine.Append("           TS_MainActor, \n");
            commandLine.Append("           ClassicID, \n");
            commandLine.Append("           ActorType, \n");
            commandLine.Append("           RegDate, \n");
            commandLine.Append("           RevDate, \n");
            commandLine.Append("           Active, \n");
            commandLine.Append("           Notes, \n");
            commandLine.Append("           CreationType, \n");
            commandLine.Append("           Country, \n");
            commandLine.Append("           HaveNBActor, \n");
            commandLine.Append("           Email, \n");
            commandLine.Append("           OrgNo, \n");
            commandLine.Append("           CompanyName, \n");
            commandLine.Append("           Title, \n");
            commandLine.Append("           FirstName, \n");
            commandLine.Append("           LastName, \n");
            commandLine.Append("           Initials, \n");
            commandLine.Append("           DisplayedName, \n");
            commandLine.Append("           BirthDate, \n");
            commandLine.Append("           PersonalNo, \n");
            commandLine.Append("           DisplayedPersonalNo, \n");
            commandLine.Append("           Sex, \n");
            commandLine.Append("           Profession, \n");
            commandLine.Append("           Picture, \n");
            commandLine.Append("           AccountNumber, \n");
            commandLine.Append("           AccountType, \n");
            commandLine.Append("           RespEmployee_ID, \n");
            commandLine.Append("           CustomerNo, \n");
            commandLine.Append("           Protected, \n");
            commandLine.Append("           Speciality, \n");
            commandLine.Append("           SocialSecurityOfficeNo, \n");
            commandLine.Append("           Home, \n");
            commandLine.Append("           [Work], \n");
            commandLine.Append("           Fax, \n");
            commandLine.Append("           Mobile, \n");
            commandLine.Append("           Address1, \n");
            commandLine.Append("           Address2, \n");
            commandLine.Append("           City, \n");
            commandLine.Append("           PostalCode, \n");
            commandLine.Append("           MunicipalityCode, \n");
            commandLine.Append("           AddressDiffer, \n");
            commandLine.Append("           PreLastName, \n");
            commandLine.Append("           InvoicingRefNo, \n");
            commandLine.Append("           Locked, \n");
            commandLine.Append("           EmailExtranet, \n");
            commandLine.Append("           AlternativeID, \n");
            commandLine.Append("           [DentistFee], \n");
            commandLine.Append("           [HygienistFee], \n");
            commandLine.Append("           [CountyPriceList_GUID], \n");
            commandLine.Append("           [CountyTreatmentListDentist_GUID], \n");
            commandLine.Append("           [CountyTreatmentListHygienist_GUID], \n");
            commandLine.Append("           [DemandCertificateNr], \n");
            commandLine.Append("           [CheckCertificateNr], \n");
            commandLine.Append("           [RegExCertificateNr], \n");
            commandLine.Append("           [PreliminaryAssessmentLevel], \n");
            commandLine.Append("           [WarningLevel], \n");
            // The last column has no trailing comma. Adding a column means putting a comma here
            // first, as the next variant does for PeriodStart.
            commandLine.Append("           [PeriodStart] \n");
            commandLine.Append("    FROM   dbo.Customer \n");
            // The LEFT JOIN keeps the customer row when CountyActor has no matching ActorID, and
            // any CountyActor columns then come back NULL. If CountyActor held two rows for one
            // ActorID, the customer would be returned twice.
            commandLine.Append("           LEFT JOIN CountyActor \n");
            commandLine.Append("             ON Customer.ActorID = CountyActor.ActorID \n");
            // The filter is qualified for the same reason as the first selected column.
            commandLine.Append("    WHERE  Customer.ActorID = @ActorID \n");
            commandLine.Append(" \n");
            // As in the earlier variants, this Exec is part of the procedure body, so it runs
            // after the SELECT on every call and produces the second result set.
            commandLine.Append("    EXEC Selectactorgroupsbyactorid @ActorID ");
            // The SP is created only after the text is complete, and ToString is called once to
            // set CommandLine.
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus71, 2009, "", OpusAppVer.Opus71, 2184);
            sp.CommandLine = commandLine.ToString();
            return sp;
        }


        /// <summary>
        /// This variant repeats the previous script and adds InvoiceExportID as the new last
        /// column.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus71, 2184, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2229)]
        public SP SelectCustomer2229()
        {
            StringBuilder commandLine = new StringBuilder();
            commandLine.Append("CREATE PROCEDURE dbo.SelectCustomer @ActorID INT \n");
            commandLine.Append("AS \n");
            commandLine.Append("    SELECT Customer.ActorID, \n");
            commandLine.Append("           TS_MainActor, \n");
            commandLine.Append("           ClassicID, \n");
            commandLine.Append("           ActorType, \n");
            commandLine.Append("           RegDate, \n");
            commandLine.Append("           RevDate, \n");
            commandLine.Append("           Active, \n");
            commandLine.Append("           Notes, \n");
            commandLine.Append("           CreationType, \n");
            commandLine.Append("           Country, \n");
            commandLine.Append("           HaveNBActor, \n");
            commandLine.Append("           Email, \n");
            commandLine.Append("           OrgNo, \n");
            commandLine.Append("           CompanyName, \n");
            commandLine.Append("           Title, \n");
            commandLine.Append("           FirstName, \n");
            commandLine.Append("           LastName, \n");
            commandLine.Append("           Initials, \n");
            commandLine.Append("           DisplayedName, \n");
            commandLine.Append("           BirthDate, \n");
            commandLine.Append("           PersonalNo, \n");
            commandLine.Append("           DisplayedPersonalNo, \n");
            commandLine.Append("           Sex, \n");
            commandLine.Append("           Profession, \n");
            commandLine.Append("           Picture, \n");
            commandLine.Append("           AccountNumber, \n");
            commandLine.Append("           AccountType, \n");
            commandLine.Append("           RespEmployee_ID, \n");
            commandLine.Append("           CustomerNo, \n");
            commandLine.Append("           Protected, \n");
            commandLine.Append("           Speciality, \n");
            commandLine.Append("           SocialSecurityOfficeNo, \n");
            commandLine.Append("           Home, \n");
            commandLine.Append("           [Work], \n");
            commandLine.Append("           Fax, \n");
            commandLine.Append("           Mobile, \n");
            commandLine.Append("           Address1, \n");
            commandLine.Append("           Address2, \n");
            commandLine.Append("           City, \n");
            commandLine.Append("           PostalCode, \n");
            commandLine.Append("           MunicipalityCode, \n");
            commandLine.Append("           AddressDiffer, \n");
            commandLine.Append("           PreLastName, \n");
            commandLine.Append("           InvoicingRefNo, \n");
            commandLine.Append("           Locked, \n");
            commandLine.Append("           EmailExtranet, \n");
            commandLine.Append("           AlternativeID, \n");
            commandLine.Append("           [DentistFee], \n");
            commandLine.Append("           [HygienistFee], \n");
            commandLine.Append("           [CountyPriceList_GUID], \n");
            commandLine.Append("           [CountyTreatmentListDentist_GUID], \n");
            commandLine.Append("           [CountyTreatmentListHygienist_GUID], \n");
            commandLine.Append("           [DemandCertificateNr], \n");
            commandLine.Append("           [CheckCertificateNr], \n");
            commandLine.Append("           [RegExCertificateNr], \n");
            commandLine.Append("           [PreliminaryAssessmentLevel], \n");
            commandLine.Append("           [WarningLevel], \n");
            // PeriodStart now ends with a comma because a column follows it.
            commandLine.Append("           [PeriodStart], \n");
            // InvoiceExportID is the new last column and so has no trailing comma.
            commandLine.Append("           [InvoiceExportID] \n");
            commandLine.Append("    FROM   dbo.Customer \n");
            commandLine.Append("           LEFT JOIN CountyActor \n");
            commandLine.Append("             ON Customer.ActorID = CountyActor.ActorID \n");
            commandLine.Append("    WHERE  Customer.ActorID = @ActorID \n");
            commandLine.Append(" \n");
            commandLine.Append("    EXEC Selectactorgroupsbyactorid @ActorID ");
            // The constructor's trailing values (Opus71, 2184, Opus71, 2229) repeat those in the
            // attribute above.
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus71, 2184, "", OpusAppVer.Opus71, 2229)
            {
                CommandLine = commandLine.ToString()
            };
            return sp;
        }

        /// <summary>
        /// This variant repeats the previous script and appends DemandSpecialCondition after
        /// InvoiceExportID.
        /// </summary>
        [OpusDB("SelectCustomer", 2470, OpusAppVer.Opus71, 2229, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2279)]
        public SP SelectCustomer2279()
        {
            StringBuilder commandLine = new StringBuilder();
            commandLine.Append("CREATE PROCEDURE dbo.SelectCustomer @ActorID INT \n");
            commandLine.Append("AS \n");
            commandLine.Append("    SELECT Customer.ActorID, \n");
            commandLine.Append("           TS_MainActor, \n");
            commandLine.Append("           ClassicID, \n");
            commandLine.Append("           ActorType, \n");
            commandLine.Append("           RegDate, \n");
            commandLine.Append("           RevDate, \n");
            commandLine.Append("           Active, \n");
            commandLine.Append("           Notes, \n");
            commandLine.Append("           CreationType, \n");
            commandLine.Append("           Country, \n");
            commandLine.Append("           HaveNBActor, \n");
            commandLine.Append("           Email, \n");
            commandLine.Append("           OrgNo, \n");
            commandLine.Append("           CompanyName, \n");
            commandLine.Append("           Title, \n");
            commandLine.Append("           FirstName, \n");
            commandLine.Append("           LastName, \n");
            commandLine.Append("           Initials, \n");
            commandLine.Append("           DisplayedName, \n");
            commandLine.Append("           BirthDate, \n");
            commandLine.Append("           PersonalNo, \n");
            commandLine.Append("           DisplayedPersonalNo, \n");
            commandLine.Append("           Sex, \n");
            commandLine.Append("           Profession, \n");
            commandLine.Append("           Picture, \n");
            commandLine.Append("           AccountNumber, \n");
            commandLine.Append("           AccountType, \n");
            commandLine.Append("           RespEmployee_ID, \n");
            commandLine.Append("           CustomerNo, \n");
            commandLine.Append("           Protected, \n");
            commandLine.Append("           Speciality, \n");
            commandLine.Append("           SocialSecurityOfficeNo, \n");
            commandLine.Append("           Home, \n");
            commandLine.Append("           [Work], \n");
            commandLine.Append("           Fax, \n");
            commandLine.Append("           Mobile, \n");
            commandLine.Append("           Address1, \n");
            commandLine.Append("           Address2, \n");
            commandLine.Append("           City, \n");
            commandLine.Append("           PostalCode, \n");
            commandLine.Append("           MunicipalityCode, \n");
            commandLine.Append("           AddressDiffer, \n");
            commandLine.Append("           PreLastName, \n");
            commandLine.Append("           InvoicingRefNo, \n");
            commandLine.Append("           Locked, \n");
            commandLine.Append("           EmailExtranet, \n");
            commandLine.Append("           AlternativeID, \n");
            commandLine.Append("           [DentistFee], \n");
            commandLine.Append("           [HygienistFee], \n");
            commandLine.Append("           [CountyPriceList_GUID], \n");
            commandLine.Append("           [CountyTreatmentListDentist_GUID], \n");
            commandLine.Append("           [CountyTreatmentListHygienist_GUID], \n");
            commandLine.Append("           [DemandCertificateNr], \n");
            commandLine.Append("           [CheckCertificateNr], \n");
            commandLine.Append("           [RegExCertificateNr], \n");
            commandLine.Append("           [PreliminaryAssessmentLevel], \n");
            commandLine.Append("           [WarningLevel], \n");
            commandLine.Append("           [PeriodStart], \n");
            // InvoiceExportID now ends with a comma because a column follows it.
            commandLine.Append("           [InvoiceExportID], \n");
            // DemandSpecialCondition is the new last column, with no trailing comma before FROM.
            commandLine.Append("           [DemandSpecialCondition] \n");
            commandLine.Append("    FROM   dbo.Customer \n");
            commandLine.Append("           LEFT JOIN CountyActor \n");
            commandLine.Append("             ON Customer.ActorID = CountyActor.ActorID \n");
            commandLine.Append("    WHERE  Customer.ActorID = @ActorID \n");
            commandLine.Append(" \n");
            commandLine.Append("    EXEC Selectactorgroupsbyactorid @ActorID ");
            // The constructor's trailing values (Opus71, 2229, Opus71, 2279) match the attribute,
            // and the start value 2229 equals the end value of the variant before.
            SP sp = new SP("SelectCustomer", OpusAppVer.Opus71, 2229, "", OpusAppVer.Opus71, 2279)
            {
                CommandLine = commandLine.ToString()
            };
            return sp;
        }
    }
}
