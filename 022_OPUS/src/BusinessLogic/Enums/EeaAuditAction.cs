// Written from its callers: the members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum EeaAuditAction
    {
        Created = 1,
        Changed = 2,
        Closed = 3,
        Deleted = 4
    }
}
