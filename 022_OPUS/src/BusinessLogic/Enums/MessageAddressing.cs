// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum MessageAddressing
    {
        Private = 1,
        Service = 2,
        Original = 3
    }
}
