namespace OPUS.BusinessLogic.EventArg
{
    using System;

    /// <summary>
    /// Represents the event arguments used when the &quot;Show Warning&quot; event is raised.
    /// </summary>
    public class ShowWarningEventArgs : EventArgs
    {
        /// <summary>
        /// Message to show.
        /// </summary>
        public string WarningMessage { get; set; }

        /// <summary>
        /// Initializes a new instance of the ShowWarningEventArgs class.
        /// </summary>
        /// <param name="warningMessage">Message to show.</param>
        public ShowWarningEventArgs(string warningMessage)
        {
            // The message is stored without checks, so null is kept as null.
            this.WarningMessage = warningMessage;
        }
    }
}
