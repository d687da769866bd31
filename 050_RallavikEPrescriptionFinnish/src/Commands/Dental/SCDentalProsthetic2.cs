/*
 * Holds one dental prosthetic record as plain settable properties, which RestSharp's serializer
 * and deserializer map to and from the names given in the attributes, such as dental_prosthetic2
 * and prosthetic_id. No logic runs here, so values pass through exactly as they are set.
 */
using System.Collections.Generic;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// Both directions use the same name, so a record that is read in keeps its element name when
    /// it is written back.
    /// </summary>
    [RestSharp.Serializers.SerializeAs(Name="dental_prosthetic2")]
    [RestSharp.Deserializers.DeserializeAs(Name = "dental_prosthetic2")]
    public class SCDentalProsthetic2
    {
        [RestSharp.Serializers.SerializeAs(Name = "prosthetic_id")]
        [RestSharp.Deserializers.DeserializeAs(Name = "prosthetic_id")]
        public string ProstheticId { get; set; }
        [RestSharp.Serializers.SerializeAs(Name = "location")]
        [RestSharp.Deserializers.DeserializeAs(Name = "location")]
        public string Location { get; set; }
        [RestSharp.Serializers.SerializeAs(Name = "structure_type")]
        [RestSharp.Deserializers.DeserializeAs(Name = "structure_type")]
        public Archive.SCNamedCode StructureType { get; set; }
        [RestSharp.Serializers.SerializeAs(Name = "partial_prosthesis_type")]
        [RestSharp.Deserializers.DeserializeAs(Name = "partial_prosthesis_type")]
        public string PartialProsthesisType { get; set; }
        /// <summary>
        /// Teeth has no initialiser, so it stays null until a caller or the deserializer sets it.
        /// </summary>
        [RestSharp.Serializers.SerializeAs(Name = "teeth")]
        [RestSharp.Deserializers.DeserializeAs(Name = "teeth")]
        public List<SCProstheticStructureTooth> Teeth { get; set; }
        [RestSharp.Serializers.SerializeAs(Name = "additional_info")]
        [RestSharp.Deserializers.DeserializeAs(Name = "additional_info")]
        public string AdditionalInfo { get; set; }
        /// <summary>
        /// The installation time is kept as a string, so no date parsing or format check happens
        /// here.
        /// </summary>
        [RestSharp.Serializers.SerializeAs(Name = "installation_time")]
        [RestSharp.Deserializers.DeserializeAs(Name = "installation_time")]
        public string InstallationTime { get; set; }
        /// <summary>
        /// Removed is a string rather than a bool, and whatever text is deserialized is stored
        /// unchanged.
        /// </summary>
        [RestSharp.Serializers.SerializeAs(Name = "removed")]
        [RestSharp.Deserializers.DeserializeAs(Name = "removed")]
        public string Removed { get; set; }
    }
}
