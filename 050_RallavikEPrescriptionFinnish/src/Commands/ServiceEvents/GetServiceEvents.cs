/*
 * Fetches the patient context's service events, filtered by status. Request always asks for the
 * active status only, wrapped as a one-item list of EventStatus. Response unwraps
 * response/get_service_events/service_events into ServiceEvent objects.
 */
using System.Collections.Generic;
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	/// <summary>
	/// Lists the patient's service events that are not ended. The status is written inside a
	/// tag_to_be_removed element that OpusXmlSerializer strips.
	/// </summary>
	public class GetServiceEvents : BaseHandler<GetServiceEvents.Request, GetServiceEvents.Response>
	{
		public GetServiceEvents() : base("/ServiceEvent/GetEvents") { }

		[SerializeAs(Name = "request")]
		public class Request
		{
			public Request(string sessionId, string contextId)
			{
				SessionId = sessionId;
				ContextId = contextId;
				GetServiceEvents = new RequestData
				{
					Status = new List<EventStatus> { new EventStatus { Value = ServiceEventStatus.active.ToString() } }
				};
			}

			[SerializeAs(Name = "session_id")]
			public string SessionId { get; set; }

			[SerializeAs(Name = "context_id")]
			public string ContextId { get; set; }

			[SerializeAs(Name = "get_service_events")]
			public RequestData GetServiceEvents { get; set; }
		}

		[SerializeAs(Name = "get_service_events")]
		public class RequestData
		{
			[SerializeAs(Name = "status")]
			public List<EventStatus> Status { get; set; }
		}

		[SerializeAs(Name = "tag_to_be_removed")]
		public class EventStatus
		{
			/// <summary>
			/// Content = true writes Value as the element's text instead of as a child element, so
			/// stripping the wrapper leaves a bare status value.
			/// </summary>
			[SerializeAs(Content = true)]
			public string Value { get; set; }
		}

		[DeserializeAs(Name = "get_service_events")]
		public class ResponseData
		{
			[DeserializeAs(Name = "service_events")]
			public List<ServiceEvent> ServiceEvents { get; set; }
		}

		[DeserializeAs(Name = "response")]
		public class Response
		{
			[DeserializeAs(Name = "get_service_events")]
			public ResponseData GetServiceEvents { get; set; }
		}
	}
}
