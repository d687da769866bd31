namespace OPUS.BusinessLogic.EventArg {
    using System;
    using OPUS.BusinessLogic.Enums;
    
    /// <summary>
    /// Represents the event arguments used when the &quot;Request FK Service Version&quot; event is raised.
    /// </summary>
    public class RequestFKServiceVersion : EventArgs {
        
        /// <summary>
        /// Represents the version of the FK service currently used by the application.
        /// </summary>
        public FKServiceVersion Version { get; set; }

        /// <summary>
        /// Initializes a new instance of the RequestFKServiceVersion class.
        /// </summary>
        public RequestFKServiceVersion() {
        }
    }
}
