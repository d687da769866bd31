// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum DialogueFormModesEnum
    {
        NEW = 1,
        SAVED_NOT_SEND = 2,
        NEW_ANSER = 3,
        ANSWER = 4,
        // The form modes of 006's DialogueUIController/frmDialogue (another version's names): a new dialogue, a saved one
        // not sent, a reply (answers the parent) and a forward (a new message referring to the parent) send as the modes
        // above; viewing a sent or received dialogue (Edit) and the FM update dialogue (Update) are modes of their own.
        New = NEW,
        SavedDialogue = SAVED_NOT_SEND,
        Reply = ANSWER,
        Forward = NEW_ANSER,
        Edit = 5,
        Update = 6,
        // 007's Journal: the message view and the sent-in view; values clear of the other helpers' (Edit 5, Update 6).
        MessagesView = 7,
        SentInMessagesView = 8,
        // 006's message centre (frmMessageCentral.MessageActions): viewing a dialogue read-only, a saved one, a reply to a received one
        Readonly = Edit,
        Saved = SavedDialogue,
        Response = Reply
    }
}
