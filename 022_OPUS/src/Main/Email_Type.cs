// The members are those the code uses; the numbering follows first use.
namespace OPUS.Main
{
    public enum Email_Type
    {
        Test = 1,
        General = 2,
        All = 3,
        Recall = 4,
        Scheduler = 5
    }
}
