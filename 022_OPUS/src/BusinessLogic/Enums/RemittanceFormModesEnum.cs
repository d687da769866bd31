// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum RemittanceFormModesEnum
    {
        // 007's Journal: new from the auto text, cancel, view and create.
        CreateNewFromAuto = 1,
        Cancel = 2,
        ViewingOnly = 3,
        Create = 4,
        // 006's treatment request window and its controller (another version's names for the modes 007's Journal posts):
        // the new request (CreateNew, New) and the read-only view that prints and registers (Untitled, Edit)
        CreateNew = Create,
        New = Create,
        Untitled = ViewingOnly,
        Edit = ViewingOnly,
        // 006's remittance window (another version's modes): the read-only view from the message centre, registering a
        // received referral, updating one, sending a saved draft; the next free values
        ReadFromMessageCentral = 5,
        Register = 6,
        Update = 7,
        EditSavedMessage = 8
    }
}
