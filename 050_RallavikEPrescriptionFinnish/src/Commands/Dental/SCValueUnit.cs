/*
 * Pairs a value with its unit, both as plain strings under the value and unit element names.
 */
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    public class SCValueUnit
    {
        [SerializeAs(Name = "value")]
        [DeserializeAs(Name = "value")]
        public string Value { get; set; }

        [SerializeAs(Name = "unit")]
        [DeserializeAs(Name = "unit")]
        public string Unit { get; set; }
    }
}
