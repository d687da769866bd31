/*
 * Drives a step-by-step account activation form, where each step is a tab chosen by
 * SelectedTabIndex. First a database connection is tested and saved, which loads the certificate
 * list. The user then imports a password-protected .pfx file and marks one certificate as added to
 * the application. After that the user either looks up an existing account by a certificate or
 * types an account key to activate a new one. Selecting a certificate row fetches its full record
 * into ActiveCertificate, and the execute methods read that shared state. When an account is
 * found, client modules are loaded on the dispatcher captured at construction; a failed activation
 * can export the certificate's public part together with the typed key.
 */
using System;
using System.Collections.ObjectModel;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using System.Windows.Input;
using System.Windows.Threading;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Properties;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Views;
using Rallavik.Online.OnlineBooking.Model;
using Prism.Modularity;
using Prism.Regions;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    /// <summary>
    /// Holds the state that the activation view binds to. Each setter stores its value and raises a
    /// change notification under the property's own name, so the bound controls refresh.
    /// </summary>
    public class AccountActivateViewModel : ObservableObject
    {
        #region Dependencies
        private readonly IDatabaseConnectionService _databaseConnectionService;
        private readonly ICertificateService _certificateService;
        private readonly IContactInformationRepository _contactInformationRepository;
        private readonly IDialogService _modalDialogService;
        private readonly IModuleManager _moduleManager;
        private readonly IAccountRepository _accountRepository;
        private readonly EditionService _editionService;
        private readonly IRegionManager _regionManager;
        private readonly IBackendAuthenticationService _backendAuthenticationService;
        #endregion

        #region Fields
        /// <summary>
        /// This is the dispatcher of the thread that constructed the view model. It is used to run
        /// LoadConfiguration back on that thread after an account is found.
        /// </summary>
        private readonly Dispatcher _dispatcher;
        private double _currentProgress;
        private bool _inProgress;
        private DatabaseConnection _activeDatabaseConnection;
        private ObservableCollection<Certificate> _certificatesearchResults;
        private Certificate _certificateSearchResultSelectedItem;
        private Certificate _activeCertificate;
        private Certificate _addedCertificate;
        private ContactInformation _activeContactInformation;
        private string _activateAccountKey;
        //Add certificate from file
        public string _filePath;
        public string _password;
        private int _selectedTabIndex;
        /// <summary>
        /// Nullable so it can show three states: null until a test has run, true after a connection
        /// was tested and saved, and false after the test threw.
        /// </summary>
        private bool? _isDBConnected;
        #endregion

        #region Ctors
        public AccountActivateViewModel(IModuleManager moduleManager,
            IApplicationMode applicationmode,
            IDatabaseConnectionService databaseConnectionService,
            ICertificateService certificateService,
            IContactInformationRepository contactInfomrationRepository,
            IDialogService modalDialogService,
            IAccountRepository accountRepository,
            IRegionManager regionManager,
             IBackendAuthenticationService backendAuthenticationService)
        {
            _moduleManager = moduleManager;
            ApplicationMode = applicationmode;
            _databaseConnectionService = databaseConnectionService;
            _certificateService = certificateService;
            _contactInformationRepository = contactInfomrationRepository;
            _modalDialogService = modalDialogService;
            _accountRepository = accountRepository;
            _regionManager = regionManager;
            _backendAuthenticationService = backendAuthenticationService;

            _editionService = new EditionService();
            // Must be captured here, on the constructing thread, because the command bodies that
            // later call _dispatcher.Invoke may run elsewhere.
            _dispatcher = Dispatcher.CurrentDispatcher;


            // LoadForm uses the connection service and contact repository, so it has to stay after
            // they are assigned above.
            LoadForm();

        }

        #endregion

        public IApplicationMode ApplicationMode { get; set; }
        /// <summary>
        /// Assigning this property also fetches the full certificate into ActiveCertificate. The
        /// check and add/remove commands set it for exactly that side effect, not only for display.
        /// </summary>
        public Certificate CertificateSearchResultSelectedItem
        {
            get { return _certificateSearchResultSelectedItem; }
            set
            {
                _certificateSearchResultSelectedItem = value;
                RaisePropertyChanged("CertificateSearchResultSelectedItem");
                CertificateRecordSelected(value);
            }
        }

        /// <summary>
        /// A null selection returns early and leaves ActiveCertificate unchanged. If the lookup
        /// fails, a warning is shown and ActiveCertificate keeps its previous value, which is why
        /// callers clear it before selecting.
        /// </summary>
        private void CertificateRecordSelected(Certificate certificateSearchResult)
        {
            if (certificateSearchResult == null)
            {
                return;
            }

            try
            {
                ActiveCertificate = _certificateService.GetCertificateById(certificateSearchResult);
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Warning);
            }
        }

        /// <summary>
        /// The whole collection is replaced rather than edited in place, so bindings see one change
        /// notification. If the service throws, the previous list stays on screen.
        /// </summary>
        private void LoadCertificateSearchResults()
        {
            try
            {
                CertificateSearchResult = new ObservableCollection<Certificate>(_certificateService.GetCertificateSearchResults());
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Warning);
            }
        }

        public ObservableCollection<Certificate> CertificateSearchResult
        {
            get { return _certificatesearchResults; }
            set
            {
                _certificatesearchResults = value;
                RaisePropertyChanged("CertificateSearchResult");
            }
        }

        public bool? IsDBConnected
        {
            get { return _isDBConnected; }
            set
            {
                _isDBConnected = value;
                this.RaisePropertyChanged("IsDBConnected");
            }
        }

        public DatabaseConnection ActiveDatabaseConnection
        {
            get { return _activeDatabaseConnection; }
            set
            {
                _activeDatabaseConnection = value;
                RaisePropertyChanged("ActiveDatabaseConnection");
            }
        }
        public int SelectedTabIndex
        {
            get { return _selectedTabIndex; }
            set
            {
                _selectedTabIndex = value;
                RaisePropertyChanged("SelectedTabIndex");
            }
        }
        public string Password
        {
            get { return _password; }
            set
            {
                _password = value;
                RaisePropertyChanged("Password");
            }
        }

        public string FilePath
        {
            get { return _filePath; }
            set
            {
                _filePath = value;
                RaisePropertyChanged("FilePath");
            }
        }

        public Certificate ActiveCertificate
        {
            get { return _activeCertificate; }
            set
            {
                _activeCertificate = value;
                RaisePropertyChanged("ActiveCertificate");
            }
        }
        
        public Certificate AddedCertificate
        {
            get { return _addedCertificate; }
            set
            {
                _addedCertificate = value;
                RaisePropertyChanged("AddedCertificate");
            }
        }

        public ContactInformation ActiveContactInformation
        {
            get { return _activeContactInformation; }
            set
            {
                _activeContactInformation = value;
                RaisePropertyChanged("ActiveContactInformation");
            }
        }

        public double CurrentProgress
        {
            get { return _currentProgress; }
            private set
            {
                _currentProgress = value;
                RaisePropertyChanged("CurrentProgress");
            }
        }

        public bool InProgress
        {
            get { return _inProgress; }
            private set
            {
                _inProgress = value;
                RaisePropertyChanged("InProgress");
            }
        }

        public string ActivateAccountKey
        {
            get { return _activateAccountKey; }
            set
            {
                _activateAccountKey = value;
                RaisePropertyChanged("ActivateAccountKey");
            }
        }

        private void LoadForm()
        {
            // Starts the form with a new, unsaved connection object and a new contact record. The
            // Test command stays disabled until the connection reports all its properties valid.
            ActiveDatabaseConnection = _databaseConnectionService.CreateDatabaseConnection();
            ActiveContactInformation = _contactInformationRepository.Create();
        }

        // Commands

        public ICommand AddRemoveCertificateCommand
        {
            // Each command getter builds a new command object on every read, so enablement is
            // re-evaluated against the current state each time the view asks for it.
            get { return new RelayCommand(AddRemoveCertificateExecute); }
        }
        public ICommand TestCommand
        {
            get { return new AsyncDelegateCommand(TestExecute, CanTestExecute); }
        }
        public ICommand ImportCommand
        {
            get { return new AsyncDelegateCommand(ImportCertificateExecute); }
        }

        /// <summary>
        /// CertificateCommand and NextCommand both just advance the tab. Both are enabled only once
        /// AddedCertificate has been set by AddRemoveCertificateExecute.
        /// </summary>
        public ICommand CertificateCommand
        {
            get { return new RelayCommand(NextCommandExecute, CanCertificateExecute); }
        }

        public ICommand NextCommand
        {
            get { return new AsyncDelegateCommand(NextCommandExecute, CanCertificateExecute); }
        }
        public ICommand AccountKeyCommand
        {
            get { return new RelayCommand(NextAccountKeyCommandExecute, CanAccountKeyExecute); }
        }

        public ICommand AddCertficateFromPathCommand
        {
            get { return new AsyncDelegateCommand(AddCertficateFromPathExecute, CanAddCertficateFromPathExecute); }
        }

        public ICommand BackCommand
        {
            get { return new RelayCommand(BackCommandExecute); }
        }

        public ICommand CheckAccountCommand
        {
            // The command parameter, expected to be a certificate row, is passed through to
            // CheckCommandExecute.
            get { return new AsyncDelegateCommand(new Action<object>(CheckCommandExecute)); }
        }

        public ICommand ActivateAccountCommand
        {
            get { return new AsyncDelegateCommand(ActivateCommandExecute, CanActivateAccountExecute); }
        }

        // Execute

        private void CheckCommandExecute(object obj)
        {
            // The parameter becomes the selected item, which loads its full record. A matching
            // account has its ID saved, is announced, and triggers module loading. If the
            // repository returns null, nothing is shown. If it throws, the saved certificate is
            // removed from configuration again.
            InProgress = true;
            CertificateSearchResultSelectedItem = obj as Certificate;
            if (CertificateSearchResultSelectedItem != null)
            {
                // The certificate is written to configuration before the account lookup. A failed
                // lookup is undone by ClearCertificateConfig in the catch block.
                _certificateService.SaveCertificateToConfig(CertificateSearchResultSelectedItem);
            }

            try
            {
                var account = _accountRepository.GetAccountByCertificate(CertificateSearchResultSelectedItem);

                if (account != null)
                {
                    _accountRepository.SaveAccountNumber(account.AccountID);
                    _modalDialogService.ShowMessage(Resources.AccountActivateView_Dialog_AccountFound_Body, Resources.AccountActivateView_Dialog_AccountFound_Title, DialogButton.OK, DialogImage.Success);
                    // Invoke blocks until LoadConfiguration has run on the dispatcher thread, and
                    // only then does the finally block clear InProgress.
                    _dispatcher.Invoke(new Action(LoadConfiguration));
                }
            }
            catch (Exception ex)
            {
                _certificateService.ClearCertificateConfig();
                _modalDialogService.ShowException(Resources.AccountActivateView_Dialog_UnableToRetrieveAccount + "\n\n" + ex.Message, DialogImage.Warning);
            }
            finally
            {
                InProgress = false;
            }
        }
        
        /// <summary>
        /// Writes a gzip-compressed file holding two objects serialized in order: the public
        /// certificate, then the account number string. A reader must deserialize them in that same
        /// order. A blank or whitespace path returns without touching disk, and FileMode.Create
        /// overwrites an existing file.
        /// </summary>
        private void SaveCertificate(string path, Certificate cert, string accountNumber)
        {
            if (string.IsNullOrWhiteSpace(path))
            {
                return;
            }

            Stream filestream = null;

            try
            {
                filestream = new FileStream(path, FileMode.Create);

                // Leaving this using block flushes the compressed data and its trailer before the
                // file stream is disposed in the finally block.
                using (var compressionStream = new GZipStream(filestream, CompressionMode.Compress))
                {
                    var serializer = new BinaryFormatter();
                    serializer.Serialize(compressionStream, cert.PublicCertificate);
                    serializer.Serialize(compressionStream, accountNumber);
                }
            }
            finally
            {
                filestream?.Dispose();
            }
        }

        private void LoadConfiguration()
        {
            // Loads the client module first, then navigates the NavigationRegion to NavigationView
            // by its full type name. Only the High and WebEdition modes also load ModuleService;
            // every other mode stops there.
            _moduleManager.LoadModule("RallavikOnlineClientModule");
            _regionManager.Regions["NavigationRegion"].RequestNavigate(typeof(NavigationView).FullName);

            switch (_editionService.Mode)
            {
                case EditionMode.High:
                case EditionMode.WebEdition:
                    _moduleManager.LoadModule("ModuleService");
                    break;
                default:
                    break;
            }
        }


        private bool CanCertificateExecute()
        {
            return AddedCertificate != null;
        }

        private bool CanAddCertficateFromPathExecute()
        {
            return !string.IsNullOrEmpty(Password);
        }
        // Kun et certifikat kan tilføjes ad gangen
        private void AddCertficateFromPathExecute()
        {
            Certificate certificate;

            try
            {
                certificate = _certificateService.CreateCertificate(FilePath, Password);

                // Expiry is compared against local time. For example, a certificate that expired
                // yesterday shows a warning with its expiration date and is not added.
                if (certificate.ExpirationDate < DateTime.Now)
                {
                    _modalDialogService.ShowException("Cannot load certificate. The certificate has expired. Expiration date:" + certificate.ExpirationDate + "\n\n", DialogImage.Warning);
                    return;
                }
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Warning);
                return;
            }

            // Only reached when the certificate was created and has not expired. Clearing Password
            // disables this command again, the reloaded list shows the new certificate, and the
            // form moves on one tab.
            _certificateService.AddCertificate(certificate);
            FilePath = null;
            Password = null;
            LoadCertificateSearchResults();
            SelectedTabIndex++;
        }


        private bool CanAccountKeyExecute()
        {
            // The account-key step needs both activation mode and a certificate already marked as
            // added in this session.
            return ApplicationMode.IsActivateAccount && AddedCertificate != null;
        }

        private void AddRemoveCertificateExecute(object obj)
        {
            ActiveCertificate = null;
            CertificateSearchResultSelectedItem = obj as Certificate;

            // Selecting the certificate that is already added does nothing, avoiding a needless
            // prompt; a failed lookup leaves ActiveCertificate cleared and does nothing too.
            if (ActiveCertificate == null || ActiveCertificate.IsAddedToApplication)
            {
                return;
            }

            // Just to make sure only one certificate is active at a time
            Certificate addedCertificate = CertificateSearchResult.FirstOrDefault(cert => cert.IsAddedToApplication);

            // A previously added certificate is found by its IsAddedToApplication flag in the
            // current list. If the user confirms, it is passed to SetIsAddedToApplication before
            // the new one is. Cancel returns and leaves both unchanged.
            if (addedCertificate != null)
            {
                // Ask user to remove other certificates
                if (_modalDialogService.ShowMessage(Resources.AccountActivateView_Dialog_AlreadyRegisteredCertifikate_Body, Resources.AccountActivateView_Dialog_AlreadyRegisteredCertifikate_Title, DialogButton.OKCancel, DialogImage.Asterisk) == DialogResponse.OK)
                {
                    _certificateService.SetIsAddedToApplication(addedCertificate);
                }
                else
                {
                    return;
                }
            }

            // Setting AddedCertificate enables the next, certificate and account-key commands.
            // Reloading the list refreshes the IsAddedToApplication flags shown in each row.
            _certificateService.SetIsAddedToApplication(ActiveCertificate);
            AddedCertificate = ActiveCertificate;
            LoadCertificateSearchResults();
        }


        private void NextCommandExecute()
        {
            SelectedTabIndex++;
        }

        private void NextAccountKeyCommandExecute()
        {
            SelectedTabIndex++;
        }

        private void BackCommandExecute()
        {
            SelectedTabIndex--;
        }

        private bool CanTestExecute()
        {
            // Gates both the button and the start of TestExecute on the connection reporting all
            // of its properties valid.
            return ActiveDatabaseConnection.AllPropertiesValid;
        }

        private void TestExecute()
        {
            InProgress = true;

            if (!CanTestExecute())
            {
                return;
            }

            try
            {
                // The database test must return exactly 1; any other value ends silently with no
                // message. Saving must then return 1 or more. For example, a save returning 0
                // shows the not-compatible message and stays on this tab.
                if (_databaseConnectionService != null && _databaseConnectionService.TestDatabase(ActiveDatabaseConnection) == 1)
                {
                    if (_databaseConnectionService.SaveDatabaseConnection(ActiveDatabaseConnection) >= 1)
                    {
                        IsDBConnected = true;

                        // Load certificates into memory
                        _certificateService.LoadDatabaseCertificates();
                        LoadCertificateSearchResults();

                        // The form only moves past the database step after the connection was
                        // saved and the certificate lists were loaded.
                        SelectedTabIndex++;
                    }
                    else
                    {
                        _modalDialogService.ShowMessage(Resources.AccountActivateView_Dialog_DatabaseNotCompatible_Body, Resources.AccountActivateView_Dialog_DatabaseNotCompatible_Title, DialogButton.OK, DialogImage.Warning);
                    }
                }
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Warning);
                // A thrown test or save marks the connection as failed. A test result other than 1
                // leaves IsDBConnected at its previous value.
                IsDBConnected = false;
            }
            finally
            {
                InProgress = false;
            }
        }
        
        private void ImportCertificateExecute()
        {
            // The filter shows the localized description with a .pfx pattern. A cancelled dialog
            // returns null, which keeps the previously chosen path.
            string myReturnValue = _modalDialogService.OpenFileDialog(string.Format("{0} (.pfx)|*.pfx", Resources.AccountActivateView_Dialog_CertificateFile));
            if (myReturnValue != null)
            {
                FilePath = myReturnValue;
            }
        }
    
        private bool CanActivateAccountExecute()
        {
            // The key must parse as a GUID and must not equal Guid.Empty. For example, free text
            // such as "abc" fails to parse, so the Activate command stays disabled.
            return Guid.TryParse(ActivateAccountKey, out Guid accountID) && accountID != Guid.Empty;
        }

        private void ActivateCommandExecute()
        {
            InProgress = true;
            Certificate certificate = null;
            try
            {
                // The certificate used is whichever one the service reports as added to the
                // application, not the selected row. When there is none, a warning is shown and
                // the finally block still clears InProgress.
                certificate = _certificateService.GetIsAddedToApplication();

                if (certificate == null)
                {
                    _modalDialogService.ShowException(Resources.AccountActivateView_Dialog_NoCertifikateSelected, DialogImage.Warning);
                    return;
                }

                // Guid.Parse repeats the check done in CanActivateAccountExecute. If it throws,
                // the catch block reports it like any other activation failure.
                var account = new AccountActivation
                {
                    AccountID = Guid.Parse(ActivateAccountKey),
                    Certificate = certificate.PublicCertificate
                };

                // The account number is written to the full configuration before ActiveAccount is
                // called. It therefore stays saved even if the activation or a later step throws.
                var config = new ConfigurationHandler();
                config.LoadConfiguration(null);
                config.ServiceConfiguration.AccountNumber = account.AccountID;
                config.SaveConfiguration(System.Configuration.ConfigurationSaveMode.Full);

                _accountRepository.ActiveAccount(account);

                _certificateService.SaveCertificateToConfig(certificate);

                // Only the public certificate goes into the activation request. The private
                // certificate is handed to the authentication service before GetAccount is called.
                _backendAuthenticationService.Certificate = certificate.PrivateCertificate;


                // A null account after activation shows nothing and loads no modules.
                if (_accountRepository.GetAccount() != null)
                {
                    _modalDialogService.ShowMessage(Resources.AccountActivateView_Dialog_AccountFound_Body, Resources.AccountActivateView_Dialog_AccountFound_Title, DialogButton.OK, DialogImage.Success);
                    _dispatcher.Invoke(new Action(LoadConfiguration));
                }
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(Resources.AccountActivateView_Dialog_UnableToRetrieveAccount + "\n\n" + ex.Message, DialogImage.Warning);

                // The export offer appears only when a certificate was retrieved before the
                // failure. Errors raised while reading the added certificate skip straight to the
                // warning.
                if (certificate != null && _modalDialogService.ShowMessage("Do you want to store the public key of this certificate so you can send it to Rallavik support and add it to your account?\n\n", "Export certificate", DialogButton.OKCancel, DialogImage.Question) == DialogResponse.OK)
                {
                    string path = _modalDialogService.SaveFileDialog("(*.rallavik.zip)|*.rallavik.zip");

                    // Exports the certificate used for activation and the typed key; a cancelled save
                    // dialog yields a null path and nothing is written.
                    SaveCertificate(path, certificate, ActivateAccountKey);
                }
            }
            finally
            {
                InProgress = false;
            }
        }
    }
}
