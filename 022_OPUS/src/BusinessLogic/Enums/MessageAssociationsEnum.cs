// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum MessageAssociationsEnum
    {
        ORIGINAL = 1,
        CC = 2
    }
}
