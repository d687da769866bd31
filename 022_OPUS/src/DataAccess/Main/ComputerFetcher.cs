/*
 * Loads Computer rows into a DataSet named ComputerDataSet through stored procedures. Each method
 * sets its parameters, the procedure name and the Computer table mapping, calls base.GetData, then
 * sets a primary key on ComputerID. The mapping and parameter helpers are protected virtual, so a
 * subclass can replace the mapping for all three queries and the parameters for the by-ID and
 * by-name queries.
 */
using System.Data;
using System.Collections;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess.Main
{
	public class ComputerFetcher : OPUSFetcher
	{
		public ComputerFetcher() : base() 
		{	
		}

		protected virtual void SetSelectParams(int computerID)
		{
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@ComputerID", computerID));
		}

		protected virtual void SetSelectParams(string computerName)
		{
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@ComputerName", computerName));
		}

		protected virtual void SetTableMapArray()
		{
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Computer"));
		}

		public virtual DataSet GetComputerList(bool includeInactive)
		{		
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@IncludeInactive", includeInactive));
	
			this.DataSetToUse = new DataSet("ComputerDataSet");
			this.SelectString = "SelectComputerList";
			SetTableMapArray();
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = System.Data.CommandType.StoredProcedure;
			base.GetData();
			SetPrimaryKeyConstraint(DataSetToUse, "Computer", "ComputerID", true, -1, -1);
			return DataSetToUse;
		}

		public virtual DataSet GetComputerByID(int computerID)
		{		
			this.DataSetToUse = new DataSet("ComputerDataSet");
			this.SelectString = "SelectComputerByID";

			SetSelectParams(computerID);
			SetTableMapArray();

			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = System.Data.CommandType.StoredProcedure;
			base.GetData();
			SetPrimaryKeyConstraint(DataSetToUse, "Computer", "ComputerID", true, -1, -1);
			return DataSetToUse;
		}

		public virtual DataSet GetComputerByName(string computerName)
		{		
			this.DataSetToUse = new DataSet("ComputerDataSet");
			this.SelectString = "SelectComputerByName";

			SetSelectParams(computerName);
			SetTableMapArray();

			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = System.Data.CommandType.StoredProcedure;
			base.GetData();
			SetPrimaryKeyConstraint(DataSetToUse, "Computer", "ComputerID", true, -1, -1);
			return DataSetToUse;
		}
	}
}
