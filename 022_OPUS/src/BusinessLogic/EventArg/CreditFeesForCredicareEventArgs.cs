namespace OPUS.BusinessLogic.EventArg {
    using System;
    
    
    /// <summary>
    /// Represents the event arguments used when the &quot;Credit Fees For Credicare&quot; event is raised.
    /// </summary>
    public class CreditFeesForCredicareEventArgs : EventArgs {
        
        /// <summary>
        /// Id of the journal to use.
        /// </summary>
        public int JournalID {
            get;
            set;
        }
        
        /// <summary>
        /// Initializes a new instance of the CreditFeesForCredicareEventArgs class.
        /// </summary>
        /// <param name="journalID">Id of teh journal to use.</param>
        public CreditFeesForCredicareEventArgs(int journalID) {
            // The id is stored as given. No range check is done.
            this.JournalID = journalID;
        }
    }
}
