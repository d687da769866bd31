/*
 * Lets the user list, create, edit, save, remove and register online the stored database
 * connections, showing errors through the dialog service. Picking an item sets
 * SearchResultSelectedItem, whose setter stores the result of Clone as ActiveDatabaseConnection.
 * Save, Remove and the online toggle all act on that active connection. After a successful save or
 * a removal, ResetForm clears the selection and reloads the list, and the configuration handler
 * then reloads configuration. InitializeViewModelCommand has to run first for SearchResults to be
 * filled.
 */
using System;
using System.Collections.ObjectModel;
using System.Windows.Input;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Properties;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    public class DatabaseManagementViewModel : ObservableObject
    {
        private readonly IDatabaseConnectionService _service;
        private readonly ConfigurationHandler _configurationHandler;
        private readonly IDialogService _modalDialogService;
        private ObservableCollection<DatabaseConnection> _searchResults;
        private DatabaseConnection _activeDatabaseConnection;
        private DatabaseConnection _searchResultSelectedItem;
        /// <summary>
        /// Public field that is also exposed through the EditionService property; its Mode decides
        /// whether the one-online-database limit applies.
        /// </summary>
        public readonly EditionService _editionService;
        private bool _isEditMode;

        public DatabaseManagementViewModel(IDatabaseConnectionService service,
            ConfigurationHandler configurationHandler,
            IDialogService modalDialogService)
        {
            _service = service;
            _configurationHandler = configurationHandler;
            _modalDialogService = modalDialogService;
            _editionService = new EditionService();
        }

        public DatabaseConnection ActiveDatabaseConnection
        {
            get => _activeDatabaseConnection;
            set
            {
                _activeDatabaseConnection = value;
                RaisePropertyChanged(nameof(ActiveDatabaseConnection));
            }
        }

        public EditionService EditionService => _editionService;

        public bool IsEditMode
        {
            get => _isEditMode;
            private set
            {
                _isEditMode = value;
                RaisePropertyChanged(nameof(IsEditMode));
            }
        }

        public DatabaseConnection SearchResultSelectedItem
        {
            get => _searchResultSelectedItem;
            set
            {
                _searchResultSelectedItem = value;
                RaisePropertyChanged(nameof(SearchResultSelectedItem));
                // Every assignment, including those from commands, refreshes the active
                // connection; null leaves it unchanged because RecordSelected returns early.
                RecordSelected(value);
            }
        }

        private void RecordSelected(DatabaseConnection databaseConnectionSearchResult)
        {
            if (databaseConnectionSearchResult == null)
                return;
            try
            {
                // The active connection is the object Clone returns; if Clone throws, the active
                // connection keeps its previous value and the message is shown.
                ActiveDatabaseConnection = databaseConnectionSearchResult.Clone();
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Error);
            }
        }

        private void LoadSearchResults()
        {
            try
            {
                // On failure, SearchResults keeps its previous collection.
                SearchResults = new ObservableCollection<DatabaseConnection>(_service.GetDatabaseConnections());
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Error);
            }
        }

        public ObservableCollection<DatabaseConnection> SearchResults
        {
            get => _searchResults;
            set
            {
                _searchResults = value;
                RaisePropertyChanged(nameof(SearchResults));
            }
        }

        /// <summary>
        /// Each command property builds a new command object on every read.
        /// </summary>
        public ICommand InitializeViewModelCommand => new AsyncDelegateCommand(InitializeViewModelExecute);

        public ICommand RegisterOnlineCommand => new RelayCommand(RegisterOnlineExecute);

        public ICommand RemoveCommand => new RelayCommand(RemoveExecute);

        public ICommand NewCommand => new RelayCommand(NewExecute);

        public ICommand SaveCommand => new AsyncDelegateCommand(SaveExecute, CanSaveExecute);

        public ICommand ModifyCommand => new RelayCommand(ModifyExecute, CanModifyExecute);

        private void RemoveExecute(object obj)
        {
            // The command parameter becomes the selection, which sets the connection to remove
            // through RecordSelected.
            SearchResultSelectedItem = obj as DatabaseConnection;

            if (ActiveDatabaseConnection != null)
            {
                _service.RemoveDatabaseConnection(ActiveDatabaseConnection);
                ResetForm();
                // The configuration handler is reloaded only when a connection was removed.
                _configurationHandler.LoadConfiguration();
            }
        }

        private void NewExecute()
        {
            ActiveDatabaseConnection = _service.CreateDatabaseConnection();
            IsEditMode = true;
            // Clearing the selection last does not replace the new connection, because null makes
            // RecordSelected return early; it also makes CanModifyExecute false.
            SearchResultSelectedItem = null;
        }

        private bool CanSaveExecute()
        {
            return ActiveDatabaseConnection != null && ActiveDatabaseConnection.AllPropertiesValid;

        }

        private void SaveExecute()
        {
            // Repeats the CanExecute check, so a missing or invalid connection is never tested or
            // saved.
            if (!CanSaveExecute())
                return;

            try
            {
                // Any exception from the test or the save lands in the catch block, which appends
                // the unable-to-connect-and-save text to the message.
                _service.TestDatabase(ActiveDatabaseConnection);
                // A result of 1 or more counts as saved; 0 or less shows the
                // database-not-compatible dialog and keeps the form as it is.
                if (_service.SaveDatabaseConnection(ActiveDatabaseConnection) >= 1)
                {
                    ResetForm();
                    _configurationHandler.LoadConfiguration();
                }
                else
                {
                    _modalDialogService.ShowMessage(Resources.DatabaseManagementView_Dialog_DatabaseNotCompatible_Body,
                        Resources.DatabaseManagementView_Dialog_DatabaseNotCompatible_Title, DialogButton.OK, DialogImage.Error);
                }
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message + Environment.NewLine + Resources.DatabaseManagementView_Dialog_UnableToConnectAndSave, DialogImage.Error);
            }
        }

        private void InitializeViewModelExecute()
        {
            LoadSearchResults();
        }

        private void ModifyExecute()
        {
            IsEditMode = true;
        }

        private bool CanModifyExecute()
        {
            // Modify needs a connection picked from the list, not one made by New, and that
            // connection must pass validation.
            return ActiveDatabaseConnection != null &&
                   _searchResultSelectedItem != null &&
                   ActiveDatabaseConnection.AllPropertiesValid;
        }

        private void RegisterOnlineExecute(object obj)
        {
            SearchResultSelectedItem = obj as DatabaseConnection;
            try
            {
                if (ActiveDatabaseConnection != null)
                {
                    // Acts as a toggle: a registered connection is unregistered, and an
                    // unregistered one is registered.
                    if (ActiveDatabaseConnection.RegisteredOnline) _service.DeleteDataBaseConnectionOnline(ActiveDatabaseConnection);
                    else
                    {
                        if (EditionService.Mode == EditionMode.Standard)
                        {
                            // In Standard mode, if FilterSearchResultsOnLine returns a count of 1
                            // or more, a warning is shown and registration stops; with a count of
                            // 0, the connection is registered.
                            if (_service.FilterSearchResultsOnLine().Count >= 1)
                            {
                                _modalDialogService.ShowMessage(Resources.DatabaseManagementView_Dialog_OnlyOneDbInStandard_Body,Resources.DatabaseManagementView_Dialog_OnlyOneDbInStandard_Title, DialogButton.OK, DialogImage.Warning);
                                // The return still passes through the finally block, so the list
                                // is reloaded.
                                return;
                            }

                            _service.RegisterDataBaseConnectionOnline(ActiveDatabaseConnection);
                        }
                        else
                        {
                            _service.RegisterDataBaseConnectionOnline(ActiveDatabaseConnection);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Error);
            }
            finally
            {
                // Runs on success, on failure and on the early return, refreshing the list after
                // every attempt.
                LoadSearchResults();
            }
        }

        private void ResetForm()
        {
            // Order matters: the active connection is cleared before the selection, and setting
            // the selection to null does not restore it because RecordSelected ignores null.
            ActiveDatabaseConnection = null;
            SearchResultSelectedItem = null;
            LoadSearchResults();
            IsEditMode = false;
        }
    }
}
