/*
 * Builds the request for a service page address and reads the address from the reply. Request
 * turns the PageType into its enum member name and pairs it with a return address under
 * get_page_address, next to the session and context ids. Response exposes the answer as
 * Data.Address.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
	/// <summary>
	/// Asks for the address of one service page for the open patient; the host window navigates
	/// there.
	/// </summary>
	public class GetPageAddress : BaseHandler<GetPageAddress.Request, GetPageAddress.Response>
	{
		public GetPageAddress() : base("/Page/GetAddress") { }

		[SerializeAs(Name = "request")]
		public class Request
		{
			public Request(string sessionId, string contextId, PageType page, string returnAddress)
			{
				SessionId = sessionId;
				ContextId = contextId;
				// page.ToString() sends the enum member's name exactly as it is written in
				// PageType, so renaming a member changes the value the service receives.
				GetPageAddress = new RequestData { Page = page.ToString(), ReturnAddress = returnAddress };
			}

			[SerializeAs(Name = "session_id")]
			public string SessionId { get; set; }

			[SerializeAs(Name = "context_id")]
			public string ContextId { get; set; }

			[SerializeAs(Name = "get_page_address")]
			public RequestData GetPageAddress { get; set; }
		}

		[SerializeAs(Name = "get_page_address")]
		public class RequestData
		{
			[SerializeAs(Name = "page")]
			public string Page { get; set; }

			[SerializeAs(Name = "return_address")]
			public string ReturnAddress { get; set; }
		}

		[DeserializeAs(Name = "get_page_address")]
		public class ResponseData
		{
			[DeserializeAs(Name = "address")]
			public string Address { get; set; }
		}

		[DeserializeAs(Name = "response")]
		public class Response
		{
			[DeserializeAs(Name = "get_page_address")]
			public ResponseData Data { get; set; }
		}
	}
}
