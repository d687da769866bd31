// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic
{
    public enum RemittanceStatusEnum
    {
        NOT_SET = 0,
        REQUESTED = 1,
        CANCELLATION = 2,
        UNREAD = 3,
        WAITING_FOR_THERAPY_PLANNING = 4,
        UNDER_TREATMENT = 5,
        READ = 6,
        WAITING_FOR_REMITTANCE_RESPONSE = 7,
        REMITTANCE_RESPONSE_RECEIVED = 8,
        WAITING_FOR_PATIENT_TREATMENT = 9,
        TREATMENT_COMPLETE = 10,
        CANCELLED = 11,
        WAITING_TO_BE_CANCELLED = 12,
        CREATED_NOT_SEND = 13,
        REFUSED = 14,
        QUEUED = 15,
        ALLOCATED = 16,
        // new: 055's SchedulerUI.OpenNewBooking marks the patient's received referral resolved once a booking on or after
        // its date is made (the status is stored by name; 17 is the next free number)
        Resolved = 17,
        // 007's Journal: a referral the patient deleted: the next free number.
        DeletedByPatient = 18
    }
}
