// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum RemittanceServiceTypeEnum
    {
        CANCELLATION = 1,
        DELETE = 2
    }
}
