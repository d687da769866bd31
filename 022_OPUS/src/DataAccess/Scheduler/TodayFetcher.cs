/*
 * Loads one date's day list from the SelectTodayList stored procedure into a DataSet with Booking,
 * Period and, on request, SMS tables, then keys and relates them and decrypts booking
 * descriptions.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using OPUS.Data;

namespace OPUS.DataAccess.Scheduler
{
	public class TodayFetcher: OPUS.DataAccess.General.OPUSFetcher
	{
		public TodayFetcher()
		{
		}


        protected virtual void SetSelectParams(DateTime getDate, int selectionType, int actorID, bool xrayInfo, bool smsBookingInfo)
        {
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@GetDate", getDate));
            selectParamsArrList.Add(new SqlParameter("@SelectionType", selectionType));
            selectParamsArrList.Add(new SqlParameter("@ActorID", actorID));
            selectParamsArrList.Add(new SqlParameter("@xrayInfo", xrayInfo));
            selectParamsArrList.Add(new SqlParameter("@SMSBookingInfo", smsBookingInfo));
        }

        /// <summary>
        /// Result sets arrive named Table, Table1, Table2 in return order, so the procedure must
        /// return bookings first, periods second and, only when smsBookingInfo is true, SMS third.
        /// </summary>
        protected virtual void SetTableMapArray(bool smsBookingInfo)
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "Period"));

            if(smsBookingInfo == true) tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "SMS"));

        }

        public virtual DataSet GetTodayList(DateTime getDate, int selection, int actorID, bool xrayInfo, bool smsBookingInfo)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectTodayList";
            SetSelectParams(getDate, selection, actorID, xrayInfo, smsBookingInfo);
            SetTableMapArray(smsBookingInfo);
            UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            CmdType = System.Data.CommandType.StoredProcedure;
            GetData();

            // Keys are added only after GetData, because the Booking and Period tables exist only
            // once the fill has created them.
            SetPrimaryKeyConstraint(DataSetToUse, "Booking", "BookingID", true, -1, -1); 
            SetPrimaryKeyConstraint(DataSetToUse, "Period", "PeriodID", true, -1, -1); 

            SetForeignKeyConstraint(DataSetToUse, "Booking", "Period", "BookingID", "Booking_ID");

            // DataRelationCollection.Add with these arguments also creates a unique constraint on
            // BookingID and a foreign key on Period.Booking_ID.
            DataSetToUse.Tables["Booking"].ChildRelations.Add("Period",
                DataSetToUse.Tables["Booking"].Columns["BookingID"],
                DataSetToUse.Tables["Period"].Columns["Booking_ID"]);

            
			// Only Booking.Description is decrypted; Period and SMS rows are returned as loaded.
			this.Decrypt(DataSetToUse, "Booking", "Description", "", true);

            return DataSetToUse;
        }
	}
}
