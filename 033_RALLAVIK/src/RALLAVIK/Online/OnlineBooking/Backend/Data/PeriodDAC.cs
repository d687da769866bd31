using BELSAVEL.DesktopApplication;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Periods of a booking (table Period: who works on which part of the appointment), through the
    /// desktop program's InsertPeriod procedure, in the way its own online booking controller
    /// inserts them.
    /// </summary>
    public class PeriodDAC : BaseDAC
    {
        /// <summary>Period.Pride of the booked clinician (the dentist).</summary>
        private const short DentistPride = 1;

        public PeriodDAC(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// One period over the whole booking for the booked clinician, for a booking model without
        /// periods.
        /// </summary>
        public void InsertDummyPeriod(object bookingId, int clinicianId, object periodStart, object periodEnd, object periodDuration)
        {
            Insert(bookingId, clinicianId, periodStart, periodEnd, periodDuration, DentistPride);
        }

        /// <summary>
        /// A period of the booking model: its time of day is the offset from the appointment's start
        /// (the date part is not used), its duration and pride are kept.
        /// </summary>
        public void InsertPeriod(int clinicianId, int bookingId, DataRow period, DateTime appointmentStart, int? periodEmployeeId)
        {
            var modelStart = (DateTime)period["PeriodStart"];
            var start = appointmentStart.AddHours(modelStart.Hour).AddMinutes(modelStart.Minute);
            var duration = Convert.ToInt32(period["PeriodDuration"]);
            Insert(bookingId, periodEmployeeId, start, start.AddMinutes(duration), duration, period["Pride"]);
        }

        public void InsertPeriod(int employeeId, int bookingId, DateTime periodStart, DateTime periodEnd, int? periodEmployeeId, int pride)
        {
            Insert(bookingId, periodEmployeeId, periodStart, periodEnd, (int)(periodEnd - periodStart).TotalMinutes, pride);
        }

        /// <summary>
        /// Table 0: the booking's periods (PeriodID, Employee_ID, PeriodStart, PeriodEnd,
        /// PeriodDuration, Pride) in start order.
        /// </summary>
        public DataSet GetPeriodsForBooking(int bookingId)
        {
            return ExecuteQuery(@"
SELECT PeriodID, Booking_ID, Employee_ID, PeriodStart, PeriodEnd, PeriodDuration, Pride
  FROM Period
 WHERE Booking_ID = @bookingId
 ORDER BY PeriodStart", new SqlParameter("@bookingId", bookingId));
        }

        private void Insert(object bookingId, int? employeeId, object periodStart, object periodEnd, object periodDuration, object pride)
        {
            ExecuteNonQuery("InsertPeriod", new List<SqlParameter>
            {
                new SqlParameter("@Booking_ID", bookingId),
                new SqlParameter("@Employee_ID", (object)employeeId ?? DBNull.Value),
                new SqlParameter("@PeriodStart", periodStart),
                new SqlParameter("@PeriodEnd", periodEnd),
                new SqlParameter("@PeriodDuration", periodDuration),
                new SqlParameter("@Pride", pride)
            }, CommandType.StoredProcedure);
        }
    }
}
