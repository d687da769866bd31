/*
 * Keeps the online booking copy of one clinic database in step with the on-premise one: first its
 * structure of clinics, clinicians and treatments, then each clinician's time slots. Sync runs
 * both stages in that order, and a structural change sets ForceResync so the following time-slot
 * pass covers every clinician. Changed clinicians are found by passing the highest timestamp held
 * in _clinicianSyncValues to the on-premise service. Every 400th Sync call runs both stages in
 * full regardless. The online database and each clinician's online slots are cached between calls,
 * and per-clinician uploads are serialized by _lock.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Threading;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using Dapper;
using Rallavik.Online.Infrastructure.Extensions;
using TimeSlot = Rallavik.Online.OnlineBooking.Model.TimeSlot;

namespace Rallavik.Online.OnlineBooking.Backend
{
    public class DataSynchronizer : IDataSynchronizer
    {
        static readonly ILog Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Fixed at construction; each structure sync checks that the current on-premise database
        /// still has this ID.
        /// </summary>
        readonly Guid _rallavikDatabaseID;
        readonly IRallavikDatabaseService _rallavikDatabaseService;
        readonly IAccountService _accountService;
        /// <summary>
        /// Cached online copy, fetched lazily by SyncRallavikDatabase and cleared by
        /// ClearDatabaseCache. SyncFromTimeSlot needs it to be set.
        /// </summary>
        private RallavikDatabase _onlineRallavikDatabase;
        private Version _onpremiseDatabaseVersion;
        /// <summary>
        /// Counts Sync calls; when the count is a multiple of 400, both stages do a full pass.
        /// </summary>
        private int _synchronizationCount;        
        /// <summary>
        /// Upload diffs with more than this many added plus removed slots are split into blocks.
        /// </summary>
        const int TimeSyncBlockSize = 250;
       
        /// <summary>
        /// Last known online slots for each clinician. Filled on first download and replaced after
        /// each upload, so unchanged clinicians are not downloaded again.
        /// </summary>
        readonly IDictionary<Clinician, IEnumerable<TimeSlot>> _onlineTimeSlots = new Dictionary<Clinician, IEnumerable<TimeSlot>>();       
        private ClinicianSyncValueCollection _clinicianSyncValues = new ClinicianSyncValueCollection();
        /// <summary>
        /// Guards SyncClinicianTimeSlots so that a Sync pass and SyncFromTimeSlot do not upload and
        /// update the cache at the same time.
        /// </summary>
        readonly object _lock = new object();

        public DataSynchronizer(IRallavikDatabaseService rallavikDatabaseService, IAccountService accountService, uint monthsAheadToSync = 12)
        {
            if (rallavikDatabaseService == null)
                throw new ArgumentNullException("rallavikDatabaseService");
            if (accountService == null)
                throw new ArgumentNullException("accountService");                                    

            // Fails fast when the on-premise database cannot be loaded; the service is then
            // queried a second time for the ID.
            if (rallavikDatabaseService.GetRallavikDatabase()==null) throw new NotFoundException("Could not load Rallavik database: " + rallavikDatabaseService.RallavikDatabaseID);
            _rallavikDatabaseID = rallavikDatabaseService.GetRallavikDatabase().RallavikDatabaseID;
            _rallavikDatabaseService = rallavikDatabaseService;
            _accountService = accountService;
            MonthsToSync = monthsAheadToSync;
        }

        public void ClearTimeSlotCache()
        {
            _onlineTimeSlots.Clear();
        }

        public void ClearDatabaseCache()
        {
            _onlineRallavikDatabase = null;
        }

        public bool ForceResync { get; set; }

        public uint MonthsToSync { get; set; }

        public bool CheckRallavikVersion(Version minVersion)
        {
            // Reads the on-premise version again on every call. True means it is below minVersion,
            // for example 7.1 against 7.2.
            return new Version(_rallavikDatabaseService.GetRallavikDatabase().Version) < minVersion;
        }

        #region Sync

        public bool Sync(bool forceSyncOnlineDatabase = false)
        {
            // Incremented first, so the 400th call is the first one treated as a full pass.
            _synchronizationCount++;

            // ForceOnlineUpdateOnNextSync is one-shot: it is consumed and cleared here.
            forceSyncOnlineDatabase = forceSyncOnlineDatabase || ForceOnlineUpdateOnNextSync;
            ForceOnlineUpdateOnNextSync = false;

            var hasChanges = SyncRallavikDatabase(forceSyncOnlineDatabase);
            if (hasChanges)
            {
                ForceResync = true;
            }
            // SyncTimeSlots is placed before the || so it runs even when the structure has already
            // changed.
            hasChanges = SyncTimeSlots() || hasChanges;
            return hasChanges;
        }

        private bool SyncRallavikDatabase(bool forceSyncOnlineDatabase = false)
        {            
            SyncStatus.UpdateStatus(SyncStatus.Component.DataSynchronization, "Synchronizing database structure: " + _rallavikDatabaseID);

            bool hasChanges;

            var rallavikDatabase = _rallavikDatabaseService.GetRallavikDatabase();
            _onpremiseDatabaseVersion = new Version(rallavikDatabase.Version);
            // Stops if the service now points at a different database than the one this instance
            // was built for.
            if (rallavikDatabase.RallavikDatabaseID != _rallavikDatabaseID)
            {
                throw new CoreException("Mismatch Rallavik database ID! Connection string doesn't match database ID. Connection string ID: " + _rallavikDatabaseID + " Actual: " + rallavikDatabase.RallavikDatabaseID);
            }
            
            // Runs on the first call, or the first after ClearDatabaseCache; any failure surfaces
            // as a CoreException.
            if (_onlineRallavikDatabase == null)
            {
                try
                {
                    _onlineRallavikDatabase = _accountService.GetDatabase(_rallavikDatabaseID);
                    Logger.Debug("Online RallavikDatabase retrieved: " + _onlineRallavikDatabase.RallavikDatabaseID, "SyncRallavikDatabase");
                }
                catch (Exception e)
                {
                    throw new CoreException("No database found online with ID " + _rallavikDatabaseID, e);
                }
            }

            // The local copy takes the online account ID before the comparison.
            rallavikDatabase.AccountID = _onlineRallavikDatabase.AccountID;

            // This first comparison uses the cached online copy, which may be out of date.
            var compareResult = RallavikDatabaseDiff.Compare(_onlineRallavikDatabase, rallavikDatabase);            

            hasChanges = compareResult.HasChanges;

            if (rallavikDatabase.AccountID == Guid.Empty)
            {
                rallavikDatabase.AccountID = _onlineRallavikDatabase.AccountID;
            }
                      
            // A fresh online copy is fetched and compared only if the cached comparison found
            // changes, on every 400th call (counts 400, 800, ...), or when forced.
            if (hasChanges || _synchronizationCount % 400 == 0 || forceSyncOnlineDatabase)
            {
                // Refresh online rallavik database
                var currentOnlineDatabase = _accountService.GetDatabase(_rallavikDatabaseID);
                // This fresh comparison decides whether to upload. hasChanges stays true from the
                // cached comparison even if this one finds nothing.
                compareResult = RallavikDatabaseDiff.Compare(currentOnlineDatabase, rallavikDatabase);
                if (compareResult.HasChanges)
                {
                    hasChanges = true;
                    try
                    {
                        Logger.Debug("Update found in Rallavik database. Synchronizing with online version...", "SyncRallavikDatabase");
                        if(compareResult.AddedClinicians.Length > 0)
                            Logger.Debug("Added clinicians: " + compareResult.AddedClinicians.Length, "SyncRallavikDatabase");
                        if (compareResult.AddedClinics.Length > 0)
                            Logger.Debug("Added clinics: " + compareResult.AddedClinics.Length, "SyncRallavikDatabase");
                        if (compareResult.AddedTreatments.Length > 0)
                            Logger.Debug("Added treatments: " + compareResult.AddedTreatments.Length, "SyncRallavikDatabase");
                        if (compareResult.RemovedClinicians.Length > 0)
                            Logger.Debug("Removed clinicians: " + compareResult.RemovedClinicians.Length, "SyncRallavikDatabase");
                        if (compareResult.RemovedClinics.Length > 0)
                            Logger.Debug("Removed clinics: " + compareResult.RemovedClinics.Length, "SyncRallavikDatabase");
                        if (compareResult.RemovedTreatments.Length > 0)
                            Logger.Debug("Removed treatments: " + compareResult.RemovedTreatments.Length, "SyncRallavikDatabase");
                        if (compareResult.ChangedClinicians.Length > 0)
                            Logger.Debug("Changed clinicians: " + compareResult.ChangedClinicians.Length, "SyncRallavikDatabase");
                        if (compareResult.ChangedClinics.Length > 0)
                            Logger.Debug("Changed clinics: " + compareResult.ChangedClinics.Length, "SyncRallavikDatabase");
                        if (compareResult.ChangedTreatments.Length > 0)
                            Logger.Debug("Changed treatments: " + compareResult.ChangedTreatments.Length, "SyncRallavikDatabase");
                        if (compareResult.ChangedRallavikDatabase != null)
                            Logger.Debug("Changed database info.", "SyncRallavikDatabase");

                        // UpdateDatabase receives the whole diff and returns the online database
                        // after the update.
                        _onlineRallavikDatabase = _accountService.UpdateDatabase(compareResult);
                    }
                    catch (Exception e)
                    {
                        throw new CoreException("Unable to update database online with ID " + _rallavikDatabaseID, e);
                    }
                }
                else
                {
                    Logger.Debug("No updates found for DB: " + _onlineRallavikDatabase.RallavikDatabaseID,"SyncRallavikDatabase");
                }

                // Compares the snapshot taken before the upload with the database that was
                // returned; each clinician that differs has its sync value reset.
                compareResult = RallavikDatabaseDiff.Compare(currentOnlineDatabase, _onlineRallavikDatabase, false);
                if (compareResult.HasChanges)
                {
                    if (compareResult.ChangedClinicians.Length > 0)
                    {
                        foreach (var changedClinician in compareResult.ChangedClinicians)
                        {
                            _clinicianSyncValues.ResetClinician(changedClinician.ID);
                        }
                    }
                }

                // The cache is set to the snapshot fetched at the start of this block.
                _onlineRallavikDatabase = currentOnlineDatabase;
            }

            // True if either the cached or the fresh comparison found differences.
            return hasChanges;
        }

        public void SyncFromTimeSlot(TimeSlot timeSlot)
        {
            // Needs a prior Sync so that the online database is cached; First throws if the slot's
            // clinic or clinician is not in it.
            var clinic = _onlineRallavikDatabase.Clinics.First(c => c.ID == timeSlot.ClinicID);
            var clinician = clinic.Clinicians.First(c => c.ID == timeSlot.ClinicianID);
            SyncClinicianTimeSlots(clinic, clinician);
        }

        private bool SyncTimeSlots()
        {
            var hasChanges = false;

            // Runs every time, so the merged sync values and the highest timestamp advance even
            // when the early return below is taken.
            var clinicianSyncCollection = GetClinicianSyncCollection(_clinicianSyncValues);

            if (clinicianSyncCollection.Count > 0)
                Logger.Debug("Timeslot changes detected.", "SyncTimeSlots");

            // Nothing to do unless this is a 400th call, some clinician has changed, or a full
            // resync is pending.
            if (_synchronizationCount % 400 != 0 && clinicianSyncCollection.Count <= 0 && !ForceResync)
                return false;
            
            foreach (var clinic in _onlineRallavikDatabase.Clinics)
            {
                var currentClinic = clinic;
                // Selects the current clinic again by ID and takes its clinicians.
                foreach (var clinician in _onlineRallavikDatabase.Clinics.Where(cl => cl.ID == currentClinic.ID).SelectMany(c=>c.Clinicians))
                {
                    // Outside a full pass, only clinicians returned as changed are synced.
                    if (!clinicianSyncCollection.ContainsKey(clinician.ID) && _synchronizationCount % 400 != 0 && !ForceResync)
                        continue;
                    if (_synchronizationCount % 400 == 0 || clinicianSyncCollection.Count != 0 || ForceResync)
                    {
                        // The call is placed before the || so that every selected clinician is
                        // synced.
                        hasChanges = SyncClinicianTimeSlots(clinic, clinician) || hasChanges;
                    }
                }
            }

            // Cleared after one pass, even if a clinician was skipped because the lock was busy.
            ForceResync = false;

            return hasChanges;            
        }

        private Dictionary<int, int> GetClinicianSyncCollection(ClinicianSyncValueCollection clinicianSyncValues)
        {
            var highestTimeStamp = new byte[0];         
            if (clinicianSyncValues != null)
            {
                // _clinicianSyncValues is never null, so this always applies; the value stays null
                // until a first collection has been merged.
                highestTimeStamp = clinicianSyncValues.HighestTimeStamp;
            }    

            // Passes the timestamp and the sync horizon to the service; a null reply is treated as
            // no changes.
            var clinicianSyncCollection = _rallavikDatabaseService.GetClinicianSyncCollection(highestTimeStamp, GetLastSyncTime());

            // The merge in Update happens as the keys are enumerated. The result maps each changed
            // clinician ID to itself and is used only for lookups and its count.
            return clinicianSyncCollection == null ? new Dictionary<int, int>() : _clinicianSyncValues.Update(clinicianSyncCollection).ToDistinctDictionary(x=>x);
        }

        private bool SyncClinicianTimeSlots(Clinic clinic, Clinician clinician)
        {
            // Waits at most 5 seconds; if another sync holds the lock, this clinician is skipped
            // and reported as unchanged.
            if (!Monitor.TryEnter(_lock, TimeSpan.FromSeconds(5)))
            {
                return false;
            }
            try
            {
                // A null Active value counts as inactive.
                var clinicianIsInactive = !clinician.Active.HasValue || !clinician.Active.Value;
                SyncStatus.UpdateStatus(SyncStatus.Component.DataSynchronization, "Clinic: " + clinic.Name + " Clinician: " + clinician.FirstName + " " + clinician.LastName);
                TimeSlotDiff compareResult;
                var sw = new System.Diagnostics.Stopwatch();
                TimeSlot[] newClinicianTimeSlots;

                // Uses the cached online slots when present; otherwise downloads them and caches
                // them.
                if (_onlineTimeSlots.ContainsKey(clinician))
                {
                    newClinicianTimeSlots = _onlineTimeSlots[clinician].ToArray();
                }
                else
                {
                    Logger.Info("Downloading timeslots for clinician " + clinician.Name + " with ID " + clinician.ID + " at clinic " + clinic.Name + " with ID " + clinic.ID + "...", "SyncClinicianTimeSlots");
                    newClinicianTimeSlots = _accountService.GetClinicianTimeSlots(clinician);
                    Logger.Info("Clinician " + clinician.Name + " with ID " + clinician.ID + " at clinic " + clinic.Name + " with ID " + clinic.ID + " have " + newClinicianTimeSlots.Length + " timeslots online.", "SyncClinicianTimeSlots");
                    _onlineTimeSlots.Add(clinician, newClinicianTimeSlots);
                }

                var lastSyncTime = GetLastSyncTime();

                var previousClinicianTimeSlots = newClinicianTimeSlots ?? new TimeSlot[] { };
                if (clinicianIsInactive)
                {
                    Logger.Debug("Clinician[" + clinician.ID + "] at '" + clinic.Name + "' is inactive.", "SyncClinicianTimeSlots");
                    // An inactive clinician is compared against an empty on-premise list instead
                    // of against the database.
                    compareResult = TimeSlotDiff.Compare(_rallavikDatabaseID, previousClinicianTimeSlots, new TimeSlot[] { }, DateTime.Now);
                }
                else
                {
                    sw.Start();
                    IEnumerable<TimeSlot> tempTimeSlots1 = null;
                    try
                    {
                        // Reads on-premise slots from now up to the horizon. Errors are logged
                        // with the elapsed time and rethrown.
                        tempTimeSlots1 = _rallavikDatabaseService.GetClinicianTimeSlots(clinician, DateTime.Now, lastSyncTime);
                    }
                    catch (Exception ex)
                    {
                        Logger.Error("SyncClinicianTimeSlots::An error occured when synchronizing timeslots. Elapsed time in block: " + sw.ElapsedMilliseconds + "ms", ex, "SyncClinicianTimeSlots");
                        throw;
                    }

                    sw.Stop();

                    // Queries that take longer than one second are logged as a warning.
                    if (sw.ElapsedMilliseconds > 1000) Logger.Warn("Warning! Milliseconds to query database[" + clinician.RallavikDatabaseID + "] for timeslots for clinician[" + clinician.ID + "]: " + sw.ElapsedMilliseconds, "SyncClinicianTimeSlots");

                    if (_onlineTimeSlots.ContainsKey(clinician))
                        _onlineTimeSlots.Remove(clinician);

                    var onpremiseClinicianTimeSlots = tempTimeSlots1 as TimeSlot[] ?? tempTimeSlots1.ToArray();
                    // The remove and reassign leave the cache holding the same online slots as
                    // before.
                    _onlineTimeSlots[clinician] = previousClinicianTimeSlots;
                    compareResult = TimeSlotDiff.Compare(_rallavikDatabaseID, previousClinicianTimeSlots, onpremiseClinicianTimeSlots, DateTime.Now);
                }

                // When there are no changes, nothing is uploaded unless a full resync is pending.
                if (!compareResult.HasChanges && !ForceResync)
                    return false;

                // Slots are marked exported for the same range, from now to the horizon, before
                // the upload.
                _rallavikDatabaseService.MarkExported(clinician, DateTime.Now, lastSyncTime);

                newClinicianTimeSlots = UploadTimeslots(clinician, compareResult);

                // The cache is replaced with the online slots read again after the upload.
                if (_onlineTimeSlots.ContainsKey(clinician))
                    _onlineTimeSlots.Remove(clinician);
                _onlineTimeSlots.Add(clinician, newClinicianTimeSlots);

                // A forced upload with no differences still returns false.
                return compareResult.HasChanges;
            }
            finally
            {
                // Released in finally so that an exception from a query or upload does not leave
                // the lock held.
                Monitor.Exit(_lock);
            }
        }

        /// <summary>
        /// Horizon for time-slot queries: now plus MonthsToSync months, plus one day, cut to
        /// midnight, minus one tick. Called at 14:30 with 12 months, it returns 23:59:59.9999999 on
        /// the same day of the month a year ahead.
        /// </summary>
        private DateTime GetLastSyncTime()
        {
            var lastSyncTime = DateTime.Now;
            lastSyncTime = lastSyncTime.AddMonths((int) MonthsToSync);
            lastSyncTime = lastSyncTime.AddDays(1);
            lastSyncTime = lastSyncTime.Date;
            lastSyncTime = lastSyncTime.AddTicks(-1);
            return lastSyncTime;
        }
              

        private TimeSlot[] UploadTimeslots(Clinician clinician, TimeSlotDiff timeslotDiff)
        {
            Logger.Info("Changes in timeslots for clinician[" + clinician.ID + "] found. Synchronizing...", "UploadTimeslots");
            var sw = new System.Diagnostics.Stopwatch();
            sw.Restart();

            // Total slot count of the diff; for example, 600 added and removed exceeds 250, so the
            // diff is divided into blocks.
            var count = timeslotDiff.Added.Length + timeslotDiff.Removed.Length;
            if (count > TimeSyncBlockSize)
            {
                Logger.Info("Uploading changes in sections due to large number of changes", "UploadTimeslots");
                var timeslotDiffs = TimeSlotDiff.Divide(timeslotDiff, TimeSyncBlockSize);
                uint uploadCount = 0;
                for (var i = 0; i < timeslotDiffs.Length; i++)
                {
                    SyncStatus.UpdateStatus(SyncStatus.Component.DataSynchronization, "Clinician: " + clinician.Name + " Uploaded #" + uploadCount + " of " + count);
                    Logger.Info("Uploading segment " + (i + 1) + " of " + timeslotDiffs.Length + "...", "UploadTimeslots");
                    // Each block gets up to five attempts; the fifth failure rethrows and stops
                    // the remaining blocks.
                    uint retryCount = 0;
                    bool hasUploadedSuccessfully = false;
                    while (!hasUploadedSuccessfully)
                    {
                        try
                        {
                            _accountService.UpdateTimeSlots(timeslotDiffs[i]);
                            hasUploadedSuccessfully = true;
                        }
                        catch (Exception e)
                        {
                            Logger.Warn("Error uploading segment " + (i + 1) + " of " + timeslotDiffs.Length + "...retry #" + (retryCount + 1), e, "UploadTimeslots");
                            retryCount ++;
                            if (retryCount == 5)
                            {
                                throw e;
                            }
                        }
                    }
                    // Running total shown in the next block's status line.
                    uploadCount += (uint)timeslotDiffs[i].Removed.Length + (uint)timeslotDiffs[i].Added.Length;
                }
            }
            else
            {
                // Small diffs are uploaded in one call with no retry.
                _accountService.UpdateTimeSlots(timeslotDiff);
            }

            Logger.Info("\r\n- Added timeslots: " + timeslotDiff.Added.Length + "\r\n- Removed timeslots: " + timeslotDiff.Removed.Length, "UploadTimeslots");

            // Reads the online slots again after the upload; the caller caches them as the new
            // online state.
            var onlineTimeSlots = _accountService.GetClinicianTimeSlots(clinician);

            sw.Stop();
            Logger.Debug("Milliseconds to update online timeslots for clinician[" + clinician.ID + "]: " + sw.ElapsedMilliseconds, "UploadTimeslots");

            return onlineTimeSlots;
        }
        #endregion

        public bool ScheduleSync { get; set; }
        /// <summary>
        /// Makes the next Sync behave as if forceSyncOnlineDatabase were true; Sync then clears it.
        /// </summary>
        public bool ForceOnlineUpdateOnNextSync { get; set; }
    }
}
