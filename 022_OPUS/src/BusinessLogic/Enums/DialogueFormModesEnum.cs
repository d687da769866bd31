// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum DialogueFormModesEnum
    {
        NEW = 1,
        SAVED_NOT_SEND = 2,
        NEW_ANSER = 3,
        ANSWER = 4,
        // 007's Journal (s8): the message view and the sent-in view; the next free values.
        MessagesView = 5,
        SentInMessagesView = 6
    }
}
