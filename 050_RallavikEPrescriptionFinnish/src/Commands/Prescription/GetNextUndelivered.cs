/*
 * Reads one undelivered prescription together with the patient and the author it belongs to. The
 * request carries only a session id, which the caller sets because there is no constructor. The
 * reply is unwrapped from response/next_prescription into the patient ids, a ContentAuthor, and
 * the prescription's id, version number, version id, creation time, summary and two flags. Id and
 * Version are the pair of values that ConfirmSave sends back.
 */
using System;
using Rallavik.EPrescription.Finnish.Commands.ServiceEvents;
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Prescription
{
	/// <summary>
	/// Reads the next sent prescription the host has not registered yet; error 101 means there is
	/// none.
	/// </summary>
	public class GetNextUndelivered : BaseHandler<GetNextUndelivered.Request, GetNextUndelivered.Response>
	{
		public GetNextUndelivered() : base("/Prescription/GetNextUndelivered") { }

		[SerializeAs(Name = "request")]
		public class Request
		{
			[SerializeAs(Name = "session_id")]
			public string SessionId { get; set; }
		}

		[DeserializeAs(Name = "patient")]
		public class PatientData
		{
			[DeserializeAs(Name = "id")]
			public string Id { get; set; }

			/// <summary>
			/// Id and PmsId are two separate identifiers of the patient, and both are read as plain
			/// strings.
			/// </summary>
			[DeserializeAs(Name = "pms_id")]
			public string PmsId { get; set; }
		}

		[DeserializeAs(Name = "prescription")]
		public class PrescriptionData
		{
			[DeserializeAs(Name = "id")]
			public string Id { get; set; }

			[DeserializeAs(Name = "version")]
			public int Version { get; set; }

			[DeserializeAs(Name = "version_id")]
			public string VersionId { get; set; }

			/// <summary>
			/// Parsed into a DateTime, unlike ServiceEvent, which keeps its times as the strings
			/// the service sends.
			/// </summary>
			[DeserializeAs(Name = "creation_time")]
			public DateTime CreationTime { get; set; }

			[DeserializeAs(Name = "summary")]
			public string Summary { get; set; }

			[DeserializeAs(Name = "invalidated")]
			public bool Invalidated { get; set; }

			[DeserializeAs(Name = "narcotic")]
			public bool Narcotic { get; set; }
		}

		[DeserializeAs(Name = "next_prescription")]
		public class NextPrescriptionResponse
		{
			[DeserializeAs(Name = "patient")]
			public PatientData Patient { get; set; }

			[DeserializeAs(Name = "author")]
			public ContentAuthor Author { get; set; }

			[DeserializeAs(Name = "prescription")]
			public PrescriptionData Prescription { get; set; }
		}

		[DeserializeAs(Name = "response")]
		public class Response
		{
			[DeserializeAs(Name = "next_prescription")]
			public NextPrescriptionResponse NextPrescription { get; set; }
		}
	}
}
