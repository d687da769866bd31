/*
 * Lists message kinds; only the booking members carry XmlEnum names, so the rest serialize under
 * their own identifiers.
 */
using System.Xml.Serialization;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess
{
    public enum MedaxessMessageType
    {
        Unknown,
        General,
        AppointmentRequest,
        PrescriptionRequest,
        ReportRequest,
        UserCreateRequest,
        UserCreateReply,
        SMS,
        SMSReceipt,
        /// <summary>
        /// Numbering restarts at 100 here: SMSReceipt is 8, BookingExport is 100 and
        /// BookingCancellation is 104.
        /// </summary>
        [XmlEnum(Name = "schedules-export")]
        BookingExport = 100,

        [XmlEnum(Name = "receipt")]
        BookingReceipt,

        [XmlEnum(Name = "reservation")]
        BookingReservation,

        [XmlEnum(Name = "withdrawal-request")]
        BookingWithdrawal,

        [XmlEnum(Name = "cancellation")]
        BookingCancellation,
    }
}
