/*
 * Saves changed planner-to-resource link rows of the lnkPlannerResource table through insert,
 * update and delete stored procedures. Update is the entry point: it skips the save when there is
 * nothing to write, and otherwise calls UpdatePlannerResourceToSource. That method fills the
 * inherited parameter arrays and command names and calls SaveData. The HandleSqlExceptions
 * override checks errors against the link's unique index on Resource_ID, Planner_ID and Priority.
 */
using System;
using System.Data;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.Scheduler;
using OPUS.DataAccess.General;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Scheduler
{
	public class PlannerResourceModifier : OPUSModifier
	{
		#region  Constructor

		public PlannerResourceModifier()
		{

		}
		#endregion
		
		#region  Update
		public virtual DataSet Update(DataSet updatedDataSet)
		{
			// Returns the DataSet untouched when it is null or lnkPlannerResource has no rows, so
			// no database call is made in those cases.
			if ((updatedDataSet != null) && updatedDataSet.Tables["lnkPlannerResource"].Rows.Count > 0)
			{
				updatedDataSet = this.UpdatePlannerResourceToSource(updatedDataSet);
			}
			return updatedDataSet;
		}
		#endregion
		
		#region  UpdatePlannerResourceToSource
		protected internal DataSet UpdatePlannerResourceToSource(DataSet updatedDataSet)
		{
			// Insert and update send the same three columns, read from the current row version;
			// Priority is a decimal with precision and scale 0.
			this.insertParams = new System.Data.SqlClient.SqlParameter[] {
				new System.Data.SqlClient.SqlParameter("@Planner_ID", System.Data.SqlDbType.Int, 4, "Planner_ID"),
				new System.Data.SqlClient.SqlParameter("@Resource_ID", System.Data.SqlDbType.Int, 4, "Resource_ID"),
				new System.Data.SqlClient.SqlParameter("@Priority", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "Priority", System.Data.DataRowVersion.Current, "")
				 };
			this.InsertString = "InsertPlannerResource";

			
			this.updateParams = new System.Data.SqlClient.SqlParameter[] {
				new System.Data.SqlClient.SqlParameter("@Planner_ID", System.Data.SqlDbType.Int, 4, "Planner_ID"),
				new System.Data.SqlClient.SqlParameter("@Resource_ID", System.Data.SqlDbType.Int, 4, "Resource_ID"),
				new System.Data.SqlClient.SqlParameter("@Priority", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "Priority", System.Data.DataRowVersion.Current, "")
				 };
			this.UpdateString= "UpdatePlannerResource";

			
			// A link row is identified by the pair Planner_ID and Resource_ID, so a delete needs
			// only those two.
			this.deleteParams = new System.Data.SqlClient.SqlParameter[] {
				new System.Data.SqlClient.SqlParameter("@Planner_ID", System.Data.SqlDbType.Int, 4, "Planner_ID"),
				new System.Data.SqlClient.SqlParameter("@Resource_ID", System.Data.SqlDbType.Int, 4, "Resource_ID") 
				};
			this.DeleteString = "DeletePlannerResource";
			// SaveData works on this table of the DataSet, so it must match the name the fetcher
			// maps the results to.
			this.SourceTable="lnkPlannerResource";

			this.CmdType = CommandType.StoredProcedure;

			this.SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);

			return updatedDataSet;
		}
		#endregion
		#region  HandleSqlExceptions
		protected override void HandleSqlExceptions(Exception ex)
		{
			// CheckConstraintException gets the index name and the message to use for it; any
			// exception it does not replace is rethrown as is.
			this.CheckConstraintException(ex, "IX_PK_lnkPlannerResource_Resource_ID_Planner_ID_Priority", "This item already exists.");
			throw ex;
		}

		#endregion
	}
}
