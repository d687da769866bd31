/*
 * Asks how many prescriptions are still unsent for a session and reads the number from
 * response/get_unsent_count/prescription_count.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Prescription
{
	public class GetUnsentCount : BaseHandler<GetUnsentCount.Request, GetUnsentCount.Response>
	{
		public GetUnsentCount() : base("/Prescription/GetUnsentCount") { }

		[SerializeAs(Name = "request")]
		public class Request
		{
			public Request(string sessionId)
			{
				SessionId = sessionId;
			}

			[SerializeAs(Name = "session_id")]
			public string SessionId { get; set; }
		}

		[DeserializeAs(Name = "get_unsent_count")]
		public class ResponseData
		{
			/// <summary>
			/// This is an int, so if the element is missing the property keeps its default of zero
			/// instead of showing that the value is absent.
			/// </summary>
			[DeserializeAs(Name = "prescription_count")]
			public int PrescriptionCount { get; set; }
		}

		[DeserializeAs(Name = "response")]
		public class Response
		{
			[DeserializeAs(Name = "get_unsent_count")]
			public ResponseData UnsentPrescriptionCount { get; set; }
		}
	}
}
