using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Model;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Bookings of the clinic database (table Booking). Holds the members the built callers use.
    /// </summary>
    public class BookingDAC : BaseDAC
    {
        public BookingDAC(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Registers that the patient of the booking has arrived, at the current time.
        /// </summary>
        public void MarkPatientAsArrived(Booking booking)
        {
            ExecuteNonQuery("UPDATE Booking SET PatientHasArrived = GETDATE() WHERE BookingID = @bookingId",
                new SqlParameter("@bookingId", booking.ID));
        }
    }
}
