// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum DialogueStatusEnum
    {
        NOT_SET = 0,
        UNREAD = 1,
        READ = 2,
        ANSWERD = 3,
        // A dialogue saved as a draft (006's DialogueUIController); stored by name, the next free value
        Editing = 4,
        // 007's Journal: replies sent in bulk; a value clear of the other helpers' (Editing 4).
        ResponseIsSentInBolk = 5
    }
}
