/*
 * Defines the request posted to "/ServiceEvent/AddAuthorizedUser", carrying the session id, the
 * context id and an add_authorized_user block. Passing EmptyResponse to BaseHandler means no
 * response fields are read.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	public class AddAuthorizedUser : BaseHandler<AddAuthorizedUser.Request, EmptyResponse>
	{
		#region DTO

		[SerializeAs(Name = "add_authorized_user")]
		public class RequestData
		{
			/// <summary>
			/// The event id is sent under the element name oid.
			/// </summary>
			[SerializeAs(Name = "oid")]
			public string EventId { get; set; }

			[SerializeAs(Name = "reg_number")]
			public string RegNumber { get; set; }
		}

		[SerializeAs(Name = "request")]
		public class Request
		{
			[SerializeAs(Name = "session_id")] public string SessionId { get; set; }
			[SerializeAs(Name = "context_id")] public string ContextId { get; set; }
			[SerializeAs(Name = "add_authorized_user")] public RequestData AddAuthorizedUser { get; set; }
		}
		#endregion // DTO

		public AddAuthorizedUser() : base("/ServiceEvent/AddAuthorizedUser") { }
	}
}
