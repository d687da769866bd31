using System;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise material dtos.
    /// </summary>
    [SerializeAs(Name = "material"), DeserializeAs(Name = "material")]
    public class SCMaterial
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public SCMaterial()
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="material">Material.</param>
        public SCMaterial(ToothAddedMaterial material)
        {
            // Same lower-cased enum name rule as the other constructors; the parameterless one
            // leaves Value null. Only a serialised name is given, so reading matches Value by
            // default naming.
            this.Value = material.ToString().ToLower();
        }

        /// <summary>
        /// Value.
        /// </summary>
        [SerializeAs(Name = "tag_to_be_removed")]
        public string Value { get; set; }
    }
}
