/*
 * Loads planner notes into a DataSet, either one note by its id through a stored procedure or a
 * date-bounded list built as dynamic SQL text. Each public method first resets the inherited
 * fields: DataSetToUse, SelectString, the parameter list, the table mappings and the command type.
 * It then calls GetData, which takes no arguments and so works from those fields, and finally adds
 * keys to the filled tables. The list methods check the resource id list before it reaches the
 * query, because the SQL splices that list into an IN clause as text.
 */
using System;
using System.Data;
using OPUS.Data.Scheduler;
using OPUS.Data;
using OPUS.DataAccess.Scheduler;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
	public class PlannerNoteFetcher : OPUSFetcher
	{
		#region Constructor
		public PlannerNoteFetcher()
		{

		}
		#endregion
		#region Methods

		#region "SetSelectParams"
		protected virtual void SetSelectParams(int plannerNoteID)
		{
			// A new list on every call, so parameters from a previous query are never carried
			// over.
			selectParamsArrList = new System.Collections.ArrayList();
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@PlannerNoteID", plannerNoteID));
		}
		protected virtual void SetSelectParams(PlannerNoteDataSelection DS)
		{
			selectParamsArrList = new System.Collections.ArrayList();
			// RESOURCE counts as set when the bitwise AND gives back RESOURCE itself, whatever
			// other flags DS carries.
			if ((PlannerNoteDataSelection.RESOURCE & DS) == PlannerNoteDataSelection.RESOURCE)
			{
				selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Resource", 1));
			}
			else
			{
				// SqlDbType.BigInt picks the SqlParameter(string, SqlDbType) overload, so the
				// parameter is declared with that type and given no value, unlike the branch
				// above, which sends 1.
				selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Resource", System.Data.SqlDbType.BigInt));
			}
		}
		protected virtual void SetSelectParams(PlannerNoteDataSelection DS, System.DateTime getFromDate, System.DateTime getToDate, int employeeID, string resources)
		{
			// Starts from the flag-based list, which also resets the list, then appends the date,
			// employee and resource parameters after @Resource.
			this.SetSelectParams(DS);
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@GetFromDate", getFromDate));
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@GetToDate", getToDate));			
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@EmployeeID", employeeID));
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Resources", resources));
		}
		
		protected virtual void SetSelectParams(System.DateTime getFromDate, System.DateTime getToDate, int employeeID, string resources)
		{			
			selectParamsArrList = new System.Collections.ArrayList();
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@GetFromDate", getFromDate));
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@GetToDate", getToDate));			
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@EmployeeID", employeeID));
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Resources", resources));
		}

		protected virtual void SetSelectParams(System.DateTime getFromDate, System.DateTime getToDate, string resources)
		{			
			selectParamsArrList = new System.Collections.ArrayList();
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@GetFromDate", getFromDate));
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@GetToDate", getToDate));			
			selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Resources", resources));
		}

		#endregion "SetSelectParams"

		/// <summary>
		/// Allows only digits, commas, spaces and hyphens, because the value is pasted into the
		/// query text as the body of an IN (...) list. "3, 7,12" passes, while "3;7" throws
		/// ArgumentException at the ';'. Null and empty strings are returned unchanged.
		/// </summary>
		private static string CheckResourceList(string resources)
		{
			if (resources != null)
			{
				foreach (char c in resources)
				{
					if ((c < '0' || c > '9') && c != ',' && c != ' ' && c != '-')
					{
						throw new ArgumentException("The resource list may only hold numeric ids separated by commas.", "resources");
					}
				}
			}
			return resources;
		}

		protected virtual void SetTableMapArray()
		{
			tableMapArray = new System.Collections.ArrayList();
			// The adapter names the first result set "Table"; this mapping renames it to
			// PlannerNote so later code can find it by that name.
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PlannerNote"));
		}
		protected virtual void SetTableMapArray(PlannerNoteDataSelection DS)
		{
			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PlannerNote"));
			if ((PlannerNoteDataSelection.RESOURCE & DS) == PlannerNoteDataSelection.RESOURCE)
			{
				// Count is 1 at this point, so the second result set, "Table1", is mapped to
				// Resource.
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Resource"));
			}
		}

		protected virtual void SetDataSetRelations()
		{
			// Runs after GetData, once the PlannerNote table exists, and makes PlannerNoteID its
			// primary key; constraint checking is then switched off for the whole DataSet.
			SetPrimaryKeyConstraint(this.DataSetToUse, "PlannerNote", "PlannerNoteID", true, -1, -1);
			this.DataSetToUse.EnforceConstraints = false;
		}

		protected virtual void SetDataSetRelations(PlannerNoteDataSelection DS)
		{
			SetPrimaryKeyConstraint(this.DataSetToUse, "PlannerNote", "PlannerNoteID", true, -1, -1);
			
			if ((PlannerNoteDataSelection.RESOURCE & DS) == PlannerNoteDataSelection.RESOURCE)
			{
				// Resource rows are keyed by the pair (PlannerNoteID, ResourceID) and tied to
				// their note through PlannerNoteID, both as a foreign key and as a child relation
				// named Resource. This step needs the Resource table created by the mapping above,
				// so it must follow a fill done with the same flags.
				SetPrimaryKeyConstraint(this.DataSetToUse, "Resource", new string[]{"PlannerNoteID", "ResourceID"});
				SetForeignKeyConstraint(this.DataSetToUse, "PlannerNote", "Resource", "PlannerNoteID", "PlannerNoteID");
				this.DataSetToUse.Tables["PlannerNote"].ChildRelations.Add("Resource", this.DataSetToUse.Tables["PlannerNote"].Columns["PlannerNoteID"], this.DataSetToUse.Tables["Resource"].Columns["PlannerNoteID"]);
			}			
			this.DataSetToUse.EnforceConstraints = false;
		}
		#region "PlannerNoteFetcher"
		public virtual DataSet GetPlannerNoteByID(int plannerNoteID)
		{
			// A fresh DataSet on each call, so rows from earlier queries never mix in.
			this.DataSetToUse = new DataSet();
			this.SelectString = "SelectPlannerNoteByID";

			this.SetSelectParams(plannerNoteID);
			this.SetTableMapArray();
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = CommandType.StoredProcedure;
			// Must follow all the field assignments above and come before SetDataSetRelations,
			// which needs the filled PlannerNote table.
			this.GetData();
			this.SetDataSetRelations();
			return this.DataSetToUse;
		}
		public virtual DataSet GetPlannerNoteList(DateTime getFromDate, DateTime getToDate, int employeeID, string resources)
		{
			DataSetToUse = new DataSet();
			
			// The batch builds its WHERE clause as text and runs it with sp_executesql.
			// @GetFromDate, @GetToDate, @EmployeeID and @Resources come from SetSelectParams.
			string useSql = "DECLARE @FromDateText varchar(25)\n";
			useSql += "DECLARE @ToDateText varchar(25)\n";
			useSql += "DECLARE @Where varchar(1000)\n";
			useSql += "DECLARE @Select varchar(2000)\n";
			useSql += "DECLARE @SelectPlannerNote nvarchar(3000)\n";
			useSql += "\n";
			// Style 112 gives yyyymmdd, so the bounds are widened to whole days. A from value at
			// 14:30 becomes that day at 00:00:00, and a to value becomes its own day at 23:59:59.
			useSql += "SET @FromDateText = CONVERT(varchar(8), @GetFromDate, 112) + ' 00:00:00'\n";
			useSql += "SET @ToDateText = CONVERT(varchar(8), @GetToDate, 112) + ' 23:59:59'\n";
			useSql += "\n";
			// With resources "3,7" and employee 12, the filter is (Resource_ID IN (3,7) OR
			// Employee_ID = 12). With an empty list it keeps only the notes of employee 12 that
			// have no resource.
			useSql += "if (@Resources <> '')\n";
			useSql += "	SET @Where = ' WHERE (Resource_ID IN ('  +  @Resources + ') OR Employee_ID = ' + CAST(@EmployeeID as varchar(25)) + ')'\n";
			useSql += "else\n";
			useSql += "	SET @Where = ' WHERE (Resource_ID IS NULL AND Employee_ID = ' + CAST(@EmployeeID as varchar(25)) + ')'\n";
			useSql += "\n";
			// One of three date conditions is added, checked in order: both bounds as BETWEEN,
			// else only the lower bound, else only the upper.
			useSql += "if (not @GetFromDate is null and not @GetToDate is null)\n";
			useSql += "	SET @Where = @Where + ' AND PlannerDate BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
			useSql += "\n";
			useSql += "else if (not @GetFromDate is null)\n";
			useSql += "	SET @Where = @Where + ' AND PlannerDate >= '  + '''' + @FromDateText + ''''\n";
			useSql += "	\n";
			useSql += "else if ( not @GetToDate is null)\n";
			useSql += "	SET @Where = @Where + ' AND PlannerDate <=  ' + '''' + @ToDateText + ''''\n";
			useSql += "\n";
			useSql += "	SET @Select = 'SELECT PlannerNoteID, TS_PlannerNote, Employee_ID, Resource_ID, PlannerDate, Note FROM PlannerNote '\n";
			useSql += "	SET @SelectPlannerNote = @Select + @Where\n";
			useSql += "	EXEC sp_executesql @SelectPlannerNote\n";
			useSql += "\n";
			useSql += "RETURN\n";

			this.SelectString = useSql;

			// CheckResourceList runs before the parameter is built, so an invalid list throws
			// before any query is sent.
			SetSelectParams(getFromDate, getToDate, employeeID, CheckResourceList(resources));
			this.SetTableMapArray();
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			// Text rather than StoredProcedure, because SelectString now holds the SQL batch
			// itself.
			this.CmdType = CommandType.Text;
			GetData();
			this.SetDataSetRelations();
			return this.DataSetToUse;
		}
		/// <summary>
		/// Same query as GetPlannerNoteList but without any employee condition, so it returns every
		/// note matching the resources and dates.
		/// </summary>
		public virtual DataSet GetPlannerNoteListCallcenter(DateTime getFromDate, DateTime getToDate, string resources)
		{
			
			DataSetToUse = new DataSet();
			
			string useSql = "DECLARE @FromDateText varchar(25)\n";
			useSql += "DECLARE @ToDateText varchar(25)\n";
			useSql += "DECLARE @Where varchar(1000)\n";
			useSql += "DECLARE @Select varchar(2000)\n";
			useSql += "DECLARE @SelectPlannerNote nvarchar(3000)\n";
			useSql += "\n";
			useSql += "SET @FromDateText = CONVERT(varchar(8), @GetFromDate, 112) + ' 00:00:00'\n";
			useSql += "SET @ToDateText = CONVERT(varchar(8), @GetToDate, 112) + ' 23:59:59'\n";
			useSql += "\n";
			useSql += "if (@Resources <> '')\n";
			useSql += "	SET @Where = ' WHERE Resource_ID IN ('  +  @Resources + ')'\n";
			useSql += "else\n";
			// With an empty resource list, WHERE 1=1 gives the date conditions, each appended with
			// AND, something to attach to, and leaves no other filter.
			useSql += "	SET @Where = ' WHERE 1=1 '\n";
			useSql += "\n";
			useSql += "if (not @GetFromDate is null and not @GetToDate is null)\n";
			useSql += "	SET @Where = @Where + ' AND PlannerDate BETWEEN '  + '''' + @FromDateText + '''' + ' AND '  + '''' + @ToDateText + ''''\n";
			useSql += "\n";
			useSql += "else if (not @GetFromDate is null)\n";
			useSql += "	SET @Where = @Where + ' AND PlannerDate >= '  + '''' + @FromDateText + ''''\n";
			useSql += "	\n";
			useSql += "else if ( not @GetToDate is null)\n";
			useSql += "	SET @Where = @Where + ' AND PlannerDate <=  ' + '''' + @ToDateText + ''''\n";
			useSql += "\n";
			useSql += "	SET @Select = 'SELECT PlannerNoteID, TS_PlannerNote, Employee_ID, Resource_ID, PlannerDate, Note FROM PlannerNote '\n";
			useSql += "	SET @SelectPlannerNote = @Select + @Where\n";
			useSql += "	EXEC sp_executesql @SelectPlannerNote\n";
			useSql += "\n";
			useSql += "RETURN\n";

			this.SelectString = useSql;
			
			SetSelectParams(getFromDate, getToDate, CheckResourceList(resources));
			this.SetTableMapArray();
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = CommandType.Text;
			GetData();
			this.SetDataSetRelations();
			return this.DataSetToUse;
		}
		#endregion
		#endregion
	}
}
