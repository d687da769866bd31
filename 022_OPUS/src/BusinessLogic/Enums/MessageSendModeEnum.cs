// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum MessageSendModeEnum
    {
        SEND_INTERNALLY = 1,
        SEND_GALBEMEX = 2
    }
}
