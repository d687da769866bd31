/*
 * Builds, as T-SQL text, the CREATE PROCEDURE scripts for inserting and updating a guardian, for a
 * planner lookup, and for three successive forms of a today list of bookings. Each public method
 * clears the shared _commandLine field, appends the script one line at a time, copies the text
 * into a new SP object's CommandLine and returns that object. No code here runs anything against a
 * database. The three SelectTodayList builders share the name and the number 2240 in the OpusDB
 * attribute. The fourth attribute argument of each one equals the last argument of the one before,
 * so they chain 0 to 1124 to 1194 to 1238.
 */
using System;
using OPUS.Main;
namespace OPUS.DataAccess
{
  internal partial class OpusSP
  {
    /// <summary>
    /// Builds a procedure that creates a guardian for a patient in one transaction and returns the
    /// new guardian by calling SelectGuardianByID.
    /// </summary>
    [OpusDB("InsertGuardian", 5700, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1060)]
    public SP InsertGuardian1060()
    {
      SP sp = new SP("InsertGuardian", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1060);
      // Every builder in the class shares _commandLine, so it must be cleared first; otherwise
      // this script would start with text left over from the previous builder.
      _commandLine = "";
      _commandLine += " CREATE PROCEDURE dbo.InsertGuardian\n";
      _commandLine += "(\n";
      _commandLine += "@Patient_ID int,\n";
      _commandLine += "@FirstName varchar(50),\n";
      _commandLine += "@LastName varchar(50),\n";
      _commandLine += "@Sex tinyint,\n";

      _commandLine += "@GuardianType int, \n"; // lnkPatientGuardian
      _commandLine += "@Home varchar(30), \n";  // Phone
      _commandLine += "@Work varchar(30), \n";  // Phone
      _commandLine += "@Fax varchar(30), \n";  // Phone
      _commandLine += "@Mobile varchar(30), \n"; // Phone
      _commandLine += "@Address varchar(50),\n"; // Address
      _commandLine += "@PostalCode varchar(10),\n"; // Address
      _commandLine += "@City varchar(50),\n"; // Address

      _commandLine += "@Email varchar(50),\n";

      // Only the insert takes @CreationType, and UpdateGuardian has no matching parameter, so the
      // value stored here survives later updates.
      _commandLine += "@CreationType tinyint,\n";
      _commandLine += "@CompanyName varchar(50),\n";
      _commandLine += "@OrgNo varchar(50),\n";
      _commandLine += "@Title varchar(20),\n";
      _commandLine += "@Initials varchar(5),\n";
      _commandLine += "@BirthDate smalldatetime,\n";
      _commandLine += "@PersonalNo varchar(40),\n";
      _commandLine += "@Profession varchar(50),\n";
      _commandLine += "@Notes varchar(2000)\n";
      _commandLine += ")\n";
      _commandLine += "AS\n";
      // With NOCOUNT OFF, each insert sends its row count message to the caller ahead of the final
      // result set.
      _commandLine += "	SET NOCOUNT OFF\n";
      _commandLine += "\n";
      _commandLine += "DECLARE @ActorID int\n";
      _commandLine += "	\n";
      // With XACT_ABORT ON, a run-time error in any insert below rolls back the whole transaction,
      // so no MainActor row is left without its guardian, link, address and phone rows.
      _commandLine += "	SET XACT_ABORT ON\n";
      _commandLine += "	BEGIN TRAN\n";
      _commandLine += "INSERT INTO MainActor\n";
      _commandLine += "                      (ActorType, RegDate, RevDate,Active,CreationType, Email, FirstName, LastName, Sex, CompanyName, OrgNo, Title, Initials, BirthDate, PersonalNo, Profession, Notes)\n";
      // The new actor gets ActorType 2 and Active 1, and both RegDate and RevDate are set to the
      // server's current time.
      _commandLine += "VALUES     (2, getDate(), getDate(),1,@CreationType, @Email, @FirstName, @LastName,  @Sex, @CompanyName, @OrgNo, @Title, @Initials, @BirthDate, @PersonalNo, @Profession, @Notes);\n";
      _commandLine += "\n";
      // @@Identity is read straight after the MainActor insert and before any other insert, so it
      // holds that row's new identity value. The same ID then keys the guardian, link, address and
      // phone rows.
      _commandLine += "set @ActorID = @@Identity\n";
      _commandLine += "\n";
      _commandLine += "	INSERT INTO GuardianActor (ActorID)  VALUES(@ActorID)\n";
      _commandLine += "	\n";
      _commandLine += "\n";
      // The link row ties the new guardian to @Patient_ID with the given @GuardianType.
      _commandLine += "	INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType)  VALUES(@Patient_ID, @ActorID, @GuardianType)\n";
      _commandLine += "	\n";
      _commandLine += "\n";
      // One address row with Priority 1 is written when any of the three address parts is given. A
      // part left null stays null in the row, and when all three are null no row is made.
      _commandLine += "if (@Address is not null OR @PostalCode is not null OR @City is not null) begin\n";
      _commandLine += "insert into Address(Priority, Name,Address1, PostalCode, City, Actor_ID) values(1, N'', @Address, @PostalCode, @City, @ActorID)\n";
      _commandLine += "end\n";
      _commandLine += "\n";
      // Each number gets its own row with Priority 1 and a fixed PhoneType_ID: Home 2, Work 1,
      // Mobile 4 and Fax 3. Only a null value skips its row, so a guardian ends up with zero to
      // four phone rows.
      _commandLine += "if (@Home is not null) begin\n";
      _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Home, 2, 1)\n";
      _commandLine += "end\n";
      _commandLine += "if (@Work is not null) begin\n";
      _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Work, 1, 1)\n";
      _commandLine += "end\n";
      _commandLine += "if (@Mobile is not null) begin\n";
      _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Mobile, 4, 1)\n";
      _commandLine += "end\n";
      _commandLine += "if (@Fax is not null ) begin\n";
      _commandLine += "	INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@ActorID, @Fax, 3, 1)\n";
      _commandLine += "	end\n";
      _commandLine += "\n";
      // The commit comes before the final call, so SelectGuardianByID reads the committed rows,
      // and its result set is what the caller gets back.
      _commandLine += "	COMMIT TRAN\n";
      _commandLine += "\n";
      _commandLine += "exec SelectGuardianByID @ActorID\n";
      _commandLine += "	RETURN\n";
      // CommandLine is set only once the script is complete. The returned SP carries the text
      // alone, and applying it is left to the caller.
      sp.CommandLine = _commandLine;
      return (sp);
    }
    #region UpdateGuardian
    [OpusDB("UpdateGuardian", 5701, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1060)]
    public SP UpdateGuardian1060()
    {
      SP sp = new SP("UpdateGuardian", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1060);
      _commandLine = "";
      _commandLine += " CREATE PROCEDURE dbo.UpdateGuardian\n";
      _commandLine += "(\n";
      _commandLine += "@GuardianID int,\n";
      _commandLine += "@FirstName varchar(50),\n";
      _commandLine += "@LastName varchar(50),\n";
      _commandLine += "@Sex tinyint,\n";

      _commandLine += "@GuardianType int, \n";  // lnkPatientGuardian
      _commandLine += "@Home varchar(30), \n";  // phone
      _commandLine += "@Work varchar(30), \n";  // phone
      _commandLine += "@Fax varchar(30), \n";   // phone
      _commandLine += "@Mobile varchar(30), \n"; // phone
      _commandLine += "@Address varchar(50),\n"; // Address
      _commandLine += "@PostalCode varchar(10),\n"; // Address
      _commandLine += "@City varchar(50),\n"; // Address
      _commandLine += "@Email varchar(50),\n";
      _commandLine += "@CompanyName varchar(50),\n";
      _commandLine += "@OrgNo varchar(50),\n";
      _commandLine += "@Title varchar(20),\n";
      _commandLine += "@Initials varchar(5),\n";
      _commandLine += "@BirthDate smalldatetime,\n";
      _commandLine += "@PersonalNo varchar(40),\n";
      _commandLine += "@Profession varchar(50),\n";
      _commandLine += "@Notes varchar(2000)\n";
      _commandLine += "		\n";
      _commandLine += ")\n";
      _commandLine += "AS\n";
      _commandLine += "	SET NOCOUNT OFF\n";
      _commandLine += "\n";
      _commandLine += "\n";
      _commandLine += "	\n";
      _commandLine += "	BEGIN TRAN\n";
      _commandLine += "		UPDATE    MainActor\n";
      // RevDate is refreshed, while RegDate, ActorType, Active and CreationType are left as they
      // are. Every listed column is overwritten, so a null parameter clears that column.
      _commandLine += "		SET Email = @Email, RevDate = getdate(), FirstName = @FirstName, LastName = @LastName,   Sex = @Sex,\n";
      _commandLine += "			CompanyName = @CompanyName, OrgNo = @OrgNo, Title = @Title, Initials = @Initials, BirthDate = @BirthDate, PersonalNo = @PersonalNo, Profession = @Profession, Notes = @Notes\n";
      _commandLine += "		WHERE     ActorID = @GuardianID;\n";
      _commandLine += "		\n";
      _commandLine += "		\n";
      // The filter is on Guardian_ID only, so the new GuardianType is set on every patient link
      // this guardian has, not on just one patient's link.
      _commandLine += "	UPDATE lnkPatientGuardian\n";
      _commandLine += "	SET GuardianType = @GuardianType\n";
      _commandLine += "	WHERE Guardian_ID = @GuardianID\n";
      _commandLine += "	\n";
      _commandLine += "\n";
      _commandLine += "\n";
      // If the guardian already has address rows, all of them take the new values, even when all
      // three are null. Otherwise a row is inserted only when at least one part is given, as in
      // InsertGuardian.
      _commandLine += "if exists (select Actor_ID from Address where Actor_ID =  @GuardianID) begin\n";
      _commandLine += "		update Address set Address1 = @Address, PostalCode = @PostalCode, City =  @City where Address.Actor_ID = @GuardianID\n";
      _commandLine += "		end\n";
      _commandLine += "	else if (@Address is not null OR @PostalCode is not null OR @City is not null) begin\n";
      _commandLine += "	insert into Address(Priority, Name,Address1, PostalCode, City, Actor_ID) values(1, N'', @Address, @PostalCode, @City, @GuardianID)\n";
      _commandLine += "	end\n";
      _commandLine += "\n";
      // Each phone kind follows the same four-way rule, keyed by PhoneType_ID and the guardian. If
      // a row exists and a value is given, the number is updated; if a row exists and the value is
      // null, the row is deleted. If there is no row and a value is given, a row with Priority 1
      // is inserted; if there is no row and the value is null, nothing happens. For example, a
      // stored home number is removed when @Home is null.
      _commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 2 AND Actor_ID =  @GuardianID) begin\n";
      _commandLine += "		if (NOT @Home IS NULL)\n";
      _commandLine += "		begin\n";
      _commandLine += "		update Phone set DisplayedNumber = @Home  where PhoneType_ID = 2 AND Phone.Actor_ID = @GuardianID\n";
      _commandLine += "		end\n";
      _commandLine += "		else\n";
      _commandLine += "		begin\n";
      _commandLine += "		DELETE Phone WHERE Actor_ID = @GuardianID AND PhoneType_ID = 2\n";
      _commandLine += "		end\n";
      _commandLine += "		end\n";
      _commandLine += "		else begin\n";
      _commandLine += "		if (NOT @Home IS NULL)\n";
      _commandLine += "		begin\n";
      _commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@GuardianID, @Home, 2, 1)\n";
      _commandLine += "		end\n";
      _commandLine += "		end\n";
      _commandLine += "\n";
      // The mobile number uses PhoneType_ID 4 under the same rule as the home number.
      _commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 4 AND Actor_ID =  @GuardianID) begin\n";
      _commandLine += "		if (NOT @Mobile IS NULL)\n";
      _commandLine += "		begin\n";
      _commandLine += "		update Phone set DisplayedNumber = @Mobile  where PhoneType_ID = 4 AND Phone.Actor_ID = @GuardianID\n";
      _commandLine += "		end\n";
      _commandLine += "		else\n";
      _commandLine += "		begin\n";
      _commandLine += "		DELETE Phone WHERE Actor_ID = @GuardianID AND PhoneType_ID = 4\n";
      _commandLine += "		end\n";
      _commandLine += "		end\n";
      _commandLine += "		else begin\n";
      _commandLine += "		if (NOT @Mobile IS NULL)\n";
      _commandLine += "		begin\n";
      _commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@GuardianID, @Mobile, 4, 1)\n";
      _commandLine += "		end\n";
      _commandLine += "		end\n";
      _commandLine += "\n";
      // The work number uses PhoneType_ID 1 under the same rule.
      _commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 1 AND Actor_ID =  @GuardianID) begin\n";
      _commandLine += "		if (NOT @Work IS NULL)\n";
      _commandLine += "		begin\n";
      _commandLine += "		update Phone set DisplayedNumber = @Work  where PhoneType_ID = 1 AND Phone.Actor_ID = @GuardianID\n";
      _commandLine += "		end\n";
      _commandLine += "		else\n";
      _commandLine += "		begin\n";
      _commandLine += "		DELETE Phone WHERE Actor_ID = @GuardianID AND PhoneType_ID = 1\n";
      _commandLine += "		end\n";
      _commandLine += "		end\n";
      _commandLine += "		else begin\n";
      _commandLine += "		if (NOT @Work IS NULL)\n";
      _commandLine += "		begin\n";
      _commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@GuardianID, @Work, 1, 1)\n";
      _commandLine += "		end\n";
      _commandLine += "		end\n";
      _commandLine += "		\n";
      // The fax number uses PhoneType_ID 3 under the same rule.
      _commandLine += "		if exists (select Actor_ID from Phone where PhoneType_ID = 3 AND Actor_ID =  @GuardianID) begin\n";
      _commandLine += "		if (NOT @Fax IS NULL)\n";
      _commandLine += "		begin\n";
      _commandLine += "		update Phone set DisplayedNumber = @Fax  where PhoneType_ID = 3 AND Phone.Actor_ID = @GuardianID\n";
      _commandLine += "		end\n";
      _commandLine += "		else\n";
      _commandLine += "		begin\n";
      _commandLine += "		DELETE Phone WHERE Actor_ID = @GuardianID AND PhoneType_ID = 3\n";
      _commandLine += "		end\n";
      _commandLine += "		end\n";
      _commandLine += "		else begin\n";
      _commandLine += "		if (NOT @Fax IS NULL)\n";
      _commandLine += "		begin\n";
      _commandLine += "		INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES (@GuardianID, @Fax, 3, 1)\n";
      _commandLine += "		end\n";
      _commandLine += "		end\n";
      _commandLine += "\n";
      _commandLine += "\n";
      _commandLine += "\n";
      _commandLine += "\n";
      _commandLine += "	COMMIT TRAN\n";
      _commandLine += "\n";
      // The final call runs after the commit and returns the guardian as stored after these
      // changes.
      _commandLine += "exec SelectGuardianByID @GuardianID\n";
      _commandLine += "	RETURN\n";
      sp.CommandLine = _commandLine;
      return (sp);
    }
    #endregion
    /// <summary>
    /// Builds a procedure that always returns the planner list first, then up to two more result
    /// sets chosen by bit flags that both default to 0.
    /// </summary>
    [OpusDB("SelectPlannerDynamic", 1640, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1122)]
    public SP SelectPlannerDynamic1122()
    {
      SP sp = new SP("SelectPlannerDynamic", OpusAppVer.Opus60, 0, "");
      _commandLine = "";
      _commandLine += " CREATE PROCEDURE dbo.SelectPlannerDynamic\n";
      _commandLine += "@Resource bit = 0,\n";
      _commandLine += "@Employee bit = 0\n";
      _commandLine += "AS \n";
      _commandLine += "/* \n";
      _commandLine += "Returns: \n";
      _commandLine += "Table 	Planner	 	Always \n";
      _commandLine += "Table 	Resource	Optional \n";
      _commandLine += "Table 	Employee	Optional \n";
      _commandLine += "*/ \n";
      _commandLine += "SET NOCOUNT ON; \n";
      // Callers read the tables in a fixed order: planners, then resources if @Resource is 1, then
      // employees if @Employee is 1. With both flags at 0, only one table comes back.
      _commandLine += "Exec SelectPlannerList \n";
      _commandLine += "\n";
      _commandLine += "if (@Resource  = 1)	\n";
      _commandLine += "	SELECT Planner_ID, Resource_ID, ResourceName, [Description],  Priority\n";
      // The left join keeps resources that have no planner link, with Planner_ID null, and repeats
      // a resource once for each planner it is linked to.
      _commandLine += "	FROM Resource LEFT JOIN lnkPlannerResource ON Resource_ID = ResourceID\n";
      _commandLine += "	ORDER BY Priority\n";
      _commandLine += "\n";
      _commandLine += "if (@Employee  = 1)	\n";
      // EmployeeNo is zero-padded to three characters. For example, 7 becomes '0007' and RIGHT
      // keeps '007', while 1234 becomes '0001234' and only '234' is kept.
      _commandLine += "	SELECT ActorID, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, DisplayedName\n";
      _commandLine += "	FROM Employee\n";
      _commandLine += "	\n";
      _commandLine += "RETURN\n";
      sp.CommandLine = _commandLine;
      return (sp);
    }
    /// <summary>
    /// Builds a procedure that returns one day's bookings for one responsible employee, then the
    /// periods of those same bookings, as two result sets from one dynamic statement.
    /// </summary>
    [OpusDB("SelectTodayList", 2240, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1124)]
    public SP SelectTodayList1124()
    {

      SP sp = new SP("SelectTodayList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1024);
      _commandLine = "";
      _commandLine += " CREATE PROCEDURE dbo.SelectTodayList\n";
      // If @GetDate is left at its null default, both date texts are null. Under the default
      // CONCAT_NULL_YIELDS_NULL setting, the whole built statement is then null too, and the EXEC
      // has no query to run.
      _commandLine += "@GetDate DateTime = null,\n";
      _commandLine += "@EmployeeID int = 0\n";
      _commandLine += "AS \n";
      _commandLine += "/* \n";
      _commandLine += "Returns: \n";
      _commandLine += "Table 	Booking \n";
      _commandLine += "*/ \n";
      _commandLine += "SET NOCOUNT ON; \n";
      _commandLine += "\n";
      _commandLine += "DECLARE @FromDateText varchar(25)\n";
      _commandLine += "DECLARE @ToDateText varchar(25)\n";
      // The pieces are kept apart so that @Where can be reused for both queries. The combined text
      // is nvarchar because sp_executesql takes a Unicode statement.
      _commandLine += "DECLARE @Select varchar(2000)\n";
      _commandLine += "DECLARE @SelectPeriod varchar(1000)\n";
      _commandLine += "DECLARE @OrderBy varchar(1000)\n";
      _commandLine += "DECLARE @Where varchar(1000)\n";
      _commandLine += "DECLARE @SelectTodayList nvarchar(2000)\n";
      _commandLine += "DECLARE @OrderByPeriod varchar(1000)\n";
      _commandLine += "\n";
      // The bounds are built as text in the yyyymmdd form, so month 3, day 5 gives
      // 'yyyy0305 00:00:00'. The upper bound is the last whole second of the day, and
      // both bounds cover the single day of @GetDate.
      _commandLine += "SET @FromDateText = CONVERT(varchar(8), @GetDate, 112) + ' 00:00:00'\n";
      _commandLine += "SET @ToDateText = CONVERT(varchar(8), @GetDate, 112) + ' 23:59:59'\n";
      _commandLine += "\n";
      // Quotes are doubled because this text sits inside a string literal, so each '''' around a
      // date text puts one quote into the built SQL. DentalRecord counts the patient's Journal
      // rows dated within the day whose Kode is outside the listed set. Patient is CustomerNo, a
      // space, then the first and last names. A null first name drops both the name and its space,
      // and a null CustomerNo makes the whole value null.
      _commandLine += "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride, Convert(varchar, C.CustomerNo) + '' '' + ISNULL(C.FirstName + '' '', '''') + ISNULL(C.LastName, '''') AS Patient, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.Title + '' ''  , '''') + ISNULL(E.FirstName + '' '', '''') + ISNULL(E.LastName, '''') as DisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND Dato BETWEEN  '  + '''' + @FromDateText + '''' + '  AND  '  + '''' + @ToDateText + '''' + ')  AS DentalRecord  '\n";
      // The left joins keep a booking even when its resource, employee or patient row is missing;
      // those columns then come back null.
      _commandLine += "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
      // Only bookings that start within the day, have Status 1 or 2, and have @EmployeeID as the
      // responsible employee are kept. With the default of 0, only RespEmployee_ID 0 matches.
      _commandLine += "SET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(varchar(15), @EmployeeID)\n";
      // Ties on start time are broken by status, employee and resource, then by patient name and
      // number.
      _commandLine += "SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo'\n";
      _commandLine += "\n";
      // The period query also names Booking as B, so the same @Where text applies to it unchanged.
      // Because that filter tests B columns, periods with no matching booking drop out despite the
      // left join.
      _commandLine += "SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID'\n";
      _commandLine += "SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd'\n";
      _commandLine += "\n";
      _commandLine += "\n";
      // The two statements run as one batch, so the caller gets the bookings first and their
      // periods, ordered by start and end, second.
      _commandLine += "SET @SelectTodayList =  @Select + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod\n";
      _commandLine += "\n";
      _commandLine += "--print @SelectTodayList\n";
      _commandLine += "EXEC sp_executesql @SelectTodayList\n";
      _commandLine += "\n";
      _commandLine += "RETURN\n";
      sp.CommandLine = _commandLine;
      return (sp);
    }

    /// <summary>
    /// Builds a SelectTodayList procedure with the same parameters, filter, ordering and two result
    /// sets as SelectTodayList1124, but its DentalRecord count uses a window tied to each booking's
    /// start.
    /// </summary>
    [OpusDB("SelectTodayList", 2240, OpusAppVer.Opus60, 1124, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1194)]
    public SP SelectTodayList1194()
    {
      SP sp = new SP("SelectTodayList", OpusAppVer.Opus60, 1124, "", OpusAppVer.Opus60, 1194);
      _commandLine = "";
      _commandLine += "   CREATE PROCEDURE dbo.SelectTodayList\n";
      _commandLine += "@GetDate DateTime = null,\n";
      _commandLine += "@EmployeeID int = 0\n";
      _commandLine += "AS \n";
      _commandLine += "/* \n";
      _commandLine += "Returns: \n";
      _commandLine += "Table 	Booking \n";
      _commandLine += "*/ \n";
      _commandLine += "SET NOCOUNT ON; \n";
      _commandLine += "\n";
      _commandLine += "DECLARE @FromDateText varchar(25)\n";
      _commandLine += "DECLARE @ToDateText varchar(25)\n";
      _commandLine += "DECLARE @Select varchar(2000)\n";
      _commandLine += "DECLARE @SelectPeriod varchar(1000)\n";
      _commandLine += "DECLARE @OrderBy varchar(1000)\n";
      _commandLine += "DECLARE @Where varchar(1000)\n";
      _commandLine += "DECLARE @SelectTodayList nvarchar(2000)\n";
      _commandLine += "DECLARE @OrderByPeriod varchar(1000)\n";
      _commandLine += "\n";
      _commandLine += "SET @FromDateText = CONVERT(varchar(8), @GetDate, 112) + ' 00:00:00'\n";
      _commandLine += "SET @ToDateText = CONVERT(varchar(8), @GetDate, 112) + ' 23:59:59'\n";
      _commandLine += "\n";
      // DentalRecord counts journal rows dated from the booking's start to the end of its day, or
      // anywhere in that day when PatientHasArrived is not null. For a booking at 10:00, an entry
      // at 11:30 always counts, while an entry at 09:00 counts only when PatientHasArrived is set.
      _commandLine += "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride, Convert(varchar, C.CustomerNo) + '' '' + ISNULL(C.FirstName + '' '', '''') + ISNULL(C.LastName, '''') AS Patient, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.Title + '' ''  , '''') + ISNULL(E.FirstName + '' '', '''') + ISNULL(E.LastName, '''') as DisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND (Dato BETWEEN B.Start AND  '  + '''' + @ToDateText + '''' + ' OR(DATO BETWEEN '   + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + '''' + '  AND not PatientHasArrived is null)))  AS DentalRecord  '\n";
      _commandLine += "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Patient AS C ON B.Actor_ID = C.ActorID '\n";
      // As in SelectTodayList1124, this filter is reused for the period query, where B again names
      // Booking.
      _commandLine += "SET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(varchar(15), @EmployeeID)\n";
      _commandLine += "SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo'\n";
      _commandLine += "\n";
      _commandLine += "SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID'\n";
      _commandLine += "SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd'\n";
      _commandLine += "\n";
      _commandLine += "\n";
      _commandLine += "SET @SelectTodayList =  @Select + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod\n";
      _commandLine += "\n";
      _commandLine += "--print @SelectTodayList\n";
      _commandLine += "EXEC sp_executesql @SelectTodayList\n";
      _commandLine += "\n";
      _commandLine += "RETURN\n";
      sp.CommandLine = _commandLine;
      return (sp);
    }


    /// <summary>
    /// Builds a SelectTodayList procedure that selects bookings by employee or by business, reads
    /// names from display columns of Customer and Employee, and leaves out bookings with no actor.
    /// </summary>
    [OpusDB("SelectTodayList", 2240, OpusAppVer.Opus60, 1194, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1238)]
    public SP SelectTodayList1238()
    {



      SP sp = new SP("SelectTodayList", OpusAppVer.Opus60, 1194, "", OpusAppVer.Opus60, 1238);
      _commandLine = "";
      _commandLine += "CREATE PROCEDURE dbo.SelectTodayList\n";
      _commandLine += "@GetDate DateTime = null,\n";
      // @SelectionType has no default, so every caller must pass it. @ActorID holds an employee ID
      // or a business ID, depending on @SelectionType.
      _commandLine += "@SelectionType int,\n";
      _commandLine += "@ActorID int = 0\n";
      _commandLine += "AS \n";
      _commandLine += "/* \n";
      _commandLine += "Returns: \n";
      _commandLine += "Table 	Booking \n";
      _commandLine += "*/ \n";
      _commandLine += "SET NOCOUNT ON; \n";
      _commandLine += "\n";
      _commandLine += "DECLARE @FromDateText varchar(25)\n";
      _commandLine += "DECLARE @ToDateText varchar(25)\n";
      _commandLine += "DECLARE @Select varchar(2000)\n";
      _commandLine += "DECLARE @SelectPeriod varchar(1000)\n";
      _commandLine += "DECLARE @OrderBy varchar(1000)\n";
      _commandLine += "DECLARE @Where varchar(1000)\n";
      _commandLine += "DECLARE @SelectTodayList nvarchar(2000)\n";
      _commandLine += "DECLARE @OrderByPeriod varchar(1000)\n";
      _commandLine += "\n";
      _commandLine += "SET @FromDateText = CONVERT(varchar(8), @GetDate, 112) + ' 00:00:00'\n";
      _commandLine += "SET @ToDateText = CONVERT(varchar(8), @GetDate, 112) + ' 23:59:59'\n";
      _commandLine += "\n";
      // The customer's displayed name and personal number come back as separate columns.
      // EmployeeDisplayedName is the zero-padded three-character employee number, a space, and the
      // employee's DisplayedName, or nothing if that is null. DentalRecord uses the window from
      // the booking's start to the end of the day, widened to the whole day when PatientHasArrived
      // is not null.
      _commandLine += "SET @Select = N'SELECT B.BookingID, B.RespEmployee_ID, B.Resource_ID,  B.Actor_ID,  B.Start, B.[Description], R.ResourceName, B.Duration, B.Status, B.PatientHasArrived, C.Home, C.[Work], C.Mobile, '''' AS Pride,  C.CustomerNo , C.DisplayedName  AS CustomerDisplayedName,C.DisplayedPersonalNo, RIGHT(''000'' + Convert(varchar, E.EmployeeNo), 3) + '' '' + ISNULL(E.DisplayedName, '''')  as EmployeeDisplayedName, (Select Count(*) From Journal Where Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND PID= B.Actor_ID AND (Dato BETWEEN B.Start AND  '  + '''' + @ToDateText + '''' + ' OR(DATO BETWEEN '   + '''' + @FromDateText + '''' + ' AND ' + '''' + @ToDateText + '''' + '  AND not PatientHasArrived is null)))  AS DentalRecord  '\n";
      // Customer supplies the patient columns, joined on B.Actor_ID, so Home, Work, Mobile and
      // CustomerNo are read from that table.
      _commandLine += "SET @Select = @Select + N' FROM Booking AS B LEFT JOIN Resource AS R ON B.Resource_ID = R.ResourceID LEFT JOIN Employee AS E ON B.RespEmployee_ID = E.ActorID LEFT JOIN Customer AS C ON B.Actor_ID = C.ActorID '\n";
      // Only the value 1 selects by employee. Any other value takes the business branch, and so
      // does null, because the comparison is then not true.
      _commandLine += "IF (@SelectionType = 1)\n";
      // Both branches add Not B.Actor_ID is null, so bookings with no customer are left out of
      // both result sets.
      _commandLine += "	SET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID = ' + CONVERT(varchar(15), @ActorID)\n";
      _commandLine += "ELSE\n";
      // Here @ActorID is a business ID, and the booking's responsible employee must be linked to
      // it in lnkEmployeeBusiness. IN only tests membership, so DISTINCT does not change which
      // bookings match.
      _commandLine += "	SET @Where = ' WHERE B.Start BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''' AND Not B.Actor_ID is null AND B.Status IN (1, 2) AND B.RespEmployee_ID in (SELECT DISTINCT Employee_ID FROM lnkEmployeeBusiness WHERE Business_ID =  ' + CONVERT(VarChar(15), @ActorID) + ' ) '  \n";
      _commandLine += "\n";
      // The order uses C.LastName and C.FirstName even though the select list shows only the
      // customer's DisplayedName.
      _commandLine += "SET @OrderBy = N' ORDER BY B.Start, B.Status, B.RespEmployee_ID, B.Resource_ID, C.LastName, C.FirstName, C.CustomerNo'\n";
      _commandLine += "\n";
      _commandLine += "SET @SelectPeriod = N' SELECT * FROM Period LEFT JOIN Booking AS B ON Period.Booking_ID = B.BookingID'\n";
      _commandLine += "SET @OrderByPeriod = N' ORDER BY PeriodStart, PeriodEnd'\n";
      _commandLine += "\n";
      _commandLine += "\n";
      // The final text is assembled and run as in the other SelectTodayList builders, with
      // bookings first and then their periods.
      _commandLine += "SET @SelectTodayList =  @Select + @Where + @OrderBy + @SelectPeriod + @Where + @OrderByPeriod\n";
      _commandLine += "\n";
      _commandLine += "--print @SelectTodayList\n";
      _commandLine += "EXEC sp_executesql @SelectTodayList\n";
      _commandLine += "\n";
      _commandLine += "RETURN			\n";
      sp.CommandLine = _commandLine;
      return (sp);
    }
  }
}
