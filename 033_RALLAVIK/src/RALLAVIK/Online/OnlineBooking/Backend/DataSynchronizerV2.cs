/*
 * Keeps the online booking account in step with an on-premise Rallavik database. Each Sync call
 * first compares the database structure (clinics, clinicians, treatments) with the cached online
 * copy and uploads a diff. It then compares each selected clinician's available timeslots and
 * uploads the added and removed ones. Structure changes set ForceResync, so the same call pushes
 * timeslots for every clinician. A counter of Sync calls makes every 400th call refetch and
 * compare everything. Online data is cached in _onlineRallavikDatabase and _onlineTimeSlots, and a
 * lock serializes per-clinician timeslot work between Sync and SyncFromTimeSlot.
 */
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Threading;

namespace Rallavik.Online.OnlineBooking.Backend
{
    public class DataSynchronizerV2 : IDataSynchronizer
    {
        /// <summary>
        /// ID of the on-premise database, read once in the constructor. Every later structure sync
        /// throws if the service starts reporting a different ID.
        /// </summary>
        private readonly Guid _rallavikDatabaseID;

        private readonly IRallavikDatabaseService _rallavikDatabaseService;
        private readonly IAccountService _accountService;

        /// <summary>
        /// Cached online copy of the structure. It is null until the first SyncRallavikDatabase
        /// call fetches it, and again after ClearDatabaseCache. SyncFromTimeSlot and SyncTimeSlots
        /// read it, so they rely on a structure sync having run first.
        /// </summary>
        private RallavikDatabase _onlineRallavikDatabase;
        private Version _onpremiseDatabaseVersion;

        /// <summary>
        /// Counts Sync calls. The first call makes it 1, so the every-400th full passes happen on
        /// calls 400, 800 and so on, not at startup.
        /// </summary>
        private int _synchronizationCount;

        private static readonly log4net.ILog Logger = log4net.LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);
        /// <summary>
        /// Tracks per-clinician sync values and the highest timestamp seen, which is sent to the
        /// on-premise service on each poll.
        /// </summary>
        private ClinicianSyncValueCollection _clinicianSyncValues = new ClinicianSyncValueCollection();

        /// <summary>
        /// Key: Clinician
        /// Value: Timeslots
        /// </summary>
        private readonly IDictionary<Clinician, IEnumerable<AvailableTimeslotBatch>> _onlineTimeSlots = new Dictionary<Clinician, IEnumerable<AvailableTimeslotBatch>>();

        /// <summary>
        /// Guards SyncClinicianTimeSlots so a Sync pass and an external SyncFromTimeSlot call don't
        /// work on the timeslot cache at the same time.
        /// </summary>
        private readonly object _lock = new object();

        /// <summary>
        /// Timeslots to sync for each sync per clinician
        /// </summary>
        private const int TimeSyncBlockSize = 250;

        /// <summary>
        /// Fails fast on null services and on an on-premise database that can't be loaded.
        /// monthsAheadToSync sets the horizon used by GetLastSyncTime; with the default 12, slots
        /// up to the end of the day twelve months ahead are synced.
        /// </summary>
        public DataSynchronizerV2(IRallavikDatabaseService rallavikDatabaseService, IAccountService accountService, uint monthsAheadToSync = 12)
        {
            if (rallavikDatabaseService == null)
                throw new ArgumentNullException(nameof(rallavikDatabaseService));

            if (accountService == null)
                throw new ArgumentNullException(nameof(accountService));

            _rallavikDatabaseService = rallavikDatabaseService;
            _accountService = accountService;

            var rallavikDatabase = rallavikDatabaseService.GetRallavikDatabase();

            if (rallavikDatabase == null)
                throw new NotFoundException($"Could not load Rallavik database: {rallavikDatabaseService.RallavikDatabaseID}");

            _rallavikDatabaseID = rallavikDatabase.RallavikDatabaseID;

            MonthsToSync = monthsAheadToSync;
        }

