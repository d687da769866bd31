/*
 * Saves ScheduledTaskTrigger rows through the inherited SaveData in the same way as the task
 * modifier. Each method fills the shared insert, update and delete strings, their parameter
 * arrays, the source table and the command type, then calls SaveData. UpdateScheduledTaskTrigger
 * sets insert and update statements that each end by reselecting the stored row, and leaves delete
 * empty. DeleteScheduledTaskTrigger sets only a delete keyed on ScheduledTaskTriggerGUID.
 * SqlExceptions are traced with their codes and rethrown.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;

using OPUS.DataAccess.General;

namespace OPUS.DataAccess.DBTool
{
	/// <summary>
	/// Summary description for: ScheduledTaskTriggerModifier.
	/// </summary>
	public class ScheduledTaskTriggerModifier : OPUSModifier
	{
		//----------------------------------------------------------------------
		public ScheduledTaskTriggerModifier()
		{
		}



		//----------------------------------------------------------------------

		/// <summary>
		///  Save updated ScheduledTaskTrigger Data
		/// </summary>
		/// <param name="updatedDataSet"></param>
		/// <returns></returns>
		public DataSet UpdateScheduledTaskTrigger(DataSet updatedDataSet)
		{
			// Insert Update Delete Source  
			UpdateRowSource insertSource  = UpdateRowSource.FirstReturnedRecord;

			// Parameter array
			insertParams = new SqlParameter[7];

			// parameters
			insertParams[0] = new SqlParameter("@ScheduledTaskTriggerGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 0, 0, "ScheduledTaskTriggerGUID", DataRowVersion.Current, "");
			// Both GUID columns are marked not nullable: the trigger's own key, and the
			// ScheduledTask_GUID that links it to its task. The fetchers join and filter on that
			// link.
			insertParams[1] = new SqlParameter("@ScheduledTask_GUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 0, 0, "ScheduledTask_GUID", DataRowVersion.Current, "");
			insertParams[2] = new SqlParameter("@StartDate", SqlDbType.SmallDateTime, 4, ParameterDirection.Input, true, 0, 0, "StartDate", DataRowVersion.Current, "");
			insertParams[3] = new SqlParameter("@RunAtDay", SqlDbType.TinyInt, 1, ParameterDirection.Input, true, 0, 0, "RunAtDay", DataRowVersion.Current, "");
			// StartTime and EndTime are small integers here, not SmallDateTime as in the
			// ScheduledTask table, so these columns take numbers.
			insertParams[4] = new SqlParameter("@StartTime", SqlDbType.SmallInt, 2, ParameterDirection.Input, true, 0, 0, "StartTime", DataRowVersion.Current, "");
			insertParams[5] = new SqlParameter("@EndTime", SqlDbType.SmallInt, 2, ParameterDirection.Input, true, 0, 0, "EndTime", DataRowVersion.Current, "");
			insertParams[6] = new SqlParameter("@EveryMinuteRepeat", SqlDbType.TinyInt, 1, ParameterDirection.Input, true, 0, 0, "EveryMinuteRepeat", DataRowVersion.Current, "");

			// insert string 
			InsertString = "insert into [ScheduledTaskTrigger]\n";
			InsertString += "([ScheduledTaskTriggerGUID], [ScheduledTask_GUID], [StartDate], [RunAtDay], [StartTime],\n";
			InsertString += "[EndTime], [EveryMinuteRepeat])\n";
			InsertString += "values(@ScheduledTaskTriggerGUID, @ScheduledTask_GUID, @StartDate, @RunAtDay, @StartTime,\n";
			InsertString += "@EndTime, @EveryMinuteRepeat);\n";
			// Reselecting by the key lets FirstReturnedRecord copy the stored row back into the
			// DataRow.
			InsertString += "select * from [ScheduledTaskTrigger] where [ScheduledTaskTriggerGUID] = @ScheduledTaskTriggerGUID";

			// Update Update Delete Source    
			UpdateRowSource updateSource = UpdateRowSource.FirstReturnedRecord;

			// Parameter array
			updateParams = new SqlParameter[7];

			// parameters
			updateParams[0] = new SqlParameter("@ScheduledTaskTriggerGUID", SqlDbType.UniqueIdentifier, 4, "ScheduledTaskTriggerGUID");
			// Bound by source column, with the default Current row version.
			updateParams[1] = new SqlParameter("@ScheduledTask_GUID", SqlDbType.UniqueIdentifier, 4, "ScheduledTask_GUID");
			updateParams[2] = new SqlParameter("@StartDate", SqlDbType.SmallDateTime, 4, "StartDate");
			updateParams[3] = new SqlParameter("@RunAtDay", SqlDbType.TinyInt, 1, "RunAtDay");
			updateParams[4] = new SqlParameter("@StartTime", SqlDbType.SmallInt, 2, "StartTime");
			updateParams[5] = new SqlParameter("@EndTime", SqlDbType.SmallInt, 2, "EndTime");
			updateParams[6] = new SqlParameter("@EveryMinuteRepeat", SqlDbType.TinyInt, 1, "EveryMinuteRepeat");

			// Root update string
			UpdateString = "update [ScheduledTaskTrigger]\n";
			// ScheduledTask_GUID is in the set list, so an update can move a trigger to another
			// task; the trigger's own key is only matched, never changed.
			UpdateString += "set [ScheduledTask_GUID] = @ScheduledTask_GUID, [StartDate] = @StartDate, [RunAtDay] = @RunAtDay,\n";
			UpdateString += "[StartTime] = @StartTime, [EndTime] = @EndTime, [EveryMinuteRepeat] = @EveryMinuteRepeat\n";
			// The where clause uses the current key value, so the key must stay unedited in the
			// DataSet for the update to find its row.
			UpdateString += "where [ScheduledTaskTriggerGUID] = @ScheduledTaskTriggerGUID;\n";
			UpdateString += "select * from [ScheduledTaskTrigger] where [ScheduledTaskTriggerGUID] = @ScheduledTaskTriggerGUID";
		     
			// Delete Update Delete Source     
			UpdateRowSource deleteSource = UpdateRowSource.None;

			// Root update string
			DeleteString = "";

			// Source Table
			SourceTable = "ScheduledTaskTrigger";

			// Command type
			CmdType = CommandType.Text;

			// Save Data
			try
			{
				// No delete statement is set for this call; rows are removed through
				// DeleteScheduledTaskTrigger.
				SaveData(updatedDataSet, insertSource, updateSource, deleteSource);
			}
			catch	(SqlException SQLexc)
			{
				// ErrorCode is the HRESULT, LineNumber the failing line of the batch, and Number
				// the SQL Server error number; the bare throw then rethrows with the original
				// stack.
				Trace.WriteLine(SQLexc.Message);
				Trace.WriteLine("Errorcode: " + SQLexc.ErrorCode.ToString());
				Trace.WriteLine("Linenumber: " + SQLexc.LineNumber.ToString());
				Trace.WriteLine("Errornumber: " + SQLexc.Number.ToString());
				throw;
			}
			catch (Exception e)
			{
				// Non-SQL failures get a one-line trace and are rethrown as well.
				Trace.WriteLine(e.Message);
				throw;
			}
			// The passed-in DataSet is returned, with rows refreshed by the trailing selects.
			return updatedDataSet;
		}

		//----------------------------------------------------------------------
		/// <summary>
		///  Delete ScheduledTaskTrigger 
		/// </summary>
		/// <param name="updatedDataSet"></param>
		/// <returns></returns>
		public DataSet DeleteScheduledTaskTrigger(DataSet updatedDataSet)
		{
			// Insert Update Delete Source  
			UpdateRowSource insertSource  = UpdateRowSource.None;
			// Cleared together with UpdateString so that statements from an earlier call on this
			// object are not reused for the delete.
			InsertString = "";
		     
			// Update Update Delete Source     
			UpdateRowSource updateSource = UpdateRowSource.None;
			UpdateString = "";

			// Delete Update Delete Source  
			UpdateRowSource deleteSource = UpdateRowSource.None;

			// Parameter array
			deleteParams = new SqlParameter[1];

			// parameters
			deleteParams[0] = new SqlParameter("@ScheduledTaskTriggerGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 10, 0, "ScheduledTaskTriggerGUID", DataRowVersion.Current, "");

			// Root delete string
			DeleteString = "delete from [ScheduledTaskTrigger]\n";
			// Only the trigger's key identifies the row, so deleting a trigger leaves its
			// ScheduledTask row in place.
			DeleteString += "where [ScheduledTaskTriggerGUID] = @ScheduledTaskTriggerGUID";

			// Source Table
			SourceTable = "ScheduledTaskTrigger";

			// Command type
			CmdType = CommandType.Text;

			// Save Data
			try
			{
				SaveData(updatedDataSet, insertSource, updateSource, deleteSource);
			}
			catch	(SqlException SQLexc)
			{
				Trace.WriteLine(SQLexc.Message);
				Trace.WriteLine("Errorcode: " + SQLexc.ErrorCode.ToString());
				Trace.WriteLine("Linenumber: " + SQLexc.LineNumber.ToString());
				Trace.WriteLine("Errornumber: " + SQLexc.Number.ToString());
				// There is no general catch here, so other exceptions leave without a trace line.
				throw;
			}
			return updatedDataSet;
		}
	}
}
