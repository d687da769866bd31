using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services
{
    /// <summary>
    /// The client's database connection service for the view models: the
    /// connection list, its configuration entries and online registration through the repository.
    /// </summary>
    public class DatabaseConnectionService : IDatabaseConnectionService
    {
        private readonly IDatabaseConnectionRepository _repository;

        public DatabaseConnectionService(IDatabaseConnectionRepository repository)
        {
            _repository = repository ?? throw new ArgumentNullException(nameof(repository));
        }

        public DatabaseConnection CreateDatabaseConnection() => _repository.Create();

        public List<DatabaseConnection> GetDatabaseConnections() => _repository.GetSearchResults();

        /// <summary>
        /// Opens and closes a connection (033's DatabaseService); 1 when it opened, a failure throws.
        /// </summary>
        public int TestDatabase(DatabaseConnection databaseConnection)
        {
            new DatabaseService(databaseConnection.ConnectionString).TestConnection();
            return 1;
        }

        /// <summary>
        /// Stores the connection in the list (-1: database version too old) and then in the configuration.
        /// </summary>
        public int SaveDatabaseConnection(DatabaseConnection databaseConnection)
        {
            var result = _repository.Save(databaseConnection);
            if (result >= 1)
            {
                _repository.SaveToConfig(databaseConnection);
            }
            return result;
        }

        /// <summary>
        /// Removes the configuration entry (which needs the listed copy) and then the listed copy.
        /// </summary>
        public int RemoveDatabaseConnection(DatabaseConnection databaseConnection)
        {
            _repository.RemoveFromConfig(databaseConnection);
            return _repository.Remove(databaseConnection);
        }

        public List<DatabaseConnection> FilterSearchResultsOnLine() => _repository.FilterSearchResultsOnLine();
        public void RegisterDataBaseConnectionOnline(DatabaseConnection databaseConnection) => _repository.RegisterDataBaseOnline(databaseConnection);
        public void DeleteDataBaseConnectionOnline(DatabaseConnection databaseConnection) => _repository.DeleteDataBaseOnline(databaseConnection);
    }
}
