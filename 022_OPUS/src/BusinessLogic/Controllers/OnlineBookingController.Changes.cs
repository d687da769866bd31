// The message service's online booking operations (IOnlineBooking: GetSettingsByClinic, GetSettingsByTreater,
// RescheduleBooking, CancelBooking), beside CreateBooking and GetBookingByPatient: a booking made on the web may be
// moved or cancelled when its booking model allows it (the ChangeInWeb / CancelInWeb columns that CreateBooking stores
// and GetBookingByPatient reads).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

using OPUS.BusinessLogic.DataContracts.OnlineBooking;
using OPUS.BusinessLogic.DA;
using OPUS.Main;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class OnlineBookingController
    {
        #region Settings
        /// <summary>
        /// The online booking settings of a clinic. The settings contract holds no members, so
        /// the settings are the contract's own defaults.
        /// </summary>
        public OnlineBookingSettings GetSettingsByClinic(Clinic clinic)
        {
            return new OnlineBookingSettings();
        }

        /// <summary>
        /// The online booking settings of a treater (as GetSettingsByClinic).
        /// </summary>
        public OnlineBookingSettings GetSettingsByTreater(Treater treater)
        {
            return new OnlineBookingSettings();
        }
        #endregion

        #region Reschedule, Cancel
        /// <summary>
        /// Moves a booking to the time slot (and treater) the booking now carries, when its model allows moving on the
        /// web and the new time is still free. Its periods move with it.
        /// </summary>
        public BookingResponse RescheduleBooking(Booking booking)
        {
            BookingResponse result = new BookingResponse();
            result.ErrorCode = 0;

            DataRow row = GetBookingRow(booking.BookingId);
            if (row == null)
            {
                result.ErrorCode = 5;
                result.ErrorMessage = "The booking was not found";
                return result;
            }
            if (!(bool)row["ChangeInWeb"])
            {
                result.ErrorCode = 6;
                result.ErrorMessage = "The booking cannot be moved on the web";
                return result;
            }

            //Kontrollera att tiden fortfarande är ledig (as CreateBooking)
            BookingCollection bookings = GetFreeBookings(booking, booking.TimeSlot);
            bool bookingFound = false;
            foreach (Booking b in bookings.Items)
            {
                if (b.Clinic.Id == booking.Clinic.Id && b.Treater.Id == booking.Treater.Id && b.TimeSlot.Start == booking.TimeSlot.Start)
                {
                    bookingFound = true;
                    booking.TimeSlot.ResourceId = b.TimeSlot.ResourceId;
                }
            }
            if (!bookingFound)
            {
                result.ErrorCode = 4;
                result.ErrorMessage = "Bokningen misslyckades. Någon annan har redan bokat in sig på tiden du valt";
                return result;
            }

            int shiftMinutes = (int)(booking.TimeSlot.Start - (DateTime)row["Start"]).TotalMinutes;
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@BookingID", booking.BookingId));
            p.Add(new SqlParameter("@Start", booking.TimeSlot.Start));
            p.Add(new SqlParameter("@End", booking.TimeSlot.End));
            p.Add(new SqlParameter("@Resource_ID", booking.TimeSlot.ResourceId));
            p.Add(new SqlParameter("@RespEmployee_ID", booking.Treater.Id));
            p.Add(new SqlParameter("@RevDate", DateTime.Now));
            p.Add(new SqlParameter("@Shift", shiftMinutes));
            DatabaseFactory.ExecuteNonQuery("UPDATE Booking SET Start = @Start, [End] = @End, Resource_ID = @Resource_ID, " +
                "RespEmployee_ID = @RespEmployee_ID, RevDate = @RevDate WHERE BookingID = @BookingID; " +
                "UPDATE Period SET PeriodStart = DATEADD(minute, @Shift, PeriodStart), PeriodEnd = DATEADD(minute, @Shift, PeriodEnd) " +
                "WHERE Booking_ID = @BookingID", null, p);

            return result;
        }

        /// <summary>
        /// Cancels a booking when its model allows cancelling on the web (status Cancelled).
        /// </summary>
        public BookingResponse CancelBooking(Booking booking)
        {
            BookingResponse result = new BookingResponse();
            result.ErrorCode = 0;

            DataRow row = GetBookingRow(booking.BookingId);
            if (row == null)
            {
                result.ErrorCode = 5;
                result.ErrorMessage = "The booking was not found";
                return result;
            }
            if (!(bool)row["CancelInWeb"])
            {
                result.ErrorCode = 7;
                result.ErrorMessage = "The booking cannot be cancelled on the web";
                return result;
            }

            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@BookingID", booking.BookingId));
            p.Add(new SqlParameter("@Status", (short)eBookingStatus.Cancelled));
            p.Add(new SqlParameter("@RevDate", DateTime.Now));
            DatabaseFactory.ExecuteNonQuery("UPDATE Booking SET Status = @Status, RevDate = @RevDate WHERE BookingID = @BookingID", null, p);

            return result;
        }

        private static DataRow GetBookingRow(int bookingID)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@BookingID", bookingID));
            var ds = DatabaseFactory.ExecuteDataSet("SELECT BookingID, Start, [End], Status, ChangeInWeb, CancelInWeb FROM Booking WHERE BookingID = @BookingID AND Status = 1",
                                                    null, p, null, 30, CommandType.Text);
            return ds.Tables[0].Rows.Count == 0 ? null : ds.Tables[0].Rows[0];
        }
        #endregion
    }
}
