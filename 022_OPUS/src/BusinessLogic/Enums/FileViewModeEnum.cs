// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum FileViewModeEnum
    {
        READONLY = 1,
        EDIT = 2
    }
}
