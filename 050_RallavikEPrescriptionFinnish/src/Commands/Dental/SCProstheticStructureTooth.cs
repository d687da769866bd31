using System;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise information about tooth prosthetc
    /// structure teeth.
    /// </summary>
    [SerializeAs(Name = "tooth"), DeserializeAs(Name = "tooth")]
    public class SCProstheticStructureTooth
    {
        /// <summary>
        /// Serialised as "tooth", the same element name as SCDentalStatus. The number is an int, so
        /// it is sent as 0 when unset.
        /// </summary>
        [SerializeAs(Name = "number"), DeserializeAs(Name = "number")]
        public int Number { get; set; }

        [SerializeAs(Name = "type"), DeserializeAs(Name = "type")]
        public string Type { get; set; }
    }
}
