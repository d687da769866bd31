/*
 * Runs the SkaPa export as a scheduled task: each run builds the files, then uploads and archives
 * them, and the schedule sets when the next run is due. SkaPaExportTaskFactory is exported for MEF
 * discovery as a task source and makes one task for each SkaPa configuration in the service
 * configuration file.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.Composition;
using System.Data.Common;
using System.Reflection;
using System.Security.Permissions;
using log4net;
using Rallavik.Service;
using Rallavik.Service.Scheduling;

namespace Rallavik.SkaPa.Service
{
    public sealed class SkaPaExportTask : IScheduledTask
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        private readonly SkaPaConfiguration _configuration;
        private readonly IDateTimeProvider _timeProvider;

        private DateTime? LastRunOn { get; set; }
        private DateTime? _nextRun;
        /// <summary>
        /// Makes ShouldRunNow return false during a run. The finally block resets it even when the
        /// run throws.
        /// </summary>
        private bool IsRunning { get; set; }

        public SkaPaExportTask(SkaPaConfiguration configuration, IDateTimeProvider timeProvider)
        {
            if (configuration == null)
            {
                throw new ArgumentNullException("configuration");
            }
            if (timeProvider == null)
            {
                throw new ArgumentNullException("timeProvider");
            }

            _configuration = configuration;
            _timeProvider = timeProvider;
        }

        /// <summary>
        /// Creating SkaPaCreateFiles already saves the journal mark through its Initialize.
        /// Exceptions are not caught here and pass to the caller, and in that case LastRunOn and
        /// _nextRun keep their old values.
        /// </summary>
        public void RunTask()
        {
            try
            {
                Logger.Debug("Start run");
                SkaPaCreateFiles createFiles = new SkaPaCreateFiles(_configuration);
                IsRunning = true;
                createFiles.SkaPaCreateAllFiles();

                SkaPaSendFiles skapaSendFiles = new SkaPaSendFiles(_configuration);
                skapaSendFiles.UploadAndArchiveFiles();

                LastRunOn = _timeProvider.Now;
                // The next run is computed from the time the run finished, not the time it
                // started.
                _nextRun = ScheduleHelper.NextRunScheduled(_timeProvider.Now, _configuration.SkaPaCreateAndSendFilesSchedule);
                Logger.Debug("End run");
            }
            finally
            {
                IsRunning = false;
            }
        }

        /// <summary>
        /// Computes the first due time lazily on the first call. If the schedule yields no time,
        /// every call logs a warning and returns false.
        /// </summary>
        public bool ShouldRunNow()
        {
            if (IsRunning) return false;

            if (!_nextRun.HasValue)
            {
                _nextRun = ScheduleHelper.NextRunScheduled(_timeProvider.Now, _configuration.SkaPaCreateAndSendFilesSchedule);
            }
            
            if (  _nextRun.HasValue)
            {
                return ScheduleHelper.IsItTimeToRun(_timeProvider.Now, _nextRun.Value);
            }

            Logger.Warn(TaskName + " has no scheduled next run.");
            return false;
        }

        public string TaskName
        {
            get
            {
                return "SkaPaExport";
            }
        }
    }
    
    [Export(typeof(ITaskSource))]
    public class SkaPaExportTaskFactory : ITaskSource
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public IEnumerable<IScheduledTask> GetTaskList()
        {
            //read configuration and parse each SkaPa to a SkaPaExportTask object, through create instance and return the list
            var handler = new SkaPaServiceConfigurationHandler();
            // The configuration is loaded for the assembly that defines ITaskSource, not for the
            // assembly holding this factory.
            string executingFile = Assembly.GetAssembly(typeof(ITaskSource)).Location;
            handler.LoadFromFile(executingFile);

            Logger.Debug($"Executing file is {executingFile}.");
            Logger.Debug($"{handler.SkaPaServiceConfiguration.SkaPaConfigurations.Count} SkaPa configurations found.");
           
            var tasklist = new List<IScheduledTask>();
            foreach (SkaPaConfiguration item in handler.SkaPaServiceConfiguration.SkaPaConfigurations)
            {
                // Each task gets its own DefaultDateTimeProvider.
                tasklist.Add(CreateInstance(item, new DefaultDateTimeProvider()));
                Logger.Debug($"The task was added to the task list. It will execute every {item.SkaPaCreateAndSendFilesSchedule.TaskIntervalInMinutes} minutes.");
            }

            Logger.Debug($"{tasklist.Count} SkaPaExport tasks found.");

            return tasklist;
        }

        public string SourceName
        {
            get
            {
                return "SkapaExport";
            }
        }

        public IScheduledTask CreateInstance(SkaPaConfiguration configuration, IDateTimeProvider timeProvider)
        {
            if (configuration == null)
            {
                throw new ArgumentNullException("configuration");
            }
            if (timeProvider == null)
            {
                throw new ArgumentNullException("timeProvider");
            }

            return new SkaPaExportTask(configuration, timeProvider);
        }
    }
}
