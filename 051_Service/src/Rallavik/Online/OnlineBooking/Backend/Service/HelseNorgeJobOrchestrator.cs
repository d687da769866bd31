/*
 * Schedules one repeating Quartz job per database that runs HelseNorgeSyncJob with the database's
 * connection string, its id and a shared HelseNorgeSynchronizeBookingsClient, and deletes that job
 * on request. Jobs and triggers are keyed by the database id. All instances share one static
 * default scheduler, which is started on the first scheduling and shut down on Dispose. A database
 * is scheduled only if its culture is nb-NO and its version supports HelseNorgeSchemaV11.
 */
using System;
using System.Threading.Tasks;
using BELSAVEL.DesktopApplication;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Quartz;
using Quartz.Impl;

namespace Rallavik.Online.OnlineBooking.Backend.Service
{
    public class HelseNorgeJobOrchestrator : IDisposable
    {
        /// <summary>
        /// Static, so every orchestrator instance and every database job share this one scheduler.
        /// </summary>
        private static readonly IScheduler JobScheduler = StdSchedulerFactory.GetDefaultScheduler().Result;
        /// <summary>
        /// The endpoint is read from configuration once, when the type is first used.
        /// </summary>
        private static readonly Uri Uri = new(RallavikDesktopAppConfiguration.HelseNorgeApiConfiguration.HelseNorgeApiNewBookingEndpointUrl);
        private readonly HelseNorgeSynchronizeBookingsClient _helseNorgeClient;
        public const string TriggerName = "HelseNorgeSynchronizeBookingsTrigger";
        public const string JobName = "HelseNorgeSynchronizeBookingsJob";
        public const string GroupName = "HelseNorgeSynchronizeBookingsGroup";

        public HelseNorgeJobOrchestrator(string backendAuthenticationToken)
        {
            var helseNorgeAuthClient = new HelseNorgeAuthenticationClient(backendAuthenticationToken);
            _helseNorgeClient = new HelseNorgeSynchronizeBookingsClient(Uri, helseNorgeAuthClient);
        }

        public async Task ScheduleDatabaseSynchronizationJobAsync(Guid databaseId, ConnectionString connectionString)
        {
            // A database that fails the culture or version check is skipped without creating a
            // job.
            if (!CanScheduleDatabaseSynchronizationJob(connectionString)) return;

            // Random start offset from 1500 up to 8999 ms; for example, 4000 gives a first run 4 s
            // after scheduling, then one every 20 s.
            var delayMilliseconds = new Random().Next(1500, 9000);

            var newTrigger = TriggerBuilder.Create()
                .WithIdentity(GetDatabaseTriggerKey(databaseId))
                .StartAt(DateTime.UtcNow.AddMilliseconds(delayMilliseconds))
                .WithSimpleSchedule(x => { x.WithIntervalInSeconds(20).RepeatForever(); })
                .WithPriority(1)
                .Build();

            var jobData = new JobDataMap();
            jobData.Put("DatabaseConnectionString", connectionString);
            jobData.Put("DatabaseId", databaseId);
            // The job receives the connection string, the id and this instance's client through
            // its data map.
            jobData.Put("HelseNorgeClient", _helseNorgeClient);

            var jobKey = GetDatabaseJobKey(databaseId);

            var newJob = JobBuilder
                .Create<HelseNorgeSyncJob>()
                .WithIdentity(jobKey)
                .UsingJobData(jobData)
                .Build();

            // Quartz rejects a job whose key already exists, so scheduling the same database twice
            // without cancelling first fails.
            await JobScheduler.ScheduleJob(newJob, newTrigger);

            // The shared scheduler is started on the first job scheduled.
            if (!JobScheduler.IsStarted) await JobScheduler.Start();
        }

        public async Task CancelDatabaseSynchronizationJobAsync(Guid databaseId)
        {
            var jobKey = GetDatabaseJobKey(databaseId);
            // Deleting the job also removes its trigger.
            await JobScheduler.DeleteJob(jobKey);
        }

        private bool CanScheduleDatabaseSynchronizationJob(ConnectionString connectionString)
        {
            var databaseInformationService = new DatabaseInformationService(connectionString);
            var databaseInformation = databaseInformationService.GetDatabaseInformation();

            bool IsDatabaseNorwegian() => databaseInformation.DatabaseCulture == "nb-NO";
            bool DoesDatabaseSupportsHelseNorge() => DBVersionService.IsFeatureSupportedForVersion(FeatureDatabaseDependency.HelseNorgeSchemaV11, databaseInformation.DatabaseVersion);

            return IsDatabaseNorwegian() && DoesDatabaseSupportsHelseNorge();
        }

        /// <summary>
        /// For example, database id X gives the job key HelseNorgeSynchronizeBookingsJob-X in
        /// HelseNorgeSynchronizeBookingsGroup; the trigger key is built the same way from the
        /// trigger name.
        /// </summary>
        private JobKey GetDatabaseJobKey(Guid databaseId) => new JobKey($"{JobName}-{databaseId}", GroupName);
        private TriggerKey GetDatabaseTriggerKey(Guid databaseId) => new TriggerKey($"{TriggerName}-{databaseId}", GroupName);

        public void Dispose()
        {
            JobScheduler.Shutdown();
        }
    }
}
