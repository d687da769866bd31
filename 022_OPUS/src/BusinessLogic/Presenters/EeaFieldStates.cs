using System.Collections.Generic;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Presenters
{
    /// <summary>
    /// The whole layout decision for one selected row: which nation category it falls in, what each
    /// document field does there and which information message goes with it. Framework-free so it
    /// is covered without standing up a dialog.
    /// </summary>
    public class EeaFieldStates
    {
        /// <summary>
        /// Nullable, so a row with no category is kept as null rather than defaulting to the enum's
        /// first value.
        /// </summary>
        public OPUS.BusinessLogic.Enums.InsuringNationCategory? NationCategory { get; set; }
        public IList<EeaFieldState> Fields { get; set; }
        public OPUS.BusinessLogic.Enums.EeaInfoMessage InfoMessage { get; set; }
    }
}
