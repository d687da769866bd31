using System;
using System.Collections.Generic;
using System.ComponentModel.Composition;
using System.Reflection;
using Rallavik.Service;
using log4net;

namespace Rallavik.Backup.Service
{
	/// <summary>
	/// Exported through MEF as an ITaskSource, so the host finds this factory by composition rather
	/// than by direct reference.
	/// </summary>
	[Export(typeof(ITaskSource))]
	public class BackupTaskFactory : ITaskSource
	{
		#region ITaskSource Members

		///<summary>
		/// Get scheduled backup tasks using the BackupServiceConfiguration settings
		///</summary>
		///<returns>A collection of backup tasks</returns>
		public IEnumerable<IScheduledTask> GetTaskList()
		{
            var handler = new BackupServiceConfigurationHandler();

            // Configuration is read relative to the assembly that defines ITaskSource, which may
            // not be this plug-in's own assembly.
            handler.LoadFromFile(Assembly.GetAssembly(typeof (ITaskSource)).Location);
            Logger.Debug(string.Format("Executing file is {0}.", Assembly.GetAssembly(typeof (ITaskSource)).Location));
            Logger.Debug(string.Format("{0} backup configurations found.", handler.BackupServiceConfiguration.BackupConfigurations.Count));
            
            var taskList = new List<IScheduledTask>();
            // One task per configuration entry; an empty collection gives an empty task list, not
            // an error.
            foreach(BackupConfiguration configuration in handler.BackupServiceConfiguration.BackupConfigurations)
            {
                // Each task gets its own time provider instance.
                taskList.Add(CreateInstance(configuration, new DefaultDateTimeProvider()));
                // The interval logged here applies only to interval tasks; tasks that use the
                // database schedule ignore it.
                Logger.Debug(string.Format("The task was added to the task list. It will execute every {0}minutes.", configuration.BackupSchedule.TaskIntervalInMinutes));
            }

            Logger.Debug(string.Format("{0} backup tasks found.", taskList.Count));
            return taskList;
        }

		///<summary>
		/// The source of the tasks
		///</summary>
		public string SourceName
		{
			get { return "Backup task factory."; }
		}

		#endregion

		/// <summary>
		/// Create an instance of the backup task
		/// </summary>
		/// <param name="configuration"> Backup task configuration. </param>
		/// <param name="timeProvider"> Time provider.</param>
		/// <returns></returns>
		public IScheduledTask CreateInstance(BackupConfiguration configuration, IDateTimeProvider timeProvider)
		{
			if (configuration == null) { throw new ArgumentNullException("configuration"); }
			if (timeProvider == null) { throw new ArgumentNullException("timeProvider"); }

			// UseDbToolSchedule chooses a task whose schedule and run state come from the database
			// instead of an in-memory interval.
			return configuration.UseDbToolSchedule ?
                new DBToolScheduledBackupTask(configuration, timeProvider)
                : new BackupTask(configuration, timeProvider);
		}

		/// <summary>
		/// Logger used for logging messages to the log file
		/// </summary>
		private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
	}
}
