/*
 * Opens an existing service event by its id and returns the event together with a context id for
 * it. Request wraps the event id under open_service_event, beside the session and current context
 * ids. Response unwraps response/open_service_event into that context id and the ServiceEvent.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	public class OpenServiceEvent : BaseHandler<OpenServiceEvent.Request, OpenServiceEvent.Response>
	{
		public OpenServiceEvent() : base("/ServiceEvent/OpenEvent") { }

		[SerializeAs(Name = "request")]
		public class Request
		{
			public Request(string sessionId, string contextId, string eventId)
			{
				SessionId = sessionId;
				ContextId = contextId;
				// The event id is the EventId carried by a ServiceEvent, as returned by
				// GetServiceEvents or CreateServiceEvent.
				OpenServiceEvent = new RequestData { EventId = eventId };
			}

			[SerializeAs(Name = "session_id")]
			public string SessionId { get; set; }

			[SerializeAs(Name = "context_id")]
			public string ContextId { get; set; }

			[SerializeAs(Name = "open_service_event")]
			public RequestData OpenServiceEvent { get; set; }
		}

		[SerializeAs(Name = "open_service_event")]
		public class RequestData
		{
			[SerializeAs(Name = "event_id")]
			public string EventId { get; set; }
		}

		/// <summary>
		/// ContextId is the context of the opened event; archive calls for the event use it.
		/// </summary>
		[DeserializeAs(Name = "open_service_event")]
		public class ResponseData
		{
			[DeserializeAs(Name = "context_id")]
			public string ContextId { get; set; }

			[DeserializeAs(Name = "service_event")]
			public ServiceEvent ServiceEvent { get; set; }
		}

		[DeserializeAs(Name = "response")]
		public class Response
		{
			[DeserializeAs(Name = "open_service_event")]
			public ResponseData OpenServiceEvent { get; set; }
		}
	}
}
