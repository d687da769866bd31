// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum RemittanceResponseStatusEnum
    {
        READ = 1,
        UNREAD = 2,
        CANCELLED = 3,
        CANCELLATION = 4,
        WAITING_TO_BE_CANCELLED = 5,
        MODIFIED = 6,
        MODIFICATION = 7,
        WAITING_TO_BE_MODIFIED = 8,
        CREATED_NOT_SEND = 9,
        // 007's Journal: a reply the patient deleted has no value: the next free one.
        DeletedByPatient = 10,
        // 006's response window (stored by name, so members of their own): a response created and sent, a student's saved
        // draft, an answer or cancellation about to be sent and the referral's status once it is sent, the referral's
        // status after another kind of reply; no SQL gives them a value: the next free ones
        Created = 11,
        CreatedStu = 12,
        AnswerReady = 13,
        Answered = 14,
        CancellationReady = 15,
        CancellationSent = 16,
        Received = 17
    }
}
