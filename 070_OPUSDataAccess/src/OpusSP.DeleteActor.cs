/*
 * Builds the T-SQL CREATE PROCEDURE scripts for deleting Address, Patient, DentalPatient,
 * DentalPatientSwe, Employee and Phone rows and two kinds of link row, for reading RegSetting
 * values, and for inserting an Address. Each public method creates an SP with the procedure name
 * and the version arguments that its OpusDB attribute repeats, composes the script text, stores it
 * in CommandLine and returns the object; none of them runs SQL itself. Most compose into the
 * shared _commandLine field after emptying it, while GetRegSetting uses a local string and
 * GetRegSettingGroup a verbatim literal. The single-row deletes match an ID plus a timestamp, so a
 * row changed after it was read is left in place.
 */
using OPUS.Main;
using System.Data.SqlClient;
using System;

namespace OPUS.DataAccess
{
    partial class OpusSP
    {
        #region TABLE ADDRESS - [Address]

        /// <summary>
        /// Deletes existing Address from [Address] table. If value TS_Address changes since the time 
        /// we read the record, DB Concurrency Violation Exception is thrown.
        /// </summary>
        [OpusDB("DeleteAddress", 20, OpusAppVer.Opus60, 0)]
        public SP DeleteAddress()
        {
            // The name and version arguments here repeat those in the OpusDB attribute above, and
            // each method in this class keeps that pairing; when one of them changes, the other
            // should change with it.
            SP sp = new SP("DeleteAddress", OpusAppVer.Opus60, 0);
            // _commandLine is a field shared by the builders in this class, so it is emptied
            // before appending; without this, the text left by the previous builder would end up
            // in front of this script.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeleteAddress \n";
            _commandLine += "(@AddressID int,\n";
            _commandLine += "@TS_Address timestamp) \n";
            // SET NOCOUNT OFF keeps the affected-row count reported to the client; a count of zero
            // is how a caller can tell that no row matched both the ID and the timestamp.
            _commandLine += "AS SET NOCOUNT OFF; \n";
            _commandLine += "DELETE FROM Address \n";
            // Both conditions must hold: if TS_Address no longer equals the value read earlier
            // because the row was updated since, nothing is deleted and no SQL error is raised.
            // For example, ID 5 with a stale timestamp deletes 0 rows.
            _commandLine += "WHERE(AddressID = @AddressID AND TS_Address = @TS_Address)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion TABLE ADDRESS - [Address]

        #region TABLE PATIENT - [Patient]

        /// <summary>
        /// Deletes [Patient] record. If value TS_Patient changes since the time 
        /// we read the record, DB Concurrency Violation Exception is thrown.
        /// </summary>
        [OpusDB("DeletePatient", 30, OpusAppVer.Opus60, 0)]
        public SP DeletePatient()
        {
            SP sp = new SP("DeletePatient", OpusAppVer.Opus60, 0);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeletePatient \n";
            _commandLine += "(@PatientID int,\n";
            _commandLine += "@TS_Patient timestamp) \n";
            _commandLine += "AS SET NOCOUNT OFF; \n";
            _commandLine += "DELETE FROM Patient \n";
            // Patient rows are keyed by the ActorID column and versioned by TS_MainActor, so
            // @PatientID and @TS_Patient are compared with those columns rather than with columns
            // named after the parameters.
            _commandLine += "WHERE (ActorID = @PatientID) AND (TS_MainActor = @TS_Patient)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion TABLE PATIENT - [Patient]

        #region TABLE DENTALPATIENT - [DentalPatient]

        /// <summary>
        /// Deletes [DentalPatient] record
        /// </summary>
        [OpusDB("DeleteDentalPatient", 40, OpusAppVer.Opus60, 0)]
        public SP DeleteDentalPatient()
        {
            SP sp = new SP("DeleteDentalPatient", OpusAppVer.Opus60, 0);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeleteDentalPatient\n";
            _commandLine += "(@DentalActorID int,\n";
            _commandLine += "@TS_DentalPatient timestamp)\n";
            _commandLine += "AS\tSET NOCOUNT OFF;\n";
            _commandLine += "DELETE FROM DentalPatient \n";
            // Keyed by DentalActorID, with the same ID-plus-timestamp match as the Address and
            // Patient deletes.
            _commandLine += "WHERE (DentalActorID = @DentalActorID)  AND (TS_DentalPatient = @TS_DentalPatient)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion TABLE DENTALPATIENT - [DentalPatient]

        #region TABLE DENTALPATIENTSWE - [DentalPatientSwe]

        /// <summary>
        /// Deletes [DentalPatientSwe] record
        /// </summary>
        [OpusDB("DeleteDentalPatientSwe", 50, OpusAppVer.Opus60, 0)]
        public SP DeleteDentalPatientSwe()
        {
            SP sp = new SP("DeleteDentalPatientSwe", OpusAppVer.Opus60, 0);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeleteDentalPatientSwe\n";
            _commandLine += "(@DentalPatientSweID int,\n";
            _commandLine += "@TS_DentalPatientSwe timestamp)\n";
            _commandLine += "AS\tSET NOCOUNT OFF;\n";
            _commandLine += "DELETE FROM DentalPatientSwe \n";
            // Same concurrency rule: a TS_DentalPatientSwe value that has changed since the read
            // deletes zero rows.
            _commandLine += "WHERE (DentalPatientSweID = @DentalPatientSweID) AND (TS_DentalPatientSwe = @TS_DentalPatientSwe)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion TABLE DENTALPATIENTSWE - [DentalPatientSwe]


        #region TABLE EMPLOYEE - [Employee]

        /// <summary>
        /// Deletes [Employee] record
        /// </summary>
        [OpusDB("DeleteEmployee", 60, OpusAppVer.Opus60, 0)]
        public SP DeleteEmployee()
        {
            SP sp = new SP("DeleteEmployee", OpusAppVer.Opus60, 0);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeleteEmployee\n";
            _commandLine += "(@EmployeeID int,\n";
            _commandLine += "@TS_Employee timestamp)\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "DELETE FROM Employee \n";
            // As with Patient, the employee is matched on ActorID and the row version on
            // TS_MainActor.
            _commandLine += "WHERE (ActorID = @EmployeeID) AND (TS_MainActor = @TS_Employee)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion TABLE EMPLOYEE - [Employee]

        #region TABLE LNKEMPLOYEEBUSINESS - [lnkEmployeeBusiness]

        /// <summary>
        /// Deletes Employee in Business
        /// </summary>
        [OpusDB("DeleteEmployeeBusiness", 70, OpusAppVer.Opus60, 0)]
        public SP DeleteEmployeeBusiness()
        {
            SP sp = new SP("DeleteEmployeeBusiness", OpusAppVer.Opus60, 0);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeleteEmployeeBusiness\n";
            _commandLine += "(@Employee_ID int,\n";
            // A link row is identified only by its pair of IDs and has no timestamp, so this
            // delete has no concurrency check. A pair that is not present deletes zero rows, and
            // the employee's links to other businesses are untouched.
            _commandLine += "@Business_ID int)\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "DELETE FROM lnkEmployeeBusiness \n";
            _commandLine += "WHERE (Employee_ID = @Employee_ID)  AND (Business_ID = @Business_ID)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion TABLE LNKEMPLOYEEBUSINESS - [lnkEmployeeBusiness]

        #region TABLE LNKTEAMEMPLOYEE - [lnkTeamEmployee]

        /// <summary>
        /// Deletes Employee from Team
        /// </summary>
        [OpusDB("DeleteEmployeeTeam", 80, OpusAppVer.Opus60, 0)]
        public SP DeleteEmployeeTeam()
        {
            SP sp = new SP("DeleteEmployeeTeam", OpusAppVer.Opus60, 0);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeleteEmployeeTeam\n";
            _commandLine += "(@Employee_ID int,\n";
            _commandLine += "@Team_ID int)\n";
            _commandLine += "AS\tSET NOCOUNT OFF;\n";
            _commandLine += "DELETE FROM lnkTeamEmployee \n";
            // Removes only the one employee–team pairing; as with the business link, there is no
            // timestamp to compare.
            _commandLine += "WHERE (Employee_ID = @Employee_ID) AND (Team_ID = @Team_ID)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion TABLE LNKTEAMEMPLOYEE - [lnkTeamEmployee]


        #region TABLE PHONE - [Phone]

        /// <summary>
        /// Deletes existing Phone from [Phone] table. If value TS_Phone changes since the time 
        /// we read the record, DB Concurrency Violation Exception is thrown.
        /// </summary>
        [OpusDB("DeletePhone", 90, OpusAppVer.Opus60, 0, OpusAppVer.Opus62, 1500)]
        public SP DeletePhone()
        {
            // Besides the Opus60 version, this builder passes an empty description and a second
            // version and number, Opus62 and 1500, matching the extra arguments of its attribute.
            SP sp = new SP("DeletePhone", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus62, 1500);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeletePhone\n";
            _commandLine += "(@PhoneID int,\n";
            _commandLine += "@TS_Phone timestamp)\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "DELETE FROM Phone\n";
            _commandLine += "WHERE (PhoneID = @PhoneID AND TS_Phone = @TS_Phone)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion TABLE PHONE - [Phone]
         
        #region TABLE REGSETTING - [RegSetting]

        /// <summary>
        /// Used for retrieving one setting.
        /// </summary>
        /// <param name="OwnerID">ID of the owner</param>
        /// <param name="SettingID">ID of the Setting which need to be retrieved.</param>
        /// <param name="SettingType">Type of Owner (one of this: User, Employee, Team, Business,
        /// Enterprise, Computer, Room, Office) </param>
        /// <param name="SettingValue">Value of the Setting</param>
        [OpusDB("GetRegSetting", 100, OpusAppVer.Opus71, 2471)]
        public SP GetRegSetting()
        {
            // The fourth argument is a description string; most builders above pass none.
            SP sp = new SP("GetRegSetting", OpusAppVer.Opus71, 2471, "Used to retrieve settings");


            // Uses a local string instead of _commandLine, so this method neither reads nor clears
            // the shared field.
            string strSP = "CREATE PROCEDURE dbo.GetRegSetting\n";
            strSP += "@OwnerID int,\n";
            strSP += "@SettingID int,\n";
            strSP += "@SettingType tinyint,\n";
            strSP += "@SettingValue varchar(500) OUTPUT /*This is the output parameter.*/ \n";
            // NOCOUNT ON is used here because the result travels back through the OUTPUT
            // parameter, not through row counts.
            strSP += "AS SET NOCOUNT ON; \n";
            // At most one branch runs, chosen by the SettingType code, and each filters RegSetting
            // by the owner column for that code. Example: SettingType 11, OwnerID 7, SettingID 3
            // reads the row with Employee_ID 7, Business_ID NULL and Setting_ID 3. A code outside
            // the listed ones runs no SELECT and falls straight to the default lookup.
            strSP += "if (@SettingType = 1) /* Application */\n";
            // The Application branch ignores @OwnerID and filters only on Setting_ID; if several
            // rows match, the variable ends with the value from one of them, in no defined order.
            strSP += "SELECT @SettingValue = SettingValue \n";
            strSP += "FROM RegSetting \n";
            strSP += "WHERE Setting_ID = @SettingID \n";
            strSP += "else if (@SettingType = 5) /* User */ \n";
            strSP += "SELECT @SettingValue = SettingValue \n";
            strSP += "FROM RegSetting \n";
            // Computer_ID IS NULL picks the user's row that is not tied to a computer. The
            // Computer branch below requires User_ID NULL instead, so a row with both set is read
            // by neither branch.
            strSP += "WHERE [User_ID] = @OwnerID AND Computer_ID is null AND Setting_ID = @SettingID \n";
            strSP += "else if (@SettingType = 11) /* Employee */ \n";
            strSP += "SELECT @SettingValue = SettingValue \n";
            strSP += "FROM RegSetting \n";
            // Requiring Business_ID NULL separates an employee's own setting from a row for that
            // employee within a business. The Business branch likewise requires Employee_ID NULL,
            // so such a combined row is skipped by both.
            strSP += "WHERE Employee_ID = @OwnerID AND Business_ID is null AND Setting_ID = @SettingID \n";
            strSP += "else if (@SettingType = 12) /* Team */ \n";
            strSP += "SELECT @SettingValue = SettingValue \n";
            strSP += "FROM RegSetting \n";
            strSP += "WHERE Team_ID = @OwnerID AND Setting_ID = @SettingID \n";
            strSP += "else if (@SettingType = 13) /* Business */ \n";
            strSP += "SELECT @SettingValue = SettingValue \n";
            strSP += "FROM RegSetting \n";
            strSP += "WHERE Business_ID = @OwnerID AND Employee_ID is NULL AND Setting_ID = @SettingID \n";
            strSP += "else if (@SettingType = 14) /* Enterprise */ \n";
            strSP += "SELECT @SettingValue = SettingValue \n";
            strSP += "FROM RegSetting \n";
            strSP += "WHERE Enterprise_ID = @OwnerID AND Setting_ID = @SettingID \n";
            strSP += "else if (@SettingType = 21) /* Computer */ \n";
            strSP += "SELECT @SettingValue = SettingValue \n";
            strSP += "FROM RegSetting \n";
            strSP += "WHERE Computer_ID = @OwnerID AND [User_ID] is NULL AND Setting_ID = @SettingID \n";
            strSP += "else if (@SettingType = 22) /* Room */ \n";
            strSP += "SELECT @SettingValue = SettingValue \n";
            strSP += "FROM RegSetting \n";
            strSP += "WHERE Room_ID = @OwnerID AND Setting_ID = @SettingID \n";
            strSP += "else if (@SettingType = 23)  /* Office */ \n";
            strSP += "SELECT @SettingValue = SettingValue \n";
            strSP += "FROM RegSetting \n";
            strSP += "WHERE Office_ID = @OwnerID AND Setting_ID = @SettingID \n";

            // when there is no setting value, the default value from the setting table is used

            strSP += "IF(@SettingValue IS NULL) \n";
            // Reached when no row matched, when the matched row's SettingValue is NULL, or when no
            // branch ran. A SELECT that finds no row leaves the variable unchanged, so a non-NULL
            // value passed in by the caller is kept. If SettingID is also missing from Setting,
            // NULL is returned.
            strSP += "SELECT @SettingValue = DefaultValue FROM Setting WHERE SettingID = @SettingID \n";

            // The value is delivered through @SettingValue; RETURN gives no status code of its
            // own.
            strSP += "RETURN;\n";

            sp.CommandLine = strSP;

            return sp;
        }

        /// <summary>
        /// Used to retrieve all settings belonging to one setting group.
        /// </summary>
        [OpusDB("GetRegSettingGroup", 110, OpusAppVer.Opus71, 2134)]
        public SP GetRegSettingGroup()
        {
            // Unlike GetRegSetting, this procedure returns a result set covering every setting in
            // the group rather than a single output value.
            SP sp = new SP("GetRegSettingGroup", OpusAppVer.Opus71, 2134, "Used for retrieveing the settings belonging to certain group.");
            // The Application branch right-joins RegSetting to Setting with no owner filter,
            // restricts Setting.SettingType to 1 and returns fewer columns than the others. The
            // owner branches left-join on their owner column, so every setting in the group
            // appears, with R.SettingValue NULL where the owner has no row and DefaultValue beside
            // it for the caller to fall back on.
            sp.CommandLine = @"CREATE PROCEDURE dbo.GetRegSettingGroup
@OwnerID int,
@SettingGroup int,
@SettingType tinyint
AS
SET NOCOUNT ON
IF (@SettingType = 1) /* Application */
	(SELECT SettingID, SettingValue , SettingGroupCode, SettingCode, DefaultValue, SettingType, SettingDataType
	FROM RegSetting right join Setting on Setting_ID = SettingID
	WHERE SettingGroupCode = @SettingGroup AND SettingType = @SettingType)
ELSE IF (@SettingType = 5) /* User */
	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID
	FROM Setting S
	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.[User_ID] = @OwnerID) 
	WHERE S.SettingGroupCode = @SettingGroup 
ELSE IF (@SettingType = 11) /* Employee */
	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID
	FROM Setting S
	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Employee_ID = @OwnerID) 
	WHERE S.SettingGroupCode = @SettingGroup 
ELSE IF (@SettingType = 12) /* Team */
	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID
	FROM Setting S
	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Team_ID = @OwnerID) 
	WHERE S.SettingGroupCode = @SettingGroup 
ELSE IF (@SettingType = 13) /* Business */
	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID
	FROM Setting S
	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Business_ID = @OwnerID) 
	WHERE S.SettingGroupCode = @SettingGroup 
ELSE IF (@SettingType = 14) /* Enterprise */
	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID
	FROM Setting S
	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Enterprise_ID = @OwnerID) 
	WHERE S.SettingGroupCode = @SettingGroup 
ELSE IF (@SettingType = 21) /* Computer */
	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID
	FROM Setting S
	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Computer_ID = @OwnerID) 
	WHERE S.SettingGroupCode = @SettingGroup 
ELSE IF (@SettingType = 22) /* Room */
	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID
	FROM Setting S
	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Room_ID = @OwnerID) 
	WHERE S.SettingGroupCode = @SettingGroup 
ELSE IF (@SettingType = 23)  /* Office */
	SELECT S.SettingId, S.SettingCode, S.SettingGroupCode, S.DefaultValue, S.SettingType, S.[Description], S.SettingDataType, R.SettingValue, R.Computer_ID
	FROM Setting S
	LEFT JOIN RegSetting R ON (R.Setting_ID = S.SettingId AND R.Office_ID = @OwnerID) 
	WHERE S.SettingGroupCode = @SettingGroup 
RETURN
"; 
            // The owner branches do not exclude rows by other owner columns, so a setting can
            // appear once for each matching RegSetting row. For User, rows on different computers
            // are told apart by the returned Computer_ID.
            return sp;
        }

        /// <summary>
        /// Used to get all Application Settings.
        /// </summary>
        [OpusDB("GetRegSettingApplication", 125, OpusAppVer.Opus60, 0)]
        public SP GetRegSettingApplication()
        {
            // Takes no parameters and, unlike the other readers, sets no NOCOUNT option.
            SP sp = new SP("GetRegSettingApplication", OpusAppVer.Opus60, 0);
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.GetRegSettingApplication\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT [Setting_ID], [SettingValue]\n";
            _commandLine += "FROM [RegSetting] \n";
            // Only stored RegSetting rows are returned, so an application setting with no stored
            // value does not appear and its default is not supplied, unlike GetRegSettingGroup
            // with type 1.
            _commandLine += "WHERE [Setting_ID] IN (SELECT SettingID FROM Setting WHERE SettingType = 1)\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion TABLE REGSETTING - [RegSetting]

        #region TABLE ADDRESS - [Address]

        /// <summary>
        /// Inserts new Address into [Address] table.
        /// </summary>
        [OpusDB("InsertAddress", 130, OpusAppVer.Opus60, 0)]
        public SP InsertAddress()
        {
            SP sp = new SP("InsertAddress", OpusAppVer.Opus60, 0);
            _commandLine = "";
            _commandLine += "   CREATE PROCEDURE dbo.InsertAddress\n";
            _commandLine += "(\n";
            _commandLine += "@MainActor_ID int,\n";
            _commandLine += "@Country_ID int,\n";
            _commandLine += "@Priority tinyint,\n";
            _commandLine += "@Name varchar(20),\n";
            _commandLine += "@Address1 varchar(50),\n";
            _commandLine += "@Address2 varchar(50),\n";
            _commandLine += "@City varchar(50),\n";
            _commandLine += "@PostalCode varchar(10),\n";
            _commandLine += "@MunicipalityCode varchar(4),\n";
            _commandLine += "@AddressDiffer bit)\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";

            // @MainActor_ID fills the Actor_ID column. No AddressID is inserted; it comes from the
            // table's identity, which the next step reads.
            _commandLine += "INSERT INTO Address (Priority, Actor_ID, [Name], Address1, Address2, City, PostalCode, MunicipalityCode, AddressDiffer,  Country_ID )\n";
            _commandLine += "VALUES (@Priority, @MainActor_ID, @Name, @Address1, @Address2, @City, @PostalCode, @MunicipalityCode, @AddressDiffer, @Country_ID);\n";
            // Runs SelectAddressByID with the identity value just generated, so the caller
            // receives the new row in the same call. That procedure is resolved when this one
            // runs, not when it is created, so it must exist by then.
            _commandLine += "Exec SelectAddressByID @AddressID = @@IDENTITY\n";
            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion TABLE ADDRESS - [Address]
    }
}
