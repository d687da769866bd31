/*
 * Declares how database connections are listed, fetched by id, created, saved or removed locally
 * and in the configuration, and registered or deleted online.
 */
using System;
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    public interface IDatabaseConnectionRepository
    {
        List<DatabaseConnection> GetSearchResults();
        List<DatabaseConnection> FilterSearchResultsOnLine();
        DatabaseConnection GetById(Guid id);
        int Remove(DatabaseConnection databaseConnection);
        int Save(DatabaseConnection pDatabaseconnection);
        int RemoveFromConfig(DatabaseConnection databaseconnection);
        int SaveToConfig(DatabaseConnection databaseconnection);
        /// <summary>
        /// Neither online call returns a value, so a caller learns of failure only through an
        /// exception.
        /// </summary>
        void RegisterDataBaseOnline(DatabaseConnection pDatabaseconnection);
        void DeleteDataBaseOnline(DatabaseConnection pDatabaseconnection);
        DatabaseConnection Create();
    }
}
