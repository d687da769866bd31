// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum PriceListSelection
    {
        Business = 1,
        Enterprise = 2
    }
}
