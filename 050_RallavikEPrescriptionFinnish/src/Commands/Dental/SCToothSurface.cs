using System;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise tooth surface dtos.
    /// </summary>
    [SerializeAs(Name = "surface"), DeserializeAs(Name = "surface")]
    public class SCToothSurface
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public SCToothSurface()
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="toothSurface">Tooth surface.</param>
        public SCToothSurface(ToothSurface toothSurface)
        {
            // Same members and defaults as SCToothFace, but serialised under "surface", which is
            // also the element name of its Surface member.
            this.Surface = toothSurface.ToString().ToLower();
            // Set to "0" here, while a parameterless instance leaves it null, so the two
            // constructors produce different output.
            this.GingivalInterface = "0";
        }

        /// <summary>
        /// Surface.
        /// </summary>
        [SerializeAs(Name = "surface"), DeserializeAs(Name = "surface")]
        public string Surface { get; set; }

        /// <summary>
        /// Gingival interface.
        /// </summary>
        [SerializeAs(Name = "gingival_interface"), DeserializeAs(Name = "gingival_interface")]
        public string GingivalInterface { get; set; }
    }
}
