/*
 * Pairs one gingival finding string with the tooth faces it applies to, under the element
 * "gingival_finding", and both tooth status classes hold lists of it.
 */
using System.Collections.Generic;
using RestSharp.Serializers;
using RestSharp.Deserializers;


namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise tooth gingival findings.
    /// </summary>
    [SerializeAs(Name = "gingival_finding"), DeserializeAs(Name = "gingival_finding")]
    public class SCGingivalFinding
    {
        [SerializeAs(Name = "finding"), DeserializeAs(Name = "finding")]
        public string Finding { get; set; }

        /// <summary>
        /// An SCToothFace built from a ToothSurface starts with GingivalInterface set to "0", while
        /// this list itself starts null.
        /// </summary>
        [SerializeAs(Name = "tooth_faces"), DeserializeAs(Name = "tooth_faces")]
        public List<SCToothFace> ToothFaces { get; set; }
    }
}