        /// <summary>
        /// Do an complete update of the database to the dashboard
        /// </summary>
        public bool ForceOnlineUpdateOnNextSync { get; set; }

        /// <summary>
        /// Resyncs timeslots on all clinicians against the rallavik database
        /// </summary>
        public bool ForceResync { get; set; }

        public uint MonthsToSync { get; set; }
        public bool ScheduleSync { get; set; }

        /// <summary>
        /// Makes the next timeslot sync of each clinician download its online timeslots again
        /// instead of diffing against cached batches.
        /// </summary>
        public void ClearTimeSlotCache()
        {
            _onlineTimeSlots.Clear();
        }

        /// <summary>
        /// Makes the next structure sync fetch the online database again through GetDatabase.
        /// </summary>
        public void ClearDatabaseCache()
        {
            _onlineRallavikDatabase = null;
        }

        public bool Sync(bool forceSyncOnlineDatabase = false)
        {
            // Order matters: the structure is synced first because its changes set ForceResync,
            // which the timeslot pass then uses to visit and upload every clinician.
            _synchronizationCount++;

            // Check if sync was manually forced
            forceSyncOnlineDatabase = forceSyncOnlineDatabase || ForceOnlineUpdateOnNextSync;

            // ForceOnlineUpdateOnNextSync is only getting one sync loop
            ForceOnlineUpdateOnNextSync = false;

            var hasChanges = SyncRallavikDatabase(forceSyncOnlineDatabase);

            // Force resync of all timeslots if database is changed
            if (hasChanges)
                ForceResync = true;

            // SyncTimeSlots sits left of the || so it runs even when the structure step already
            // reported changes. The result is true if either step found changes.
            hasChanges = SyncTimeSlots() || hasChanges;

            return hasChanges;
        }

        /// <summary>
        /// Triggers a synchronization from the timeslot to the clinic via
        /// an external trigger
        /// </summary>
        /// <param name="timeSlot"></param>
        public void SyncFromTimeSlot(TimeSlot timeSlot)
        {
            // Requires an earlier Sync to have loaded _onlineRallavikDatabase. First throws
            // InvalidOperationException if the slot's clinic or clinician ID is not in the cached
            // structure.
            var clinic = _onlineRallavikDatabase.Clinics.First(c => c.ID == timeSlot.ClinicID);
            var clinician = clinic.Clinicians.First(c => c.ID == timeSlot.ClinicianID);

            SyncClinicianTimeSlots(clinic, clinician);
        }

