using System;
using System.IO;
using System.Text;
using System.Xml;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class MessageCentralReplyTests
    {
        private static RemittanceResponse Sent(string code, RemittanceResponseStatusEnum status)
        {
            var response = new RemittanceResponse { Status = status };
            response.RemittanceInfo.ServRprt_Status = code;
            return response;
        }

        // The response window's status list: complete or preliminary until a final response went out, then a supplement only;
        // a cancelled, unsent or draft final response (the window's CreatedStu and CancellationSent among them) does not count.
        [Fact]
        public void A_patient_with_a_sent_final_response_may_only_get_a_supplement()
        {
            var before = RemittanceResponseController.AllowedRemittanceResponseTypes(new[] {
                Sent("P", RemittanceResponseStatusEnum.READ), Sent("F", RemittanceResponseStatusEnum.CANCELLED), Sent("F", RemittanceResponseStatusEnum.CREATED_NOT_SEND),
                Sent("F", RemittanceResponseStatusEnum.CreatedStu), Sent("F", RemittanceResponseStatusEnum.CancellationSent) });
            Assert.Equal(new[] { RemittanceResponseType.complete, RemittanceResponseType.preliminary }, before);
            var after = RemittanceResponseController.AllowedRemittanceResponseTypes(new[] { Sent("P", RemittanceResponseStatusEnum.READ), Sent("F", RemittanceResponseStatusEnum.Created) });
            Assert.Equal(new[] { RemittanceResponseType.supplement }, after);
        }

        // The message centre's "booked"/"rejected" on a web booking: the receipt answers the reservation's id for its user,
        // resource and time.
        [Fact]
        public void A_time_booking_receipt_answers_the_reservation()
        {
            Guid reservation = Guid.NewGuid();
            string xml = "<bookingmessage id=\"" + reservation + "\" type=\"reservation\" mauserid=\"77\"><body><timeslot><resourceid>R5</resourceid>" +
                "<start>2026-03-02T09:00:00</start><end>2026-03-02T09:30:00</end></timeslot></body></bookingmessage>";
            var booking = new TimeBooking { MessageBase64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(xml)) };
            var doc = new XmlDocument();
            doc.Load(ESchedulerController.CreateReceipt(booking, TimeBookingStatusEnum.Decline).SerializeMessage(true));
            XmlElement root = doc.DocumentElement;
            Assert.Equal(new[] { "receipt", "77" }, new[] { root.GetAttribute("type"), root.GetAttribute("mauserid") });
            Assert.Equal(reservation.ToString(), root["body"]["originalid"].InnerText);
            Assert.Equal("R5", root["body"]["resourceid"].InnerText);
            Assert.Equal("2026-03-02T09:00:00", root["body"]["start"].InnerText);
            Assert.Equal("declined", root["body"]["status"].InnerText);
        }
    }
}
