namespace OPUS.BusinessLogic.EventArg {
    using System;
    using OPUS.BusinessLogic.Entities;

    using OPUS.Main;
    
    
    /// <summary>
    /// Represents the event arguments used when the &quot;Request Print External Message form&quot; event is raised.
    /// </summary>
    public class RequestPrintExternalMessageEventArgs : EventArgs {

        /// <summary>
        /// External message to print the receipt for.
        /// </summary>
        public ExternalMessage ExternalMessage {
            get;
            set;
        }

        /// <summary>
        /// The country/language to print in.
        /// </summary>
        public OpusCountry Language {
            get;
            set;
        }

        /// <summary>
        /// Time when the event was created.
        /// </summary>
        public DateTime EventCreated {
            get;
            private set;
        }
        
        /// <summary>
        /// Initializes a new instance of the RequestPrintExternalMessageEventArgs class.
        /// </summary>
        /// <param name="externalMessage">Message to print</param>
        /// <param name="language">The country/language to print in.</param>
        public RequestPrintExternalMessageEventArgs(ExternalMessage externalMessage, OpusCountry language) {
            ExternalMessage = externalMessage;
            Language = language;
            // The time is taken from the local clock when the object is constructed, not when the
            // event is handled.
            EventCreated = DateTime.Now;
        }
    }
}
