/*
 * Loads every WaitinglistCategory row, sorted by Name, into a new DataSet whose single mapped
 * table, WaitinglistCategory, is then keyed on WaitinglistCategoryGUID.
 */
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using System.Collections;

namespace OPUS.DataAccess.Scheduler
{
    public class WaitinglistCategoryFetcher: OPUS.DataAccess.General.OPUSFetcher
    {

        public WaitinglistCategoryFetcher()
        {
        }

        public virtual DataSet GetWaitinglistCategoryList()
        {
            this.DataSetToUse = new DataSet();
            // The sort is done in SQL, so the table's rows arrive in name order.
            this.SelectString = @"Select * from WaitinglistCategory ORDER BY Name";

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "WaitinglistCategory"));

            this.CmdType = CommandType.Text;
            this.GetData();
            this.SetPrimaryKeyConstraint(this.DataSetToUse, "WaitinglistCategory", "WaitinglistCategoryGUID", false);
            return DataSetToUse;
        }
    }
}
