namespace OPUS.BusinessLogic.EventArg
{
    using System;

    /// <summary>
    /// Represents the event arguments which contain information about new messages.
    /// </summary>
    public class RequestNewMessagesEventArgs : EventArgs
    {
        /// <summary>
        /// Number of dialogues.
        /// </summary>
        public int Dialogues { get; set; }

        /// <summary>
        /// Number of remittances.
        /// </summary>
        public int Remittances { get; set; }

        /// <summary>
        /// Number of remittance responses.
        /// </summary>
        public int RemittanceResponses { get; set; }
    }
}
