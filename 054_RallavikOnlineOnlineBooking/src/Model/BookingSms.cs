/*
 * Holds one SMS record tied to a booking, clinic, patient, employee or user, with its texts,
 * supplier, status and the times it was created, scheduled, sent, received or set to expire. Clone
 * builds a new instance from an existing one by copying each property except Id.
 */
using System;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model
{
    public class BookingSms : IEntity<int>
    {
        /// <summary>
        /// Key required by IEntity&lt;int&gt;. Clone does not copy it, so a clone keeps the default
        /// 0 until it is assigned.
        /// </summary>
        public int Id { get; set; }
        public int? EmployeeId { get; set; }
        public int? ClinicId { get; set; }
        public int? PatientId { get; set; }
        public int? UserId { get; set; }
        public int? SmsSupplierId { get; set; }
        public int? SmsTextId { get; set; }
        public SMS_Type Type { get; set; }
        public int? RequiresReply { get; set; }
        public DateTime? Created { get; set; }
        public DateTime? Scheduled { get; set; }
        public DateTime? Expire { get; set; }
        public DateTime? Sent { get; set; }
        public DateTime? Received { get; set; }
        public int? Status { get; set; }
        public string Receiver { get; set; }
        public string Sender { get; set; }
        public string Message { get; set; }
        public string ReceivedText { get; set; }
        public int? ExternalId { get; set; }
        public string InfoText { get; set; }
        public string MessageLabel { get; set; }
        public string MessageText { get; set; }
        /// <summary>
        /// Clone assigns this array by reference, so the original and the clone share one array,
        /// and a change to its bytes shows in both.
        /// </summary>
        public byte[] RallavikChrypto { get; set; }
        public int? DeliveryStatus { get; set; }
        public DateTime? DeletedBooking { get; set; }
        public int? BookingId { get; set; }

        /// <summary>
        /// Copies every property except Id by plain assignment into a new object. Strings and the
        /// byte array are shared, not duplicated. A null argument throws NullReferenceException at
        /// the first property read.
        /// </summary>
        public static BookingSms Clone(BookingSms sms)
        {
            return new BookingSms()
            {
                BookingId = sms.BookingId,
                ClinicId = sms.ClinicId,
                Created = sms.Created,
                DeliveryStatus = sms.DeliveryStatus,
                EmployeeId = sms.EmployeeId,
                Expire = sms.Expire,
                PatientId = sms.PatientId,
                Message = sms.Message,
                MessageText = sms.MessageText,
                DeletedBooking = sms.DeletedBooking,
                SmsTextId = sms.SmsTextId,
                Receiver = sms.Receiver,
                ExternalId = sms.ExternalId,
                Sender = sms.Sender,
                Scheduled = sms.Scheduled,
                InfoText = sms.InfoText,
                MessageLabel = sms.MessageLabel,
                RallavikChrypto = sms.RallavikChrypto,
                Received = sms.Received,
                ReceivedText = sms.ReceivedText,
                RequiresReply = sms.RequiresReply,
                Sent = sms.Sent,
                SmsSupplierId = sms.SmsSupplierId,
                Status = sms.Status,
                Type = sms.Type,
                UserId = sms.UserId
            };
        }
    }
}
