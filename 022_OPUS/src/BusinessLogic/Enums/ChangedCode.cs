// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum ChangedCode
    {
        ChangedCatchmentArea = 1,
        Libretto = 2,
        ManuallyChangedAddress = 3,
        Manual = 4,
        Navet = 5
    }
}
