/*
 * A request body holding only session_id under a request root, set once by the constructor through
 * a private setter.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
	[SerializeAs(Name = "request")]
	public class SessionIdRequest
	{
		public SessionIdRequest(string sessionId)
		{
			SessionId = sessionId;
		}

		[SerializeAs(Name = "session_id")]
		public string SessionId { get; private set; }
	}
}
