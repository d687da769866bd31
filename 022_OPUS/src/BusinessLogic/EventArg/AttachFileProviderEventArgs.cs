namespace OPUS.BusinessLogic.EventArg {
    using System;
    using OPUS.BusinessLogic.Interfaces;
    
    
    /// <summary>
    /// Represents the event arguments used when the &quot;Attach File Provider&quot; event is raised.
    /// </summary>
    public class AttachFileProviderEventArgs : EventArgs {
        
        /// <summary>
        /// The file provider to attach.
        /// </summary>
        public IFileProvider FileProvider { get; set; }

        /// <summary>
        /// Initializes a new instance of the AttachFileProviderEventArgs class.
        /// </summary>
        public AttachFileProviderEventArgs() {
        }
    }
}
