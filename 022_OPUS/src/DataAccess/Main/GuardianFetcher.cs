/*
 * Loads one guardian by actor ID through the SelectGuardianByID stored procedure into a new
 * DataSet whose result table is mapped to the name Guardian. After the load, ActorID becomes that
 * table's primary key and constraint enforcement is turned on.
 */
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using System.Collections;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	public class GuardianFetcher : OPUSFetcher
	{
		public GuardianFetcher()
		{
		}

        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Guardian"));
        }

        protected virtual void SetSelectParams(int actorID)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorID", actorID));
        }

        protected virtual void SetDataSetRelations()
        {
            this.SetPrimaryKeyConstraint(this.DataSetToUse, "Guardian", "ActorID", true, -1, -1);
            this.DataSetToUse.EnforceConstraints = true;
        }

        public virtual DataSet GetGuardianByID(int actorID)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectGuardianByID";
            SetSelectParams(actorID);
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();

            // This comes after GetData because the Guardian table only exists once the mapped
            // result has been filled in.
            SetDataSetRelations();

            return DataSetToUse;
        }
	}
}
