/*
 * Carries one Sjukra validation outcome for a record: approval, amounts, compensation data and any
 * specialist reimbursement.
 */
namespace OPUS.BusinessLogic.Entities.Sjukra
{
    public class SjukraValidationResult
    {
        public int ApprovalTreatmentPrice { get; set; }
        public int ApprovedAmount { get; set; }
        public bool CompensationAdjustmentNeeded { get; set; }
        public string CompensationGroupForTreatment { get; set; }
        public string CompenstaionMotivation { get; set; }
        public bool IsApproved { get; set; }

        public bool IsGrantedSpecialistCompenstaion
        {
            get
            {
                // True only when SpecialistReimbursement has a value above zero; null, 0 or a
                // negative amount give false.
                return SpecialistReimbursement != null && ((int)SpecialistReimbursement) > 0;
            }
        }

        public string PatientClass { get; set; }
        public int RecordId { get; set; }
        public int? SpecialistReimbursement { get; set; }
        public int CompensationPercentage { get; set; }
    }
}
