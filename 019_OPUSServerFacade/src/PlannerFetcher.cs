// For its callers (Scheduler facade: GetPlannerDynamicByID, GetPlannerDynamic, GetPlannerList): reads planners
// through the stored procedures SelectPlannerDynamicByID, SelectPlannerDynamic and SelectPlannerList (070 OpusSP)
// into the given data set. PlannerDataSelection names no optional part yet, so the procedures run with their defaults
// and return the Planner table only.
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class PlannerFetcher : OPUSFetcher
    {
        public PlannerFetcher()
        {
        }

        public virtual DataSet GetPlannerDynamicByID(PlannerDataSelection DS, int plannerID, DataSet dataSet)
        {
            DataSetToUse = dataSet;
            SelectString = "SelectPlannerDynamicByID";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PlannerID", plannerID));
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            return DataSetToUse;
        }

        public virtual DataSet GetPlannerDynamic(PlannerDataSelection DS, DataSet dataSet)
        {
            DataSetToUse = dataSet;
            SelectString = "SelectPlannerDynamic";
            selectParamsArrList = new ArrayList();
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            return DataSetToUse;
        }

        public virtual PlannerDS GetList(PlannerDS dataSet)
        {
            DataSetToUse = dataSet;
            SelectString = "SelectPlannerList";
            selectParamsArrList = new ArrayList();
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            return (PlannerDS)DataSetToUse;
        }

        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Planner"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "lnkPlannerResource"));
        }
    }
}
