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
	/// Summary description for: ScheduledTaskTriggerFetcher.
	/// </summary>
	public class ScheduledTaskTriggerFetcher : OPUSFetcher
	{
		//----------------------------------------------------------------------
		public ScheduledTaskTriggerFetcher()
		{
		}

		//-----------------------------------------------------------------
		// set up table mappings. 
		//-----------------------------------------------------------------
		private void SetScheduledTaskTriggerTableMapArray()
		{
			// Rebuilt on each query so the unnamed first result set always maps to
			// "ScheduledTaskTrigger".
			tableMapArray = new ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "ScheduledTaskTrigger"));
		}
	    
		//----------------------------------------------------------------------
		public DataSet GetScheduledTaskTriggers()
		{
			// Guid.Empty means "no filter", so this returns every trigger.
			return GetScheduledTaskTrigger(Guid.Empty);
		}

		//----------------------------------------------------------------------
		public DataSet GetScheduledTaskTrigger(Guid scheduledTaskTriggerGUID)
		{
			try
			{
				// Create Instance of DataSet
				DataSetToUse = new DataSet("ScheduledTaskTriggerDataSet");
				
				// Set Command type
				CmdType = CommandType.Text;

				// set up table mapping
				SetScheduledTaskTriggerTableMapArray();

				// setsp parameters array
				selectParamsArrList = null;

				// define select string
				SelectString = "select *\n";
				SelectString += "from [ScheduledTaskTrigger]\n";
				// An empty GUID skips the where clause, giving the whole table rather than no
				// rows.
				if(scheduledTaskTriggerGUID != Guid.Empty)
				{
					SelectString += string.Format("where [ScheduledTaskTriggerGUID] = '{0}'\n", scheduledTaskTriggerGUID);
				}

				// Call generic Method 
				GetData();

				// Set primary key 							
				SetPrimaryKeyConstraint(DataSetToUse, "ScheduledTaskTrigger", "ScheduledTaskTriggerGUID", false);
				
			}
			catch	(SqlException SQLexc)
			{
				// Rethrowing the variable resets the stack trace to this line.
				throw SQLexc;
			}
			catch (Exception e)
			{
				Trace.WriteLine("Exception: " + e.Message);
				throw e;
			}

			return DataSetToUse;
		}
	    
		//----------------------------------------------------------------------
		/// <summary>
		/// retreives the scheduled task triggers belonging to the given ScheduledTaskGUID.
		/// </summary>
		/// <param name="scheduledTaskGUID"></param>
		/// <returns></returns>
		public DataSet GetScheduledTaskTriggerFromScheduledTask(Guid scheduledTaskGUID)
		{
			try
			{
				// Create Instance of DataSet
				DataSetToUse = new DataSet("ScheduledTaskTriggerDataSet");
				
				// Set Command type
				CmdType = CommandType.Text;

				// set up table mapping
				SetScheduledTaskTriggerTableMapArray();

				// setsp parameters array
				selectParamsArrList = null;

				// define select string
				SelectString = "select *\n";
				SelectString += "from [ScheduledTaskTrigger]\n";
				// Every trigger for the task is returned, sorted in no particular order because
				// there is no order by; an unknown task GUID gives an empty table.
				SelectString += string.Format("where [ScheduledTask_GUID] = '{0}'\n", scheduledTaskGUID);

				// Call generic Method 
				GetData();

				// Set primary key 							
				SetPrimaryKeyConstraint(DataSetToUse, "ScheduledTaskTrigger", "ScheduledTaskTriggerGUID", false);
				
			}
			catch	(SqlException)
			{
				// A bare throw keeps the original stack trace.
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
