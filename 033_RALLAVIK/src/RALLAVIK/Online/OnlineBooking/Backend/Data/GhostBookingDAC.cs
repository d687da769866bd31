/*
 * Writes a ghost booking row through the InsertGhostBooking stored procedure when a booking is
 * deleted. The public method pulls the booking's key fields from the first row of the first table
 * of a loaded booking DataSet. It passes them, with the deleting user's id, to a private method
 * that adds fixed defaults for every other procedure parameter.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
	/// <summary>
	/// Data access class for ghost booking (a ghost booking is simply a copy of a booking )
	/// </summary>
	internal class GhostBookingDAC : BaseDAC
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="connection"></param>
		public GhostBookingDAC(BELSAVEL.DesktopApplication.ConnectionString connection)
			: base(connection)
		{
		}

		/// <summary>
		/// Inserts a ghost booking of an original booking
		/// </summary>
		/// <param name="originalBooking"></param>
		/// <param name="deletingUserId"></param>
		public void InsertGhostBooking(DataSet originalBooking, int deletingUserId)
		{
			// Every column except BookingCategory_GUID is cast directly, so a DBNull or
			// differently typed value in any of them throws InvalidCastException; the category is
			// mapped from DBNull to null first. Business_id becomes clinicID, RespEmployee_ID
			// becomes clinicianID and Actor_ID becomes patientID.
			InsertGhostBooking(
				(int)originalBooking.Tables[0].Rows[0]["BookingID"],
				(int)originalBooking.Tables[0].Rows[0]["Business_id"],
				(int)originalBooking.Tables[0].Rows[0]["RespEmployee_ID"],
				deletingUserId,
				(int)originalBooking.Tables[0].Rows[0]["Duration"],
				(int)originalBooking.Tables[0].Rows[0]["Actor_ID"],
				(byte[])originalBooking.Tables[0].Rows[0]["TS_booking"],
				(Guid?)(originalBooking.Tables[0].Rows[0]["BookingCategory_GUID"] != DBNull.Value ? originalBooking.Tables[0].Rows[0]["BookingCategory_GUID"] : null));
		}

		/// <summary>
		/// serviceUserID is the deleting user and is stored as the registering user of the ghost
		/// booking.
		/// </summary>
		private void InsertGhostBooking(int bookingID, int clinicID, int clinicianID, int serviceUserID, int duration,
		int patientID, byte[] timeStamp, Guid? bookingCategoryGuid)
		{
			var sqlParams = new List<SqlParameter>
			{
				new SqlParameter("@Business_ID", clinicID),
				new SqlParameter("@RegByUser_ID", serviceUserID),
				new SqlParameter("@Duration", duration),
				new SqlParameter("@AllDayEvent", false),
				new SqlParameter("@IsRecurring", false),
				new SqlParameter("@Description", ""),
				new SqlParameter("@BookingCode", 1),
				new SqlParameter("@Busy", true),
				new SqlParameter("@Private", false),
				new SqlParameter("@Actor_ID", patientID),
				new SqlParameter("@RespEmployee_ID", clinicianID),
				new SqlParameter("@OriginalBooking_ID", bookingID),
				new SqlParameter("@GhostType", scGhostType.DELETED),   //we insert this ghost booking because the original is deleted
				new SqlParameter("@ShortNotice", false),
				new SqlParameter("@Notes", ""),
				new SqlParameter("@TS_Booking", timeStamp),
				new SqlParameter("@BookingDuration_ID", DBNull.Value),
				new SqlParameter("@Meeting_ID", DBNull.Value),
				new SqlParameter("Priority", DBNull.Value),
				new SqlParameter("@WaitinglistCategory_GUID", DBNull.Value),
				new SqlParameter("@Difficulty", DBNull.Value)
			};

			// A missing category must be sent as DBNull.Value, because a parameter whose Value is
			// null is left out of the procedure call.
			if (bookingCategoryGuid != null)
			{
				sqlParams.Add(new SqlParameter("@BookingCategory_GUID", bookingCategoryGuid.Value));
			}
			else
			{
				sqlParams.Add(new SqlParameter("@BookingCategory_GUID", DBNull.Value));
			}

			ExecuteNonQuery("[InsertGhostBooking]", sqlParams, CommandType.StoredProcedure);
		}
	}

}
