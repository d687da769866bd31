/*
 * Loads BookingCategory rows into a new DataSet: either all rows, or only the non-customer, busy,
 * statistics rows ordered by SortOrder. Each method sets the inherited query fields and maps
 * result set Table onto a DataTable named BookingCategory. It then runs GetData and keys that
 * table on BookingCategoryGUID.
 */
using System.Data;
using System.Data.SqlClient;
using System.Collections;

using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class BookingCategoryFetcher: OPUS.DataAccess.General.OPUSFetcher
    {

        public BookingCategoryFetcher()
        {
        }

        public virtual DataSet GetBookingCategoryList()
        {
            // A new DataSet per call keeps rows from an earlier call on this fetcher out of the
            // result.
            this.DataSetToUse = new DataSet();
            this.SelectString = "Select * from BookingCategory";

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "BookingCategory"));

            this.CmdType = CommandType.Text;
            this.GetData();
            this.SetPrimaryKeyConstraint(this.DataSetToUse, "BookingCategory", "BookingCategoryGUID", false);
            return DataSetToUse;
        }

        public virtual DataSet GetNonCustomerBookingCategoryList()
        {
            this.DataSetToUse = new DataSet();
            // These are the fixed values BookingCategoryModifier writes for a new category, so a
            // category inserted there shows up in this list.
            this.SelectString = "Select * from BookingCategory WHERE DemandCustomer = 0 AND IsBusy = 1 AND ShowInStatistics = 1 ORDER BY SortOrder";

            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "BookingCategory"));

            this.CmdType = CommandType.Text;
            this.GetData();
            this.SetPrimaryKeyConstraint(this.DataSetToUse, "BookingCategory", "BookingCategoryGUID", false);
            return DataSetToUse;
        }        
    }
}
