/*
 * Checks a patient insurance entry, which may be left completely empty. Validate reports only the
 * first problem it finds: missing insurer, then missing From, then To before From.
 */
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Helpers
{
    public static class PatientInsuranceRules
    {
        // An insurance without insurer, dates and policy number counts as empty.
        public static bool IsEmpty(PatientInsurance insurance)
        {
            return !insurance.InsurerId.HasValue && !insurance.From.HasValue && !insurance.To.HasValue &&
                   string.IsNullOrWhiteSpace(insurance.PolicyNumber);
        }

        public static PatientInsuranceError Validate(PatientInsurance insurance)
        {
            // A fully blank insurance passes, so the entry can be left unused.
            if (IsEmpty(insurance))
            {
                return PatientInsuranceError.None;
            }

            if (!insurance.InsurerId.HasValue)
            {
                return PatientInsuranceError.InsurerRequired;
            }

            if (!insurance.From.HasValue)
            {
                return PatientInsuranceError.FromRequired;
            }

            // Only the dates are compared, so From and To on the same day is valid even when To
            // has an earlier time of day.
            if (insurance.To.HasValue && insurance.To.Value.Date < insurance.From.Value.Date)
            {
                return PatientInsuranceError.ToBeforeFrom;
            }

            return PatientInsuranceError.None;
        }
    }
}
