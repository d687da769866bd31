using System;
using System.ComponentModel.Composition;
using Rallavik.Service;
using Rallavik.Service.Scheduling;
using Rallavik.Backup;
using log4net;
using System.Reflection;

namespace Rallavik.Backup.Service
{
	/// <summary>
	/// Runs on the interval in the backup schedule; the next run time is kept in memory only, so
	/// after a restart it is recomputed from the current time.
	/// </summary>
	public class BackupTask : IScheduledTask
	{
		private readonly BackupConfiguration _configuration;
		private readonly IDateTimeProvider _timeProvider;
		private DateTime? _nextRun = null;

		///<summary>
		/// creates a new instance of the BackupTask class.
		/// <param name="configuration"> Database configuration</param>
		/// <param name="timeProvider"> Time provider</param>
		/// <exception cref="ArgumentNullException">Thrown if the configuration or the time provider is null</exception>
		///</summary>
		public BackupTask(BackupConfiguration configuration, IDateTimeProvider timeProvider)
		{
			if (configuration == null) { throw new ArgumentNullException("configuration"); }
			if (timeProvider == null) { throw new ArgumentNullException("timeProvider"); }

			_configuration = configuration;
			_timeProvider = timeProvider;
		}

		#region ITask Members

		protected DateTime? LastRunOn { get; set; }
		protected bool IsRunning { get; set; }

		///<summary>
		/// Run the backup task on demand
		///</summary>
		public void RunTask()
		{
			try
			{
				var executor = new ScheduledBackupExecutor(_configuration, _timeProvider);

				// Set before the backup starts so ShouldRunNow returns false while it runs; the
				// finally block clears it even if the backup throws.
				IsRunning = true;
				executor.Backup();
				// Only set when the backup returns normally; an exception leaves LastRunOn and the
				// next run time unchanged.
				LastRunOn = _timeProvider.Now;

				// calculate next run time
				_nextRun = ScheduleHelper.NextRunScheduled(_timeProvider.Now, _configuration.BackupSchedule);
			}
			finally
			{                
				IsRunning = false;
			}
		}

		///<summary>
		/// Check to see if the task should be executed
		///</summary>
		///<returns></returns>
		public bool ShouldRunNow()
		{
			// A run in progress blocks a second start of the same task.
			if(IsRunning) { return false; }

			// The first check computes the next run lazily, so a task never runs at the moment it
			// is created, only at its first scheduled time.
			if (!_nextRun.HasValue)
			{
				_nextRun = ScheduleHelper.NextRunScheduled(_timeProvider.Now, _configuration.BackupSchedule);
			}

			// check if the task should be executed
			if (_nextRun.HasValue) { return ScheduleHelper.IsItTimeToRun(_timeProvider.Now, _nextRun.Value); }
			// Reached only when the schedule yields no next run; this warning is then logged on
			// every check.
			Logger.Warn("The BackupTask has no scheduled next run." );
			return false;
		}

		/// <summary>
		/// Task Name
		/// </summary>
		public string TaskName
		{
			get { return "BackupTask"; }
		}

		#endregion

		/// <summary>
		/// Logger used for logging messages to the log file
		/// </summary>
		private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
	}
}
