// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum Email_Status
    {
        Scheduled = 1,
        Sent = 2,
        All = 3,
        NotSent = 4,
        Failed = 5,
        Retrying = 6,
        Sending = 7,
        Created = 8
    }
}
