/*
 * Keeps an observable collection of database clients in step with the configured databases that
 * are registered online. Each ApplyDatabaseConfigurationChanges call compares the configured IDs
 * with the services' IDs. It removes services that are no longer configured and adds clients for
 * new databases that are reachable and current. It raises events in this order: removed, changed,
 * added. The last applied configuration list is stored between calls and drives the removed and
 * changed notifications.
 */
using BELSAVEL.DesktopApplication;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Services;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.Handlers
{
	public class DatabaseCollectionHandler
	{
		public delegate void DatabasesRemovedEvent(IEnumerable<DatabaseConfiguration> databaseConfigurations);

		public delegate void DatabasesAddedEvent(IEnumerable<DatabaseConfiguration> databaseConfigurations);

		public delegate void DatabaseChangedEvent(Guid databaseID);
		private static readonly ILog Logger = LogManager.GetLogger(MethodInfo.GetCurrentMethod().DeclaringType);
		private readonly ObservableCollection<IRallavikDatabaseService> _databases;
		private List<DatabaseConfiguration> _currentConfigurations;

		public DatabaseCollectionHandler(ObservableCollection<IRallavikDatabaseService> databases)
		{
			_databases = databases;
		}
		public ReadOnlyObservableCollection<IRallavikDatabaseService> DatabaseCollection =>
			new ReadOnlyObservableCollection<IRallavikDatabaseService>(_databases);

		public event DatabaseChangedEvent OnDatabaseChanged;

		public event DatabasesRemovedEvent OnDatabaseConfigurationsRemoved;

		public event DatabasesAddedEvent OnDatabaseConfigurationsAdded;

		public void ApplyDatabaseConfigurationChanges(ServiceConfigSection serviceConfiguration)
		{
			Logger.InfoFormat("Handling database changes in the configuration for {0} database configurations.", serviceConfiguration.Databases.Count.ToString(), "ApplyDatabaseConfigurationChanges");

			var configDatabases = serviceConfiguration.Databases
															.Cast<DatabaseConfiguration>()
															.Where(db => db.RegisteredOnline)
															.ToList();
			// The snapshot keeps both lazy ID queries fixed while _databases is edited.
			// removedDatabaseIds is enumerated again later and still yields the same IDs.
			var current = _databases.ToList();

			// Find new databases
			var addedDatabaseIds = configDatabases.Select(cd => cd.Id)
				.Except(current
					.Select(ds =>
						ds.RallavikDatabaseID.HasValue ? ds.RallavikDatabaseID.Value : Guid.Empty)
						);
			// Find removed databases
			var removedDatabaseIds = current
				.Select(ds => ds.RallavikDatabaseID.HasValue ? ds.RallavikDatabaseID.Value : Guid.Empty)
				.Except(configDatabases.Select(cd => cd.Id));

			// Remove databases that are no longer configured
			foreach (var removedDatabaseId in removedDatabaseIds)
			{
				Logger.InfoFormat("Removing database {0} from collection", removedDatabaseId.ToString(), "ApplyDatabaseConfigurationChanges");
				// A service whose ID is null is listed under the empty ID, so it is matched as
				// empty too.
				_databases.Remove(_databases.First(d => (d.RallavikDatabaseID ?? Guid.Empty) == removedDatabaseId));
			}

			// Removed configurations come from the previous call's list. On the first call that
			// list is null, so the event gets an empty sequence even if services were removed.
			var removedConfigurations = (_currentConfigurations ?? new List<DatabaseConfiguration>()).Where(x => removedDatabaseIds.Contains(x.Id));
			OnDatabaseConfigurationsRemoved?.Invoke(removedConfigurations);

			// Create new clients for added databases
			var addedConfigurations = new List<DatabaseConfiguration>();
			foreach (var databaseId in addedDatabaseIds)
			{
				var databaseIdString = databaseId.ToString();

				try
				{
					Logger.InfoFormat("Adding database {0} to collection.", databaseIdString, "ApplyDatabaseConfigurationChanges");
					var configDatabase = configDatabases.First(cd => cd.Id == databaseId);
					var databaseService = new RallavikDatabaseService(new ConnectionString
					{
						DatbaseName = configDatabase.DatabaseName,
						PasswordToUserName = configDatabase.Password,
						UserName = configDatabase.Username,
						ServerName = configDatabase.ServerName
					});

					// A database returning the empty ID is skipped but still stored in
					// _currentConfigurations. Since no service has its ID, the next call treats it
					// as added again and retries.
					if (databaseService.GetRallavikDatabaseID() != Guid.Empty)
					{
						var databaseVersion = databaseService.GetRallavikDatabaseVersion();
						if (IsDatabaseOutDated(databaseVersion))
						{
							Logger.Error("The configured database " + configDatabase.DatabaseName +
								" is outdated and needs to be updated before it can be used in BELSAVEL.", "ApplyDatabaseConfigurationChanges");
						}
						else
						{
							_databases.Add(databaseService);
							addedConfigurations.Add(configDatabase);
						}
					}
					else
					{
						Logger.Error("Could not connect to added database: " + databaseIdString + ". Database not added to synchronization collection!", "ApplyDatabaseConfigurationChanges");
					}
				}
				catch (Exception ex)
				{
					Logger.Error("Error occured while adding new database " + databaseIdString +
							" to synchronization service for database: {0}", ex, "ApplyDatabaseConfigurationChanges");
					// Rethrowing stops the pass after the removed event has already fired. Later
					// IDs are not added, _currentConfigurations is not updated, and the added
					// event is not raised.
					throw;
				}
			}

			// Notify about databases whose configuration changed since the last update
			if (_currentConfigurations != null)
			{
				// A previous configuration counts as changed when no new configuration shares its
				// LastUpdate. For example, if the previous times are A and B and the new ones are
				// A and C, only the B entry is considered.
				var remainingCurrentDbConfig = _currentConfigurations.Where(cc => configDatabases.All(cd => cd.LastUpdate != cc.LastUpdate)).ToList();

				foreach (var updated in remainingCurrentDbConfig)
				{
					// Entries whose service was removed above, or never added, are not found here
					// and raise no change event.
					var clientDatabase = _databases.FirstOrDefault(d => d.RallavikDatabaseID == updated.Id);

					if (clientDatabase != null)
					{
						OnDatabaseChanged?.Invoke(updated.Id);
					}
				}
			}

			// The full registered list is stored, including databases that were skipped as
			// unreachable or outdated.
			_currentConfigurations = configDatabases;
			OnDatabaseConfigurationsAdded?.Invoke(addedConfigurations);
		}
		/// <summary>
		/// Build is compared only when Major equals the minimum. For example, with minimums 5 and 10,
		/// version 5.0.3 is outdated because its Build is below 10, while 6.0.3 is not.
		/// </summary>
		private bool IsDatabaseOutDated(Version databaseVersion)
		{
			// Minor and Revision are never compared. With a matching Major, only Build decides.
			return databaseVersion.Major < MinimumRallavikDatabaseVersion.MinimumMajorVersion
					|| (databaseVersion.Major == MinimumRallavikDatabaseVersion.MinimumMajorVersion
						&& databaseVersion.Build < MinimumRallavikDatabaseVersion.MinimumServiceRunUpdate);
		}
	}
}
