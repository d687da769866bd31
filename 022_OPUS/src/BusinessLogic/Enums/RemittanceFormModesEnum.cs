// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum RemittanceFormModesEnum
    {
        // 007's Journal (s8): new from the auto text, cancel, view and create.
        CreateNewFromAuto = 1,
        Cancel = 2,
        ViewingOnly = 3,
        Create = 4
    }
}
