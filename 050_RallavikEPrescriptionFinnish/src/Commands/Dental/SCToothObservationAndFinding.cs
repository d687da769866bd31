/*
 * Links one coded observation, an SCNamedCode from the Archive namespace, to the tooth faces where
 * it was found, and both tooth status classes hold lists of it.
 */
using System.Collections.Generic;
using RestSharp.Serializers;
using RestSharp.Deserializers;
using Rallavik.EPrescription.Finnish.Commands.Archive;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class if used to serialise/deserialise tooth observation and finding dtos.
    /// </summary>
    [SerializeAs(Name = "tooth_observation_and_finding"), DeserializeAs(Name = "tooth_observation_and_finding")]
    public class SCToothObservationAndFinding
    {
        [SerializeAs(Name = "observation"), DeserializeAs(Name = "observation")]
        public SCNamedCode Observation { get; set; }

        /// <summary>
        /// SCGingivalFinding uses the same SCToothFace class, so a change to it alters both
        /// elements, and this list stays null until assigned.
        /// </summary>
        [SerializeAs(Name = "tooth_faces"), DeserializeAs(Name = "tooth_faces")]
        public List<SCToothFace> ToothFaces { get; set; }
    }
}
