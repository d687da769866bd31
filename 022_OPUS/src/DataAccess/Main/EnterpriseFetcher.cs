/*
 * Loads enterprise data into a new DataSet on each call by setting inherited fields (query text,
 * parameters, table mappings, command type) and then calling GetData. GetEnterpriseByID runs a
 * stored procedure for one ID and sets a key on ActorID. GetAllEnterprises runs a fixed SELECT.
 */
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	public class EnterpriseFetcher : OPUSFetcher
	{
		#region Constructors
		public EnterpriseFetcher()
		{
		}
		#endregion

		#region Methods
		protected virtual void SetTableMapArray()
		{
			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new DataTableMapping("Table", "Enterprise"));
		}
		public virtual DataSet GetEnterpriseByID(int enterpriseID )
		{
			DataSetToUse = new DataSet();
			selectParamsArrList = new System.Collections.ArrayList();
			selectParamsArrList.Add(new SqlParameter("@EnterpriseID", enterpriseID));				
			SelectString = "SelectEnterpriseByID";
			SetTableMapArray();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;
			GetData();
			SetPrimaryKeyConstraint(DataSetToUse, "Enterprise", "ActorID", true);
			return DataSetToUse;	
		}
		public virtual DataSet GetAllEnterprises()
		{
			DataSetToUse = new DataSet();
			SelectString = "SELECT ActorID, CompanyName, OrgNo FROM Enterprise";
			selectParamsArrList = new System.Collections.ArrayList();
			tableMapArray = new System.Collections.ArrayList();
			// The result table is mapped as "Enterprises", not "Enterprise", so callers of this
			// method and of GetEnterpriseByID find their rows under different table names.
			tableMapArray.Add(new DataTableMapping("Table", "Enterprises"));
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;
			GetData();
			return DataSetToUse;	
		}
		#endregion
	}
}
