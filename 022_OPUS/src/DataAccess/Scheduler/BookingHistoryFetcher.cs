/*
 * Reads BookingHistory rows whose NewBooking_ID equals the given id and whose Type is 4, 5 or 6,
 * passing the id as a SQL parameter. The result set is mapped to a DataTable named BookingHistory
 * by SetTableMapArray. That method runs before GetData and can be overridden to map the result
 * differently.
 */
using System;
using System.Data;
using System.Collections;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    public class BookingHistoryFetcher : OPUSFetcher
    {

        public BookingHistoryFetcher(){}

        public virtual DataSet GetBookingHistoryByOriginalBookingId(int originalBookingId)
        {      
            SelectString = "SELECT * FROM BookingHistory WHERE NewBooking_ID = @OriginalBookingId AND BookingHistory.Type IN(4,5,6)";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@OriginalBookingId", originalBookingId));

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            SetTableMapArray();
            GetData();
            
            return DataSetToUse;
        }

        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "BookingHistory"));
        }

    }
}
