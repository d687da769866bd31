/*
 * Keeps a work list of database connections built from the saved configuration and, when an
 * account can be loaded, merged by Id with the databases registered online. GetSearchResults
 * rebuilds the list on each call and should run before the lookup, filter and online registration
 * methods, which act on that list and the cached account. Save contacts the database to read its
 * details and rejects versions below a fixed threshold. Config writes take their values from the
 * work-list copy with the same Id, not from the argument.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Linq;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using BELSAVEL.DesktopApplication.Configuration;
using OpusDatabaseService = Rallavik.Online.OnlineBooking.Backend.Services.RallavikDatabaseService;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business
{
    public class DatabaseConnectionRepository : IDatabaseConnectionRepository
    {
        private readonly List<DatabaseConnection> _databaseconnections;
        private readonly IAccountService _accountService;
        private readonly IAccountRepository _accountRepository;
        /// <summary>
        /// Cached by GetSearchResults after the first successful load; while loading fails it stays
        /// null and the online steps are skipped.
        /// </summary>
        private Account _account;
        private readonly ConfigurationHandler handler;
        private readonly ConfigurationFileWatcher watcher;
        private const int Int32Success = 1;
        private const int Int32Notfound = 0;
        private const int Int32NotCompatible = -1;
        private const string StringEntity = "entity";

        public DatabaseConnectionRepository(IAccountService accountService, IAccountRepository accountRepository)
        {
            if (accountService == null) throw new ArgumentNullException();
            
            _accountService = accountService;
            _accountRepository = accountRepository;
            _databaseconnections = new List<DatabaseConnection>();
            handler = new ConfigurationHandler();
            watcher = new ConfigurationFileWatcher();
        }
        /// <summary>
        /// Swallows any failure, writing only its message to the console, and returns null so
        /// callers continue with local data alone.
        /// </summary>
        private Account GetAccount()
        {
            Account account = null;
            try
            {
                account = _accountRepository.GetAccount();
            }
            catch (Exception e)
            {
                System.Console.WriteLine(e.Message);
            }

            return account;
        }

        /// <summary>
        /// Clears and reloads from configuration on every call, so entries not saved to
        /// configuration, such as ones added by Save, are dropped unless the online merge adds
        /// them. Returns the internal list, not a copy.
        /// </summary>
        public List<DatabaseConnection> GetSearchResults()
        {
            if (_account == null) _account = GetAccount();
            _databaseconnections.Clear();
            List<DatabaseConnection> localDatabases = GetDatabasesFromConfig();
            _databaseconnections.AddRange(localDatabases);

            if(_account != null)
            {
                List<RallavikDatabase> onlineDatabases = GetDatabasesFromOnline();
                SetAndMatchDatabasesFromOnline(onlineDatabases);
            }

            return _databaseconnections;
        }

        /// <summary>
        /// A local match not yet flagged online gets flagged and written back to configuration. An
        /// unmatched online database becomes a new entry holding only that record, with
        /// RegisteredLocally not set.
        /// </summary>
        private void SetAndMatchDatabasesFromOnline(List<RallavikDatabase> pOnlineDatabases)
        {
            foreach (var newOnlineItem in pOnlineDatabases)
            {
                var result =
                    _databaseconnections.Find(x => x.Id == newOnlineItem.RallavikDatabaseID);


                if (result != null)
                {
                    if (!result.RegisteredOnline)
                    {
                        result.RegisteredOnline = true;
                        SaveToConfig(result);
                    }
                }
                else
                {
                    _databaseconnections.Add(new DatabaseConnection()
                        {
                            Opusdatabase = newOnlineItem,
                            RegisteredOnline = true
                        });
                }
            }
        }
        /// <summary>
        /// Filters the list as left by the last GetSearchResults or Save; nothing is reloaded.
        /// </summary>
        public List<DatabaseConnection> FilterSearchResultsOnLine()
        {
            return _databaseconnections.Where(c => c.RegisteredOnline).ToList();
        }
        /// <summary>
        /// Every entry read here is marked RegisteredLocally, which DeleteDataBaseOnline checks
        /// before writing to configuration.
        /// </summary>
        private List<DatabaseConnection> GetDatabasesFromConfig()
        {
            handler.LoadConfiguration();
            var databases = new List<DatabaseConnection>();
            foreach (DatabaseConfiguration dbConfig in handler.ServiceConfiguration.Databases)
            {

                var db = new DatabaseConnection
                    {
                        Id = dbConfig.Id,
                        DatabaseName = dbConfig.DatabaseName,
                        ServerName = dbConfig.ServerName, 
                        User = dbConfig.Username, 
                        Password = dbConfig.Password,
                        RegisteredOnline = dbConfig.RegisteredOnline,
                        RegisteredLocally = true
                    };
                
                databases.Add(db);
            }
            return databases;
        }
        
        public DatabaseConnection GetById(Guid id)
        {
            var database = _databaseconnections.SingleOrDefault(e => e.Id.Equals(id));
            if (database != null)
            {
                return database;
            }
            return null;
        }

        private DatabaseConnection GetLocalCopyById(Guid id)
        {
            return _databaseconnections.SingleOrDefault(e => e.Id.Equals(id));
        }

        /// <summary>
        /// Acts on the work list only: 1 when an entry with that Id was removed, 0 otherwise.
        /// </summary>
        public int Remove(DatabaseConnection databaseConnection)
        {
            if (databaseConnection == null) throw new ArgumentNullException(StringEntity);
            var result = GetLocalCopyById(databaseConnection.Id);
            if (result != null && _databaseconnections.Remove(result))
            {
                return Int32Success;
            }
            return Int32Notfound;
        }

        /// <summary>
        /// Reads the live database record first, so the database must be reachable and connection
        /// or parse failures propagate. An incompatible version returns -1 with the list unchanged,
        /// though the argument's Opusdatabase is already replaced. Otherwise any entry with the
        /// same Id is replaced and 1 is returned; configuration isn't written.
        /// </summary>
        public int Save(DatabaseConnection pDatabaseconnection)
        {
            if (pDatabaseconnection == null) throw new ArgumentNullException(StringEntity);
            pDatabaseconnection.Opusdatabase = GetOpusDatabase(pDatabaseconnection);
            if (!IsDBCompatible(pDatabaseconnection))
            {
                return Int32NotCompatible;
            }

            var result = GetLocalCopyById(pDatabaseconnection.Id);
            if (result != null) Remove(result);
            _databaseconnections.Add(pDatabaseconnection);

            return Int32Success;
        }

        private bool IsDBCompatible(DatabaseConnection pDatabaseconnection)
        {
            try
            {
                
                return int.Parse(pDatabaseconnection.Opusdatabase.Version.Replace(".", String.Empty)) >= 712233;
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Uses the connection's own DatabaseName when the record comes back with an empty name.
        /// </summary>
        private RallavikDatabase GetOpusDatabase(DatabaseConnection pDatabaseconnection)
        {
            RallavikDatabase onlineDatabase = null;
            try
            {
                
                onlineDatabase = new OpusDatabaseService(pDatabaseconnection.ConnectionString).GetRallavikDatabase();
                onlineDatabase.Name = string.IsNullOrEmpty(onlineDatabase.Name) ? pDatabaseconnection.DatabaseName : onlineDatabase.Name;
            }
            catch (Exception)
            {
                throw;
            }
            return onlineDatabase;
        }

        /// <summary>
        /// Returns 0 without touching configuration when the Id isn't in the work list. Otherwise
        /// it removes the saved entry built from the work-list copy, and the work list keeps its
        /// entry.
        /// </summary>
        public int RemoveFromConfig(DatabaseConnection databaseconnection)
        {
            if (databaseconnection == null) throw new ArgumentNullException(StringEntity);
            var result = GetLocalCopyById(databaseconnection.Id);
            if (result == null) return Int32Notfound;
                var configurationHandler = new ConfigurationHandler();
            configurationHandler.LoadConfiguration();
            var config = new DatabaseConfiguration
                {
                    RegisteredOnline = result.RegisteredOnline,
                    DatabaseName = result.DatabaseName,
                    ServerName = result.ServerName,
                    Username = result.User,
                    Password = result.Password,
                    Id = result.Id
                };

            configurationHandler.ServiceConfiguration.Databases.Remove(config);
            configurationHandler.SaveConfiguration(ConfigurationSaveMode.Full);
            return Int32Success;
        }

        /// <summary>
        /// Writes only when the Id is in the work list, using that copy's values, yet returns 1
        /// either way.
        /// </summary>
        public int SaveToConfig(DatabaseConnection databaseconnection)
        {
            if (databaseconnection == null) throw new ArgumentNullException(StringEntity);
            var result = GetLocalCopyById(databaseconnection.Id);
            if (result != null)
            {
                var configurationHandler = new ConfigurationHandler();
                configurationHandler.LoadConfiguration();
                var config = new DatabaseConfiguration
                    {
                        RegisteredOnline = result.RegisteredOnline,
                        DatabaseName = result.DatabaseName,
                        ServerName = result.ServerName,
                        Username = result.User,
                        Password = result.Password,
                        Id = result.Id
                    };
                configurationHandler.ServiceConfiguration.Databases.AddReplaceDatabaseConfig(config);
                configurationHandler.SaveConfiguration(ConfigurationSaveMode.Full);
            }
            return Int32Success;
        }
        

        /// <summary>
        /// Reads AccountID from the account cached by GetSearchResults, so a search must have
        /// loaded an account first. The connection's own RegisteredOnline flag isn't set here.
        /// </summary>
        public void RegisterDataBaseOnline(DatabaseConnection pDatabaseconnection)
        {
            try
            {
                pDatabaseconnection.Opusdatabase = GetOpusDatabase(pDatabaseconnection);
                if (pDatabaseconnection.Opusdatabase == null) return;
                pDatabaseconnection.Opusdatabase.AccountID = _account.AccountID;
                pDatabaseconnection.Opusdatabase.Active = true;
                _accountService.AddDatabase(pDatabaseconnection.Opusdatabase);
            }
            catch (Exception)
            {
                throw;
            }
        }
        public void DeleteDataBaseOnline(DatabaseConnection pDatabaseconnection)
        {
            try
            {
                
                // The online delete runs first; if it throws, configuration keeps the online flag.
                _accountService.DeleteDatabase(pDatabaseconnection.Id);
                // Searches read the saved online flag back, so it is cleared in configuration too.
                var result = pDatabaseconnection.RegisteredLocally ? GetLocalCopyById(pDatabaseconnection.Id) : null;
                if (result != null)
                {
                    result.RegisteredOnline = false;
                    SaveToConfig(result);
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Returns an empty list when no account is cached, so callers can merge without a null
        /// check.
        /// </summary>
        private List<RallavikDatabase> GetDatabasesFromOnline()
        {
            var onlineDatabases = new List<RallavikDatabase>();
            if (_account != null)
            {
                try
                {
                    onlineDatabases = _accountService.GetDatabases().ToList();
                }
                catch (Exception)
                {
                    throw;
                }
            }
            return onlineDatabases;
        }

        public DatabaseConnection Create()
        {
            return new DatabaseConnection();
        }
    }
}
