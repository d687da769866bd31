/*
 * Holds the dental treatment details as a plain data class with no logic of its own. RestSharp's
 * SerializeAs and DeserializeAs attributes map the class to "treatment_details" and each property
 * to a snake_case name, so writing and reading use the same names. Every property is settable, and
 * nothing here validates values or fills defaults.
 */
using Rallavik.EPrescription.Finnish.Commands.Archive;
using RestSharp.Deserializers;
using RestSharp.Serializers;
using System;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// The serialize and deserialize names must match, because a mismatch would write one element
    /// name and look for another when reading.
    /// </summary>
    [SerializeAs(Name = "treatment_details")]
    [DeserializeAs(Name = "treatment_details")]
    public class DentalTreatmentDetails
    {
        /// <summary>
        /// This is the only member here that is a nested SCNamedCode object rather than a string,
        /// so it is written as a child structure instead of a single text value.
        /// </summary>
        [SerializeAs(Name = "implant_extension_type")]
        [DeserializeAs(Name = "implant_extension_type")]
        public SCNamedCode ImplantExtensionType { get; set; }

        [SerializeAs(Name = "implant_size")]
        [DeserializeAs(Name = "implant_size")]
        public String ImplantSize { get; set; }

        [SerializeAs(Name = "implant_id")]
        [DeserializeAs(Name = "implant_id")]
        public string ImplantId { get; set; }

        [SerializeAs(Name = "implant_batch_id")]
        [DeserializeAs(Name = "implant_batch_id")]
        public String ImplantBatchId { get; set; }

        [SerializeAs(Name = "implant_trade_name")]
        [DeserializeAs(Name = "implant_trade_name")]
        public String ImplantTradeName { get; set; }

        [SerializeAs(Name = "implant_installation_method")]
        [DeserializeAs(Name = "implant_installation_method")]
        public String ImplantInstallationMethod { get; set; }

        [SerializeAs(Name = "prosthesis_material")]
        [DeserializeAs(Name = "prosthesis_material")]
        public String ProsthesisMaterial { get; set; }

        [SerializeAs(Name = "prosthetic_crown_type")]
        [DeserializeAs(Name = "prosthetic_crown_type")]
        public String ProstheticCrownType { get; set; }

        /// <summary>
        /// This is held as a string rather than a boolean, so this class does no parsing or
        /// checking of its value.
        /// </summary>
        [SerializeAs(Name = "replace_old_prostheses")]
        [DeserializeAs(Name = "replace_old_prostheses")]
        public String ReplaceOldProstheses { get; set; }

        [SerializeAs(Name = "patching_material")]
        [DeserializeAs(Name = "patching_material")]
        public String PatchingMaterial { get; set; }

        [SerializeAs(Name = "root_canal_filling_material")]
        [DeserializeAs(Name = "root_canal_filling_material")]
        public String RootCanalFillingMaterial { get; set; }

        [SerializeAs(Name = "dental_prosthetic_structure_type")]
        [DeserializeAs(Name = "dental_prosthetic_structure_type")]
        public String DentalProstheticStructureType { get; set; }
    }
}