        /// <summary>
        /// Compares on-premise against the cached online structure and decides whether to contact
        /// the account service further. Example: with no cached differences, no force flag and a
        /// count of 57, it returns false without fetching anything online; at count 400 it
        /// refetches and compares even if nothing changed.
        /// </summary>
        private bool SyncRallavikDatabase(bool forceSyncOnlineDatabase = false)
        {
            SyncStatus.UpdateStatus(
                SyncStatus.Component.DataSynchronization,
                $"Synchronizing database structure: {_rallavikDatabaseID}");

            bool hasChanges;

            var onpremiseDatabase = _rallavikDatabaseService.GetRallavikDatabase();
            // Version's string constructor throws if the on-premise version text isn't a valid
            // version.
            _onpremiseDatabaseVersion = new Version(onpremiseDatabase.Version);

            if (onpremiseDatabase.RallavikDatabaseID != _rallavikDatabaseID)
                throw new CoreException("Mismatch Rallavik database ID! Connection string doesn't match database ID. Connection string ID: " +
                                        _rallavikDatabaseID + " Actual: " + onpremiseDatabase.RallavikDatabaseID);

            if (_onlineRallavikDatabase == null)
            {
                try
                {
                    _onlineRallavikDatabase = _accountService.GetDatabase(_rallavikDatabaseID);
                    Logger.Debug("Online RallavikDatabase retrieved: " + _onlineRallavikDatabase.RallavikDatabaseID);
                }
                catch (Exception ex)
                {
                    throw new CoreException("No database found online with ID " + _rallavikDatabaseID, ex);
                }
            }

            // Copies the online account ID onto the on-premise object before diffing, so the
            // account ID itself doesn't appear as a difference.
            onpremiseDatabase.AccountID = _onlineRallavikDatabase.AccountID;

            var diff = RallavikDatabaseDiff.Compare(_onlineRallavikDatabase, onpremiseDatabase, true);
            hasChanges = diff.HasChanges;

            // updating account id if needed
            if (onpremiseDatabase.AccountID == Guid.Empty)
                onpremiseDatabase.AccountID = _onlineRallavikDatabase.AccountID;

            // The diff against the cache only decides whether to go further. The upload diff is
            // recomputed against a fresh download, so changes made online since caching are taken
            // into account.
            if (hasChanges || _synchronizationCount % 400 == 0 || forceSyncOnlineDatabase)
            {
                var onlineDatabase = _accountService.GetDatabase(_rallavikDatabaseID);

                diff = RallavikDatabaseDiff.Compare(onlineDatabase, onpremiseDatabase, true);

                if (diff.HasChanges)
                {
                    hasChanges = true;

                    try
                    {
                        Logger.Debug("Update found in Rallavik database. Synchronizing with online version...");
                        if (diff.AddedClinicians.Length > 0)
                            Logger.Debug($"Added clinicians: {diff.AddedClinicians.Length}");
                        if (diff.AddedClinics.Length > 0)
                            Logger.Debug($"Added clinics: {diff.AddedClinics.Length}");
                        if (diff.AddedTreatments.Length > 0)
                            Logger.Debug($"Added treatments: {diff.AddedTreatments.Length}");
                        if (diff.RemovedClinicians.Length > 0)
                            Logger.Debug($"Removed clinicians: {diff.RemovedClinicians.Length}");
                        if (diff.RemovedClinics.Length > 0)
                            Logger.Debug($"Removed clinics: {diff.RemovedClinics.Length}");
                        if (diff.RemovedTreatments.Length > 0)
                            Logger.Debug($"Removed treatments: {diff.RemovedTreatments.Length}");
                        if (diff.ChangedClinicians.Length > 0)
                            Logger.Debug($"Changed clinicians: {diff.ChangedClinicians.Length}");
                        if (diff.ChangedClinics.Length > 0)
                            Logger.Debug($"Changed clinics: {diff.ChangedClinics.Length}");
                        if (diff.ChangedTreatments.Length > 0)
                            Logger.Debug($"Changed treatments: {diff.ChangedTreatments.Length}");
                        if (diff.ChangedRallavikDatabase != null)
                            Logger.Debug("Changed database info.");

                        // The per-category counts above are only logged. UpdateDatabase receives
                        // the whole diff and returns the resulting online structure, and any
                        // failure is wrapped in CoreException with the database ID.
                        _onlineRallavikDatabase = _accountService.UpdateDatabase(diff);
                    }
                    catch (Exception ex)
                    {
                        throw new CoreException("Unable to update database online with ID " + _rallavikDatabaseID, ex);
                    }
                }
                else
                    Logger.Debug("No updates found for DB: " + _onlineRallavikDatabase.RallavikDatabaseID);

                // Compares the fresh download with the current cached copy. Clinicians that differ
                // between the two have their sync values reset through ResetClinician.
                var additionalDiff = RallavikDatabaseDiff.Compare(onlineDatabase, _onlineRallavikDatabase, false);

                if (additionalDiff.HasChanges && additionalDiff.ChangedClinicians.Any())
                    foreach (var clinician in additionalDiff.ChangedClinicians)
                        _clinicianSyncValues.ResetClinician(clinician.ID);

                // From here on, the copy downloaded at the start of this block is the cache for
                // the next cycle.
                _onlineRallavikDatabase = onlineDatabase;
            }

            return hasChanges;
        }

