/*
 * Edits the email-alert and log-file settings held by a BackupServiceConfigurationHandler. The
 * constructor copies the stored values into bindable properties, and Save copies them back and
 * asks the handler to persist them. Validation runs through IDataErrorInfo: each lookup by
 * property name validates that property, records the result in _validProperties and recomputes
 * AllPropertiesValid, which gates the test-mail and save commands. Message boxes go through the
 * dialog service, which finds its owner window from a registered view whose DataContext is this
 * instance. InitDialogInputData must run before the save or cancel commands, since they close the
 * dialog through OpenCloseView.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Mail;
using System.Windows;
using System.Windows.Input;
using log4net;
using Rallavik.Backup.ConfigurationTool.MVVM;
using Rallavik.Backup.ConfigurationTool.Service;
using Rallavik.Service.Logging;

namespace Rallavik.Backup.ConfigurationTool.ViewModel
{

    public class LogSettingsViewModel : ObservableObject, IDataErrorInfo
    {
        private readonly IDialogService _dialogService;
        /// <summary>
        /// Shared by all instances; records each successful save.
        /// </summary>
        private static readonly ILog Logger = LogManager.GetLogger("Rallavik backupservice configuration tool");

        /// <summary>
        /// Result of the last validation for each property name. The four email keys start false,
        /// so AllPropertiesValid stays false until each of them has been validated once;
        /// LogFileFolder gets its entry on its first validation.
        /// </summary>
        private readonly Dictionary<string, bool> _validProperties;
        private bool _allPropertiesValid;
        private bool _enableEmailAlerts;
        private bool _enableLogToFile;
        private string _logFileFolder;
        private DialogViewModelBase _openCloseView;
        private string _password;
        private string _senderAddress;
        private string _smtpServerName;
        private int _smtpServerPort;
        private string _toAddress;
        private bool _useSsl;
        private string _username;

        /// <summary>
        /// Source and destination of all settings; set once, in the public constructor.
        /// </summary>
        private BackupServiceConfigurationHandler Handler { get; set; }
        
        public string SenderAddress
        {
            get { return _senderAddress; }
            set
            {
                _senderAddress = value;
                RaisePropertyChanged("SenderAddress");
            }
        }

        public string ToAddress
        {
            get { return _toAddress; }
            set
            {
                _toAddress = value;
                RaisePropertyChanged("ToAddress");
            }
        }

        public string SmtpServerName
        {
            get { return _smtpServerName; }
            set
            {
                _smtpServerName = value;
                RaisePropertyChanged("SmtpServerName");
            }
        }

        public string UserName
        {
            get { return _username; }
            set
            {
                _username = value;
                RaisePropertyChanged("UserName");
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

        public int SmtpServerPort
        {
            get { return _smtpServerPort; }
            set
            {
                _smtpServerPort = value;
                RaisePropertyChanged("SmtpServerPort");
            }
        }

        public bool UseSSL
        {
            get { return _useSsl; }
            set
            {
                _useSsl = value;
                RaisePropertyChanged("UseSSL");
            }
        }

        public bool EnableEmailAlerts
        {
            get { return _enableEmailAlerts; }
            set
            {
                _enableEmailAlerts = value;
                RaisePropertyChanged("EnableEmailAlerts");
            }
        }

        public bool EnableFileLogging
        {
            get { return _enableLogToFile; }
            set
            {
                _enableLogToFile = value;
                RaisePropertyChanged("EnableFileLogging");
            }
        }

        public string LogFileFolder
        {
            get { return _logFileFolder; }
            set
            {
                _logFileFolder = value;
                RaisePropertyChanged("LogFileFolder");
            }
        }

        /// <summary>
        /// Chains to the private constructor first, so the dialog service is resolved before the
        /// handler is checked; a null handler then throws ArgumentNullException.
        /// </summary>
        public LogSettingsViewModel(BackupServiceConfigurationHandler handler)
            : this(ServiceLocator.Resolve<IDialogService>())
        {
            if (handler == null)
            {
                throw new ArgumentNullException("handler");
            }
            Handler = handler;

            _validProperties = new Dictionary<string, bool>
                                   {
                                       {"SenderAddress", false},
                                       {"ToAddress", false},
                                       {"SmtpServerName", false},
                                       {"SmtpServerPort", false},
                                   };

            // Fills the properties from the stored configuration. A null section leaves its fields
            // at their defaults: null strings, port 0 and false flags.
            SetProperties();

        }

        /// <summary>
        /// Reached only through the public constructor's chaining; stores the resolved dialog
        /// service.
        /// </summary>
        private LogSettingsViewModel(IDialogService dialogService)
        {
            _dialogService = dialogService;
        }

        public ICommand SendTestmailTask
        {
            // A new RelayCommand is built on each read, and its can-execute check reads
            // AllPropertiesValid.
            get { return new RelayCommand(SendTestmailTaskExecute, () => AllPropertiesValid); }
        }

        public ICommand SaveAndCloseTask
        {
            get { return new RelayCommand(SaveAndCloseTaskExecute, () => AllPropertiesValid); }
        }

        public ICommand CancelTask
        {
            get { return new RelayCommand(CancelTaskExecute); }
        }



        private void SendTestmailTaskExecute()
        {
            // The mail is built from the saved configuration, not from the edited fields, so it
            // saves first; an invalid or failed save stops here without sending.
            if (!Save())
                return;

            try
            {
                // Host and port come from the handler's configuration, which Save has just filled
                // from this view model.
                using (var smtpClient = new SmtpClient(Handler.LogConfiguration.EmailNotification.SmtpServerName, Handler.LogConfiguration.EmailNotification.SmtpServerPort))
                {
                    
                    if (Handler.LogConfiguration.EmailNotification.UseSSL)
                    {
                        smtpClient.EnableSsl = true;
                    }
                    // Credentials are set for any user name other than the empty string, including
                    // null; an empty name leaves the client's own credential settings.
                    if (Handler.LogConfiguration.EmailNotification.UserName != "")
                    {
                        var credentials = new NetworkCredential(Handler.LogConfiguration.EmailNotification.UserName,
                                                                Handler.LogConfiguration.EmailNotification.Password);
                        smtpClient.UseDefaultCredentials = false;
                        smtpClient.Credentials = credentials;
                    }

                    // MailAddress throws on a null, empty or malformed address, which lands in the
                    // catch below and is shown as an error box.
                    var to = new MailAddress(Handler.LogConfiguration.EmailNotification.ToAddress);
                    var from = new MailAddress(Handler.LogConfiguration.EmailNotification.SenderAddress);
                    using (var mailMessage = new MailMessage(from, to))
                    {
                        mailMessage.Sender = from;
                        mailMessage.Subject = "Testmail from Rallavik service";
                        mailMessage.Body =
                            "This is a testmail from the Rallavik service configuration tool. This message indicates that the configuration is correct.";
                        smtpClient.Send(mailMessage);
                    }
                }
            }
            catch (Exception e)
            {

                // Any failure while building or sending is shown to the user and not rethrown; the
                // settings stay saved.
                _dialogService.ShowMessageBox(this, "Error sending mail" + Environment.NewLine + e.Message, "Error",
                                              MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }

        private void SaveAndCloseTaskExecute()
        {
           
            // Closes the dialog through OpenCloseView only after a successful save; OpenCloseView
            // is null until InitDialogInputData has run.
            if (Save())
                OpenCloseView.OKCommand.Execute(null);
            
        }

        private void CancelTaskExecute()
        {

            // With no changes, or after the user answers No, the dialog is cancelled below without
            // saving.
            if (Changed())
            {
                if (
                    _dialogService.ShowMessageBox(this, "Do you want to save your changes?", "Save?",
                                                  MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    // After Yes, a failed save returns without closing, so the dialog stays open
                    // for corrections.
                    if (Save())
                        OpenCloseView.OKCommand.Execute(null);
                    return;
                }
            }
            OpenCloseView.CancelCommand.Execute(null);
        }

        private bool Changed()
        {
            // With no stored email section, any field off its default counts as a change; for
            // example, a port of 25 or a set sender address returns true.
            if (Handler.LogConfiguration.EmailNotification == null)
                return EnableEmailAlerts || SenderAddress != null || ToAddress != null || SmtpServerName != null ||
                       SmtpServerPort != 0 || UseSSL || UserName != null || Password != null;

            // Strings compare by value here, so null and an empty string count as different.
            if ( SenderAddress != Handler.LogConfiguration.EmailNotification.SenderAddress ||
                  EnableEmailAlerts != Handler.LogConfiguration.EmailNotification.EnableEmailAlerts ||
                 ToAddress != Handler.LogConfiguration.EmailNotification.ToAddress ||
                 SmtpServerName != Handler.LogConfiguration.EmailNotification.SmtpServerName ||
                 SmtpServerPort != Handler.LogConfiguration.EmailNotification.SmtpServerPort ||
                UseSSL != Handler.LogConfiguration.EmailNotification.UseSSL ||
                 UserName != Handler.LogConfiguration.EmailNotification.UserName ||
                 Password != Handler.LogConfiguration.EmailNotification.Password
                )
                return true;

            return false;
        }

        private void SetProperties()
        {
            if (Handler.LogConfiguration.EmailNotification != null)
            {
                EnableEmailAlerts = Handler.LogConfiguration.EmailNotification.EnableEmailAlerts;
                SenderAddress = Handler.LogConfiguration.EmailNotification.SenderAddress;
                ToAddress = Handler.LogConfiguration.EmailNotification.ToAddress;
                SmtpServerName = Handler.LogConfiguration.EmailNotification.SmtpServerName;
                SmtpServerPort = Handler.LogConfiguration.EmailNotification.SmtpServerPort;
                UseSSL = Handler.LogConfiguration.EmailNotification.UseSSL;
                UserName = Handler.LogConfiguration.EmailNotification.UserName;
                Password = Handler.LogConfiguration.EmailNotification.Password;
            }

            if (Handler.LogConfiguration.LogFileConfiguration != null)
            {
                EnableFileLogging = Handler.LogConfiguration.LogFileConfiguration.LogToFile;
                LogFileFolder = Handler.LogConfiguration.LogFileConfiguration.LogFileDirectory;
            }
        }

        /// <summary>
        /// Creates any missing section before writing, so the handler has both sections to save
        /// afterwards.
        /// </summary>
        private void GetProperties()
        {
            if ( Handler.LogConfiguration.EmailNotification == null )
            {
                Handler.LogConfiguration.EmailNotification = new EmailNotificationConfiguration();

            }
            if (Handler.LogConfiguration.LogFileConfiguration == null)
            {
                Handler.LogConfiguration.LogFileConfiguration = new LogFileConfiguration();
            }


            Handler.LogConfiguration.EmailNotification.EnableEmailAlerts = EnableEmailAlerts;
            Handler.LogConfiguration.EmailNotification.SenderAddress = SenderAddress;
            Handler.LogConfiguration.EmailNotification.ToAddress = ToAddress;
            Handler.LogConfiguration.EmailNotification.SmtpServerName = SmtpServerName;
            Handler.LogConfiguration.EmailNotification.SmtpServerPort = SmtpServerPort;
            Handler.LogConfiguration.EmailNotification.UseSSL = UseSSL;
            Handler.LogConfiguration.EmailNotification.UserName = UserName;
            Handler.LogConfiguration.EmailNotification.Password = Password;
            Handler.LogConfiguration.LogFileConfiguration.LogToFile = EnableFileLogging;
            Handler.LogConfiguration.LogFileConfiguration.LogFileDirectory = LogFileFolder;
        }

        private bool Save()
        {
            try
            {
                // Checked again here because the cancel path also reaches Save, and its command
                // has no can-execute guard.
                if (AllPropertiesValid)
                {
                    GetProperties();
                    // Values are copied into the handler before persisting; if SaveConfiguration
                    // throws, the handler keeps the copied values even though nothing was saved.
                    Handler.SaveConfiguration();
                    Logger.Info("The log settings for Rallavik service were updated.");
                    return true;
                }
                return false;
            }
            catch (Exception e)
            {

                // The error is shown rather than rethrown, and the false result stops callers from
                // closing the dialog or sending mail.
                _dialogService.ShowMessageBox(this,
                                              string.Format(
                                                  "An exception occured when attempting to save the log configuration. Exception message is: {0}",
                                                  e.Message), "An error occured", MessageBoxButton.OK, MessageBoxImage.Error);
                return false;
            }
        }

        public DialogViewModelBase OpenCloseView
        {
            get { return _openCloseView; }
            private set
            {
                // Raises PropertyChanged only when the reference actually changes.
                if (_openCloseView != value)
                {
                    _openCloseView = value;
                    RaisePropertyChanged(() => OpenCloseView);
                }
            }
        }

        /// <summary>
        /// Must be called before the save or cancel commands run; it creates the object those
        /// commands close the dialog through and installs OKToClose as its input check.
        /// </summary>
        public void InitDialogInputData()
        {
            OpenCloseView = new DialogViewModelBase();

            if (_openCloseView != null)
            {
                _openCloseView.EvaluateInputData = OKToClose;
            }
        }

        private bool OKToClose(out List<string> listMsgs)
        {
            // Reports no messages and always accepts, so this check never blocks closing.
            listMsgs = new List<string>();

            return true;
        }

      
        /// <summary>
        /// Recomputed by ValidateProperties on each indexer lookup; the setter raises
        /// PropertyChanged only when the value changes.
        /// </summary>
        public bool AllPropertiesValid
        {
            get { return _allPropertiesValid; }
            set
            {
                if (_allPropertiesValid != value)
                {
                    _allPropertiesValid = value;
                    RaisePropertyChanged("AllPropertiesValid");
                }
            }
        }

        string IDataErrorInfo.Error
        {
            get { return string.Empty; }
        }

        /// <summary>
        /// IDataErrorInfo lookup by property name; a non-empty return is the error text, and an
        /// empty string means valid.
        /// </summary>
        public string this[string propertyName]
        {
            get
            {
                string result;

                switch (propertyName)
                {
                    case "SenderAddress":
                        result = ValidateSenderAddress();
                        break;

                    case "ToAddress":
                        result = ValidateToAddress();
                        break;
                    case "SmtpServerName":
                        result = ValidateSmtpServerName();
                        break;
                    case "SmtpServerPort":
                        result = ValidateSmtpServerPort();
                        break;
                    case "LogFileFolder":
                        result = ValidateLogFileFolder();
                        break;
                    default:
                        // Only these five names are accepted; any other name, including other
                        // bound properties, throws.
                        throw new ApplicationException("Unknown Property being validated on Product.");
                }
                // Every lookup stores its result, adding the key if it is absent, then recomputes
                // the overall flag. For example, a valid SenderAddress sets its entry to true, but
                // AllPropertiesValid stays false while ToAddress is still false.
                _validProperties[propertyName] = String.IsNullOrEmpty(result);
                ValidateProperties();
                return result;
            }
        }

        private string ValidateLogFileFolder()
        {
            // With file logging off the folder is not checked; otherwise Directory.Exists also
            // returns false for a null or empty path, which gives the error.
            if (!EnableFileLogging)
                return string.Empty;

            if (!Directory.Exists(LogFileFolder))
            {
                return "The specified log file folder does not exist";
            }

            return string.Empty;
        }

        private string ValidateSmtpServerPort()
        {
            if (!EnableEmailAlerts)
                return string.Empty;


            // Applies only while email alerts are on: 0 or a negative port fails, and 25 passes.
            if (SmtpServerPort <= 0)
            {
                return "Invalid port";
            }
            return string.Empty;
        }

        private string ValidateSmtpServerName()
        {
            if (!ValidServerName(SmtpServerName))
            {
                return "Invalid smtpserver";
            }
            return string.Empty;
        }

        private string ValidateToAddress()
        {
            if (!ValidEmail(ToAddress))
            {
                return "Invalid email";
            }
            return string.Empty;

        }

        private string ValidateSenderAddress()
        {
            if (!ValidEmail(SenderAddress))
            {

                return "Invalid email";

            }
            return string.Empty;

        }

        private bool ValidServerName(string servername)
        {
            if (!EnableEmailAlerts)
                return true;

            // With alerts on, the name needs a dot after its first character; for example,
            // "mail.local" passes, while "localhost" and ".local" fail.
            if (servername.Length > 0 && servername.LastIndexOf('.') > 0)
            {
                return true;
            }
            return false;
        }

        private bool ValidEmail(string email)
        {
            try
            {
                // With alerts off every address passes, null included; with alerts on, any
                // exception from MailAddress marks the address invalid.
                if (!EnableEmailAlerts)
                    return true;

                var emailAddresss = new MailAddress(email);

                return emailAddresss != null;
            }
            catch
            {
                return false;
            }
        }

        private void ValidateProperties()
        {
            // False as soon as any recorded entry is false; a key that has no entry yet has no
            // effect on the result.
            if (_validProperties.Values.Any(isValid => !isValid))
            {
                AllPropertiesValid = false;
                return;
            }
            AllPropertiesValid = true;
        }
    }

}
