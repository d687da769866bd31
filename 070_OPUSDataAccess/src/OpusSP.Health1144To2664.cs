/*
 * Builds the CREATE PROCEDURE text for successive versions of SQL Server stored procedures that
 * insert and update health records and their properties, read a business by ID or by employee, and
 * return ordered lookup lists of offices, businesses, employees, teams, enterprises and users.
 * Each builder clears the shared _commandLine field and appends the procedure text line by line.
 * It then copies the finished string into a new SP tagged with the procedure name and a start and
 * end version/build pair, and returns that SP. Several builders share one procedure name with
 * consecutive build ranges, such as InsertHealthProp running from build 0 to 2426 and then from
 * 2426 to 2664. Because _commandLine is shared, builders on one instance must run one at a time.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess {
    partial class OpusSP {
        //this is what we use when storing objects to DB
        /// <summary>
        /// Each builder returns the full CREATE PROCEDURE text for one version of a stored
        /// procedure, along with the version pair it is tagged with. InsertHealth only has this one
        /// version, which adds the general practitioner name and HPR columns.
        /// </summary>
        [OpusDB("InsertHealth", 200, OpusAppVer.Opus71, 2007, OpusBuild.General, OpusAppVer.Opus71, 2426)]
        public SP InsertHealth2426() {
            // The start pair here is Opus71 build 2007 and the end pair is Opus71 build 2426, the
            // same pairs the attribute above carries.
            SP sp = new SP("InsertHealth", OpusAppVer.Opus71, 2007, "", OpusAppVer.Opus71, 2426);
            
            // Clearing the shared field first matters. Without it, this text would be appended to
            // whatever the previous builder left there, and the string would hold two CREATE
            // statements.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[InsertHealth]\n";
            _commandLine += "(\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@User_ID int,\n";
            // smalldatetime keeps only whole minutes, so any seconds in the passed value are
            // rounded to the nearest minute when stored.
            _commandLine += "@RegDate smalldatetime,\n";
            _commandLine += "@SignEmployee_ID int,\n";
            _commandLine += "@SignDate smalldatetime,\n";
            // Parameters declared with = null may be left out, and NULL is then inserted.
            // @Patient_ID through @SignDate, @Cave and @Locked have no default, so leaving any of
            // them out makes the call fail, although an explicit NULL is still accepted.
            _commandLine += "@MedicalTreatment bit          = null,\n";
            _commandLine += "@MTNotes varchar(400)         = null,\n";
            // tinyint accepts 0 to 255. A value outside that range makes the call fail with a
            // conversion error before the insert runs.
            _commandLine += "@StateOfHealth tinyint         = null,\n";
            _commandLine += "@Cave bit,\n";
            _commandLine += "@UseOfMedication varchar(500) = null,\n";
            _commandLine += "@Pregnant varchar(10)         = null,\n";
            _commandLine += "@LastTreatment varchar(15)    = null,\n";
            _commandLine += "@VisitCause varchar(200)      = null,\n";
            _commandLine += "@Notes varchar(2000)          = null,\n";
            // A value longer than a declared varchar length is cut silently when bound to the
            // parameter. A 30-character practitioner name is stored as its first 25 characters.
            _commandLine += "@GeneralPractitionerName varchar(25)   =null,\n";
            _commandLine += "@GeneralPractitionerHPR int    =null,\n";
            _commandLine += "@Locked bit\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // With NOCOUNT OFF, the rows-affected count of the INSERT is sent to the client ahead
            // of the result that SelectHealth returns.
            _commandLine += "SET NOCOUNT OFF;\n";
            // A NULL @RegDate is replaced with the server's current time, so the inserted row
            // always has a registration date. SignDate is stored exactly as passed, because the
            // matching line below is commented out inside the SQL.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "--if (@SignDate is null)  set @SignDate = getDate()\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO Health\n";
            _commandLine += "                       (Patient_ID, Employee_ID, User_ID,  \n";
            _commandLine += "RegDate, SignEmployee_ID, SignDate, MedicalTreatment, MTNotes,  \n";
            _commandLine += "StateOfHealth, Cave,\n";
            _commandLine += "                       UseOfMedication, Pregnant, LastTreatment,  \n";
            _commandLine += "VisitCause, Notes, GeneralPractitionerName, GeneralPractitionerHPR, Locked)\n";
            _commandLine += "VALUES     (@Patient_ID, @Employee_ID, @User_ID, @RegDate,  \n";
            _commandLine += "@SignEmployee_ID, @SignDate, @MedicalTreatment, @MTNotes,\n";
            _commandLine += "                       @StateOfHealth, @Cave, @UseOfMedication, @Pregnant,  \n";
            _commandLine += "@LastTreatment, @VisitCause, @Notes, @GeneralPractitionerName, @GeneralPractitionerHPR, @Locked)\n";
            _commandLine += "\n";
            // Reads the new record back through SelectHealth, passing the identity value the
            // INSERT generated. SQL Server resolves that procedure only when this one executes, so
            // SelectHealth must exist by then but not when this text is created.
            _commandLine += "EXEC SelectHealth @@Identity\n";
            
            // Only the finished text goes into the SP. The field keeps its value until the next
            // builder clears it.
            sp.CommandLine = _commandLine;
            return sp;
        }
        
        /// <summary>
        /// This is the first of two InsertHealthProp versions. It runs from Opus60 build 0 to
        /// Opus71 build 2426, where the next builder starts, and limits PropNB to 500 characters.
        /// </summary>
        [OpusDB("InsertHealthProp", 220, OpusAppVer.Opus60, 0, OpusBuild.General, OpusAppVer.Opus71, 2426)]
        public SP InsertHealthProp2426() {
            SP sp = new SP("InsertHealthProp", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus71, 2426);
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertHealthProp\n";
            _commandLine += "(\n";
            _commandLine += "@Health_ID int,\n";
            _commandLine += "@PropValue bit,\n";
            _commandLine += "@PropCode smallint, \n";
            _commandLine += "@PropNB varchar(500),\n";
            _commandLine += "@HealthField_ID int\n";
            _commandLine += " \n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "INSERT INTO HealthProp (Health_ID, PropValue, PropCode, PropNB, HealthField_ID )\n";
            _commandLine += "VALUES\t\t\t\t   (@Health_ID, @PropValue, @PropCode,@PropNB, @HealthField_ID)\n";
            _commandLine += "\n";
            // The inserted row is read straight back from HealthProp by matching HealthPropID to
            // @@IDENTITY, so the caller receives every column of the new property.
            _commandLine += "Select * from HealthProp where HealthPropID = @@IDENTITY\n";
            
            sp.CommandLine = _commandLine;
            return sp;
        }
        
        /// <summary>
        /// This is the second InsertHealthProp version, starting at Opus71 build 2426 where the
        /// first one ends. Apart from spacing, its only change is the wider PropNB.
        /// </summary>
        [OpusDB("InsertHealthProp", 220, OpusAppVer.Opus71, 2426, OpusBuild.General, OpusAppVer.Opus71, 2664)]
        public SP InsertHealthProp2664() {
            SP sp = new SP("InsertHealthProp", OpusAppVer.Opus71, 2426, "", OpusAppVer.Opus71, 2664);
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertHealthProp\n";
            _commandLine += "(\n";
            _commandLine += "@Health_ID int,\n";
            _commandLine += "@PropValue bit,\n";
            _commandLine += "@PropCode smallint, \n";
            // Widened from 500 to 4000 characters. A 1200-character note is kept whole here,
            // whereas the previous version silently stored only its first 500 characters.
            _commandLine += "@PropNB varchar(4000),\n";
            _commandLine += "@HealthField_ID int\n";
            _commandLine += " \n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "INSERT INTO HealthProp (Health_ID, PropValue, PropCode, PropNB, HealthField_ID )\n";
            _commandLine += "VALUES\t\t\t\t   (@Health_ID, @PropValue, @PropCode, @PropNB, @HealthField_ID)\n";
            _commandLine += "\n";
            _commandLine += "Select * from HealthProp where HealthPropID = @@IDENTITY\n";
            
            sp.CommandLine = _commandLine;
            return sp;
        }
        
        /// <summary>
        /// This is the single version of SelectBusinessByID, tagged from Opus60 build 0 to Opus60
        /// build 1144. It returns two result sets: the business data first, then image rows.
        /// </summary>
        [OpusDB("SelectBusinessByID", 270, OpusAppVer.Opus60, 0, OpusBuild.General, OpusAppVer.Opus60, 1144)]
        public SP SelectBusinessByID1144() {
            SP sp = new SP("SelectBusinessByID", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1144);
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectBusinessByID \n";
            // Both parameters default to 0, and a 0 employee ID is what selects the by-business
            // branch below. A caller that wants one business passes only @BusinessID.
            _commandLine += "@BusinessID int = 0, \n";
            _commandLine += "@Employee_ID int = 0 \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tBusiness \n";
            _commandLine += "*/ \n";
            // NOCOUNT ON suppresses row-count messages, so only the result sets reach the client.
            _commandLine += "SET NOCOUNT ON; \n";
            // A non-zero @Employee_ID lists every business linked to that employee through
            // lnkEmployeeBusiness and ignores @BusinessID for this first result. For example,
            // @Employee_ID = 12 returns one row per link of employee 12, and no rows if there are
            // no links.
            _commandLine += "if  (@Employee_ID <> 0) \n";
            // The checksum is computed over CompanyName only, so edits to any other Business
            // column leave [CheckSum] unchanged.
            _commandLine += "\tSELECT ActorID,BusinessLicenseID, TS_MainActor, RespEmployee_ID, Enterprise_ID, CompanyName, OrgNo, Active,RegDate,RevDate,Notes, BINARY_CHECKSUM(CompanyName) AS [CheckSum]\n";
            _commandLine += "\tFROM Business INNER JOIN lnkEmployeeBusiness ON ActorID = Business_ID \n";
            _commandLine += "\tWHERE Employee_ID = @Employee_ID \n";
            _commandLine += "else \n";
            // This branch returns all Business columns plus [CheckSum], while the employee branch
            // returns only the columns it lists. Code reading this first result has to cope with
            // either column set.
            _commandLine += "\tSELECT *, BINARY_CHECKSUM(CompanyName) AS [CheckSum]\n";
            _commandLine += "\tFROM Business \n";
            _commandLine += "\tWHERE ActorID = @BusinessID \n";
            _commandLine += "\n";
            // The image rows are always filtered by @BusinessID, even in the employee branch. With
            // its default of 0, they are the ImageActor rows whose ActorID is 0.
            _commandLine += "SELECT * FROM ImageActor\n";
            _commandLine += "WHERE ActorID = @BusinessID \n";
            _commandLine += "   \n";
            _commandLine += "RETURN\n";
            
            sp.CommandLine = _commandLine;
            return sp;
        }
        
        /// <summary>
        /// Tagged up to Opus60 build 1144. It takes a text prefix for quitted employees and returns
        /// ten result sets in a fixed order. Adding, removing or moving a SELECT shifts the
        /// position of every later result set.
        /// </summary>
        [OpusDB("SelectMainDataControlFiller", 560, OpusAppVer.Opus60, 1127, OpusBuild.General, OpusAppVer.Opus60, 1144)]
        public SP SelectMainDataControlFiller1144() {
            SP sp = new SP("SelectMainDataControlFiller", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1144);
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectMainDataControlFiller \n";
            // @Quitted has no default and is put in front of the names of employees whose
            // RegQuitted is set. As a varchar(50), a longer prefix is cut to 50 characters.
            _commandLine += "@Quitted varchar(50)\n";
            _commandLine += "AS \n";
            // The Returns block inside the SQL names the ten result sets in the same order as the
            // SELECTs below produce them.
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table    Office \n";
            _commandLine += "Table    Business \n";
            _commandLine += "Table    Employee \n";
            _commandLine += "Table    OfficeEmployee \n";
            _commandLine += "Table \tBusinessEmployee \n";
            _commandLine += "Table \tTeam \n";
            _commandLine += "Table\tEnterprise\n";
            _commandLine += "Table\tEnterpriseBusiness\n";
            _commandLine += "Table\tTeamEmployee\n";
            _commandLine += "Table\tUser\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // Offices, businesses, teams, enterprises and users come back as plain lists sorted by
            // their name column.
            _commandLine += "\tSELECT OfficeID, OfficeName  \n";
            _commandLine += "\tFROM Office \n";
            _commandLine += "\tORDER BY OfficeName \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT ActorID, CompanyName, BusinessLicenseID  \n";
            _commandLine += "\tFROM Business  \n";
            _commandLine += "\tORDER BY CompanyName \n";
            _commandLine += "\n";
            // FullName and DisplayedName are built the same way, except that DisplayedName puts
            // the employee number first. Under the default null-concatenation setting, Title + ' '
            // is NULL when Title is NULL, so ISNULL drops the title and its space together. For
            // Title NULL, FirstName Ann, LastName Berg, EmployeeNo 7 and no RegQuitted, this gives
            // 'Ann Berg' and '007 Ann Berg'. With RegQuitted set and @Quitted = 'Q ',
            // DisplayedName becomes 'Q 007 Ann Berg' followed directly by the quit date as
            // mm/dd/yyyy.
            _commandLine += "\tSELECT ActorID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            // RIGHT('000' + number, 3) pads to three digits: 7 becomes '007' and 42 becomes '042',
            // but 1234 becomes '234' because only the last three characters are kept. A NULL
            // EmployeeNo makes this column and DisplayedName NULL.
            _commandLine += "\t\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted \n";
            _commandLine += "\tFROM Employee  \n";
            // Current employees, whose RegQuitted is NULL, sort before quitted ones. Within each
            // group every DisplayedName starts with the same prefix, so rows are ordered by the
            // zero-padded number.
            _commandLine += "\tORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT ActorID,Office_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted \n";
            // The LEFT JOIN returns an employee once per office link. An employee with no office
            // link appears once, with a NULL Office_ID.
            _commandLine += "\tFROM (Employee LEFT JOIN lnkEmployeeWorksOffice ON ActorID = Employee_ID)  \n";
            _commandLine += "\tORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT Employee_ID,Business_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as FullName, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t\t, FirstName, LastName, Title, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted \n";
            // Starting from the link table, each employee-business link gives one row. A link
            // whose Employee_ID matches no employee still appears, with NULL employee columns and
            // a NULL DisplayedName.
            _commandLine += "\tFROM (lnkEmployeeBusiness LEFT JOIN Employee ON ActorID = Employee_ID) \n";
            _commandLine += "\tORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT TeamID, TeamName  \n";
            _commandLine += "\tFROM Team \n";
            _commandLine += "\tORDER BY TeamName \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT ActorID, CompanyName  \n";
            _commandLine += "\tFROM Enterprise \n";
            _commandLine += "\tORDER BY CompanyName \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\tSELECT Enterprise.ActorID AS Enterprise_ID, Business.ActorID AS Business_ID, Business.CompanyName, BusinessLicenseID\n";
            // An enterprise without businesses still appears once, with NULL business columns. SQL
            // Server sorts those NULL CompanyName rows first in this ascending order.
            _commandLine += "\tFROM (Enterprise LEFT JOIN Business ON Enterprise.ActorID = Business.Enterprise_ID) \n";
            _commandLine += "\tORDER BY Business.CompanyName \n";
            _commandLine += "\n";
            // The team list returns DisplayedName but has no FullName or Title column, unlike the
            // other employee result sets, so code reading it cannot use those two columns.
            _commandLine += "\tSELECT Employee_ID,Team_ID, CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('000' + Convert(varchar, EmployeeNo), 3) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + CASE WHEN RegQuitted IS NULL THEN '' ELSE Convert(varchar, RegQuitted, 101) END as DisplayedName, EmployeeLicenseID\n";
            _commandLine += "\t\t, FirstName, LastName, RIGHT('000' + Convert(varchar, EmployeeNo), 3)  AS EmployeeNo,Active, ActiveLicense, RegQuitted \n";
            _commandLine += "\tFROM lnkTeamEmployee LEFT JOIN Employee ON Employee_ID = ActorID\n";
            _commandLine += "\tORDER BY CASE WHEN RegQuitted IS NULL THEN 0 ELSE 1 END, DisplayedName \n";
            _commandLine += "\n";
            _commandLine += "\tSELECT UserID, ShortName\n";
            // USER is a reserved word in T-SQL, so the table name has to be bracketed.
            _commandLine += "\tFROM [User]\n";
            _commandLine += "\tORDER BY ShortName \n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";
            
            sp.CommandLine = _commandLine;
            return sp;
        }
        
        /// <summary>
        /// This is the first UpdateHealth version, Opus60 build 0 to 1205. It overwrites every
        /// editable column of one Health row and rejects the write when the row's timestamp has
        /// changed.
        /// </summary>
        [OpusDB("UpdateHealth", 710, OpusAppVer.Opus60, 0, OpusBuild.General, OpusAppVer.Opus60, 1205)]
        public SP UpdateHealth1205() {
            SP sp = new SP("UpdateHealth", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1205);
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE [dbo].[UpdateHealth]\n";
            _commandLine += "(\n";
            _commandLine += "@HealthID int,\n";
            // @TS_Health must be the timestamp value read with the row. The server changes the
            // stored timestamp on every update, so a stale value makes the WHERE clause match
            // nothing.
            _commandLine += "@TS_Health timestamp,\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@User_ID int,\n";
            _commandLine += "@RegDate smalldatetime,\n";
            _commandLine += "@SignEmployee_ID int,\n";
            // Only @SignDate has a default, so every other parameter must be passed. Because the
            // UPDATE sets all columns, passing NULL for one clears it rather than leaving it as it
            // was.
            _commandLine += "@SignDate smalldatetime = null,\n";
            _commandLine += "@MedicalTreatment bit,\n";
            _commandLine += "@MTNotes varchar(400),\n";
            _commandLine += "@StateOfHealth tinyint,\n";
            _commandLine += "@Cave bit,\n";
            _commandLine += "@UseOfMedication varchar(500),\n";
            _commandLine += "@Pregnant varchar(10),\n";
            _commandLine += "@LastTreatment varchar(15),\n";
            _commandLine += "@VisitCause varchar(200),\n";
            _commandLine += "@Notes varchar(2000),\n";
            _commandLine += "@Invalid bit,\n";
            _commandLine += "@InvalidationReason varchar(200),\n";
            _commandLine += "@Locked bit\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "--if (@SignDate is null)  set @SignDate = getDate()\n";
            // A NULL @RegDate becomes the current time, so an update never leaves RegDate NULL.
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "UPDATE    Health\n";
            _commandLine += "SET              Patient_ID = @Patient_ID, Employee_ID = @Employee_ID,  \n";
            _commandLine += "[User_ID] = @User_ID, RegDate = @RegDate,  \n";
            _commandLine += "SignEmployee_ID = @SignEmployee_ID, SignDate = @SignDate,\n";
            _commandLine += "MedicalTreatment = @MedicalTreatment, MTNotes = @MTNotes, \n";
            _commandLine += "StateOfHealth = @StateOfHealth, Cave = @Cave, UseOfMedication = @UseOfMedication, \n";
            _commandLine += "Pregnant = @Pregnant, LastTreatment = @LastTreatment,  \n";
            _commandLine += "VisitCause = @VisitCause, Notes = @Notes, Invalid = @Invalid, \n";
            _commandLine += "InvalidationReason = @InvalidationReason, Locked = @Locked\n";
            // When the timestamp no longer matches, no row is updated and no error is raised. With
            // NOCOUNT OFF, the client sees a rows-affected count of 0.
            _commandLine += "Where HealthID = @HealthID AND TS_Health = @TS_Health\n";
            _commandLine += "\n";
            // SelectHealth runs whether or not the UPDATE matched, so the caller gets the record
            // for @HealthID as it now stands.
            _commandLine += "EXEC SelectHealth @HealthID\n";
            
            sp.CommandLine = _commandLine;
            return sp;
        }
        
        /// <summary>
        /// This is the second UpdateHealth version, Opus60 build 1205 to 1221. It is the same as
        /// the first except that the WHERE clause also requires the stored row to be unsigned.
        /// </summary>
        [OpusDB("UpdateHealth", 710, OpusAppVer.Opus60, 1205, OpusBuild.General, OpusAppVer.Opus60, 1221)]
        public SP UpdateHealth1221() {
            SP sp = new SP("UpdateHealth", OpusAppVer.Opus60, 1205, "", OpusAppVer.Opus60, 1221);
            
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE [dbo].[UpdateHealth]\n";
            _commandLine += "(\n";
            _commandLine += "@HealthID int,\n";
            _commandLine += "@TS_Health timestamp,\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@User_ID int,\n";
            _commandLine += "@RegDate smalldatetime,\n";
            _commandLine += "@SignEmployee_ID int,\n";
            _commandLine += "@SignDate smalldatetime = null,\n";
            _commandLine += "@MedicalTreatment bit,\n";
            _commandLine += "@MTNotes varchar(400),\n";
            _commandLine += "@StateOfHealth tinyint,\n";
            _commandLine += "@Cave bit,\n";
            _commandLine += "@UseOfMedication varchar(500),\n";
            _commandLine += "@Pregnant varchar(10),\n";
            _commandLine += "@LastTreatment varchar(15),\n";
            _commandLine += "@VisitCause varchar(200),\n";
            _commandLine += "@Notes varchar(2000),\n";
            _commandLine += "@Invalid bit,\n";
            _commandLine += "@InvalidationReason varchar(200),\n";
            _commandLine += "@Locked bit\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "--if (@SignDate is null)  set @SignDate = getDate()\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "UPDATE    Health\n";
            _commandLine += "SET              Patient_ID = @Patient_ID, Employee_ID = @Employee_ID,  \n";
            _commandLine += "[User_ID] = @User_ID, RegDate = @RegDate,  \n";
            _commandLine += "SignEmployee_ID = @SignEmployee_ID, SignDate = @SignDate,\n";
            _commandLine += "MedicalTreatment = @MedicalTreatment, MTNotes = @MTNotes, \n";
            _commandLine += "StateOfHealth = @StateOfHealth, Cave = @Cave, UseOfMedication = @UseOfMedication, \n";
            _commandLine += "Pregnant = @Pregnant, LastTreatment = @LastTreatment,  \n";
            _commandLine += "VisitCause = @VisitCause, Notes = @Notes, Invalid = @Invalid, \n";
            _commandLine += "InvalidationReason = @InvalidationReason, Locked = @Locked\n";
            // SignDate is checked on the stored row before the update. A call that passes a
            // SignDate therefore signs an unsigned record, and from then on every further call
            // matches no row and leaves the record unchanged. A timestamp mismatch still blocks
            // the update as before.
            _commandLine += "Where HealthID = @HealthID AND TS_Health = @TS_Health AND SignDate is null\n";
            _commandLine += "\n";
            _commandLine += "EXEC SelectHealth @HealthID\n";
            
            sp.CommandLine = _commandLine;
            return sp;
        }
        
        /// <summary>
        /// This is the third UpdateHealth version, Opus60 build 1221 to Opus71 build 2007. The
        /// parameter list is unchanged, but the row is matched without the timestamp.
        /// </summary>
        [OpusDB("UpdateHealth", 710, OpusAppVer.Opus60, 1221, OpusBuild.General, OpusAppVer.Opus71, 2007)]
        public SP UpdateHealth2007() {
            SP sp = new SP("UpdateHealth", OpusAppVer.Opus60, 1221, "", OpusAppVer.Opus71, 2007);
            
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE [dbo].[UpdateHealth]\n";
            _commandLine += "(\n";
            _commandLine += "@HealthID int,\n";
            _commandLine += "@TS_Health timestamp,\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@User_ID int,\n";
            _commandLine += "@RegDate smalldatetime,\n";
            _commandLine += "@SignEmployee_ID int,\n";
            _commandLine += "@SignDate smalldatetime = null,\n";
            _commandLine += "@MedicalTreatment bit,\n";
            _commandLine += "@MTNotes varchar(400),\n";
            _commandLine += "@StateOfHealth tinyint,\n";
            _commandLine += "@Cave bit,\n";
            _commandLine += "@UseOfMedication varchar(500),\n";
            _commandLine += "@Pregnant varchar(10),\n";
            _commandLine += "@LastTreatment varchar(15),\n";
            _commandLine += "@VisitCause varchar(200),\n";
            _commandLine += "@Notes varchar(2000),\n";
            _commandLine += "@Invalid bit,\n";
            _commandLine += "@InvalidationReason varchar(200),\n";
            _commandLine += "@Locked bit\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "--if (@SignDate is null)  set @SignDate = getDate()\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "UPDATE    Health\n";
            _commandLine += "SET              Patient_ID = @Patient_ID, Employee_ID = @Employee_ID,  \n";
            _commandLine += "[User_ID] = @User_ID, RegDate = @RegDate,  \n";
            _commandLine += "SignEmployee_ID = @SignEmployee_ID, SignDate = @SignDate,\n";
            _commandLine += "MedicalTreatment = @MedicalTreatment, MTNotes = @MTNotes, \n";
            _commandLine += "StateOfHealth = @StateOfHealth, Cave = @Cave, UseOfMedication = @UseOfMedication, \n";
            _commandLine += "Pregnant = @Pregnant, LastTreatment = @LastTreatment,  \n";
            _commandLine += "VisitCause = @VisitCause, Notes = @Notes, Invalid = @Invalid, \n";
            _commandLine += "InvalidationReason = @InvalidationReason, Locked = @Locked\n";
            // The stored timestamp is no longer compared, so two edits of the same unsigned record
            // both apply and the later one overwrites the earlier. A signed record still cannot be
            // changed.
            _commandLine += "Where HealthID = @HealthID AND SignDate is null\n";
            _commandLine += "\n";
            _commandLine += "EXEC SelectHealth @HealthID\n";
            
            sp.CommandLine = _commandLine;
            return sp;
        }
        
        /// <summary>
        /// This is the fourth UpdateHealth version, Opus71 build 2007 to 2426. It adds the two
        /// general practitioner columns that InsertHealth also writes.
        /// </summary>
        [OpusDB("UpdateHealth", 710, OpusAppVer.Opus71, 2007, OpusBuild.General, OpusAppVer.Opus71, 2426)]
        public SP UpdateHealth2426() {
            SP sp = new SP("UpdateHealth", OpusAppVer.Opus71, 2007, "", OpusAppVer.Opus71, 2426);
            
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE [dbo].[UpdateHealth]\n";
            _commandLine += "(\n";
            _commandLine += "@HealthID int,\n";
            _commandLine += "@TS_Health timestamp,\n";
            _commandLine += "@Patient_ID int,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@User_ID int,\n";
            _commandLine += "@RegDate smalldatetime,\n";
            _commandLine += "@SignEmployee_ID int,\n";
            _commandLine += "@SignDate smalldatetime = null,\n";
            _commandLine += "@MedicalTreatment bit,\n";
            _commandLine += "@MTNotes varchar(400),\n";
            _commandLine += "@StateOfHealth tinyint,\n";
            _commandLine += "@Cave bit,\n";
            _commandLine += "@UseOfMedication varchar(500),\n";
            _commandLine += "@Pregnant varchar(10),\n";
            _commandLine += "@LastTreatment varchar(15),\n";
            _commandLine += "@VisitCause varchar(200),\n";
            _commandLine += "@Notes varchar(2000),\n";
            // Unlike in InsertHealth, these two parameters have no default, so every caller must
            // pass them, even if only as NULL. A name over 25 characters is cut to 25.
            _commandLine += "@GeneralPractitionerName varchar(25),\n";
            _commandLine += "@GeneralPractitionerHPR int,\n";
            _commandLine += "@Invalid bit,\n";
            _commandLine += "@InvalidationReason varchar(200),\n";
            _commandLine += "@Locked bit\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "--if (@SignDate is null)  set @SignDate = getDate()\n";
            _commandLine += "if (@RegDate is null)  set @RegDate = getDate()\n";
            _commandLine += "UPDATE    Health\n";
            _commandLine += "SET              Patient_ID = @Patient_ID, Employee_ID = @Employee_ID,  \n";
            _commandLine += "[User_ID] = @User_ID, RegDate = @RegDate,  \n";
            _commandLine += "SignEmployee_ID = @SignEmployee_ID, SignDate = @SignDate,\n";
            _commandLine += "MedicalTreatment = @MedicalTreatment, MTNotes = @MTNotes, \n";
            _commandLine += "StateOfHealth = @StateOfHealth, Cave = @Cave, UseOfMedication = @UseOfMedication, \n";
            _commandLine += "Pregnant = @Pregnant, LastTreatment = @LastTreatment,  \n";
            // The practitioner columns are overwritten on every call like the rest, so passing
            // NULL clears values that were set at insert time.
            _commandLine += "VisitCause = @VisitCause, Notes = @Notes, GeneralPractitionerName = @GeneralPractitionerName, GeneralPractitionerHPR = @GeneralPractitionerHPR, Invalid = @Invalid, \n";
            _commandLine += "InvalidationReason = @InvalidationReason, Locked = @Locked\n";
            _commandLine += "Where HealthID = @HealthID AND SignDate is null\n";
            _commandLine += "\n";
            _commandLine += "EXEC SelectHealth @HealthID\n";
            
            sp.CommandLine = _commandLine;
            return sp;
        }
        
        /// <summary>
        /// This is the first UpdateHealthProp version, Opus60 build 0 to 1205. It updates one
        /// HealthProp row only while its timestamp still matches.
        /// </summary>
        [OpusDB("UpdateHealthProp", 730, OpusAppVer.Opus60, 0, OpusBuild.General, OpusAppVer.Opus60, 1205)]
        public SP UpdateHealthProp1205() {
            SP sp = new SP("UpdateHealthProp", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1205);
            
            _commandLine = "";
            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.UpdateHealthProp\n";
            _commandLine += "(\n";
            _commandLine += "@HealthPropID int,\n";
            _commandLine += "@TS_HealthProp timestamp,\n";
            _commandLine += "@Health_ID int, \n";
            _commandLine += "@PropValue bit,\n";
            _commandLine += "@PropCode smallint,\n";
            _commandLine += "@PropNB varchar(500),\n";
            _commandLine += "@HealthField_ID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "Update HealthProp Set  Health_ID =  @Health_ID, HealthField_ID = @HealthField_ID,PropValue = @PropValue, PropNB =@PropNB, PropCode = @PropCode\n";
            // A changed TS_HealthProp leaves the row untouched without raising an error. The
            // SELECT that follows then returns the values still stored.
            _commandLine += "WHERE HealthPropID = @HealthPropID AND TS_HealthProp = @TS_HealthProp\n";
            _commandLine += "\n";
            _commandLine += "Select * from HealthProp where HealthPropID = @HealthPropID\n";
            
            sp.CommandLine = _commandLine;
            return sp;
        }
        
        /// <summary>
        /// This is the second UpdateHealthProp version, Opus60 build 1205 to Opus71 build 2426. It
        /// adds the rule that properties of a signed Health record cannot be changed.
        /// </summary>
        [OpusDB("UpdateHealthProp", 730, OpusAppVer.Opus60, 1205, OpusBuild.General, OpusAppVer.Opus71, 2426)]
        public SP UpdateHealthProp2426() {
            SP sp = new SP("UpdateHealthProp", OpusAppVer.Opus60, 1205, "", OpusAppVer.Opus71, 2426);
            
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.UpdateHealthProp\n";
            _commandLine += "(\n";
            _commandLine += "@HealthPropID int,\n";
            _commandLine += "@TS_HealthProp timestamp,\n";
            _commandLine += "@Health_ID int, \n";
            _commandLine += "@PropValue bit,\n";
            _commandLine += "@PropCode smallint,\n";
            _commandLine += "@PropNB varchar(500),\n";
            _commandLine += "@HealthField_ID int \n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            // UPDATE with a FROM join writes HealthProp only for rows where the joined Health row
            // meets the WHERE clause. The table prefixes on the SET columns make clear which table
            // is written.
            _commandLine += "Update HealthProp Set  HealthProp.Health_ID =  @Health_ID, HealthProp.HealthField_ID = @HealthField_ID, HealthProp.PropValue =  @PropValue, HealthProp.PropNB = @PropNB, HealthProp.PropCode = @PropCode\n";
            _commandLine += "FROM HealthProp, Health\n";
            // The join uses the property's stored Health_ID, not @Health_ID, so the signed check
            // applies to the record the property belongs to before the call. Moving a property
            // from an unsigned record to a signed one succeeds, while moving one away from a
            // signed record does not. A property whose Health_ID matches no Health row is never
            // updated.
            _commandLine += "WHERE Health.HealthID = HealthProp.Health_ID AND Health.SignDate is null AND HealthPropID = @HealthPropID AND TS_HealthProp = @TS_HealthProp\n";
            _commandLine += " \n";
            // The row is returned whether or not the update matched, showing the caller the values
            // now stored.
            _commandLine += "Select * from HealthProp where HealthPropID = @HealthPropID\n";
            
            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
