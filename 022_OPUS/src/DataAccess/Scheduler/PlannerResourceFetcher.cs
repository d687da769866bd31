/*
 * Reads planner-to-resource link rows into a DataSet the caller supplies, either all of them or
 * those of one planner id, through stored procedures. Both public methods set the inherited query
 * fields, map the first result set to lnkPlannerResource and call GetData. They then return that
 * same DataSet.
 */
using System.Data;
using OPUS.DataAccess.Scheduler;
using OPUS.DataAccess.General;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Scheduler
{
	public class PlannerResourceFetcher : OPUSFetcher
	{
		#region  Constructor
		public PlannerResourceFetcher()
		{
		}
		#endregion
		#region  Methods

		#region  SetSelectParams
		protected virtual void SetSelectParams(int plannerID)
		{
			this.selectParamsArrList = new System.Collections.ArrayList();
			this.selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@Planner_ID", plannerID));
		}
		#endregion
		
		#region  SetTableMapArray
		protected virtual void SetTableMapArray()
		{
			this.tableMapArray = new System.Collections.ArrayList();
			// Renames the adapter's default first result set, "Table", to lnkPlannerResource, the
			// table name the modifier saves from.
			this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "lnkPlannerResource"));
		}
		#endregion
		
		#region  GetList
		/// <summary>
		/// Fills the caller's typed DataSet instead of creating one; no select parameters are set
		/// for this procedure.
		/// </summary>
		public virtual DataSet GetList(DataSet typedDS)
		{
			this.SelectString = "SelectPlannerResourceList";
			this.SetTableMapArray();
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = CommandType.StoredProcedure;
			this.DataSetToUse = typedDS;
			this.GetData();
			return this.DataSetToUse;
		}
		
		#endregion
		
		#region  GetByID
		public virtual DataSet GetByID(int plannerID, DataSet dataSet)
		{
			this.SelectString = "SelectPlannerResourceByID";
			this.SetSelectParams(plannerID);
			this.SetTableMapArray();
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = CommandType.StoredProcedure;
			this.DataSetToUse = dataSet;
			this.GetData();
			return this.DataSetToUse;
		}		
		#endregion

		#endregion

	}
}
