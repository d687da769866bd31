// A medication listed in a remittance or response (KITH InfItem); an unstructured list is kept as one text.
using System;

namespace OPUS.BusinessLogic.Entities
{
    [Serializable]
    public class Medication
    {
        public string Name { get; set; }
        public string Form { get; set; }
        public string Status { get; set; }
        public string Unit { get; set; }
        public string Dosage { get; set; }
        public string Strenght { get; set; }
        public string PharmaceuticalsUnstructured { get; set; }
        public string UsageArea { get; set; }
        // Set by 006 ctrlPharmaceutical/ctrlRemittance beside the other fields (empty there).
        public string Requirement { get; set; }
        public DateTime? DiscontinuationDate { get; set; }
    }
}
