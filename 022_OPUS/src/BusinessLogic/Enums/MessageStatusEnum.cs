// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic
{
    public enum MessageStatusEnum
    {
        NONE = 0,
        RECEIVED = 1,
        SENT = 2,
        SEND_FAILURE = 3,
        NOT_SENT = 4,
        APPREC_OK = 5,
        APPREC_REJECTED = 6,
        SENT_APPREC_OK = 7,
        SENT_APPREC_REJECTED = 8,
        SENT_WAITING_FOR_APPREC = 9
    }
}
