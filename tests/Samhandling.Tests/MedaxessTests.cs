/*
 * Reads Medaxess XML encoded as ISO-8859-1 and checks which convenience class each message maps
 * to. A booking message maps to a booking class whether its kind is given as a type attribute or
 * as a type element. An unknown kind maps to null. An appointment request has no convenience class
 * and is read through the handler's own getters.
 */
using System;
using System.IO;
using System.Text;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// Medaxess messages as OPUS reads them: the booking kind from a booking message, and an appointment request's
    /// body type, fields and sending time.
    /// </summary>
    public class MedaxessTests
    {
        private static MemoryStream Xml(string text)
        {
            // ISO-8859-1 stores each character such as å as a single byte, matching the encoding
            // that the export message declares.
            return new MemoryStream(Encoding.GetEncoding("ISO-8859-1").GetBytes(text));
        }

        [Fact]
        public void Booking_message_is_read_as_its_kind_and_sent_as_written()
        {
            var reservation = MedaxessHandler.Create(Xml("<bookingMessage type=\"reservation\"><start>2024-03-05T10:00</start><ssn>15039010043</ssn></bookingMessage>"), true, out var discard);
            Assert.False(discard);
            Assert.IsType<MedaxessBookingReservation>(reservation.GetConvenienceClass());

            var export = new MedaxessHandler(Xml("<?xml version=\"1.0\" encoding=\"ISO-8859-1\"?><bookingMessage><type>schedules-export</type><resourceid>Dr Ås</resourceid></bookingMessage>"), true).GetConvenienceClass();
            // The export is serialised and then parsed again, to check that its kind survives the
            // round trip.
            var sent = Assert.IsType<MedaxessBookingExport>(export).SerializeMessage(true);
            var again = new MedaxessHandler(sent, true).GetConvenienceClass();
            Assert.IsType<MedaxessBookingExport>(again);
            // The non-ASCII resource name must still read correctly when the sent bytes are
            // decoded as ISO-8859-1.
            Assert.Contains("Dr Ås", Encoding.GetEncoding("ISO-8859-1").GetString(sent.ToArray()));

            Assert.Null(MedaxessHandler.Create(Xml("<bookingMessage type=\"unknown-kind\"/>"), false, out _).GetConvenienceClass());
        }

        [Fact]
        public void Appointment_request_gives_body_type_fields_and_sending_time()
        {
            var handler = MedaxessHandler.Create(Xml(
                "<maMessage><header><sentdate>2024-03-05</sentdate><senttime>09:15</senttime></header>" +
                "<body type=\"appointment-request\" typeid=\"3\"><subject>Time</subject><date>2024-03-07</date><start>10:00</start><end>10:30</end><message>Vondt</message></body></maMessage>"), true, out _);

            Assert.Null(handler.GetConvenienceClass());
            handler.GetBodyType(out var typeid, out var type);
            Assert.Equal(("3", "appointment-request"), (typeid, type));
            handler.GetAppointmentRequestBody(out var subject, out var date, out var start, out var end, out var body);
            Assert.Equal(("Time", "2024-03-07", "10:00", "10:30", "Vondt"), (subject, date, start, end, body));
            handler.GetHeader(out DateTime? sent);
            // The header's separate date and time fields are combined into one DateTime:
            // 2024-03-05 and 09:15 give 09:15 on that day.
            Assert.Equal(new DateTime(2024, 3, 5, 9, 15, 0), sent);
        }
    }
}
