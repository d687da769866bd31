using System.Collections.Generic;

namespace Rallavik.Service
{
    /// <summary>
    /// Defines a manager for IScheduledTask.
    /// </summary>
    public interface ITaskSource
    {
        /// <summary>
        /// Gets the name of the manager.
        /// </summary>
        string SourceName { get; }

        /// <summary>
        /// Gets the list of tasks to execute.
        /// </summary>
        IEnumerable<IScheduledTask> GetTaskList();
    }
}
