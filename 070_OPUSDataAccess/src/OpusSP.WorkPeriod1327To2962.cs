/*
 * Builds T-SQL CREATE PROCEDURE scripts as C# strings, and each method returns an SP object whose
 * CommandLine holds one finished script. Every method clears the class-level _commandLine field,
 * appends the script line by line, then copies the text into the SP it created, so the field holds
 * whichever script was built last. In the scripts, SelectWorkPeriodDynamic builds a filter from
 * resource, employee and date parameters. It executes SelectWorkPeriodList for the main
 * work-period rows, then optionally runs resource and schema-batch queries through sp_executesql
 * with that same filter. The Callcenter variant filters on Duration and resources only and calls
 * SelectWorkPeriodListCallcenter. Methods sharing a procedure name yield alternative bodies for
 * it, told apart by the OpusDB attribute and matching SP constructor arguments.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{   
    internal partial class OpusSP
    {
    #region SP SelectWorkPeriodDynamic

            /// <summary>
            /// Version of OpusDB
            /// </summary>
            [OpusDB("SelectWorkPeriodDynamic", 2280, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1327)]
            public OPUS.DataAccess.SP SelectWorkPeriodDynamic1327()
		    {
			    // The constructor repeats the procedure name and the two OpusAppVer/number pairs
			    // given to the OpusDB attribute on this method, with an empty string in the fourth
			    // slot where the attribute has its extra number and build.
			    SP o_sp = new SP("SelectWorkPeriodDynamic", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1327);            
    				// _commandLine is shared by every method in this class; clearing it first
    				// keeps text from the previously built script out of this one.
    				_commandLine  = "";
				    _commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodDynamic\n";
				    _commandLine += "@Resource bit = 0,\n";
				    _commandLine += "@SchemaBatch bit = 0,\n";
				    _commandLine += "@GetFromDate DateTime = null,\n";
				    _commandLine += "@GetToDate DateTime = null,\n";
				    // @EmployeeID is a comma-separated list of IDs as text, spliced as-is between
				    // the parentheses of an IN clause below.
				    _commandLine += "@EmployeeID varchar(500) =  '',\n";
				    _commandLine += "@NoOfDays int = 0,\n";
				    // @Resources has no default, so every call must pass it; a NULL value makes
				    // the `<> ''` test below unknown, which sends execution to the employee-only
				    // branch.
				    _commandLine += "@Resources varchar(500)\n";
				    _commandLine += "AS \n";
				    _commandLine += "/* \n";
				    _commandLine += "Returns: \n";
				    // Result sets come back in a fixed order: the WorkPeriod rows first, then the
				    // Resource set if requested, then the SchemaBatch sets.
				    _commandLine += "Table \tWorkPeriod\talways \n";
				    _commandLine += "Table\tResource\toptional\n";
				    _commandLine += "Table    SchemaBatch  optional\n";
				    _commandLine += "*/ \n";
				    // NOCOUNT suppresses the row-count messages, so a client reading the output
				    // sees only the result sets.
				    _commandLine += "SET NOCOUNT ON; \n";
				    // @Select is nvarchar because sp_executesql accepts only a Unicode statement;
				    // @Where is varchar(500), and a SET that produces longer filter text is cut to
				    // 500 characters.
				    _commandLine += "DECLARE @Select nvarchar(1000)\n";
				    _commandLine += "DECLARE @FromDateText varchar(25)\n";
				    _commandLine += "DECLARE @ToDateText varchar(25)\n";
				    _commandLine += "DECLARE @Where varchar(500)\n";
				    _commandLine += "\n";
				    // Builds the lower bound as text at midnight; month and day are not
				    // zero-padded, so March 5 becomes "-3-5". A NULL @GetFromDate makes this whole
				    // expression NULL, but the text is read only in branches that first test the
				    // date for null.
				    _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
				    // The upper bound uses 23:59:59, so BETWEEN takes in almost the whole last
				    // day, not just its midnight.
				    _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
				    _commandLine += "\n";
				    // This filter text starts with WHERE because it is appended directly after a
				    // FROM clause in the queries further down.
				    _commandLine += "if (@Resources <> '')\n";
				    _commandLine += "BEGIN\n";
				    // Example: @Resources '3,8' and @EmployeeID '12' give " WHERE (Resource_ID IN
				    // (3,8) OR Resource_ID IS NULL )   AND WorkPeriod.Employee_ID IN( 12)",
				    // keeping rows with no resource as well as listed ones.
				    _commandLine += "\tSET @Where = ' WHERE (Resource_ID IN ('  +  @Resources + ') OR Resource_ID IS NULL ) '\n";
				    _commandLine += "\t--SET @Where = @Where + '  AND WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
				    _commandLine += "\t\tSET @Where = @Where + '  AND WorkPeriod.Employee_ID IN( ' + CAST(@EmployeeID as varchar(500)) +')'\n";
				    _commandLine += "END\n";
				    _commandLine += "else\n";
				    _commandLine += "BEGIN\n";
				    _commandLine += "\t--SET @Where = '  WHERE WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
				    // Without a resource list, only the employee list filters the rows.
				    _commandLine += "\tSET @Where = '  WHERE WorkPeriod.Employee_ID  IN( ' + CAST(@EmployeeID as varchar(500)) +')'\n";
				    _commandLine += "END\n";
				    _commandLine += "\n";
				    // Date checks are exclusive in this order: both dates give a PeriodStart
				    // range, only a start date gives a PeriodStart lower bound, only an end date
				    // gives a PeriodEnd upper bound, and no date adds nothing.
				    _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
				    // Each '''' is a T-SQL literal for one quote character, so the date text lands
				    // quoted inside the dynamic statement.
				    _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodStart BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
				    _commandLine += "\n";
				    _commandLine += "else if (not @GetFromDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodStart >= '  + '''' + @FromDateText + ''''\n";
				    _commandLine += "\t\n";
				    _commandLine += "else if ( not @GetToDate is null)\n";
				    // This branch bounds PeriodEnd, not PeriodStart as the two branches above do.
				    _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodEnd <=  ' + '''' + @ToDateText + ''''\n";
				    _commandLine += "\n";
				    _commandLine += "--else\n";
				    _commandLine += "\t--Nothing else\n";
				    _commandLine += "\n";
				    // The first result set comes from SelectWorkPeriodList, which receives the raw
				    // parameters and builds its own filter; the @Where built above serves only the
				    // queries below.
				    _commandLine += "Exec SelectWorkPeriodList @GetFromDate, @GetToDate, @EmployeeID, @NoOfDays, @Resources\n";
				    _commandLine += "\n";
				    _commandLine += "if (@Resource  = 1)\t\n";
				    _commandLine += "\tbegin\n";
				    // Starts from Resource and left-joins WorkPeriod; the appended filter then
				    // tests WorkPeriod columns, so which resources appear depends on their work
				    // periods.
				    _commandLine += "\t\tSET @Select = 'SELECT WorkPeriodID, ResourceID, ResourceName, [Description] FROM Resource LEFT JOIN WorkPeriod ON ResourceID = Resource_ID'\n";
				    _commandLine += "\t\tSET @Select = @Select + @Where\n";
				    _commandLine += "\t\tEXEC sp_executesql @Select\n";
				    _commandLine += "\tend\n";
				    _commandLine += "\t\n";
				    // SchemaBatch output is two result sets: batches referenced by Generated_ID
				    // first, then those referenced by Deleted_ID.
				    _commandLine += "\tif (@SchemaBatch  = 1)\t\n";
				    _commandLine += "\tbegin\n";
				    _commandLine += "\t\t--SET @Select = 'SELECT WorkPeriodID, SchemaBatch.* FROM SchemaBatch INNER JOIN WorkPeriod ON SchemaBatchID = Generated_ID INNER JOIN Resource ON ResourceID = Resource_ID '\n";
				    // The filter is placed inside the IN subquery, so the closing parenthesis must
				    // be appended after @Where on the following line; the LEFT JOIN keeps work
				    // periods without a resource, which the Resource_ID IS NULL part of the filter
				    // admits.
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
				    // Hands the finished script to the SP; the shared field still holds the same
				    // text until the next method clears it.
				    o_sp.CommandLine = _commandLine;
				    return o_sp;
		    }
    		/// <summary>
            /// Version of OpusDB
            /// </summary>
            [OpusDB("SelectWorkPeriodDynamic", 2280, OpusAppVer.Opus60, 1327, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2958)]
            public OPUS.DataAccess.SP SelectWorkPeriodDynamic2958()
		    {
			    // Same constructor pattern, with the arguments of this method's attribute; the
			    // script built below matches SelectWorkPeriodDynamic1327 line for line.
			    SP o_sp = new SP("SelectWorkPeriodDynamic", OpusAppVer.Opus60, 1327, "", OpusAppVer.Opus71, 2958);            
    				// Resetting the shared field is needed here too, since the concatenation below
    				// appends rather than assigns.
    				_commandLine  = "";
				    _commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodDynamic\n";
				    _commandLine += "@Resource bit = 0,\n";
				    _commandLine += "@SchemaBatch bit = 0,\n";
				    _commandLine += "@GetFromDate DateTime = null,\n";
				    _commandLine += "@GetToDate DateTime = null,\n";
				    _commandLine += "@EmployeeID varchar(500) =  '',\n";
				    _commandLine += "@NoOfDays int = 0,\n";
				    _commandLine += "@Resources varchar(500)\n";
				    _commandLine += "AS \n";
				    _commandLine += "/* \n";
				    _commandLine += "Returns: \n";
				    _commandLine += "Table \tWorkPeriod\talways \n";
				    _commandLine += "Table\tResource\toptional\n";
				    _commandLine += "Table    SchemaBatch  optional\n";
				    _commandLine += "*/ \n";
				    _commandLine += "SET NOCOUNT ON; \n";
				    _commandLine += "DECLARE @Select nvarchar(1000)\n";
				    _commandLine += "DECLARE @FromDateText varchar(25)\n";
				    _commandLine += "DECLARE @ToDateText varchar(25)\n";
				    _commandLine += "DECLARE @Where varchar(500)\n";
				    _commandLine += "\n";
				    // Same unpadded date text as in the method above; the lower bound is always
				    // midnight of @GetFromDate, whatever its time part.
				    _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
				    // Ends at 23:59:59, unlike SelectWorkPeriodList2962 and the Callcenter
				    // procedure, which stop at 23:59:00.
				    _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
				    _commandLine += "\n";
				    _commandLine += "if (@Resources <> '')\n";
				    _commandLine += "BEGIN\n";
				    _commandLine += "\tSET @Where = ' WHERE (Resource_ID IN ('  +  @Resources + ') OR Resource_ID IS NULL ) '\n";
				    _commandLine += "\t--SET @Where = @Where + '  AND WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
				    _commandLine += "\t\tSET @Where = @Where + '  AND WorkPeriod.Employee_ID IN( ' + CAST(@EmployeeID as varchar(500)) +')'\n";
				    _commandLine += "END\n";
				    _commandLine += "else\n";
				    _commandLine += "BEGIN\n";
				    _commandLine += "\t--SET @Where = '  WHERE WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
				    _commandLine += "\tSET @Where = '  WHERE WorkPeriod.Employee_ID  IN( ' + CAST(@EmployeeID as varchar(500)) +')'\n";
				    _commandLine += "END\n";
				    _commandLine += "\n";
				    _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodStart BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
				    _commandLine += "\n";
				    _commandLine += "else if (not @GetFromDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodStart >= '  + '''' + @FromDateText + ''''\n";
				    _commandLine += "\t\n";
				    _commandLine += "else if ( not @GetToDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodEnd <=  ' + '''' + @ToDateText + ''''\n";
				    _commandLine += "\n";
				    _commandLine += "--else\n";
				    _commandLine += "\t--Nothing else\n";
				    _commandLine += "\n";
				    // SelectWorkPeriodList must already exist and accept these five parameters in
				    // this order for the procedure to run.
				    _commandLine += "Exec SelectWorkPeriodList @GetFromDate, @GetToDate, @EmployeeID, @NoOfDays, @Resources\n";
				    _commandLine += "\n";
				    _commandLine += "if (@Resource  = 1)\t\n";
				    _commandLine += "\tbegin\n";
				    _commandLine += "\t\tSET @Select = 'SELECT WorkPeriodID, ResourceID, ResourceName, [Description] FROM Resource LEFT JOIN WorkPeriod ON ResourceID = Resource_ID'\n";
				    _commandLine += "\t\tSET @Select = @Select + @Where\n";
				    _commandLine += "\t\tEXEC sp_executesql @Select\n";
				    _commandLine += "\tend\n";
				    _commandLine += "\t\n";
				    _commandLine += "\tif (@SchemaBatch  = 1)\t\n";
				    _commandLine += "\tbegin\n";
				    _commandLine += "\t\t--SET @Select = 'SELECT WorkPeriodID, SchemaBatch.* FROM SchemaBatch INNER JOIN WorkPeriod ON SchemaBatchID = Generated_ID INNER JOIN Resource ON ResourceID = Resource_ID '\n";
				    // Same Generated_ID lookup as above; changing @Where here changes which
				    // batches all three optional queries return.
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
				    // The returned SP carries its own copy of the script reference, independent of
				    // later changes to the field.
				    o_sp.CommandLine = _commandLine;
				    return o_sp;
		    }
    		/// <summary>
            /// Version of OpusDB
            /// </summary>
            [OpusDB("SelectWorkPeriodDynamicCallcenter", 2283, OpusAppVer.Opus70, 1753, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2958)]
            public OPUS.DataAccess.SP SelectWorkPeriodDynamicCallcenter2958()
		    {
			    // Pairs with SelectWorkPeriodListCallcenter, which it calls; the name and numbers
			    // follow this method's OpusDB attribute.
			    SP o_sp = new SP("SelectWorkPeriodDynamicCallcenter", OpusAppVer.Opus70, 1753, "", OpusAppVer.Opus71, 2958);            
    				_commandLine  = "";
				    _commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodDynamicCallcenter\n";
				    _commandLine += "@Resource bit = 0,\n";
				    _commandLine += "@SchemaBatch bit = 0,\n";
				    _commandLine += "@GetFromDate DateTime = null,\n";
				    _commandLine += "@GetToDate DateTime = null,\n";
				    // This procedure has no @EmployeeID, so its filters never limit rows by
				    // employee.
				    _commandLine += "@NoOfDays int = 0,\n";
				    _commandLine += "@Resources varchar(500)\n";
				    _commandLine += "AS \n";
				    _commandLine += "/* \n";
				    _commandLine += "Returns: \n";
				    _commandLine += "Table \tWorkPeriod\talways \n";
				    _commandLine += "Table\tResource\toptional\n";
				    _commandLine += "Table    SchemaBatch  optional\n";
				    _commandLine += "*/ \n";
				    _commandLine += "SET NOCOUNT ON; \n";
				    _commandLine += "DECLARE @Select nvarchar(1000)\n";
				    _commandLine += "DECLARE @FromDateText varchar(25)\n";
				    _commandLine += "DECLARE @ToDateText varchar(25)\n";
				    _commandLine += "DECLARE @Where varchar(500)\n";
				    _commandLine += "\n";
				    _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
				    // Ends at 23:59:00, so a period starting in the last minute of the end day
				    // falls outside the BETWEEN range.
				    _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:00'\n";
				    _commandLine += "\n";
				    _commandLine += "if (@Resources <> '')\n";
				    _commandLine += "BEGIN\n";
				    // With resources given, only rows on those resources pass; unlike
				    // SelectWorkPeriodDynamic, rows with a NULL Resource_ID are not added back.
				    _commandLine += "\tSET @Where = ' WHERE Duration > 0 AND Resource_ID IN ('  +  @Resources + ')'\n";
				    _commandLine += "END\n";
				    _commandLine += "else\n";
				    _commandLine += "BEGIN\n";
				    // Without resources, the filter keeps only rows with a positive Duration; the
				    // leading WHERE lets date conditions be appended with AND.
				    _commandLine += "\tSET @Where = '  WHERE Duration > 0 '\n";
				    _commandLine += "END\n";
				    _commandLine += "\n";
				    _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodStart BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
				    _commandLine += "\n";
				    _commandLine += "else if (not @GetFromDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodStart >= '  + '''' + @FromDateText + ''''\n";
				    _commandLine += "\t\n";
				    _commandLine += "else if ( not @GetToDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND WorkPeriod.PeriodEnd <=  ' + '''' + @ToDateText + ''''\n";
				    _commandLine += "\n";
				    _commandLine += "--else\n";
				    _commandLine += "\t--Nothing else\n";
				    _commandLine += "\n";
				    // Passes four arguments, without any employee list, so the list procedure it
				    // calls must take them in this order.
				    _commandLine += "Exec SelectWorkPeriodListCallcenter @GetFromDate, @GetToDate, @NoOfDays, @Resources\n";
				    _commandLine += "\n";
				    _commandLine += "if (@Resource  = 1)\t\n";
				    _commandLine += "\tbegin\n";
				    // The resource query appends the Duration-based filter, so resources appear
				    // only through work periods with positive duration.
				    _commandLine += "\t\tSET @Select = 'SELECT WorkPeriodID, ResourceID, ResourceName, [Description] FROM Resource LEFT JOIN WorkPeriod ON ResourceID = Resource_ID'\n";
				    _commandLine += "\t\tSET @Select = @Select + @Where\n";
				    _commandLine += "\t\tEXEC sp_executesql @Select\n";
				    _commandLine += "\tend\n";
				    _commandLine += "\t\n";
				    _commandLine += "\tif (@SchemaBatch  = 1)\t\n";
				    _commandLine += "\tbegin\n";
				    _commandLine += "\t\t--SET @Select = 'SELECT WorkPeriodID, SchemaBatch.* FROM SchemaBatch INNER JOIN WorkPeriod ON SchemaBatchID = Generated_ID INNER JOIN Resource ON ResourceID = Resource_ID '\n";
				    // Batch lookups here use the same Duration and resource filter as above,
				    // inside the IN subquery.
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
				    o_sp.CommandLine = _commandLine;
				    return o_sp;
		    }
    		/// <summary>
            /// Version of OpusDB
            /// </summary>
            [OpusDB("SelectWorkPeriodList", 2250, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1327)]
            public OPUS.DataAccess.SP SelectWorkPeriodList1327()
		    {
			    // The list procedure that the SelectWorkPeriodDynamic scripts above execute for
			    // their first result set.
			    SP o_sp = new SP("SelectWorkPeriodList", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1327);            
    				_commandLine  = "";
				    _commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodList\n";
				    _commandLine += "@GetFromDate DateTime = null,\n";
				    _commandLine += "@GetToDate DateTime = null,\n";
				    _commandLine += "@EmployeeID varchar(500) = '',\n";
				    _commandLine += "@NoOfDays int = 0,\n";
				    _commandLine += "@Resources varchar(500)\n";
				    _commandLine += "AS \n";
				    _commandLine += "/* \n";
				    _commandLine += "Returns: \n";
				    _commandLine += "Table \tWorkPeriod \n";
				    _commandLine += "*/ \n";
				    _commandLine += "SET NOCOUNT ON; \n";
				    _commandLine += "\n";
				    _commandLine += "DECLARE @FromDateText varchar(25)\n";
				    _commandLine += "DECLARE @ToDateText varchar(25)\n";
				    // @Select is varchar, but the full statement is stored in the nvarchar
				    // @SelectWorkPeriodList, which is what sp_executesql receives.
				    _commandLine += "DECLARE @Select varchar(1000)\n";
				    _commandLine += "DECLARE @OrderBy varchar(50)\n";
				    _commandLine += "DECLARE @Where varchar(500)\n";
				    _commandLine += "DECLARE @SelectWorkPeriodList nvarchar(1000)\n";
				    _commandLine += "\n";
				    _commandLine += "\n";
				    // Rows come back by start time, and within the same start the longest duration
				    // first.
				    _commandLine += "SET @OrderBy = N' ORDER BY PeriodStart, Duration DESC'\n";
				    _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
				    _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:59'\n";
				    _commandLine += "\n";
				    _commandLine += "if (@Resources <> '')\n";
				    _commandLine += "BEGIN\n";
				    // This filter has no WHERE keyword because it is spliced into two places
				    // below: the TOP subquery and the outer query.
				    _commandLine += "\tSET @Where = '  (Resource_ID IN ('  +  @Resources + ') OR Resource_ID IS NULL ) '\n";
				    _commandLine += "\t--SET @Where = @Where + '  AND WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
				    _commandLine += "\tSET @Where = @Where + '  AND WorkPeriod.Employee_ID IN( ' + CAST(@EmployeeID as varchar(500)) + ')'\n";
				    _commandLine += "END\n";
				    _commandLine += "else\n";
				    _commandLine += "BEGIN\n";
				    _commandLine += "\t--SET @Where =  '   WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
				    // Example: @EmployeeID '5' gives "   WorkPeriod.Employee_ID IN( 5)" as the
				    // whole filter when no resources or dates are passed.
				    _commandLine += "\tSET @Where =  '   WorkPeriod.Employee_ID IN( ' + CAST(@EmployeeID as varchar(500)) + ')'\n";
				    _commandLine += "END\n";
				    _commandLine += "\n";
				    _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
				    // Column names are unqualified here, so they resolve against whichever
				    // WorkPeriod reference encloses them.
				    _commandLine += "\tSET @Where = @Where + ' AND PeriodStart BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
				    _commandLine += "\n";
				    _commandLine += "else if (not @GetFromDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND PeriodStart >= '  + '''' + @FromDateText + ''''\n";
				    _commandLine += "\t\n";
				    _commandLine += "else if ( not @GetToDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND PeriodEnd <=  ' + '''' + @ToDateText + ''''\n";
				    _commandLine += "\n";
				    _commandLine += "--else\n";
				    _commandLine += "\t--Nothing else\n";
				    _commandLine += "\n";
				    // Every branch below must leave @Select ending with WHERE or AND, because the
				    // filter text is appended straight after it.
				    _commandLine += "SET @Select = N'SELECT * FROM WorkPeriod '\n";
				    _commandLine += "\n";
				    // A nonzero @NoOfDays limits the output to whole days: a derived table picks
				    // TOP N distinct (OPUSWEEK, DAY) pairs from matching rows, and the outer query
				    // returns every matching row on those pairs.
				    _commandLine += "if(@NoOfDays <> 0)\n";
				    _commandLine += "BEGIN\n";
				    // Example: @NoOfDays 3 gives ", (Select TOP 3 OPUSWEEK,DAY from WORKPERIOD
				    // WHERE " followed by the filter, so the subquery sees the same conditions as
				    // the outer query.
				    _commandLine += "\tSET @Select = @Select + N', (Select TOP ' + CAST(@NoOfDays as varchar(3)) + ' OPUSWEEK,DAY from WORKPERIOD WHERE ' + @Where\n";
				    // Joins outer rows to the chosen pairs on both DAY and OPUSWEEK, then ends
				    // with AND so the filter can be appended for the outer rows.
				    _commandLine += "\tSET @Select = @Select + N' GROUP BY OPUSWEEK,DAY) as WP WHERE WP.DAY = WorkPeriod.DAY AND WP.OPUSWEEK = WorkPeriod.OPUSWEEK AND'\n";
				    _commandLine += "END\n";
				    _commandLine += "else\n";
				    // With @NoOfDays 0 no day limit applies, and the filter follows a plain WHERE.
				    _commandLine += "\tSET @Select = @Select + N' WHERE'\n";
				    _commandLine += "\n";
				    // Example: no resources, @EmployeeID '5', no dates, @NoOfDays 0 gives "SELECT
				    // * FROM WorkPeriod  WHERE   WorkPeriod.Employee_ID IN( 5) ORDER BY
				    // PeriodStart, Duration DESC".
				    _commandLine += "SET @SelectWorkPeriodList =  @Select + @Where + @OrderBy\n";
				    _commandLine += "\n";
				    _commandLine += "--print @SelectWorkPeriodList\n";
				    // The built statement runs without parameters; all values are already embedded
				    // as text.
				    _commandLine += "EXEC sp_executesql @SelectWorkPeriodList\n";
				    _commandLine += "\n";
				    _commandLine += "RETURN\n";
				    o_sp.CommandLine = _commandLine;
				    return o_sp;
		    }
    		/// <summary>
            /// Version of OpusDB
            /// </summary>
            [OpusDB("SelectWorkPeriodList", 2250, OpusAppVer.Opus60, 1327, OPUS.Main.OpusBuild.General, OpusAppVer.Opus71, 2962)]
            public OPUS.DataAccess.SP SelectWorkPeriodList2962()
		    {
			    // Same procedure name as SelectWorkPeriodList1327; this body adds a Duration
			    // condition and groups days by calendar date instead of OPUSWEEK and DAY.
			    SP o_sp = new SP("SelectWorkPeriodList", OpusAppVer.Opus60, 1327, "", OpusAppVer.Opus71, 2962);            
    				_commandLine  = "";
				    _commandLine += "CREATE PROCEDURE dbo.SelectWorkPeriodList\n";
				    _commandLine += "@GetFromDate DateTime = null,\n";
				    _commandLine += "@GetToDate DateTime = null,\n";
				    _commandLine += "@EmployeeID varchar(500) = '',\n";
				    _commandLine += "@NoOfDays int = 0,\n";
				    _commandLine += "@Resources varchar(500)\n";
				    _commandLine += "AS \n";
				    _commandLine += "/* \n";
				    _commandLine += "Returns: \n";
				    _commandLine += "Table \tWorkPeriod \n";
				    _commandLine += "*/ \n";
				    _commandLine += "SET NOCOUNT ON; \n";
				    _commandLine += "\n";
				    _commandLine += "DECLARE @FromDateText varchar(25)\n";
				    _commandLine += "DECLARE @ToDateText varchar(25)\n";
				    _commandLine += "DECLARE @Select varchar(1000)\n";
				    _commandLine += "DECLARE @OrderBy varchar(50)\n";
				    _commandLine += "DECLARE @Where varchar(500)\n";
				    _commandLine += "DECLARE @SelectWorkPeriodList nvarchar(1000)\n";
				    _commandLine += "\n";
				    _commandLine += "\n";
				    _commandLine += "SET @OrderBy = N' ORDER BY PeriodStart, Duration DESC'\n";
				    _commandLine += "SET @FromDateText = CAST(DatePart(yyyy, @GetFromDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetFromDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetFromDate) as varchar(4)) + ' 00:00:00'\n";
				    // The upper bound is 23:59:00, so the final minute of the end day is outside a
				    // BETWEEN range.
				    _commandLine += "SET @ToDateText = CAST(DatePart(yyyy, @GetToDate) as varchar(4)) + '-' + CAST(DatePart(m, @GetToDate) as varchar(4)) +  '-' + CAST(DatePart(d, @GetToDate) as varchar(4)) + ' 23:59:00'\n";
				    _commandLine += "\n";
				    _commandLine += "if (@Resources <> '')\n";
				    _commandLine += "BEGIN\n";
				    // Duration > 0 leads the filter, so zero-length periods are excluded both from
				    // picking days and from the rows returned.
				    _commandLine += "\tSET @Where = ' Duration > 0 AND (Resource_ID IN ('  +  @Resources + ') OR Resource_ID IS NULL ) '\n";
				    _commandLine += "\t--SET @Where = @Where + '  AND WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
				    _commandLine += "\tSET @Where = @Where + '  AND WorkPeriod.Employee_ID IN( ' + CAST(@EmployeeID as varchar(500)) + ')'\n";
				    _commandLine += "END\n";
				    _commandLine += "else\n";
				    _commandLine += "BEGIN\n";
				    _commandLine += "\t--SET @Where =  '   WorkPeriod.Employee_ID = ' + CAST(@EmployeeID as varchar(25))\n";
				    // Without resources, positive duration and the employee list are the only
				    // conditions before any date checks.
				    _commandLine += "\tSET @Where =  ' Duration > 0 AND  WorkPeriod.Employee_ID IN( ' + CAST(@EmployeeID as varchar(500)) + ')'\n";
				    _commandLine += "END\n";
				    _commandLine += "\n";
				    _commandLine += "if (not @GetFromDate is null and not @GetToDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND PeriodStart BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
				    _commandLine += "\n";
				    _commandLine += "else if (not @GetFromDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND PeriodStart >= '  + '''' + @FromDateText + ''''\n";
				    _commandLine += "\t\n";
				    _commandLine += "else if ( not @GetToDate is null)\n";
				    _commandLine += "\tSET @Where = @Where + ' AND PeriodEnd <=  ' + '''' + @ToDateText + ''''\n";
				    _commandLine += "\n";
				    _commandLine += "--else\n";
				    _commandLine += "\t--Nothing else\n";
				    _commandLine += "\n";
				    _commandLine += "SET @Select = N'SELECT * FROM WorkPeriod '\n";
				    _commandLine += "\n";
				    _commandLine += "if(@NoOfDays <> 0)\n";
				    _commandLine += "BEGIN\n";
				    // Day pairs come from PeriodStart: year and day-of-year together; day-of-year
				    // repeats each year, so the year keeps days from different years apart.
				    _commandLine += "\tSET @Select = @Select + N', (Select TOP ' + CAST(@NoOfDays as varchar(3)) + ' DATEPART(year, PeriodStart) AS YEAR,DATEPART(dayofyear, PeriodStart) AS DAYOFYEAR from WORKPERIOD WHERE ' + @Where\n";
				    // The join recomputes both date parts on the outer row, so a row matches a
				    // chosen day when its PeriodStart falls on that calendar date; the trailing
				    // AND lets the filter follow.
				    _commandLine += "\tSET @Select = @Select + N' GROUP BY DATEPART(year, PeriodStart),DATEPART(dayofyear, PeriodStart)) as WP WHERE WP.YEAR = DATEPART(year, WorkPeriod.PeriodStart) AND WP.DAYOFYEAR = DATEPART(dayofyear, WorkPeriod.PeriodStart) AND' \n";
				    _commandLine += "END\n";
				    _commandLine += "else\n";
				    _commandLine += "\tSET @Select = @Select + N' WHERE'\n";
				    _commandLine += "\n";
				    // Same assembly as in SelectWorkPeriodList1327: prefix ending in WHERE or AND,
				    // then the filter, then the ordering.
				    _commandLine += "SET @SelectWorkPeriodList =  @Select + @Where + @OrderBy\n";
				    _commandLine += "\n";
				    _commandLine += "--print @SelectWorkPeriodList\n";
				    _commandLine += "EXEC sp_executesql @SelectWorkPeriodList\n";
				    _commandLine += "\n";
				    _commandLine += "RETURN\n";
				    o_sp.CommandLine = _commandLine;
				    return o_sp;
		    }
    		#endregion
		}
}
