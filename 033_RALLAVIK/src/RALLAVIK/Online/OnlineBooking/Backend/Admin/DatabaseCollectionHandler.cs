/*
 * Keeps a shared collection of database services in step with the service configuration and
 * reports configuration updates for databases already in it. ApplyDatabaseConfigurationChanges
 * compares the configured entries flagged RegisteredOnline with the live collection by database
 * ID. It removes services that are no longer configured, then opens and checks each newly
 * configured one before adding it. Every add or remove raises the observable collection's change
 * notification, which readers of DatabaseCollection see. The configuration array from each call is
 * kept, so the next call can tell which entries changed and raise DatabaseChanged for them.
 */
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Configuration;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public class DatabaseCollectionHandler {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// Owned by the caller and shared by reference, so the removals and additions below are
        /// visible to it and raise its CollectionChanged event.
        /// </summary>
        private readonly ObservableCollection<IOpusDatabaseService> _databases;
        /// <summary>
        /// Null until the first ApplyDatabaseConfigurationChanges call completes, so no
        /// DatabaseChanged event can fire before then.
        /// </summary>
        private DatabaseConfiguration[] _currentConfigurations;

        public delegate void DatabaseChangedEvent(Guid databaseID);

        public event DatabaseChangedEvent DatabaseChanged;

        public DatabaseCollectionHandler(ObservableCollection<IOpusDatabaseService> databases) {
            _databases = databases;
        }

        /// <summary>
        /// Builds a new read-only wrapper on each read; the wrapper is a view of the live
        /// collection, not a copy, so it reflects later changes.
        /// </summary>
        public ReadOnlyObservableCollection<IOpusDatabaseService> DatabaseCollection => new ReadOnlyObservableCollection<IOpusDatabaseService>(_databases);

        public void ApplyDatabaseConfigurationChanges(ServiceConfigSection serviceConfiguration) {
            Logger.Info("Handling database changes in the configuration");
            Logger.Info($"Number of database configurations: {serviceConfiguration.Databases.Count}");

            var configDatabases = serviceConfiguration.Databases.Cast<DatabaseConfiguration>().Where(db => db.RegisteredOnline).ToArray();
            var currentDatabase = _databases.ToArray();

            // Both differences are by ID, with a null service ID treated as Guid.Empty; configured
            // {A, B} against live {B, C} gives new {A} and removed {C}. Except is lazy, but it
            // runs over the two arrays rather than the live collection, so the loops below may
            // change _databases.
            var newDatabases = configDatabases.Select(cd => cd.Id).Except(currentDatabase.Select(ds => ds.OpusDatabaseID ?? default(Guid)));
            var removedDatabases = currentDatabase.Select(ds => ds.OpusDatabaseID ?? default(Guid)).Except(configDatabases.Select(cd => cd.Id));


            foreach (var removedDatabaseID in removedDatabases) {
                Logger.Info($"Removing database from collection: {removedDatabaseID}");
                _databases.Remove(_databases.First(d => (d.OpusDatabaseID ?? default(Guid)) == removedDatabaseID));
            }

            foreach (var databaseID in newDatabases) {
                try {
                    Logger.Info($"Adding database to collection: {databaseID}");
                    var databaseConfig = configDatabases.First(cd => cd.Id == databaseID);
    
                    var connectionString = new OnlineBooking.Backend.Entities.ConnectionString
                    {
                        DatbaseName = databaseConfig.DatabaseName,
                        PasswordToUserName = databaseConfig.Password,
                        UserName = databaseConfig.Username,
                        ServerName = databaseConfig.ServerName
                    };
                    var opusDatabase = new OpusDatabaseService(connectionString);

                    // A Guid.Empty result counts as a failed connection; the database stays out of
                    // the collection, so the next call sees it as new and tries it again.
                    if (opusDatabase.GetOpusDatabaseID() != Guid.Empty) {
                        var version = opusDatabase.GetOpusDatabaseVersion();
                        if (IsDatabaseOutDated(version))
                        {
                            Logger.Error($"The configured database {databaseConfig.DatabaseName} is outdated and needs to be updated before it can be used in BELSAVEL.");
                            // Skipped without an exception; because it is not added, the same
                            // version check runs again on the next call.
                            continue; 
                        }
                        _databases.Add(opusDatabase);
                    } else {
                        Logger.Error($"Could not connect to added database: {databaseID}. Database not added to synchronization collection!");
                    }
                } catch (Exception ex) {
                    Logger.Error($"Error occured while adding new database to synchronization service for database: {databaseID}", ex);
                    // Rethrowing stops the remaining additions and also skips the change events
                    // and the update of _currentConfigurations; removals already made stay in
                    // place.
                    throw;
                }
            }

            if (_currentConfigurations != null) {
                // Selects previous entries whose LastUpdate equals no LastUpdate in the new
                // configuration.
                foreach (var updatedDatabaseID in _currentConfigurations.Where(cc => configDatabases.All(cd => cd.LastUpdate != cc.LastUpdate))) {
                    // Only invoke event if a database with the correct database ID exists
                    if (_databases.FirstOrDefault(d => d.OpusDatabaseID == updatedDatabaseID.Id) != null) {
                        DatabaseChanged(updatedDatabaseID.Id);
                    }
                }
            }

            _currentConfigurations = configDatabases;
        }
       
        /// <summary>
        /// Only Major and then Build are compared; the Minor and Revision parts play no part.
        /// </summary>
        private bool IsDatabaseOutDated(Version databaseVersion)
        {
            // Outdated if the major version is below its minimum, or if it is the minimum and the
            // build part is below its minimum.
            return databaseVersion.Major < MinimumOpusDatabaseVersion.MinimumMajorVersion ||
                   (databaseVersion.Major == MinimumOpusDatabaseVersion.MinimumMajorVersion &&
                    databaseVersion.Build < MinimumOpusDatabaseVersion.MinimumServiceRunUpdate);
        }
    }
}
