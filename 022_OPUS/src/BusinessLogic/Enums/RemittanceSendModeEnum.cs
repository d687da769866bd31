// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum RemittanceSendModeEnum
    {
        INTERNAL = 1,
        GALBEMEX = 2,
        LIBRETTO = 3
    }
}
