namespace OPUS.DataAccess.Scheduler
{
	using System;
	using System.Data;
	using System.Data.SqlClient;
	using System.Data.Common;
	using OPUS.DataAccess.General;
	
	/// <summary>
	/// Modifier for the Opus BookingHistory data type
	/// </summary>
	public class BookingHistoryModifier : OPUSModifier
	{
		/// <summary>
        /// This constructor constructs the Modifier class for BookingHistory type
		/// </summary>
        public BookingHistoryModifier()
        {
        }
		
		/// <summary>
        /// This exposed method calls the base method to pass the updated data set.The data set
        /// is upadated to the database using the sql mentioned below
        /// </summary>
        /// <param name="updatedDataSet">Dataset to be modified</param>
        /// <returns>the datatset after updation</returns>
		public virtual DataSet UpdateBookingHistoryToSource(DataSet updatedDataSet)
		{
			// Insert parameters bind by source column name, so each DataRow supplies its own
			// values; the names and types must match the InsertBookingHistory procedure's
			// signature.
			this.insertParams=new SqlParameter[11];
			this.insertParams[0]=new SqlParameter("@BookingHistoryID",System.Data.SqlDbType.Int,4,"BookingHistoryID");
			this.insertParams[1]=new SqlParameter("@User_ID",System.Data.SqlDbType.Int,4,"User_ID");
			// Uses DataRowVersion.Current so the edited row values, not the originally loaded
			// ones, are sent.
			this.insertParams[2]=new SqlParameter("@Date",System.Data.SqlDbType.SmallDateTime,8,ParameterDirection.Input,false,10,0,"Date",DataRowVersion.Current,"");
			this.insertParams[3]=new SqlParameter("@OriginalBooking_ID",System.Data.SqlDbType.Int,4,"OriginalBooking_ID");
			this.insertParams[4]=new SqlParameter("@NewBooking_ID",System.Data.SqlDbType.Int,4,"NewBooking_ID");
			this.insertParams[5]=new SqlParameter("@OldBooking_ID",System.Data.SqlDbType.Int,4,"OldBooking_ID");
			this.insertParams[6]=new SqlParameter("@OnPatientsDemand",System.Data.SqlDbType.Bit,1,"OnPatientsDemand");
			this.insertParams[7]=new SqlParameter("@Reason",System.Data.SqlDbType.NVarChar,1000,"Reason");
			this.insertParams[8]=new SqlParameter("@Type",System.Data.SqlDbType.TinyInt,1,"Type");
			// Timestamp is sent with size 0; the column carries the booking's row version value
			// for the procedure.
			this.insertParams[9]=new SqlParameter("@TS_Booking",System.Data.SqlDbType.Timestamp,0,"TS_Booking");
			this.insertParams[10]=new SqlParameter("@RescheduledBy",System.Data.SqlDbType.VarChar,50,"RescheduledBy");
			//update
			this.updateParams=new SqlParameter[2];
			this.updateParams[0]=new SqlParameter("@BookingHistoryID",System.Data.SqlDbType.Int,4,"BookingHistoryID");
			this.updateParams[1]=new SqlParameter("@NewBooking_ID",System.Data.SqlDbType.Int,4,"NewBooking_ID");
			InsertString="InsertBookingHistory";
			UpdateString="UpdateBookingHistory";
			DeleteString="";
			SourceTable="BookingHistory";
			CmdType=CommandType.StoredProcedure;
			// Insert and update read the first returned record back into the row, so generated
			// keys and refreshed values reach the caller's DataSet; deletes return nothing.
			this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			
			return updatedDataSet;
		}
	}
}
