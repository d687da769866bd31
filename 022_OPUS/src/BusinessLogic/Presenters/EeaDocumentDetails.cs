using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Presenters
{
    /// <summary>
    /// What the detail dialog knows about the open row, sorted out of the document plus the facts
    /// around it. ReadOnly is the one that gets acted on – a closed record is kept, never edited —
    /// so it lives here rather than being re-derived in the dialog where a test cannot reach it.
    /// </summary>
    public class EeaDocumentDetails
    {
        /// <summary>
        /// Must be set before ReadOnly is read, since ReadOnly dereferences it.
        /// </summary>
        public EeaDocument Document { get; set; }

        /// <summary>
        /// Whether this record is the one telling the card's validity.
        /// </summary>
        public bool IsCurrent { get; set; }

        /// <summary>
        /// Offered only where the record would actually change.
        /// </summary>
        public bool CanSetCurrent { get; set; }

        /// <summary>
        /// Offered only where the record can still be closed.
        /// </summary>
        public bool CanClose { get; set; }

        /// <summary>
        /// Derived from the document state and not settable, so it cannot drift from State.
        /// </summary>
        public bool ReadOnly
        {
            get { return Document.State == EeaDocumentState.Closed; }
        }
    }
}
