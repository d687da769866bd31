using RestSharp.Serializers;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands.Dental
{
    /// <summary>
    /// This class is used to serialise/deserialise tooth periodontal pocket measurements as is
    /// required by the second version of the tooth dental status endpoint.
    /// </summary>
    [SerializeAs(Name = "periodontal_pocket_measurement"), DeserializeAs(Name = "periodontal_pocket_measurement")]
    public class SCPeriodontalPocketMeasurement
    {
        /// <summary>
        /// One entry per measurement point, listed under SCDentalStatus2.
        /// </summary>
        [SerializeAs(Name = "periodontal_pocket_measurement_point"), DeserializeAs(Name = "periodontal_pocket_measurement_point")]
        public string PeriodontalPocketMeasurementPoint { get; set; }

        [SerializeAs(Name = "periodontal_pocket_depth_type"), DeserializeAs(Name = "periodontal_pocket_depth_type")]
        public string PeriodontalPocketDepthType { get; set; }

        [SerializeAs(Name = "periodontal_pocket_depth"), DeserializeAs(Name = "periodontal_pocket_depth")]
        public SCValueUnit PeriodontalPocketDepth { get; set; }

        /// <summary>
        /// A plain string here, whereas SCDentalStatus sends recession as an SCValueUnit with value
        /// and unit.
        /// </summary>
        [SerializeAs(Name = "gingival_recession_defect"), DeserializeAs(Name = "gingival_recession_defect")]
        public string GingivalRecessionDefect { get; set; }
    }
}
