/*
 * Describes one material inside a tooth, with a root canal filling type and filling material, as
 * three strings under the element "tooth_inner_material", and both tooth status classes hold lists
 * of it.
 */
using RestSharp.Serializers;
using RestSharp.Deserializers;


namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise tooth inner materials.
    /// </summary>
    [SerializeAs(Name = "tooth_inner_material"), DeserializeAs(Name = "tooth_inner_material")]
    public class SCToothInnerMaterial
    {
        [SerializeAs(Name = "material"), DeserializeAs(Name = "material")]
        public string Material { get; set; }

        /// <summary>
        /// The class does not check that the root canal fields agree with Material, and each string
        /// is passed through as set.
        /// </summary>
        [SerializeAs(Name = "root_canal_filling_type"), DeserializeAs(Name = "root_canal_filling_type")]
        public string RootCanalFillingType { get; set; }

        [SerializeAs(Name = "root_canal_filling_material"), DeserializeAs(Name = "root_canal_filling_material")]
        public string RootCanalFillingMaterial { get; set; }
    }
}
