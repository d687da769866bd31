/*
 * Writes rows of a ScheduledTask DataSet back to the database through the inherited SaveData. Each
 * method first fills the base class's command strings, parameter arrays, source table and command
 * type, then calls SaveData. UpdateScheduledTask sets insert and update statements, each ending
 * with a select of the stored row, and leaves the delete statement empty. DeleteScheduledTask does
 * the reverse and sets only a delete keyed on ScheduledTaskGUID. Because both methods write the
 * same shared fields, each sets all three statement strings before calling SaveData, and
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
	/// Summary description for: ScheduledTaskModifier.
	/// </summary>
	public class ScheduledTaskModifier : OPUSModifier
	{
		//----------------------------------------------------------------------
		public ScheduledTaskModifier()
		{
		}



		//----------------------------------------------------------------------

		/// <summary>
		///  Save updated ScheduledTask Data
		/// </summary>
		/// <param name="updatedDataSet"></param>
		/// <returns></returns>
		public DataSet UpdateScheduledTask(DataSet updatedDataSet)
		{
			// Insert Update Delete Source  
			UpdateRowSource insertSource  = UpdateRowSource.FirstReturnedRecord;

			// Parameter array
			insertParams = new SqlParameter[12];

			// parameters
			insertParams[0] = new SqlParameter("@ScheduledTaskGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 0, 0, "ScheduledTaskGUID", DataRowVersion.Current, "");
			// Each parameter is bound by source column to the DataRow's current value, and only
			// the key is marked not nullable. For variable-length types Size caps what is sent,
			// e.g. 20 characters for TaskName and 2000 for ResultDescription; sizes given for
			// fixed-length types such as SmallDateTime are not used.
			insertParams[1] = new SqlParameter("@TaskName", SqlDbType.NVarChar, 20, ParameterDirection.Input, true, 0, 0, "TaskName", DataRowVersion.Current, "");
			insertParams[2] = new SqlParameter("@Status", SqlDbType.TinyInt, 1, ParameterDirection.Input, true, 0, 0, "Status", DataRowVersion.Current, "");
			insertParams[3] = new SqlParameter("@StartTime", SqlDbType.SmallDateTime, 4, ParameterDirection.Input, true, 0, 0, "StartTime", DataRowVersion.Current, "");
			insertParams[4] = new SqlParameter("@NextRunTime", SqlDbType.SmallDateTime, 4, ParameterDirection.Input, true, 0, 0, "NextRunTime", DataRowVersion.Current, "");
			insertParams[5] = new SqlParameter("@LastRunTime", SqlDbType.SmallDateTime, 4, ParameterDirection.Input, true, 0, 0, "LastRunTime", DataRowVersion.Current, "");
			insertParams[6] = new SqlParameter("@LastSuccessfullRuntime", SqlDbType.SmallDateTime, 4, ParameterDirection.Input, true, 0, 0, "LastSuccessfullRuntime", DataRowVersion.Current, "");
			insertParams[7] = new SqlParameter("@ExitCode", SqlDbType.SmallInt, 2, ParameterDirection.Input, true, 0, 0, "ExitCode", DataRowVersion.Current, "");
			insertParams[8] = new SqlParameter("@NoOfFailure", SqlDbType.SmallInt, 2, ParameterDirection.Input, true, 0, 0, "NoOfFailure", DataRowVersion.Current, "");
			insertParams[9] = new SqlParameter("@ResultDescription", SqlDbType.NVarChar, 2000, ParameterDirection.Input, true, 0, 0, "ResultDescription", DataRowVersion.Current, "");
			insertParams[10] = new SqlParameter("@WorkingFolder", SqlDbType.NVarChar, 2000, ParameterDirection.Input, true, 0, 0, "WorkingFolder", DataRowVersion.Current, "");
			insertParams[11] = new SqlParameter("@Type", SqlDbType.TinyInt, 1, ParameterDirection.Input, true, 0, 0, "Type", DataRowVersion.Current, "");

			// insert string 
			InsertString = "insert into [ScheduledTask]\n";
			InsertString += "([ScheduledTaskGUID], [TaskName], [Status], [StartTime], [NextRunTime], [LastRunTime], [LastSuccessfullRuntime],\n";
			InsertString += "[ExitCode], [NoOfFailure], [ResultDescription], [WorkingFolder], [Type])\n";
			InsertString += "values(@ScheduledTaskGUID, @TaskName, @Status, @StartTime, @NextRunTime, @LastRunTime, @LastSuccessfullRuntime,\n";
			InsertString += "@ExitCode, @NoOfFailure, @ResultDescription, @WorkingFolder, @Type);\n";
			// The trailing select returns the row as stored. With FirstReturnedRecord, ADO.NET
			// copies that first returned record back into the DataRow, so values held by the
			// database reach the caller.
			InsertString += "select * from [ScheduledTask] where [ScheduledTaskGUID] = @ScheduledTaskGUID";

			// Update Update Delete Source    
			UpdateRowSource updateSource = UpdateRowSource.FirstReturnedRecord;

			// Parameter array
			updateParams = new SqlParameter[12];

			// parameters
			updateParams[0] = new SqlParameter("@ScheduledTaskGUID", SqlDbType.UniqueIdentifier, 4, "ScheduledTaskGUID");
			// Shorter constructor form (name, type, size, source column), with the row version
			// left at its default of Current.
			updateParams[1] = new SqlParameter("@TaskName", SqlDbType.NVarChar, 20, "TaskName");
			updateParams[2] = new SqlParameter("@Status", SqlDbType.TinyInt, 1, "Status");
			updateParams[3] = new SqlParameter("@StartTime", SqlDbType.SmallDateTime, 4, "StartTime");
			updateParams[4] = new SqlParameter("@NextRunTime", SqlDbType.SmallDateTime, 4, "NextRunTime");
			updateParams[5] = new SqlParameter("@LastRunTime", SqlDbType.SmallDateTime, 4, "LastRunTime");
			updateParams[6] = new SqlParameter("@LastSuccessfullRuntime", SqlDbType.SmallDateTime, 4, "LastSuccessfullRuntime");
			updateParams[7] = new SqlParameter("@ExitCode", SqlDbType.SmallInt, 2, "ExitCode");
			updateParams[8] = new SqlParameter("@NoOfFailure", SqlDbType.SmallInt, 2, "NoOfFailure");
			updateParams[9] = new SqlParameter("@ResultDescription", SqlDbType.NVarChar, 2000, "ResultDescription");
			updateParams[10] = new SqlParameter("@WorkingFolder", SqlDbType.NVarChar, 2000, "WorkingFolder");
			updateParams[11] = new SqlParameter("@Type", SqlDbType.TinyInt, 1, "Type");

			// Root update string
			UpdateString = "update [ScheduledTask]\n";
			// ScheduledTaskGUID is never in the set list, only matched in the where clause, so an
			// update cannot change a task's key.
			UpdateString += "set [TaskName] = @TaskName, [Status] = @Status, [StartTime] = @StartTime, [NextRunTime] = @NextRunTime,\n";
			// This piece ends with a comma and no newline, so the next piece joins directly after
			// it, which is still valid SQL.
			UpdateString += "[LastRunTime] = @LastRunTime, [LastSuccessfullRuntime] = @LastSuccessfullRuntime, [ExitCode] = @ExitCode,";
			UpdateString += "[NoOfFailure] = @NoOfFailure, [ResultDescription] = @ResultDescription, [WorkingFolder] = @WorkingFolder,\n";
			UpdateString += "[Type] = @Type\n";
			// The key comes from the row's current version, so a key edited in the DataSet would
			// be looked up by its new value rather than the stored one.
			UpdateString += "where [ScheduledTaskGUID] = @ScheduledTaskGUID;\n";
			UpdateString += "select * from [ScheduledTask] where [ScheduledTaskGUID] = @ScheduledTaskGUID";
		     
			// Delete Update Delete Source     
			UpdateRowSource deleteSource = UpdateRowSource.None;

			// Root update string
			DeleteString = "";

			// Source Table
			SourceTable = "ScheduledTask";

			// Command type
			CmdType = CommandType.Text;

			// Save Data
			try
			{
				// No delete statement is set for this call; DeleteScheduledTask is the method that
				// sets one.
				SaveData(updatedDataSet, insertSource, updateSource, deleteSource);
			}
			catch	(SqlException SQLexc)
			{
				// ErrorCode is the HRESULT, LineNumber is the failing line within the SQL batch,
				// and Number is the SQL Server error number.
				Trace.WriteLine(SQLexc.Message);
				Trace.WriteLine("Errorcode: " + SQLexc.ErrorCode.ToString());
				Trace.WriteLine("Linenumber: " + SQLexc.LineNumber.ToString());
				Trace.WriteLine("Errornumber: " + SQLexc.Number.ToString());
				// A bare throw keeps the original stack trace for the caller.
				throw;
			}
			catch (Exception e)
			{
				Trace.WriteLine(e.Message);
				throw;
			}
			// Returns the same DataSet that was passed in, carrying any values refreshed by the
			// trailing selects.
			return updatedDataSet;
		}

		//----------------------------------------------------------------------
		/// <summary>
		///  Delete ScheduledTask 
		/// </summary>
		/// <param name="updatedDataSet"></param>
		/// <returns></returns>
		public DataSet DeleteScheduledTask(DataSet updatedDataSet)
		{
			// Insert Update Delete Source  
			UpdateRowSource insertSource  = UpdateRowSource.None;
			// The insert and update strings are cleared so that statements left on this object by
			// an earlier UpdateScheduledTask call are not reused here.
			InsertString = "";
		     
			// Update Update Delete Source     
			UpdateRowSource updateSource = UpdateRowSource.None;
			UpdateString = "";

			// Delete Update Delete Source  
			UpdateRowSource deleteSource = UpdateRowSource.None;

			// Parameter array
			deleteParams = new SqlParameter[1];

			// parameters
			deleteParams[0] = new SqlParameter("@ScheduledTaskGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 10, 0, "ScheduledTaskGUID", DataRowVersion.Current, "");

			// Root delete string
			DeleteString = "delete from [ScheduledTask]\n";
			// Only the key is needed to remove a row, so the single parameter maps
			// ScheduledTaskGUID.
			DeleteString += "where [ScheduledTaskGUID] = @ScheduledTaskGUID";

			// Source Table
			SourceTable = "ScheduledTask";

			// Command type
			CmdType = CommandType.Text;

			// Save Data
			try
			{
				// No select follows the delete and every source is None, so nothing is read back
				// into the DataSet.
				SaveData(updatedDataSet, insertSource, updateSource, deleteSource);
			}
			catch	(SqlException SQLexc)
			{
				Trace.WriteLine(SQLexc.Message);
				Trace.WriteLine("Errorcode: " + SQLexc.ErrorCode.ToString());
				Trace.WriteLine("Linenumber: " + SQLexc.LineNumber.ToString());
				Trace.WriteLine("Errornumber: " + SQLexc.Number.ToString());
				throw;
			}
			// There is no general catch here, so exceptions other than SqlException leave without
			// a trace line; on success the passed-in DataSet is returned.
			return updatedDataSet;
		}
	}
}
