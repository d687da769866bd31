/*
 * Holds one entry in a booking's change history: the IDs of the new, old and original bookings,
 * the user, a reason, whether it was done at the patient's request, and a history type. The
 * constructor only copies its arguments into the fields and properties and checks none of them.
 */
using System;

namespace OPUS.UI.Scheduler
{
	public class BookingHistory
	{
		private DateTime _regDate;

		public BookingHistory(
			byte[] tsBooking,
			DateTime regDate,
			int bookingHistoryID,
			int newBooking_ID,
			long oldBooking_ID,
			long originalBooking_ID,
			int user_ID,
			string reason,
			bool onPatientsDemand,
			eBookingHistoryType type)
		{
			this.TsBooking = tsBooking;
			this._regDate = regDate;
			this.BookingHistoryID = bookingHistoryID;
			this.NewBooking_ID = newBooking_ID;
			this.OldBooking_ID = oldBooking_ID;
			this.OriginalBooking_ID = originalBooking_ID;
			this.Reason = reason;
			this.User_ID = user_ID;
			this.OnPatientsDemand = onPatientsDemand;
			this.Type = type;
		}

		public byte[] TsBooking { get; set; }
		public eBookingHistoryType Type { get; set; }
		public bool OnPatientsDemand { get; set; }

		public int BookingHistoryID { get; set; }
		public long NewBooking_ID { get; set; }
		public long OldBooking_ID { get; set; }
		public long OriginalBooking_ID { get; set; }
		public int User_ID { get; set; }
		public string Reason { get; set; }
	}
}
