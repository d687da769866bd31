using System;


namespace Rallavik.Backup
{
    /// <summary>
    /// Simple data transfer object for providing progress"percentages" (0-100) info to listeners of the SqlExecutor progress event
    /// </summary>
    public class ProgressEventArgs : EventArgs
    {
        /// <summary>
        /// The value is not checked against the 0 to 100 range.
        /// </summary>
        public ProgressEventArgs(int percentComplete)
        {
            PercentComplete = percentComplete;
        }
        public int PercentComplete { get; private set; }
    }
}
