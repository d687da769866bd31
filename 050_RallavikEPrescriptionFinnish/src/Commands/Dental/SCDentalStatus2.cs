/*
 * Holds one tooth's dental status in a second shape that RestSharp maps to and from the element
 * "tooth2", using the same paired attributes as SCDentalStatus. Compared with that class, it adds
 * tooth_loss_reason and turns the single periodontal fields into a list of
 * SCPeriodontalPocketMeasurement. It gives the bite and displacement elements plural names while
 * keeping them as strings, and it replaces the prosthetic type with a list of
 * SCToothProstheticStructure. It has no crown, implant, batch or prosthetic material fields, and
 * like SCDentalStatus it has no constructor, so every list stays null until assigned.
 */
using System.Collections.Generic;
using System.Linq;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise tooth dental status dtos.
    /// They differ from the normal dental status dtos in the way the peridontal
    /// pocket measurements are handled.
    /// </summary>
    [SerializeAs(Name = "tooth2"), DeserializeAs(Name = "tooth2")]
    public class SCDentalStatus2
    {
        /// <summary>
        /// As a non-nullable int this reads 0 when never set.
        /// </summary>
        [SerializeAs(Name = "tooth_number"), DeserializeAs(Name = "tooth_number")]
        public int ToothNumber { get; set; }

        [SerializeAs(Name = "supernumerary_tooth"), DeserializeAs(Name = "supernumerary_tooth")]
        public string SupernumeraryTooth { get; set; }

        [SerializeAs(Name = "tooth_part_or_missing_part"), DeserializeAs(Name = "tooth_part_or_missing_part")]
        public string ToothPartOrMissingPart { get; set; }

        /// <summary>
        /// This field is found only in this class, and SCDentalStatus has no element for a tooth
        /// loss reason.
        /// </summary>
        [SerializeAs(Name = "tooth_loss_reason"), DeserializeAs(Name = "tooth_loss_reason")]
        public string ToothLossReason { get; set; }

        [SerializeAs(Name = "missing_tooth_additional_information"), DeserializeAs(Name = "missing_tooth_additional_information")]
        public string MissingToothAdditionalInformation { get; set; }

        [SerializeAs(Name = "development_stage"), DeserializeAs(Name = "development_stage")]
        public string DevelopmentStage { get; set; }

        [SerializeAs(Name = "erupted_through_alveole"), DeserializeAs(Name = "erupted_through_alveole")]
        public string EruptedThroughAlveole { get; set; }

        [SerializeAs(Name = "development_stage_additional_information"), DeserializeAs(Name = "development_stage_additional_information")]
        public string DevelopmentStageAdditionalInformation { get; set; }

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
        /// Each entry has its own measurement point, depth type, SCValueUnit depth and a string
        /// recession defect, so one tooth can carry several measurements.
        /// </summary>
        [SerializeAs(Name = "periodontal_pocket_measurements"), DeserializeAs(Name = "periodontal_pocket_measurements")]
        public List<SCPeriodontalPocketMeasurement> PeriodontalPocketMeasurements { get; set; }

        [SerializeAs(Name = "furcation_defect_grade"), DeserializeAs(Name = "furcation_defect_grade")]
        public string FurcationDefectGrade { get; set; }

        [SerializeAs(Name = "palpable_unerected_tooth"), DeserializeAs(Name = "palpable_unerected_tooth")]
        public string PalpableUnerectedTooth { get; set; }

        [SerializeAs(Name = "palpation_point"), DeserializeAs(Name = "palpation_point")]
        public string PalpationPoint { get; set; }

        /// <summary>
        /// The element name is plural but the value is a single string, and the class does no
        /// splitting or joining of several findings.
        /// </summary>
        [SerializeAs(Name = "bite_findings"), DeserializeAs(Name = "bite_findings")]
        public string BiteFindings { get; set; }

        [SerializeAs(Name = "tooth_displacements_and_movements"), DeserializeAs(Name = "tooth_displacements_and_movements")]
        public string ToothDisplacementsAndMovements { get; set; }

        /// <summary>
        /// This list takes the place of the single SCNamedCode prosthetic type in SCDentalStatus
        /// and stays null until assigned.
        /// </summary>
        [SerializeAs(Name = "tooth_prosthetic_structures"), DeserializeAs(Name = "tooth_prosthetic_structures")]
        public List<SCToothProstheticStructure> ToothProstheticStructures { get; set; }
    }
}
