using System;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Presenters
{
    /// <summary>
    /// One grid row's worth of a document record, reduced to the columns the list actually shows.
    /// Kept separate from the DataRow so the dialog's current-row logic can be tested without a
    /// DataTable: the full row is only needed once the clinician has picked this to edit.
    /// </summary>
    public class EeaDocumentRow
    {
        /// <summary>
        /// Identifies the record when the full DataRow is fetched for editing.
        /// </summary>
        public int Key { get; set; }
        public EeaDocumentState State { get; set; }

        /// <summary>
        /// The record the card's validity is read from.
        /// </summary>
        public bool IsCurrent
        {
            // IsCurrent and IsClosed both come from State, so at most one of them is true.
            get { return State == EeaDocumentState.Current; }
        }

        public bool IsClosed
        {
            get { return State == EeaDocumentState.Closed; }
        }

        public string DocumentTypeCode { get; set; }
        public string NationCode { get; set; }
        public DateTime? ValidFrom { get; set; }
        public DateTime? ValidTo { get; set; }
        public EeaDocumentStatus? Status { get; set; }
    }
}
