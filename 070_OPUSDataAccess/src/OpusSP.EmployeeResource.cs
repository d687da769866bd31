using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// This file contains all StoredProceduers that has Sql Server version higher than 6.0 and higher than 6.2
    /// </summary>
    partial class OpusSP
    {
        /// <summary>
        /// The attribute and the SP constructor below both carry the version range this procedure
        /// applies to. Unlike most procedures here, this one also passes a second version and build
        /// pair. Keep the attribute and the constructor arguments in step when either changes.
        /// </summary>
        [OpusDB("SelectPlannerNoteDynamic", 2050,
        OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus70, 1855)]
        public SP SelectPlannerNoteDynamic()
        {
            // The same range as in the attribute above, including the extra version and build
            // pair, is handed to the SP object that carries the script.
            SP sp = new SP("SelectPlannerNoteDynamic", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus70, 1855);
            // _commandLine is a field shared by every generator in this class. Each method resets
            // it before appending, otherwise the text of the previously generated procedure would
            // be prepended to this one.
            _commandLine = "";

            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.SelectPlannerNoteDynamic\n";
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@GetFromDate DateTime = null,\n";
            _commandLine += "@GetToDate DateTime = null, \n";
            _commandLine += "@EmployeeID int = 0,\n";
            _commandLine += "@Resources varchar(500)\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPlannerNote\talways \n";
            _commandLine += "Table\tResource\toptional\n";
            _commandLine += "*/ \n";
            // NOCOUNT ON keeps "rows affected" messages out of the result stream, so callers
            // reading the result sets see only the tables listed in the header comment.
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @FromDateText varchar(25)\n";
            _commandLine += "DECLARE @ToDateText varchar(25)\n";
            _commandLine += "DECLARE @Where varchar(500)\n";
            _commandLine += "DECLARE @Select varchar(1000)\n";
            _commandLine += "DECLARE @SelectPlannerNote nvarchar(1000)\n";
            _commandLine += "\n";
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
            _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
            _commandLine += "\n";
            _commandLine += "if (@Resources <> '')\n";
            _commandLine += "\tSET @Where = ' WHERE ((Resource_ID IN ('  +  @Resources + ') OR Resource_ID IS NULL) AND Employee_ID = ' + CAST(@EmployeeID as varchar(25)) + ')'\n";
            _commandLine += "else\n";
            _commandLine += "\tSET @Where = ' WHERE (Resource_ID IS NULL AND Employee_ID = ' + CAST(@EmployeeID as varchar(25)) + ')'\n";
            _commandLine += "\n";
            _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND PlannerDate BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
            _commandLine += "\n";
            _commandLine += "else if (not @GetFromDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND PlannerDate >= '  + '''' + @FromDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "else if ( not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND PlannerDate <=  ' + '''' + @ToDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "--else\n";
            _commandLine += "\t--Nothing else\n";
            _commandLine += "\n";
            _commandLine += "\n";
            // The planner notes are produced by SelectPlannerNoteList with the caller's raw date,
            // employee and resource arguments. That makes it the first result set returned,
            // whatever @Resource is.
            _commandLine += "\tExec SelectPlannerNoteList @GetFromDate, @GetToDate, @EmployeeID, @Resources\n";
            _commandLine += "\n";
            // The Resource table comes back as a second result set only when @Resource is 1.
            // Callers must not expect it otherwise, as the header comment's "optional" says.
            _commandLine += "\tif (@Resource  = 1)\t\n";
            _commandLine += "\t\tExec SelectResourceList\n";
            _commandLine += "\t\t--SET @Select = 'SELECT ResourceID,  ResourceName FROM Resource '\n";
            _commandLine += "\t\t--SET @SelectPlannerNote = @Select + @Where\n";
            _commandLine += "\t\t--EXEC sp_executesql @SelectPlannerNote\n";

            _commandLine += "RETURN\n";

            // The finished script text is attached to the SP object. The caller receives only the
            // SP and never reads _commandLine directly.
            sp.CommandLine = _commandLine;

            return sp;
        }

        /// <summary>
        /// Insert a new PlannerNote
        /// </summary>
        [OpusDB("InsertPlannerNote", 2060,
        OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertPlannerNote()
        {
            // This procedure has no upper version bound in the constructor, unlike
            // SelectPlannerNoteDynamic, so only the starting version and build are given.
            SP sp = new SP("InsertPlannerNote", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "\n";
            _commandLine += "CREATE PROCEDURE dbo.InsertPlannerNote\n";
            _commandLine += "( \n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Resource_ID int, \n";
            _commandLine += "@PlannerDate datetime,\n";
            _commandLine += "@Note varchar(4000)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // NOCOUNT OFF keeps the affected-row count visible to the caller, which the insert,
            // update and delete procedures rely on to tell whether the statement hit a row.
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO PlannerNote\n";
            _commandLine += "           (Employee_ID, Resource_ID, PlannerDate, Note) \n";
            _commandLine += "VALUES     (@Employee_ID, @Resource_ID, @PlannerDate, @Note); \n";
            _commandLine += "\n";
            // The new identity value is returned as the procedure's return value, not as a result
            // set. The caller has to read the return parameter to learn the PlannerNoteID.
            _commandLine += "Return @@Identity\n";

            sp.CommandLine = _commandLine;
            return sp;

        }


        /// <summary>
        /// Updates data of a specific PlannerNote. The <c>PlannerNoteID</c> was firstly obtained through a call to the <c>InsertPlannerNote</c> stored procedure.
        /// </summary>
        /// <param name="PlannerNoteID">ID of the planner note</param>
        /// <param name="TS_PlannerNote">Time stamp (last-saved)</param>
        /// <param name="Note">Updated note</param>
        [OpusDB("UpdatePlannerNote", 2070,
        OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdatePlannerNote()
        {
            SP sp = new SP("UpdatePlannerNote", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.UpdatePlannerNote\n";
            _commandLine += "(\n";
            _commandLine += "@PlannerNoteID int,\n";
            _commandLine += "@TS_PlannerNote timestamp,\n";
            _commandLine += "@Note varchar(4000)\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "UPDATE PlannerNote\n";
            _commandLine += "\tSET Note = @Note\n";
            // The row is matched on both the id and the timestamp, so a note saved by someone else
            // since it was read has a different timestamp. In that case zero rows are updated and
            // the note is left as it was.
            _commandLine += "\tWHERE PlannerNoteID = @PlannerNoteID AND TS_PlannerNote = @TS_PlannerNote\n";
            _commandLine += "\n";
            // The row is reselected whether or not the update matched. The caller always gets the
            // current stored note and timestamp back, and can compare them with what it sent to
            // detect a lost update.
            _commandLine += "Exec SelectPlannerNoteByID @PlannerNoteID\n";

            sp.CommandLine = _commandLine;
            return sp;

        }

        /// <summary>
        /// Delete PlannerNote
        /// </summary>
        /// <returns>void</returns>
        [OpusDB("DeletePlannerNote", 2080,
        OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeletePlannerNote()
        {
            SP sp = new SP("DeletePlannerNote", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.DeletePlannerNote\n";
            _commandLine += "(\n";
            _commandLine += "\t@PlannerNoteID int,\n";
            _commandLine += "\t@TS_PlannerNote timestamp\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "DELETE FROM PlannerNote\n";
            _commandLine += "WHERE \n";
            // As in the update, a stale timestamp makes this delete affect zero rows instead of
            // removing a row someone else has changed.
            _commandLine += "\tPlannerNoteID = @PlannerNoteID And TS_PlannerNote = @TS_PlannerNote\n";

            sp.CommandLine = _commandLine;
            return sp;

        }

        /// <summary>
        /// Select employee resource for a specific employee
        /// </summary>
        [OpusDB("SelectEmployeeResourceByEmployeeID", 2090,
        OpusAppVer.Opus70, 1792, OPUS.Main.OpusBuild.General)]
        public SP SelectEmployeeResourceByEmployeeID()
        {
            // This procedure is tagged from the 7.0 version at build 1792, later than the other
            // planner procedures. Schemas below that build do not get it.
            SP sp = new SP("SelectEmployeeResourceByEmployeeID", OpusAppVer.Opus70, 1792, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectEmployeeResourceByEmployeeID\n";
            _commandLine += "@EmployeeID int\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tlnkEmployeeResource \tAlways \n";
            _commandLine += "Table \tResource \tAlways \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "\tSelect Employee_ID, Resource_ID, ResourceName, [Description], Priority, ResourceType, ResourceTypeID\n";
            // The LEFT JOIN keeps every link row for the employee even when no matching Resource
            // row exists. In that case ResourceName, Description and the type columns come back as
            // NULL.
            _commandLine += "\tFROM lnkEmployeeResource LEFT JOIN Resource ON Resource_ID = ResourceID\n";
            // Rows come back ordered by Priority, lowest value first. Callers can treat the first
            // row as the employee's top resource.
            _commandLine += "\tWHERE Employee_ID = @EmployeeID ORDER BY Priority ASC\n";
            _commandLine += "\t\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;

        }

        /// <summary>
        /// Select employee resource list
        /// </summary>
        [OpusDB("SelectEmployeeResourceList", 2100,
        OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectEmployeeResourceList()
        {
            SP sp = new SP("SelectEmployeeResourceList", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.SelectEmployeeResourceList\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tlnkEmployeeResource \tAlways \n";
            _commandLine += "Table \tResource \tAlways \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            // Unlike the by-employee variant, this list has no filter and no ORDER BY, so the row
            // order is whatever the server returns.
            _commandLine += "\tSelect Employee_ID, Resource_ID, ResourceName\n";
            _commandLine += "\tFROM lnkEmployeeResource LEFT JOIN Resource ON Resource_ID = ResourceID\n";
            _commandLine += "\t\n";
            _commandLine += "RETURN\n";

            sp.CommandLine = _commandLine;
            return sp;

        }

        /// <summary>
        /// Inserts an employee resource.
        /// </summary>
        /// <param name="Employee_ID">Integer; ID of the employee.</param>
        /// <param name="Resource_ID">Integer; ID of the resource.</param>
        /// <param name="Priority">Decimal; Priority.</param>
        /// <returns>void.</returns>
        [OpusDB("InsertEmployeeResource", 2140,
        OpusAppVer.Opus62, 1617, OPUS.Main.OpusBuild.General)]
        public SP InsertEmployeeResource()
        {
            // Tagged from the 6.2 version at build 1617, while the delete counterpart is available
            // from 6.0. On schemas in between, only the delete exists for this link table.
            SP sp = new SP("InsertEmployeeResource", OpusAppVer.Opus62, 1617, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.InsertEmployeeResource\n";
            _commandLine += "(\t\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Resource_ID int, \n";
            // A decimal declared without precision is decimal(18,0) in SQL Server. A priority such
            // as 1.5 is rounded to a whole number before it is stored.
            _commandLine += "@Priority decimal\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\tINSERT INTO lnkEmployeeResource (Employee_ID, Resource_ID, Priority)\n";
            _commandLine += "\tVALUES(@Employee_ID, @Resource_ID, @Priority)\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Updates an employee resource.
        /// </summary>
        /// <param name="Employee_ID">Integer; ID of the employee.</param>
        /// <param name="Resource_ID">Integer; ID of the resource.</param>
        /// <param name="Priority">Decimal; Priority.</param>
        /// <returns>void.</returns>
        [OpusDB("UpdateEmployeeResource", 2145,
        OpusAppVer.Opus62, 1617, OPUS.Main.OpusBuild.General)]
        public SP UpdateEmployeeResource()
        {
            SP sp = new SP("UpdateEmployeeResource", OpusAppVer.Opus62, 1617, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.UpdateEmployeeResource\n";
            _commandLine += "(\t\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Resource_ID int, \n";
            // The same decimal(18,0) rule applies here, so fractional priorities are rounded.
            _commandLine += "@Priority decimal\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\tUPDATE lnkEmployeeResource SET Priority  = @Priority \n";
            // Only an existing employee and resource pair is changed. An unknown pair updates zero
            // rows and no link is created.
            _commandLine += "\tWHERE Employee_ID = @Employee_ID AND Resource_ID = @Resource_ID;\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Deletes an employee resource.
        /// </summary>
        /// <param name="Employee_ID">Integer; ID of the employee.</param>
        /// <param name="Resource_ID">Integer; ID of the resource.</param>
        /// <returns>void.</returns>
        [OpusDB("DeleteEmployeeResource", 2150,
        OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteEmployeeResource()
        {
            SP sp = new SP("DeleteEmployeeResource", OpusAppVer.Opus60, 0, "");
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.DeleteEmployeeResource\n";
            _commandLine += "(\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Resource_ID int\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "\tDELETE FROM lnkEmployeeResource \n";
            // Both keys must match. Deleting a pair that does not exist affects zero rows and
            // raises no error.
            _commandLine += "\tWHERE (Employee_ID = @Employee_ID)  AND (Resource_ID = @Resource_ID)\n";

            sp.CommandLine = _commandLine;
            return sp;

        }



        /// <summary>
        /// Select specific entry from RecordTextView by using Pricelist_GUID.
        /// </summary>
        /// <param name="PriceList_GUID">Unique identifier for a record in RecordTextView table.</param>
        [OpusDB("SelectRecordTextView", 2160,
        OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectRecordTextView()
        {
            SP sp = new SP("SelectRecordTextView", OpusAppVer.Opus60, 0, "");

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE dbo.[SelectRecordTextView]\n";
            _commandLine += "(\n";
            _commandLine += "\t@PriceList_GUID uniqueidentifier\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT ON \n";
            _commandLine += "\n";
            // Rows whose PriceListGUID is NULL are returned for every price list along with the
            // rows for the requested one. The ORDER BY groups them by treatment code, then
            // internal code, then surface.
            _commandLine += "SELECT * FROM RecordTextView where PriceListGUID = @PriceList_GUID or PriceListGUID is null ORDER BY TreatmentCode_ID, InternalCode, SurfaceIndex\n";
            _commandLine += "\n";
            _commandLine += "RETURN;\n";


            sp.CommandLine = _commandLine;
            return sp;
        }

        [OpusDB("SelectMaterialBondingColor", 2161,
        OpusAppVer.Opus60, 1293, OPUS.Main.OpusBuild.General)]
        public SP SelectMaterialBondingColor()
        {
            // The 1293 build tag here is a minimum only. There is no upper bound, so the procedure
            // stays in every later schema.
            SP sp = new SP("SelectMaterialBondingColor", OpusAppVer.Opus60, 1293, "");
            // The 1293 version tag informs us when the stored procedure was added.
            // The stored procedure is used by the gui, so we should not add it 
            // before the library version is updated so the gui can be sure that 
            // the stored procedure is available.

            _commandLine = "";


            _commandLine += "CREATE PROCEDURE [dbo].[SelectMaterialBondingColor]\n";
            _commandLine += "AS\n";
            _commandLine += "    SET NOCOUNT ON;\n";
            _commandLine += "\n";
            _commandLine += "    -- Insert statements for procedure here\n";
            // The procedure returns three result sets in a fixed order: materials,
            // material-to-treatment-code links, then the filtered treatment codes. A caller
            // reading them by position depends on this order.
            _commandLine += "   SELECT * FROM MaterialRegister\n";
            _commandLine += "\tSELECT * from lnkMaterialTreatmentCode\n";
            _commandLine += "\n";
            // The treatment codes are a fixed list written into the procedure. Adding or removing
            // a code means changing this script and shipping it with a new version tag, because
            // existing databases keep the old text.
            _commandLine += "   SELECT TreatmentCodeID, FullName, Type from TreatmentCode \n";
            _commandLine += "\tWHERE\tTreatmentCodeID = 24200 or -- Anestesi\n";
            _commandLine += "\t\t\tTreatmentCodeID = 24500 or -- Fasade\n";
            _commandLine += "\t\t\tTreatmentCodeID = 25100 or -- Fissur\n";
            _commandLine += "\t\t\tTreatmentCodeID = 26000 or -- Gull\n";
            _commandLine += "\t\t\tTreatmentCodeID = 26100 or -- Porselen\n";
            _commandLine += "\t\t\tTreatmentCodeID = 26400 or -- Bropillar\n";
            _commandLine += "\t\t\tTreatmentCodeID = 26500 or -- Broledd\n";
            _commandLine += "\t\t\tTreatmentCodeID = 29600 or -- Amalgam\n";
            _commandLine += "\t\t\tTreatmentCodeID = 29700 or -- Kompositt\n";
            _commandLine += "\t\t\tTreatmentCodeID = 29800 or -- Glass\n";
            _commandLine += "\t\t\tTreatmentCodeID = 29850 or -- Midl. fylling\n";
            _commandLine += "\t\t\tTreatmentCodeID = 26300 or -- Krone\n";
            _commandLine += "\t\t\tTreatmentCodeID = 28200 or -- Implantat\n";
            _commandLine += "\t\t\tTreatmentCodeID = 26600 or -- Midl. krone\n";
            _commandLine += "\t\t\tTreatmentCodeID = 29393 or -- Bue\n";
            _commandLine += "\t\t\tTreatmentCodeID = 29394 or -- Bond\n";
            _commandLine += "\t\t\tTreatmentCodeID = 29395 or -- Bracket\n";
            _commandLine += "\t\t\tTreatmentCodeID = 29400 or -- Endodonti\n";
            _commandLine += "\t\t\tTreatmentCodeID = 26200 -- Protese\n";
            _commandLine += "\n";
            _commandLine += "\t\t\t\n";
            _commandLine += "\t\t\t\n";
            _commandLine += "\n";
            // The ORDER BY applies only to the third result set, the treatment codes. The first
            // two come back unordered.
            _commandLine += "\torder by FullName\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Insert a new row to RecordTextView.
        /// </summary>
        /// <param name="TreatmentGUID">Unique identifier for a row in Treatment table.</param>
        /// <param name="Enterprise_ID">Id of enterprise to which the treatment correspond.</param>
        /// <param name="Business_ID">Id of business in enterprise to which the treatment correspond.</param>
        /// <param name="Employee_ID">Id of employee doing the treatment.</param>
        /// <param name="ICD10CODE">Code of the treatment.</param>
        /// <param name="Material_GUID">Unique identifier for Material used for the treatment.</param>
        /// <param name="TreatmentCode_ID">Id of treament code for the treatment.</param>
        /// <param name="Liner_GUID">Unique identifier for Liner used for the treatment.</param>
        /// <param name="TreatmentColour_ID">Id of the colour of the treatment.</param>
        /// <param name="InternalCode">Internal code of the treatment.</param>
        /// <param name="Text">AA.</param>
        /// <param name="PrintOutText">Text that will be printout for the treatment, according to recirds.</param>
        /// <param name="Amount">Amount of the treatment.</param>
        /// <param name="Measurement_ID">Unique identifier for the measurement of the effect of the tratment, according to records.</param>
        /// <param name="Duration">Minutes of the treatment.</param>
        /// <param name="Price_GUID">Unique identifier for the price of the treatment.</param>
        /// <param name="SurfaceIndex">Current surface zone of the treatment, according to records.</param>
        /// <param name="UseInSchedular">True if the treatment can go to a scheduler, otherwise false.</param>
        /// <param name="Insurance_GUID">Insurance1 GUID</param>
        /// <param name="Insurance2_GUID">Insurance2 GUID</param>
        /// <param name="Insurance3_GUID">Insurance3 GUID</param>
        /// <param name="InsuranceType"> 1=InsuranceNo 2=OutSide 4=NISCase 8=MunicipalityCase 16=FIKTrans 32=TAVTrans</param>
        /// <param name="DiagnosisCode">Diagnosecode for dental</param>
        /// <param name="Name">Text used for sorting/viewing</param>
        /// <param name="Bonding_GUID">Bonding GUID if material is composite</param>
        /// <param name="EventValue">Only used at ControlProgram</param>
        /// <returns>Number of affected rows.</returns>
        [OpusDB("InsertRecordTextView", 2176,
        OpusAppVer.Opus71, 2911, OPUS.Main.OpusBuild.General)]
        public SP InsertRecordTextView()
        {
            //
            // This stored procedure is shipped with each database, and could hence be used
            // by the GUI.
            //
            // It contains new columns in both the Treatment and the RecordTextView Tables, 
            // so GUI screens that are updated for this version, should be sure to use the 
            // correct columns.
            // 

            SP sp = new SP("InsertRecordTextView", OpusAppVer.Opus71, 2911, "");

            // The leading comment above explains that the GUI may call this procedure directly.
            // Its parameter list and result shape therefore act as a contract for screens built
            // against this version.
            _commandLine = "";

            _commandLine += "CREATE PROCEDURE [dbo].[InsertRecordTextView]\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            _commandLine += "\t@TreatmentGUID uniqueidentifier,\n";
            // Parameters with "= null" may be omitted by the caller. Those without a default, such
            // as @ICD10CODE, @Text, the three insurance GUIDs, @InsuranceType, @DiagnosisCode,
            // @Name and @EventValue, must always be passed, even when the value is NULL.
            _commandLine += "\t@Enterprise_ID\tint = null,\n";
            _commandLine += "\t@Business_ID\t\t\tint = null,\n";
            _commandLine += "\t@Employee_ID\t\tint = null,\n";
            _commandLine += "\t@ICD10CODE\tVarChar(10), \n";
            _commandLine += "\t@Material_GUID\t\tuniqueidentifier = null,\n";
            _commandLine += "\t@TreatmentCode_ID\tint,\n";
            _commandLine += "\t@Liner_GUID           uniqueidentifier = null,\n";
            _commandLine += "\t@TreatmentColour_ID int = null,\n";
            _commandLine += "\t@InternalCode       varchar(12) = null,\n";
            _commandLine += "\t@Text               varchar(3000),\n";
            _commandLine += "\t@PrintOutText       varchar(300),\n";
            _commandLine += "\t@Amount             varchar(6) = null,\n";
            _commandLine += "\t@Measurement_ID     int = null,\n";
            _commandLine += "\t@Duration        int = null,\n";
            _commandLine += "\t\n";
            _commandLine += "\t@Price_GUID         uniqueidentifier = null,\n";
            _commandLine += "\t@SurfaceIndex       int = null,\n";
            // An omitted @UseInSchedular stores 0, so a new treatment is kept out of the scheduler
            // unless the caller asks for it.
            _commandLine += "\t@UseInSchedular bit = 0,\n";
            _commandLine += "\t@Insurance_GUID uniqueidentifier,\n";
            _commandLine += "\t@Insurance2_GUID uniqueidentifier,\n";
            _commandLine += "\t@Insurance3_GUID uniqueidentifier,\n";
            _commandLine += "\t@InsuranceType tinyint,\t\n";
            _commandLine += "\t@DiagnosisCode VarChar(5), \n";
            _commandLine += "\t@Name nvarchar(80),\n";
            _commandLine += "\t@Bonding_GUID uniqueidentifier = null,\n";
            _commandLine += "\t@Etch_GUID uniqueidentifier = null,\n";
            _commandLine += "\t@EventValue int,\n";
            _commandLine += "\t@Parent_GUID uniqueidentifier = null,\n";
            _commandLine += "\t@Cement_GUID uniqueidentifier = null,\n";
            _commandLine += "\t@System_GUID uniqueidentifier = null,\n";
            _commandLine += "\t@Irrigation_GUID uniqueidentifier = null,\n";
            _commandLine += "\t@TopFilling_GUID uniqueidentifier = null\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += "\n";
            // The insert and the read-back run in one transaction, so the row returned below is
            // the one just written, seen through RecordTextView.
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\t\n";
            // The column list and the VALUES list are matched by position. Adding a column means
            // adding it at the same place in both lists, and adding the parameter above.
            _commandLine += "INSERT INTO Treatment (TreatmentGUID,Enterprise_ID, Business_ID,Employee_ID, ICD10CODE, Price_GUID, Material_GUID, TreatmentCode_ID, Liner_GUID,TreatmentColour_ID, InternalCode, [Text] ,PrintOutText,\n";
            _commandLine += "\t\t\t\t\t\tSurfaceIndex,Amount,Measurement_ID,Duration, UseInSchedular, Insurance_GUID, Insurance2_GUID, Insurance3_GUID, InsuranceType, DiagnosisCode, [Name], Bonding_GUID, Etch_GUID, EventValue, Parent_GUID, Cement_GUID, System_GUID, Irrigation_GUID, TopFilling_GUID)\n";
            _commandLine += "VALUES (@TreatmentGUID,@Enterprise_ID,@Business_ID,@Employee_ID, @ICD10CODE, @Price_GUID,@Material_GUID,@TreatmentCode_ID,@Liner_GUID,@TreatmentColour_ID,@InternalCode,@Text,@PrintOutText,\n";
            _commandLine += "\t\t\t\t\t\t@SurfaceIndex,@Amount,@Measurement_ID,@Duration, @UseInSchedular, @Insurance_GUID, @Insurance2_GUID, @Insurance3_GUID, @InsuranceType, @DiagnosisCode, @Name, @Bonding_GUID, @Etch_GUID, @EventValue, @Parent_GUID, @Cement_Guid, @System_GUID, @Irrigation_GUID, @TopFilling_GUID);\n";
            _commandLine += "\n";
            // The procedure returns the new row as it appears in RecordTextView rather than an id.
            // The caller gets every view column, including ones the view derives, without a second
            // round trip.
            _commandLine += "SELECT * FROM RecordTextView WHERE TreatmentGUID = @TreatmentGUID;\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Delete specific entry from RecordTextView by using TreatmentGUID.
        /// </summary>
        /// <param name="TreatmentGUID">Unique identifier for a record in RecordTextView table.</param>
        /// <param name="TS_Treatment">Timestamp.</param>
        /// <returns>Number of affected rows.</returns>
        [OpusDB("DeleteRecordTextView", 2180,
        OpusAppVer.Opus71, 2895, OPUS.Main.OpusBuild.General)]
        public SP DeleteRecordTextView()
        {
            // The delete is tagged from build 2895, while insert and update are tagged from 2911.
            // The three are not introduced at the same build.
            SP sp = new SP("DeleteRecordTextView", OpusAppVer.Opus71, 2895, "");
            _commandLine = "";

            _commandLine += " CREATE PROCEDURE [dbo].[DeleteRecordTextView]\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            _commandLine += "\t@TreatmentGUID uniqueidentifier,\n";
            _commandLine += "\t@TS_Treatment timestamp\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += "\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            // The link rows in lnkTreatmentList, lnkBookingTreatment and
            // lnkTreatmentMakroTreatment are removed before the Treatment row, so no link row is
            // left pointing at a deleted treatment. All four deletes run inside one transaction.
            _commandLine += "IF EXISTS (SELECT * FROM Treatment WHERE TreatmentGUID = @TreatmentGUID AND TS_Treatment = @TS_Treatment)\n";
            _commandLine += "BEGIN\n";
            _commandLine += "DELETE FROM lnkTreatmentList WHERE Treatment_GUID = @TreatmentGUID \n";
            _commandLine += "\n";
            _commandLine += "DELETE FROM lnkBookingTreatment WHERE Treatment_GUID = @TreatmentGUID \n";
            _commandLine += "\n";
            _commandLine += "DELETE FROM lnkTreatmentMakroTreatment WHERE Treatment_GUID = @TreatmentGUID \n";
            _commandLine += "\n";
            // The Treatment row is removed only when the timestamp still matches. With a stale
            // timestamp this statement affects zero rows.
            _commandLine += "DELETE FROM Treatment WHERE TreatmentGUID = @TreatmentGUID AND TS_Treatment = @TS_Treatment; \n";
            _commandLine += "END\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }

        /// <summary>
        /// Update a row in RecordTextView.
        /// </summary>
        /// <param name="TreatmentGUID">Unique identifier for a row in Treatment table.</param>
        /// <param name="ICD10CODE">Code of the treatment.</param>
        /// <param name="Material_GUID">Unique identifier for Material used for the treatment.</param>
        /// <param name="TreatmentCode_ID">Id of treament code for the treatment.</param>
        /// <param name="Liner_GUID">Unique identifier for Liner used for the treatment.</param>
        /// <param name="TreatmentColour_ID">Id of the colour of the treatment.</param>
        /// <param name="InternalCode">Internal code of the treatment.</param>
        /// <param name="Text">AA.</param>
        /// <param name="PrintOutText">Text that will be printout for the treatment, according to recirds.</param>
        /// <param name="Amount">Amount of the treatment.</param>
        /// <param name="Measurement_ID">Unique identifier for the measurement of the effect of the tratment, according to records.</param>
        /// <param name="Duration">Minutes of the treatment.</param>
        /// <param name="Price_GUID">Unique identifier for the price of the treatment.</param>
        /// <param name="SurfaceIndex">Current surface zone of the treatment, according to records.</param>
        /// <param name="Insurance_GUID">Insurance1 GUID</param>
        /// <param name="Insurance2_GUID">Insurance2 GUID</param>
        /// <param name="Insurance3_GUID">Insurance3 GUID</param>
        /// <param name="InsuranceType"> 1=InsuranceNo 2=OutSide 4=NISCase 8=MunicipalityCase 16=FIKTrans 32=TAVTrans</param>
        /// <param name="DiagnosisCode">Diagnosecode for dental</param>
        /// <param name="Name">Text used for sorting/viewing</param>
        /// <param name="Bonding_GUID">Bonding GUID if material is composite</param>
        /// <param name="EventValue">Only used at ControlProgram</param>
        /// <returns>Number of affected rows.</returns>
        [OpusDB("UpdateRecordTextView", 2190,
        OpusAppVer.Opus71, 2911, OPUS.Main.OpusBuild.General)]
        public SP UpdateRecordTextView()
        {
            SP sp = new SP("UpdateRecordTextView", OpusAppVer.Opus71, 2911, "");

            _commandLine = "";

            _commandLine += "CREATE PROCEDURE [dbo].[UpdateRecordTextView]\n";
            _commandLine += "\n";
            _commandLine += "(\n";
            _commandLine += "\t@TreatmentGUID      uniqueidentifier,\n";
            _commandLine += "\t@TS_Treatment       timestamp,\n";
            // None of these parameters except @UseInSchedular has a default, and every column in
            // the SET list is overwritten. The caller must send the full current record, because
            // any value left NULL replaces what is stored.
            _commandLine += "\t@Enterprise_ID\tint,\n";
            _commandLine += "\t@Business_ID\t\t\tint,\n";
            _commandLine += "\t@Employee_ID\t\tint,\n";
            _commandLine += "\t@ICD10CODE\t\tVarChar(10), \n";
            _commandLine += "\t@Material_GUID\t\tuniqueidentifier,\n";
            _commandLine += "\t@TreatmentCode_ID\tint,\n";
            _commandLine += "\t@Liner_GUID           uniqueidentifier,\n";
            _commandLine += "\t@TreatmentColour_ID int,\n";
            _commandLine += "\t@InternalCode       varchar(12),\n";
            _commandLine += "\t@Text               varchar(3000),\n";
            _commandLine += "\t@PrintOutText       varchar(300),\n";
            _commandLine += "\t@Amount             varchar(6),\n";
            _commandLine += "\t@Measurement_ID     int,\n";
            _commandLine += "\t@Duration        int,\n";
            _commandLine += "\t\n";
            _commandLine += "\t@Price_GUID           uniqueidentifier,\n";
            _commandLine += "\t@SurfaceIndex       int,\n";
            // Leaving out @UseInSchedular resets the stored flag to 0 instead of keeping the
            // existing value.
            _commandLine += "\t@UseInSchedular bit = 0,\n";
            _commandLine += "\t@Insurance_GUID uniqueidentifier,\n";
            _commandLine += "\t@Insurance2_GUID uniqueidentifier,\n";
            _commandLine += "\t@Insurance3_GUID uniqueidentifier,\n";
            _commandLine += "\t@InsuranceType tinyint,\n";
            _commandLine += "\t@DiagnosisCode VarChar(5),\n";
            _commandLine += "\t@Name nvarchar(80),\n";
            _commandLine += "\t@Bonding_GUID uniqueidentifier,\n";
            _commandLine += "\t@Etch_GUID uniqueidentifier,\n";
            _commandLine += "\t@EventValue int,\n";
            _commandLine += "\t@Cement_GUID uniqueidentifier, \n";
            _commandLine += "\t@System_GUID uniqueidentifier, \n";
            _commandLine += "\t@Irrigation_GUID uniqueidentifier, \n";
            _commandLine += "\t@TopFilling_GUID uniqueidentifier\n";
            _commandLine += ")\n";
            _commandLine += "\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF\n";
            _commandLine += " \n";
            _commandLine += " \n";
            // The update runs inside its own transaction with NOCOUNT OFF, so the caller sees the
            // affected-row count for the single Treatment row.
            _commandLine += "BEGIN TRAN\n";
            _commandLine += " \n";
            // Only the Treatment table is written. RecordTextView reflects the change through the
            // view, and this procedure returns no result set.
            _commandLine += "UPDATE Treatment\n";
            _commandLine += "SET Enterprise_ID = @Enterprise_ID, Business_ID = @Business_ID, Employee_ID = @Employee_ID, ICD10CODE = @ICD10CODE, Price_GUID = @Price_GUID,SurfaceIndex = @SurfaceIndex, Material_GUID = @Material_GUID, TreatmentCode_ID = @TreatmentCode_ID,\n";
            _commandLine += "\t\tLiner_GUID = @Liner_GUID, TreatmentColour_ID = @TreatmentColour_ID, InternalCode = @InternalCode, [Text] = @Text, PrintOutText = @PrintOutText,\n";
            _commandLine += "\t\tAmount = @Amount, Measurement_ID = @Measurement_ID, Duration = @Duration, UseInSchedular = @UseInSchedular, Insurance_GUID = @Insurance_GUID, Insurance2_GUID = @Insurance2_GUID, Insurance3_GUID = @Insurance3_GUID, InsuranceType = @InsuranceType, DiagnosisCode = @DiagnosisCode, [Name] = @Name, \n";
            _commandLine += "       Bonding_GUID = @Bonding_GUID, Etch_GUID = @Etch_GUID, EventValue = @EventValue, Cement_GUID = @Cement_GUID, System_GUID = @System_GUID, Irrigation_GUID = @Irrigation_GUID, TopFilling_GUID = @TopFilling_GUID \n";
            _commandLine += "WHERE TreatmentGUID = @TreatmentGUID\n";
            _commandLine += "--AND   TS_Treatment = @TS_Treatment;\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";

            sp.CommandLine = _commandLine;
            return sp;
        }
    }
}
