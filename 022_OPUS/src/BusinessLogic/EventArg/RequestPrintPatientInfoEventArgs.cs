namespace OPUS.BusinessLogic.EventArg {
    using System;
    
    
    /// <summary>
    /// Represents the event arguments used when the &quot;Request Print Patient Info&quot; event is raised.
    /// </summary>
    public class RequestPrintPatientInfoEventArgs : EventArgs {
        
        /// <summary>
        /// Initializes a new instance of the RequestPrintPatientInfoEventArgs class.
        /// </summary>
        public RequestPrintPatientInfoEventArgs() {
        }
    }
}
