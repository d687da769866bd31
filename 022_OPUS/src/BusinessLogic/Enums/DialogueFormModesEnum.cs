// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum DialogueFormModesEnum
    {
        NEW = 1,
        SAVED_NOT_SEND = 2,
        NEW_ANSER = 3,
        ANSWER = 4,
        // 007's Journal (s8): the message view and the sent-in view; values clear of the other helpers' (Edit 5, Update 6, s8).
        MessagesView = 7,
        SentInMessagesView = 8
    }
}
