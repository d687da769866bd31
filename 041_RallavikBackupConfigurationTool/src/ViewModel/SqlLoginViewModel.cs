/*
 * Drives a SQL Server login dialog: it collects the server name, the authentication mode and the
 * credentials, then test-opens a connection to the master database. On success it keeps the
 * connection string, records the server in user settings and closes the dialog through
 * OpenCloseView. On failure it shows an error box. The constructor decides whether the server is
 * fixed or picked from the saved list. PopulateServerList and UpdateServerListSettings share the
 * persisted DataBases and LastSelectedDatabase settings. Connect and Cancel both rely on
 * InitDialogInputData having set OpenCloseView.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Input;
using Rallavik.Backup.ConfigurationTool.MVVM;
using Rallavik.Backup.ConfigurationTool.Service;
using System.Data.SqlClient;

namespace Rallavik.Backup.ConfigurationTool.ViewModel
{
    internal class SqlLoginViewModel: ObservableObject
    {
        /// <summary>
        /// Credential fields start as empty strings so AllowConnect can read Length before the user
        /// types anything.
        /// </summary>
        private string _serverName = "";
        private string _userName = "";
        private string _password = "";
        private ObservableCollection<string> _servers = new ObservableCollection<string>();

        public string ServerName
        {
            get
            {
                return _serverName;
            }
            set
            {
                _serverName = value;
                RaisePropertyChanged("ServerName");
            }
        }

        private bool _canSelectServer;

        public bool IntegratedSecurity
        {
            get
            {
                return _integratedSecurity;
            }
            set
            {
                _integratedSecurity = value;
                RaisePropertyChanged("IntegratedSecurity");
            }
        }

        public string UserName
        {
            get
            {
                return _userName;
            }
            set
            {
                _userName = value;
                RaisePropertyChanged("UserName");
            }
        }

        public string Password
        {
            get
            {
                return _password;
            }
            set
            {
                _password = value;
                RaisePropertyChanged("Password");
            }
        }

        /// <summary>
        /// Stays null until a connection attempt succeeds, so callers can read it after the dialog
        /// closes with OK.
        /// </summary>
        public string ServerConnectionString {get; private set;}

        /// <summary>
        /// True when no server name was given, so the user can choose one of the known servers or enter a new one.
        /// </summary>
        public bool CanSelectServer
        {
            get { return _canSelectServer; }
            set
            {
                _canSelectServer = value;
                RaisePropertyChanged("CanSelectServer");
            }
        }

        public ObservableCollection<string> Servers
        {
            get { return _servers; }
            set
            {
                _servers = value;
                RaisePropertyChanged("Servers");
            }
        }

        private bool _integratedSecurity;
        private readonly IDialogService _dialogService;

        /// <summary>
        /// A null or empty name makes the server selectable from saved settings; otherwise the list
        /// holds just the given name. The direct field assignment raises no change notification.
        /// </summary>
        public SqlLoginViewModel(string serverName)
            : this(ServiceLocator.Resolve<IDialogService>())
        {
            _serverName = serverName;
            if (String.IsNullOrEmpty(serverName))
            {
                CanSelectServer = true;
                PopulateServerList();
            }
            else
            {
                Servers = new ObservableCollection<string> { serverName };
            }
        }

        private void PopulateServerList()
        {
            Properties.Settings settings = new Properties.Settings();

            if (settings.DataBases != null)
            {
                // The StringCollection is copied to an array so LINQ can sort it. Ordering by the
                // upper-cased value sorts case-insensitively but keeps the stored casing, so
                // "beta" and "Alpha" become "Alpha", "beta".
                string[] scs = new string[settings.DataBases.Count];
                settings.DataBases.CopyTo(scs, 0);
                Servers = new ObservableCollection<string>(scs.OrderBy(d => d.ToUpper()));
                // The last selected server wins; otherwise the first sorted entry is used. With an
                // empty list, ServerName stays as passed in.
                if (!String.IsNullOrEmpty(settings.LastSelectedDatabase))
                {
                    ServerName = settings.LastSelectedDatabase;
                }
                else
                {
                    if (Servers.Count > 0) ServerName = Servers[0];
                }
            }
        }

        /// <summary>
        /// Chained from the public constructor, so _dialogService is set before that constructor's
        /// body runs.
        /// </summary>
        private SqlLoginViewModel(IDialogService dialogService)
        {
            _dialogService = dialogService;
        }

        public ICommand ConnectTask
        {
            // A new command is built on each read; AllowConnect decides whether it can execute.
            get { return new AsyncDelegateCommand(ConnectTaskExecute, AllowConnect); }
        }

        public ICommand CancelTask
        {
            get { return new RelayCommand(CancelTaskExecute); }
        }

        private async Task ConnectTaskExecute(object state)
        {
            try
            {
                // Cleared first so a failed attempt cannot leave an earlier successful string
                // behind.
                ServerConnectionString = null;
                // The master catalog is used because the attempt only tests the login, not a
                // particular database.
                SqlConnectionStringBuilder connectionStringBuilder = new SqlConnectionStringBuilder
                    {
                        DataSource = ServerName,
                        InitialCatalog = "master",
                        IntegratedSecurity = IntegratedSecurity
                    };
                // SQL login credentials are added only when Windows authentication is off.
                if (!IntegratedSecurity)
                {
                    connectionStringBuilder.UserID = UserName;
                    connectionStringBuilder.Password = Password;
                }

                    // The blocking Open runs on the thread pool so the dialog stays responsive.
                    // The property is set from that worker thread and read here after the await.
                    await Task.Run(
                                    () =>
                                    {
                                        using (SqlConnection connection = new SqlConnection(connectionStringBuilder.ConnectionString))
                                        {
                                            connection.Open();
                                            // Open throws on a failed login, so those failures
                                            // reach the catch block rather than the else branch
                                            // below.
                                            if (connection.State == System.Data.ConnectionState.Open)
                                            {
                                                ServerConnectionString = connectionStringBuilder.ConnectionString;
                                            }
                                        }
                                    }
                                  );

                if (ServerConnectionString != null)
                {
                    UpdateServerListSettings(ServerName);
                    OpenCloseView.OKCommand.Execute(null);
                }
                else
                {
                    _dialogService.ShowMessageBox(this, "Error logging in", "Login failed", MessageBoxButton.OK,
                                                    MessageBoxImage.Error);
                }
            }
            catch (Exception ex)
            {
                // The whole exception text, stack trace included, goes into the message box.
                _dialogService.ShowMessageBox(this, "Error logging in" + Environment.NewLine + ex, "Login failed", MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }

        /// <summary>
        /// The name is stored upper-cased, so "myserver\sql" is saved as "MYSERVER\SQL". The
        /// case-sensitive Contains then blocks duplicates that differ only in case. Save persists
        /// both the list and the last selection.
        /// </summary>
        private static void UpdateServerListSettings(string serverName)
        {
            Properties.Settings settings = new Properties.Settings();
            if (settings.DataBases == null) settings.DataBases = new System.Collections.Specialized.StringCollection();
            if (!settings.DataBases.Contains(serverName.ToUpper()))
            {
                settings.DataBases.Add(serverName.ToUpper());
            }
            settings.LastSelectedDatabase = serverName.ToUpper();
            settings.Save();
        }

        private void CancelTaskExecute()
        {
            OpenCloseView.CancelCommand.Execute(null);
        }

        private bool AllowConnect(object state)
        {
            // Windows authentication enables Connect on its own; a SQL login needs both a user
            // name and a password to be non-empty.
            return IntegratedSecurity || (UserName.Length > 0 && Password.Length > 0);
        }

        private DialogViewModelBase _openCloseView;

        public DialogViewModelBase OpenCloseView
        {
            get { return _openCloseView; }
            private set
            {
                // Notifies only on an actual change.
                if (_openCloseView != value)
                {
                    _openCloseView = value;
                    RaisePropertyChanged(() => OpenCloseView);
                }
            }
        }

        public void InitDialogInputData()
        {
            // Each call replaces the dialog helper and hooks OKToClose in as its input check.
            this.OpenCloseView = new DialogViewModelBase();
            if (_openCloseView != null)
            {
                _openCloseView.EvaluateInputData = new DialogViewModelBase.EvaluateInput(OKToClose);
            }
        }

        /// <summary>
        /// Always accepts and returns no messages, because the credential check happens in
        /// ConnectTaskExecute before OK is executed.
        /// </summary>
        private bool OKToClose(out List<string> listMsgs)
        {
            listMsgs = new List<string>();
            return true;
        }
    }
}
