// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum ExternalMessageTypesEnum
    {
        APPREC_HELFO = 1,
        APPREC = 2,
        Remittance_KI = 3,
        REMITTANCE_LETTER_TO_PATIENT = 4,
        REMITTANCE_ACK = 5,
        REMITTANCE_KITH = 6,
        REMITTANCE_RESPONSE = 7,
        TREATMENT_REQUEST = 8,
        DIALOGUE_GENERAL = 9,
        TIMEBOOKING = 10,
        DIALOGUE_QUESTION = 11,
        DIALOGUE_RESPONSE = 12,
        DIALOGUE_UPDATE = 13,
        DIALOGUE_NOTE = 14,
        EGENANDELSVAR = 15,
        TIMESLOT_EXPORT = 16,
        TIMESLOT_EXPORT_RECEIPT = 17,
        TIMEREQUEST = 18,
        RemittanceResponse_KI = 19,
        RemittanceResponse_KITH = 20,
        TIMEBOOKING_RESPONSE = 21,
        TIMEBOOKING_CANCELLATION = 22,
        Recall = 23,
        Reminder = 24,
        DocumentationAid = 25,
        Unknown = 26
    }
}
