/*
 * Posts only a session id to "/ServiceEvent/CloseEvent" and reads back the context id from
 * response/close_service_event/context_id.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	public class CloseServiceEvent : BaseHandler<CloseServiceEvent.Request, CloseServiceEvent.Response>
	{
		#region DTO

		#region Request

		[SerializeAs(Name = "request")]
		public class Request
		{
			/// <summary>
			/// The session id can only be set here because its setter is private, so a Request is
			/// fixed once built.
			/// </summary>
			public Request(string sessionId)
			{
				SessionId = sessionId;
			}

			[SerializeAs(Name = "session_id")]
			public string SessionId { get; private set; }
		}

		#endregion

		#region Response

		[DeserializeAs(Name = "close_service_event")]
		public class ResponseData
		{
			[DeserializeAs(Name = "context_id")]
			public string ContextId { get; set; } //A GUID the user interface gets when the patient datais saved.
		}

		[DeserializeAs(Name = "response")]
		public class Response
		{
			/// <summary>
			/// The element name close_service_event is declared on both this property and the
			/// ResponseData class; the property attribute is the one that binds it inside response.
			/// </summary>
			[DeserializeAs(Name = "close_service_event")]
			public ResponseData CloseServiceEvent { get; set; }
		}

		#endregion

		#endregion //DTO

		/// <summary>
		/// The base constructor receives the resource path this command is posted to.
		/// </summary>
		public CloseServiceEvent() : base("/ServiceEvent/CloseEvent") { }
	}
}
