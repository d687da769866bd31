using System;

// For PatientInsuranceRules: a patient's insurance as entered, each part optional (the lnkInsuranceProviderPatient
// row that PatientInsuranceAccessor.Save writes).
namespace OPUS.BusinessLogic.Entities
{
    public class PatientInsurance
    {
        public int? InsurerId { get; set; }
        public DateTime? From { get; set; }
        public DateTime? To { get; set; }
        public string PolicyNumber { get; set; }
    }
}
