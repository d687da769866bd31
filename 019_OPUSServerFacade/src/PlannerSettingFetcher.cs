// For its caller (Scheduler facade GetEmployeePlannerDynamicByID), the counterpart of
// SavePlannerSettingDynamic, which saves the tables Employee and lnkEmployeeResource: reads an employee's planner
// settings through the stored procedures SelectEmployeeByID and SelectEmployeeResourceByEmployeeID (070 OpusSP).
// PlannerSettingDataSelection names no optional part yet.
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class PlannerSettingFetcher : OPUSFetcher
    {
        public PlannerSettingFetcher()
        {
        }

        public virtual DataSet GetEmployeePlannerDynamicByID(PlannerSettingDataSelection DS, int employeeID)
        {
            DataSetToUse = new DataSet();

            SelectString = "SelectEmployeeByID";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();

            SelectString = "SelectEmployeeResourceByEmployeeID";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "lnkEmployeeResource"));
            GetData();

            return DataSetToUse;
        }
    }
}
