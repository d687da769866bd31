/*
 * Lists the certificates known to the certificate service and lets the user import one from a
 * password-protected .pfx file, remove one, or change its online registration.
 * InitializeViewModelCommand loads all certificates into the service and then fills SearchResults.
 * The other row commands take the clicked row as their command parameter. Setting
 * SearchResultSelectedItem from that row loads the full record into ActiveCertificate for the
 * command to act on. Successful changes reload SearchResults from the service. Failures appear as
 * warnings, and load and online-registration failures are also logged.
 */
using System;
using System.Collections.ObjectModel;
using System.Windows.Input;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Properties;
using log4net;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    public class CertificateManagementViewModel : ObservableObject
    {
        #region Logger
        /// <summary>
        /// One static logger is shared by all instances. Messages include the full exception text,
        /// not just its message.
        /// </summary>
        static readonly ILog Logger = LogManager.GetLogger(typeof(CertificateManagementViewModel));
        #endregion

        private readonly IDialogService _modalDialogService;
        private readonly ICertificateService _certificateService;
        private ObservableCollection<Certificate> _searchResults;
        private Certificate _activeCertificate;
        private Certificate _searchResultSelectedItem;


        public string _certificateFilePath;
        public string _certificatePassword;
        private bool _inProgress;



        /// <summary>
        /// The constructor loads nothing, so SearchResults stays null until
        /// InitializeViewModelCommand runs.
        /// </summary>
        public CertificateManagementViewModel(ICertificateService certificateService, IDialogService modalDialogService)
        {
            _certificateService = certificateService;
            _modalDialogService = modalDialogService;
        }

        public bool InProgress
        {
            get { return this._inProgress; }
            set
            {
                this._inProgress = value;
                RaisePropertyChanged("InProgress");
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
        /// <summary>
        /// Assigning a row also runs RecordSelected, which replaces ActiveCertificate with the full
        /// record from the service.
        /// </summary>
        public Certificate SearchResultSelectedItem
        {
            get { return _searchResultSelectedItem; }
            set
            {
                _searchResultSelectedItem = value;
                RaisePropertyChanged("SearchResultSelectedItem");
                RecordSelected(value);
            }
        }

        public ObservableCollection<Certificate> SearchResults
        {
            get { return _searchResults; }
            set
            {
                _searchResults = value;
                RaisePropertyChanged("SearchResults");
            }
        }

        public string CertificatePassword
        {
            get { return _certificatePassword; }
            set
            {
                _certificatePassword = value;
                RaisePropertyChanged("CertificatePassword");
            }
        }
        public string CertificateFilePath
        {
            get { return _certificateFilePath; }
            set
            {
                _certificateFilePath = value;
                RaisePropertyChanged("CertificateFilePath");
            }
        }

        /// <summary>
        /// A null row returns early. A failed lookup shows a warning and leaves ActiveCertificate
        /// as it was, which is why the row commands clear it first.
        /// </summary>
        private void RecordSelected(Certificate certificateSearchResult)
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
        /// The collection is replaced as a whole. On failure the old list stays visible, and the
        /// full exception is logged as well as shown.
        /// </summary>
        private void LoadSearchResults()
        {
            try
            {
                SearchResults = new ObservableCollection<Certificate>(_certificateService.GetCertificateSearchResults());
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Warning);
                Logger.Error("An error occurred while trying to load certificates in GetCertificateSearchResults. \n Reason: " + ex);
            }
        }

        /// <summary>
        /// Only the list is reloaded; the file path and password fields keep their values.
        /// </summary>
        private void ResetForm()
        {
            LoadSearchResults();
        }

        // Commands

        public ICommand RemoveCommand
        {
            get { return new RelayCommand(RemoveExecute); }
        }
        public ICommand ImportCommand
        {
            get { return new AsyncDelegateCommand(ImportCertificateExecute); }
        }
        public ICommand AddCertficateFromPathCommand
        {
            get { return new AsyncDelegateCommand(AddCertficateFromPathExecute, CanAddCertficateFromPathExecute); }
        }
        public ICommand RegisterOnlineCommand
        {
            // The clicked certificate row is passed in as the command parameter.
            get { return new AsyncDelegateCommand(new Action<object>(RegisterOnlineExecute)); }
        }

        public ICommand InitializeViewModelCommand
        {
            get { return new AsyncDelegateCommand(InitializeViewModelExecute); }
        }

        // Execute

        private void RemoveExecute(object obj)
        {
            // Setting the selected item loads ActiveCertificate; it is cleared first, so if that
            // lookup fails nothing is removed.
            ActiveCertificate = null;
            SearchResultSelectedItem = obj as Certificate;

            if (ActiveCertificate != null)
            {
                _certificateService.RemoveCertificate(ActiveCertificate);
                ResetForm();
            }
        }
        private void ImportCertificateExecute()
        {

            // A cancelled dialog returns null and leaves the current path in place.
            string myReturnValue = _modalDialogService.OpenFileDialog("Certificate file (.pfx)|*.pfx");
            if (myReturnValue != null)
            {
                CertificateFilePath = myReturnValue;
            }
        }

        private bool CanAddCertficateFromPathExecute()
        {
            // Enabled as soon as any password is typed; the file path is not checked here.
            return !string.IsNullOrEmpty(CertificatePassword);
        }
        private void AddCertficateFromPathExecute()
        {
            Certificate certificate;

            try
            {
                // No expiration check is made at this point. Any exception from CreateCertificate,
                // such as a wrong password or unreadable file, ends the command with a warning and
                // keeps the typed fields.
                certificate = _certificateService.CreateCertificate(CertificateFilePath, CertificatePassword);
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Warning);
                return;
            }

            // A result of -1 is reported as an already-listed certificate. The fields are then
            // cleared and the list reloaded whatever AddCertificate returned.
            if (_certificateService.AddCertificate(certificate) == -1)
            {
                _modalDialogService.ShowMessage("Certificate already added to list", "Add certificate", DialogButton.OK, DialogImage.Success);
            }

            CertificateFilePath = null;
            CertificatePassword = null;
            LoadSearchResults();
        }

        private void RegisterOnlineExecute(object obj)
        {
            ActiveCertificate = null;
            SearchResultSelectedItem = obj as Certificate;

            // Blocks only the case where the clicked certificate is registered online and is the
            // last registered one. For example, with two registered certificates the service
            // returns 2, so the registration change goes ahead.
            if (SearchResultSelectedItem.IsRegisteredOnline && _certificateService.GetNumberOfRegsiteredCertificates() == 1)
            {
                //Certificate cant be removed from online activation, otherwise user will not be able to login after restarting BE
                _modalDialogService.ShowMessage(Resources.CertificateManagementView_Dialog_CantRemoveLastCertifikate_Body, Resources.CertificateManagementView_Dialog_CantRemoveLastCertifikate_Title, DialogButton.OK, DialogImage.Asterisk);
                return;
            }

            try
            {
                // InProgress is set inside the try block so the finally block resets it even when
                // the registration throws.
                this.InProgress = true;
                if (ActiveCertificate != null)
                {
                    _certificateService.RegisterCertificateOnline(ActiveCertificate);
                    ResetForm();
                }
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Warning);
                Logger.Error("An error occurred while trying to register certificates online. \n Reason: " + ex);
            }
            finally
            {
                this.InProgress = false;
            }
        }

        private void InitializeViewModelExecute()
        {
            try
            {
                // Loading into the service comes first, so the list built afterwards reflects it.
                // If loading throws, the list is still built from whatever the service already
                // holds.
                _certificateService.LoadAllCertificates();
            }
            catch (Exception ex)
            {
                _modalDialogService.ShowException(ex.Message, DialogImage.Warning);
                Logger.Error("An error occurred while trying to load certificates. \n Reason: " + ex);
            }

            LoadSearchResults();
        }
    }
}
