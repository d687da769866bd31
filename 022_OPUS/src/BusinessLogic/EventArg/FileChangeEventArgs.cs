namespace OPUS.BusinessLogic.EventArg {
    using System;
    using OPUS.BusinessLogic.Entities;
    
    
    /// <summary>
    /// Represents the event arguments used when the &quot;Notify File Changes&quot; event is raised.
    /// </summary>
    public class FileChangeEventArgs : System.EventArgs {
        
        /// <summary>
        /// Data describing the file impacted by the change.
        /// </summary>
        public FileData FileData {
            get;
            set;
        }
        
        /// <summary>
        /// Permannetly delete the file?
        /// </summary>
        public bool PermanentDelete {
            get;
            set;
        }
        
        /// <summary>
        /// True if the file could not be copied.
        /// </summary>
        public bool FileCheckFailed {
            get;
            set;
        }

        /// <summary>
        /// These two have no description. ReasonText is null until it is set.
        /// </summary>
        public bool HasBypassReason {
            get;
            set;
        }

        public string ReasonText {
            get;
            set;
        }
    }
}
