/*
 * Generates the CREATE PROCEDURE scripts for stored procedures over the EmployeeInt,
 * LicenseProfileInt, LicenseProfileXMLInt, PermissionInt and lnkActorGroup tables, with one method
 * per procedure. Each method builds an SP with the same name and version values its OpusDB
 * attribute declares. It clears the shared _commandLine field, appends the T-SQL line by line, and
 * copies the finished text into the SP's CommandLine before returning it. Because every method
 * resets that one field, a script must be read from the returned SP, since the field holds only
 * the latest method's text. Each insert and update procedure here ends by executing a by-ID select
 * (UpdateEmployeeInt may run InsertEmployeeInt instead), so those procedures must exist in the
 * database before the caller runs.
 */
using System;
using OPUS.Main;


namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        /// <summary>
        /// Builds a procedure that returns the EmployeeInt row with the given EmployeeIntID, or an
        /// empty result if none matches. The attribute's name and version arguments repeat those
        /// passed to the SP constructor, so a change to one needs the same change in the other.
        /// </summary>
        [OpusDB("SelectEmployeeIntByID", 5090, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectEmployeeIntByID()
        {
            // The name given to SP matches the name in the CREATE PROCEDURE text built below, and
            // the two have to be renamed together.
            SP newProc = new SP("SelectEmployeeIntByID", OpusAppVer.Opus60, 0, "");
 
			// Resetting the shared field is required, or this script would be appended to whatever
			// the previous generator left in _commandLine.
			_commandLine = "";

            // Each fragment ends in a newline so the T-SQL keeps one clause per line; without it
            // adjacent fragments would fuse, for example "AS" and "SELECT" into "ASSELECT".
            _commandLine += "CREATE PROCEDURE dbo.SelectEmployeeIntByID\n";
            _commandLine += "(\n";
            _commandLine += "	@EmployeeIntID int\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
			_commandLine += "\n";
            _commandLine += "SELECT \n";
            _commandLine += "	EmployeeIntID,\n";
            _commandLine += "	LicenseProfileInt_ID,\n";
            _commandLine += "	EmployeeOPUSID,\n";
            // Pads EmployeeNo on the left with zeros and keeps the last four characters: 42
            // becomes '000042' and then '0042', while 12345 becomes '2345', so numbers longer than
            // four digits lose their leading digits in this column.
            _commandLine += "	RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo,\n";
            _commandLine += "	EmployeeType,\n";
            _commandLine += "	RegQuitted,\n";
            _commandLine += "	Title,\n";
            _commandLine += "	FirstName,\n";
            _commandLine += "	LastName,\n";
            // BINARY_CHECKSUM folds these six columns into one int, and a change in any of them
            // normally changes the value; EmployeeOPUSID and LicenseProfileInt_ID are not part of
            // it, so an edit to only those columns leaves the checksum the same.
            _commandLine += "	BINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "FROM EmployeeInt\n";
            _commandLine += "WHERE \n";
            _commandLine += "	EmployeeIntID = @EmployeeIntID\n";
            
			// Only the finished string is handed to the SP; the field keeps its copy until the
			// next generator clears it.
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Same columns, zero padding and checksum as SelectEmployeeIntByID, but filtered by the
        /// owning license profile, so the procedure returns zero, one or many rows.
        /// </summary>
        [OpusDB("SelectEmployeeIntByLicenseProfileID", 5100, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectEmployeeIntByLicenseProfileID()
        {
            SP newProc = new SP("SelectEmployeeIntByLicenseProfileID", OpusAppVer.Opus60, 0, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectEmployeeIntByLicenseProfileID\n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfileInt_ID int\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT \n";
            _commandLine += "	EmployeeIntID,\n";
            _commandLine += "	LicenseProfileInt_ID,\n";
            _commandLine += "	EmployeeOPUSID,\n";
            _commandLine += "	RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo,\n";
            _commandLine += "	EmployeeType,\n";
            _commandLine += "	RegQuitted,\n";
            _commandLine += "	Title,\n";
            _commandLine += "	FirstName,\n";
            _commandLine += "	LastName,\n";
            _commandLine += "	BINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "FROM EmployeeInt\n";
            _commandLine += "WHERE \n";
            _commandLine += "	LicenseProfileInt_ID =  @LicenseProfileInt_ID\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Returns every EmployeeInt row with the same projection as the by-ID select; there is no
        /// filter and no ORDER BY, so the row order is whatever the server produces.
        /// </summary>
        [OpusDB("SelectEmployeeIntList", 5110, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectEmployeeIntList()
        {
            SP newProc = new SP("SelectEmployeeIntList", OpusAppVer.Opus60, 0, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectEmployeeIntList \n";
            _commandLine += "AS\n";
            _commandLine += "SELECT\n";
            _commandLine += "	EmployeeIntID,\n";
            _commandLine += "	LicenseProfileInt_ID,\n";
            _commandLine += "	EmployeeOPUSID,\n";
            _commandLine += "	RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo,\n";
            _commandLine += "	EmployeeType,\n";
            _commandLine += "	RegQuitted,\n";
            _commandLine += "	Title,\n";
            _commandLine += "	FirstName,\n";
            _commandLine += "	LastName,\n";
            _commandLine += "	BINARY_CHECKSUM(EmployeeNo, EmployeeType, Title, FirstName,LastName, RegQuitted) AS [CheckSum]\n";
            _commandLine += "FROM EmployeeInt\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        [OpusDB("UpdateEmployeeInt", 5120, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdateEmployeeInt()
        {
            SP newProc = new SP("UpdateEmployeeInt", OpusAppVer.Opus60, 0, "");
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.UpdateEmployeeInt\n";
            _commandLine += "(\n";
            _commandLine += "	@EmployeeIntID int,\n";
            _commandLine += "	@LicenseProfileInt_ID int,\n";
            _commandLine += "	@EmployeeOPUSID int,\n";
            _commandLine += "	@EmployeeNo int,\n";
            _commandLine += "	@EmployeeType tinyint,\n";
            _commandLine += "	@RegQuitted smalldatetime,\n";
            _commandLine += "	@Title varchar(20),\n";
            _commandLine += "	@FirstName varchar(50),\n";
            _commandLine += "	@LastName varchar(50)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // The existence test and the UPDATE's WHERE both use the OPUS ID and profile ID pair,
            // not @EmployeeIntID. With @EmployeeOPUSID 17 and @LicenseProfileInt_ID 3, a row (17,
            // 3) is updated whatever EmployeeIntID the caller passed.
            _commandLine += " if (EXISTS (Select  EmployeeIntID from EmployeeInt where EmployeeOPUSID =  Cast(@EmployeeOPUSID as int)  AND LicenseProfileInt_ID = Cast(@LicenseProfileInt_ID as int)))\n";
            _commandLine += "begin\n";
            _commandLine += "	UPDATE EmployeeInt\n";
            // LicenseProfileInt_ID and EmployeeOPUSID are set to the values the WHERE matched on,
            // so they stay the same. Only the number, type, quit date, title and names actually
            // change.
            _commandLine += "	SET LicenseProfileInt_ID = @LicenseProfileInt_ID, EmployeeOPUSID = Cast(@EmployeeOPUSID as int), EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType,\n";
            _commandLine += "	RegQuitted = @RegQuitted, Title = @Title, FirstName = @FirstName, LastName = @LastName\n";
            _commandLine += "	WHERE EmployeeOPUSID =  Cast(@EmployeeOPUSID as int)  AND LicenseProfileInt_ID = Cast(@LicenseProfileInt_ID as int)\n";
            _commandLine += "\n";
            // The row returned here is looked up by the passed @EmployeeIntID, which the update
            // did not filter on. The result shows the updated row only when that ID belongs to the
            // matched pair.
            _commandLine += "	exec SelectEmployeeIntByID @EmployeeIntID\n";
            _commandLine += "end\n";
            _commandLine += "else\n";
            // Insert branch: InsertEmployeeInt is called by position, so its parameter order must
            // stay LicenseProfileInt_ID, EmployeeOPUSID, EmployeeNo, EmployeeType, RegQuitted,
            // Title, FirstName, LastName.
            _commandLine += "	EXEC InsertEmployeeInt @LicenseProfileInt_ID, @EmployeeOPUSID, @EmployeeNo, @EmployeeType, @RegQuitted, @Title, @FirstName, @LastName\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Deletes one LicenseProfileInt row by its key. Rows in EmployeeInt, LicenseProfileXMLInt
        /// or any other table that refer to it are not touched by this procedure.
        /// </summary>
        [OpusDB("DeleteLicenseProfileInt", 5130, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteLicenseProfileInt()
        {
            SP newProc = new SP("DeleteLicenseProfileInt", OpusAppVer.Opus60, 0, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[DeleteLicenseProfileInt] \n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfileIntID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "DELETE FROM [LicenseProfileInt]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[LicenseProfileIntID] = @LicenseProfileIntID\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Removes the link rows that pair the given actor with the given group. Both IDs must
        /// match, so the actor's links to other groups stay. RETURN with no value ends the
        /// procedure with return code 0.
        /// </summary>
        [OpusDB("DeleteLnkActorGroup", 5135, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteLnkActorGroup()
        {
            SP newProc = new SP("DeleteLnkActorGroup", OpusAppVer.Opus60, 0, "");
		
			_commandLine = "";

            _commandLine += "  CREATE PROCEDURE dbo.DeleteLnkActorGroup\n";
            _commandLine += "(\n";
            _commandLine += "@ActorID int,\n";
            _commandLine += "@ActorGroupID int\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "	\n";
            _commandLine += "delete from lnkActorGroup where Actor_ID = @ActorID AND  ActorGroup_ID = @ActorGroupID\n";
            _commandLine += "	\n";
            _commandLine += "RETURN\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Builds the insert for LicenseProfileInt, which hands the new row back through
        /// SelectLicenseProfileIntByID.
        /// </summary>
        [OpusDB("InsertLicenseProfileInt", 5140, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.General)]
        public SP InsertLicenseProfileInt()
        {
            SP newProc = new SP("InsertLicenseProfileInt", OpusAppVer.Opus60, 1231, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.InsertLicenseProfileInt\n";
            _commandLine += "(\n";
            _commandLine += "	@User_ID int,\n";
            _commandLine += "	@Patient_ID int,\n";
            _commandLine += "	@RegDate smalldatetime,\n";
            _commandLine += "	@ModDate smalldatetime,\n";
            _commandLine += "	@Notes varchar(2000),\n";
            _commandLine += "	@LicenseCode uniqueidentifier\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            // The caller's @RegDate and @ModDate are overwritten with the server time, so whatever
            // is passed for them is ignored. Both columns get the moment of the insert, held by
            // smalldatetime to the minute.
            _commandLine += "	SET @RegDate = GETDATE()\n";
            _commandLine += "	SET @ModDate = GETDATE()\n";
            _commandLine += " INSERT INTO LicenseProfileInt\n";
            _commandLine += "(\n";
            _commandLine += "	User_ID,\n";
            _commandLine += "	Patient_ID,\n";
            _commandLine += "	RegDate,\n";
            _commandLine += "	ModDate, Notes, LicenseCode\n";
            _commandLine += ") \n";
            _commandLine += "VALUES \n";
            _commandLine += "( \n";
            _commandLine += "	@User_ID,\n";
            _commandLine += "	@Patient_ID,\n";
            _commandLine += "	@RegDate,\n";
            _commandLine += "	@ModDate, @Notes, @LicenseCode\n";
            _commandLine += ")\n";
            // @@Identity is the last identity value the session generated in any scope. It returns
            // the row just inserted as long as the INSERT itself causes no other identity insert.
            _commandLine += "exec SelectLicenseProfileIntByID @@Identity\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Returns every profile of one patient, possibly several rows, with Notes and LicenseCode
        /// included.
        /// </summary>
        [OpusDB("SelectLicenseProfileIntByPatientID", 5150, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.General)]
        public SP SelectLicenseProfileIntByPatientID()
        {
            SP newProc = new SP("SelectLicenseProfileIntByPatientID", OpusAppVer.Opus60, 1231, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileIntByPatientID] \n";
            _commandLine += "(\n";
            _commandLine += "	@Patient_ID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT \n";
            _commandLine += "	[LicenseProfileIntID],\n";
            _commandLine += "	[User_ID],\n";
            _commandLine += "	[Patient_ID],\n";
            _commandLine += "	[RegDate],\n";
            _commandLine += "	[ModDate], Notes, LicenseCode \n";
            _commandLine += "FROM [LicenseProfileInt]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[Patient_ID] = @Patient_ID\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Single-row lookup by key. InsertLicenseProfileInt and UpdateLicenseProfileInt end by
        /// executing this procedure, so its column list is what those callers get back.
        /// </summary>
        [OpusDB("SelectLicenseProfileIntByID", 5160, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.General)]
        public SP SelectLicenseProfileIntByID()
        {
            SP newProc = new SP("SelectLicenseProfileIntByID", OpusAppVer.Opus60, 1231, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileIntByID] \n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfileIntID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT \n";
            _commandLine += "	[LicenseProfileIntID],\n";
            _commandLine += "	[User_ID],\n";
            _commandLine += "	[Patient_ID],\n";
            _commandLine += "	[RegDate],\n";
            _commandLine += "	[ModDate], Notes, LicenseCode \n";
            _commandLine += "FROM [LicenseProfileInt]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[LicenseProfileIntID] = @LicenseProfileIntID\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Returns every LicenseProfileInt row, with no filter and no order.
        /// </summary>
        [OpusDB("SelectLicenseProfileIntList", 5170, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.General)]
        public SP SelectLicenseProfileIntList()
        {
            SP newProc = new SP("SelectLicenseProfileIntList", OpusAppVer.Opus60, 1231, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileIntList] \n";
            _commandLine += "AS\n";
            _commandLine += "SELECT\n";
            _commandLine += "	[LicenseProfileIntID],\n";
            _commandLine += "	[User_ID],\n";
            _commandLine += "	[Patient_ID],\n";
            _commandLine += "	[RegDate],\n";
            _commandLine += "	[ModDate], Notes, LicenseCode \n";
            _commandLine += "FROM [LicenseProfileInt]\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Updates one profile by key and then returns it through SelectLicenseProfileIntByID.
        /// RegDate is not a parameter, so the registration date written at insert is kept.
        /// </summary>
        [OpusDB("UpdateLicenseProfileInt", 5180, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.General)]
        public SP UpdateLicenseProfileInt()
        {
            SP newProc = new SP("UpdateLicenseProfileInt", OpusAppVer.Opus60, 1231, "");
 
			_commandLine = "";

            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.UpdateLicenseProfileInt\n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfileIntID int,\n";
            _commandLine += "	@User_ID int,\n";
            _commandLine += "	@Patient_ID int,\n";
            _commandLine += "	@ModDate smalldatetime,\n";
            _commandLine += "	@Notes varchar(2000),\n";
            _commandLine += "	@LicenseCode uniqueidentifier\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // The caller's @ModDate is replaced by the current server time, so ModDate always
            // records when this update ran.
            _commandLine += "	SET @ModDate = GETDATE()\n";
            _commandLine += "\n";
            _commandLine += "UPDATE LicenseProfileInt\n";
            _commandLine += "SET  	\n";
            _commandLine += "	User_ID = @User_ID,\n";
            _commandLine += "	Patient_ID = @Patient_ID,\n";
            _commandLine += "	ModDate = @ModDate, Notes = @Notes, LicenseCode = @LicenseCode\n";
            _commandLine += "\n";
            _commandLine += "WHERE \n";
            _commandLine += "(\n";
            _commandLine += "	LicenseProfileIntID = @LicenseProfileIntID\n";
            _commandLine += ")\n";
            // Runs after the UPDATE even when no row matched; in that case the select returns an
            // empty result.
            _commandLine += "exec SelectLicenseProfileIntByID @LicenseProfileIntID\n";
            	
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Deletes one stored XML snapshot by its own key and leaves the parent LicenseProfileInt
        /// row in place.
        /// </summary>
        [OpusDB("DeleteLicenseProfileXmlInt", 5190, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteLicenseProfileXmlInt()
        {
            SP newProc = new SP("DeleteLicenseProfileXmlInt", OpusAppVer.Opus60, 0, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[DeleteLicenseProfileXmlInt] \n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfileXMLIntID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "DELETE FROM [LicenseProfileXMLInt]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[LicenseProfileXMLIntID] = @LicenseProfileXMLIntID\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        [OpusDB("InsertLicenseProfileXmlInt", 5200, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.General)]
        public SP InsertLicenseProfileXmlInt()
        {
            SP newProc = new SP("InsertLicenseProfileXmlInt", OpusAppVer.Opus60, 1231, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[InsertLicenseProfileXmlInt]\n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfileInt_ID [int],\n";
            _commandLine += "	@User_ID [int],\n";
            _commandLine += "	@CreationDate [smalldatetime],\n";
            _commandLine += "	@Notes varchar(2000),\n";
            // text is the legacy large-object type, so the XML body is stored as plain characters
            // and the database does not check that it is well-formed XML.
            _commandLine += "	@XMLLicenseProfile [text]\n";
            _commandLine += ")\n";
            _commandLine += "AS INSERT INTO [LicenseProfileXMLInt] \n";
            _commandLine += "(\n";
            _commandLine += "	[LicenseProfileInt_ID],\n";
            _commandLine += "	[User_ID],\n";
            _commandLine += "	[CreationDate], Notes,\n";
            _commandLine += "	[XMLLicenseProfile]\n";
            _commandLine += ") \n";
            _commandLine += "VALUES \n";
            _commandLine += "( \n";
            _commandLine += "	@LicenseProfileInt_ID,\n";
            _commandLine += "	@User_ID,\n";
            _commandLine += "	@CreationDate, @Notes,\n";
            _commandLine += "	@XMLLicenseProfile\n";
            _commandLine += ")\n";
            _commandLine += "exec SelectLicenseProfileXmlIntByID @@Identity\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Returns one snapshot including the full XMLLicenseProfile body. The insert and update
        /// procedures for LicenseProfileXMLInt both finish with this procedure.
        /// </summary>
        [OpusDB("SelectLicenseProfileXmlIntByID", 5210, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.General)]
        public SP SelectLicenseProfileXmlIntByID()
        {
            SP newProc = new SP("SelectLicenseProfileXmlIntByID", OpusAppVer.Opus60, 1231, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileXmlIntByID] \n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfileXMLIntID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT \n";
            _commandLine += "	[LicenseProfileXMLIntID],\n";
            _commandLine += "	[LicenseProfileInt_ID],\n";
            _commandLine += "	[User_ID],\n";
            _commandLine += "	[CreationDate], Notes, \n";
            _commandLine += "	[XMLLicenseProfile] \n";
            _commandLine += "FROM [LicenseProfileXMLInt]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[LicenseProfileXMLIntID] = @LicenseProfileXMLIntID\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Lists one profile's snapshots, newest first. Its attribute and SP carry Opus71 and 2626
        /// where the other generators here use Opus60, and the attribute and SP values must stay in
        /// step.
        /// </summary>
        [OpusDB("SelectLicenseProfileXmlIntByLicenseProfileID", 5220, OpusAppVer.Opus71, 2626, OPUS.Main.OpusBuild.General)]
        public SP SelectLicenseProfileXmlIntByLicenseProfileID()
        {
            SP newProc = new SP("SelectLicenseProfileXmlIntByLicenseProfileID", OpusAppVer.Opus71, 2626, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileXmlIntByLicenseProfileID] \n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfileInt_ID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT \n";
            _commandLine += "	[LicenseProfileXMLIntID],\n";
            _commandLine += "	[LicenseProfileInt_ID],\n";
            _commandLine += "	[User_ID],\n";
            _commandLine += "	[CreationDate], \n";
            _commandLine += "	Notes, \n";
            // The body is replaced by an empty string under the same column name, so the rows keep
            // the shape of the other selects without transferring the text. A row's full body has
            // to be fetched with SelectLicenseProfileXmlIntByID.
            _commandLine += "	'' AS XMLLicenseProfile \n";
            _commandLine += "FROM [LicenseProfileXMLInt]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[LicenseProfileInt_ID] = @LicenseProfileInt_ID\n";
            _commandLine += "ORDER BY CreationDate DESC\n";

			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Unlike the by-profile list, this returns the full XMLLicenseProfile body for every row
        /// in the table.
        /// </summary>
        [OpusDB("SelectLicenseProfileXmlIntList", 5230, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.General)]
        public SP SelectLicenseProfileXmlIntList()
        {
            SP newProc = new SP("SelectLicenseProfileXmlIntList", OpusAppVer.Opus60, 1231, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectLicenseProfileXmlIntList] \n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT\n";
            _commandLine += "	[LicenseProfileXMLIntID],\n";
            _commandLine += "	[LicenseProfileInt_ID],\n";
            _commandLine += "	[User_ID],\n";
            _commandLine += "	[CreationDate], Notes, \n";
            _commandLine += "	[XMLLicenseProfile] \n";
            _commandLine += "FROM [LicenseProfileXMLInt]\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Overwrites every column of one snapshot, CreationDate included, and then selects it
        /// again by the same key. If no row has that key, the update changes nothing and the select
        /// returns an empty result.
        /// </summary>
        [OpusDB("UpdateLicenseProfileXmlInt", 5240, OpusAppVer.Opus60, 1231, OPUS.Main.OpusBuild.General)]
        public SP UpdateLicenseProfileXmlInt()
        {
            SP newProc = new SP("UpdateLicenseProfileXmlInt", OpusAppVer.Opus60, 1231, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[UpdateLicenseProfileXmlInt]\n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfileXMLIntID [int],\n";
            _commandLine += "	@LicenseProfileInt_ID [int],\n";
            _commandLine += "	@User_ID [int],\n";
            _commandLine += "	@CreationDate [smalldatetime],\n";
            _commandLine += "	@Notes varchar(2000),\n";
            _commandLine += "	@XMLLicenseProfile [text]\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "UPDATE [LicenseProfileXMLInt] \n";
            _commandLine += "SET  	\n";
            _commandLine += "	[LicenseProfileInt_ID] = @LicenseProfileInt_ID,\n";
            _commandLine += "	[User_ID] = @User_ID,\n";
            _commandLine += "	[CreationDate] = @CreationDate, Notes = @Notes, \n";
            _commandLine += "	[XMLLicenseProfile] = @XMLLicenseProfile\n";
            _commandLine += "WHERE \n";
            _commandLine += "(\n";
            _commandLine += "	[LicenseProfileXMLIntID] = @LicenseProfileXMLIntID\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "exec SelectLicenseProfileXmlIntByID @LicenseProfileXMLIntID\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Deletes one PermissionInt row by PermissionID.
        /// </summary>
        [OpusDB("DeletePermissionInt", 5250, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeletePermissionInt()
        {
            SP newProc = new SP("DeletePermissionInt", OpusAppVer.Opus60, 0, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[DeletePermissionInt] \n";
            _commandLine += "(\n";
            _commandLine += "	@PermissionID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "DELETE FROM [PermissionInt]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[PermissionID] = @PermissionID\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }


        [OpusDB("InsertPermissionInt", 5260, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertPermissionInt()
        {
            SP newProc = new SP("InsertPermissionInt", OpusAppVer.Opus60, 0, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[InsertPermissionInt]\n";
            _commandLine += "(\n";
            _commandLine += "	@PermissionEntity_ID [int],\n";
            _commandLine += "	@Employee_ID [int],\n";
            _commandLine += "	@Business_ID [int],\n";
            _commandLine += "	@Application_ID [int],\n";
            _commandLine += "	@Permission [smallint]\n";
            _commandLine += ")\n";
            _commandLine += "AS INSERT INTO [PermissionInt] \n";
            _commandLine += "(\n";
            _commandLine += "	[PermissionEntity_ID],\n";
            _commandLine += "	[Employee_ID],\n";
            _commandLine += "	[Business_ID],\n";
            _commandLine += "	[Application_ID],\n";
            _commandLine += "	[Permission]\n";
            _commandLine += ") \n";
            _commandLine += "VALUES \n";
            _commandLine += "( \n";
            _commandLine += "	@PermissionEntity_ID,\n";
            _commandLine += "	@Employee_ID,\n";
            _commandLine += "	@Business_ID,\n";
            _commandLine += "	@Application_ID,\n";
            _commandLine += "	@Permission\n";
            _commandLine += ")\n";
            _commandLine += "exec SelectPermissionIntByID @@Identity\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Returns a single permission by key, with the same six columns as the list and by-profile
        /// selects.
        /// </summary>
        [OpusDB("SelectPermissionIntByID", 5270, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectPermissionIntByID()
        {
            SP newProc = new SP("SelectPermissionIntByID", OpusAppVer.Opus60, 0, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectPermissionIntByID] \n";
            _commandLine += "(\n";
            _commandLine += "	@PermissionID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT \n";
            _commandLine += "	[PermissionID],\n";
            _commandLine += "	[PermissionEntity_ID],\n";
            _commandLine += "	[Employee_ID],\n";
            _commandLine += "	[Business_ID],\n";
            _commandLine += "	[Application_ID],\n";
            _commandLine += "	[Permission] \n";
            _commandLine += "FROM [PermissionInt] \n";
            _commandLine += "WHERE \n";
            _commandLine += "	[PermissionID] = @PermissionID\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Collects the permissions tied to one license profile through any of three routes. The
        /// routes are joined with OR, so a row that matches several of them still appears once.
        /// </summary>
        [OpusDB("SelectPermissionIntByLicenseProfileID", 5280, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectPermissionIntByLicenseProfileID()
        {
            SP newProc = new SP("SelectPermissionIntByLicenseProfileID", OpusAppVer.Opus60, 0, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectPermissionIntByLicenseProfileID] \n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfile_ID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT \n";
            _commandLine += "	[PermissionID],\n";
            _commandLine += "	[PermissionEntity_ID],\n";
            _commandLine += "	[Employee_ID],\n";
            _commandLine += "	[Business_ID],\n";
            _commandLine += "	[Application_ID],\n";
            _commandLine += "	[Permission] \n";
            _commandLine += "FROM [PermissionInt]  P\n";
            _commandLine += "WHERE \n";
            // If profile 7 has EmployeeInt rows with EmployeeOPUSID 3 and 9, permissions with
            // Employee_ID 3 or 9 match here. A NULL Employee_ID makes this test unknown, and the
            // row then depends on the other two conditions.
            _commandLine += "	[Employee_ID] IN (SELECT [EmployeeOPUSID] FROM [EmployeeInt] WHERE [LicenseProfileInt_ID] = @LicenseProfile_ID) OR\n";
            // Same test through BusinessInt, matching Business_ID against the BusinessOPUSID
            // values of the profile's business rows.
            _commandLine += "	[Business_ID] IN (SELECT [BusinessOPUSID] FROM [BusinessInt] WHERE [LicenseProfileInt_ID] = @LicenseProfile_ID) OR\n";
            // Application_ID is compared directly with the profile ID, with no table in between,
            // so a permission with Application_ID 7 is returned for profile 7.
            _commandLine += "	[Application_ID] = @LicenseProfile_ID\n";

			newProc.CommandLine = _commandLine;

			return newProc;
        }

        /// <summary>
        /// Returns every PermissionInt row, with no filter or order.
        /// </summary>
        [OpusDB("SelectPermissionIntList", 5290, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectPermissionIntList()
        {
            SP newProc = new SP("SelectPermissionIntList", OpusAppVer.Opus60, 0, "");
 
			_commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectPermissionIntList] \n";
            _commandLine += "AS\n";
            _commandLine += "SELECT\n";
            _commandLine += "	[PermissionID],\n";
            _commandLine += "	[PermissionEntity_ID],\n";
            _commandLine += "	[Employee_ID],\n";
            _commandLine += "	[Business_ID],\n";
            _commandLine += "	[Application_ID],\n";
            _commandLine += "	[Permission] \n";
            _commandLine += "FROM [PermissionInt]\n";
            
			newProc.CommandLine = _commandLine;

			return newProc;
        }
	}
}
