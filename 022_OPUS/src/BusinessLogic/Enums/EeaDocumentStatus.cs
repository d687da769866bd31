// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum EeaDocumentStatus
    {
        Complete = 1,
        MissingFields = 2,
        Expired = 3,
        Closed = 4,
        Incomplete = 5
    }
}
