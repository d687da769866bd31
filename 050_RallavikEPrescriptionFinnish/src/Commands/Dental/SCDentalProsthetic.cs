/*
 * Describes one dental prosthetic as a RestSharp-mapped data class under the "prosthetic" name,
 * with matching snake_case names for writing and reading on every property. It groups a nested
 * structure-type code and a list of teeth with plain text fields.
 */
using Rallavik.EPrescription.Finnish.Commands.Archive;
using RestSharp.Deserializers;
using RestSharp.Serializers;
using System;
using System.Collections.Generic;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    [SerializeAs(Name = "prosthetic")]
    [DeserializeAs(Name = "prosthetic")]
    public class SCDentalProsthetic
    {
        [SerializeAs(Name = "prosthetic_id")]
        [DeserializeAs(Name = "prosthetic_id")]
        public String ProstheticId { get; set; }

        [SerializeAs(Name = "location")]
        [DeserializeAs(Name = "location")]
        public String Location { get; set; }

        [SerializeAs(Name = "structure_type")]
        [DeserializeAs(Name = "structure_type")]
        public SCNamedCode StructureType { get; set; }

        [SerializeAs(Name = "partial_prosthesis_type")]
        [DeserializeAs(Name = "partial_prosthesis_type")]
        public String PartialProsthesisType { get; set; }

        /// <summary>
        /// This is a list of nested SCProstheticStructureTooth objects, each written and read under
        /// the "teeth" name.
        /// </summary>
        [SerializeAs(Name = "teeth")]
        [DeserializeAs(Name = "teeth")]
        public List<SCProstheticStructureTooth> Teeth { get; set; }

        [SerializeAs(Name = "additional_info")]
        [DeserializeAs(Name = "additional_info")]
        public String AdditionalInfo { get; set; }

    }
}
