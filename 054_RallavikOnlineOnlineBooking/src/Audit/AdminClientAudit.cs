/*
 * Audit record for an admin client action, adding the source host, user, network address and
 * affected account to the base fields.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
	using System;
	using System.Runtime.Serialization;

	[DataContract]
	public class AdminClientAudit : AuditBase
	{
		[DataMember(Order = 1)]
		public string SourceHost { get; set; }

		[DataMember(Order = 2)]
		public string SourceUser { get; set; }

		[DataMember(Order = 3)]
		public string SourceAddress { get; set; }

		[DataMember(Order = 4)]
		public Guid AffectedAccount { get; set; }
	}
}