        /// <summary>
        /// Syncs timeslots for clinicians the on-premise database reports as changed, and for all
        /// on a forced resync or every 400th cycle. Returns early unless one of these holds.
        /// </summary>
        private bool SyncTimeSlots()
        {
            var hasChanges = false;

            // Asks the on-premise service which clinicians changed since the recorded timestamp.
            // The keys of the result are clinician IDs.
            var syncPairs = GetClinicianSyncCollection(_clinicianSyncValues);

            if (syncPairs.Count > 0)
                Logger.Debug("Timeslot changes detected.");

            // Example: on call 57 with no changed clinicians and no forced resync, nothing is
            // uploaded and ForceResync keeps its value.
            if (_synchronizationCount % 400 != 0 &&
                syncPairs.Count == 0 &&
                !ForceResync)
                return false;

            foreach (var clinic in _onlineRallavikDatabase.Clinics)
                foreach (var clinician in _onlineRallavikDatabase.Clinics
                    .Where(cl => cl.ID == clinic.ID)
                    .SelectMany(c => c.Clinicians))
                {
                    // A clinician not in the change set is skipped, except during a forced resync
                    // or on every 400th cycle.
                    if (syncPairs.ContainsKey(clinician.ID) == false &&
                        _synchronizationCount % 400 != 0 &&
                        !ForceResync)
                        continue;

                    if (_synchronizationCount % 400 != 0 &&
                        syncPairs.Count == 0 &&
                        !ForceResync)
                        continue;

                    // The call sits left of the || so every selected clinician is synced, even
                    // after an earlier one reported changes.
                    hasChanges = SyncClinicianTimeSlots(clinic, clinician) || hasChanges;
                }

            // Reached only when all clinicians were processed. If a clinician sync throws,
            // ForceResync stays set and the next Sync repeats the full pass.
            ForceResync = false;

            return hasChanges;
        }

        private Dictionary<int, int> GetClinicianSyncCollection(ClinicianSyncValueCollection clinicianSyncValues)
        {
            // An empty timestamp is what gets sent when no collection is passed.
            var syncHigestTimestamp = new byte[0];

            if (clinicianSyncValues != null)
                syncHigestTimestamp = clinicianSyncValues.HighestTimeStamp;

            // The end of the horizon from GetLastSyncTime is passed along with the highest
            // timestamp seen so far.
            var currentClinicianSyncValues = _rallavikDatabaseService.GetClinicianSyncCollection(syncHigestTimestamp, GetLastSyncTime());

            if (currentClinicianSyncValues == null)
                return new Dictionary<int, int>();

            // Update merges the new values into the field's collection. Its result becomes a
            // dictionary that SyncTimeSlots uses for key lookups.
            return _clinicianSyncValues.Update(currentClinicianSyncValues)
                .ToDistinctDictionary(x => x);
        }

        /// <summary>
        /// Computes the end of the sync horizon, the last tick of the day MonthsToSync months from
        /// today. Example with 12: add twelve months, add one day, take midnight of that day, then
        /// subtract one tick, giving 23:59:59.9999999 on the day twelve months ahead.
        /// </summary>
        private DateTime GetLastSyncTime()
        {
            var timeNow = DateTime.Now;

            timeNow = timeNow.AddMonths((int)MonthsToSync);
            timeNow = timeNow.AddDays(1);
            timeNow = timeNow.Date;
            timeNow = timeNow.AddTicks(-1);

            return timeNow;
        }

