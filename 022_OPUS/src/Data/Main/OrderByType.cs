// The members are those the code uses; the numbering follows first use.
namespace OPUS.Data.Main
{
    public enum OrderByType
    {
        None = 0,
        Asc = 1,
        Desc = 2,
        // 032's SearchNatRegUI reads the ascending order under this name
        Ascending = Asc
    }
}
