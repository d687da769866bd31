namespace OPUS.BusinessLogic.EventArg.Journal
{
    using OPUS.BusinessLogic.Enums.Journal;
    using OPUS.BusinessLogic.Interfaces.Journal;
    using System.Collections.Generic;

    /// <summary>
    /// Event arguments for raising the TreatmentPerformed Event in the ControllerEngine class.
    /// </summary>
    public class TreatmentPerformedEventArgs : ToothEventArgs
    {
        /// <summary>
        /// Gets or sets the treatment that was performed.
        /// </summary>
        public TreatmentsEnum Treatment { get; set; }


        /// <summary>
        /// Gets or sets list of teeth affected by the performed treatment.
        /// </summary>
        public List<ITooth> AffectedTeeth { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="TreatmentPerformedEventArgs"/> class
        /// </summary>
        public TreatmentPerformedEventArgs()
        {
            // Starts empty so handlers can add affected teeth without a null check.
            this.AffectedTeeth = new List<ITooth>();
        }
    }
}
