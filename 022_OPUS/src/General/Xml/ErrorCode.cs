// The members are those the code uses; the numbering follows first use.
namespace OPUS.General.Xml
{
    /// <summary>
    /// There is no member for 0, so default(ErrorCode), or any zeroed field, matches no name here;
    /// codes run from 1 to 18 with no repeats.
    /// </summary>
    public enum ErrorCode
    {
        MissingClinicNumber = 1,
        WrongPreAssessmentSerialNumber = 2,
        MissingPatientCategory = 3,
        MissingAccountNumber = 4,
        MissingCostCenter = 5,
        MissingOrganisationNumber = 6,
        /// <summary>
        /// General sits among the specific codes at 7, so a catch-all check must compare with
        /// General rather than with a range.
        /// </summary>
        General = 7,
        MissingTreatmentRows = 8,
        MissingInvoiceNoFromPatientJournal = 9,
        MissingCountyForPatient = 10,
        MismatchingCountyForPatient = 11,
        MissingMunterClinicId = 12,
        MissingEmployeePersonalNo = 13,
        PatientFeeParsingFailed = 14,
        MissingPatientPersonalNo = 15,
        MissingDentistHSAId = 16,
        UnableToSetVisitType = 17,
        ExemptionCardNoExceeded = 18
    }
}
