/*
 * Builds the T-SQL CREATE PROCEDURE scripts for a set of stored procedures as plain text: a
 * customer lookup, a booking notification link insert, three successive InsertEmployee scripts, a
 * medicament-use insert and a patient insert. Each public method carries an OpusDB attribute and
 * creates an SP from the procedure name and version numbers. It then empties the shared
 * _commandLine field, appends the script one line at a time, and assigns the finished string to
 * sp.CommandLine before returning the SP. The builders never call one another and nothing here
 * runs the SQL. Their only shared state is _commandLine, which every builder overwrites from
 * empty.
 */
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region private variables ****************************************
        private DB _db;
        #endregion ***************************************************************

        #region static variables ****************************************
        /// <summary>
        /// Static, so one flag value is shared by every OpusSP instance; it starts out false.
        /// </summary>
        internal static bool SkipEncryption = false;
        #endregion ***************************************************************

        /// <summary>
        /// The attribute repeats the procedure name and the version values given to the SP
        /// constructor below, and adds the second number and OpusBuild.General. The two sets of
        /// values are written separately, so editing one without the other leaves them disagreeing.
        /// </summary>
        [OpusDB("SelectCustomerByCustomerNo", 2471, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2977)]
        public SP SelectCustomerByCustomerNo2977()
        {
            // The constructor gets "" where the attribute has OpusBuild.General; Opus60, 0, Opus71
            // and 2977 match the attribute's third, fourth, sixth and seventh arguments.
            SP sp = new SP("SelectCustomerByCustomerNo", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2977);

            // _commandLine is a field that every builder in this class writes, so it is reset
            // first; without the reset the script would be appended to whatever text the
            // previously called builder left behind.
            _commandLine = "";
            // Every fragment ends with \n so that adjacent tokens stay apart: dropping the one
            // after "dbo.Customer" would join it with the next line into "dbo.CustomerWHERE", and
            // the CREATE would fail.
            _commandLine +="CREATE PROCEDURE dbo.SelectCustomerByCustomerNo\n"; 
            _commandLine +="@CustomerNo int\n";
            _commandLine +="\n";
            _commandLine +="AS\n";
            // The column list is fixed when the procedure is created, so a column added to
            // dbo.Customer later is not returned until this script changes.
            _commandLine +="SELECT     ActorID, TS_MainActor, ClassicID, ActorType, RegDate, RevDate, Active, Notes, CreationType, Country, HaveNBActor, Email, OrgNo, CompanyName, Title, \n";
            _commandLine +="                      FirstName, LastName, Initials, DisplayedName, BirthDate, PersonalNo, Sex, Profession, Picture, AccountNumber, AccountType, RespEmployee_ID, \n";
            // Work is bracketed because WORK is a reserved word in T-SQL; without the brackets the
            // SELECT would not parse.
            _commandLine +="                      CustomerNo, Protected, Speciality, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, PreLastName\n";
            _commandLine +="FROM         dbo.Customer\n";
            // A CustomerNo with no match yields an empty result set, not an error; nothing limits
            // the count, so duplicate CustomerNo values would return one row each.
            _commandLine +="WHERE     CustomerNo = @CustomerNo\n";
            // Strings are immutable, so sp keeps this exact text even after the next builder
            // resets _commandLine.
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// The method name differs from the procedure name; the attribute, the SP constructor and
        /// the CREATE line all use InsertlnkBookingNotification, and the method name never reaches
        /// the script.
        /// </summary>
        [OpusDB("InsertlnkBookingNotification", 2027, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus62, 1506)]
        public SP InsertBookingNotification1506()
        {
            SP sp = new SP("InsertlnkBookingNotification", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1506);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertlnkBookingNotification\n";
            _commandLine += "( \n";
            _commandLine += "@Booking_ID int,\n";
            _commandLine += "@AppointmentNotificationBatch_ID int\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            // NOCOUNT ON suppresses the row-count message, and the procedure has no SELECT, so a
            // caller gets neither rows nor a count back, only success or an error.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO lnkBookingNotification\n";
            _commandLine += "	(Booking_ID, AppointmentNotificationBatch_ID)\n";
            // Each call writes one link row; calling again with the same pair inserts a second row
            // unless the table itself forbids it.
            _commandLine += "VALUES(@Booking_ID, @AppointmentNotificationBatch_ID)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// This builder and the next two all create dbo.InsertEmployee, and their numbers chain: 0
        /// to 1112 here, 1112 to 1150, then 1150 to 1195, each starting where the previous one
        /// ends.
        /// </summary>
        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1112)]
        public SP InsertEmployee1112()
        {
            SP sp = new SP("InsertEmployee", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1112);

            _commandLine = "";
            // The leading spaces before CREATE are harmless, because T-SQL ignores whitespace
            // before the first keyword.
            _commandLine +="       CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine +="(	\n";
            _commandLine +="	@EmployeeLicenseID int,\n";
            _commandLine +="	@EmployeeNo int,\n";
            // @AuthorizationID is not stored under its own name; the EmployeeActor insert below
            // puts it in the EmployeeID column.
            _commandLine +="	@AuthorizationID VarChar(20),\n";
            _commandLine +="	@EmployeeType tinyint,\n";
            _commandLine +="	@RegQuitted smalldatetime,\n";
            _commandLine +="	@BirthDate smalldatetime,\n";
            _commandLine +="	@Active bit,\n";
            _commandLine +="	@Notes varchar(2000),\n";
            _commandLine +="	@FirstName varchar(50),\n";
            _commandLine +="	@LastName varchar(50),\n";
            _commandLine +="	@Title varchar(20),\n";
            _commandLine +="	@Initials varchar(5),\n";
            // Only @RegDate and @RevDate have defaults; every other parameter must be supplied,
            // even as NULL, or SQL Server rejects the call.
            _commandLine +="	@RegDate smalldatetime = null,\n";
            _commandLine +="	@RevDate smalldatetime = null,\n";
            _commandLine +="	@ActiveLicense bit,\n";
            _commandLine +="	@Colour int,\n";
            _commandLine +="	@Pride1Emp_ID int,\n";
            _commandLine +="	@Pride2Emp_ID int,\n";
            _commandLine +="	@RecallMinutes int,\n";
            _commandLine +="	@Home varchar(30), \n";
            _commandLine +="	@Work varchar(30), \n";
            _commandLine +="	@Fax varchar(30), \n";
            _commandLine +="	@Mobile varchar(30), \n";
            _commandLine +="	@Address1 varchar(50),\n";
            _commandLine +="	@Address2 varchar(50),\n";
            _commandLine +="	@PostalCode varchar(10),\n";
            _commandLine +="	@City varchar(50),\n";
            _commandLine +="	@MunicipalityCode varchar(4),\n";
            _commandLine +="	@AddressDiffer bit,\n";
            _commandLine +="	@PersonalNo varchar(40),\n";
            _commandLine +="	@Sex tinyint,\n";
            _commandLine +="	@Profession varchar(50),\n";
            _commandLine +="	@Email varchar(50),\n";
            _commandLine +="	@CompanyName varchar(50),\n";
            _commandLine +="	@OrgNo varchar(50)\n";
            _commandLine +=")\n";
            // With NOCOUNT OFF, a row-count message for each insert reaches the caller ahead of
            // the result set from SelectEmployeeByID.
            _commandLine +="AS SET NOCOUNT OFF;\n";
            _commandLine +="\n";
            // Missing dates fall back to the server clock, and smalldatetime keeps only minutes,
            // so a getDate() of 10:15:40 is stored as 10:16.
            _commandLine +="if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine +="if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine +="\n";
            // XACT_ABORT ON makes any runtime error inside the transaction roll all of it back, so
            // a failed EmployeeActor, Address or Phone insert leaves no MainActor row behind.
            _commandLine +="SET XACT_ABORT ON\n";
            _commandLine +="BEGIN TRAN\n";
            // T-SQL variables belong to the whole batch, not to the BEGIN TRAN block, so @ActorID
            // stays usable up to the end.
            _commandLine +="	Declare @ActorID int \n";
            _commandLine +="\n";
            _commandLine +="\n";
            // ActorType and CreationType are the literals -10 and 1, not parameters. The column
            // and value lists are matched by position, so both must list the same number of
            // entries in the same order.
            _commandLine +="	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate,Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo)\n";
            _commandLine +="	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo);\n";
            // @@Identity is read straight after the MainActor insert and before any other insert,
            // so @ActorID holds the new MainActor key. It then becomes the ActorID or Actor_ID of
            // every row written after it.
            _commandLine +="	set @ActorID = @@Identity\n";
            _commandLine +="\n";
            _commandLine +="	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, EmployeeID)\n";
            _commandLine +="	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @AuthorizationID);\n";
            _commandLine +="\n";
            // An address row is written when any of Address1, PostalCode or City is non-null;
            // Address2 alone does not count. For example, setting only PostalCode gives one row
            // with Address1 and City NULL, Priority 1 and an empty Name.
            _commandLine +="	if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine +="	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine +="	end\n";
            _commandLine +="\n";
            // Each non-null number gets its own Phone row at Priority 1, with type 2 for Home, 1
            // for Work, 3 for Fax and 4 for Mobile. An empty string is not NULL, so passing '' for
            // Mobile still inserts a row with an empty number.
            _commandLine +="	if (@Home is not null) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="	if (@Work is not null) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="	if (@Fax is not null ) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="	if (@Mobile is not null) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="\n";
            // The new employee is read back through SelectEmployeeByID inside the transaction. Its
            // result set is the procedure's output, and an error there also rolls back the
            // inserts.
            _commandLine +="	Exec SelectEmployeeByID @ActorID\n";
            _commandLine +="\n";
            _commandLine +="COMMIT TRAN \n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus60, 1112, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1150)]
        public SP InsertEmployee1150()
        {
            SP sp = new SP("InsertEmployee", OpusAppVer.Opus60, 1112, "", OpusAppVer.Opus60, 1150);

            _commandLine = "";
            _commandLine +="    CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine +="(	\n";
            _commandLine +="	@EmployeeLicenseID int,\n";
            _commandLine +="	@EmployeeNo int,\n";
            _commandLine +="	@AuthorizationID VarChar(20),\n";
            _commandLine +="	@EmployeeType tinyint,\n";
            _commandLine +="	@RegQuitted smalldatetime,\n";
            _commandLine +="	@BirthDate smalldatetime,\n";
            _commandLine +="	@Active bit,\n";
            _commandLine +="	@Notes varchar(2000),\n";
            _commandLine +="	@FirstName varchar(50),\n";
            _commandLine +="	@LastName varchar(50),\n";
            _commandLine +="	@Title varchar(20),\n";
            _commandLine +="	@Initials varchar(5),\n";
            _commandLine +="	@RegDate smalldatetime = null,\n";
            _commandLine +="	@RevDate smalldatetime = null,\n";
            _commandLine +="	@ActiveLicense bit,\n";
            _commandLine +="	@Colour int,\n";
            _commandLine +="	@Pride1Emp_ID int,\n";
            _commandLine +="	@Pride2Emp_ID int,\n";
            _commandLine +="	@RecallMinutes int,\n";
            _commandLine +="	@Home varchar(30), \n";
            _commandLine +="	@Work varchar(30), \n";
            _commandLine +="	@Fax varchar(30), \n";
            _commandLine +="	@Mobile varchar(30), \n";
            _commandLine +="	@Address1 varchar(50),\n";
            _commandLine +="	@Address2 varchar(50),\n";
            _commandLine +="	@PostalCode varchar(10),\n";
            _commandLine +="	@City varchar(50),\n";
            _commandLine +="	@MunicipalityCode varchar(4),\n";
            _commandLine +="	@AddressDiffer bit,\n";
            _commandLine +="	@AccountNumber VarChar(20),\n";
            _commandLine +="	@AccountType smallint,\n";
            _commandLine +="	@PersonalNo varchar(40),\n";
            _commandLine +="	@Sex tinyint,\n";
            _commandLine +="	@Profession varchar(50),\n";
            _commandLine +="	@Email varchar(50),\n";
            _commandLine +="	@CompanyName varchar(50),\n";
            _commandLine +="	@OrgNo varchar(50)\n";
            _commandLine +=")\n";
            _commandLine +="AS SET NOCOUNT OFF;\n";
            _commandLine +="\n";
            _commandLine +="if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine +="if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine +="\n";
            _commandLine +="SET XACT_ABORT ON\n";
            _commandLine +="BEGIN TRAN\n";
            _commandLine +="	Declare @ActorID int \n";
            _commandLine +="\n";
            _commandLine +="\n";
            // AccountNumber and AccountType follow BirthDate in both the column list and the
            // VALUES list. Moving one without the other would shift every later value into the
            // wrong column.
            _commandLine +="	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo)\n";
            _commandLine +="	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo);\n";
            _commandLine +="	set @ActorID = @@Identity\n";
            _commandLine +="\n";
            _commandLine +="	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, EmployeeID)\n";
            _commandLine +="	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @AuthorizationID);\n";
            _commandLine +="\n";
            _commandLine +="	if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine +="	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine +="	end\n";
            _commandLine +="\n";
            _commandLine +="	if (@Home is not null) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="	if (@Work is not null) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="	if (@Fax is not null ) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="	if (@Mobile is not null) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="\n";
            _commandLine +="	Exec SelectEmployeeByID @ActorID\n";
            _commandLine +="\n";
            _commandLine +="COMMIT TRAN\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("InsertEmployee", 170, OpusAppVer.Opus60, 1150, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1195)]
        public SP InsertEmployee1195()
        {
            SP sp = new SP("InsertEmployee", OpusAppVer.Opus60, 1150, "", OpusAppVer.Opus60, 1195);

            _commandLine = "";
            _commandLine +="    CREATE PROCEDURE dbo.InsertEmployee\n";
            _commandLine +="(	\n";
            _commandLine +="	@EmployeeLicenseID int,\n";
            _commandLine +="	@EmployeeNo int,\n";
            _commandLine +="	@PrescriptionID VarChar(20),\n";
            _commandLine +="	@EmployeeType tinyint,\n";
            _commandLine +="	@RegQuitted smalldatetime,\n";
            _commandLine +="	@BirthDate smalldatetime,\n";
            _commandLine +="	@Active bit,\n";
            _commandLine +="	@Notes varchar(2000),\n";
            _commandLine +="	@FirstName varchar(50),\n";
            _commandLine +="	@LastName varchar(50),\n";
            _commandLine +="	@Title varchar(20),\n";
            _commandLine +="	@Initials varchar(5),\n";
            _commandLine +="	@RegDate smalldatetime = null,\n";
            _commandLine +="	@RevDate smalldatetime = null,\n";
            _commandLine +="	@ActiveLicense bit,\n";
            _commandLine +="	@Colour int,\n";
            _commandLine +="	@Pride1Emp_ID int,\n";
            _commandLine +="	@Pride2Emp_ID int,\n";
            _commandLine +="	@RecallMinutes int,\n";
            _commandLine +="	@Home varchar(30), \n";
            _commandLine +="	@Work varchar(30), \n";
            _commandLine +="	@Fax varchar(30), \n";
            _commandLine +="	@Mobile varchar(30), \n";
            _commandLine +="	@Address1 varchar(50),\n";
            _commandLine +="	@Address2 varchar(50),\n";
            _commandLine +="	@PostalCode varchar(10),\n";
            _commandLine +="	@City varchar(50),\n";
            _commandLine +="	@MunicipalityCode varchar(4),\n";
            _commandLine +="	@AddressDiffer bit,\n";
            _commandLine +="	@AccountNumber VarChar(20),\n";
            _commandLine +="	@AccountType smallint,\n";
            _commandLine +="	@PersonalNo varchar(40),\n";
            _commandLine +="	@Sex tinyint,\n";
            _commandLine +="	@Profession varchar(50),\n";
            _commandLine +="	@Email varchar(50),\n";
            _commandLine +="	@CompanyName varchar(50),\n";
            _commandLine +="	@OrgNo varchar(50)\n";
            _commandLine +=")\n";
            _commandLine +="AS SET NOCOUNT OFF;\n";
            _commandLine +="\n";
            _commandLine +="if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine +="if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine +="\n";
            _commandLine +="SET XACT_ABORT ON\n";
            _commandLine +="BEGIN TRAN\n";
            _commandLine +="	Declare @ActorID int \n";
            _commandLine +="\n";
            _commandLine +="\n";
            _commandLine +="	INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,Notes,CreationType, FirstName, LastName, BirthDate, AccountNumber, AccountType, Title, Initials, PersonalNo, Sex, Profession, Email, CompanyName, OrgNo)\n";
            _commandLine +="	VALUES  (-10,@RegDate, @RevDate,@Active,@Notes,1, @FirstName, @LastName, @BirthDate, @AccountNumber, @AccountType, @Title, @Initials, @PersonalNo, @Sex, @Profession, @Email, @CompanyName, @OrgNo);\n";
            _commandLine +="	set @ActorID = @@Identity\n";
            _commandLine +="\n";
            _commandLine +="	INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,EmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, PrescriptionID)\n";
            _commandLine +="	VALUES (@ActorID, @EmployeeLicenseID,@EmployeeNo,@EmployeeType,@RegQuitted,  @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @PrescriptionID);\n";
            _commandLine +="\n";
            _commandLine +="	if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine +="	insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)\n";
            _commandLine +="	end\n";
            _commandLine +="\n";
            _commandLine +="	if (@Home is not null) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="	if (@Work is not null) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="	if (@Fax is not null ) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="	if (@Mobile is not null) begin\n";
            _commandLine +="	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
            _commandLine +="	end\n";
            _commandLine +="\n";
            _commandLine +="	Exec SelectEmployeeByID @ActorID\n";
            _commandLine +="\n";
            _commandLine +="COMMIT TRAN\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// The generated procedure links a Health_ID to a Medicament_ID and returns the new link
        /// joined to its medicament row.
        /// </summary>
        [OpusDB("InsertUseOfMedicament", 224, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1239)]
        public SP InsertUseOfMedicament1239()
        {
            SP sp = new SP("InsertUseOfMedicament", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1239);

            _commandLine = "";
            _commandLine +="Create PROCEDURE dbo.InsertUseOfMedicament \n";
            _commandLine +="(\n";
            _commandLine +="@Health_ID int,\n";
            _commandLine +="@Medicament_ID int\n";
            _commandLine +=")\n";
            _commandLine +="AS\n";
            // NOCOUNT is off, so the caller first receives the insert's row count and then the
            // SELECT result.
            _commandLine +="SET NOCOUNT OFF;\n";
            _commandLine +="\n";
            // The link row is inserted first; the SELECT that follows reads @@IDENTITY before any
            // other insert, so it matches exactly the UseOfMedicament row just created.
            _commandLine +="INSERT INTO UseOfMedicament  (Health_ID,Medicament_ID) VALUES(@Health_ID,@Medicament_ID)\n";
            _commandLine +="\n";
            // The comma join with the WHERE conditions acts as an inner join. SELECT * returns all
            // Medicament columns followed by all UseOfMedicament columns, and returns no row if
            // Medicament_ID matches no MedicamentID.
            _commandLine +="SELECT * FROM Medicament, UseOfMedicament \n";
            _commandLine +="WHERE UseOfMedicament.Medicament_ID = Medicament.MedicamentID \n";
            _commandLine +="AND UseOfMedicament.Health_ID = @Health_ID\n";
            _commandLine +="AND UseOfMedicament.UseOfMedicamentID = @@IDENTITY\n";
            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("InsertPatient", 485, OpusAppVer.Opus60, 1090, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1105)]
        public SP InsertPatient1105()
        {
            SP sp = new SP("InsertPatient", OpusAppVer.Opus60, 1090, "", OpusAppVer.Opus60, 1105);

            _commandLine = "";
            _commandLine +="     CREATE PROCEDURE dbo.InsertPatient\n";
            _commandLine +="(\n";
            // @PatientID is an output parameter, so the new key comes back to the caller both here
            // and through the final SelectPatientByID result.
            _commandLine +="	@PatientID int output,\n";
            // @SetCustomerNo defaults to 1. While it is above zero, the @CustomerNo passed in is
            // replaced by the value SelectNewCustomerNo writes. Only with 0 does the caller's
            // @CustomerNo, NULL by default, reach CustomerActor.
            _commandLine +="	@SetCustomerNo bit = 1,\n";
            _commandLine +="	@RespEmployee_ID int,\n";
            _commandLine +="	@RespBusiness_ID int,\n";
            _commandLine +="	@Country varchar(50),\n";
            _commandLine +="	@RegDate smalldatetime = null,\n";
            _commandLine +="	@RevDate smalldatetime = null,	\n";
            _commandLine +="	@CustomerNo int = null, \n";
            _commandLine +="	@CompanyName varchar(50),\n";
            _commandLine +="	@OrgNo varchar(50),\n";
            _commandLine +="	@Title varchar(20),\n";
            _commandLine +="	@FirstName varchar(50),\n";
            _commandLine +="	@LastName varchar(50),\n";
            _commandLine +="	@Initials varchar(5),\n";
            _commandLine +="	@BirthDate smalldatetime,\n";
            _commandLine +="	@PersonalNo varchar(40),\n";
            _commandLine +="	@Sex tinyint,\n";
            _commandLine +="	@Active bit,\n";
            _commandLine +="	@Quitted smalldatetime,\n";
            _commandLine +="	@Moved smalldatetime,\n";
            _commandLine +="	@Deceased smalldatetime,\n";
            _commandLine +="	@Notes varchar(2000),\n";
            _commandLine +="	@CreationType tinyint,\n";
            _commandLine +="	@Profession varchar(50),\n";
            _commandLine +="	@HaveNBActor bit,\n";
            _commandLine +="	@Protected bit,\n";
            _commandLine +="	@Email varchar(50),\n";
            _commandLine +="	@Anestesia bit,\n";
            _commandLine +="	@SMS bit,\n";
            _commandLine +="	@Address1 varchar(50),\n";
            _commandLine +="	@Address2 varchar(50),\n";
            _commandLine +="	@PostalCode varchar(10),\n";
            _commandLine +="	@City varchar(50),\n";
            _commandLine +="	@MunicipalityCode varchar(4),\n";
            _commandLine +="	@AddressDiffer bit,\n";
            _commandLine +="	@Home varchar(30), \n";
            _commandLine +="	@Work varchar(30), \n";
            _commandLine +="	@Fax varchar(30), \n";
            _commandLine +="	@Mobile varchar(30), \n";
            _commandLine +="	@NBHealth bit,\n";
            _commandLine +="	@BoxNo varchar(5),\n";
            _commandLine +="	@OrthoRecord bit,\n";
            _commandLine +="	@OrthoRetention bit,\n";
            _commandLine +="	@OrthoActive bit,\n";
            _commandLine +="	@EconomicResp_ID int,\n";
            _commandLine +="	@ShowPhone_ID int,\n";
            _commandLine +="	@AccountNumber VarChar(20),\n";
            _commandLine +="	@SocialSecurityOfficeNo VarChar(16)\n";
            _commandLine +=")\n";
            _commandLine +="AS\n";
            _commandLine +="SET NOCOUNT OFF;\n";
            _commandLine +="\n";
            _commandLine +="\n";
            // Lines starting with -- are SQL comments; they are stored inside the procedure text
            // but do nothing when it runs.
            _commandLine +="--DECLARE @CustomerNo int\n";
            _commandLine +="--Declare @ActorID int \n";
            _commandLine +="SET XACT_ABORT ON\n";
            _commandLine +="BEGIN TRAN\n";
            _commandLine +="if(@SetCustomerNo > 0)\n";
            _commandLine +="BEGIN\n";
            // SelectNewCustomerNo runs inside the transaction, so with XACT_ABORT ON a later
            // failure also undoes any data changes it made.
            _commandLine +="	EXEC SelectNewCustomerNo @CustomerNo output, 1\n";
            _commandLine +="	Set @CustomerNo = @CustomerNo\n";
            _commandLine +="END\n";
            _commandLine +="\n";
            _commandLine +="if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine +="if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine +="\n";
            _commandLine +="--Declare @PatientID int \n";
            _commandLine +="\n";
            _commandLine +="INSERT INTO MainActor\n";
            // Unlike the employee scripts, ActorType here is the literal 1 and CreationType comes
            // from the @CreationType parameter.
            _commandLine +="                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber)\n";
            _commandLine +="VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber);\n";
            _commandLine +="\n";
            // The identity is read right after the MainActor insert, so @PatientID is the new
            // MainActor key and links the CustomerActor, PatientActor, Address and Phone rows that
            // follow.
            _commandLine +="set @PatientID = @@Identity\n";
            _commandLine +="\n";
            // CustomerActor and PatientActor both use @PatientID as their ActorID. The transaction
            // keeps the three actor rows together, so none of them is left behind if a later
            // insert fails.
            _commandLine +="INSERT INTO CustomerActor\n";
            _commandLine +="                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo)\n";
            _commandLine +="VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo);\n";
            _commandLine +="\n";
            _commandLine +="INSERT INTO PatientActor\n";
            _commandLine +="                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoActive, EconomicResp_ID, ShowPhone_ID)\n";
            // Parameter and column names differ here: @Quitted, @Moved, @Deceased and @Anestesia
            // land in RegQuitted, RegMoved, RegDeceased and AnaesthesiaWanted.
            _commandLine +="VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoActive, @EconomicResp_ID, @ShowPhone_ID);\n";
            _commandLine +="\n";
            _commandLine +="\n";
            // The same rule as in the employee scripts applies: any of Address1, PostalCode or
            // City being non-null writes one Priority 1 address for @PatientID.
            _commandLine +="if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine +="insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine +="end\n";
            _commandLine +="\n";
            // Each non-null number becomes one Priority 1 Phone row, using type 2 for Home, 1 for
            // Work, 3 for Fax and 4 for Mobile.
            _commandLine +="if (@Home is not null) begin\n";
            _commandLine +=" INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Home, 2, 1)\n";
            _commandLine +="end\n";
            _commandLine +="if (@Work is not null) begin\n";
            _commandLine +=" INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Work, 1, 1)\n";
            _commandLine +="end\n";
            _commandLine +="if (@Fax is not null ) begin\n";
            _commandLine +=" INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Fax, 3, 1)\n";
            _commandLine +="end\n";
            _commandLine +="if (@Mobile is not null) begin\n";
            _commandLine +=" INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Mobile, 4, 1)\n";
            _commandLine +="end\n";
            _commandLine +="\n";
            _commandLine +="--Exec SelectPatientByID @PatientID\n";
            // COMMIT comes before the read-back, so SelectPatientByID runs outside the
            // transaction, and the patient stays saved even if that final call fails.
            _commandLine +="COMMIT TRAN\n";
            _commandLine +="\n";
            _commandLine +="--set @PatientID = @PatientID\n";
            _commandLine +="\n";
            _commandLine +="--select @PatientID as ActorID\n";
            _commandLine +="\n";
            _commandLine +="--set @PatientID = @@Identity\n";
            _commandLine +="--SELECT @@Identity \n";
            // This is the only active statement after COMMIT; its result set, together with the
            // @PatientID output, is what the caller receives.
            _commandLine +="  Exec SelectPatientByID @PatientID\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
