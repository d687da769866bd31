using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	/// <summary>
	/// The organization that produced the content (the service event's responsible organization).
	/// </summary>
	[SerializeAs(Name = "organization")]
	[DeserializeAs(Name = "organization")]
	public class ContentProducerOrganization
	{
		[SerializeAs(Name = "id")]
		[DeserializeAs(Name = "id")]
		public string Id { get; set; }

		[SerializeAs(Name = "oid")]
		[DeserializeAs(Name = "oid")]
		public string Oid { get; set; }

		[SerializeAs(Name = "name")]
		[DeserializeAs(Name = "name")]
		public string Name { get; set; }
	}
}
