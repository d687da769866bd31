namespace OPUS.BusinessLogic.EventArg {
    using System;
    using OPUS.BusinessLogic.Interfaces;
    
    
    /// <summary>
    /// Represents the event arguments used when the &quot;Attach Communication Template Provider&quot; event is raised.
    /// </summary>
    public class AttachCommunicationTemplateProviderEventArgs : EventArgs {
        
        /// <summary>
        /// The communication provider to attach.
        /// </summary>
        public ICommunicationTemplateProvider CommunicationProvider { get; set; }

        /// <summary>
        /// Initializes a new instance of the AttachCommunicationTemplateProviderEventArgs class.
        /// </summary>
        public AttachCommunicationTemplateProviderEventArgs() {
        }
    }
}