        private bool SyncClinicianTimeSlots(Clinic clinic, Clinician clinician)
        {
            // If another sync holds the lock for more than five seconds, this clinician is skipped
            // this time and reported as unchanged.
            if (!Monitor.TryEnter(_lock, TimeSpan.FromSeconds(5)))
                return false;

            try
            {
                // A null Active counts as inactive.
                var isInactive = !clinician.Active.HasValue || !clinician.Active.Value;

                // Updating UI
                SyncStatus.UpdateStatus(SyncStatus.Component.DataSynchronization,
                    $"Clinic: {clinic.Name} Clinician: {clinician.FirstName} {clinician.LastName}");

                TimeSlotDiffV2 timeslotDiff;

                AvailableTimeslotBatch[] onlineClinicianTimeSlots;

                var sw = new Stopwatch();

                // Uses the cached online batches when present; otherwise it downloads once and
                // caches them.
                if (_onlineTimeSlots.ContainsKey(clinician))
                {
                    // fetch timeslots from cache if found
                    onlineClinicianTimeSlots = _onlineTimeSlots[clinician].ToArray();
                }
                else
                {
                    Logger.Info(
                        $"Downloading timeslots for clinician {clinician.Name} with ID {clinician.ID} at clinic {clinic.Name} with ID {clinic.ID}...");

                    onlineClinicianTimeSlots = _accountService.GetClinicianTimeSlotsV2(clinician);

                    Logger.Info(
                        $"Clinician {clinician.Name} with ID {clinician.ID} at clinic {clinic.Name} with ID {clinic.ID} have {onlineClinicianTimeSlots.Length} timeslots online.");

                    // The downloaded list goes into the cache, so a failed upload is compared
                    // against it again on the next pass.
                    _onlineTimeSlots.Add(clinician, onlineClinicianTimeSlots);
                }

                var lastSyncTime = GetLastSyncTime();
                var currentClinicianOnlineTimeSlots = onlineClinicianTimeSlots ?? new AvailableTimeslotBatch[0];

                if (isInactive)
                {
                    Logger.Debug($"Clinician[{clinician.ID}] at '{clinic.Name}' is inactive.");
                    // An inactive clinician is diffed against an empty set, so the online
                    // timeslots are compared with no on-premise slots at all.
                    timeslotDiff = TimeSlotDiffV2.Compare(_rallavikDatabaseID,
                        currentClinicianOnlineTimeSlots,
                        new AvailableTimeslotBatch[0],
                        DateTime.Now);
                }
                else
                {
                    sw.Start();
                    IEnumerable<AvailableTimeslotBatch> currentClinicianRallavikDentalTimeslots = null;
                    try
                    {
                        // Reads on-premise slots from now up to the horizon. Errors are logged
                        // with the elapsed time and rethrown, which aborts the whole timeslot
                        // pass.
                        currentClinicianRallavikDentalTimeslots = _rallavikDatabaseService.GetClinicianTimeSlotsV2(clinician, DateTime.Now, lastSyncTime);
                    }
                    catch (Exception ex)
                    {
                        Logger.Error($"SyncClinicianTimeSlots::An error occured when synchronizing timeslots. Elapsed time in block: {sw.ElapsedMilliseconds}ms", ex);
                        throw;
                    }
                    sw.Stop();

                    // Queries slower than one second are logged as warnings but not treated as
                    // failures.
                    if (sw.ElapsedMilliseconds > 1000)
                        Logger.Warn("Warning! Milliseconds to query database"
                                    + $"[{clinician.RallavikDatabaseID}] for timeslots for clinician[{clinician.ID}]: {sw.ElapsedMilliseconds}");

                    if (_onlineTimeSlots.ContainsKey(clinician))
                        _onlineTimeSlots.Remove(clinician);

                    var newOnlineClinicianTimeSlots = currentClinicianRallavikDentalTimeslots as AvailableTimeslotBatch[] ??
                                                      currentClinicianRallavikDentalTimeslots.ToArray();
                    _onlineTimeSlots[clinician] = currentClinicianOnlineTimeSlots;

                    timeslotDiff = TimeSlotDiffV2.Compare(_rallavikDatabaseID,
                        currentClinicianOnlineTimeSlots,
                        newOnlineClinicianTimeSlots,
                        DateTime.Now);
                }

                // A forced resync uploads the diff even when it holds no changes. MarkExported
                // runs before the upload with the same time window, so it is recorded even if the
                // upload then throws.
                if (timeslotDiff.HasChanges || ForceResync)
                {
                    _rallavikDatabaseService.MarkExported(clinician, DateTime.Now, lastSyncTime);

                    var uploadedSpots = UploadTimeslots(clinician, timeslotDiff);

                    if (_onlineTimeSlots.ContainsKey(clinician))
                        _onlineTimeSlots.Remove(clinician);
                    // The cache is replaced with what the account service reports after the
                    // upload, so the next diff starts from the online state.
                    _onlineTimeSlots.Add(clinician, uploadedSpots);
                }

                // ForceResync alone doesn't count as a change in the return value.
                return timeslotDiff.HasChanges;
            }
            finally
            {
                Monitor.Exit(_lock);
            }
        }

