// The patient of a KI remittance or response.
using System;

namespace OPUS.BusinessLogic.Entities
{
    [Serializable]
    public class RemittancePatient
    {
        public int ActorID { get; set; }
        public string PatientID { get; set; }
        public string PatientName { get; set; }
        public string Address { get; set; }
        public string PostalAddress { get; set; }
        public string City { get; set; }
        public string Phone1 { get; set; }
        public string Phone2 { get; set; }
        public Sex PatientSex { get; set; }
    }

    /// <summary>
    /// The patient's sex as the remittance carries it, 0, 1 or 2 (ISO 5218 numbering).
    /// </summary>
    public enum Sex
    {
        NotKnown = 0,
        Male = 1,
        Female = 2
    }
}
