// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum InsuranceListSelection
    {
        Business = 1,
        Enterprise = 2,
        // 067's LoadComboBox: the Business selection under another name (the active lists of the employee's businesses)
        Active_For_Business = Business
    }
}
