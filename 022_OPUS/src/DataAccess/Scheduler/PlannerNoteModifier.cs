/*
 * Writes planner note changes from a DataSet back to the database through stored procedures, with
 * one method for deletions and one for inserts and updates. Each method fills the inherited
 * parameter arrays and command names, blanks the commands it does not use and sets PlannerNote as
 * the source table. It then hands the DataSet to SaveData and returns the same DataSet instance.
 */
using System;
using System.Data;
using OPUS.Data.Scheduler;
using OPUS.Data;
using OPUS.DataAccess.Scheduler;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
	public class PlannerNoteModifier : OPUSModifier
	{
		#region Constructor

		public PlannerNoteModifier()
		{

		}
		#endregion

		public virtual DataSet DeletePlannerNoteToSource(DataSet updatedDataSet)
		{
			// A delete sends the row's PlannerNoteID and its TS_PlannerNote timestamp, both read
			// from the row's columns.
			this.deleteParams = new System.Data.SqlClient.SqlParameter[] {
				new System.Data.SqlClient.SqlParameter("@PlannerNoteID", System.Data.SqlDbType.Int, 4, "PlannerNoteID"),
				new System.Data.SqlClient.SqlParameter("@TS_PlannerNote", System.Data.SqlDbType.Timestamp, 8, "TS_PlannerNote")
				};

			// Empty strings for insert and update, so this call carries only the delete command.
			this.InsertString = "";
			this.UpdateString = "";
			this.DeleteString = "DeletePlannerNote";
			this.SourceTable="PlannerNote";
			this.CmdType = CommandType.StoredProcedure;

			SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord,
				System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);

			return updatedDataSet;
		}
		public virtual DataSet UpdatePlannerNoteToSource(DataSet updatedDataSet)
		{
			// @PlannerNoteID is a ReturnValue parameter bound to the PlannerNoteID column, so on
			// insert the procedure's return value goes to that column.
			this.insertParams = new System.Data.SqlClient.SqlParameter[] {
				new System.Data.SqlClient.SqlParameter("@PlannerNoteID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.ReturnValue, false, ((System.Byte)(10)), ((System.Byte)(0)), "PlannerNoteID", System.Data.DataRowVersion.Current, -1),
				new System.Data.SqlClient.SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, "Employee_ID"),
				new System.Data.SqlClient.SqlParameter("@Resource_ID", System.Data.SqlDbType.Int, 4, "Resource_ID"),
				new System.Data.SqlClient.SqlParameter("@PlannerDate", System.Data.SqlDbType.SmallDateTime, 8, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "PlannerDate", System.Data.DataRowVersion.Current, ""),	
				new System.Data.SqlClient.SqlParameter("@Note", System.Data.SqlDbType.VarChar, 4000, "Note")
				};

			// An update sends only the id, the timestamp and Note, so changes to employee,
			// resource or date in an existing row are not written by this command.
			this.updateParams = new System.Data.SqlClient.SqlParameter[] {
				new System.Data.SqlClient.SqlParameter("@PlannerNoteID", System.Data.SqlDbType.Int, 4, "PlannerNoteID"),
				new System.Data.SqlClient.SqlParameter("@TS_PlannerNote", System.Data.SqlDbType.Timestamp, 0, "TS_PlannerNote"),				
				new System.Data.SqlClient.SqlParameter("@Note", System.Data.SqlDbType.VarChar, 4000, "Note")
				};
			
			
			this.InsertString = "InsertPlannerNote";
			this.UpdateString = "UpdatePlannerNote";
			this.DeleteString = "";
			this.SourceTable="PlannerNote";

			this.CmdType = CommandType.StoredProcedure;

			// Unlike the delete method, the first row-source argument here is OutputParameters,
			// matching the ReturnValue parameter of the insert.
			SaveData(updatedDataSet, System.Data.UpdateRowSource.OutputParameters,
				System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);

			return updatedDataSet;
		}
	}
}
