/*
 * Builds the T-SQL CREATE PROCEDURE scripts for the dbo.InsertEmployee and dbo.UpdateEmployee
 * stored procedures and hands each back inside an SP object through its CommandLine property. Each
 * method carries an OpusDB attribute with the procedure name, OpusAppVer values and numbers, and
 * the SP constructor repeats most of those values. InsertEmployee3087 fills a verbatim template
 * with four spliced fragments. The three UpdateEmployee methods build their text line by line in
 * the shared _commandLine field, which each one clears first. Every script does its writes inside
 * a transaction and then executes SelectEmployeeByID with the affected actor's id.
 */
using System;
using System.Windows.Forms;
using System.Data.SqlClient;
using OPUS.BusinessLogic;
using OPUS.Main;
using System.Data.Common;


namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        #region  --  Employee  --

        /// <summary>
        /// Returns an SP whose CommandLine is a CREATE PROCEDURE script for dbo.InsertEmployee. The
        /// script is made by concatenating four fragments into a fixed verbatim template. The
        /// fragments add the HasDNumber, HasTestNumber, HasTestNumber65 and SfmAdmin parameters,
        /// the SfmAdmin column of EmployeeActor and a trailing MainActor update. The insert has no
        /// timestamp check; it always creates new MainActor and EmployeeActor rows.
        /// </summary>
        [OpusDB("InsertEmployee", 0170, OpusAppVer.Opus71, 3085, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 3087)]
        public SP InsertEmployee3087()
        {
            // Gets the same procedure name, OpusAppVer values and numbers as the OpusDB attribute
            // above, with an empty string in the fourth position.
            SP sp = new SP("InsertEmployee", OpusAppVer.Opus71, 3085, "", OpusAppVer.Opus71, 3087);
            // All four fragments start empty and are each set once below, and every one is
            // concatenated into sql. An empty fragment would drop that part from the script.
            string newPara = "";
            string newValue = "";
            string newInsert = "";
            string newWhere = "";

            // Starts with a comma because the fixed parameter list ends at
            // @ConcurrentWebBookingsResource with no trailing comma. HasTestNumber and
            // HasTestNumber65 default to 0. HasDNumber and SfmAdmin have no default, so SQL Server
            // rejects an EXEC of the procedure that omits either of them.
            newPara = @", @HasDNumber bit 
    , @HasTestNumber bit = 0
    , @HasTestNumber65 bit = 0
    , @SfmAdmin bit
";
            // newValue extends the EmployeeActor column list and newInsert extends the matching
            // VALUES list. Both append after ConcurrentWebBookingsResource, so the column and its
            // value sit at the same position. Changing one without the other leaves the INSERT
            // with unequal column and value counts.
            newValue = ", SfmAdmin";
            newInsert = ", @SfmAdmin";
            // Despite its name, this holds a complete UPDATE statement, not a WHERE clause. It is
            // spliced in after the address block and before SelectEmployeeByID is called. It
            // writes the three flag parameters onto the MainActor row just inserted, keyed by
            // @ActorID.
            newWhere = "UPDATE MainActor SET HasDNumber = @HasDNumber, HasTestNumber = @HasTestNumber, HasTestNumber65 = @HasTestNumber65 WHERE ActorId = @ActorID";
            // Before any insert, a null @RegDate or @RevDate becomes getDate() and a null
            // @WorkPeriodNoBusiness becomes 0. SET XACT_ABORT ON makes a run-time error roll back
            // the whole transaction, so the MainActor, EmployeeActor, Address and flag writes
            // succeed or fail together. @@Identity is read directly after the MainActor insert,
            // and that id keys every later statement. Because it returns the latest identity value
            // of the session, it must stay immediately after that insert.
            string sql = @"
CREATE PROCEDURE dbo.InsertEmployee
(	
	@EmployeeLicenseID int,
	@EmployeeNo int,
	@OptionalEmployeeNo VarChar(20),
	@PrescriptionID VarChar(20),
	@EmployeeType tinyint,
	@RegQuitted smalldatetime,
	@BirthDate smalldatetime,
	@Active bit,
	@Notes varchar(2000),
	@FirstName varchar(50),
	@LastName varchar(50),
	@Title varchar(20),
	@Initials varchar(6),
	@RegDate smalldatetime = null,
	@RevDate smalldatetime = null,
	@ActiveLicense bit,
	@Colour int,
	@Pride1Emp_ID int,
	@Pride2Emp_ID int,
	@RecallMinutes int,
	@Home varchar(30), 
	@Work varchar(30), 
	@Fax varchar(30), 
	@Mobile varchar(30), 
	@Address1 varchar(50),
	@Address2 varchar(50),
	@PostalCode varchar(10),
	@City varchar(50),
	@MunicipalityCode varchar(4),
	@AddressDiffer bit,
	@AccountNumber VarChar(20),
	@AccountType smallint,
	@PersonalNo varchar(40),
	@Sex tinyint,
	@Profession varchar(50),
	@Email varchar(50),
	@CompanyName varchar(50),
	@OrgNo varchar(50),
	@ProviderID VarChar(20),
	@MaxRecEachDay tinyint,
	@AppDisplProvider bit,
	@AppDisplDuration bit,
	@Specialist int,
	@ServicePermission bit,
	@Country varchar(2),
	@EmailExtranet VarChar(300),
	@EPrescriptionUsername NVarChar(50),
	@EPrescriptionPassword NVarChar(50),
	@BudgetedHourlyRevenue Decimal(9,2),
	@IndependentPractitioner BIT,
	@WorkPeriodNoBusiness bit,
	@ConcurrentWebBookingsProvider INT =1,
	@ConcurrentWebBookingsResource INT = 1
" + newPara + @"
)
AS SET NOCOUNT OFF;

if (@RegDate is null)  set @RegDate = getDate()
if (@RevDate is null)  set @RevDate = getDate()
if (@WorkPeriodNoBusiness is null)  set @WorkPeriodNoBusiness = 0


SET XACT_ABORT ON
BEGIN TRAN
	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo, Specialist, Country, Home, Work, Fax, Mobile,EmailExtranet)
	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo, @Specialist, @Country, @Home, @Work, @Fax, @Mobile,@EmailExtranet);
	DECLARE @ActorID int = @@Identity

    INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, OptionalEmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, AppDisplProvider, AppDisplDuration, PrescriptionID, ProviderID, ServicePermission, WorkPeriodNoBusiness, EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource" + newValue + @")
	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo, @OptionalEmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @MaxRecEachDay, @AppDisplProvider, @AppDisplDuration, @PrescriptionID, @ProviderID, @ServicePermission, @WorkPeriodNoBusiness, @EPrescriptionUsername, @EPrescriptionPassword, @BudgetedHourlyRevenue, @IndependentPractitioner, @ConcurrentWebBookingsProvider, @ConcurrentWebBookingsResource" + newInsert + @")
	if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin
	    insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)
	end

