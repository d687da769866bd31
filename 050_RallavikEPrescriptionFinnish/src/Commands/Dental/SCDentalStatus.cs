/*
 * Holds one tooth's dental status as a data-only object that RestSharp maps to and from an element
 * named "tooth". Each property carries a SerializeAs and a DeserializeAs attribute with the same
 * snake_case name, so the object has the same shape in both directions. Most values are plain
 * strings, and the rest are lists of the nested finding classes or single SCValueUnit and
 * SCNamedCode values. There is no constructor, so every list stays null until the caller assigns
 * one. SCProstheticStructureTooth uses the same element name "tooth", so that name alone does not
 * tell the two classes apart.
 */
using System.Collections.Generic;
using RestSharp.Serializers;
using RestSharp.Deserializers;
using Rallavik.EPrescription.Finnish.Commands.Archive;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise tooth dental statuses.
    /// </summary>
    [SerializeAs(Name = "tooth"), DeserializeAs(Name = "tooth")]
    public class SCDentalStatus
    {
        /// <summary>
        /// This is a non-nullable int, so it reads 0 when never set, and an unset number looks the
        /// same as tooth 0.
        /// </summary>
        [SerializeAs(Name = "tooth_number"), DeserializeAs(Name = "tooth_number")]
        public int ToothNumber { get; set; }

        [SerializeAs(Name = "supernumerary_tooth"), DeserializeAs(Name = "supernumerary_tooth")]
        public string SupernumeraryTooth { get; set; }

        /// <summary>
        /// Every string field is passed through exactly as set, and the class does no checking of
        /// codes or values.
        /// </summary>
        [SerializeAs(Name = "tooth_part_or_missing_part"), DeserializeAs(Name = "tooth_part_or_missing_part")]
        public string ToothPartOrMissingPart { get; set; }

        [SerializeAs(Name = "missing_tooth_additional_information"), DeserializeAs(Name = "missing_tooth_additional_information")]
        public string MissingToothAdditionalInformation { get; set; }

        [SerializeAs(Name = "development_stage"), DeserializeAs(Name = "development_stage")]
        public string DevelopmentStage { get; set; }

        [SerializeAs(Name = "erupted_through_alveole"), DeserializeAs(Name = "erupted_through_alveole")]
        public string EruptedThroughAlveole { get; set; }

        [SerializeAs(Name = "development_stage_additional_information"), DeserializeAs(Name = "development_stage_additional_information")]
        public string DevelopmentStageAdditionalInformation { get; set; }

        /// <summary>
        /// Tooth inner materials, observations, face findings and gingival findings use the same
        /// nested classes as SCDentalStatus2, so changing one of those classes changes both tooth
        /// shapes.
        /// </summary>
        [SerializeAs(Name = "tooth_developmental_disorders"), DeserializeAs(Name = "tooth_developmental_disorders")]
        public List<SCToothDevelopmentalDisorder> ToothDevelopmentalDisorders { get; set; }

        [SerializeAs(Name = "tooth_inner_materials"), DeserializeAs(Name = "tooth_inner_materials")]
        public List<SCToothInnerMaterial> ToothInnerMaterials { get; set; }

        [SerializeAs(Name = "tooth_observation_and_findings"), DeserializeAs(Name = "tooth_observation_and_findings")]
        public List<SCToothObservationAndFinding> ToothObservationAndFindings { get; set; }

        [SerializeAs(Name = "tooth_face_findings"), DeserializeAs(Name = "tooth_face_findings")]
        public List<SCToothFaceFinding> ToothFaceFindings { get; set; }

        [SerializeAs(Name = "gingival_findings"), DeserializeAs(Name = "gingival_findings")]
        public List<SCGingivalFinding> GingivalFindings { get; set; }

        /// <summary>
        /// This field, the depth type and the depth together describe only one pocket measurement
        /// per tooth, while SCDentalStatus2 holds a list of SCPeriodontalPocketMeasurement instead.
        /// </summary>
        [SerializeAs(Name = "periodontal_pocket_measurement_point"), DeserializeAs(Name = "periodontal_pocket_measurement_point")]
        public string PeriodontalPocketMeasurementPoint { get; set; }

        [SerializeAs(Name = "periodontal_pocket_depth_type"), DeserializeAs(Name = "periodontal_pocket_depth_type")]
        public string PeriodontalPocketDepthType { get; set; }

        [SerializeAs(Name = "periodontal_pocket_depth"), DeserializeAs(Name = "periodontal_pocket_depth")]
        public SCValueUnit PeriodontalPocketDepth { get; set; }

        /// <summary>
        /// Here the recession defect is an SCValueUnit, but in SCPeriodontalPocketMeasurement it is
        /// a plain string, so a value cannot be copied between the two shapes without converting
        /// it.
        /// </summary>
        [SerializeAs(Name = "gingival_recession_defect"), DeserializeAs(Name = "gingival_recession_defect")]
        public SCValueUnit GingivalRecessionDefect { get; set; }

        [SerializeAs(Name = "furcation_defect_grade"), DeserializeAs(Name = "furcation_defect_grade")]
        public string FurcationDefectGrade { get; set; }

        [SerializeAs(Name = "palpable_unerected_tooth"), DeserializeAs(Name = "palpable_unerected_tooth")]
        public string PalpableUnerectedTooth { get; set; }

        [SerializeAs(Name = "palpation_point"), DeserializeAs(Name = "palpation_point")]
        public string PalpationPoint { get; set; }

        [SerializeAs(Name = "bite_finding"), DeserializeAs(Name = "bite_finding")]
        public string BiteFinding { get; set; }

        [SerializeAs(Name = "tooth_displacement_and_movement"), DeserializeAs(Name = "tooth_displacement_and_movement")]
        public string ToothDisplacementAndMovement { get; set; }

        /// <summary>
        /// The prosthetic structure type is a single SCNamedCode here, while SCDentalStatus2 holds
        /// a list of SCToothProstheticStructure in its place.
        /// </summary>
        [SerializeAs(Name = "tooth_prosthetic_structure_type"), DeserializeAs(Name = "tooth_prosthetic_structure_type")]
        public SCNamedCode ToothProstheticStructureType { get; set; }

        /// <summary>
        /// The crown, implant, batch and prosthetic material fields from here down have no
        /// counterpart in SCDentalStatus2, so their data is lost when a status is mapped into that
        /// shape.
        /// </summary>
        [SerializeAs(Name = "tooth_crown_type"), DeserializeAs(Name = "tooth_crown_type")]
        public string ToothCrownType { get; set; }

        [SerializeAs(Name = "bone_amount_around_implants_neck"), DeserializeAs(Name = "bone_amount_around_implants_neck")]
        public string BoneAmountAroundImplantsNeck { get; set; }

        [SerializeAs(Name = "peri_implantitis"), DeserializeAs(Name = "peri_implantitis")]
        public string PeriImplantitis { get; set; }

        [SerializeAs(Name = "increased_movement"), DeserializeAs(Name = "increased_movement")]
        public string IncreasedMovement { get; set; }

        [SerializeAs(Name = "implant_id"), DeserializeAs(Name = "implant_id")]
        public string ImplantId { get; set; }

        [SerializeAs(Name = "batch_id"), DeserializeAs(Name = "batch_id")]
        public string BatchId { get; set; }

        [SerializeAs(Name = "implant_size"), DeserializeAs(Name = "implant_size")]
        public string ImplantSize { get; set; }

        [SerializeAs(Name = "prosthetic_stucture_material"), DeserializeAs(Name = "prosthetic_stucture_material")]
        public string ProstheticStuctureMaterial { get; set; }
    }
}
