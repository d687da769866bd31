// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum EeaDocumentStatus
    {
        Complete = 1,
        MissingFields = 2,
        Expired = 3,
        Closed = 4,
        Incomplete = 5,
        // new: the statuses 032's frmForeignSocialSecurity shows as waiting (EeaRules.GetStatus gives neither yet)
        Checking = 6,
        Pending = 7
    }
}
