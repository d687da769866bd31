/*
 * Produces the T-SQL source of a set of stored procedures as text. Each method builds a CREATE
 * PROCEDURE script in the class field _commandLine and returns it inside an SP object named after
 * the procedure. The only class state the methods touch is _commandLine, and each one resets it to
 * empty before appending, so every returned script holds only its own method's text. The scripts
 * cover work periods and schema batches, booking-treatment links and scheduler treatment lists.
 * Several scripts execute other procedures by name, so those must exist in the database when they
 * run: SelectWorkPeriodListCallcenter, InsertSchemaBatch, InsertWorkPeriod,
 * SelectTreatmentCodeList and SelectTreatmentSchedularList.
 */
using System;
using OPUS;
using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Stored procedures an triggers 
    /// </summary> 
    internal partial class OpusSP 
    {
        [OpusDB("SelectWorkPeriodDynamicCallcenter", 2283, OpusAppVer.Opus71, 2958, OPUS.Main.OpusBuild.General)]
        public SP SelectWorkPeriodDynamicCallcenter()
        {

            SP sparam = new SP("SelectWorkPeriodDynamicCallcenter", OpusAppVer.Opus71, 2958, "");

            // The field is reset first because every method in the class appends to the same
            // _commandLine; without the reset, the previous method's script would be prepended.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodDynamicCallcenter\n";
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@SchemaBatch bit = 0,\n";
            _commandLine += "@GetFromDate DateTime = null,\n";
            _commandLine += "@GetToDate DateTime = null,\n";
            _commandLine += "@NoOfDays int = 0,\n";
            // @Resources is pasted into dynamic SQL as a comma-separated ID list such as '3, 17,
            // 42'. It has no default, so callers must pass it, and an empty string means no
            // resource filter.
            _commandLine += "@Resources varchar(600)\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tWorkPeriod\talways \n";
            _commandLine += "Table\tResource\toptional\n";
            _commandLine += "Table    SchemaBatch  optional\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "DECLARE @Select nvarchar(2000)\n";
            _commandLine += "DECLARE @FromDateText varchar(25)\n";
            _commandLine += "DECLARE @ToDateText varchar(25)\n";
            _commandLine += "DECLARE @Where varchar(1000)\n";
            _commandLine += "\n";
            // Any character other than a digit, comma or space ends the procedure before any
            // result set is produced, which limits what can reach the concatenated IN list below.
            // An empty string passes, because LIKE finds no offending character in it.
            _commandLine += "if (@Resources LIKE '%[^0-9, ]%')\n";
            _commandLine += "\tRETURN\n";
            _commandLine += "\n";
            // Rebuilds the date as unpadded year-month-day text with a midnight time, so the lower
            // bound covers the whole start day. A null @GetFromDate gives null text, but that text
            // is only used in branches where the date is not null.
            _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
            // The upper bound is set to 23:59:00 on the end day, built the same way as the lower
            // bound.
            _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:00'\n";
            _commandLine += "\n";
            _commandLine += "if (@Resources <> '')\n";
            _commandLine += "BEGIN\n";
            // Duration > 0 is part of the filter in both branches. With @Resources = '3,17' the
            // clause becomes WHERE Duration > 0 AND Resource_ID IN (3,17).
            _commandLine += "\tSET @Where = ' WHERE Duration > 0 AND Resource_ID IN ('  +  @Resources + ')'\n";
            _commandLine += "END\n";
            _commandLine += "else\n";
            _commandLine += "BEGIN\n";
            _commandLine += "\tSET @Where = '  WHERE Duration > 0 '\n";
            _commandLine += "END\n";
            _commandLine += "\n";
            // Only one date branch applies. With both bounds, PeriodStart is filtered with
            // BETWEEN; with only a start, PeriodStart >=; with only an end, PeriodEnd <=; with
            // neither, no date condition is added. Four quote characters inside a T-SQL literal
            // produce a single quote, which wraps the date text as a string literal.
            _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodStart BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
            _commandLine += "\n";
            _commandLine += "else if (not @GetFromDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodStart >= '  + '''' + @FromDateText + ''''\n";
            _commandLine += "\t\n";
            _commandLine += "else if ( not @GetToDate is null)\n";
            _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodEnd <=  ' + '''' + @ToDateText + ''''\n";
            _commandLine += "\n";
            // This call receives the raw parameters rather than @Where, so it applies its own
            // filtering. @NoOfDays is used only here.
            _commandLine += "Exec SelectWorkPeriodListCallcenter @GetFromDate, @GetToDate, @NoOfDays, @Resources\n";
            _commandLine += "\n";
            // The built text runs through sp_executesql. The join starts from Resource, and @Where
            // limits the rows to positive Duration, the listed resources and the date range.
            _commandLine += "if (@Resource  = 1)\t\n";
            _commandLine += "\tbegin\n";
            _commandLine += "\t\tSET @Select = 'SELECT WorkPeriodID, ResourceID, ResourceName, [Description] FROM Resource LEFT JOIN WorkPeriod ON ResourceID = Resource_ID'\n";
            _commandLine += "\t\tSET @Select = @Select + @Where\n";
            _commandLine += "\t\tEXEC sp_executesql @Select\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@SchemaBatch  = 1)\t\n";
            _commandLine += "\tbegin\n";
            // Two sets follow in a fixed order: first the batches referenced by the filtered
            // periods' Generated_ID, then those referenced by Deleted_ID. The appended ')' closes
            // the IN subquery that the prefix opens.
            _commandLine += "\t\tSET @Select = 'SELECT * FROM SchemaBatch WHERE SchemaBatchID IN (SELECT Generated_ID FROM WorkPeriod LEFT JOIN Resource ON ResourceID = Resource_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + @Where + ')'\n";
            _commandLine += "\t\tEXEC sp_executesql @Select\n";
            _commandLine += "\n";
            _commandLine += "\t\tSET @Select = 'SELECT * FROM SchemaBatch WHERE SchemaBatchID IN (SELECT Deleted_ID FROM WorkPeriod LEFT JOIN Resource ON ResourceID = Resource_ID '\n";
            _commandLine += "\t\tSET @Select = @Select + @Where + ')'\n";
            _commandLine += "\t\tEXEC sp_executesql @Select\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\n";
            _commandLine += "\n";
            _commandLine += "\t\t\n";
            _commandLine += "RETURN\n";

            // Strings are immutable, so when later methods reset _commandLine they do not change
            // the text stored here.
            sparam.CommandLine = _commandLine;

            return sparam;
        }

        /// <summary>
        /// Builds a procedure that returns the WorkPeriod row for one ID, then, when the flags are
        /// set, its resource and the schema batches linked through Generated_ID and Deleted_ID.
        /// These joins are INNER, so a period without a matching Resource row yields no resource
        /// rows and no batch rows.
        /// </summary>
        [OpusDB("SelectWorkPeriodDynamicByID", 2281, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectWorkPeriodDynamicByID()
        {

            SP sparam = new SP("SelectWorkPeriodDynamicByID", OpusAppVer.Opus60, 0, "");

            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodDynamicByID\n";
            _commandLine += "@WorkPeriodID int,\n";
            _commandLine += "@Resource bit = 0,\n";
            _commandLine += "@SchemaBatch bit = 0\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tWorkPeriod\talways \n";
            _commandLine += "Table\tResource\toptional\n";
            _commandLine += "Table    SchemaBatch  optional\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\t\n";
            // This is always the first result set. The optional sets follow in the order resource,
            // generated batches, deleted batches.
            _commandLine += "\tSELECT * FROM WorkPeriod WHERE WorkPeriodID = @WorkPeriodID\n";
            _commandLine += "\n";
            _commandLine += "\tif (@Resource  = 1)\t\n";
            _commandLine += "\t\tSELECT WorkPeriodID, ResourceID, ResourceName, [Description] \n";
            _commandLine += "\t\tFROM Resource INNER JOIN WorkPeriod ON ResourceID = Resource_ID\n";
            _commandLine += "\t\t WHERE WorkPeriodID = @WorkPeriodID\n";
            _commandLine += "\t\n";
            _commandLine += "\t\n";
            _commandLine += "\tif (@SchemaBatch  = 1)\t\n";
            _commandLine += "\tbegin\n";
            _commandLine += "\t\tSELECT * \n";
            _commandLine += "\t\tFROM SchemaBatch \n";
            _commandLine += "\t\tWHERE SchemaBatchID IN (SELECT Generated_ID FROM WorkPeriod INNER JOIN Resource ON ResourceID = Resource_ID \n";
            _commandLine += "\t\tWHERE WorkPeriodID = @WorkPeriodID)\n";
            _commandLine += "\t\n";
            _commandLine += "\t\tSELECT * \n";
            _commandLine += "\t\tFROM SchemaBatch \n";
            _commandLine += "\t\tWHERE SchemaBatchID IN (SELECT Deleted_ID FROM WorkPeriod INNER JOIN Resource ON ResourceID = Resource_ID  \n";
            _commandLine += "\t\tWHERE WorkPeriodID = @WorkPeriodID)\t\t\n";
            _commandLine += "\tend\n";
            _commandLine += "\t\t\n";
            _commandLine += "RETURN\n";

            sparam.CommandLine = _commandLine;

            return sparam;
        }

        /// <summary>
        /// Builds a delete guarded by the row version: the row is removed only if both the ID and
        /// TS_WorkPeriod match. A row changed since the caller read it is left in place with zero
        /// rows affected. The procedure returns no result set.
        /// </summary>
        [OpusDB("DeleteWorkPeriod", 2282, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeleteWorkPeriod()
        {


            SP sparam = new SP("DeleteWorkPeriod", OpusAppVer.Opus60, 0, "");
            
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.DeleteWorkPeriod\n";
            _commandLine += "(\n";
            _commandLine += "\t@WorkPeriodID int,\n";
            _commandLine += "\t@TS_WorkPeriod timestamp\n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "DELETE FROM WorkPeriod\n";
            _commandLine += "WHERE WorkPeriodID = @WorkPeriodID AND TS_WorkPeriod = @TS_WorkPeriod\n";

            sparam.CommandLine = _commandLine;

            return sparam;

        }

        /// <summary>
        /// Builds an insert that sets Created to the current server time when it is not given,
        /// writes the row inside a transaction and returns the new row. GenerateWorkSchema calls
        /// this procedure with positional arguments, so reordering the parameters changes what its
        /// arguments mean.
        /// </summary>
        [OpusDB("InsertWorkPeriod", 2285, OpusAppVer.Opus62, 1526, OPUS.Main.OpusBuild.General)]
        public SP InsertWorkPeriod()
        {


            SP sparam = new SP("InsertWorkPeriod", OpusAppVer.Opus62, 1526, "");
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertWorkPeriod\n";
            _commandLine += "( \n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Resource_ID int,\n";
            // @Created is the only parameter with a default, so callers must still pass every
            // other argument.
            _commandLine += "@Created smalldatetime = null,\n";
            _commandLine += "@Locked bit,\n";
            _commandLine += "@PeriodStart smalldatetime,\n";
            _commandLine += "@PeriodEnd smalldatetime,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AcceptRecall bit,\n";
            _commandLine += "@Status smallint, \n";
            _commandLine += "@Generated_ID int, \n";
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Deleted_ID int\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            // NOCOUNT OFF lets row-count messages go back to the caller for each statement.
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "DECLARE @ID as int\n";
            _commandLine += "\n";
            _commandLine += "if (@Created is null)  set @Created = getDate()\n";
            _commandLine += "\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO WorkPeriod\n";
            // The column list and the VALUES list follow the same order, with Deleted_ID before
            // Business_ID. The parameter list has these two the other way round, which matters
            // only to positional callers.
            _commandLine +=	"	(Employee_ID, Resource_ID, Created, Locked, PeriodStart, PeriodEnd, Duration, AcceptRecall, Status, Generated_ID, Deleted_ID, Business_ID)\n";
            _commandLine += "VALUES(@Employee_ID, @Resource_ID, @Created, @Locked, @PeriodStart, @PeriodEnd, @Duration, @AcceptRecall, @Status, @Generated_ID, @Deleted_ID, @Business_ID)\n";
            _commandLine += "\n";
            // The identity is saved into @ID right after the insert, because later statements in
            // the session could change @@Identity. The final SELECT uses the saved value.
            _commandLine += "SET @ID = @@Identity\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "SELECT * FROM WorkPeriod WHERE WorkPeriodID = @ID\n";


            sparam.CommandLine = _commandLine;

            return sparam;

        }

        /// <summary>
        /// Builds an update of every column except Created and the row version, matched on both the
        /// ID and TS_WorkPeriod, so a stale version changes nothing. The closing SELECT returns the
        /// row by ID whether or not the update matched, so the caller sees the current values,
        /// including the new timestamp.
        /// </summary>
        [OpusDB("UpdateWorkPeriod", 2286, OpusAppVer.Opus62, 1526, OPUS.Main.OpusBuild.General)]
        public SP UpdateWorkPeriod()
        {

            SP sparam = new SP("UpdateWorkPeriod", OpusAppVer.Opus62, 1526, "");
            
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdateWorkPeriod\n";
            _commandLine += "(\n";
            _commandLine += "@WorkPeriodID int,\n";
            _commandLine += "@TS_WorkPeriod timestamp,\n";
            _commandLine += "@Employee_ID int,\n";
            _commandLine += "@Resource_ID int,\n";
            _commandLine += "@Locked bit,\n";
            _commandLine += "@PeriodStart smalldatetime,\n";
            _commandLine += "@PeriodEnd smalldatetime,\n";
            _commandLine += "@Duration int,\n";
            _commandLine += "@AcceptRecall bit,\n";
            _commandLine += "@Status smallint, \n";
            _commandLine += "@Generated_ID int, \n";		
            _commandLine += "@Business_ID int,\n";
            _commandLine += "@Deleted_ID int\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "BEGIN TRAN\n";
            _commandLine += "\n";
            _commandLine += "UPDATE WorkPeriod\n";
            _commandLine +=	"	SET Employee_ID = @Employee_ID, Resource_ID = @Resource_ID, Locked = @Locked, PeriodStart = @PeriodStart, PeriodEnd = @PeriodEnd, Duration = @Duration, AcceptRecall = @AcceptRecall, Status = @Status, Generated_ID = @Generated_ID, Deleted_ID = @Deleted_ID, Business_ID = @Business_ID\n";
            _commandLine += "	WHERE WorkPeriodID = @WorkPeriodID AND TS_WorkPeriod = @TS_WorkPeriod\n";
            _commandLine += "\n";
            _commandLine += "COMMIT TRAN\n";
            _commandLine += "\n";
            _commandLine += "SELECT * FROM WorkPeriod WHERE WorkPeriodID = @WorkPeriodID\n";



            sparam.CommandLine = _commandLine;

            return sparam;

        }

        [OpusDB("InsertSchemaBatch", 2287, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertSchemaBatch()
        {


            SP sparam = new SP("InsertSchemaBatch", OpusAppVer.Opus60, 0, "");
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertSchemaBatch\n";
            _commandLine += "( \n";
            _commandLine += "@User_ID int,\n";
            _commandLine += "@Created smalldatetime = null\n";
            _commandLine += ")\n";
            _commandLine += "AS \n";
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "\n";
            _commandLine += "if (@Created is null)  set @Created = getDate()\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "INSERT INTO SchemaBatch\n";
            _commandLine += "	([User_ID], Created)\n";
            _commandLine += "VALUES(@User_ID, @Created)\n";
            _commandLine += "\n";
            _commandLine += "\n";
            _commandLine += "SELECT * FROM SchemaBatch WHERE SchemaBatchID = @@Identity\n";



            sparam.CommandLine = _commandLine;

            return sparam;

        }

        [OpusDB("GenerateWorkSchema", 2288, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP GenerateWorkSchema()
        {

            SP sparam = new SP("GenerateWorkSchema", OpusAppVer.Opus60, 0, "");
            

            _commandLine = "";
            _commandLine +="  CREATE PROCEDURE dbo.GenerateWorkSchema\n";
            _commandLine +="@Employee_ID int,\n";
            _commandLine +="@User_ID int,\n";
            _commandLine +="@Resource_ID int = null,\n";
            _commandLine +="@StartDate smalldatetime,\n";
            _commandLine +="@EndDate smalldatetime\n";
            _commandLine +="AS \n";
            _commandLine +="\n";
            _commandLine +="SET NOCOUNT ON; \n";
            _commandLine +="\n";
            _commandLine +="BEGIN TRAN\n";
            _commandLine +="\n";
            _commandLine +="DECLARE @SchemaBatchID int\n";
            _commandLine +="DECLARE @Date smalldatetime\n";
            _commandLine +="DECLARE @Weekday int\n";
            _commandLine +="DECLARE @CurrentDate smalldatetime\n";
            _commandLine +="\n";
            _commandLine +="DECLARE @StartDate1 datetime\n";
            _commandLine +="DECLARE @StartDate2 datetime\n";
            _commandLine +="DECLARE @EndDate1 datetime\n";
            _commandLine +="DECLARE @EndDate2 datetime\n";
            _commandLine +="\n";
            _commandLine +="\n";
            _commandLine +="\n";
            // Only @User_ID is passed, so Created takes its default of the current time.
            _commandLine +="	EXEC InsertSchemaBatch @User_ID\n";
            // Read immediately after the call, @@Identity holds the SchemaBatchID just inserted by
            // InsertSchemaBatch.
            _commandLine +="	SET @SchemaBatchID = @@Identity\n";
            // A resource ID of 0 is stored as null, so callers can pass 0 to mean no resource.
            _commandLine +=" if(@Resource_ID = 0) \n";
            _commandLine +=" SET @Resource_ID = null \n";
            _commandLine +="\n";
            _commandLine +="	SET @CurrentDate = GetDate()\n";
            _commandLine +="	SET @Date = @StartDate\n";
            // The loop advances one day at a time and includes the end date. @Date keeps the
            // start's time of day, so if @EndDate has an earlier time than @StartDate, the last
            // day is not reached.
            _commandLine +="	WHILE @Date <= @EndDate\n";
            _commandLine +="	BEGIN\n";
            // Shifting the date by @@DATEFIRST-1 days cancels the session's first-day setting,
            // giving Monday = 1 through Sunday = 7. For example, with @@DATEFIRST = 7 a Saturday
            // shifts six days to a Friday, whose DATEPART(dw) is 6, so Saturdays and Sundays are
            // skipped.
            _commandLine +="		SET @Weekday = DATEPART(dw,DATEADD(dd,@@DATEFIRST-1,@Date))\n";
            _commandLine +="		IF (@Weekday <> 6 AND @Weekday <> 7)\n";
            _commandLine +="		BEGIN\n";
            // The bounds are built as text from the date parts, and the assignment converts that
            // text to datetime. This drops whatever time of day @Date carries.
            _commandLine +="			SET @StartDate1 = CAST(DatePart(yyyy, @Date) as varchar(4)) + '-' + CAST(DatePart(m, @Date) as varchar(4)) +  '-' + CAST(DatePart(d, @Date) as varchar(4)) + ' 08:00:00'\n";
            _commandLine +="			SET @EndDate1 = CAST(DatePart(yyyy, @Date) as varchar(4)) + '-' + CAST(DatePart(m, @Date) as varchar(4)) +  '-' + CAST(DatePart(d, @Date) as varchar(4)) + ' 12:00:00'\n";
            _commandLine +="			SET @StartDate2 = CAST(DatePart(yyyy, @Date) as varchar(4)) + '-' + CAST(DatePart(m, @Date) as varchar(4)) +  '-' + CAST(DatePart(d, @Date) as varchar(4)) + ' 13:00:00'\n";
            _commandLine +="			SET @EndDate2 = CAST(DatePart(yyyy, @Date) as varchar(4)) + '-' + CAST(DatePart(m, @Date) as varchar(4)) +  '-' + CAST(DatePart(d, @Date) as varchar(4)) + ' 17:00:00'\n";
            _commandLine +="\n";
            // Positional arguments follow InsertWorkPeriod's order: created, Locked = 0, start,
            // end, Duration = 240, AcceptRecall = 1, Status = 1, Generated_ID = batch, Business_ID
            // = null, Deleted_ID = null.
            _commandLine +="			EXEC InsertWorkPeriod @Employee_ID, @Resource_ID, @CurrentDate, 0, @StartDate1 , @EndDate1, 240, 1, 1, @SchemaBatchID, null, null\n";
            // This inserts the afternoon period. Duration 240 equals the number of minutes in each
            // four-hour span, and a full Monday-to-Sunday range therefore adds ten rows.
            _commandLine +="			EXEC InsertWorkPeriod @Employee_ID, @Resource_ID, @CurrentDate, 0, @StartDate2, @EndDate2, 240, 1, 1, @SchemaBatchID, null, null\n";
            _commandLine +="		END\n";
            _commandLine +="		SET @Date = DATEADD(dd, 1, @Date)\n";
            _commandLine +="	END\n";
            _commandLine +="\n";
            _commandLine +="\n";
            _commandLine +="COMMIT TRAN\n";
            _commandLine +="RETURN\n";



            sparam.CommandLine = _commandLine;

            return sparam;

        }

        /// <summary>
        /// Builds a lookup that returns the WorkPeriodID values held by one employee; an empty
        /// result means the employee has none. The default of 0 applies when no employee is passed.
        /// </summary>
        [OpusDB("SelectIfExistWorkPeriodByEmployeeID", 2289, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectIfExistWorkPeriodByEmployeeID()
        {


            SP sparam = new SP("SelectIfExistWorkPeriodByEmployeeID", OpusAppVer.Opus60, 0, "");
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectIfExistWorkPeriodByEmployeeID\n";
            _commandLine += "@Employee_ID int = 0\n";
            _commandLine += "AS \n";
            _commandLine += "\n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "SELECT WorkPeriodID FROM WorkPeriod WHERE Employee_ID = @Employee_ID\n";

            sparam.CommandLine = _commandLine;

            return sparam;

        }
        /// <summary>
        /// Builds a list of treatment codes limited to five fixed item-code IDs. The INNER JOIN
        /// drops any TreatmentCode whose ID has no ItemCode row. The same five IDs appear in
        /// SelectTreatmentSchedularPriceList, so changing only one of the lists makes the code
        /// table and the price rows disagree.
        /// </summary>
        [OpusDB("SelectTreatmentCodeList", 2310, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectTreatmentCodeList()
        {


            SP sparam = new SP("SelectTreatmentCodeList", OpusAppVer.Opus60, 0, "");
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectTreatmentCodeList\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tTreatment\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "	SELECT [TreatmentCodeID], TreatmentCode.FullName, TreatmentCode.ShortName \n";
            _commandLine += "	FROM [TreatmentCode]\n";
            _commandLine += "	INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID  \n";
            _commandLine += "	 WHERE ItemCodeID IN (24000, 24100, 25000, 25500, 26200)\n";
            _commandLine += "RETURN\n";

            sparam.CommandLine = _commandLine;

            return sparam;

        }
        

     
        [OpusDB("InsertlnkBookingTreatment", 2340, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertlnkBookingTreatment()
        {


            SP sparam = new SP("InsertlnkBookingTreatment", OpusAppVer.Opus60, 0, "");
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertlnkBookingTreatment\n";
            _commandLine += "(	\n";
            _commandLine += "@Booking_ID int,\n";
            _commandLine += "@Treatment_GUID uniqueidentifier,\n";
            _commandLine += "@IsMain bit,\n";
            _commandLine += "@Amount decimal,\n";
            _commandLine += "@PriceRateType tinyint,\n";
            _commandLine += "@DentalRecord_ID int,\n";
            _commandLine += "@OldRecord_ID int,\n";
            _commandLine += "@PriceList_GUID uniqueidentifier, \n";
            _commandLine += "@InsurancePriceList_GUID uniqueidentifier\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "	INSERT INTO lnkBookingTreatment(Booking_ID, Treatment_GUID, IsMain, Amount, PriceRateType, DentalRecord_ID, PriceList_GUID, OldRecord_ID, InsurancePriceList_GUID)\n";
            _commandLine += "	VALUES(@Booking_ID, @Treatment_GUID, @IsMain, @Amount, @PriceRateType, @DentalRecord_ID, @PriceList_GUID, @OldRecord_ID, @InsurancePriceList_GUID)\n";
            _commandLine += "\n";
            _commandLine += "	SELECT * FROM lnkBookingTreatment WHERE lnkBookingTreatmentID = @@Identity \n";




            sparam.CommandLine = _commandLine;

            return sparam;

        }

     
        /// <summary>
        /// Builds an update of every column of one link, matched on lnkBookingTreatmentID alone,
        /// followed by a SELECT of that row. An unknown ID updates nothing and returns an empty
        /// set.
        /// </summary>
        [OpusDB("UpdatelnkBookingTreatment", 2341, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdatelnkBookingTreatment()
        {


            SP sparam = new SP("UpdatelnkBookingTreatment", OpusAppVer.Opus60, 0, "");
            
            _commandLine = "";
            _commandLine += " CREATE PROCEDURE dbo.UpdatelnkBookingTreatment\n";
            _commandLine += "(	\n";
            _commandLine += "@lnkBookingTreatmentID int, \n";
            _commandLine += "@Booking_ID int,\n";
            _commandLine += "@Treatment_GUID uniqueidentifier,\n";
            _commandLine += "@IsMain bit,\n";
            _commandLine += "@Amount decimal,\n";
            _commandLine += "@PriceRateType tinyint,\n";
            _commandLine += "@DentalRecord_ID int,\n";
            _commandLine += "@OldRecord_ID int,\n";
            _commandLine += "@PriceList_GUID uniqueidentifier,\n";
            _commandLine += "@InsurancePriceList_GUID uniqueidentifier\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "	UPDATE lnkBookingTreatment\n";
            _commandLine += "	SET Booking_ID = @Booking_ID, Treatment_GUID = @Treatment_GUID, IsMain = @IsMain, Amount = @Amount, PriceRateType = @PriceRateType, DentalRecord_ID = @DentalRecord_ID,PriceList_GUID =  @PriceList_GUID, OldRecord_ID = @OldRecord_ID, InsurancePriceList_GUID = @InsurancePriceList_GUID \n";
            _commandLine += "	WHERE lnkBookingTreatmentID = @lnkBookingTreatmentID\n";
            _commandLine += "\n";
            _commandLine += "	SELECT * FROM lnkBookingTreatment WHERE lnkBookingTreatmentID = @lnkBookingTreatmentID\n";




            sparam.CommandLine = _commandLine;

            return sparam;

        }

    
        /// <summary>
        /// Builds a delete of one link by ID. An unknown ID removes nothing and raises no error.
        /// </summary>
        [OpusDB("DeletelnkBookingTreatment", 2350, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeletelnkBookingTreatment()
        {


            SP sparam = new SP("DeletelnkBookingTreatment", OpusAppVer.Opus60, 0, "");
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeletelnkBookingTreatment\n";
            _commandLine += "(\n";
            _commandLine += "@lnkBookingTreatmentID int\n";
            _commandLine += ")\n";
            _commandLine += "AS SET NOCOUNT OFF;\n";
            _commandLine += "\n";
            _commandLine += "	DELETE FROM lnkBookingTreatment\n";
            _commandLine += "	WHERE lnkBookingTreatmentID = @lnkBookingTreatmentID\n";


            sparam.CommandLine = _commandLine;

            return sparam;

        }
  
        /// <summary>
        /// Builds a query returning every Treatment with UseInSchedular = 1. The columns are listed
        /// by name, so columns added to the table later do not appear in the result.
        /// </summary>
        [OpusDB("SelectTreatmentSchedularList", 2360, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectTreatmentSchedularList()
        {


            SP sparam = new SP("SelectTreatmentSchedularList", OpusAppVer.Opus60, 0, "");
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectTreatmentSchedularList\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tTreatment\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "	SELECT [TreatmentGUID], [Enterprise_ID], [Business_ID], [Employee_ID], [ICD10CODE], [Material_GUID], [Liner_GUID], [TreatmentColour_ID], [InternalCode],  [Text], [PrintoutText], [Duration_ID], [Amount], [Measurement_ID], [TreatmentCode_ID], [TS_Treatment], [Name], [UseInSchedular], [Duration]\n";
            _commandLine += "	FROM [Treatment] \n";
            _commandLine += "	WHERE UseInSchedular = 1\n";
            _commandLine += "\n";
            _commandLine += "RETURN\n";

            sparam.CommandLine = _commandLine;

            return sparam;

        }
        

     
        /// <summary>
        /// Builds a wrapper that returns two result sets in a fixed order, first the treatment
        /// codes and then the scheduler treatments, by calling the two list procedures. Callers
        /// that read the sets by position depend on this order.
        /// </summary>
        [OpusDB("SelectTreatmentSchedularDynamic", 2370, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectTreatmentSchedularDynamic()
        {


            SP sparam = new SP("SelectTreatmentSchedularDynamic", OpusAppVer.Opus60, 0, "");
            
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectTreatmentSchedularDynamic\n";
            _commandLine += "\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tTreatmentCode\t Always \n";
            _commandLine += "Table \tTreatment\tAlways \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "Exec SelectTreatmentCodeList\n";
            _commandLine += "Exec SelectTreatmentSchedularList \n";
            _commandLine += "	\n";
            _commandLine += "RETURN\n";

            sparam.CommandLine = _commandLine;

            return sparam;

        }



        /// <summary>
        /// Builds a procedure that returns, in order, the active price lists of Type 1, the
        /// treatment-code list, and the scheduler treatments with their prices from TreatmentView.
        /// The price rows are limited to the same five treatment-code IDs as
        /// SelectTreatmentCodeList, to entries with no surface or surface 0, and to an active Type
        /// 1 price list.
        /// </summary>
        [OpusDB("SelectTreatmentSchedularPriceList", 2380, OpusAppVer.Opus60, 1154, OPUS.Main.OpusBuild.General)]
        public SP SelectTreatmentSchedularPriceList()
        {


            SP sparam = new SP("SelectTreatmentSchedularPriceList", OpusAppVer.Opus60, 1154, "");
            
            _commandLine = "";
            _commandLine += "			CREATE PROCEDURE dbo.SelectTreatmentSchedularPriceList\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table 	PriceList\n";
            _commandLine += "Table    TreatmentCode\n";
            _commandLine += "Table	Treatment\n";
            _commandLine += "Table	Prices\n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "\n";
            _commandLine += "	SELECT PriceListGUID, TS_PriceList, Business_ID, Enterprise_ID, [Name], StartDate, Active\n";
            _commandLine += "	FROM PriceList\n";
            _commandLine += "	WHERE Active = 1 AND Type = 1\n";
            _commandLine += "\n";
            _commandLine += "	Exec SelectTreatmentCodeList\n";
            _commandLine += "\n";
            _commandLine += "	SELECT PriceListGUID, TreatmentGUID, InsuranceCode, SurfaceIndex, Price_GUID, IsPerHour, Rate1, Rate2, Rate3, Rate4,  TreatmentCode_ID, \n";
            // An empty Name is replaced by the first 20 characters of Text, or by 20 spaces when
            // Text is null. A null Name does not match the '' case and stays null.
            _commandLine += "	CASE [Name] WHEN '' THEN SUBSTRING(ISNULL([Text], '                    '), 1, 20) ELSE [Name] END AS [Name], \n";
            _commandLine += "	[Text], InternalCode, PrintoutText, PriceCode,  ItemCodeGroup_ID\n";
            _commandLine += "	FROM TreatmentView \n";
            // The LEFT JOIN keeps TreatmentView rows that have no matching ItemCode row.
            _commandLine += "	LEFT JOIN ItemCode ON ItemCode.ItemcodeID = TreatmentCode_ID \n";
            _commandLine += "	WHERE UseInSchedular = 1\n";
            _commandLine += "	AND TreatmentCode_ID IN (24000, 24100, 25000, 25500, 26200)\n";
            _commandLine += "	AND (SurfaceIndex IS NULL OR SurfaceIndex = 0)\n";
            _commandLine += "	AND NOT PriceListGUID IS NULL\n";
            _commandLine += "	AND PriceListActive = 1 AND Type = 1\n";
            // Rows are sorted by price list, then treatment, then surface, so all rows for one
            // price list arrive together.
            _commandLine += "	ORDER BY PriceListGUID, TreatmentGUID, SurfaceIndex\n";

            sparam.CommandLine = _commandLine;

            return sparam;

        }


    }
}
