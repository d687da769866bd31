using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise the tooth develpmental disorders of
    /// dental statuses.
    /// </summary>
    [SerializeAs(Name = "tooth_developmental_disorder"), DeserializeAs(Name = "tooth_developmental_disorder")]
    public class SCToothDevelopmentalDisorder
    {
        /// <summary>
        /// One entry per disorder; the additional information belongs to that disorder only.
        /// </summary>
        [SerializeAs(Name = "disorder"), DeserializeAs(Name = "disorder")]
        public string Disorder { get; set; }

        [SerializeAs(Name = "additional_information"), DeserializeAs(Name = "additional_information")]
        public string AdditionalInformation { get; set; }
    }
}
