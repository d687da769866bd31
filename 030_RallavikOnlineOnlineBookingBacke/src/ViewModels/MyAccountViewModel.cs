/*
 * Backs an account overview page: it loads the account, counts its linked subdomain, databases and
 * certificates, watches the state of a service, and offers commands that navigate to management
 * views or edit contact details. The constructor loads the service list and prepares a 60-second
 * dispatcher timer, which runs only between OnLoad and OnUnLoad. InitializeViewModelCommand resets
 * the three configured modes and then loads the account, whose background lookups each fill in one
 * mode. Every navigation command targets "MainRegion" and shares one error callback. Edits made in
 * a modal dialog are copied into the stored account model, mirrored to the bound wrapper and then
 * saved.
 */
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Business;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels.MyAccount;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Views;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.Views;
using Prism.Regions;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Reflection;
using System.Threading.Tasks;
using System.Windows.Input;
using System.Windows.Threading;
using BackendHelpers = Rallavik.Online.OnlineBooking.Backend.Helpers;
using Model = Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
	public class MyAccountViewModel : ObservableObject
	{
		private static readonly ILog Logger = LogManager.GetLogger( MethodInfo.GetCurrentMethod().DeclaringType );
		private readonly IServiceRepository _serviceRepository;
		private readonly IRegionManager _regionManager;
		private readonly IAccountRepository _accountRepository;
		private readonly IDialogService _modalDialogService;
		private readonly IDatabaseConnectionService _databaseConnectionService;
		/// <summary>
		/// Created in the constructor but started only by OnLoad, so no refresh happens while the
		/// view is unloaded.
		/// </summary>
		private readonly DispatcherTimer _timer;
		private static readonly TimeSpan ServiceStateRefreshTime = TimeSpan.FromSeconds( 60 );
		private ConfiguredMode _certificateConfiguredMode;
		private ConfiguredMode _databaseConfiguredMode;
		private ConfiguredMode _subdomainConfiguredMode;
		/// <summary>
		/// Raw model kept so ChangeAccountInfoExecute can seed the dialog and persist edits; it
		/// stays unset if GetAccount fails.
		/// </summary>
		private Model.Account _account;
		private AccountViewModel _accountVM;
		private ObservableCollection<ServiceEntity> _serviceEntities;
		private SubdomainObservable _activeSubDomain;
		private bool _isActive = true;
		private int _numberOfRallavikDtabases;
		private int _numberOfLocalDatabases;
		public int _numberOfCertificates;

		public MyAccountViewModel( IServiceRepository serviceRepository, IRegionManager regionManager, IAccountRepository accountRepository, IDialogService dialogueService, IDatabaseConnectionService databaseConnectionService )
		{
			_serviceRepository = serviceRepository;
			_regionManager = regionManager;
			_accountRepository = accountRepository;
			_modalDialogService = dialogueService;
			_databaseConnectionService = databaseConnectionService;
			EditionService = new EditionService();
			// Runs before the timer exists, and RefreshServiceState reads ServiceEntities[0], so
			// the list must be loaded first.
			LoadService();
			_timer = new DispatcherTimer();
			_timer.Tick += RefreshServiceState;
			_timer.Interval = ServiceStateRefreshTime;
		}

		public bool IsActive
		{
			get => _isActive;
			set => SetProperty( ref _isActive, value );
		}

		public ConfiguredMode CertificateConfiguredMode
		{
			get => _certificateConfiguredMode;
			set => SetProperty( ref _certificateConfiguredMode, value );
		}

		public ConfiguredMode DatabaseConfiguredMode
		{
			get => _databaseConfiguredMode;
			set => SetProperty( ref _databaseConfiguredMode, value );
		}

		public ConfiguredMode SubdomainConfiguredMode
		{
			get => _subdomainConfiguredMode;
			set => SetProperty( ref _subdomainConfiguredMode, value );
		}

		public AccountViewModel Account
		{
			get => _accountVM;
			set => SetProperty( ref _accountVM, value );
		}

		public EditionService EditionService { get; }

		public ObservableCollection<ServiceEntity> ServiceEntities
		{
			get => _serviceEntities;
			set => SetProperty( ref _serviceEntities, value );
		}
		public SubdomainObservable ActiveSubDomain
		{
			get => _activeSubDomain;
			set => SetProperty( ref _activeSubDomain, value );
		}

		public int NumberOfRallavikDtabases
		{
			get => _numberOfRallavikDtabases;
			set => SetProperty( ref _numberOfRallavikDtabases, value );
		}

		public int NumberOfLocalDatabases
		{
			get => _numberOfLocalDatabases;
			set => SetProperty( ref _numberOfLocalDatabases, value );
		}

		public int NumberOfCertificates
		{
			get => _numberOfCertificates;
			set => SetProperty( ref _numberOfCertificates, value );
		}

		/// <summary>
		/// Each property read builds a new command object.
		/// </summary>
		public ICommand ChangeAccountInfoCommand => new RelayCommand( ChangeAccountInfoExecute );

		/// <summary>
		/// Besides the edition check, this command is re-queried whenever RefreshServiceState sees
		/// a status change.
		/// </summary>
		public ICommand LiveServiceCommand => new RelayCommand( LiveServiceExecute, CanLiveServiceExecute );

		public ICommand DatabaseCommand => new RelayCommand( DatabaseExecute );

		public ICommand SubdomainCommand => new RelayCommand( SubdomainExecute );

		public ICommand InitializeViewModelCommand => new AsyncDelegateCommand( () => InitializeViewModelExecute() );

		public void OnLoad()
		{
			_timer.Start();
			// Refreshes at once so the status is current immediately instead of after the first
			// 60-second tick.
			RefreshServiceState( _timer, EventArgs.Empty );
		}

		public void OnUnLoad()
		{
			_timer.Stop();
		}

		private void InitializeViewModelExecute()
		{
			// Marks all three sections as loading before the background lookups replace each mode
			// with Loaded, None or Error.
			SubdomainConfiguredMode = ConfiguredMode.NotLoading;
			DatabaseConfiguredMode = ConfiguredMode.NotLoading;
			CertificateConfiguredMode = ConfiguredMode.NotLoading;
			LoadAccount();
		}

		private bool CanActivateAccountCommand() => false;

		private bool CanLiveServiceExecute()
		{
			EditionMode mode = EditionService.Mode;
			// Any other edition mode disables the live-service command.
			if( mode == EditionMode.ReadOnly || mode == EditionMode.Normal )
				return true;
			return false;
		}

		private void SubdomainExecute()
		{
			// Navigates with the view type's full name as the target, while LiveServiceExecute
			// uses the short type name; the target must match how the view was registered.
			_regionManager.Regions[ "MainRegion" ].RequestNavigate( typeof( ManageSubDomainsView ).FullName, NavigationCallbackHandler() );
		}

		private Action<NavigationResult> NavigationCallbackHandler()
		{
			// Runs when navigation finishes; a successful result does nothing, and an error is
			// logged at Info level and shown in a modal dialog.
			return ( NavigationResult callback ) =>
			{
				if( callback.Error != null )
				{
					Logger.Info( callback.Error.ToString(), "NavigationCallbackHandler" );
					_modalDialogService.ShowException( callback.Error.Message, DialogImage.Error );
				}
			};
		}

		private void LiveServiceExecute()
		{
			_regionManager.Regions[ "MainRegion" ].RequestNavigate( nameof( ManageServiceView ), NavigationCallbackHandler() );
		}

		private void DatabaseExecute()
		{
			_regionManager.Regions[ "MainRegion" ].RequestNavigate( typeof( DatabaseManagementView ).FullName, NavigationCallbackHandler() );
		}

		private void LoadService()
		{
			// Only the first entry of this list is read by the timer refresh.
			ServiceEntities = _serviceRepository.GetServiceList();
		}

		private void RefreshServiceState( object sender, EventArgs eventArgs )
		{
			try
			{
				Logger.Debug( "Refreshing service state.", nameof( RefreshServiceState ) );
				// Captures the status before and after RefreshState so command availability is
				// re-queried only on a change; an empty list makes the indexer throw, which the
				// catch below logs.
				BackendHelpers.ServiceControllerStatusEx originalStatus = ServiceEntities[ 0 ].ServiceStatus;
				ServiceEntities[ 0 ].RefreshState();
				BackendHelpers.ServiceControllerStatusEx currentStatus = ServiceEntities[ 0 ].ServiceStatus;

				if( originalStatus != currentStatus )
					CommandManager.InvalidateRequerySuggested();
			}
			catch( Exception ex )
			{
				// Failures are only logged, so a failing refresh does not raise a dialog on every
				// tick.
				Logger.Error( ex, nameof( RefreshServiceState ) );
			}
		}

		private void LoadAccount()
		{
			try
			{
				Model.Account account = _accountRepository.GetAccount();
				// Removes spaces from the phone number, e.g. "12 34 56" becomes "123456"; a null
				// ContactPhone throws here and is handled by the outer catch.
				account.ContactPhone = account.ContactPhone.Replace( " ", "" );
				_account = account;
				Account = AccountViewModel.FromAccount( account );
				// The three lookups below run in parallel off the UI thread and each sets only its
				// own mode, so one slow or failing lookup leaves the others unaffected. Exceptions
				// thrown inside these tasks are caught and logged within each task, and a failed
				// lookup sets its mode to Error.
				Task.Factory.StartNew( () =>
				{
					try
					{
						ActiveSubDomain = _accountRepository.GetSubDomain();
						if( ActiveSubDomain != null )
							SubdomainConfiguredMode = ConfiguredMode.Loaded;
						else
							SubdomainConfiguredMode = ConfiguredMode.None;
					}
					catch( Exception taskEx )
					{
						Logger.Error( taskEx, nameof( LoadAccount ) );
						SubdomainConfiguredMode = ConfiguredMode.Error;
					}
				} );

				Task.Factory.StartNew( () =>
				{
					try
					{
					NumberOfRallavikDtabases = _accountRepository.GetNumberOfRallavikDatabases();
					// Counts only connections flagged both locally and online; e.g. three
					// connections of which two carry both flags gives 2.
					NumberOfLocalDatabases = _databaseConnectionService.GetDatabaseConnections().Count( d => d.RegisteredLocally && d.RegisteredOnline );
					// Loaded needs both counts above zero; e.g. 4 online databases but 0 matching
					// local connections gives None.
					if( NumberOfRallavikDtabases > 0 && NumberOfLocalDatabases > 0 )
						DatabaseConfiguredMode = ConfiguredMode.Loaded;
					else
						DatabaseConfiguredMode = ConfiguredMode.None;
					}
					catch( Exception taskEx )
					{
						Logger.Error( taskEx, nameof( LoadAccount ) );
						DatabaseConfiguredMode = ConfiguredMode.Error;
					}
				} );

				Task.Factory.StartNew( () =>
				{
					try
					{
						NumberOfCertificates = _accountRepository.GetNumberOfCertificates();
						// A count of zero gives None rather than Error.
						if( NumberOfCertificates > 0 )
							CertificateConfiguredMode = ConfiguredMode.Loaded;
						else
							CertificateConfiguredMode = ConfiguredMode.None;
					}
					catch( Exception taskEx )
					{
						Logger.Error( taskEx, nameof( LoadAccount ) );
						CertificateConfiguredMode = ConfiguredMode.Error;
					}
				} );
			}
			catch( Exception ex )
			{
				// Reached only by failures in the synchronous part, such as GetAccount, the phone
				// cleanup or building the wrapper; all three sections are marked Error and the
				// message is shown.
				SubdomainConfiguredMode = ConfiguredMode.Error;
				DatabaseConfiguredMode = ConfiguredMode.Error;
				CertificateConfiguredMode = ConfiguredMode.Error;
				_modalDialogService.ShowException( ex.Message, DialogImage.Error );
			}
		}

		private void ChangeAccountInfoExecute()
		{
			try
			{
				// The dialog view model is seeded from the stored raw model, so LoadAccount must
				// have succeeded first.
				var viewModel = new ChangeAccountInfoViewModel( _account );
				viewModel.InitDialogInputData();
				ChangeAccountInfoModal view = new ChangeAccountInfoModal( viewModel );
				view.ShowDialog();
				// Changes are applied only when the dialog closes with a true result; a cancelled
				// or closed dialog leaves the account untouched.
				if( viewModel.OpenCloseView.WindowCloseResult.HasValueAndTrue() )
				{
					_account.Company = viewModel.Company;
					_account.ContactName = viewModel.ContactName;
					_account.ContactEmail = viewModel.ContactEmail;
					_account.ContactPhone = viewModel.ContactPhone;
					_account.HasOutageNotificationEnabled = viewModel.HasOutageNotificationEnabled;
					// The bound wrapper is updated before the save, so if UpdateAccount throws,
					// the screen already shows the new values while the catch reports the error.
					Account.UpdateFromAccount( _account );
					_accountRepository.UpdateAccount( _account );
				}
			}
			catch( Exception ex )
			{
				_modalDialogService.ShowException( ex.Message, DialogImage.Error );
			}
		}
	}
}
