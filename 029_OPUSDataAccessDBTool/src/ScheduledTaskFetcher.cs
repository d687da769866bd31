using System;
using System.Collections;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Diagnostics;

using OPUS.DataAccess.General;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess.DBTool
{
	/// <summary>
	/// Summary description for: ScheduledTaskFetcher.
	/// </summary>
	public class ScheduledTaskFetcher : OPUSFetcher
	{
		//----------------------------------------------------------------------
		public ScheduledTaskFetcher()
		{
		}

		//-----------------------------------------------------------------
		// set up table mappings. 
		//-----------------------------------------------------------------
		private void SetScheduledTaskTableMapArray()
		{
			// Rebuilt on every call so a mapping from an earlier query on this fetcher never
			// carries over; the default "Table" name the adapter gives the first result set
			// becomes "ScheduledTask".
			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "ScheduledTask"));
		}
		

		//----------------------------------------------------------------------
		public DataSet GetScheduledTasks()
		{
			// Guid.Empty is the "no filter" value: GetScheduledTask leaves out the where clause
			// for it and so returns every row.
			return GetScheduledTask(Guid.Empty);
		}

		//----------------------------------------------------------------------
		public DataSet GetScheduledTask(Guid scheduledTaskGUID)
		{
			try
			{
				// Create Instance of DataSet
				DataSetToUse = new DataSet("ScheduledTaskDataSet");
				
				// Set Command type
				CmdType = CommandType.Text;

				// set up table mapping
				SetScheduledTaskTableMapArray();

				// setsp parameters array
				selectParamsArrList = null;

				// define select string
				SelectString = "select *\n";
				SelectString += "from [ScheduledTask]\n";
				// With Guid.Empty no filter is added, so the whole table comes back rather than an
				// empty set.
				if(scheduledTaskGUID != Guid.Empty)
				{
					// The Guid is formatted into the SQL text; Guid.ToString yields only hex
					// digits and dashes, so the quoted literal keeps a fixed shape.
					SelectString += string.Format("where [ScheduledTaskGUID] = '{0}'\n", scheduledTaskGUID);
				}

				// Call generic Method 
				GetData();

				// Set primary key 							
				SetPrimaryKeyConstraint(DataSetToUse, "ScheduledTask", "ScheduledTaskGUID", false);
				
			}
			catch	(SqlException SQLexc)
			{
				// Rethrowing the variable resets the stack trace to this line, unlike the bare
				// throw used in the other overloads.
				throw SQLexc;
			}
			catch (Exception e)
			{
				// Only the message is traced; the exception itself still goes up to the caller.
				Trace.WriteLine("Exception: " + e.Message);
				throw e;
			}

			return DataSetToUse;
		}

		//----------------------------------------------------------------------
		public DataSet GetScheduledTask(string taskName)
		{
			try
			{
				// Create Instance of DataSet
				DataSetToUse = new DataSet("ScheduledTaskDataSet");
				
				// Set Command type
				CmdType = CommandType.Text;

				// set up table mapping
				SetScheduledTaskTableMapArray();

				// setsp parameters array
				selectParamsArrList = null;

				// define select string
				SelectString = "select TOP 1 *\n";
				// taskName is never added to the query, so this returns whatever single row the
				// server picks first, whatever name is passed.
				SelectString += "from [ScheduledTask]\n";

				// Call generic Method 
				GetData();

				// Set primary key 							
				SetPrimaryKeyConstraint(DataSetToUse, "ScheduledTask", "ScheduledTaskGUID", false);
				
			}
			catch	(SqlException)
			{
				// A bare throw keeps the original stack trace.
				throw;
			}
			catch (Exception eounknown)
			{
				Trace.WriteLine("Exception: " + eounknown.Message);
				throw;
			}

			return DataSetToUse;
		}
	    
		//----------------------------------------------------------------------
		/// <summary>
		/// retreives the scheduled task belonging to the given ScheduledTaskTriggerGUID.
		/// </summary>
		/// <param name="scheduledTaskTriggerGUID"></param>
		/// <returns></returns>
		public DataSet GetScheduledTaskFromScheduledTaskTrigger(Guid scheduledTaskTriggerGUID)
		{
			try
			{
				// Create Instance of DataSet
				DataSetToUse = new DataSet("ScheduledTaskDataSet");
				
				// Set Command type
				CmdType = CommandType.Text;

				// set up table mapping
				SetScheduledTaskTableMapArray();

				// setsp parameters array
				selectParamsArrList = null;

				// define select string
				SelectString = "select *\n";
				// The left join is filtered on a trigger column, so a task with no trigger never
				// matches; no rows come back for an unknown trigger GUID.
				SelectString += "from ([ScheduledTask] ST\n";
				SelectString += "left join [ScheduledTaskTrigger] STT\n";
				SelectString += "on ST.[ScheduledTaskGUID] = STT.[ScheduledTask_GUID])\n";
				// select * over the join brings trigger columns into the same "ScheduledTask"
				// table, next to the task columns.
				SelectString += string.Format("where STT.[ScheduledTaskTriggerGUID] = '{0}'\n", scheduledTaskTriggerGUID);
				
				// Call generic Method 
				GetData();

				// Set primary key 							
				SetPrimaryKeyConstraint(DataSetToUse, "ScheduledTask", "ScheduledTaskGUID", false);
				
			}
			catch	(SqlException)
			{
				throw;
			}
			catch (Exception e)
			{
				Trace.WriteLine("Exception: " + e.Message);
				throw;
			}

			return DataSetToUse;
		}
	}
}
