/*
 * Builds the SQL Server CREATE PROCEDURE scripts for the permission, registry-setting, planner,
 * planner-resource and price procedures, one public method per procedure. Each method clears the
 * shared _commandLine field, appends the procedure text line by line, and stores the result in a
 * new SP object, which it returns. No database call happens here; the scripts only run wherever
 * the returned SP is used. Several scripts call other procedures by name, such as
 * SelectPlannerByID, SelectRegSettingIntByID and InsertPermissionInt, so those procedures must
 * exist in the database before the calling procedure is executed.
 */
using System;
using System.Windows.Forms;

using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusSP
    {
        #region SP_UpdatePermissionInt_5300

        
        /// <summary>
        /// The attribute carries the procedure name, a numeric id and version values; the SP
        /// constructor below repeats the same name and version arguments, so the two describe one
        /// procedure.
        /// </summary>
        [OpusDB("UpdatePermissionInt", 5300, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdatePermissionInt()
        {
            SP sp = new SP("UpdatePermissionInt", OpusAppVer.Opus60, 0);

            // _commandLine is a field shared by every builder in this partial class, so each
            // method resets it first to keep the previous script's text out of this one.
            _commandLine = "";

            _commandLine += "            CREATE PROCEDURE dbo.[UpdatePermissionInt]\n";
            _commandLine += "(\n";
            _commandLine += "	@PermissionID [int],\n";
            _commandLine += "	@PermissionEntity_ID [int],\n";
            _commandLine += "	@Employee_ID int,\n";
            _commandLine += "	@Business_ID int,\n";
            _commandLine += "	@Application_ID int ,\n";            
            _commandLine += "	@Permission [smallint]\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            // A zero Application_ID is stored as NULL, so the row written by the UPDATE or the
            // insert never holds 0 in that column.
            _commandLine += "if(@Application_ID = 0)\n";
            _commandLine += "	SET @Application_ID = null\n";
            _commandLine += "\n";
            // The lookup key is chosen in priority order: a non-zero Employee_ID wins, then
            // Business_ID, then Application_ID, and with none of them set a new row is always
            // inserted. For example, Employee_ID 7 with Business_ID 3 matches on employee and
            // entity only, though Business_ID 3 is still written into the row.
            _commandLine += "if(not @Employee_ID is null and @Employee_ID <> 0)\n";
            _commandLine += "begin\n";
            // An existing row is found by owner plus PermissionEntity_ID, not by @PermissionID, so
            // one owner holds at most one row per entity through this path and a repeat call
            // overwrites it instead of adding another.
            _commandLine += "if EXISTS (Select  PermissionID from PermissionInt where Employee_ID =  @Employee_ID AND PermissionEntity_ID = @PermissionEntity_ID)\n";
            _commandLine += "begin\n";
            _commandLine += "	\n";
            _commandLine += "	UPDATE [PermissionInt] \n";
            _commandLine += "	SET [PermissionEntity_ID] = @PermissionEntity_ID, [Employee_ID] = @Employee_ID, [Business_ID] = @Business_ID, 	[Application_ID] = @Application_ID, [Permission] = @Permission\n";
            _commandLine += "	WHERE Employee_ID =  @Employee_ID AND PermissionEntity_ID = @PermissionEntity_ID\n";
            _commandLine += "	\n";
            // After the update the row is returned by the caller-supplied @PermissionID rather
            // than by the matched row's key, so the returned row depends on the caller passing the
            // matching id.
            _commandLine += "	exec SelectPermissionIntByID @PermissionID\n";
            _commandLine += "end\n";
            _commandLine += "else\n";
            _commandLine += "	begin\n";
            // When no row exists for this employee and entity, insertion goes through
            // InsertPermissionInt with the same five values, so whatever that procedure returns
            // becomes this procedure's result.
            _commandLine += "	EXEC InsertPermissionInt @PermissionEntity_ID, @Employee_ID, @Business_ID, @Application_ID, @Permission\n";
            _commandLine += "	end\n";
            _commandLine += "end\n";
            // This branch is reached only when Employee_ID is NULL or 0, and the UPDATE below
            // writes that NULL or 0 back into Employee_ID on the matched row.
            _commandLine += "else if(not @Business_ID is null and @Business_ID <> 0)\n";
            _commandLine += "begin\n";
            _commandLine += "if EXISTS (Select  PermissionID from PermissionInt where Business_ID =  @Business_ID AND PermissionEntity_ID = @PermissionEntity_ID)\n";
            _commandLine += "begin\n";
            _commandLine += "	UPDATE [PermissionInt] \n";
            _commandLine += "	SET [PermissionEntity_ID] = @PermissionEntity_ID, [Employee_ID] = @Employee_ID, [Business_ID] = @Business_ID, 	[Application_ID] = @Application_ID, [Permission] = @Permission\n";
            _commandLine += "	WHERE Business_ID =  @Business_ID AND PermissionEntity_ID = @PermissionEntity_ID\n";
            _commandLine += "	\n";
            _commandLine += "	begin\n";
            _commandLine += "	exec SelectPermissionIntByID @PermissionID\n";
            _commandLine += "	end\n";
            _commandLine += "end\n";
            _commandLine += "else\n";
            _commandLine += "	begin\n";
            _commandLine += "	EXEC InsertPermissionInt @PermissionEntity_ID, @Employee_ID, @Business_ID, @Application_ID, @Permission\n";
            _commandLine += "	end\n";
            _commandLine += "end\n";
            // Reached only when both Employee_ID and Business_ID are NULL or 0; since a zero
            // Application_ID was already turned into NULL above, the NULL test alone decides this
            // branch.
            _commandLine += "else if(not @Application_ID is null and @Application_ID <> 0)\n";
            _commandLine += "begin\n";
            _commandLine += "if EXISTS (Select  PermissionID from PermissionInt where Application_ID =  @Application_ID AND PermissionEntity_ID = @PermissionEntity_ID)\n";
            _commandLine += "begin\n";
            _commandLine += "	UPDATE [PermissionInt] \n";
            _commandLine += "	SET [PermissionEntity_ID] = @PermissionEntity_ID, [Employee_ID] = @Employee_ID, [Business_ID] = @Business_ID, 	[Application_ID] = @Application_ID, [Permission] = @Permission\n";
            _commandLine += "	WHERE Application_ID =  @Application_ID AND PermissionEntity_ID = @PermissionEntity_ID\n";
            _commandLine += "	\n";
            _commandLine += "	begin\n";
            _commandLine += "	exec SelectPermissionIntByID @PermissionID\n";
            _commandLine += "	end\n";
            _commandLine += "end\n";
            _commandLine += "else\n";
            _commandLine += "	begin\n";
            _commandLine += "	EXEC InsertPermissionInt @PermissionEntity_ID, @Employee_ID, @Business_ID, @Application_ID, @Permission\n";
            _commandLine += "	end\n";
            _commandLine += "end\n";
            // With no owner id set, the procedure skips any lookup and always inserts, so repeated
            // calls of this kind add a new row each time.
            _commandLine += "else\n";
            _commandLine += "	begin\n";
            _commandLine += "	EXEC InsertPermissionInt @PermissionEntity_ID, @Employee_ID, @Business_ID, @Application_ID, @Permission\n";
            _commandLine += "	end\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_DeleteRegSettingInt_5310

        
        /// <summary>
        /// Deletes one RegSettingInt row by its key; an unknown id deletes nothing and returns no
        /// result set.
        /// </summary>
        [OpusDB("DeleteRegSettingInt", 5310, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteRegSettingInt()
        {
            SP sp = new SP("DeleteRegSettingInt", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[DeleteRegSettingInt] \n";
            _commandLine += "(\n";
            _commandLine += "	@RegSettingIntID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "DELETE FROM [RegSettingInt]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[RegSettingIntID] = @RegSettingIntID\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_InsertRegSettingInt_5320

        
        /// <summary>
        /// Adds one RegSettingInt row and returns it through SelectRegSettingIntByID, so
        /// SelectRegSettingIntByID must exist before this procedure runs.
        /// </summary>
        [OpusDB("InsertRegSettingInt", 5320, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertRegSettingInt()
        {
            SP sp = new SP("InsertRegSettingInt", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[InsertRegSettingInt]\n";
            _commandLine += "(\n";            
            _commandLine += "	@Setting_ID [int],\n";
            _commandLine += "	@LicenseProfileInt_ID [int],\n";
            _commandLine += "	@SettingValue [varchar](500)\n";
            _commandLine += ")\n";
            _commandLine += "AS INSERT INTO [RegSettingInt] \n";
            _commandLine += "(\n";
            _commandLine += "	[Setting_ID],\n";
            _commandLine += "	[LicenseProfileInt_ID],\n";
            _commandLine += "	[SettingValue]\n";
            _commandLine += ") \n";
            _commandLine += "VALUES \n";
            _commandLine += "( \n";
            _commandLine += "	@Setting_ID,\n";
            _commandLine += "	@LicenseProfileInt_ID,\n";
            _commandLine += "	@SettingValue\n";
            _commandLine += ")\n";
            // @@Identity holds the identity value generated by the INSERT just above, which is
            // passed as the key to read back the new row with its generated RegSettingIntID.
            _commandLine += "exec SelectRegSettingIntByID @@Identity\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_SelectRegSettingIntByID_5330

        
        /// <summary>
        /// Returns the single RegSettingInt row for an id, or an empty result set when the id is
        /// not found; the insert and update procedures both use it to return their row.
        /// </summary>
        [OpusDB("SelectRegSettingIntByID", 5330, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectRegSettingIntByID()
        {
            SP sp = new SP("SelectRegSettingIntByID", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "			CREATE PROCEDURE dbo.[SelectRegSettingIntByID] \n";
            _commandLine += "			(\n";
            _commandLine += "				@RegSettingIntID [int]\n";
            _commandLine += "			)\n";
            _commandLine += "			AS\n";
            _commandLine += "			SELECT \n";
            _commandLine += "				[RegSettingIntID],\n";
            _commandLine += "				[Setting_ID],\n";
            _commandLine += "				[LicenseProfileInt_ID],\n";
            _commandLine += "				[SettingValue] \n";
            _commandLine += "			FROM [RegSettingInt]\n";
            _commandLine += "			WHERE \n";
            _commandLine += "				[RegSettingIntID] = @RegSettingIntID\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_SelectRegSettingIntByLicenseProfileID_5340

        
        /// <summary>
        /// Returns every setting row for one license profile; a profile with no settings yields an
        /// empty result set rather than an error.
        /// </summary>
        [OpusDB("SelectRegSettingIntByLicenseProfileID", 5340, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectRegSettingIntByLicenseProfileID()
        {
            SP sp = new SP("SelectRegSettingIntByLicenseProfileID", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectRegSettingIntByLicenseProfileID] \n";
            _commandLine += "(\n";
            _commandLine += "	@LicenseProfileInt_ID [int]\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SELECT \n";
            _commandLine += "	[RegSettingIntID],\n";
            _commandLine += "	[Setting_ID],\n";
            _commandLine += "	[LicenseProfileInt_ID],\n";
            _commandLine += "	[SettingValue] \n";
            _commandLine += "FROM [RegSettingInt]\n";
            _commandLine += "WHERE \n";
            _commandLine += "	[LicenseProfileInt_ID] = @LicenseProfileInt_ID\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_SelectRegSettingIntByList_5350

        
        /// <summary>
        /// Takes no parameters and returns every RegSettingInt row with no filter or ordering.
        /// </summary>
        [OpusDB("SelectRegSettingIntByList", 5350, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectRegSettingIntByList()
        {
            SP sp = new SP("SelectRegSettingIntByList", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectRegSettingIntByList] \n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SELECT\n";
            _commandLine += "	[RegSettingIntID],\n";
            _commandLine += "	[Setting_ID],\n";
            _commandLine += "	[LicenseProfileInt_ID],\n";
            _commandLine += "	[SettingValue] \n";
            _commandLine += "FROM [RegSettingInt]\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_UpdateRegSettingInt_5360

        
        [OpusDB("UpdateRegSettingInt", 5360, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdateRegSettingInt()
        {
            SP sp = new SP("UpdateRegSettingInt", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[UpdateRegSettingInt]\n";
            _commandLine += "(\n";
            _commandLine += "	@RegSettingIntID [int],\n";
            _commandLine += "	@Setting_ID [int],\n";
            _commandLine += "	@LicenseProfileInt_ID [int],\n";
            _commandLine += "	@SettingValue [varchar](500)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // If a row with this setting and profile pair exists it is updated in place, otherwise
            // the insert path runs, so the pair stays unique as long as rows are written through
            // this procedure.
            _commandLine += "if EXISTS (Select  RegSettingIntID from RegSettingInt where Setting_ID =  @Setting_ID AND LicenseProfileInt_ID = @LicenseProfileInt_ID)\n";
            _commandLine += "begin\n";
            _commandLine += "	UPDATE [RegSettingInt] \n";
            _commandLine += "	SET [Setting_ID] = @Setting_ID, 	[LicenseProfileInt_ID] = @LicenseProfileInt_ID, [SettingValue] = @SettingValue\n";
            _commandLine += "	WHERE Setting_ID =  @Setting_ID AND LicenseProfileInt_ID = @LicenseProfileInt_ID\n";
            _commandLine += "\n";
            // The update path returns the row whose RegSettingIntID is the id passed in, so the
            // caller must supply the existing row's id to get that row back.
            _commandLine += "	exec SelectRegSettingIntByID @RegSettingIntID\n";
            _commandLine += "end\n";
            _commandLine += "else\n";
            // The insert path passes only the three data values and returns whatever
            // InsertRegSettingInt returns, which is the new row read back by its identity.
            _commandLine += "	exec InsertRegSettingInt @Setting_ID, @LicenseProfileInt_ID, @SettingValue\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_SelectPlannerByID_SPID_1580

        
        /// <summary>
        /// Returns one planner with its business and user display names; InsertPlanner,
        /// UpdatePlanner and SelectPlannerDynamicByID all call it to produce their planner result
        /// set.
        /// </summary>
        [OpusDB("SelectPlannerByID", 1580, OpusAppVer.Opus62, 1522)]
        public SP SelectPlannerByID()
        {
            SP sp = new SP("SelectPlannerByID", OpusAppVer.Opus62, 1522);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectPlannerByID \n";
            // @PlannerID defaults to 0, so a call without an argument returns an empty planner
            // result set rather than failing on a missing parameter.
            _commandLine += "@PlannerID int = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Planner \n";
            _commandLine += "*/ \n";
            // NOCOUNT ON stops row-count messages for the SELECT, so only the result set goes back
            // to the client.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "SELECT [PlannerID], [TS_Planner], [Business_ID], [User_ID], [PlannerName], [CompanyName] as BusinessName, U.[FullName] as UserName, [TimePeriod], [RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource], [ShowWeekday], [Colour], BGColour, [Private], [PrideBar], [FontName], [FontSize], [FontBold], [FontItalic], [StartTime], [EndTime]\n";
            // Both joins are LEFT joins, so a planner with no business or no user is still
            // returned, with NULL in BusinessName or UserName.
            _commandLine += "FROM (Planner P left join Business B ON P.[Business_ID] = B.ActorID left join [User] U ON P.[User_ID] = U.UserID)\n";
            _commandLine += "WHERE PlannerID = @PlannerID \n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_InsertPlanner_SPID_1590

        
        /// <summary>
        /// Inserts a planner and returns the stored row, including its new PlannerID and
        /// TS_Planner, through SelectPlannerByID.
        /// </summary>
        [OpusDB("InsertPlanner", 1590, OpusAppVer.Opus62, 1522)]
        public SP InsertPlanner()
        {
            SP sp = new SP("InsertPlanner", OpusAppVer.Opus62, 1522);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.InsertPlanner\n";
            _commandLine += "( \n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@User_ID int, \n";
            _commandLine += "@PlannerName varchar(50), \n";
            _commandLine += "@TimePeriod tinyint ,\n";
            _commandLine += "@RowHeight tinyint,\n";
            _commandLine += "@ShowEmpHours bit,\n";
            _commandLine += "@ShowWhenEmpWorks bit,\n";
            _commandLine += "@ShowEmployeeResource tinyint,\n";
            _commandLine += "@ShowWeekDay smallint, \n";
            _commandLine += "@Colour int,\n";
            _commandLine += "@BGColour int,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@PrideBar bit,\n";
            _commandLine += "@FontName varchar(50),\n";
            _commandLine += "@FontSize smallint,\n";
            _commandLine += "@FontBold bit,\n";
            _commandLine += "@FontItalic bit,\n";
            _commandLine += "@StartTime int,\n";
            _commandLine += "@EndTime int\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // NOCOUNT OFF lets the INSERT report its affected-row count to the client before the
            // SELECT result follows.
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO Planner \n";
            // The parameter @ShowEmpHours feeds the column ShowEmpHour; the VALUES list must keep
            // the same order as this column list.
            _commandLine += "           (Business_ID, [User_ID], PlannerName, TimePeriod, RowHeight, ShowEmpHour,  ShowWhenEmpWorks, ShowEmployeeResource, ShowWeekDay, Colour, BGColour, Private, PrideBar, FontName, FontSize, FontBold, FontItalic, StartTime, EndTime) \n";
            _commandLine += "VALUES     (@Business_ID, @User_ID, @PlannerName, @TimePeriod, @RowHeight, @ShowEmpHours, @ShowWhenEmpWorks, @ShowEmployeeResource, @ShowWeekDay, @Colour, @BGColour, @Private, @PrideBar, @FontName, @FontSize, @FontBold, @FontItalic, @StartTime, @EndTime); \n";
            _commandLine += "\n";
            // @@Identity holds the PlannerID just generated, so the new planner is read back with
            // its generated key and timestamp.
            _commandLine += "Exec SelectPlannerByID @@Identity\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_UpdatePlanner_SPID_1600

        
        /// <summary>
        /// Updates every editable planner column in one statement and then returns the planner's
        /// current row.
        /// </summary>
        [OpusDB("UpdatePlanner", 1600, OpusAppVer.Opus62, 1522)]
        public SP UpdatePlanner()
        {
            SP sp = new SP("UpdatePlanner", OpusAppVer.Opus62, 1522);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.UpdatePlanner\n";
            _commandLine += "(\n";
            _commandLine += "@PlannerID int,\n";
            // TS_Planner is a SQL Server timestamp (rowversion) that changes on every write, and
            // it is used below as an optimistic concurrency check.
            _commandLine += "@TS_Planner timestamp,\n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@User_ID int, \n";
            _commandLine += "@PlannerName varchar(50), \n";
            _commandLine += "@TimePeriod tinyint ,\n";
            _commandLine += "@RowHeight tinyint,\n";
            _commandLine += "@ShowEmpHours bit,\n";
            _commandLine += "@ShowWhenEmpWorks bit,\n";
            _commandLine += "@ShowEmployeeResource tinyint,\n";
            _commandLine += "@ShowWeekDay smallint,\n";
            _commandLine += "@Colour int,\n";
            _commandLine += "@BGColour int,\n";
            _commandLine += "@Private bit,\n";
            _commandLine += "@PrideBar bit,\n";
            _commandLine += "@FontName varchar(50),\n";
            _commandLine += "@FontSize smallint,\n";
            _commandLine += "@FontBold bit,\n";
            _commandLine += "@FontItalic bit,\n";
            _commandLine += "@StartTime int,\n";
            _commandLine += "@EndTime int\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "UPDATE Planner\n";
            _commandLine += "	SET Business_ID = @Business_ID,  [User_ID] = @User_ID, PlannerName = @PlannerName, TimePeriod = @TimePeriod, RowHeight = @RowHeight, ShowEmpHour = @ShowEmpHours, ShowWhenEmpWorks = @ShowWhenEmpWorks, ShowEmployeeResource = @ShowEmployeeResource, ShowWeekDay = @ShowWeekDay, Colour = @Colour, BGColour = @BGColour, Private = @Private\n";
            _commandLine += "	, PrideBar = @PrideBar, FontName = @FontName, FontSize = @FontSize, FontBold = @FontBold, FontItalic = @FontItalic, StartTime = @StartTime, EndTime = @EndTime\n";
            // The row is updated only if its timestamp still matches the one the caller read; if
            // another write came in between, no row is updated and the reported affected count is
            // 0.
            _commandLine += "	WHERE PlannerID = @PlannerID AND TS_Planner = @TS_Planner;\n";
            _commandLine += "\n";
            // The planner is returned even when the update matched nothing, so a caller that reads
            // only this result gets the current stored values and new timestamp, not its own
            // changes.
            _commandLine += "Exec SelectPlannerByID @PlannerID\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_DeletePlanner_SPID_1610

        
        /// <summary>
        /// Deletes a planner only when both the id and the timestamp match, so a row changed since
        /// it was read is left in place.
        /// </summary>
        [OpusDB("DeletePlanner", 1610, OpusAppVer.Opus60, 0)]
        public SP DeletePlanner()
        {
            SP sp = new SP("DeletePlanner", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.DeletePlanner\n";
            _commandLine += "(\n";
            _commandLine += "	@PlannerID int,\n";
            _commandLine += "	@TS_Planner timestamp\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "DELETE FROM Planner\n";
            _commandLine += "WHERE \n";
            // A stale timestamp or unknown id deletes no rows and raises no error; the
            // affected-row count is the only sign of it.
            _commandLine += "	PlannerID = @PlannerID And TS_Planner = @TS_Planner\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_SelectPlannerList_SPID_1620

        
        /// <summary>
        /// Returns all planners with the same columns as SelectPlannerByID; SelectPlannerDynamic
        /// calls it for its first result set.
        /// </summary>
        [OpusDB("SelectPlannerList", 1620, OpusAppVer.Opus62, 1522)]
        public SP SelectPlannerList()
        {
            SP sp = new SP("SelectPlannerList", OpusAppVer.Opus62, 1522);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectPlannerList\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Planner \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "SELECT [PlannerID], [TS_Planner], [Business_ID], [User_ID], [PlannerName], [CompanyName] as BusinessName, U.[FullName] as UserName, [TimePeriod], [RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource], [ShowWeekday], [Colour], BGColour, [Private], [PrideBar], [FontName], [FontSize], [FontBold], [FontItalic], [StartTime], [EndTime]\n";
            _commandLine += "FROM (Planner P left join Business B ON P.[Business_ID] = B.ActorID left join [User] U ON P.[User_ID] = U.UserID)\n";
            // Grouping by every selected column collapses rows that are exact duplicates, which
            // can come from the joins when a business or user key matches more than one row.
            _commandLine += "GROUP BY  [PlannerID], [TS_Planner], [Business_ID], [User_ID], [PlannerName], [CompanyName], [FullName], [TimePeriod], [RowHeight], [ShowEmpHour], [ShowWhenEmpWorks], [ShowEmployeeResource], [ShowWeekday], [Colour], BGColour, [Private], [PrideBar], [FontName], [FontSize], [FontBold], [FontItalic], [StartTime], [EndTime]\n";
            // Planners with no user are sorted after all user planners by treating a NULL User_ID
            // as one more than the highest UserID; with a highest UserID of 12, a NULL sorts as
            // 13. Planners with the same key are then sorted by name.
            _commandLine += "ORDER BY ISNULL([User_ID], (SELECT MAX([UserID]) FROM [User]) + 1), [PlannerName]\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_SelectPlannerDynamicByID_SPID_1630

        
        [OpusDB("SelectPlannerDynamicByID", 1630, OpusAppVer.Opus60, 0)]
        public SP SelectPlannerDynamicByID()
        {
            SP sp = new SP("SelectPlannerDynamicByID", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectPlannerDynamicByID \n";
            _commandLine += "@PlannerID int = 0, \n";
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@Employee bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	Planner \n";
            _commandLine += "Table lnkPlannerResource optional\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            
            // The first result set always comes from SelectPlannerByID, so it has exactly that
            // procedure's columns and is empty when the planner does not exist.
            _commandLine += "Exec SelectPlannerByID @PlannerID\n";
            _commandLine += "\n";
            // The resource result set is added only for @Resource equal to 1, so callers must read
            // result sets by the flags they passed.
            _commandLine += "if (@Resource  = 1)	\n";
            _commandLine += "	SELECT Planner_ID, Resource_ID, ResourceName,  [Description], Priority\n";
            // Although the join is a LEFT join, the WHERE on Planner_ID keeps only resources
            // linked to this planner, ordered by their link Priority.
            _commandLine += "	FROM Resource LEFT JOIN lnkPlannerResource ON Resource_ID = ResourceID\n";
            _commandLine += "	WHERE Planner_ID = @PlannerID\n";
            _commandLine += "	ORDER BY Priority 	\n";

            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_SelectPlannerDynamic_SPID_1640

        
        /// <summary>
        /// Returns all planners first, then optional resource and employee result sets chosen by
        /// the two flags.
        /// </summary>
        [OpusDB("SelectPlannerDynamic", 1640, OpusAppVer.Opus60, 1220)]
        public SP SelectPlannerDynamic()
        {
            SP sp = new SP("SelectPlannerDynamic", OpusAppVer.Opus60, 1220);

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
            // The planner list always comes first, so its columns and order are those of
            // SelectPlannerList.
            _commandLine += "Exec SelectPlannerList \n";
            _commandLine += "\n";
            _commandLine += "if (@Resource = 1)	\n";
            _commandLine += "	SELECT Planner_ID, Resource_ID, ResourceName, [Description],  Priority\n";
            // With no planner filter, this LEFT join returns every resource, including resources
            // linked to no planner with a NULL Planner_ID, and a resource linked to several
            // planners appears once per link.
            _commandLine += "	FROM Resource LEFT JOIN lnkPlannerResource ON Resource_ID = ResourceID\n";
            _commandLine += "	ORDER BY Priority\n";
            _commandLine += "\n";
            _commandLine += "if (@Employee = 1)	\n";
            // With @Resource 0 and @Employee 1 the employee rows become the second result set
            // rather than the third. EmployeeNo is padded to four characters: 42 becomes '0042',
            // while 12345 keeps only its last four digits, '2345'.
            _commandLine += "	SELECT ActorID, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, MaxRecEachDay, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, DisplayedName\n";
            _commandLine += "	FROM EmployeeSimple\n";
            _commandLine += "	\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_InsertPlannerResource_SPID_1650

        
        /// <summary>
        /// Adds one link row between a planner and a resource with a sort priority; it returns no
        /// result set.
        /// </summary>
        [OpusDB("InsertPlannerResource", 1650, OpusAppVer.Opus60, 0)]
        public SP InsertPlannerResource()
        {
            SP sp = new SP("InsertPlannerResource", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.InsertPlannerResource\n";
            _commandLine += "(	\n";
            _commandLine += "@Planner_ID int,\n";
            _commandLine += "@Resource_ID int,\n";
            // A decimal with no precision or scale is decimal(18,0) in SQL Server, so the stored
            // priority has no fractional part.
            _commandLine += "@Priority decimal\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "INSERT INTO lnkPlannerResource (Planner_ID, Resource_ID, Priority)\n";
            _commandLine += "VALUES(@Planner_ID, @Resource_ID, @Priority)\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_UpdatePlannerResource_SPID_1660

        
        /// <summary>
        /// Changes only the Priority of an existing planner-resource link; it never inserts a link.
        /// </summary>
        [OpusDB("UpdatePlannerResource", 1660, OpusAppVer.Opus60, 0)]
        public SP UpdatePlannerResource()
        {
            SP sp = new SP("UpdatePlannerResource", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePlannerResource\n";
            _commandLine += "( \n";
            _commandLine += "	@Planner_ID int,\n";
            _commandLine += "	@Resource_ID int,\n";
            _commandLine += "	@Priority decimal \n";
            _commandLine += ") \n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            // Both keys must match; when no link exists for the pair, no row changes and the
            // reported affected count is 0.
            _commandLine += "	UPDATE lnkPlannerResource \n";
            _commandLine += "	SET Priority = @Priority\n";
            _commandLine += "	WHERE (Planner_ID = @Planner_ID) AND (Resource_ID= @Resource_ID);\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_DeletePlannerResource_SPID_1670

        
        /// <summary>
        /// Removes the link between one planner and one resource; the Resource and Planner rows
        /// themselves are left as they are.
        /// </summary>
        [OpusDB("DeletePlannerResource", 1670, OpusAppVer.Opus60, 0)]
        public SP DeletePlannerResource()
        {
            SP sp = new SP("DeletePlannerResource", OpusAppVer.Opus60, 0);

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.DeletePlannerResource\n";
            _commandLine += "(\n";
            _commandLine += "@Planner_ID int,\n";
            _commandLine += "@Resource_ID int\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            // Both keys are required, so only the link for this exact pair is removed and other
            // links of the same planner remain.
            _commandLine += "DELETE FROM lnkPlannerResource \n";
            _commandLine += "WHERE (Planner_ID = @Planner_ID)  AND (Resource_ID = @Resource_ID)\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion

        #region SP_InsertPriceListView_SPID_1680

        
        [OpusDB("InsertPriceListView", 1680, OpusAppVer.Opus60, 1342)]
        public SP InsertPriceListView()
        {
            SP sp = new SP("InsertPriceListView", OpusAppVer.Opus60, 1342);

            _commandLine = "";

            _commandLine += " CREATE PROCEDURE [dbo].[InsertPriceListView]\n";
            _commandLine += "(	\n";
            _commandLine += "	@PriceGUID uniqueidentifier,\n";
            // These ids default to NULL, so a caller can omit them and the header is stored
            // without that business, enterprise, VAT or group link.
            _commandLine += "	@Business_ID int = null,\n";
            _commandLine += "	@Enterprise_ID int = null,\n";
            _commandLine += "	@VAT_ID int = null,\n";
            _commandLine += "	@PriceGroup_ID int = null,\n";
            _commandLine += "	@ValidSurfaces tinyint,\n";
            _commandLine += "	@ValidQuantities tinyint,\n";
            _commandLine += "	@PriceName varchar(20),\n";
            _commandLine += "	@PriceCode varchar(10),\n";
            _commandLine += "	@Description varchar(200),\n";
            _commandLine += "	@ActivePrice bit,\n";
            _commandLine += "	@PricesGUID uniqueidentifier,\n";
            _commandLine += "	@PriceList_GUID uniqueidentifier,	\n";
            _commandLine += "	@Rate1 decimal(18,2),\n";
            _commandLine += "	@Rate2 decimal(18,2),\n";
            _commandLine += "	@Rate3 decimal(18,2),\n";
            _commandLine += "	@Rate4 decimal(18,2),\n";
            _commandLine += "	@IsPerHour bit = null\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The transaction holds the Price insert and the Prices insert together, so a price
            // entry is not committed without its price row. XACT_ABORT makes a failed statement
            // roll back the whole transaction, including what came before.
            _commandLine += "SET XACT_ABORT ON;\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            // The Price header is inserted only when its GUID is new; an existing header is kept
            // unchanged, and the values passed for its columns are ignored.
            _commandLine += "IF NOT EXISTS(SELECT PriceGUID FROM Price WHERE PriceGUID = @PriceGUID)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "	INSERT INTO Price(PriceGUID,Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, ValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], ActivePrice) \n";
            _commandLine += "	VALUES (@PriceGUID,@Business_ID, @Enterprise_ID, @VAT_ID, @PriceGroup_ID, @ValidSurfaces, @ValidQuantities, @PriceName, @PriceCode, @Description, @ActivePrice);\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // The Prices row is always inserted, so calling again with the same @PriceGUID and a
            // new @PricesGUID adds another rate row under the existing header.
            _commandLine += "INSERT INTO Prices(PricesGUID, PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour) \n";
            _commandLine += "VALUES (@PricesGUID, @PriceList_GUID, @PriceGUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour);\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            

            sp.CommandLine = _commandLine;
            return sp;
        }
        #endregion
    }
}
