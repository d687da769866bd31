using System;
using System.Collections.Generic;
using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise dental status tooth face findings.
    /// </summary>
    [SerializeAs(Name = "tooth_face_finding"), DeserializeAs(Name = "tooth_face_finding")]
    public class SCToothFaceFinding
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public SCToothFaceFinding()
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="surface">Surface.</param>
        public SCToothFaceFinding(ToothSurface surface)
        {
            // The enum member name in lower case. An enum value that is not a named member becomes
            // its number as text.
            this.Surface = surface.ToString().ToLower();
            // Starts empty so added materials can be appended without a null check.
            this.ToothAddedMaterials = new List<SCToothAddedMaterial>();
            // Only the gingival interface and caries get the default "0". Secondary caries,
            // progression, activity and additional information stay null, as do all members after
            // the parameterless constructor.
            this.GingivalInterface = "0";
            this.Caries = "0";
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

        /// <summary>
        /// Caries.
        /// </summary>
        [SerializeAs(Name = "caries"), DeserializeAs(Name = "caries")]
        public string Caries { get; set; }

        /// <summary>
        /// Secondary caries.
        /// </summary>
        [SerializeAs(Name = "secondary_caries"), DeserializeAs(Name = "secondary_caries")]
        public string SecondaryCaries { get; set; }

        /// <summary>
        /// Caries progression.
        /// </summary>
        [SerializeAs(Name = "caries_progression"), DeserializeAs(Name = "caries_progression")]
        public string CariesProgression { get; set; }

        /// <summary>
        /// Caries activity.
        /// </summary>
        [SerializeAs(Name = "caries_activity"), DeserializeAs(Name = "caries_activity")]
        public string CariesActivity { get; set; }

        /// <summary>
        /// Caries additional information.
        /// </summary>
        [SerializeAs(Name = "caries_additional_information"), DeserializeAs(Name = "caries_additional_information")]
        public string CariesAdditionalInformation { get; set; }

        /// <summary>
        /// Tooth added materials.
        /// </summary>
        [SerializeAs(Name = "tooth_added_materials"), DeserializeAs(Name = "tooth_added_materials")]
        public List<SCToothAddedMaterial> ToothAddedMaterials { get; set; }
    }
}
