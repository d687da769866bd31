/*
 * Describes the XML bodies of the command posted to "/Patient/Open" through BaseHandler, and the
 * response it reads back. Building a Request builds the whole tree at once: RequestData's
 * constructor creates a Patient with permanent identification, empty registry and authoring
 * settings, and a default access reason. Callers therefore fill fields on objects that already
 * exist rather than creating them. The response is read from the nested response/open_patient
 * elements: a consent summary, the echoed registry and authoring settings, and the patient context
 * id.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
	public class OpenPatient : BaseHandler<OpenPatient.Request, OpenPatient.Response>
	{
		#region DTO

		#region Request

		[SerializeAs(Name = "request")]
		public class Request
		{
			/// <summary>
			/// Data is always created here and has a private setter, so callers change patient
			/// fields through Request.Data.Patient rather than replacing the block.
			/// </summary>
			public Request(string sessionId)
			{
				SessionId = sessionId;
				Data = new RequestData();
			}

			[SerializeAs(Name = "session_id")]
			public string SessionId { get; private set; }

			[SerializeAs(Name = "open_patient")]
			public RequestData Data { get; private set; }
		}

		public class RequestData
		{
			public RequestData()
			{
				Patient = new Patient(IdentificationType.Permanent);
				Registry = new RegistrySettings();
				Authoring = new AuthoringSettings();
				// The enum member name is lowercased, so Patient_care is sent as "patient_care";
				// ToString keeps the underscore from the member name.
				AccessReason = PatientInfoAccessReason.Patient_care.ToString().ToLower();
			}

			[SerializeAs(Name = "patient")]
			public Patient Patient { get; private set; }

			[SerializeAs(Name = "registry_settings")]
			public RegistrySettings Registry { get; private set; }

			[SerializeAs(Name = "authoring_settings")]
			public AuthoringSettings Authoring { get; private set; }

			/// <summary>
			/// The outsourcing and reason fields have no default, so they stay null unless a caller
			/// sets them.
			/// </summary>
			[SerializeAs(Name = "outsourcing_type")]
			public string OutsourcingType { get; set; }

			[SerializeAs(Name = "outsourcing_authorization_oid")]
			public string OutsourcingAuthorizationOid { get; set; }

			[SerializeAs(Name = "access_reason")]
			public string AccessReason { get; set; }

			[SerializeAs(Name = "reason_description")]
			public string ReasonDescription { get; set; }
		}

		public class Patient
		{
			public Patient(IdentificationType idType)
			{
				// The enum is lowercased the same way, so IdentificationType.Permanent is sent as
				// "permanent". The property is a settable string, so the type can still be changed
				// after construction.
				IdentificationType = idType.ToString().ToLower();
				// is_dead is an integer flag that starts at 0 for every new Patient.
				IsDead = 0;
				// Address is created empty so its three fields can be assigned directly without a
				// null check.
				Address = new Address();
			}

			[SerializeAs(Name = "id_type")]
			public string IdentificationType { get; set; }

			[SerializeAs(Name = "id")]
			public string Id { get; set; }

			[SerializeAs(Name = "id_creation_year")]
			public string CreationYear { get; set; }

			[SerializeAs(Name = "temporary_id_root")]
			public string TemporaryIdRoot { get; set; }

			[SerializeAs(Name = "date_of_birth")]
			public string BirthDate { get; set; }

			[SerializeAs(Name = "gender")]
			public string Gender { get; set; }

			[SerializeAs(Name = "pms_id")]
			public string PmsId { get; set; }

			[SerializeAs(Name = "first_name")]
			public string FirstName { get; set; }

			[SerializeAs(Name = "friendly_name")]
			public string FriendlyName { get; set; }

			[SerializeAs(Name = "last_name")]
			public string LastName { get; set; }

			[SerializeAs(Name = "is_dead")]
			public int IsDead { get; set; }

			[SerializeAs(Name = "preferred_language")]
			public string PreferredLanguage { get; set; }

			[SerializeAs(Name = "mobile_phone_number")]
			public string MobilePhoneNumber { get; set; }

			[SerializeAs(Name = "municipality_code")]
			public string MunicipalityCode { get; set; }

			[SerializeAs(Name = "address")]
			public Address Address { get; set; }
		}

		public class Address
		{
			[SerializeAs(Name = "street_address")]
			public string StreetAddress { get; set; }

			[SerializeAs(Name = "postal_code")]
			public string PostalCode { get; set; }

			[SerializeAs(Name = "city")]
			public string City { get; set; }
		}

		/// <summary>
		/// The same AuthoringSettings and RegistrySettings types are used both in the request and
		/// in ResponseData.
		/// </summary>
		public class AuthoringSettings
		{
			[SerializeAs(Name = "mode")]
			public string Mode { get; set; }

			[SerializeAs(Name = "other_person_id")]
			public string OtherPersonId { get; set; }

			[SerializeAs(Name = "supervisor_id")]
			public string SupervisorId { get; set; }

			[SerializeAs(Name = "dictation_recording_time")]
			public string DictationRecordingTime { get; set; }
		}

		public class RegistrySettings
		{
			[SerializeAs(Name = "access_model")]
			public string AccessModel { get; set; }

			[SerializeAs(Name = "occupational_healthcare_client_id")]
			public string OccupationalHealthcareClientId { get; set; }
		}

		#endregion

		#region Response

		[DeserializeAs(Name = "response")]
		public class Response
		{
			[DeserializeAs(Name = "open_patient")]
			public ResponseData Data { get; set; }
		}

		public class ResponseData
		{
			[DeserializeAs(Name = "consent_summary")]
			public ConsentSummary Consent { get; set; }

			[DeserializeAs(Name = "authoring_settings")]
			public AuthoringSettings Authoring { get; set; }

			/// <summary>
			/// The Reistry property is bound by the attribute name registry_settings, so the
			/// element name read comes from the attribute.
			/// </summary>
			[DeserializeAs(Name = "registry_settings")]
			public RegistrySettings Reistry { get; set; }

			/// <summary>
			/// The returned context_id is kept as PatientContextId.
			/// </summary>
			[DeserializeAs(Name = "context_id")]
			public string PatientContextId { get; set; }

			[DeserializeAs(Name = "outsourcing_authorization")]
			public string OutsourcingAuthorization { get; set; }
		}

		/// <summary>
		/// Every consent flag is kept as the raw string from the response and is not parsed, so
		/// callers compare the text themselves.
		/// </summary>
		public class ConsentSummary
		{
			[DeserializeAs(Name = "check_successful")]
			public string CheckSuccessful { get; set; }

			[DeserializeAs(Name = "prescription_informed")]
			public string PrescriptionInformed { get; set; }

			[DeserializeAs(Name = "archive_informed")]
			public string ArchiveInformed { get; set; }

			[DeserializeAs(Name = "shared_registry_informed")]
			public string SharedRegistryInformed { get; set; }

			[DeserializeAs(Name = "consent_given")]
			public string ConsentGiven { get; set; }
		}

		#endregion

		#endregion //DTO

		/// <summary>
		/// The base constructor receives the resource path this command is posted to.
		/// </summary>
		public OpenPatient() : base("/Patient/Open") { }
	}
}
