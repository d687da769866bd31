/*
 * Audit record for telling a customer about database problems. It stores receiver, sender and
 * account, plus a details text that lists the affected databases.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
	using System.Runtime.Serialization;
	using Rallavik.Online.OnlineBooking.Enums;

	[DataContract]
	public class ServiceOutageAudit : AuditBase
	{
		public ServiceOutageAudit(SMSMediaTextEnum purpose, string receiver, string sender, string accountId, string databaseIds)
		{
			this.Purpose = purpose.ToString();
			this.Receiver = receiver;
			this.SenderAccount = sender;
			this.AccountId = accountId;
			// For account A1 the text reads "Notified customer A1 of problems with database(s):",
			// followed by the ids on a new line.
			this.Details = "\r\nNotified customer " + accountId + " of problems with database(s):\r\n" + databaseIds;
		}

		[DataMember(Order = 1)]
		public string Receiver { get; set; }

		[DataMember(Order = 2)]
		public string SenderAccount { get; set; }

		[DataMember(Order = 3)]
		public string AccountId { get; set; }
	}
}
