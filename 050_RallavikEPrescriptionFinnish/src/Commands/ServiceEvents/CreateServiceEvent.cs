/*
 * Opens a new service event for the patient context and returns it as a ServiceEvent. Request
 * always sends the session and context ids and a create_service_event element. Its start time is a
 * preformatted string, and the guardian release value is filled only for an underage patient. The
 * reply is unwrapped from response/create_service_event/service_event.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	public class CreateServiceEvent : BaseHandler<CreateServiceEvent.Request, CreateServiceEvent.Response>
	{
		public CreateServiceEvent() : base("/ServiceEvent/CreateEvent") { }

		[SerializeAs(Name = "request")]
		public class Request
		{
			/// <summary>
			/// For an underage patient the release to guardian is sent; otherwise it is left out.
			/// </summary>
			public Request(string sessionId, string contextId, bool isPatientUnderaged, HealthcareUnderageDataRelease dataReleaseToGuardian)
			{
				SessionId = sessionId;
				ContextId = contextId;
				// Created unconditionally, so the create_service_event element exists even when
				// none of its fields is set.
				CreateServiceEvent = new RequestData();
				if (isPatientUnderaged)
				{
					// The value is the enum member's name in lower case, so the spelling in
					// HealthcareUnderageDataRelease decides what the service receives.
					CreateServiceEvent.UnderageDataReleaseToGuardian = dataReleaseToGuardian.ToString().ToLower();
				}
			}

			[SerializeAs(Name = "session_id")]
			public string SessionId { get; set; }

			[SerializeAs(Name = "context_id")]
			public string ContextId { get; set; }

			[SerializeAs(Name = "create_service_event")]
			public RequestData CreateServiceEvent { get; set; }
		}

		[SerializeAs(Name = "create_service_event")]
		public class RequestData
		{
			/// <summary>
			/// "yyyy-MM-dd HH:mm:ss".
			/// </summary>
			[SerializeAs(Name = "start_time")]
			public string StartTime { get; set; }

			[SerializeAs(Name = "underage_data_release_to_guardian")]
			public string UnderageDataReleaseToGuardian { get; set; }
		}

		[DeserializeAs(Name = "create_service_event")]
		public class ResponseData
		{
			[DeserializeAs(Name = "service_event")]
			public ServiceEvent ServiceEvent { get; set; }
		}

		[DeserializeAs(Name = "response")]
		public class Response
		{
			[DeserializeAs(Name = "create_service_event")]
			public ResponseData CreateServiceEvent { get; set; }
		}
	}
}
