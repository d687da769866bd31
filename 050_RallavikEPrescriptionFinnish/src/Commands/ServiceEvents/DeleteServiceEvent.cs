/*
 * Asks the service to delete a service event identified by its oid, and expects no reply data. The
 * delete_documents flag and the reason are plain strings passed through unchanged, and this code
 * does not check their values.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	public class DeleteServiceEvent : BaseHandler<DeleteServiceEvent.Request, EmptyResponse>
	{
		public DeleteServiceEvent() : base("/ServiceEvent/DeleteEvent") { }

		/// <summary>
		/// There is no constructor, so the caller sets every field.
		/// </summary>
		[SerializeAs(Name = "request")]
		public class Request
		{
			[SerializeAs(Name = "session_id")]
			public string SessionId { get; set; }

			[SerializeAs(Name = "context_id")]
			public string ContextId { get; set; }

			[SerializeAs(Name = "delete_service_event")]
			public RequestData DeleteServiceEvent { get; set; }
		}

		[SerializeAs(Name = "delete_service_event")]
		public class RequestData
		{
			[SerializeAs(Name = "oid")]
			public string Oid { get; set; }

			/// <summary>
			/// This is a string, not a bool, so the caller supplies the exact text to send.
			/// </summary>
			[SerializeAs(Name = "delete_documents")]
			public string DeleteDocuments { get; set; }

			[SerializeAs(Name = "reason")]
			public string Reason { get; set; }
		}
	}
}
