/*
 * Ends a service event and expects no reply data. The constructor creates an empty
 * end_service_event element, so the event id and the end time are set on RequestData afterwards.
 */
using System;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	public class EndServiceEvent : BaseHandler<EndServiceEvent.Request, EmptyResponse>
	{
		public EndServiceEvent() : base("/ServiceEvent/EndEvent") { }

		[SerializeAs(Name = "request")]
		public class Request
		{
			public Request(string sessionId, string contextId)
			{
				SessionId = sessionId;
				ContextId = contextId;
				EndServiceEvent = new RequestData();
			}

			[SerializeAs(Name = "session_id")]
			public string SessionId { get; set; }

			[SerializeAs(Name = "context_id")]
			public string ContextId { get; set; }

			[SerializeAs(Name = "end_service_event")]
			public RequestData EndServiceEvent { get; set; }
		}

		[SerializeAs(Name = "end_service_event")]
		public class RequestData
		{
			[SerializeAs(Name = "event_id")]
			public string EventId { get; set; }

			/// <summary>
			/// This is a DateTime, unlike the start time that CreateServiceEvent sends as a
			/// preformatted string, so its text form is left to the serializer.
			/// </summary>
			[SerializeAs(Name = "end_time")]
			public DateTime EndTime { get; set; }
		}
	}
}
