/*
 * Groups the email templates for booking, cancellation, rescheduling and challenge code under one
 * culture. Culture has no DataMember, so data contract serialization skips it.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.Templates.EmailTemplates
{
    [DataContract]
    public readonly record struct EmailTemplateContainer
    {
        [DataMember]
        public EmailTemplate NewBooking { get; init; }
        [DataMember]
        public EmailTemplate CancelBooking { get; init; }
        [DataMember]
        public EmailTemplate RescheduleBooking { get; init; }
        [DataMember]
        public EmailTemplate ChallangeCode { get; init; }
        public string Culture { get; init; }
    }
}
