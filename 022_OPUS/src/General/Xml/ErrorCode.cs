// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.General.Xml
{
    public enum ErrorCode
    {
        ToStrin = 1,
        MissingClinicNumber = 2,
        WrongPreAssessmentSerialNumber = 3,
        MissingPatientCategory = 4,
        MissingAccountNumber = 5,
        MissingCostCenter = 6,
        MissingOrganisationNumber = 7,
        General = 8,
        MissingTreatmentRows = 9,
        MissingInvoiceNoFromPatientJournal = 10,
        MissingCountyForPatient = 11,
        MismatchingCountyForPatient = 12,
        MissingMunterClinicId = 13,
        MissingEmployeePersonalNo = 14,
        PatientFeeParsingFailed = 15,
        MissingPatientPersonalNo = 16,
        MissingDentistHSAId = 17,
        UnableToSetVisitType = 18,
        ExemptionCardNoExceeded = 19
    }
}
