/*
 * Holds the details of one tooth prosthetic structure, read from and written to the
 * tooth_prosthetic_structure element. Each property uses the same name for serializing and
 * deserializing, so a value read from a reply can be sent back under the same element names. The
 * structure type is an SCNamedCode, and every other value is a plain string passed through without
 * parsing or checks. Sizes, flags and ids therefore keep whatever text the caller or the service
 * supplies.
 */
using Rallavik.EPrescription.Finnish.Commands.Archive;
using RestSharp.Deserializers;
using RestSharp.Serializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    [SerializeAs(Name = "tooth_prosthetic_structure")]
    [DeserializeAs(Name = "tooth_prosthetic_structure")]
    public class SCToothProstheticStructure
    {
        [SerializeAs(Name = "tooth_prosthetic_structure_type")]
        [DeserializeAs(Name = "tooth_prosthetic_structure_type")]
        public SCNamedCode ToothProstheticStructureType { get; set; }

        [SerializeAs(Name = "tooth_crown_type")]
        [DeserializeAs(Name = "tooth_crown_type")]
        public string ToothCrownType { get; set; }

        [SerializeAs(Name = "bone_amount_around_implants_neck")]
        [DeserializeAs(Name = "bone_amount_around_implants_neck")]
        public string BoneAmountAroundImplantsNeck { get; set; }

        [SerializeAs(Name = "peri_implantitis")]
        [DeserializeAs(Name = "peri_implantitis")]
        public string PeriImplantitis { get; set; }
        
        [SerializeAs(Name = "increased_movement")]
        [DeserializeAs(Name = "increased_movement")]
        public string IncreasedMovement { get; set; }

        [SerializeAs(Name = "implant_id")]
        [DeserializeAs(Name = "implant_id")]
        public string ImplantId { get; set; }

        [SerializeAs(Name = "implant_id_root")]
        [DeserializeAs(Name = "implant_id_root")]
        public string ImplantIdRoot { get; set; }

        [SerializeAs(Name = "batch_id")]
        [DeserializeAs(Name = "batch_id")]
        public string BatchId { get; set; }

        [SerializeAs(Name = "batch_id_root")]
        [DeserializeAs(Name = "batch_id_root")]
        public string BatchIdRoot { get; set; }

        [SerializeAs(Name = "implant_size")]
        [DeserializeAs(Name = "implant_size")]
        public string ImplantSize { get; set; }

        [SerializeAs(Name = "prosthetic_structure_material")]
        [DeserializeAs(Name = "prosthetic_structure_material")]
        public string ProstheticStructureMaterial { get; set; }

        [SerializeAs(Name = "implant_trade_name")]
        [DeserializeAs(Name = "implant_trade_name")]
        public string ImplantTradeName { get; set; }

        [SerializeAs(Name = "implant_installation_method")]
        [DeserializeAs(Name = "implant_installation_method")]
        public string ImplantInstallationMethod { get; set; }

        [SerializeAs(Name = "implant_treatment_reason")]
        [DeserializeAs(Name = "implant_treatment_reason")]
        public string ImplantTreatmentReason { get; set; }

        [SerializeAs(Name = "implant_treatment_reason_other")]
        [DeserializeAs(Name = "implant_treatment_reason_other")]
        public string ImplantTreatmentReasonOther { get; set; }

        [SerializeAs(Name = "prosthetic_treatment_type")]
        [DeserializeAs(Name = "prosthetic_treatment_type")]
        public string ProstheticTreatmentType { get; set; }

        [SerializeAs(Name = "transplant_method_type")]
        [DeserializeAs(Name = "transplant_method_type")]
        public string TransplantMethodType { get; set; }

        [SerializeAs(Name = "transplant_method_trade_name")]
        [DeserializeAs(Name = "transplant_method_trade_name")]
        public string TransplantMethodTradeName { get; set; }
    }
}
