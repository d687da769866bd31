using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Presenters
{
    /// <summary>
    /// What the footer under an open record reads: the status, the missing fields and the expiry
    /// date, kept here so the composition is exercised without standing up a dialog.
    /// </summary>
    public class EeaDocumentFooter
    {
        public OPUS.BusinessLogic.Enums.EeaDocumentStatus? Status { get; set; }
        public IList<EeaField> MissingFields { get; set; }
        public DateTime? ExpiredOn { get; set; }

        public bool SaveWithWarnings
        {
            // A null Status gives false, as does any status other than MissingFields.
            get { return Status == OPUS.BusinessLogic.Enums.EeaDocumentStatus.MissingFields; }
        }
    }
}
