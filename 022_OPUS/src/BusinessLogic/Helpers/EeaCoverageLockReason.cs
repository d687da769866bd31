/*
 * Four reasons for a coverage lock; NoDocument, at 0, is the default value.
 */
namespace OPUS.BusinessLogic.Helpers
{
    public enum EeaCoverageLockReason
    {
        NoDocument,
        Expired,
        NotYetValid,
        MissingFields
    }
}
