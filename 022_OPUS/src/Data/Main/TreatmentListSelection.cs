// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum TreatmentListSelection
    {
        All = 1,
        Enterprise = 2,
        Business = 3,
        Employee = 4
    }
}
