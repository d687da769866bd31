/*
 * Builds the CREATE PROCEDURE text for the computer, patient, employee and health lookup
 * procedures, plus one HealthField update. Each public method writes the T-SQL as a string and
 * wraps it in an SP object that carries the procedure name and the same version values given in
 * the method's OpusDB attribute. Most methods reset the shared _commandLine field and append to
 * it; SelectEmployeeByID and SelectEmployeeList concatenate a local string instead. Several
 * generated procedures call others built here, such as SelectPatientList, SelectPatientByID and
 * SelectEmployeeByID. Those inner procedures must therefore exist in the database when the outer
 * ones run. The callers of the "Dynamic" procedures must also read the result sets in the order
 * the procedure emits them.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess {
    /// <summary>
    /// This class contains the definitions of the stored procedures of the database.
    /// </summary>
    internal partial class OpusSP
    {


        /// <summary>
        /// Generates a lookup of computers by exact name; it returns zero rows when no computer
        /// matches and several rows if the name is not unique.
        /// </summary>
        [OpusDB("SelectComputerByName", 320, OpusAppVer.Opus71, 2793, OPUS.Main.OpusBuild.General)]
        public SP SelectComputerByName() 
        {
            // The SP constructor receives the procedure name, the version values repeated from the
            // attribute above, and a description that is empty here.
            SP opusSP = new SP("SelectComputerByName", OpusAppVer.Opus71, 2793, "");
            // _commandLine is a field shared by every builder in this class, so it is cleared
            // before appending; otherwise text from the previous builder would be prefixed to this
            // procedure. Two builders running at once on one instance would mix their text.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectComputerByName\n";
            _commandLine += "@ComputerName varchar(50) \n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table \tComputer\n";
            _commandLine += "*/\n";
            // NOCOUNT ON stops the "rows affected" messages, so the client sees only the result
            // set.
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            // Unlike SelectComputerByID below, this column list includes Active, so code reading
            // both results must not assume the same columns.
            _commandLine += "SELECT ComputerID, TS_Computer, ComputerName, Room_ID, [Description], AliasName, Active \n";
            _commandLine += "FROM Computer\n";
            _commandLine += "WHERE ComputerName = @ComputerName\n";
            _commandLine += "RETURN\n";

            // The finished script is handed to the SP object; the field keeps its content until
            // the next builder resets it.
            opusSP.CommandLine = _commandLine;
            return opusSP;
        }


        /// <summary>
        /// Generates a lookup of one computer by its key, returning the same columns as the name
        /// lookup except Active.
        /// </summary>
        [OpusDB("SelectComputerByID", 330, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectComputerByID() {
            SP opusSP = new SP("SelectComputerByID", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectComputerByID\n";
            // With the default of 0, a call without the parameter matches only a row whose
            // ComputerID is 0, which normally yields an empty result.
            _commandLine += "@ComputerID int = 0\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table Computer\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "SELECT ComputerID, TS_Computer, ComputerName, Room_ID, [Description], AliasName\n";
            _commandLine += "FROM Computer\n";
            _commandLine += "WHERE ComputerID = @ComputerID\n";
            _commandLine += "RETURN\n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// Generates the single-patient lookup that SelectPatientDynamicByID calls first to produce
        /// its mandatory Patient result set.
        /// </summary>
        [OpusDB("SelectPatientByID", 340, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectPatientByID() {
            SP opusSP = new SP("SelectPatientByID", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "	CREATE PROCEDURE dbo.SelectPatientByID \n";
            _commandLine += "@PatientID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Patient \n";
            _commandLine += "\n";
            _commandLine += "note : CONVERT(VARCHAR, RegDate, 101) AS RegDate\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // SELECT * makes the returned columns follow the Patient table definition, so adding a
            // column to that table changes this result without any change here.
            _commandLine += "SELECT  * \n";
            _commandLine += " FROM	Patient  \n";
            _commandLine += " WHERE	ActorID = @PatientID \n";
            _commandLine += "RETURN\n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// Returns a SP object with required data to execute SelectPatientDynamic stored procedure.
        /// </summary>
        [OpusDB("SelectPatientDynamic", 350, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General)]
        public SP SelectPatientDynamic() {
            SP opusSP = new SP("SelectPatientDynamic", OpusAppVer.Opus62, 1500, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPatientDynamic \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0, \n";
            _commandLine += "@DentalPatient bit = 0, \n";
            _commandLine += "@Image bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Patient 	Always \n";
            _commandLine += "Table 	Address		Optional \n";
            _commandLine += "Table 	Phone		Optional (Removed in 6.2)\n";
            _commandLine += "Table 	DentalPatient	Optional \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // Result sets come out in a fixed order: the Patient list first, then each enabled
            // optional set in the order of the IF blocks below.
            _commandLine += "Exec SelectPatientList \n";
            // Because disabled sets are skipped, the positions shift: with @Address = 0 and
            // @DentalPatient = 1, the DentalPatient rows arrive as the second result set instead
            // of the third.
            _commandLine += "if (@Address = 1) \n";
            _commandLine += "	Exec SelectAddressByType 1 /* 1 = Patient*/ \n";
            _commandLine += "if (@DentalPatient = 1) \n";
            _commandLine += "	Exec SelectDentalPatientList \n";
            _commandLine += "if(@Image = 1) \n";
            _commandLine += "	Exec SelectImageList 1\n";
            _commandLine += "RETURN \n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// Returns a SP object with required data to execute SelectPatientDynamicByID stored procedure.
        /// </summary>
        [OpusDB("SelectPatientDynamicByID", 390, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General)]
        public SP SelectPatientDynamicByID() {
            SP opusSP = new SP("SelectPatientDynamicByID", OpusAppVer.Opus62, 1500, "");
            _commandLine = "";
            _commandLine += "    CREATE PROCEDURE dbo.SelectPatientDynamicByID \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0, \n";
            _commandLine += "@FetchPatientGroups bit = 0,\n";
            _commandLine += "@FetchRevisions bit = 0,\n";
            _commandLine += "@PatientID int,\n";
            _commandLine += "@Guardian bit = 0,\n";
            _commandLine += "@PreLastName bit = 0,\n";
            _commandLine += "@Image bit = 0\n";
            _commandLine += "\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Patient 	Always \n";
            _commandLine += "Table 	Address		Optional \n";
            _commandLine += "Table 	Phone		Optional (Removed in 6.2)\n";
            _commandLine += "Table   ActorGroup Optional\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // The same @PatientID value keys every sub-call below, so all returned sets describe
            // the one patient.
            _commandLine += "Exec SelectPatientByID @PatientID \n";
            _commandLine += "if (@Address = 1) \n";
            _commandLine += "	Exec SelectAddressByID @MainActor_ID = @PatientID \n";
            _commandLine += "if(@FetchPatientGroups = 1) \n";
            _commandLine += "	Exec SelectActorGroupsByActorID @PatientID\n";
            _commandLine += "if(@FetchRevisions = 1)\n";
            _commandLine += "	Exec SelectPatientRevisionsByPatientID @PatientID\n";
            _commandLine += "\n";
            _commandLine += "if(@Guardian = 1) \n";
            _commandLine += "	Exec SelectGuardians @PatientID\n";
            _commandLine += "\n";
            _commandLine += "if(@PreLastName = 1) \n";
            // Newest entries come first; when two rows share a RegDate, the higher PreLastNameID
            // sorts first. For example, IDs 4 and 9 on the same date come out as 9 then 4.
            _commandLine += "	SELECT * FROM PreLastName WHERE Actor_ID = @PatientID ORDER BY RegDate DESC, PreLastNameID DESC\n";
            _commandLine += "\n";
            _commandLine += "if(@Image = 1) \n";
            // The optional sets keep the IF order, so with only @Guardian and @Image set,
            // Guardians is the second result set and images the third.
            _commandLine += "	Exec SelectImageByActorID @PatientID, 1\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// Generates an unfiltered SELECT over all of Patient; SelectPatientDynamic calls it to
        /// produce its first result set.
        /// </summary>
        [OpusDB("SelectPatientList", 420, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectPatientList() {
            SP opusSP = new SP("SelectPatientList", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPatientList \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Patient \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "SELECT *\n";
            _commandLine += "FROM Patient \n";
            _commandLine += "RETURN\n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        [OpusDB("SelectPatientRevisionsByPatientID", 5715, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectPatientRevisionsByPatientID() {
            SP opusSP = new SP("SelectPatientRevisionsByPatientID", OpusAppVer.Opus60, 0, "Retrieves all the patientrevisions for the specified patient");
            _commandLine = "";
            _commandLine += "		CREATE PROCEDURE dbo.SelectPatientRevisionsByPatientID\n";
            _commandLine += "\n";
            _commandLine += "		(\n";
            _commandLine += "			@patient_id int \n";
            _commandLine += "		)\n";
            _commandLine += "\n";
            _commandLine += "		AS\n";
            // NOCOUNT is not switched on here, so the client also receives the row-count message
            // for the SELECT.
            _commandLine += "		/* SET NOCOUNT ON */\n";
            _commandLine += "		select RevisionDate, EmployeeActor_ID from PatientRevision \n";
            _commandLine += "		where PatientActor_ID = @patient_id\n";
            // Revisions come out oldest first, the reverse of the newest-first order used for
            // previous last names.
            _commandLine += "		order by RevisionDate\n";
            _commandLine += "		RETURN \n";
            _commandLine += "\n";
            
            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// The method name differs from the procedure it builds; both the attribute and the SP
        /// object use the name SelectPatientByIDIs.
        /// </summary>
        [OpusDB("SelectPatientByIDIs", 5716, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectPatientDynamicByIDIs() {
            SP opusSP = new SP("SelectPatientByIDIs", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "			\n";
            _commandLine += "CREATE PROCEDURE dbo.SelectPatientByIDIs \n";
            _commandLine += "@PatientID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	PatientActorIs 		Always \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // SELECT * returns every PatientActorIs column for rows whose ActorID equals the
            // parameter, and an empty set when none exist.
            _commandLine += "SELECT * FROM PatientActorIs where ActorID = @PatientID\n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// Generates the single-employee lookup used by SelectEmployeeDynamicByID. Its text is
        /// built in a local string with \r\n line breaks rather than in _commandLine.
        /// </summary>
        [OpusDB("SelectEmployeeByID", 490, OpusAppVer.Opus71, 3085, OPUS.Main.OpusBuild.General)]
        public SP SelectEmployeeByID()
        {
            SP opusSP = new SP("SelectEmployeeByID", OpusAppVer.Opus71, 3085, "");
            
            // This fragment sits between ConcurrentWebBookingsResource and the CHECKSUM
            // expression, so it must keep its trailing comma. Without it, the generated SELECT
            // list would not parse.
            string cHasExtNoFields = "";
            cHasExtNoFields += "   HasDNumber, HasTestNumber, HasTestNumber65, SfmAdmin, ";
            // RIGHT('0000' + value, 4) pads EmployeeNo to four digits: 7 becomes '00007' and then
            // '0007'. Numbers longer than four digits keep only the last four, so 12345 becomes
            // '2345'. [CheckSum] changes when any of the six listed columns change, apart from
            // hash collisions.
            string query = "\r\nCREATE PROCEDURE dbo.SelectEmployeeByID \r\n" +
                "@EmployeeID int \r\n" +
                "AS \r\n" +
                "/* \r\n" +
                "Returns: \r\n" +
                "Table 	Employee \r\n" +
                "*/ \r\n" +
                "    SELECT ActorID, EmployeeLicenseID,TS_MainActor, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \r\n" +
                "        EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, \r\n" +
                "        Specialist, Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, RegDate, RevDate,PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,AccountNumber, AccountType,\r\n" +
                "        DisplayedName, DisplayedPersonalNo, AppDisplProvider, AppDisplDuration, UseOwnPriceRange, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, ServicePermission,EmailExtranet, WorkPeriodNoBusiness, WorkerGroup_ID,\r\n" +
                "        EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, NationalRegistryId, \r\n" +
                "        ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource,\r\n" + cHasExtNoFields + "\r\n" +
                "        CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\r\n" +
                "	FROM  Employee \r\n" +
                "	WHERE ActorID = @EmployeeID \r\n" +
                "RETURN\r\n";


            // _commandLine is neither used nor reset in this method, so it still holds whatever
            // the previous builder left in it.
            opusSP.CommandLine = query; 
            return opusSP;
        }

        /// <summary>
        /// Generates list versions of the employee data: all employees first, then optionally all
        /// employee addresses, business links and team links, in that order.
        /// </summary>
        [OpusDB("SelectEmployeeDynamic", 500, OpusAppVer.Opus62, 1500, OPUS.Main.OpusBuild.General)]
        public SP SelectEmployeeDynamic() {
            SP opusSP = new SP("SelectEmployeeDynamic", OpusAppVer.Opus62, 1500, "");
            _commandLine = "";
            _commandLine += "     CREATE PROCEDURE dbo.SelectEmployeeDynamic \n";
            _commandLine += "@Address bit = 0, \n";
            _commandLine += "@Phone bit = 0, \n";
            _commandLine += "@Business bit = 0, \n";
            _commandLine += "@Team bit = 0 ,\n";
            _commandLine += "@Groups bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Employee 	Always \n";
            _commandLine += "Table1 	Address		Optional \n";
            _commandLine += "Table2 	Phone		Optional (Removed in 6.2) \n";
            _commandLine += "Table3	Business	Optional \n";
            _commandLine += "Table4 	Team		Optional \n";
            _commandLine += "Table5  ActorGroups        Not implemented\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // The Employee list is always the first result set. As in the patient procedure, each
            // disabled flag moves the later sets up by one position.
            _commandLine += "Exec SelectEmployeeList \n";
            _commandLine += "if (@Address = 1) \n";
            _commandLine += "	Exec SelectAddressByType 3 /* 3 = Employee*/ \n";
            _commandLine += "if (@Business  = 1)	\n";
            // The LEFT JOIN keeps link rows whose business row is missing, and returns NULL for
            // CompanyName in those rows.
            _commandLine += "	Select Employee_ID, Business_ID, CompanyName\n";
            _commandLine += "	FROM lnkEmployeeBusiness LEFT JOIN Business ON Business_ID = ActorID\n";
            _commandLine += "	\n";
            _commandLine += "if (@Team  = 1)	\n";
            _commandLine += "	Select Employee_ID, Team_ID, TeamName\n";
            _commandLine += "	FROM lnkTeamEmployee LEFT JOIN Team ON Team_ID = TeamID\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// Generates the full fetch of one employee: the Employee row, then optional address,
        /// business, team and actor-group sets filtered to that employee.
        /// </summary>
        [OpusDB("SelectEmployeeDynamicByID", 510, OpusAppVer.Opus62, 1500 , OPUS.Main.OpusBuild.General)]
        public SP SelectEmployeeDynamicByID() {
            SP opusSP = new SP("SelectEmployeeDynamicByID", OpusAppVer.Opus62, 1500, "");
            _commandLine = "";
            _commandLine += "  CREATE PROCEDURE dbo.SelectEmployeeDynamicByID\n";
            _commandLine += "@Address bit = 0,\n";
            _commandLine += "@Phone bit = 0,\n";
            _commandLine += "@Business bit = 0,\n";
            _commandLine += "@Team bit = 0,\n";
            _commandLine += "@Groups bit = 0,\n";
            _commandLine += "@EmployeeID int\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table 	Employee	Always\n";
            _commandLine += "Table 	Address		Optional\n";
            _commandLine += "Table 	Phone		Optional (Removed in 6.2)\n";
            _commandLine += "Table 	Business	Optional\n";
            _commandLine += "Table	Team		Optional\n";
            _commandLine += "Table  ActorGroups   Optional\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            // This runs the SelectEmployeeByID procedure, so the first result set has that
            // procedure's columns, including the padded EmployeeNo and [CheckSum].
            _commandLine += "Exec SelectEmployeeByID @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "if (@Address = 1)\n";
            _commandLine += "	Exec SelectAddressByID @MainActor_ID = @EmployeeID\n";
            _commandLine += "if (@Business  = 1)	\n";
            _commandLine += "	Select Employee_ID, Business_ID, CompanyName\n";
            // This joins MainActor rather than Business, so CompanyName comes from MainActor.
            // Missing actors still produce a row with NULL.
            _commandLine += "	FROM lnkEmployeeBusiness LEFT JOIN MainActor ON Business_ID = ActorID\n";
            _commandLine += "	WHERE Employee_ID = @EmployeeID\n";
            _commandLine += "if (@Team  = 1)	\n";
            _commandLine += "	Select Employee_ID, Team_ID, TeamName\n";
            _commandLine += "	FROM lnkTeamEmployee LEFT JOIN Team ON Team_ID = TeamID\n";
            _commandLine += "	WHERE Employee_ID = @EmployeeID\n";
            // @Groups is read only here, and its set arrives last because this IF block comes
            // after the others.
            _commandLine += "if(@Groups = 1)\n";
            _commandLine += " 	Exec SelectActorGroupsByActorID @EmployeeID\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// Generates the all-employees list used as the first result set of SelectEmployeeDynamic,
        /// built as a local \r\n string like SelectEmployeeByID.
        /// </summary>
        [OpusDB("SelectEmployeeList", 520, OpusAppVer.Opus71, 3085, OPUS.Main.OpusBuild.General)]
        public SP SelectEmployeeList()
        {
            SP opusSP = new SP("SelectEmployeeList", OpusAppVer.Opus71, 3085, "");
            // As in SelectEmployeeByID, the trailing comma is required because the fragment is
            // placed directly before the BINARY_CHECKSUM column.
            string cHasExtNoFields = "";
            cHasExtNoFields += "    HasDNumber, HasTestNumber, HasTestNumber65, SfmAdmin,";
            // The column set differs from SelectEmployeeByID, which also returns
            // DisplayedPersonalNo, WorkerGroup_ID and NationalRegistryId. This procedure uses
            // BINARY_CHECKSUM, while that one uses CHECKSUM, and the two functions can give
            // different values for the same row. The two [CheckSum] columns are therefore not
            // comparable.
            string query = "\r\nCREATE PROCEDURE dbo.SelectEmployeeList\r\n" +
                "AS\r\n" +
                "/*\r\n" +
                "Returns:\r\n" +
                "Table 	Employee\r\n" +
                "*/\r\n" +
                "SET NOCOUNT ON;\r\n" +
                "	SELECT  ActorID, EmployeeLicenseID,TS_MainActor,  RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, OptionalEmployeeNo, \r\n" +
                "	EmployeeType, RegQuitted, Title, FirstName, LastName, Initials, Active, Notes, BirthDate,ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay,\r\n" +
                "	Home, [Work], Fax, Mobile, Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer, AccountNumber, AccountType, RegDate, RevDate, PersonalNo, Country, OrgNo, CompanyName, Sex, Profession, Email, ActorType,EmailExtranet, \r\n" +
                "    DisplayedName, UseOwnPriceRange, AppDisplProvider, AppDisplDuration, UseOwnDRItems, ToothSystem, ProviderID, PrescriptionID, Specialist, ServicePermission, WorkPeriodNoBusiness,\r\n" +
                "    EPrescriptionUsername, EPrescriptionPassword, BudgetedHourlyRevenue, IndependentPractitioner, ConcurrentWebBookingsProvider, ConcurrentWebBookingsResource,\r\n" +
                "    " + cHasExtNoFields + "\r\n" +
                "    BINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\r\n" +
                "	FROM  Employee\r\n" +
                "RETURN\r\n";

            opusSP.CommandLine = query;
            return opusSP;
        }

        /// <summary>
        /// Generates four result sets for one employee and office: a display name, the office, the
        /// employee's active and licensed businesses, and the employee's teams.
        /// </summary>
        [OpusDB("SelectEmployeeToActivate", 530, OpusAppVer.Opus71, 2400, OPUS.Main.OpusBuild.General)]
        public SP SelectEmployeeToActivate()
        {
            SP opusSP = new SP("SelectEmployeeToActivate", OpusAppVer.Opus71, 2400, "");

            // This expression yields an empty string for employees with no RegQuitted date.
            // Otherwise it yields the date in dd.mm.yyyy form (CONVERT style 104), and it is
            // appended to the end of the display name.
            string cIndependentPractitioner = " CASE WHEN RegQuitted IS NULL THEN '' ELSE CONVERT(VARCHAR(10), RegQuitted, 104) END ";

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
            // Trace with RegQuitted NULL, EmployeeNo 42, Title NULL, FirstName 'Ann' and LastName
            // 'Lee': Title + ' ' is NULL, so ISNULL gives '', and the result is '0042 Ann Lee'.
            // For a quitted employee, @Quitted is placed in front and the date follows the last
            // name with no space.
            _commandLine += "	SELECT ActorID,  CASE WHEN RegQuitted IS NULL THEN '' ELSE @Quitted END + RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + ISNULL(Title + ' '  , '') + ISNULL(FirstName + ' ', '') + ISNULL(LastName, '') + " + cIndependentPractitioner + " as DisplayedName\n";
            _commandLine += "	FROM Employee  \n";
            _commandLine += "	WHERE ActorID = @EmployeeID \n";
            _commandLine += "\n";
            _commandLine += "	SELECT OfficeID, OfficeName  \n";
            _commandLine += "	FROM Office \n";
            _commandLine += "	WHERE OfficeID = @OfficeID \n";
            _commandLine += "\n";
            _commandLine += "	SELECT ActorID, CompanyName, Employee_ID \n";
            // The INNER JOIN drops link rows without a matching Business, and the WHERE clause
            // keeps only businesses that are both Active and ActiveLicense.
            _commandLine += "	FROM Business  INNER JOIN lnkEmployeeBusiness ON ActorID = Business_ID \n";
            _commandLine += "	WHERE Employee_ID = @EmployeeID AND Active = 1 AND ActiveLicense = 1 ORDER BY CompanyName \n";
            _commandLine += "\n";
            // Teams are matched through lnkTeamEmployee and sorted by name; an employee in no team
            // gives an empty fourth result set.
            _commandLine += "	SELECT TeamID, TeamName, Employee_ID \n";
            _commandLine += "	FROM Team  INNER JOIN lnkTeamEmployee ON TeamID = Team_ID \n";
            _commandLine += "	WHERE Employee_ID = @EmployeeID ORDER BY TeamName \n";
            _commandLine += "RETURN\n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// Generates the health-record fetch for one patient. The flags choose deleted and locked
        /// records, and four result sets are produced from one dynamic batch.
        /// </summary>
        [OpusDB("SelectHealthFullByPatientID", 540, OpusAppVer.Opus60, 1239, OPUS.Main.OpusBuild.General)]
        public SP SelectHealthFullByPatientID() {
            SP opusSP = new SP("SelectHealthFullByPatientID", OpusAppVer.Opus60, 1239, "");

            _commandLine = ""; 
            _commandLine += "		CREATE PROCEDURE [dbo].[SelectHealthFullByPatientID]\n";
            _commandLine += "@PatientID int,\n";
            _commandLine += "@GetDeleted bit,\n";
            _commandLine += "@GetLocked bit\n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "Table 		Health\n";
            _commandLine += "Table 1		HealthProp\n";
            _commandLine += "Table 2		HealthField\n";
            _commandLine += "Table 3		Medicament\n";
            _commandLine += "*/\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "\n";
            // The whole batch is built in @selectString. SET on a VarChar(650) cuts longer text
            // off silently, so any added text must keep the total under 650 characters.
            _commandLine += "DECLARE @selectString VarChar(650)\n";
            _commandLine += "DECLARE @invalidString VarChar(20)\n";
            _commandLine += "\n";
            // With @GetDeleted = 1 the filter is blank and rows marked Invalid are included;
            // otherwise only rows with Invalid = 0 are kept.
            _commandLine += "IF(@GetDeleted = 1)\n";
            _commandLine += "    SET @invalidString = '  '\n";
            _commandLine += "ELSE\n";
            _commandLine += "    SET @invalidString = ' AND Invalid = 0 '\n";
            _commandLine += "\n";
            // "Locked" here means signed or registered before today (DATEDIFF in days > 0); the
            // other branch takes the unsigned rows registered today. The two branches therefore
            // select disjoint sets of rows.
            _commandLine += "IF(@GetLocked = 1)\n";
            // For example, PatientID 15 with both flags 0 produces: WHERE Patient_ID = 15 AND
            // Invalid = 0 AND SignDate is null AND DATEDIFF(day, RegDate, GetDate()) = 0.
            _commandLine += "    SET @selectString = 'SELECT  * into #tempHealth FROM Health  WHERE Patient_ID = ' +  CONVERT(VarChar(10), @PatientID) + @invalidString +' AND (not SignDate is null OR DATEDIFF(day,  RegDate,  GetDate()) > 0) '\n";
            _commandLine += "ELSE\n";
            _commandLine += "    SET @selectString = 'SELECT * into #tempHealth FROM Health  WHERE Patient_ID = ' +  CONVERT(VarChar(10), @PatientID) + @invalidString + ' AND SignDate is null AND DATEDIFF(day, RegDate,  GetDate()) = 0 '\n";
            _commandLine += "\n";
            // #tempHealth created inside EXEC exists only for that dynamic batch. Every query that
            // reads it must be appended to the same string rather than run after the EXEC.
            _commandLine += "SET @selectString = @selectString + '  SELECT * FROM #tempHealth order by HealthID DESC'\n";
            _commandLine += "\n";
            _commandLine += "SET @selectString = @selectString + '  SELECT * FROM HealthProp WHERE Health_ID IN (SELECT HealthID FROM #tempHealth) ' \n";
            _commandLine += "\n";
            // HealthField is not filtered by patient, so every field definition is returned
            // regardless of which health rows matched.
            _commandLine += "SET @selectString = @selectString + '  SELECT * FROM HealthField order by HealthFieldType, Priority, InUse ' \n";
            _commandLine += "\n";
            _commandLine += "SET @selectString = @selectString + '  SELECT UseOfMedicamentID, Health_ID, Medicament_ID, MedicamentName, Notes, CS_MedicamentName FROM Medicament, UseOfMedicament  WHERE UseOfMedicament.Medicament_ID = Medicament.MedicamentID AND UseOfMedicament.Health_ID IN (Select HealthID FROM #tempHealth) '\n";
            _commandLine += "\n";
            // Result sets arrive in the order they were appended: Health (newest HealthID first),
            // HealthProp, HealthField, then medicaments.
            _commandLine += "EXEC(@selectString) \n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";


            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// Generates the fetch of one health record by its key, returning the record, its
        /// properties, all field definitions and its medicaments as four result sets.
        /// </summary>
        [OpusDB("SelectHealthFullByID", 550, OpusAppVer.Opus71, 2533, OPUS.Main.OpusBuild.General)]
        public SP SelectHealthFullByID() {
            SP opusSP = new SP("SelectHealthFullByID", OpusAppVer.Opus71, 2533, "");

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectHealthFullByID \n";
            _commandLine += "@HealthID int \n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 		Health \n";
            _commandLine += "Table 1		HealthProp with help fields from HealthField (dont use this HealthField fields in update) \n";
            _commandLine += "Table 2		HealthField \n";
            _commandLine += "Table 3		UseOfMedicament \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "Select * from Health where HealthID = @HealthID \n";
            // The INNER JOIN drops HealthProp rows whose HealthField_ID has no matching field, and
            // adds Priority, FieldName, GenCave and Code from the field row.
            _commandLine += "Select HealthProp.*,Priority,FieldName,GenCave,Code from HealthProp  \n";
            _commandLine += "inner join HealthField on HealthProp.HealthField_ID = HealthField.HealthFieldID \n";
            _commandLine += "where Health_ID = @HealthID \n";
            _commandLine += "Select * from HealthField \n";
            // The comma join with the WHERE equality acts as an inner join, so a UseOfMedicament
            // row without a Medicament row is not returned.
            _commandLine += "SELECT UseOfMedicamentID, Health_ID, Medicament_ID, MedicamentName, Notes, CS_MedicamentName FROM Medicament, UseOfMedicament WHERE UseOfMedicament.Medicament_ID = Medicament.MedicamentID AND UseOfMedicament.Health_ID = @HealthID \n";
            _commandLine += "RETURN \n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

        /// <summary>
        /// Generates a procedure that sets GenCave on one HealthField and then returns that row. No
        /// row is updated or returned when the ID does not exist.
        /// </summary>
        [OpusDB("UpdateHealthFieldGenCave", 541, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdateHealthFieldGenCave() {
            SP opusSP = new SP("UpdateHealthFieldGenCave", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdateHealthFieldGenCave\n";
            _commandLine += "(\n";
            _commandLine += "@HealthFieldID int,\n";
            _commandLine += "@GenCave bit\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            // NOCOUNT OFF keeps the UPDATE's affected-row count in the messages sent to the
            // client, so the client can tell whether the ID existed.
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "UPDATE    HealthField\n";
            _commandLine += "SET       GenCave = @GenCave\n";
            _commandLine += "WHERE HealthFieldID = @HealthFieldID\n";
            _commandLine += "\n";
            // The closing SELECT returns the updated row, so the caller can read the stored
            // GenCave value without a second query.
            _commandLine += "Select * from HealthField where HealthFieldID = @HealthFieldID\n";

            opusSP.CommandLine = _commandLine;
            return opusSP;
        }

    }
}
