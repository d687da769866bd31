/*
 * Builds an approved validation result for a treatment for which no compensation is to be
 * requested, zeroing every compensation amount while keeping the record ID and reference price.
 */
using OPUS.BusinessLogic.Entities.Sjukra;

namespace OPUS.BusinessLogic.Adapters
{
    public static class SjukraTreatmentAdapter
    {
        public static SjukraValidationResult CreateUncompensated(SjukraTreatment treatment)
        {
            // Adjustment is flagged only when both the treatment's percentage and its requested
            // compensation are zero, and a null CompensationCategory gives an empty group string.
            SjukraValidationResult retVal = new SjukraValidationResult
            {
                ApprovalTreatmentPrice = treatment.SjukraReferencePrice,
                ApprovedAmount = 0,
                CompensationAdjustmentNeeded = treatment.CompensationPercentage == 0 && treatment.RequestedCompensation == 0,
                CompensationGroupForTreatment = treatment.CompensationCategory?.ToString() ?? "",
                CompensationPercentage = 0,
                CompenstaionMotivation = "The dentist specified that no compensation should be requested.",
                IsApproved = true,
                PatientClass = "",
                RecordId = treatment.RecordId,
                SpecialistReimbursement = 0
            };
            return retVal;
        }
    }
}
