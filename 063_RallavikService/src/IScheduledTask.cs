namespace Rallavik.Service
{
    /// <summary>
    /// Represents a task that should be executed by the service.
    /// </summary>
    public interface IScheduledTask
    {
        /// <summary>
        /// Gets the name of the task
        /// </summary>
        string TaskName { get; }

        /// <summary>
        /// Executes the task
        /// </summary>
        void RunTask();

        /// <summary>
        /// Determines whether the task requires execution at this time.
        /// </summary>
        bool ShouldRunNow();
    }
}
