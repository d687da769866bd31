// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic
{
    public enum MessageRoutingTypeEnum
    {
        EXTERNAL = 1,
        INTERNAL = 2
    }
}
