namespace OPUS.BusinessLogic.EventArg
{
    using System;

    /// <summary>
    /// Represents the evet arguments used when the &quot;Help&quot; event is raised.
    /// </summary>
    public class HelpRequestedEventArgs : EventArgs
    {
        /// <summary>
        /// The id of the Topic that should be shown.
        /// </summary>
        public string TopicId { get; set; }

        /// <summary>
        /// Initializes a new instance of the HelpRequestedEventArgs class without specifying a specific Topic. This will result in showing the root topic.
        /// </summary>
        public HelpRequestedEventArgs()
        {
            // A null TopicId means the root topic.
            this.TopicId = null;
        }

        /// <summary>
        /// Initializes a new instance of the HelpRequestedEventArgs class with the specified topic id.
        /// </summary>
        /// <param name="topicId">The id of the Topic to show.</param>
        public HelpRequestedEventArgs(string topicId)
        {
            this.TopicId = topicId;
        }
    }
}
