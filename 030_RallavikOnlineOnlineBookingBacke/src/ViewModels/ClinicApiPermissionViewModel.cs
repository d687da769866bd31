/*
 * Loads clinic API permissions and opt-in settings from each database connection registered both
 * online and locally, shows them as editable copies, tracks edits per database, and writes the
 * edits back or reloads on command. InitializeViewModelCommand runs LoadData, which queries each
 * database through its own ClinicApiPermissionService. LoadData then runs FinishLoad on the UI
 * dispatcher to fill Permissions and warn about databases that need an update. Each displayed item
 * is a clone, and the loaded original stays in _permissionsInitialState so item change events can
 * be compared with load-time values. Those changes are collected per database ID for Save, while
 * Revert reloads everything.
 */
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Properties;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using ClinicApiPermission = Rallavik.Online.OnlineBooking.Model.ClinicApiPermission;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    public class ClinicApiPermissionViewModel : ObservableObject
    {
        /// <summary>
        /// Services for databases that loaded without needing an update, filled by LoadData.
        /// UpsertPermissions looks them up by the database IDs of the changed items.
        /// </summary>
        private readonly Dictionary<Guid, IClinicApiPermissionService> _permissionServices;
        private readonly IDatabaseConnectionService _service;
        private readonly IDialogService _modalDialogService;
        private IEnumerable<DatabaseConnection> _connections;
        /// <summary>
        /// Per instance, so the culture is read from the first database once per view model and
        /// later loads and reverts reuse that result.
        /// </summary>
        private bool _isCultureSet = false;
        /// <summary>
        /// True only while RevertClinicApiPermissionsExecute reloads, so LoadData does not list
        /// unsupported databases again.
        /// </summary>
        private bool _shouldRevertChanges;
        /// <summary>
        /// Holds "server;database" strings; they are cleared on every load and shown by FinishLoad.
        /// </summary>
        private List<string> _outdatedDatabases;
        private List<string> _databasesThatNotSupportFeature;
        /// <summary>
        /// Pending edits keyed by database ID; any entry here enables Save and Revert.
        /// </summary>
        private Dictionary<Guid, List<ClinicApiPermission>> _changedPermissions;
        private Dictionary<Guid, List<ClinicSetting>> _changedSettings;
        /// <summary>
        /// Maps each loaded original to itself as the baseline. Only clones are shown, so the
        /// originals keep their load-time values.
        /// </summary>
        private Dictionary<ClinicApiPermissions, ClinicApiPermissions> _permissionsInitialState;
        public TrulyObservableCollection<ClinicApiPermissions> Permissions { get; private set; } = new TrulyObservableCollection<ClinicApiPermissions>();
        public bool _shouldShowNorwegianData = true;
        public ClinicApiPermissionViewModel(IDatabaseConnectionService service, IDialogService modalDialogService)
        {
            _permissionServices = new Dictionary<Guid, IClinicApiPermissionService>();
            _outdatedDatabases = new List<string>();
            _databasesThatNotSupportFeature = new List<string>();
            _changedPermissions = new Dictionary<Guid, List<ClinicApiPermission>>();
            _changedSettings = new Dictionary<Guid, List<ClinicSetting>>();
            _permissionsInitialState = new Dictionary<ClinicApiPermissions, ClinicApiPermissions>();
            _service = service;
            _modalDialogService = modalDialogService;
        }

        /// <summary>
        /// Shows clones and keeps each original as its baseline, so edits made in the view never
        /// touch the baseline. Dictionary.Add throws if two inputs count as the same key.
        /// </summary>
        public void SetPermissions(List<ClinicApiPermissions> permissions)
        {
            Permissions.Clear();
            _permissionsInitialState.Clear();
            foreach (ClinicApiPermissions permission in permissions)
            {
                Permissions.Add(permission.Clone());
                _permissionsInitialState.Add(permission, permission);
            }
        }

        public event EventHandler OnDataLoaded;

        public bool HasValidationErrors { get; set; }
 
        public bool ShouldShowNorwegianData
        {
            get
            {
                return _shouldShowNorwegianData;
            }
            set
            {
                SetProperty(ref _shouldShowNorwegianData, value);
            }
        }

        #region - Methods -
        /// <summary>
        /// Removing the handler before adding it keeps a single subscription when the command runs
        /// more than once. The handler is attached only after the first load has finished.
        /// </summary>
        private void InitializeViewModelExecute()
        {
            LoadData();
            Permissions.CollectionItemChanged -= Permissions_CollectionItemChanged;
            Permissions.CollectionItemChanged += Permissions_CollectionItemChanged;
        }

        /// <summary>
        /// Only ClinicApiPermissions senders are tracked. The property name and the clinic's
        /// database ID decide where the edit is recorded.
        /// </summary>
        private void Permissions_CollectionItemChanged(object sender, PropertyChangedEventArgs e)
        {
            if (sender is ClinicApiPermissions clinicApiPermissions)
            {
                var changedPropertyName = e.PropertyName;
                var rallavikDatabaseId = clinicApiPermissions.Clinic.RallavikDatabaseID;
                AddToListForUpdate(clinicApiPermissions, changedPropertyName, rallavikDatabaseId);
            }
        }

        /// <summary>
        /// The property name picks the branch: a ClinicApiPermissionType name means a permission
        /// edit, a SettingType name means a setting edit, and any other name is ignored. The
        /// baseline lists are indexed by clinic ID plus property name, so ClinicId 14 with
        /// "DoctorToken" gives the key "14DoctorToken".
        /// </summary>
        private void AddToListForUpdate(ClinicApiPermissions clinicApiPermissions, string changedPropertyName, Guid rallavikDatabaseId)
        {
            var similarPermissions = _permissionsInitialState.Where(x => x.Value.Clinic.ID == clinicApiPermissions.Clinic.ID && x.Value.Clinic.RallavikDatabaseID == rallavikDatabaseId);

            if (Enum.IsDefined(typeof(ClinicApiPermissionType), changedPropertyName)) 
            {
                var changedPermission = clinicApiPermissions.GetPermission(changedPropertyName);
                // Relies on a baseline entry existing for this clinic, which SetPermissions
                // creates for each displayed item. Both the current and the baseline value go to
                // AddOrRemove under this database.
                var similarPermission = similarPermissions.Select(x => x.Value.Permissions).FirstOrDefault()[changedPermission.ClinicId.ToString() + changedPropertyName];
                _changedPermissions.AddOrRemove(rallavikDatabaseId, changedPermission, similarPermission);
            }
            else if (Enum.IsDefined(typeof(SettingType), changedPropertyName)) 
            {
                var changedSetting = clinicApiPermissions.GetOptinSettings(changedPropertyName);
                var similarSetting = similarPermissions.Select(x => x.Value.OptinSettings).FirstOrDefault()[changedSetting.ClinicId.ToString() + changedPropertyName];
                _changedSettings.AddOrRemove(rallavikDatabaseId, changedSetting, similarSetting);
            }
        }
             
        private void LoadData()
        {
            // Clears state left by an earlier load, so stale services and edits do not remain and
            // _permissionServices.Add does not hit an existing key.
            ResetFields();
            _connections = _service.GetDatabaseConnections().Where(c => c.RegisteredOnline && c.RegisteredLocally);
            List<ClinicApiPermissions> allPermissions = new List<ClinicApiPermissions>();
            Version version = null;
            foreach (DatabaseConnection connection in _connections)
            {
                if (!_isCultureSet)
                {
                    var databaseCompatibilityDac = new DatabaseCompatibilityDAC(connection.ConnectionString);

                    var databaseCulture = databaseCompatibilityDac.GetDatabaseCulture();
                    // Only the exact culture name "nb-NO" turns Norwegian data on, and that result
                    // also gates the start-up date checks below.
                    ShouldShowNorwegianData = databaseCulture == "nb-NO";
                    _isCultureSet = !_isCultureSet;
                }

                var service = new ClinicApiPermissionService(connection.ConnectionString);

                // An outdated database is only recorded and adds no clinics; the version value is
                // used only on the other branch.
                if (service.DatabaseUpdateNeeded(out version))
                {                    
                    _outdatedDatabases.Add(connection.ServerName + ";" + connection.DatabaseName);
                }
                else
                {
                    var isStartupDateSupported = DBVersionService.IsFeatureSupportedForVersion(FeatureDatabaseDependency.OptinStartUpDate, version);

                    // The warning is skipped during a revert so it is not repeated, and skipped
                    // when Norwegian data is off.
                    if (!isStartupDateSupported && ShouldShowNorwegianData && !_shouldRevertChanges)
                    {
                        _databasesThatNotSupportFeature.Add(connection.ServerName + ";" + connection.DatabaseName);
                    }

                    IEnumerable<Clinic> clinics = service.GetClinics();
                    var permissions = service.ListPermissions();
                    var optinRegSettings = service.GetOptinRegSettings();

                    foreach (Clinic clinic in clinics)
                    {
                        // Tags each clinic with the connection ID, which later keys its edits in
                        // the change dictionaries.
                        clinic.RallavikDatabaseID = connection.Id;
                        var clinicPermissions = new ClinicApiPermissions(clinic, permissions.Where(permission => permission.ClinicId == clinic.ID), optinRegSettings.Where(setting => setting.ClinicId == clinic.ID))
                        {
                            IsStartupDateSupported = isStartupDateSupported,

                        };


                        // The start-up date is editable only if the database supports it,
                        // Norwegian data is shown, and Optin is set. The invoice date additionally
                        // needs a start-up date value.
                        clinicPermissions.ShouldEnableStartupDate = isStartupDateSupported && ShouldShowNorwegianData && clinicPermissions.Optin ? true : false;

                        clinicPermissions.ShouldEnableInvoiceDateInUse = clinicPermissions.ShouldEnableStartupDate && clinicPermissions.OptinStartupDate != null ? true : false;
                        allPermissions.Add(clinicPermissions);
                    }

                    _permissionServices.Add(connection.Opusdatabase.RallavikDatabaseID, service);
                }
            }

            // Runs on the UI dispatcher because it replaces the bound collection and may open
            // dialogs. OnDataLoaded fires even when FinishLoad returns early.
            Application.Current.Dispatcher.Invoke(() =>
            {
                FinishLoad(allPermissions);
                OnDataLoaded?.Invoke(this, new EventArgs());
});
        }

        private void FinishLoad(List<ClinicApiPermissions> allPermissions)
        {
            // Any outdated database stops the load after its message is shown. Permissions then
            // keeps its previous contents, even if other databases loaded.
            if (_outdatedDatabases.Any())
            {
                ShowMessageForOutdatedDatabases(_outdatedDatabases, Resources.DatabaseUpdateNeeded_APIPermissionMessage);
                return;
            }

            SetPermissions(allPermissions);

            if (_databasesThatNotSupportFeature.Any())
            {
                ShowMessageForOutdatedDatabases(_databasesThatNotSupportFeature, Resources.DatabaseUpdateNeeded_EnableOptinStartUpDateMessage);
            }
        }

        private void ShowMessageForOutdatedDatabases(List<string> databases, string message)
        {
            // For ["a;x", "b;y"], the text is the message, a line break, a space, "a;x", a line
            // break and "b;y".
            var outdatedDatabaseName = string.Join("\r\n", databases);
            var messageToShow = message + "\r\n " + outdatedDatabaseName;
            _modalDialogService.ShowMessage(messageToShow, Resources.DatabaseUpdateNeeded_Title, DialogButton.OK, DialogImage.Information);
        }

        /// <summary>
        /// The culture flag, the displayed list and the baseline are not reset here. SetPermissions
        /// replaces the list and baseline when a load succeeds.
        /// </summary>
        private void ResetFields()
        {
            _permissionServices.Clear();
            _outdatedDatabases.Clear();
            _databasesThatNotSupportFeature.Clear();
            _changedPermissions.Clear();
            _changedSettings.Clear();
        }
        #endregion

        #region -Commands-
        public ICommand InitializeViewModelCommand
        {
            get
            {
                // Each access builds a new command object.
                return new AsyncDelegateCommand(InitializeViewModelExecute);
            }
        }

        public ICommand SaveClinicApiPermissionsCommand
        {
            get
            {
                return new RelayCommand(SaveClinicApiPermissionsExecute, CanSave);
            }
        }
        public ICommand RevertClinicApiPermissionsCommand
        {
            get
            {
                return new RelayCommand(RevertClinicApiPermissionsExecute, CanRevert);
            }
        }
        private bool CanSave()
        {
            // Save needs pending edits and no validation errors; Revert needs only pending edits.
            return (_changedPermissions.Any() || _changedSettings.Any()) && !HasValidationErrors;
        }

        private bool CanRevert()
        {
            return _changedPermissions.Any() || _changedSettings.Any();
        }
        private void SaveClinicApiPermissionsExecute()
        {
            // A database with only permission edits or only setting edits is still included, once.
            var databaseIds = _changedPermissions.Keys.Union(_changedSettings.Keys).Distinct().ToList();
            UpsertPermissions(databaseIds);
        }

        private void UpsertPermissions(List<Guid> databaseIds)
        {
            try
            {
                foreach (Guid id in databaseIds)
                {
                    // A missing entry leaves that variable null, so a service can receive null
                    // permissions or settings.
                    _changedPermissions.TryGetValue(id, out var permissions);
                    _changedSettings.TryGetValue(id, out var settings);
                    // A database ID with no loaded service makes the indexer throw, and that
                    // exception lands in the catch below.
                    _permissionServices[id].UpsertPermissions(permissions, settings);
                }

                // Edits are cleared only after every database is written. If one write fails,
                // earlier writes stand and all edits stay pending, so a retry sends them again.
                _changedPermissions.Clear();
                _changedSettings.Clear();

                _modalDialogService.ShowMessage(Resources.PermissionSave_Success_Message, Resources.PermissionSave_Success_Title, DialogButton.OK, DialogImage.Information);
            }
            catch (Exception e)
            {
                _modalDialogService.ShowException(Resources.PermissionSave_Error + "\r\n" + e.ToString(), DialogImage.Warning);
            }
        }
                
        private void RevertClinicApiPermissionsExecute()
        {
            try
            {
                // The flag stops LoadData from queueing the start-up date warning. The reload also
                // drops all pending edits through ResetFields.
                _shouldRevertChanges = true;
                LoadData();
                _shouldRevertChanges = false;
                _modalDialogService.ShowMessage(Resources.PermissionsRevert_Success_Message, Resources.PermissionsRevert_Success_Title, DialogButton.OK, DialogImage.Information);
            }
            catch (Exception e)
            {
                _modalDialogService.ShowException(Resources.PermissionRevert_Error + "\r\n" + e.ToString(), DialogImage.Warning);
            }
        }
        #endregion
    }
}
