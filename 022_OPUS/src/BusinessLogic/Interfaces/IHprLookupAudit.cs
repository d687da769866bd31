/*
 * Takes one HprLookupAttempt per call and returns nothing to the caller.
 */
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Interfaces
{
    public interface IHprLookupAudit
    {
        void Record(HprLookupAttempt attempt);
    }
}
