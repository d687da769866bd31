/*
 * Keeps an online account copy of a local Rallavik database in step with the local one: first the
 * structure (database info, clinics, clinicians, treatments), then each clinician's timeslots.
 * Sync runs SyncRallavikDatabase, which caches the online database in _onlineRallavikDatabase, and
 * then SyncTimeSlots, which walks that cached structure and calls SyncClinicianTimeSlots for the
 * clinicians it picks. Each clinician's online timeslots are cached in _onlineTimeSlots and
 * replaced after an upload, so later passes compare against the cache instead of downloading
 * again. A pass counter makes every 400th Sync a full pass, and the ForceResync and
 * ForceOnlineUpdateOnNextSync flags force one. SyncFromTimeSlot reads the cached online database,
 * so at least one Sync must have run first.
 */
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Exceptions.Mapper;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Service;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Service;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Threading;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public class DataSynchronizer
    {
        /// <summary>
        /// Taken from the local database at construction; every structure sync checks that the
        /// local database still reports this ID.
        /// </summary>
        private readonly Guid _rallavikDatabaseID;
        /// <summary>
        /// Length of the local timeslot window, from now to this many months ahead; it is cast to
        /// int for AddMonths.
        /// </summary>
        private readonly uint _monthsAheadToSync;
        private readonly IRallavikDatabaseService _rallavikDatabaseService;
        private readonly IAccountService _accountService;

        /// <summary>
        /// Null until the first SyncRallavikDatabase or after ClearDatabaseCache, in which case the
        /// next sync downloads it again.
        /// </summary>
        private RallavikDatabase _onlineRallavikDatabase;
        /// <summary>
        /// Keyed by the Clinician instance, so which entries match depends on how Clinician
        /// compares for equality.
        /// </summary>
        private readonly IDictionary<Clinician, IEnumerable<TimeSlot>> _onlineTimeSlots = new Dictionary<Clinician, IEnumerable<TimeSlot>>();

        /// <summary>
        /// Incremented once per Sync; when it is a multiple of 400 (the 400th, 800th call and so
        /// on) the structure is re-fetched and every clinician's timeslots are compared.
        /// </summary>
        private int _synchronizationCount;
        /// <summary>
        /// A timeslot upload with more than this many added plus removed slots is split into blocks
        /// and retried per block.
        /// </summary>
        private const int TimeSyncBlockSize = 250;
        /// <summary>
        /// Holds the per-clinician change values from the local database; its HighestTimeStamp is
        /// sent as the starting point of the next query, and clinicians changed online are reset in
        /// it.
        /// </summary>
        private ClinicianSyncValueCollection _clinicianSyncValues = new ClinicianSyncValueCollection();

        /// <summary>
        /// Throws ArgumentNullException for a null service and NotFoundException when the local
        /// database cannot be loaded; the sync window defaults to 12 months.
        /// </summary>
        public DataSynchronizer(IRallavikDatabaseService rallavikDatabaseService, IAccountService accountService, UInt32 monthsAheadToSync = 12)
        {
            _rallavikDatabaseService = rallavikDatabaseService ?? throw new ArgumentNullException(nameof(rallavikDatabaseService));
            _accountService = accountService ?? throw new ArgumentNullException(nameof(accountService));

            if (rallavikDatabaseService.GetRallavikDatabase() == null)
            {
                throw new NotFoundException($"Could not load Rallavik database: {rallavikDatabaseService.RallavikDatabaseID}");
            }

            // The ID comes from the loaded database object, not from the service's
            // RallavikDatabaseID property used in the error message.
            _rallavikDatabaseID = rallavikDatabaseService.GetRallavikDatabase().RallavikDatabaseID;
            _monthsAheadToSync = monthsAheadToSync;
        }

        /// <summary>
        /// Clear cached online timeslots.
        /// </summary>
        public void ClearTimeSlotCache()
        {
            // The next timeslot sync of each clinician then downloads that clinician's online
            // slots again.
            _onlineTimeSlots.Clear();
        }

        /// <summary>
        /// Clear cached online database properties.
        /// </summary>
        public void ClearDatabaseCache()
        {
            // SyncTimeSlots and SyncFromTimeSlot read this field, so only a Sync, which downloads
            // it again, makes them usable after this call.
            _onlineRallavikDatabase = null;
        }

        /// <summary>
        /// Flag to force resync. This allows a sync thread to notify calling synchronizers.
        /// 
        /// </summary>
        public bool ForceResync { get; set; }

        /// <summary>
        /// Is a change in schedule blocking planned. This flag can be toggled to notify a synchronizer that a blocking sync is wanted.
        /// 
        /// </summary>
        public bool ScheduleSync { get; set; }


        public bool CheckRallavikVersion(Version minVersion)
        {
            // Returns true when the local version is older than minVersion, for example "2.1"
            // against 2.3 gives true; the stored string must parse as a System.Version or the
            // constructor throws.
            return new Version(_rallavikDatabaseService.GetRallavikDatabase().Version) < minVersion;
        }

        /// <summary>
        /// Sync database properties, clinicians, treatments, clinics etc. against opusonline.
        /// </summary>
        /// <returns>
        /// true if a change was found and synced.
        /// </returns>
        public bool Sync(bool forceSyncOnlineDatabase = false)
        {
            // Incremented before both steps so the structure and timeslot syncs of one pass test
            // the same count.
            _synchronizationCount++;

            // The one-shot flag is consumed and cleared here, so it forces only this pass.
            forceSyncOnlineDatabase = forceSyncOnlineDatabase || ForceOnlineUpdateOnNextSync;
            ForceOnlineUpdateOnNextSync = false;

            var changedRallavikDatabase = SyncRallavikDatabase(forceSyncOnlineDatabase);
            if (changedRallavikDatabase)
            {
                // A structural change makes SyncTimeSlots below visit every clinician and upload
                // even without timeslot differences; SyncTimeSlots clears the flag when it
                // finishes.
                ForceResync = true;
            }
            // Runs after the structure sync because it walks the clinics and clinicians of
            // _onlineRallavikDatabase.
            var changedTimeSlots = SyncTimeSlots();

            return changedRallavikDatabase || changedTimeSlots;
        }

        private bool SyncRallavikDatabase(bool forceSyncOnlineDatabase = false)
        {
            SyncStatus.UpdateStatus(SyncStatus.Component.DataSynchronization, $"Synchronizing database structure: {_rallavikDatabaseID.ToString()}");
            var changesFound = false;

            var localRallavikDatabase = _rallavikDatabaseService.GetRallavikDatabase();

            // Stops the sync when the service now loads a database other than the one captured at
            // construction.
            if (localRallavikDatabase.RallavikDatabaseID != _rallavikDatabaseID)
            {
                throw new CoreException($"Mismatch Rallavik database ID! Connection string doesn't match database ID. Connection string ID: {_rallavikDatabaseID.ToString()} Actual: {localRallavikDatabase.RallavikDatabaseID.ToString()}");
            }

            // The online copy is downloaded only when nothing is cached; a failure is rethrown as
            // CoreException with the original as inner exception.
            if (_onlineRallavikDatabase == null)
            {
                try
                {
                    _onlineRallavikDatabase = _accountService.GetDatabase(_rallavikDatabaseID);
                    Logger.Debug($"Online RallavikDatabase retrieved: {_onlineRallavikDatabase.RallavikDatabaseID}");
                }
                catch (Exception e)
                {
                    throw new CoreException($"No database found online with ID {_rallavikDatabaseID}", e);
                }

            }

            // Copying the online account ID first keeps a missing or different local account ID
            // out of the comparison.
            localRallavikDatabase.AccountID = _onlineRallavikDatabase.AccountID;
            var databaseDifference = RallavikDatabaseDiff.Compare(_onlineRallavikDatabase, localRallavikDatabase);
            changesFound = databaseDifference.HasChanges;

            if (localRallavikDatabase.AccountID == Guid.Empty)
            {
                localRallavikDatabase.AccountID = _onlineRallavikDatabase.AccountID;
            }

            // The comparison with the cached copy is a cheap check; a fresh download and upload
            // happen only on a change, on every 400th pass or on a forced pass.
            if (changesFound || (_synchronizationCount % 400 == 0) || forceSyncOnlineDatabase)
            {
                // Get a fresh database object from online to avoid concurrency problems
                var currentOnlineRallavikDatabase = _accountService.GetDatabase(_rallavikDatabaseID);
                // Comparing against the fresh copy builds the update on the server's current state
                // instead of a possibly stale cache.
                databaseDifference = RallavikDatabaseDiff.Compare(currentOnlineRallavikDatabase, localRallavikDatabase);

                if (databaseDifference.HasChanges)
                {
                    changesFound = true;
                    try
                    {
                        Logger.Debug("Update found in Rallavik database. Synchronizing with online version...");

                        if (databaseDifference.AddedClinicians.Any())
                            Logger.Debug($"Added clinicians: {databaseDifference.AddedClinicians.Count()}");

                        if (databaseDifference.AddedClinics.Any())
                        {
                            Logger.Debug($"Added clinics: {databaseDifference.AddedClinics.Count()}");
                        }

                        if (databaseDifference.AddedTreatments.Any())
                        {
                            Logger.Debug($"Added treatments: {databaseDifference.AddedTreatments.Count()}");
                        }

                        if (databaseDifference.RemovedClinicians.Any())
                        {
                            Logger.Debug($"Removed clinicians: {databaseDifference.RemovedClinicians.Count()}");
                        }

                        if (databaseDifference.RemovedClinics.Any())
                        {
                            Logger.Debug($"Removed clinics: {databaseDifference.RemovedClinics.Count()}");
                        }

                        if (databaseDifference.RemovedTreatments.Any())
                        {
                            Logger.Debug($"Removed treatments: {databaseDifference.RemovedTreatments.Count()}");
                        }

                        if (databaseDifference.ChangedClinicians.Any())
                        {
                            Logger.Debug($"Changed clinicians: {databaseDifference.ChangedClinicians.Count()}");
                        }

                        if (databaseDifference.ChangedClinics.Any())
                        {
                            Logger.Debug($"Changed clinics: {databaseDifference.ChangedClinics.Count()}");
                        }

                        if (databaseDifference.ChangedTreatments.Any())
                        {
                            Logger.Debug($"Changed treatments: {databaseDifference.ChangedTreatments.Count()}");
                        }

                        if (databaseDifference.ChangedRallavikDatabase != null)
                        {
                            Logger.Debug("Changed database info.");
                        }

                        // The update's result is kept only until the comparison below, which
                        // measures the server's changes against it.
                        _onlineRallavikDatabase = _accountService.UpdateDatabase(databaseDifference);
                    }
                    catch (Exception e)
                    {
                        throw new CoreException($"Unable to update database online with ID {_rallavikDatabaseID}", e);
                    }
                }
                else
                {
                    Logger.Debug($"No updates found for DB: {_onlineRallavikDatabase.RallavikDatabaseID}");
                }

                // Compares the fresh copy fetched before the update with the update result, or
                // with the old cache when nothing was uploaded; each clinician that differs has
                // its sync values reset.
                var serverDatabaseDifference = RallavikDatabaseDiff.Compare(currentOnlineRallavikDatabase, _onlineRallavikDatabase, false);
                if (serverDatabaseDifference.HasChanges)
                {
                    if (serverDatabaseDifference.ChangedClinicians.Any())
                    {
                        foreach (var changedClinician in serverDatabaseDifference.ChangedClinicians)
                            _clinicianSyncValues.ResetClinician(changedClinician.ID);
                    }
                }

                // The cache ends as the copy fetched before the update, not the result returned by
                // UpdateDatabase.
                _onlineRallavikDatabase = currentOnlineRallavikDatabase;
            }

            // True when either the cached or the fresh comparison found differences.
            return changesFound;
        }

        public void SyncFromTimeSlot(TimeSlot timeSlot)
        {
            // First throws InvalidOperationException when the slot's clinic or clinician is not in
            // the cached online database.
            var clinic = _onlineRallavikDatabase.Clinics.First(c => c.ID == timeSlot.ClinicID);
            var clinician = clinic.Clinicians.First(c => c.ID == timeSlot.ClinicianID);

            SyncClinicianTimeSlots(clinic, clinician);
        }

        private bool SyncTimeSlots()
        {
            var changesFound = false;

            // The query runs on every pass, including full passes, so the stored sync values keep
            // advancing.
            var synchronizationCollection = GetClinicianSyncCollection(_clinicianSyncValues);

            // Ordinary passes with no clinician reported as changed and no force return without
            // touching any clinician.
            if ((_synchronizationCount % 400 != 0) && (synchronizationCollection.Count() == 0) && !ForceResync)
            {
                return false;
            }


            foreach (var clinic in _onlineRallavikDatabase.Clinics)
            {
                // Yields the clinicians of every clinic whose ID equals the current clinic's ID.
                foreach (var clinician in _onlineRallavikDatabase.Clinics.Where(cl => cl.ID == clinic.ID).SelectMany(c => c.Clinicians))
                {

                    // Clinicians reported by the sync collection are visited, and on a forced or
                    // 400th pass every clinician is visited.
                    if (synchronizationCollection.Contains(clinician.ID) || ForceResync || (_synchronizationCount % 400 == 0))
                    {
                        if ((_synchronizationCount % 400 != 0) && (synchronizationCollection.Count() == 0) && !ForceResync)
                            continue;

                        // The sync call comes before the || so it runs for every selected
                        // clinician even after a change was already found.
                        changesFound = SyncClinicianTimeSlots(clinic, clinician) || changesFound;
                    }
                }
            }

            // Cleared after one pass, so a structural change forces only one full timeslot pass.
            ForceResync = false;
            return changesFound;
        }

        private HashSet<int> GetClinicianSyncCollection(ClinicianSyncValueCollection clinicianSyncValues)
        {
            var clinicianIDCollection = new HashSet<int>();
            var lastTimestamp = new byte[0];
            if (clinicianSyncValues != null)
            {
                lastTimestamp = clinicianSyncValues.HighestTimeStamp;
            }

            // The service returns the clinician change values after lastTimestamp; null leaves the
            // result empty, so no clinician is reported.
            var clinicianSyncValueCollection = _rallavikDatabaseService.GetClinicianSyncCollection(lastTimestamp);
            if (clinicianSyncValueCollection == null)
            {
                return clinicianIDCollection;
            }

            // Update merges the new values into the stored collection and returns the IDs to sync,
            // which moves the starting point of the next query.
            clinicianIDCollection = new HashSet<int>(_clinicianSyncValues.Update(clinicianSyncValueCollection));
            return clinicianIDCollection;
        }

        private bool SyncClinicianTimeSlots(Clinic clinic, Clinician clinician)
        {
            // The lock serialises timeslot syncs on this instance; if it is not obtained within 5
            // seconds the clinician is skipped and reported as unchanged.
            if (!Monitor.TryEnter(_lock, TimeSpan.FromSeconds(5)))
            {
                return false;
            }
            try
            {
                // A clinician whose Active value is null counts as inactive.
                var clinicianInactive = (!clinician.Active.HasValue) || (clinician.Active.HasValue && !clinician.Active.Value);

                SyncStatus.UpdateStatus(SyncStatus.Component.DataSynchronization, $"Clinic: {clinic.Name} Clinician: {clinician.Name}");
                TimeSlotDiff timeSlotDiff;
                var stopWatch = new Stopwatch();
                IEnumerable<TimeSlot> onlineTimeSlots;

                // Online slots come from the cache when present; otherwise they are downloaded
                // once and cached.
                if (_onlineTimeSlots.ContainsKey(clinician))
                {
                    onlineTimeSlots = _onlineTimeSlots[clinician];
                }
                else
                {
                    Logger.Info($"Downloading timeslots for clinician[{clinician.ID}]...");

                    onlineTimeSlots = _accountService.GetClinicianTimeSlots(clinician);
                    Logger.Info($"'clinician[{clinician.ID}] have {onlineTimeSlots.Count()} timeslots online.");

                    _onlineTimeSlots.Add(clinician, onlineTimeSlots);
                }
                var onlineTimeSlotArr = onlineTimeSlots as TimeSlot[] ?? onlineTimeSlots.ToArray();
                if (clinicianInactive)
                {
                    Logger.Debug($"'clinician[{clinician.ID}] in '{clinic.Name}' is inactive.");

                    // Inactive clinicians are compared against an empty local list, and the local
                    // database is not queried for them.
                    timeSlotDiff = TimeSlotDiff.Compare(_rallavikDatabaseID, onlineTimeSlotArr, new TimeSlot[0], DateTime.Now);
                }
                else
                {
                    stopWatch.Start();

                    // The window runs from now to now plus the configured months, e.g. 12 months
                    // from 1 March ends on 1 March of the next year; only this query is timed, and
                    // over 1000 ms is logged as a warning.
                    var localTimeSlots = _rallavikDatabaseService.GetClinicianTimeSlots(clinician, DateTime.Now, DateTime.Now.AddMonths((int) _monthsAheadToSync));

                    stopWatch.Stop();

                    if (stopWatch.ElapsedMilliseconds > 1000)
                    {
                        Logger.Warn($"Warning! Milliseconds to query database[{clinician.RallavikDatabaseID}] for timeslots for clinician[{clinician.ID}]: {stopWatch.ElapsedMilliseconds}");
                    }
                    
                    if (_onlineTimeSlots.ContainsKey(clinician))
                    {
                        _onlineTimeSlots.Remove(clinician);
                    }

                    var localTimeSlotArr = localTimeSlots as TimeSlot[] ?? localTimeSlots.ToArray();
                    // The cache keeps the online slots until an upload succeeds, so a failed upload
                    // is compared again on the next pass.
                    _onlineTimeSlots[clinician] = onlineTimeSlotArr;

                    timeSlotDiff = TimeSlotDiff.Compare(_rallavikDatabaseID, onlineTimeSlotArr, localTimeSlotArr, DateTime.Now);
                }

                // ForceResync uploads and refreshes the cache even for an empty diff, while the
                // return value still reports only real differences.
                if (timeSlotDiff.HasChanges || ForceResync)
                {
                    // Marks the same window as exported before the upload starts.
                    _rallavikDatabaseService.MarkExported(clinician, DateTime.Now, DateTime.Now.AddMonths((int)_monthsAheadToSync));
                    var updatedTimeslots = UploadTimeslots(clinician, timeSlotDiff);
                    if (_onlineTimeSlots.ContainsKey(clinician))
                    {
                        _onlineTimeSlots.Remove(clinician);
                    }
                    // The cache is replaced by the slots downloaded from the server after the
                    // upload.
                    _onlineTimeSlots.Add(clinician, updatedTimeslots);
                }

                return timeSlotDiff.HasChanges;
            }
            finally
            {
                Monitor.Exit(_lock);
            }
        }

        private TimeSlot[] UploadTimeslots(Clinician clinician, TimeSlotDiff timeslotDiff)
        {
            var stopWatch = new Stopwatch();
            Logger.Info($"Changes in timeslots for clinician[{clinician.ID}] found. Synchronizing...");
            stopWatch.Restart();

            // Example: 300 added plus 200 removed is 500, above 250, so the diff is split by
            // Divide; smaller diffs go up in one call.
            var numberOfChanges = timeslotDiff.Added.Length + timeslotDiff.Removed.Length;
            if (numberOfChanges > TimeSyncBlockSize)
            {
                Logger.Info("Uploading changes in sections due to large number of changes");
                var timeslotDiffs = TimeSlotDiff.Divide(timeslotDiff, TimeSyncBlockSize);
                var count = 0;

                for (int i = 0; i < timeslotDiffs.Length; i++)
                {
                    SyncStatus.UpdateStatus(SyncStatus.Component.DataSynchronization, $"Clinician: {clinician.Name} Uploaded #{count} of {numberOfChanges}");
                    Logger.Info($"Uploading segment {i + 1} of {timeslotDiffs.Length}...");
                    var retryCount = 0;
                    var success = false;

                    // Each block gets up to five attempts; the fifth failure rethrows and abandons
                    // the remaining blocks, while blocks already sent stay uploaded.
                    while (!success)
                    {
                        try
                        {
                            _accountService.UpdateTimeSlots(timeslotDiffs[i]);
                            success = true;
                        }
                        catch (Exception e)
                        {
                            //retry
                            Logger.Warn($"Error uploading segment {i + 1} of {timeslotDiffs.Length}...retry #{retryCount + 1}", e);
                            retryCount++;
                            if (retryCount == 5) throw e;
                        }
                    }
                    // Running total of uploaded changes, shown in the status line at the start of
                    // the next block.
                    count += timeslotDiffs[i].Removed.Length + timeslotDiffs[i].Added.Length;
                }
            }
            else
            {
                // A diff of 250 changes or fewer is sent once, with no retry.
                _accountService.UpdateTimeSlots(timeslotDiff);
            }

            Logger.Info($"Added timeslots: {timeslotDiff.Added.Count()}");
            Logger.Info($"Removed timeslots: {timeslotDiff.Removed.Count()}");

            // Downloading after the upload makes the returned slots, which replace the cache,
            // match the server's state.
            var updatedTimeslots = _accountService.GetClinicianTimeSlots(clinician);

            stopWatch.Stop();
            Logger.Debug($"Milliseconds to update online timeslots for clinician[{clinician.ID}]: {stopWatch.ElapsedMilliseconds}");

            return updatedTimeslots;
        }

        /// <summary>
        /// Is set to true when next sync should update timeslots and app settings on online database.
        /// </summary>
        public bool ForceOnlineUpdateOnNextSync { get; set; }

        /// <summary>
        /// Shared by every SyncClinicianTimeSlots call on this instance.
        /// </summary>
        private readonly object _lock = new object();

        /// <summary>
        /// One logger for the class, named after its declaring type.
        /// </summary>
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
    }
}
