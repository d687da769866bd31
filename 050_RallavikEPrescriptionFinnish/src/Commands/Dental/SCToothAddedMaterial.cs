using System;
using System.Collections.Generic;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise added material dtos.
    /// </summary>
    [SerializeAs(Name = "tooth_added_material"), DeserializeAs(Name = "tooth_added_material")]
    public class SCToothAddedMaterial
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public SCToothAddedMaterial()
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="purpose">Purpose.</param>
        public SCToothAddedMaterial(ToothAddedMaterialPurpose purpose)
        {
            // The enum member name is sent in lower case. A value that is not a named member
            // becomes its number as text.
            this.Purpose = purpose.ToString().ToLower();
            // Starts empty so materials can be added directly. The parameterless constructor
            // leaves both Purpose and Materials null.
            this.Materials = new List<SCMaterial>();
        }

        /// <summary>
        /// Purpose.
        /// </summary>
        [SerializeAs(Name = "purpose"), DeserializeAs(Name = "purpose")]
        public string Purpose { get; set; }

        /// <summary>
        /// Materials.
        /// </summary>
        [SerializeAs(Name = "materials"), DeserializeAs(Name = "materials")]
        public List<SCMaterial> Materials { get; set; }
    }
}
