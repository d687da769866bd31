using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Helpers
{
    // Why the coverage lock hits, and the document it concerns.
    public class EeaCoverageLock
    {
        /// <summary>
        /// Document is null when Reason is NoDocument.
        /// </summary>
        public EeaCoverageLockReason Reason { get; set; }
        public EeaDocument Document { get; set; }
    }
}
