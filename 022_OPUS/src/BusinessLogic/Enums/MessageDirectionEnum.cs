// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic
{
    public enum MessageDirectionEnum
    {
        I = 1,
        O = 2,
        Incoming = 3
    }
}
