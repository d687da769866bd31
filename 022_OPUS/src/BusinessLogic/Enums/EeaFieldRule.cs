// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum EeaFieldRule
    {
        Hidden = 1,
        Optional = 2,
        Required = 3,
        NeverSent = 4
    }
}
