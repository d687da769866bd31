namespace OPUS.BusinessLogic.EventArg
{
    using System;

    /// <summary>
    /// Represents the event arguments when the &quot;External Cave Update&quot; event is raised.
    /// </summary>
    public class ExternalCaveUpdateEventArgs : EventArgs
    {
        /// <summary>
        /// Date of external cave.
        /// </summary>
        public DateTime? ExternalCaveDate { get; set; }

        /// <summary>
        /// Text of external cave.
        /// </summary>
        public string ExternalCaveText { get; set; }

        /// <summary>
        /// State if the external cave update should be cancelled.
        /// </summary>
        public bool Cancel { get; set; }

        /// <summary>
        /// State if the external cave text was truncated.
        /// </summary>
        public bool TextTruncated { get; set; }

        /// <summary>
        /// Initializes a new instance of the ExternalCaveUpdateEventArgs class.
        /// </summary>
        /// <param name="externalCaveDate">Date of the external cave.</param>
        /// <param name="externalCaveText">Text of the external cave.</param>
        public ExternalCaveUpdateEventArgs(DateTime? externalCaveDate, string externalCaveText, bool textTruncated)
        {
            // TextTruncated is supplied by the raiser. Cancel starts as false and is set by
            // handlers, so the raiser must read it after the event returns.
            this.ExternalCaveDate = externalCaveDate;
            this.ExternalCaveText = externalCaveText;
            this.TextTruncated = textTruncated;
        }
    }
}
