/*
 * Posts the smart card login confirmation to /User/ConfirmLogin through BaseHandler. The login
 * event id, registration number and organization id are nested under smart_card_login_confirm,
 * beside the interface version and system id. The reply is read through the same element name to
 * reach session_id. Callers take the session id from Response.Confirm.SessionId.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
	/// <summary>
	/// Completes a validated smart card login for the user and organisation, and returns the
	/// session id every later call sends.
	/// </summary>
	public class ConfirmLogin : BaseHandler<ConfirmLogin.Request, ConfirmLogin.Response>
	{
		public ConfirmLogin() : base("/User/ConfirmLogin") { }

		[SerializeAs(Name = "request")]
		public class Request
		{
			/// <summary>
			/// InterfaceVersion always comes from LoginConstants and never from the caller. The
			/// other three ids are stored unchecked.
			/// </summary>
			public Request(string systemId, string loginEventId, string registrationNumber, string organizationId)
			{
				InterfaceVersion = LoginConstants.InterfaceVersion;
				SystemId = systemId;
				Confirm = new RequestData
				{
					LoginEventId = loginEventId,
					RegistrationNumber = registrationNumber,
					OrganizationId = organizationId
				};
			}

			[SerializeAs(Name = "interface_version")]
			public string InterfaceVersion { get; set; }

			[SerializeAs(Name = "system_id")]
			public string SystemId { get; set; }

			[SerializeAs(Name = "smart_card_login_confirm")]
			public RequestData Confirm { get; set; }
		}

		[SerializeAs(Name = "smart_card_login_confirm")]
		public class RequestData
		{
			[SerializeAs(Name = "login_event_id")]
			public string LoginEventId { get; set; }

			[SerializeAs(Name = "registration_number")]
			public string RegistrationNumber { get; set; }

			[SerializeAs(Name = "organization_id")]
			public string OrganizationId { get; set; }
		}

		/// <summary>
		/// The reply path is response, then smart_card_login_confirm, then session_id. The request
		/// and reply use the same element name, but only RequestData is ever written and only
		/// ResponseData is ever read.
		/// </summary>
		[DeserializeAs(Name = "smart_card_login_confirm")]
		public class ResponseData
		{
			[DeserializeAs(Name = "session_id")]
			public string SessionId { get; set; }
		}

		[DeserializeAs(Name = "response")]
		public class Response
		{
			[DeserializeAs(Name = "smart_card_login_confirm")]
			public ResponseData Confirm { get; set; }
		}
	}
}
