/*
 * Builds the scheduled KPR tasks from the service configuration. GetTaskList loads the
 * configuration through the handler and returns an empty list when KPR is disabled or the named
 * environment is missing. Otherwise it creates one KprTask per database configuration. Each task
 * gets the chosen environment's cloud URL and key, plus its own batch size, schedule and time
 * provider. The class is exported through MEF as an ITaskSource so composition can discover it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.Composition;
using System.Reflection;
using log4net;
using Rallavik.Kpr;
using Rallavik.Service;
using Rallavik.Service.Scheduling;

namespace Rallavik.Kpr.Service
{
    [Export(typeof(ITaskSource))]
    public class KprTaskFactory : ITaskSource
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public IEnumerable<IScheduledTask> GetTaskList()
        {
            KprServiceConfigurationHandler confHandler = new KprServiceConfigurationHandler();
            // The path passed in is the location of the assembly that declares ITaskSource, not
            // necessarily the one containing this class.
            confHandler.LoadFromFile(System.Reflection.Assembly.GetAssembly(typeof(ITaskSource)).Location);

            Logger.Debug(string.Format("Executing file is {0}.", System.Reflection.Assembly.GetAssembly(typeof(ITaskSource)).Location));

            // Add all tasks.
            List<IScheduledTask> taskList = new List<IScheduledTask>();

            // Returns an empty list rather than null, so callers can enumerate the result in every
            // case.
            if (!confHandler.KprServiceConfiguration.General.Enabled)
            {
                Logger.Debug("Kpr is disabled (General.Enabled=false). No Kpr tasks will be scheduled.");
                return taskList;
            }

            string environmentName = confHandler.KprServiceConfiguration.General.Environment;
            // A blank or unmatched environment name yields null here and leads to the error below,
            // so a misconfigured environment schedules nothing rather than throwing.
            KprEnvironmentSetting environment = FindEnvironment(confHandler.KprServiceConfiguration.KprEnvironments, environmentName);
            if(environment == null)
            {
                Logger.Error(string.Format(
                    "Kpr is enabled but no KprEnvironments entry named '{0}' (General.Environment) was found. No Kpr tasks will be scheduled.",
                    environmentName));
                return taskList;
            }

            // Every database configuration gets a task, all pointed at the same environment; an
            // empty collection returns an empty list and logs a count of 0.
            foreach(KprConfiguration configuration in confHandler.KprServiceConfiguration.KprConfigurations)
            {
                KprSettings kprSettings = new KprSettings
                {
                    CloudAppBaseUrl = environment.CloudAppBaseUrl,
                    CloudAppApiKey = environment.CloudAppApiKey,
                    BatchSize = configuration.BatchSize
                };
                // Each task gets its own DefaultDateTimeProvider and the schedule taken from its
                // own configuration.
                taskList.Add(CreateInstance(configuration, new DefaultDateTimeProvider(), configuration.Schedule, kprSettings));
                Logger.Debug(string.Format("A Kpr task was added for database {0} against the '{1}' environment. It will execute every {2} minutes.",
                    configuration.Id,
                    environmentName,
                    configuration.Schedule.TaskIntervalInMinutes));
            }
            Logger.Debug(string.Format("{0} Kpr tasks found.", taskList.Count));
            return taskList;
        }

        public string SourceName
        {
            get { return "Kpr Export"; }
        }

        /// <summary>
        /// Creates a new <see cref="KprTask"/> instance with the provided configuration, date/time provider, schedule instance, and <see cref="KprSettings"/>.
        /// </summary>
        /// <param name="configuration">The <see cref="KprConfiguration"/> containing the configuration information for the current database.</param>
        /// <param name="timeProvider">The <see cref="IDateTimeProvider"/> used by the task to determine the current time.</param>
        /// <param name="schedule">The <see cref="ScheduleConfiguration"/> containing the schedule information for the task.</param>
        /// <param name="kprSettings">The <see cref="KprSettings"/> containing the credentials used to connect to the KPR cloud.</param>
        /// <returns>The new <see cref="KprTask"/> instance.</returns>
        public IScheduledTask CreateInstance(KprConfiguration configuration, IDateTimeProvider timeProvider, ScheduleConfiguration schedule, KprSettings kprSettings)
        {
            // These checks repeat the KprTask constructor's, but the exception names this method's
            // parameter, timeProvider, rather than the constructor's dateTimeProvider.
            if(configuration == null) throw new ArgumentNullException("configuration");
            if(timeProvider == null) throw new ArgumentNullException("timeProvider");
            if(schedule == null) throw new ArgumentNullException("schedule");
            if(kprSettings == null) throw new ArgumentNullException("kprSettings");

            return new KprTask(configuration, timeProvider, schedule, kprSettings);
        }

        /// <summary>
        /// Returns the first entry whose name matches ignoring case, so "Prod" finds an entry named
        /// "prod"; with duplicate names the earlier one wins, and null is returned when nothing
        /// matches.
        /// </summary>
        private static KprEnvironmentSetting FindEnvironment(KprEnvironmentSettingCollection environments, string environmentName)
        {
            // A null, empty or whitespace-only name never matches, so no entry with a blank name
            // can be selected.
            if(string.IsNullOrWhiteSpace(environmentName)) return null;

            foreach(KprEnvironmentSetting environment in environments)
            {
                if(string.Equals(environment.Name, environmentName, StringComparison.OrdinalIgnoreCase))
                    return environment;
            }

            return null;
        }
    }
}
