/*
 * Audit record for a sent SMS. The purpose comes from the message kind, the receiver number is
 * masked before it is stored, and details carry a GDPR processing statement followed by caller
 * text.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
    using System.Runtime.Serialization;
    using Rallavik.Online.OnlineBooking.Enums;
    using Rallavik.Online.OnlineBooking.Helpers;

    [DataContract]
    public class SmsAudit : AuditBase
    {
        public SmsAudit(SMSMediaTextEnum purpose, string receiver, string sender, string subDomainName, string details)
        {
            // Stored by enum name, for example "NewBooking".
            this.Purpose = purpose.ToString();
            // Masking here means only the masked form of the number reaches the audit record.
            this.Receiver = MobileNumberHelpers.MaskPhoneNumber(receiver);
            this.SenderAccount = sender;
            this.Details = string.Format(
                "\r\nGDPR -> Processor: Rallavik BELSAVEL, System has accessed category: {0}\r\n" +
                "for purpose: {1} on behalf of subdomain(controller): {2}. {3}",
                PersonalDataCategory.PatientData,
                DataProcessingPurpose.InternetTimeBooking,
                subDomainName,
                details);
        }

        [DataMember(Order = 1)]
        public string Receiver { get; set; }

        [DataMember(Order = 2)]
        public string SenderAccount { get; set; }
    }
}