" + newWhere + @"
	Exec SelectEmployeeByID @ActorID
COMMIT TRAN
";
            // An Address row with Priority 1 and an empty Name is inserted only when at least one
            // of Address1, Address2, PostalCode or City is non-null. For example, only @City set
            // still creates a row with null Address1, Address2 and PostalCode, while
            // @MunicipalityCode alone creates none. SelectEmployeeByID runs before COMMIT TRAN,
            // inside the transaction. This method only stores the text and does not execute it.
            sp.CommandLine = sql;
            return sp;
        }

        [OpusDB("UpdateEmployee", 0700, OpusAppVer.Opus60, 1434, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1500)]
        public SP UpdateEmployee1500()
        {
            // Gets the same name, OpusAppVer values and numbers as the OpusDB attribute above,
            // with an empty string in the fourth position.
            SP sp = new SP("UpdateEmployee", OpusAppVer.Opus60, 1434, "", OpusAppVer.Opus62, 1500);

            // The UpdateEmployee builders in this file all write into this field. Without clearing
            // it, the script would begin with whatever text the previous call left there.
            _commandLine = "";
            // Every appended piece ends in a newline. Without one, adjacent keywords would run
            // together, such as end and Commit tran.
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            // Has no default, so every call must pass the TS_MainActor value the caller read
            // earlier.
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(5), \n";
            _commandLine += "	@ActiveLicense bit,\n";
            // The only parameter with a default. A null @RevDate is replaced with getDate() below,
            // so omitting it stamps the current server time.
            _commandLine += "	@RevDate smalldatetime = null,\n";
            _commandLine += "	@Colour int,\n";
            _commandLine += "	@Pride1Emp_ID int,\n";
            _commandLine += "	@Pride2Emp_ID int,\n";
            _commandLine += "	@RecallMinutes int,\n";
            // Each of Home, Work, Fax and Mobile drives the Phone rows of one PhoneType_ID: Work
            // 1, Home 2, Fax 3, Mobile 4. A null value deletes that type's rows if any exist.
            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            // These fields feed a single update-or-insert against Address. MunicipalityCode and
            // AddressDiffer are written, but they cannot cause an insert on their own.
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";
            _commandLine += "	@AccountNumber VarChar(20),\n";
            _commandLine += "	@AccountType smallint,\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Profession varchar(50),\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@CompanyName varchar(50),\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@ProviderID VarChar(20),\n";
            _commandLine += "	@MaxRecEachDay tinyint,\n";
            _commandLine += "	@AppDisplProvider bit,\n";
            _commandLine += "	@AppDisplDuration bit,\n";
            _commandLine += "	@Specialist int,\n";
            _commandLine += "	@ServicePermission bit,\n";
            // The last parameter has no trailing comma, so a parameter appended after it needs one
            // added here.
            _commandLine += "	@Country VarChar(2)\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            // RegDate is not a parameter here, so only RevDate is stamped and the stored RegDate
            // is left as it is.
            _commandLine += "	SET NOCOUNT OFF; \n";
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "	BEGIN TRAN\n";
            // The timestamp match gates the MainActor, EmployeeActor, Address and Phone statements
            // below. None of them run when @TS_Employee no longer matches the stored TS_MainActor.
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            // ActorType, RegDate and CreationType are not in this SET list, so they keep their
            // stored values.
            _commandLine += "		UPDATE    MainActor \n";
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country\n";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // EmployeeActor is keyed by the same ActorID as MainActor, so both updates target the
            // employee given by @EmployeeID.
            _commandLine += "		UPDATE    EmployeeActor\n";
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission\n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // If an Address row exists, it is updated even when every address parameter is null.
            // That blanks its columns rather than deleting the row. The WHERE clause matches on
            // Actor_ID alone, so every Address row of the actor receives these values.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            // With no Address row yet, one is inserted only if at least one of Address1, Address2,
            // PostalCode or City is non-null. For example, only @PostalCode set inserts a row with
            // null Address1, Address2 and City.
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // Home uses PhoneType_ID 2, handled in four cases. If a row exists and @Home is
            // non-null, its DisplayedNumber is updated. If a row exists and @Home is null, the row
            // is deleted. If no row exists and @Home is non-null, one is inserted with Priority 1.
            // If no row exists and @Home is null, nothing happens. The update and delete touch
            // every type-2 row of the actor.
            _commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		if (NOT @Home IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		update Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "		else\n";
            _commandLine += "		begin\n";
            _commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 2\n";
            _commandLine += "		end\n";
            _commandLine += "		end\n";
            _commandLine += "		else begin\n";
            _commandLine += "		if (NOT @Home IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Home, 2, 1)\n";
            _commandLine += "		end\n";
            _commandLine += "		end\n";
            _commandLine += "\n";
            // Mobile follows the same four cases with PhoneType_ID 4.
            _commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		if (NOT @Mobile IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		update Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "		else\n";
            _commandLine += "		begin\n";
            _commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 4\n";
            _commandLine += "		end\n";
            _commandLine += "		end\n";
            _commandLine += "		else begin\n";
            _commandLine += "		if (NOT @Mobile IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Mobile, 4, 1)\n";
            _commandLine += "		end\n";
            _commandLine += "		end\n";
            _commandLine += "\n";
            // Work follows the same four cases with PhoneType_ID 1.
            _commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		if (NOT @Work IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		update Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "		else\n";
            _commandLine += "		begin\n";
            _commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 1\n";
            _commandLine += "		end\n";
            _commandLine += "		end\n";
            _commandLine += "		else begin\n";
            _commandLine += "		if (NOT @Work IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Work, 1, 1)\n";
            _commandLine += "		end\n";
            _commandLine += "		end\n";
            _commandLine += "\n";
            // Fax follows the same four cases with PhoneType_ID 3. It is the last phone block
            // inside the timestamp check.
            _commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		if (NOT @Fax IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		update Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "		else\n";
            _commandLine += "		begin\n";
            _commandLine += "		DELETE Phone WHERE Actor_ID = @EmployeeID AND PhoneType_ID = 3\n";
            _commandLine += "		end\n";
            _commandLine += "		end\n";
            _commandLine += "		else begin\n";
            _commandLine += "		if (NOT @Fax IS NULL)\n";
            _commandLine += "		begin\n";
            _commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@EmployeeID, @Fax, 3, 1)\n";
            _commandLine += "		end\n";
            _commandLine += "		end\n";
            _commandLine += "\n";
            _commandLine += "		\n";
            _commandLine += "	\n";
            // Closes the timestamp check opened after BEGIN TRAN.
            _commandLine += "	end\n";
            // The commit runs whether or not the check passed, so a mismatched @TS_Employee raises
            // no error and simply writes nothing. SelectEmployeeByID is then called with
            // @EmployeeID in both cases, after the transaction has ended.
            _commandLine += "	Commit tran\n";
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";

            // The SP only carries the text; this method does not execute it.
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Builds dbo.UpdateEmployee with the same parameter list as UpdateEmployee1500. Here,
        /// Home, Work, Fax and Mobile are written straight into MainActor columns, and no Phone
        /// rows are read, inserted or deleted.
        /// </summary>
        [OpusDB("UpdateEmployee", 0700, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1646)]
        public SP UpdateEmployee1646()
        {
            // Gets the same name, OpusAppVer values and numbers as the OpusDB attribute above.
            SP sp = new SP("UpdateEmployee", OpusAppVer.Opus62, 1500, "", OpusAppVer.Opus62, 1646);

            // Cleared so no text from an earlier builder call leads this script.
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(5), \n";
            _commandLine += "	@ActiveLicense bit,\n";
            _commandLine += "	@RevDate smalldatetime = null,\n";
            _commandLine += "	@Colour int,\n";
            _commandLine += "	@Pride1Emp_ID int,\n";
            _commandLine += "	@Pride2Emp_ID int,\n";
            _commandLine += "	@RecallMinutes int,\n";
            // These four values now land in the MainActor update, and a null value stores NULL in
            // its column.
            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";
            _commandLine += "	@AccountNumber VarChar(20),\n";
            _commandLine += "	@AccountType smallint,\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Profession varchar(50),\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@CompanyName varchar(50),\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@ProviderID VarChar(20),\n";
            _commandLine += "	@MaxRecEachDay tinyint,\n";
            _commandLine += "	@AppDisplProvider bit,\n";
            _commandLine += "	@AppDisplDuration bit,\n";
            _commandLine += "	@Specialist int,\n";
            _commandLine += "	@ServicePermission bit,\n";
            _commandLine += "	@Country VarChar(2)\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "	SET NOCOUNT OFF; \n";
            // RevDate is the only date stamped; RegDate is not a parameter here.
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "	BEGIN TRAN\n";
            // The timestamp match gates the MainActor, EmployeeActor and Address statements below.
            // None of them run on a stale @TS_Employee.
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            _commandLine += "		UPDATE    MainActor \n";
            // The four phone columns are set in this same UPDATE, so all contact data changes in
            // one statement.
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE    EmployeeActor\n";
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission\n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // Same update-or-insert as in UpdateEmployee1500. Every existing Address row of the
            // actor is updated; otherwise a row is inserted only when one of Address1, Address2,
            // PostalCode or City is non-null.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            // Closes the timestamp check. With no phone blocks, the Address statement is the last
            // write inside it.
            _commandLine += "	end\n";
            // Commits even when the check failed, so a mismatched @TS_Employee writes nothing and
            // raises no error before SelectEmployeeByID is called.
            _commandLine += "	Commit tran\n";
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";

            // The SP only carries the text; this method does not execute it.
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("UpdateEmployee", 0700, OpusAppVer.Opus62, 1646, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1795)]
        public SP UpdateEmployee1795()
        {
            // Gets the same name, OpusAppVer values and numbers as the OpusDB attribute above.
            SP sp = new SP("UpdateEmployee", OpusAppVer.Opus62, 1646, "", OpusAppVer.Opus70, 1795);

            // Cleared so no text from an earlier builder call leads this script.
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateEmployee \n";
            _commandLine += "( \n";
            _commandLine += "	@EmployeeID int,\n";
            _commandLine += "	@EmployeeLicenseID int,\n";
            _commandLine += "	@TS_Employee timestamp, \n";
            _commandLine += "	@EmployeeNo int, \n";
            // Declared int with no default, so every call must pass it.
            _commandLine += "	@OptionalEmployeeNo int, \n";
            _commandLine += "	@PrescriptionID VarChar(20),\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@BirthDate smalldatetime, \n";
            _commandLine += "	@Active bit, \n";
            _commandLine += "	@Notes varchar(2000), \n";
            _commandLine += "	@FirstName varchar(50), \n";
            _commandLine += "	@LastName varchar(50), \n";
            _commandLine += "	@Title varchar(20), \n";
            _commandLine += "	@Initials varchar(5), \n";
            _commandLine += "	@ActiveLicense bit,\n";
            _commandLine += "	@RevDate smalldatetime = null,\n";
            _commandLine += "	@Colour int,\n";
            _commandLine += "	@Pride1Emp_ID int,\n";
            _commandLine += "	@Pride2Emp_ID int,\n";
            _commandLine += "	@RecallMinutes int,\n";
            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";
            _commandLine += "	@AccountNumber VarChar(20),\n";
            _commandLine += "	@AccountType smallint,\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Profession varchar(50),\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@CompanyName varchar(50),\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@ProviderID VarChar(20),\n";
            _commandLine += "	@MaxRecEachDay tinyint,\n";
            _commandLine += "	@AppDisplProvider bit,\n";
            _commandLine += "	@AppDisplDuration bit,\n";
            _commandLine += "	@Specialist int,\n";
            _commandLine += "	@ServicePermission bit,\n";
            _commandLine += "	@Country VarChar(2)\n";
            _commandLine += "\n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "	SET NOCOUNT OFF; \n";
            // A null @RevDate becomes the current server time before the transaction starts.
            _commandLine += "	if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "	BEGIN TRAN\n";
            // The timestamp match gates the MainActor, EmployeeActor and Address statements below.
            // None of them run when the row version has changed since the caller read it.
            _commandLine += "   	if EXISTS (Select  TS_MainActor from MainActor where ActorID = @EmployeeID AND TS_MainActor = @TS_Employee) begin\n";
            _commandLine += "		UPDATE    MainActor \n";
            _commandLine += "		SET  Notes = @Notes,Active = @Active,RevDate = @RevDate, FirstName = @FirstName, LastName = @LastName ,BirthDate = @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Title = @Title, Initials = @Initials, PersonalNo = @PersonalNo, Sex = @Sex, Profession = @Profession, Email = @Email, CompanyName = @CompanyName, OrgNo = @OrgNo, Specialist = @Specialist, Country = @Country, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile\n";
            _commandLine += "		WHERE     ActorID = @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "		UPDATE    EmployeeActor\n";
            // Compared with the EmployeeActor update in UpdateEmployee1646, only
            // OptionalEmployeeNo is added to this SET list.
            _commandLine += "		SET   EmployeeLicenseID = @EmployeeLicenseID, EmployeeNo = @EmployeeNo, OptionalEmployeeNo= @OptionalEmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, MaxRecEachDay = @MaxRecEachDay, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, PrescriptionID = @PrescriptionID, ProviderID = @ProviderID, ServicePermission = @ServicePermission\n";
            _commandLine += "		WHERE   ActorID = @EmployeeID\n";
            _commandLine += "\n";
            // Same Address rule: update every existing row of the actor, else insert only when
            // Address1, Address2, PostalCode or City is non-null.
            _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @EmployeeID) begin\n";
            _commandLine += "		update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @EmployeeID\n";
            _commandLine += "		end\n";
            _commandLine += "	else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @EmployeeID)\n";
            _commandLine += "	end\n";
            _commandLine += "\n";
            _commandLine += "	end\n";
            // The commit is unconditional, so a failed timestamp check leaves all rows unchanged
            // without an error.
            _commandLine += "	Commit tran\n";
            _commandLine += "	Exec SelectEmployeeByID @EmployeeID\n";

            // The SP only carries the text; this method does not execute it.
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion
    }
}
