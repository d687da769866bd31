namespace OPUS.BusinessLogic.EventArg {
    using System;
    using System.Collections.Generic;
    
    
    /// <summary>
    /// Represents the event arguments used when the &quot;OpenExecuteOrder&quot; event is raised.
    /// </summary>
    public class OpenExecuteOrderEventArgs : EventArgs {
        
        /// <summary>
        /// Id of the IDs to be opened
        /// </summary>
        public List<int> RecordIDs { get; set; }
        
        /// <summary>
        /// Initializes a new instance of the OpenExecuteOrderEventArgs class.
        /// </summary>
        /// <param name="ids">List of IDs to be opened.</param>
        public OpenExecuteOrderEventArgs(List<int> ids) {
            // The caller's list is stored, not copied, so later changes to it are seen here.
            RecordIDs = ids;
        }
    }
}
