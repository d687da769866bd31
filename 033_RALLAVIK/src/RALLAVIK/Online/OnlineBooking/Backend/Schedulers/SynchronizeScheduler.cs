/*
 * Runs data synchronization for every database in the shared collection, with one DataSynchronizer
 * per database ID. A periodic timer calls SyncAll, and a one-second timer drains queued timeslot
 * and database changes. Collection changes trigger a run limited to synchronizers marked
 * ScheduleSync. All full and per-database runs share one static lock taken with Monitor.TryEnter,
 * so a run that finds it held returns at once instead of waiting. With runOnce, no timers are
 * created and the caller drives SyncAll or Sync itself.
 */
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Business;
using Rallavik.Online.OnlineBooking.Backend.Handlers;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Collections.Concurrent;

namespace Rallavik.Online.OnlineBooking.Backend.Schedulers
{
    public class SynchronizeScheduler : ISynchronizeScheduler, IDisposable {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        private static readonly TimeSpan ChangeControllerSyncInterval = new TimeSpan(0,0,0,1);
        private static readonly TimeSpan DefaultSyncInterval = new TimeSpan(0, 0, 0, 10);
        /// <summary>
        /// Static, so the lock is shared by every scheduler instance in the process, not only this
        /// one.
        /// </summary>
        private static readonly object SyncObject = new object();

        private readonly IAccountService _accountService;
        private readonly DatabaseCollectionHandler _databaseServices;
        /// <summary>
        /// Keyed by database ID. Keys on a ConcurrentDictionary returns a snapshot, which lets the
        /// loops below remove entries while iterating over it.
        /// </summary>
        private readonly IDictionary<Guid, DataSynchronizer> _dataSynchronizers = new ConcurrentDictionary<Guid, DataSynchronizer>();
        /// <summary>
        /// Passed unchanged to each new DataSynchronizer; defaults to 12.
        /// </summary>
        private readonly uint _monthsAheadToSync;
        private readonly Timer _syncTimer;
        private readonly Timer _changeControllerTimer;
        private readonly TimeSlotChangeController _timeSlotChangeController = new TimeSlotChangeController();
        private readonly DatabaseChangeController _dbChangeController = new DatabaseChangeController();

        public SynchronizeScheduler(
            DatabaseCollectionHandler databaseServices, 
            IAccountService accountService, 
            uint monthsAheadToSync = 12, bool runOnce = false, TimeSpan syncInterval = default(TimeSpan)) {

            if (databaseServices == null) {
                throw new ArgumentNullException(nameof(databaseServices));
            }
            if (accountService == null) {
                throw new ArgumentNullException(nameof(accountService));
            }
            _databaseServices = databaseServices;
            _monthsAheadToSync = monthsAheadToSync;
            _accountService = accountService;

            ((INotifyCollectionChanged)databaseServices.DatabaseCollection).CollectionChanged += DatabasesOnCollectionChanged;
            // Per-database change notifications go straight to Sync with that database's ID.
            databaseServices.OnDatabaseChanged += Sync;
            
            if (!runOnce)
            {
                // A zero interval counts as unset, so the 10-second default applies and a zero
                // period cannot be requested.
                if (syncInterval == default(TimeSpan))
                {
                    syncInterval = DefaultSyncInterval;
                }

                Logger.Info("Synchronization scheduler created. Update interval: " + syncInterval);
                // A due time of zero starts the first run at once on a thread-pool thread;
                // callbacks may overlap, and the TryEnter guard in SyncAll absorbs that.
                _syncTimer = new Timer(ScheduledSync, null, new TimeSpan(0), syncInterval);
                Logger.Debug("Setting speed update synchronization interval for incoming timeslot changes: " + ChangeControllerSyncInterval);
                _changeControllerTimer = new Timer(ChangeControllerSync, null, new TimeSpan(0), ChangeControllerSyncInterval);
            }
        }

        /// <summary>
        /// Takes at most one timeslot and one database change per one-second tick, so a backlog of
        /// five queued timeslots needs about five seconds to drain. A timeslot whose database has
        /// no synchronizer has already been dequeued and is dropped.
        /// </summary>
        private void ChangeControllerSync(object state) {
            try
            {
                TimeSlot timeslot;
                if (_timeSlotChangeController.TryDequeue(out timeslot))
                {
                    DataSynchronizer synchronizer;
                    _dataSynchronizers.TryGetValue(timeslot.RallavikDatabaseID, out synchronizer);

                    synchronizer?.SyncFromTimeSlot(timeslot);
                }

                // Handle db changes
                Guid databaseChanged;
                if (_dbChangeController.TryDequeue(out databaseChanged))
                {
                    Sync(databaseChanged);
                }
            }
            catch (Exception ex)
            {
                Logger.Error("Error occured while synchronizing Opus databases.", ex);
            }
        }

