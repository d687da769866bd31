// ValidateBookings (SaveBooking with validateBooking, OpenNewBooking before it opens the booking form or saves) and
// SetEmptyBookingPeriodsToDentist (SaveBooking's first step).
// ValidateBookings refuses a booking without length, one that a preblock of the book holds back (CheckPreblock, its price and treatment rules where the booking is saved) and, where the double booking is checked, a
// booking over another open booking of the same resource (HasOverlappingBooking, the rule frmBooking's warning strip
// shows); where booking over part of an appointment is allowed, the user may accept it (the resources
// frmScheduler_msgDoubleBooking/2).
using System.Collections;
using System.Windows.Forms;
using OPUS.Data.Scheduler;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        /// <summary>
        /// True when the bookings may be saved. okToBookPartOfAppmt lets a booking lie over part of another
        /// appointment, after a question when showWarningPartOfAppmt and showMessages are set; checkDoubleBooking
        /// is set where the bookings are saved. A preblock of the book over a booking holds it back (recall preblocks
        /// let recall bookings through).
        /// </summary>
        internal bool ValidateBookings(Form parentForm, ArrayList arrBookings, bool okToBookPartOfAppmt, bool showWarningPartOfAppmt, bool checkDoubleBooking, bool recall, bool showMessages)
        {
            if (arrBookings == null)
                return false;

            bool doubleBooked = false;
            foreach (Booking booking in arrBookings)
            {
                if (booking == null)
                    continue;

                if (booking.Duration <= 0)
                    return false;

                if (!CheckPreblock(booking.Date, booking.Duration, _fetchedPreblocks, booking, recall, false, checkDoubleBooking, showMessages))
                    return false;

                // A saved booking is not compared with itself; new bookings pass 0.
                long exclude = booking.BookingID > 0 ? booking.BookingID : 0;
                if (checkDoubleBooking && booking.Resource != null
                    && HasOverlappingBooking(booking.Resource.ID, booking.Date, booking.StartHour, booking.StartMinute, booking.Duration, exclude))
                    doubleBooked = true;
            }

            if (!doubleBooked)
                return true;

            if (!okToBookPartOfAppmt)
            {
                if (showMessages)
                    UserMessage.ShowInformation(parentForm, Properties.Resources.frmScheduler_msgDoubleBooking);
                return false;
            }

            if (showWarningPartOfAppmt && showMessages)
                return UserMessage.ShowWarningQuestion(parentForm, Properties.Resources.frmScheduler_msgDoubleBooking
                    + "\n" + Properties.Resources.frmScheduler_msgDoubleBooking2) == DialogResult.Yes;

            return true;
        }

        /// <summary>
        /// A booking saved without periods gets one dentist period over its whole length, held by its responsible
        /// employee, so that the saved booking shows who works in it.
        /// </summary>
        private void SetEmptyBookingPeriodsToDentist(ArrayList arrBookings)
        {
            if (arrBookings == null)
                return;

            foreach (Booking booking in arrBookings)
            {
                if (booking == null || booking.Periods.Count != 0 || booking.Duration <= 0)
                    continue;

                Period period = new Period(0, booking, booking.StartHour, booking.StartMinute, booking.Duration,
                    ePosition.pos1, "", OPUSColours.PrideColourDentist, ePride.Dentist);
                period.EmployeeID = booking.RespEmployeeID;
                booking.Periods.Add(period);
            }
        }
    }
}
