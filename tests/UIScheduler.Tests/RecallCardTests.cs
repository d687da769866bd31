using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class RecallCardTests
    {
        // The recall card print's card filter: with e-mail first and the card as its fallback, a card goes to the
        // bookings not yet e-mailed whose patient accepts cards, and to no other.
        [Fact]
        public void CardsGoOnlyToBookingsNotReachedByTheFirstWayWhosePatientTakesCards()
        {
            var data = new DataSet();
            var booking = data.Tables.Add("Booking");
            booking.Columns.Add("BookingID", typeof(int));
            booking.Columns.Add("DeliveryMessageType", typeof(byte));
            booking.Columns.Add("NotifyType", typeof(byte));
            booking.Rows.Add(1, (byte)DeliveryMessageType.Email, (byte)(DeliveryMessageType.CallingCard | DeliveryMessageType.Email));
            booking.Rows.Add(2, (byte)0, (byte)DeliveryMessageType.CallingCard);
            booking.Rows.Add(3, (byte)0, (byte)DeliveryMessageType.Email);

            var settings = new OPUS.UI.Scheduler.PrintRecallSettings { EmailAlways = true, EmailFirst_UseCallingCardFallback = true };
            var form = FormatterServices.GetUninitializedObject(typeof(frmPrintRecallCard));
            var filter = typeof(frmPrintRecallCard).GetMethod("GetFilteredCallingCardData", BindingFlags.Instance | BindingFlags.NonPublic);
            var cards = (DataSet)filter.Invoke(form, new object[] { data, settings });

            var rows = cards.Tables["Booking"].Rows;
            Assert.Single(rows);
            Assert.Equal(2, rows[0]["BookingID"]);
        }
    }
}