        /// <summary>
        /// Exceptions are caught here because an unhandled one on a timer thread would end the
        /// process.
        /// </summary>
        private void ScheduledSync(object state) {
            Logger.Debug("Scheduled database synchronization starting.");
            try {
                SyncAll(false);
            } catch (Exception ex) {
                Logger.Error("Error occured while synchronizing Opus databases.", ex);
            }
        }

       
        /// <summary>
        /// ObservableCollection raises this synchronously on the thread that changed it, so each
        /// add or remove by the handler runs a ScheduleSync-only pass before the handler continues.
        /// </summary>
        private void DatabasesOnCollectionChanged(object sender,
            NotifyCollectionChangedEventArgs notifyCollectionChangedEventArgs) {
            Logger.Info("Change in database collection detected.");

            try {
                SyncAll(true);
            } catch (Exception ex) {
                Logger.Error("Error occured while synchronizing Opus databases.", ex);
            }
        }

        /// <summary>
        /// Reconciles synchronizers with the collection by database ID: keys {A, C} against
        /// databases {A, B} removes C and adds B. A database whose ID is null gets no synchronizer.
        /// </summary>
        private void CheckCurrentDataSynchronizers() {
            var currentDatabases = _databaseServices.DatabaseCollection;
            var currentDatabaseIDs = currentDatabases.Select(ds => ds.RallavikDatabaseID ?? default(Guid));

            // Remove obsolete databases
            foreach (var unused in _dataSynchronizers.Keys.Except(currentDatabaseIDs)) {
                Logger.Info($"Removing unused database synchronizer: {unused}");
                _dataSynchronizers.Remove(unused);
            }

            // Add new databases
            foreach (var opusDatabaseService in currentDatabases.Where(ds => ds.RallavikDatabaseID != null && !_dataSynchronizers.Keys.Contains(ds.RallavikDatabaseID.Value))) {
                Logger.Info($"Adding new database synchronizer: {opusDatabaseService}");
                // Setting ScheduleSync to true includes the new synchronizer in the
                // ScheduleSync-only runs that collection changes start.
                var dataSyncronizer = new DataSynchronizer(opusDatabaseService, _accountService, _monthsAheadToSync) {
                    ScheduleSync = true
                };
                if (opusDatabaseService.RallavikDatabaseID != null) {
                    _dataSynchronizers.Add(opusDatabaseService.RallavikDatabaseID.Value, dataSyncronizer);
                }
            }
        }

        public void SyncAll(bool syncOnlyScheduled = false) {

            if (!Monitor.TryEnter(SyncObject)) {
                Logger.Debug("Synchronization already in progress. Scheduled synchronization aborted.");
                return;
            }
            ICollection<Guid> currentDatabaseIds = null;

            try {
                CheckCurrentDataSynchronizers();
                currentDatabaseIds = _dataSynchronizers.Keys;

                if (currentDatabaseIds.Count == 0) {
                    Logger.Debug("No database configured.");
                    // Returning here still passes through finally, so the lock is released.
                    return;
                }

                foreach (var id in currentDatabaseIds) {
                    DataSynchronizer sync;
                    _dataSynchronizers.TryGetValue(id, out sync);

                    if (sync == null) {
                        continue;
                    }
                    if (syncOnlyScheduled && !sync.ScheduleSync) {
                        continue;
                    }
                    // An exception here ends the loop, so databases after the failing one are not
                    // synchronized in this run.
                    sync.Sync(false);
                }
            } catch (Exception ex) {
                Logger.Error("Error when synchronizing timeslots.", ex);
                // Every synchronizer known at the start of the run gets ForceResync, including
                // ones that had already finished, so the flag applies to each on its next run.
                if (currentDatabaseIds != null) {
                    foreach (var id in currentDatabaseIds) {
                        DataSynchronizer sync;
                        _dataSynchronizers.TryGetValue(id, out sync);

                        if (sync != null) {
                            sync.ForceResync = true;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(SyncObject);
            }
        }

        /// <summary>
        /// When the lock is held, the request is not queued; the database's synchronizer is flagged
        /// with ForceOnlineUpdateOnNextSync, so a later run carries the change. An ID with no
        /// synchronizer is ignored in both branches.
        /// </summary>
        public void Sync(Guid opusdatabaseID) {
            if (!Monitor.TryEnter(SyncObject)) {
                DataSynchronizer scheduledSync;
                _dataSynchronizers.TryGetValue(opusdatabaseID, out scheduledSync);
                if (scheduledSync != null) {
                    scheduledSync.ForceOnlineUpdateOnNextSync = true;
                }
                Logger.Debug("Data synchronization already in progress. New request aborted.");
                return;
            }

            try {
                DataSynchronizer sync;
                _dataSynchronizers.TryGetValue(opusdatabaseID, out sync);
                sync?.Sync(true);
            } catch (Exception ex) {
                Logger.Error("Error occured while synchronizing data.", ex);
            }
            finally
            {
                Monitor.Exit(SyncObject);
            }
        }


        public void Dispose() {
            // The timers are null when the scheduler was built with runOnce, hence the null
            // checks.
            _syncTimer?.Dispose();
            _changeControllerTimer?.Dispose();
        }
    }
}
