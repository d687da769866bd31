using System;
using Rallavik.Service;
using Rallavik.Service.Scheduling;
using Rallavik.Backup;
using log4net;
using System.Reflection;

namespace Rallavik.Backup.Service
{
	///<summary>
	/// Scheduled database tool backup task
	///</summary>
	internal class DBToolScheduledBackupTask : IScheduledTask
	{
		private readonly BackupConfiguration  _configuration;
		private readonly IDateTimeProvider _timeProvider;

		///<summary>
		/// Constructor
		///</summary>
		///<param name="configuration"></param>
		///<param name="timeProvider"></param>
		public DBToolScheduledBackupTask(BackupConfiguration configuration, IDateTimeProvider timeProvider)
		{
			if(configuration == null) { throw new ArgumentNullException("configuration"); }
			if(timeProvider == null) { throw new ArgumentNullException("timeProvider"); }

			_configuration = configuration;
			_timeProvider = timeProvider;
		}

		#region IScheduledTask Members

		/// <summary>
		/// Task Name
		/// </summary>
		public string TaskName
		{
			get { return "DBToolScheduledBackupTask"; }
		}

		///<summary>
		/// Run the backup task on demand
		///</summary>
		public void RunTask()
		{
			// Read task trigger from the DB
			var dataAccessor = new OpusScheduleDataAccessor(_configuration.ConnectionString);
			// Trigger and task state are reread on every call, so changes made in the database
			// take effect without a restart.
			var taskTrigger = dataAccessor.GetTaskTrigger();

			// Read the database backup task from the DB and set the task's state
			var scheduledTask = dataAccessor.GetScheduledTask(taskTrigger, _timeProvider);
			// The started state is saved before the backup begins, so the database records a run
			// in progress even if the process stops midway.
			scheduledTask.BackupStarted();
			// Before we run the backup we must save task state to the DB
			dataAccessor.SaveScheduledTask(scheduledTask);

			var executor = new ScheduledBackupExecutor(_configuration, _timeProvider);
			// Backup failures are caught and logged, never rethrown, so the task reports failure
			// only through the saved state; a failure to save that state still propagates.
			try
			{
				executor.Backup();
				scheduledTask.BackupFinished(true);
			}
			catch (Exception e)
			{
				// Log backup task error message.
				Logger.ErrorFormat("The backup task for database {0} failed. The error was: {1}.",  _configuration.DatabaseName, e.Message);
				scheduledTask.BackupFinished(false);
			}
			// Save task and its state to the DB.
			dataAccessor.SaveScheduledTask(scheduledTask);
		}

		///<summary>
		/// Check to see if the task should be executed
		///</summary>
		///<returns></returns>
		public bool ShouldRunNow()
		{
			var dataAccessor = new OpusScheduleDataAccessor(_configuration.ConnectionString);
			var taskTrigger = dataAccessor.GetTaskTrigger();

			// Read the database backup task from the DB and set the task's state
			var scheduledTask = dataAccessor.GetScheduledTask(taskTrigger, _timeProvider);
			// Every check opens a fresh read of the database; there is no in-process guard against
			// overlapping runs, so that rests on the stored state.
			return scheduledTask.ShouldRun(_timeProvider.Now);
		}
		#endregion

		/// <summary>
		/// Logger used for logging messages to the log file
		/// </summary>
		private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
	}

}
