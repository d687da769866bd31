/*
 * Sends the acknowledgement for one prescription version and expects no reply data. Unlike the
 * patient-bound calls, Request carries a system id and a session id but no context id. The
 * prescription id and its integer version are nested under confirm_save.
 */
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Prescription
{
	/// <summary>
	/// Tells the service that a sent prescription version is now registered in the host.
	/// </summary>
	public class ConfirmSave : BaseHandler<ConfirmSave.Request, EmptyResponse>
	{
		public ConfirmSave() : base("/Prescription/ConfirmSave") { }

		[SerializeAs(Name = "request")]
		public class Request
		{
			public Request(string systemId, string sessionId, int prescriptionVersion, string prescriptionId)
			{
				SystemId = systemId;
				SessionId = sessionId;
				// The id and the version together identify what is confirmed, so one call
				// acknowledges exactly one version.
				ConfirmSave = new RequestData { PrescriptionId = prescriptionId, PrescriptionVersion = prescriptionVersion };
			}

			[SerializeAs(Name = "system_id")]
			public string SystemId { get; set; }

			[SerializeAs(Name = "session_id")]
			public string SessionId { get; set; }

			[SerializeAs(Name = "confirm_save")]
			public RequestData ConfirmSave { get; set; }
		}

		[SerializeAs(Name = "confirm_save")]
		public class RequestData
		{
			[SerializeAs(Name = "prescription_id")]
			public string PrescriptionId { get; set; }

			[SerializeAs(Name = "prescription_version")]
			public int PrescriptionVersion { get; set; }
		}
	}
}
