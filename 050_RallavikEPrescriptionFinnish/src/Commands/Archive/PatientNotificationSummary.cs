/*
 * Holds three string values, for prescription, archive and shared registry, serialized under
 * summary with matching snake_case names. No value is checked or parsed here.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Archive
{
	[SerializeAs(Name = "summary")]
	[DeserializeAs(Name = "summary")]
	public class PatientNotificationSummary
	{
		[SerializeAs(Name = "prescription")]
		[DeserializeAs(Name = "prescription")]
		public string Prescription { get; set; }

		[SerializeAs(Name = "archive")]
		[DeserializeAs(Name = "archive")]
		public string Archive { get; set; }

		[SerializeAs(Name = "shared_registry")]
		[DeserializeAs(Name = "shared_registry")]
		public string SharedRegistry { get; set; }
	}
}
