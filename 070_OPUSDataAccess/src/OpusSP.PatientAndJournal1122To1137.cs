/*
 * Builds SP objects that hold the CREATE PROCEDURE text for several SQL Server stored procedures:
 * recall setup, a single employee, lookup lists for office, business, employee and team data,
 * journal rows, customer-number allocation and patient insertion. Each method is tagged with an
 * OpusDB attribute and creates an SP under the procedure's name. It then resets the shared
 * _commandLine field, appends the script one line at a time, and copies the finished text into
 * CommandLine before returning the SP. The methods only produce script text and run nothing
 * against a database. The generated InsertPatient script calls SelectNewCustomerNo and
 * SelectPatientByID by name, and the recall script calls three list procedures, so those
 * procedures must exist when these scripts are executed.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;
using System.Data.Sql;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region Skapa SelectRecallSetupByPatientID

        /// <summary>
        /// The attribute's first argument matches the procedure name given to SP below, and its
        /// last number matches the method-name suffix; every builder in this class keeps that
        /// pairing.
        /// </summary>
        [OpusDB("SelectRecallSetupByPatientID", 5600, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1122)]
        public SP SelectRecallSetupByPatientID1122()
        {
            SP mySP = new SP("SelectRecallSetupByPatientID", OpusAppVer.Opus60, 0, "");

            // _commandLine is a field shared by all the builders, so it is cleared first to keep
            // text left by an earlier call from being prepended to this script.
            _commandLine = "";
            _commandLine += "			CREATE PROCEDURE dbo.SelectRecallSetupByPatientID\n";
            _commandLine += "/*\n";
            _commandLine += "Returns tables:\n";
            _commandLine += "Recall\n";
            _commandLine += "RecallSetting\n";
            _commandLine += "RecallTimeDesires\n";
            _commandLine += "\n";
            _commandLine += "Employees, Companies, Bookingmodels\n";
            _commandLine += "\n";
            _commandLine += "	(\n";
            _commandLine += "		\n";
            _commandLine += "	)\n";
            _commandLine += "*/\n";
            _commandLine += "@patientID int\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "	SET NOCOUNT ON\n";
            // Result sets come back in this order: Recall, RecallSetting, RecallTimeDesires,
            // lnkRecallPatient, then the three list procedures. A caller that reads them by
            // position depends on this order, so inserting or removing a SELECT shifts every later
            // set.
            _commandLine += "	SELECT * FROM Recall where Patient_ID = @patientID;\n";
            _commandLine += "	SELECT * FROM RecallSetting where Patient_ID = @patientID;\n";
            _commandLine += "	\n";
            // Time desires are reached through the patient's RecallSetting rows by matching
            // RecallSetting_GUID to RecallSettingGUID. A patient with no settings gets an empty
            // third result set rather than a missing one.
            _commandLine += "	SELECT * FROM RecallTimeDesires where RecallSetting_GUID IN (\n";
            _commandLine += "		SELECT RecallSettingGUID FROM RecallSetting where Patient_ID = @patientID)\n";
            _commandLine += "		\n";
            // A link row is returned whether the patient is stored as Patient_ID1 or Patient_ID2,
            // so links recorded in either direction are found.
            _commandLine += "	SELECT * FROM lnkRecallPatient where Patient_ID1 = @patientID OR Patient_ID2 = @patientID;\n";
            _commandLine += "	\n";
            // These nested calls add unfiltered employee, business and booking-model lists after
            // the patient-specific tables; @patientID does not reach them.
            _commandLine += "	EXEC SelectEmployeeList;\n";
            _commandLine += "	\n";
            _commandLine += "	EXEC SelectBusinessList;\n";
            _commandLine += "	\n";
            _commandLine += "	EXEC SelectBookingModelList;\n";
            _commandLine += "	\n";
            _commandLine += "	RETURN \n";

            // Only the text stored in CommandLine travels with the returned SP, so any script
            // change must happen before this assignment.
            mySP.CommandLine = _commandLine;
            return mySP;    
        }
        #endregion
        #region Skapa SelectEmployeeByID
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1125)]
        public SP SelectEmployeeByID1125()
        {
            SP mySP = new SP("SelectEmployeeByID", OpusAppVer.Opus60, 0, "");

            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE dbo.SelectEmployeeByID \n";
            _commandLine += "@EmployeeID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Employee \n";
            _commandLine += "*/ \n";
            // EmployeeNo is zero-padded to three characters by prefixing '000' and keeping the
            // rightmost three: 7 becomes '0007', then '007'.
            _commandLine += "	SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('000' + Convert(varchar, EmployeeNo), 3) as EmployeeNo, \n";
            _commandLine += "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, \n";
            _commandLine += "	Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\n";
            _commandLine += " DisplayedName, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, EmployeeID, \n";
            // The checksum is built from only these six columns, so edits to any other Employee
            // column leave [CheckSum] unchanged.
            _commandLine += "	CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "	FROM  Employee \n";
            // Exactly one ActorID is matched; an unknown @EmployeeID yields an empty result set
            // rather than an error.
            _commandLine += "	WHERE ActorID = @EmployeeID \n";
            _commandLine += "RETURN\n";

            mySP.CommandLine = _commandLine;
            return mySP;   
        }
        #endregion
        #region Skapa SelectMainDataControlFiller
        [OpusDB("SelectMainDataControlFiller", 560, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1127)]
        public SP SelectMainDataControlFiller1127()
        {
            SP mySP = new SP("SelectMainDataControlFiller", OpusAppVer.Opus60, 0, "");

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n";
            // @Quitted is caller-supplied text that is prepended to the names of employees whose
            // RegQuitted is set.
            _commandLine += "@Quitted varchar(50)\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table    Office \n";
            _commandLine += "Table    Business \n";
            _commandLine += "Table    Employee \n";
            _commandLine += "Table    OfficeEmployee \n";
            _commandLine += "Table 	BusinessEmployee \n";
            _commandLine += "Table 	Team \n";
            _commandLine += "Table	Enterprise\n";
            _commandLine += "Table	EnterpriseBusiness\n";
            _commandLine += "Table	TeamEmployee\n";
            _commandLine += "Table	User\n";
            _commandLine += "*/ \n";
            // The script returns ten result sets in the order of the header list, and callers
            // reading them by position rely on that order.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "	SELECT OfficeID, OfficeName  \n";
            _commandLine += "	FROM Office \n";
            _commandLine += "	ORDER BY OfficeName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT ActorID, CompanyName, BusinessLicenseID  \n";
            _commandLine += "	FROM Business  \n";
            _commandLine += "	ORDER BY CompanyName \n";
            _commandLine += "\n";
            // Each name part is wrapped as ISNULL(part + ' ', ''), so a NULL title or first name
            // drops out together with its trailing space. For example, EmployeeNo 7 with no title,
            // first name A and last name B gives DisplayedName '007 A B'. If RegQuitted is set,
            // @Quitted is placed in front and the quit date in style 101 (mm/dd/yyyy) is appended.
            _commandLine += "	SELECT ActorID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "		, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, RegQuitted \n";
            _commandLine += "	FROM Employee  \n";
            // Active employees (RegQuitted NULL, key 0) sort before quitted ones (key 1), and each
            // group is ordered by DisplayedName.
            _commandLine += "	ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT ActorID,Office_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "		, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, RegQuitted \n";
            // With the left join, an employee linked to no office still appears once with a NULL
            // Office_ID, and an employee linked to several offices appears once per office.
            _commandLine += "	FROM (Employee LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n";
            _commandLine += "	ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT Employee_ID,Business_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "		, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, RegQuitted \n";
            // Here the link table drives the join, so a link row whose employee is missing still
            // appears, with NULL name columns.
            _commandLine += "	FROM (lnkEmployeeBusiness LEFT JOIN Employee ON ActorID = Employee_ID) \n";
            _commandLine += "	ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT TeamID, TeamName  \n";
            _commandLine += "	FROM Team \n";
            _commandLine += "	ORDER BY TeamName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT ActorID, CompanyName  \n";
            _commandLine += "	FROM Enterprise \n";
            _commandLine += "	ORDER BY CompanyName \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "	SELECT Enterprise.ActorID AS Enterprise_ID, Business.ActorID AS Business_ID, Business.CompanyName, BusinessLicenseID\n";
            // An enterprise with no businesses yields one row with NULL Business_ID, CompanyName
            // and BusinessLicenseID.
            _commandLine += "	FROM (Enterprise LEFT JOIN Business ON Enterprise.ActorID = Business.Enterprise_ID) \n";
            _commandLine += "	ORDER BY Business.CompanyName \n";
            _commandLine += "\n";
            // Unlike the other employee sets, this team set returns no FullName column and no
            // separate Title column; the title appears only inside DisplayedName.
            _commandLine += "	SELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "		, FirstName, LastName, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, RegQuitted \n";
            _commandLine += "	FROM lnkTeamEmployee LEFT JOIN Employee ON Employee_ID = ActorID\n";
            _commandLine += "	ORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "	SELECT UserID, ShortName\n";
            // User is bracketed because it is a reserved word in T-SQL.
            _commandLine += "	FROM [User]\n";
            _commandLine += "	ORDER BY ShortName \n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            mySP.CommandLine = _commandLine;
            return mySP;            
        }
        #endregion
        #region Skapa SelectJournalDataByPatientID
        [OpusDB("SelectJournalDataByPatientID", 2231, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1128)]
        public SP SelectJournalDataByPatientID1128()
        {
            // This overload passes further values that repeat the attribute's trailing version and
            // number; the third argument is non-zero here, unlike in the first three builders.
            SP mySP = new SP("SelectJournalDataByPatientID", OpusAppVer.Opus60, 1090, "", OpusAppVer.Opus60, 1128);

            _commandLine = "";
            _commandLine += "\n";
            _commandLine += "            CREATE PROCEDURE dbo.SelectJournalDataByPatientID \n";
            _commandLine += "            (\n";
            _commandLine += "            @PatientID int\n";
            _commandLine += "            )\n";
            _commandLine += "            AS	\n";
            // SET NOCOUNT ON is commented out in the generated script, so row-count messages are
            // still sent to the client.
            _commandLine += "            /* SET NOCOUNT ON */ \n";
            // Every Journal column is returned for rows whose PID equals @PatientID, in no
            // guaranteed order, since there is no ORDER BY.
            _commandLine += "            select * from Journal where PID = @PatientID	\n";
            _commandLine += "\n";
            _commandLine += "            RETURN\n";
            _commandLine += "\n";

            mySP.CommandLine = _commandLine;
            return mySP;  
        }
        #endregion
        #region Skapa SelectNewCustomerNo
        [OpusDB("SelectNewCustomerNo", 135, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1137)]
        public SP SelectNewCustomerNo1137()
        {
            SP mySP = new SP("SelectNewCustomerNo", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1137);

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectNewCustomerNo\n";
            // @CustomerNo is both input and output. The search loop runs only when it arrives as 0
            // or NULL; any other value is returned unchanged.
            _commandLine += "@CustomerNo int out,\n";
            _commandLine += "@ActorType int\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "CustomerNo\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "DECLARE @Max int\n";
            _commandLine += "DECLARE @Min int\n";
            _commandLine += "DECLARE @Patient_cursor CURSOR\n";
            _commandLine += "DECLARE @StartNo int\n";
            _commandLine += "DECLARE @Correct int\n";
            _commandLine += "\n";
            // ActorType 1 or 2 searches upward in the window 1..1000 with step +1. Any other type
            // searches the window -1000..-1 with step -1. @StartNo stands in for a NULL CustomerNo
            // in the first candidate query.
            _commandLine += "if(@ActorType = 1 or @ActorType = 2)\n";
            _commandLine += "begin\n";
            _commandLine += "	SET @Max = 1000\n";
            _commandLine += "	SET @Min = 1\n";
            _commandLine += "	SET @StartNo = 2\n";
            _commandLine += "	SET @Correct = 1\n";
            _commandLine += "end\n";
            _commandLine += "else\n";
            _commandLine += "begin\n";
            _commandLine += "	SET @Max = -1\n";
            _commandLine += "	SET @Min = -1000\n";
            _commandLine += "	SET @StartNo = -2\n";
            _commandLine += "	SET @Correct = -1\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "	WHILE (@CustomerNo = 0 OR @CustomerNo IS NULL)\n";
            _commandLine += "	BEGIN\n";
            _commandLine += "		SET @Patient_cursor = CURSOR LOCAL SCROLL FOR\n";
            // The first candidate set is one step below each existing number; a NULL CustomerNo
            // gives @StartNo - @Correct, which is 1 for the positive window and -1 for the
            // negative one.
            _commandLine += "			SELECT  ISNULL(CustomerNo, @StartNo) - @Correct AS NewNumber\n";
            _commandLine += "			FROM CustomerActor\n";
            _commandLine += "			WHERE ISNULL(CustomerNo, @StartNo) - @Correct\n";
            // The inner SELECT is limited by BETWEEN, which leaves out NULL CustomerNo rows. A
            // NULL in the NOT IN list would otherwise make the test unknown for every candidate
            // and return nothing.
            _commandLine += "			NOT IN (SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
            _commandLine += "			AND ISNULL(CustomerNo, @StartNo) - @Correct BETWEEN @Min AND @Max\n";
            _commandLine += "			UNION\n";
            // The second candidate set is one step above each existing number; a NULL CustomerNo
            // counts as 0 here, giving 1 or -1.
            _commandLine += "			SELECT  ISNULL(CustomerNo, 0) + @Correct as NewNumber\n";
            _commandLine += "			FROM CustomerActor\n";
            _commandLine += "			WHERE ISNULL(CustomerNo, 0) + @Correct\n";
            _commandLine += "			NOT IN (SELECT CustomerNo FROM CustomerActor WHERE CustomerNo BETWEEN @Min  AND @Max)\n";
            _commandLine += "			AND ISNULL(CustomerNo, 0) + @Correct BETWEEN @Min AND @Max\n";
            // Ascending order makes the first fetched row the lowest free candidate. With numbers
            // {1,2,3,5} and step +1, the candidates are {4} and {4,6}, so 4 is chosen. With
            // {-1,-2} and step -1, the only in-range candidate is -3.
            _commandLine += "			ORDER BY NewNumber\n";
            _commandLine += "\n";
            _commandLine += "		OPEN @Patient_cursor\n";
            _commandLine += "		--Get the first one in the sorted list\n";
            _commandLine += "		FETCH NEXT FROM @Patient_cursor INTO @CustomerNo\n";
            // When no candidate exists, for example when CustomerActor is empty, the result
            // becomes @Correct, which is 1 or -1.
            _commandLine += "		if(@@FETCH_STATUS <> 0)\n";
            _commandLine += "			SET @CustomerNo = @Correct\n";
            _commandLine += "\n";
            // The cursor variable is assigned anew on each pass, so it is closed and deallocated
            // here before the next assignment.
            _commandLine += "		CLOSE @Patient_cursor\n";
            _commandLine += "		DEALLOCATE @Patient_cursor\n";
            _commandLine += "\n";
            // The window is moved 1000 further in the search direction before the WHILE condition
            // is checked again.
            _commandLine += "		SET @Min = @Max	\n";
            _commandLine += "		if(@ActorType = 1 or @ActorType = 2)\n";
            _commandLine += "		begin SET @Max = @Max + 1000 end\n";
            _commandLine += "		else\n";
            _commandLine += "		begin SET @Max = @Max - 1000 end\n";
            _commandLine += "	END\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            mySP.CommandLine = _commandLine;
            return mySP;  
        }
        #endregion
        #region Skapa InsertPatient
        [OpusDB("InsertPatient", 485, OpusAppVer.Opus60, 1105, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1137)]
        public SP InsertPatient1137()
        {
            SP mySP = new SP("InsertPatient", OpusAppVer.Opus60, 1105, "", OpusAppVer.Opus60, 1137);

            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE dbo.InsertPatient\n";
            _commandLine += "(\n";
            // @PatientID returns the new MainActor identity, which also keys the CustomerActor,
            // PatientActor, Address and Phone rows.
            _commandLine += "	@PatientID int output,\n";
            // @SetCustomerNo defaults to 1, so a number is allocated unless the caller passes 0.
            _commandLine += "	@SetCustomerNo bit = 1,\n";
            _commandLine += "	@RespEmployee_ID int,\n";
            _commandLine += "	@RespBusiness_ID int,\n";
            _commandLine += "	@Country varchar(50),\n";
            _commandLine += "	@RegDate smalldatetime = null,\n";
            _commandLine += "	@RevDate smalldatetime = null,	\n";
            _commandLine += "	@CustomerNo int = null, \n";
            _commandLine += "	@CompanyName varchar(50),\n";
            _commandLine += "	@OrgNo varchar(50),\n";
            _commandLine += "	@Title varchar(20),\n";
            _commandLine += "	@FirstName varchar(50),\n";
            _commandLine += "	@LastName varchar(50),\n";
            _commandLine += "	@Initials varchar(5),\n";
            _commandLine += "	@BirthDate smalldatetime,\n";
            _commandLine += "	@PersonalNo varchar(40),\n";
            _commandLine += "	@Sex tinyint,\n";
            _commandLine += "	@Active bit,\n";
            _commandLine += "	@Quitted smalldatetime,\n";
            _commandLine += "	@Moved smalldatetime,\n";
            _commandLine += "	@Deceased smalldatetime,\n";
            _commandLine += "	@Notes varchar(2000),\n";
            _commandLine += "	@CreationType tinyint,\n";
            _commandLine += "	@Profession varchar(50),\n";
            _commandLine += "	@HaveNBActor bit,\n";
            _commandLine += "	@Protected bit,\n";
            _commandLine += "	@Email varchar(50),\n";
            _commandLine += "	@Anestesia bit,\n";
            _commandLine += "	@SMS bit,\n";
            _commandLine += "	@Address1 varchar(50),\n";
            _commandLine += "	@Address2 varchar(50),\n";
            _commandLine += "	@PostalCode varchar(10),\n";
            _commandLine += "	@City varchar(50),\n";
            _commandLine += "	@MunicipalityCode varchar(4),\n";
            _commandLine += "	@AddressDiffer bit,\n";
            _commandLine += "	@Home varchar(30), \n";
            _commandLine += "	@Work varchar(30), \n";
            _commandLine += "	@Fax varchar(30), \n";
            _commandLine += "	@Mobile varchar(30), \n";
            _commandLine += "	@NBHealth bit,\n";
            _commandLine += "	@BoxNo varchar(5),\n";
            _commandLine += "	@OrthoRecord bit,\n";
            _commandLine += "	@OrthoRetention bit,\n";
            _commandLine += "	@OrthoActive bit,\n";
            _commandLine += "	@EconomicResp_ID int,\n";
            _commandLine += "	@ShowPhone_ID int,\n";
            _commandLine += "	@AccountNumber VarChar(20),\n";
            _commandLine += "	@SocialSecurityOfficeNo VarChar(16)\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "--DECLARE @CustomerNo int\n";
            _commandLine += "--Declare @ActorID int \n";
            // With XACT_ABORT ON, a run-time error in any statement below rolls back the whole
            // transaction, so no partial patient is left in the database.
            _commandLine += "SET XACT_ABORT ON\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "if(@SetCustomerNo > 0)\n";
            _commandLine += "BEGIN\n";
            // ActorType 1 selects the positive number window. SelectNewCustomerNo searches only
            // when @CustomerNo is 0 or NULL, so a number supplied by the caller is kept. With
            // @SetCustomerNo = 0, @CustomerNo is stored exactly as passed, which is NULL by
            // default.
            _commandLine += "	EXEC SelectNewCustomerNo @CustomerNo output, 1\n";
            _commandLine += "	Set @CustomerNo = @CustomerNo\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // Omitted registration and revision dates default to the current server time.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "if (@RevDate is null)  set @RevDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "--Declare @PatientID int \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO MainActor\n";
            _commandLine += "                      (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber)\n";
            // ActorType is fixed at 1 for every patient created here, which matches the type
            // passed to SelectNewCustomerNo.
            _commandLine += "VALUES     (1, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @CompanyName, @OrgNo, @Profession, @AccountNumber);\n";
            _commandLine += "\n";
            // @@Identity holds the latest identity value generated in the session, so it is read
            // immediately after the MainActor insert, before any other insert runs.
            _commandLine += "set @PatientID = @@Identity\n";
            _commandLine += "\n";
            // CustomerActor and PatientActor reuse the MainActor ID as their ActorID, so MainActor
            // must be inserted first.
            _commandLine += "INSERT INTO CustomerActor\n";
            _commandLine += "                      (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected, SocialSecurityOfficeNo)\n";
            _commandLine += "VALUES     (@PatientID, @RespEmployee_ID, @RespBusiness_ID, @CustomerNo, @Protected, @SocialSecurityOfficeNo);\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO PatientActor\n";
            _commandLine += "                      (ActorID, RegQuitted, RegMoved, RegDeceased, AnaesthesiaWanted, NBHealth, SMS, BoxNo, OrthoRecord, OrthoRetention, OrthoActive, EconomicResp_ID, ShowPhone_ID)\n";
            _commandLine += "VALUES     (@PatientID,@Quitted, @Moved, @Deceased,  @Anestesia, @NBHealth, @SMS, @BoxNo,@OrthoRecord, @OrthoRetention, @OrthoActive, @EconomicResp_ID, @ShowPhone_ID);\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // An address row is written only when Address1, PostalCode or City is non-NULL.
            // Address2 or MunicipalityCode alone creates no row. The row gets Priority 1 and an
            // empty Name.
            _commandLine += "if (@Address1 is not null OR @PostalCode is not null OR @City is not null) begin\n";
            _commandLine += "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @PatientID)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            // Each non-NULL number becomes its own Phone row with Priority 1: Home uses
            // PhoneType_ID 2, Work 1, Fax 3 and Mobile 4. An empty string is not NULL, so it still
            // produces a row.
            _commandLine += "if (@Home is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Home, 2, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Work is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Work, 1, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Fax is not null ) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Fax, 3, 1)\n";
            _commandLine += "end\n";
            _commandLine += "if (@Mobile is not null) begin\n";
            _commandLine += " INSERT INTO Phone (Actor_ID, DisplayedNumber, PhoneType_ID, Priority) VALUES(@PatientID, @Mobile, 4, 1)\n";
            _commandLine += "end\n";
            _commandLine += "\n";
            _commandLine += "--Exec SelectPatientByID @PatientID\n";
            // Committing here makes the new rows visible before the final read.
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "--set @PatientID = @PatientID\n";
            _commandLine += "\n";
            _commandLine += "--select @PatientID as ActorID\n";
            _commandLine += "\n";
            _commandLine += "--set @PatientID = @@Identity\n";
            _commandLine += "--SELECT @@Identity \n";
            // SelectPatientByID runs after the commit, and its result sets are what the caller
            // receives in addition to the @PatientID output value.
            _commandLine += "  Exec SelectPatientByID @PatientID\n";

            mySP.CommandLine = _commandLine;
            return mySP;  
        }
        #endregion


    }
}
