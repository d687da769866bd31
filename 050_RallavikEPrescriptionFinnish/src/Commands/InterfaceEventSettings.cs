using System.Collections.Generic;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
    /// <summary>
    /// Where the service reports interface events (sent prescriptions) back to the host. Each
    /// event is written inside a tag_to_be_removed element that OpusXmlSerializer strips, giving
    /// &lt;event&gt;prescriptions_sent&lt;/event&gt;.
    /// </summary>
    [SerializeAs(Name = "event_settings")]
    public class InterfaceEventSettings
    {
        public InterfaceEventSettings(string url)
        {
            Url = url;
            Events = new List<InterfaceEvent> { new InterfaceEvent(InterfaceEventType.prescriptions_sent) };
        }

        [SerializeAs(Name = "url")]
        public string Url { get; set; }

        [SerializeAs(Name = "event")]
        public List<InterfaceEvent> Events { get; set; }
    }

    [SerializeAs(Name = "tag_to_be_removed")]
    public class InterfaceEvent
    {
        public InterfaceEvent(InterfaceEventType type)
        {
            Type = type.ToString();
        }

        [SerializeAs(Content = true)]
        public string Type { get; set; }
    }
}
