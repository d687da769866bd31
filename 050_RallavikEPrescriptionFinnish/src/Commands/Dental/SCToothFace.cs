using System;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise tooth faces.
    /// </summary>
    [SerializeAs(Name = "tooth_face"), DeserializeAs(Name = "tooth_face")]
    public class SCToothFace
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public SCToothFace()
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="toothSurface">Tooth surface.</param>
        public SCToothFace(ToothSurface toothSurface)
        {
            // The enum member name in lower case, as in the other constructors here.
            this.Surface = toothSurface.ToString().ToLower();
            // Defaults to "0"; the parameterless constructor leaves it null. SCToothSurface holds
            // the same pair under the element name "surface".
            this.GingivalInterface = "0";
        }

        [SerializeAs(Name = "surface"), DeserializeAs(Name = "surface")]
        public string Surface { get; set; }

        [SerializeAs(Name = "gingival_interface"), DeserializeAs(Name = "gingival_interface")]
        public string GingivalInterface { get; set; }
    }
}
