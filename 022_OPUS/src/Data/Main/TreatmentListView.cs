// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum TreatmentListView
    {
        AccessibleFor = 1,
        OwnedBy = 2
    }
}
