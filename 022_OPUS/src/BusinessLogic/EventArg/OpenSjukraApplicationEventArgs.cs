namespace OPUS.BusinessLogic.EventArg {
    using System;
    using System.Collections.Generic;
    using OPUS.BusinessLogic.Enums;
    
    
    /// <summary>
    /// Represents the event arguments used when the &quot;Open Sjukra Application&quot; event is raised.
    /// </summary>
    public class OpenSjukraApplicationEventArgs : EventArgs {
        
        /// <summary>
        /// The type of the application to open.
        /// </summary>
        public SjukraApplicationType ApplicationType {
            // There is no constructor that takes values. The raiser or the handler fills these in.
            // JournalIds stays null until it is set.
            get;
            set;
        }
        
        /// <summary>
        /// Id of the application to open.
        /// </summary>
        public int ApplicationId {
            get;
            set;
        }
        
        /// <summary>
        /// List of journal ids.
        /// </summary>
        public List<int> JournalIds {
            get;
            set;
        }
        
        /// <summary>
        /// Initializes a new instance of the OpenSjukraApplicationEventArgs class.
        /// </summary>
        public OpenSjukraApplicationEventArgs() {
        }
    }
}
