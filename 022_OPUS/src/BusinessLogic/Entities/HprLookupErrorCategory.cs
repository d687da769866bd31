// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Entities
{
    public enum HprLookupErrorCategory
    {
        Unknown = 0,
        Connectivity = 1,
        Authentication = 2,
        RateLimited = 3,
        ServerError = 4,
        Configuration = 5
    }
}
