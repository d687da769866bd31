using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
	/// <summary>
	/// First step of smart-card login. The EventId it returns is what ValidateLogin sends back.
	/// </summary>
	public class StartLogin : BaseHandler<StartLogin.Request, StartLogin.Response>
	{
		#region DTO

		/// <summary>
		/// OpusXmlSerializer rewrites the output for this exact type, removing tag_to_be_removed
		/// wrappers inside &lt;event&gt;.
		/// </summary>
		[SerializeAs(Name = "request")]
		public class Request
		{
			/// <summary>
			/// Sends a fixed system id. Use the other constructor to send a different one.
			/// </summary>
			public Request(string smartCardPort)
				: this("00000000-0000-0000-0000-000000000000", smartCardPort)
			{
			}

			public Request(string systemId, string smartCardPort)
			{
				// Every login request sends this fixed interface version.
				InterfaceVersion = LoginConstants.InterfaceVersion;
				SystemId = systemId;
				LoginRequest = new SmartCardLoginRequest(smartCardPort);
			}

			[SerializeAs(Name = "interface_version")]
			public string InterfaceVersion { get; set; }

			[SerializeAs(Name = "system_id")]
			public string SystemId { get; set; }

			[SerializeAs(Name = "smart_card_login")]
			public SmartCardLoginRequest LoginRequest { get; set; }

			[SerializeAs(Name = "smart_card_login")]
			public class SmartCardLoginRequest
			{
				/// <summary>
				/// Only the success redirect and the event settings are filled. The failure and
				/// unlock redirects, and use_web_browser, stay null unless the caller sets them.
				/// </summary>
				public SmartCardLoginRequest(string smartCardPort)
				{
					SmartcardDriverPort = smartCardPort;
					Redirect = new Redirect();
					Redirect.OnLoginSuccess = "https://www.loginsuccess.example";
					EventSettings = new InterfaceEventSettings("https://www.prescriptionsent.example");
				}

				[SerializeAs(Name = "redirect")]
				public Redirect Redirect { get; set; }

				[SerializeAs(Name = "smartcard_driver_port")]
				public string SmartcardDriverPort { get; set; }

				[SerializeAs(Name = "event_settings")]
				public InterfaceEventSettings EventSettings { get; set; }

				[SerializeAs(Name = "use_web_browser")]
				public string UseWebBrowser { get; set; }
			}

			[SerializeAs(Name = "redirect")]
			public class Redirect
			{
				[SerializeAs(Name = "on_login_success")]
				//on_login_success - HTTP or HTTPS-address to where the type should connect after login.
				public string OnLoginSuccess { get; set; }

				[SerializeAs(Name = "on_login_failure")]
				//on_login_failure - HTTP or HTTPS-address to where the type should connect by redirection if logging in the patient management system fails.
				public string OnLoginFailure { get; set; }

				[SerializeAs(Name = "on_unlock_failure")]
				//on_unlock_failure - HTTP or HTTPS-address to where the type should connect by redirection if smart card power unlock fails.
				public string OnUnlockFailure { get; set; }
			}
		}


		[DeserializeAs(Name = "response")]
		public class Response
		{
			[DeserializeAs(Name = "smart_card_login")]
			public SmartCardLoginResponse Login { get; set; }

			public class SmartCardLoginResponse
			{
				[DeserializeAs(Name = "login_event_id")]
				public string EventId { get; set; } //required to validate login

				[DeserializeAs(Name = "login_url")]
				public string LoginUrl { get; set; }

				[DeserializeAs(Name = "login_command_data")]
				public string LoginCommandData { get; set; }
			}
		}

		#endregion //DTO

		public StartLogin() : base("/User/SmartCardLogin") { }
	}
}