        /// <summary>
        /// Sends one diff to the account service, splitting it when it is large. It then downloads
        /// the clinician's timeslots so the caller can cache the result.
        /// </summary>
        private AvailableTimeslotBatch[] UploadTimeslots(Clinician clinician, TimeSlotDiffV2 timeslotDiff)
        {
            Logger.Info($"Changes in timeslots for clinician[{clinician.ID}] found. Synchronizing...");

            var sw = new Stopwatch();
            sw.Restart();

            // Example: 180 added plus 100 removed is 280, over the block size of 250, so Divide
            // splits the diff into sections. Exactly 250 changes are sent in one call.
            if (timeslotDiff.Added.Length + timeslotDiff.Removed.Length > TimeSyncBlockSize)
            {
                Logger.Debug("Uploading changes in sections due to large number of changes");
                var diffSections = TimeSlotDiffV2.Divide(timeslotDiff, TimeSyncBlockSize);

                var syncProgress = 0;
                var syncTotal = timeslotDiff.Added.Length + timeslotDiff.Removed.Length;
                for (var i = 0; i < diffSections.Length; i++)
                {
                    SyncStatus.UpdateStatus(SyncStatus.Component.DataSynchronization,
                        $"Clinician: {clinician.Name} Uploaded #" +
                        syncProgress + " of " + syncTotal);

                    Logger.Debug(
                        $"Uploading segment {i + 1} of {diffSections.Length}...");

                    var tryCounter = 0;
                    var isComplete = false;

                    // Each section gets at most five attempts. The fifth failure rethrows and
                    // stops the remaining sections, while sections already sent stay uploaded.
                    while (isComplete == false)
                    {
                        try
                        {
                            _accountService.UpdateTimeSlotsV2(diffSections[i]);
                            isComplete = true;
                        }
                        catch (Exception ex)
                        {
                            Logger.Warn($"Error uploading segment {i + 1} of {diffSections.Length}...retry #{tryCounter + 1}", ex);
                            tryCounter++;
                            if (tryCounter == 5)
                                throw ex;
                        }
                    }

                    // Adding to progress
                    syncProgress += diffSections[i].Removed.Length + diffSections[i].Added.Length;
                }
            }
            else
            {
                // Small diffs go out in a single call without retries, so a failure propagates
                // straight to the caller.
                _accountService.UpdateTimeSlotsV2(timeslotDiff);
            }

            Logger.Info(
                $"\r\n- Added timeslots: {timeslotDiff.Added.Length}\r\n- Removed timeslots: {timeslotDiff.Removed.Length}");

            // Downloads again after the upload instead of applying the diff to the cache locally.
            var uploadedSpots = _accountService.GetClinicianTimeSlotsV2(clinician);

            sw.Stop();
            Logger.Debug($"Milliseconds to update online timeslots for clinician[{clinician.ID}]: {sw.ElapsedMilliseconds}");

            return uploadedSpots;
        }

    }
}
