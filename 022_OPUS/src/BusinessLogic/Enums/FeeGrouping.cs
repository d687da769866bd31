// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum FeeGrouping
    {
        ZeroToThirty = 1,
        ThirtyOneToSixty = 2,
        SixtyOneToNinety = 3,
        Older = 4
    }
}
