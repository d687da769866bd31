/*
 * Audit record that adds the kind of authentication used.
 */
namespace Rallavik.Online.OnlineBooking.Audit
{
	using System.Runtime.Serialization;

	[DataContract]
	public class AuthenticationAudit : AuditBase
	{
		[DataMember(Order = 1)]
		public string AuthenticationType { get; set; }
	}
}
