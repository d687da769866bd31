// The members are those the code uses; the numbering follows first use.
namespace OPUS.BusinessLogic.Enums
{
    public enum EeaAuditAction
    {
        Created = 1,
        Changed = 2,
        Closed = 3,
        Deleted = 4,
        // new: the names 032's EeaDocumentAuditLog maps to audit events; Updated and Cancelled are the presenter's
        // Changed and Closed, Read (a document looked at) is recorded by no caller yet
        Updated = Changed,
        Cancelled = Closed,
        Read = 5
    }
}
