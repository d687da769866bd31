/*
 * Audit record for a sent email. The constructor fills purpose, receiver and sender, and writes a
 * fixed GDPR processing statement that names the subdomain as controller.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
	using System.Runtime.Serialization;
	using Rallavik.Online.OnlineBooking.Enums;

	[DataContract]
    public class EmailAudit : AuditBase
    {
        public EmailAudit(string purpose, int? receiverId, string sender, string subDomainName)
        {
            this.Purpose = purpose;
            // A missing receiver id becomes an empty string rather than null; an id of 42 becomes
            // "42".
            this.Receiver = receiverId.HasValue
                            ? receiverId.ToString()
                            : string.Empty;
            this.SenderAccount = sender;
			// Both enum values print by name, so the text reads "PatientData" and
			// "InternetTimeBooking".
			this.Details = string.Format(
                "\r\nGDPR -> Processor: Rallavik BELSAVEL, System has accessed category: {0}\r\n" +
                                            "for purpose: {1} on behalf of subdomain(controller): {2}",
                PersonalDataCategory.PatientData,
                DataProcessingPurpose.InternetTimeBooking,
                subDomainName);
        }

		[DataMember(Order = 1)]
		public string Receiver { get; set; }

		[DataMember(Order = 2)]
		public string SenderAccount { get; set; }
    }
}
