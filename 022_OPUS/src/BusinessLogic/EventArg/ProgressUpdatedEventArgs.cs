namespace OPUS.BusinessLogic.EventArg
{
    using OPUS.BusinessLogic.Properties;

    /// <summary>
    /// Represents the base event arguments which should be used when reporting progress back to the host.
    /// </summary>
    public class ProgressUpdatedEventArgs
    {
        /// <summary>
        /// Enumerates all possible states of a progress.
        /// </summary>
        public enum ProgressStates
        {
            /// <summary>
            /// The progress was started.
            /// </summary>
            Started,

            /// <summary>
            /// The current state should be updated.
            /// </summary>
            Updated,

            /// <summary>
            /// The progress has been completed.
            /// </summary>
            Completed,

            /// <summary>
            /// The progress has been aborted.
            /// </summary>
            Aborted,

            /// <summary>
            /// The progress has been failed.
            /// </summary>
            Failed,
        }

        /// <summary>
        /// Current progress value. This value should be between 0 and MaximumProgress.
        /// </summary>
        public int CurrentProgress { get; set; }

        /// <summary>
        /// Maximum progress value. This value should be between 0 and MaximumProgress.<br />
        /// If the value is 0, then it represents an undetermined Progress.
        /// </summary>
        public int MaximumProgress { get; set; }

        /// <summary>
        /// Message to display
        /// </summary>
        public string Message { get; set; }

        /// <summary>
        /// State of the running Progress.
        /// </summary>
        public ProgressStates State { get; set; }

        /// <summary>
        /// Initializes a new instance of ProgressUpdatedEventArgs with the specified parameters.
        /// </summary>
        /// <param name="current">Current progress value.</param>
        /// <param name="max">Maximum progress value (0 represents an undetermined progress).</param>
        /// <param name="message">Message to be displayed.</param>
        /// <param name="state">Current state of the progress.</param>
        public ProgressUpdatedEventArgs(int current, int max, string message, ProgressStates state)
        {
            // The values are not validated. Current can be greater than max, and max 0 means the
            // progress is undetermined.
            this.CurrentProgress = current;
            this.MaximumProgress = max;
            this.Message = message;
            this.State = state;
        }

        /// <summary>
        /// Quickly creates a ProgressUpdatedEventArgs instance with a preset message and state (Started).
        /// </summary>
        /// <param name="max">Maximum progress value.</param>
        /// <returns>Returns a new instance of ProgressUpdatedEventArgs</returns>
        public static ProgressUpdatedEventArgs CreateProgressStarting(int max = 0)
        {
            // Starting always reports current 0.
            return new ProgressUpdatedEventArgs(0, max, Resources.ProgressUpdatedEventArgs_Starting, ProgressStates.Started);
        }

        /// <summary>
        /// Quickly creates a ProgressUpdatedEventArgs instance with a preset message and state (Updated).
        /// </summary>
        /// <param name="current">Current progress value.</param>
        /// <param name="max">Maximum progress value.</param>
        /// <returns>Returns a new instance of ProgressUpdatedEventArgs</returns>
        public static ProgressUpdatedEventArgs CreateProgressUpdated(int current = 0, int max = 0)
        {
            // With both defaults, the result is 0 of 0, which is an undetermined progress.
            return new ProgressUpdatedEventArgs(current, max, Resources.ProgressUpdatedEventArgs_Updated, ProgressStates.Updated);
        }

        /// <summary>
        /// Quickly creates a ProgressUpdatedEventArgs instance with a preset message and state (Completed).
        /// </summary>
        /// <param name="max">Maximum progress value. This sets the current progress so that the progressbar is totally completed.</param>
        /// <returns>Returns a new instance of ProgressUpdatedEventArgs</returns>
        public static ProgressUpdatedEventArgs CreateProgressCompleted(int max = 0)
        {
            // Current is set equal to max so the bar shows full. With max 0, the progress stays
            // undetermined.
            return new ProgressUpdatedEventArgs(max, max, Resources.ProgressUpdatedEventArgs_Completed, ProgressStates.Completed);
        }
    }
}
