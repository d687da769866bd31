// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum DialogueStatusEnum
    {
        NOT_SET = 0,
        UNREAD = 1,
        READ = 2,
        ANSWERD = 3,
        // 007's Journal (s8): replies sent in bulk; the next free value.
        ResponseIsSentInBolk = 4
    }
}
