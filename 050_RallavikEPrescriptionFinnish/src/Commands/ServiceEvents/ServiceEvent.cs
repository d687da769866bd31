using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.ServiceEvents
{
	/// <summary>
	/// A service event as the archive returns it. Times are kept as the strings the service sends;
	/// an empty EndTime means the event is not ended.
	/// </summary>
	[DeserializeAs(Name = "service_event")]
	public class ServiceEvent
	{
		[DeserializeAs(Name = "event_id")]
		public string EventId { get; set; }

		[DeserializeAs(Name = "start_time")]
		public string StartTime { get; set; }

		[DeserializeAs(Name = "end_time")]
		public string EndTime { get; set; }

		[DeserializeAs(Name = "author")]
		public ContentAuthor Author { get; set; }

		[DeserializeAs(Name = "responsible_organization")]
		public ContentProducerOrganization ResponsibleOrganization { get; set; }
	}
}
