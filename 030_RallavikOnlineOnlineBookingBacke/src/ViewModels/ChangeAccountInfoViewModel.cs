/*
 * A view model for an account-edit dialog. Its constructor copies five editable values from an
 * Account into notifying properties. InitDialogInputData then creates the dialog helper and plugs
 * in a close check. The OkTask command forwards to that helper's OK command. Because
 * InitDialogInputData creates OpenCloseView, it must run before OkTask executes.
 */
using System.Collections.Generic;
using System.Windows.Input;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    public class ChangeAccountInfoViewModel : ObservableObject
    {
        #region Fields

        private string _company;
        private string _contactName;
        private string _contactEmail;
        private string _contactPhone;
        private bool _hasOutageNotificationEnabled;
        /// <summary>
        /// Stays null until InitDialogInputData runs. OkTaskExecute dereferences it without a
        /// check, so running the command earlier throws NullReferenceException.
        /// </summary>
        private DialogViewModelBase _openCloseView;

        #endregion

        #region Constructor
        /// <summary>
        /// Copies the values into the properties, so edits in the dialog leave accountToChange
        /// untouched. A null accountToChange throws here.
        /// </summary>
        public ChangeAccountInfoViewModel(Account accountToChange)
        {
            Company = accountToChange.Company;
            ContactName = accountToChange.ContactName;
            ContactEmail = accountToChange.ContactEmail;
            ContactPhone = accountToChange.ContactPhone;
            HasOutageNotificationEnabled = accountToChange.HasOutageNotificationEnabled;
        }
        #endregion

        #region Properties

        public string Company
        {
            get { return _company; }
            set { SetProperty(ref _company, value, () => Company); }
        }

        public string ContactName
        {
            get { return _contactName; }
            set { SetProperty(ref _contactName, value, () => ContactName); }
        }

        public string ContactEmail
        {
            get { return _contactEmail; }
            set { SetProperty(ref _contactEmail, value, () => ContactEmail); }
        }

        public string ContactPhone
        {
            get { return _contactPhone; }
            set { SetProperty(ref _contactPhone, value, () => ContactPhone); }
        }

        public bool HasOutageNotificationEnabled
        {
            get { return _hasOutageNotificationEnabled; }
            set { SetProperty(ref _hasOutageNotificationEnabled, value, () => HasOutageNotificationEnabled); }
        }
        
        public DialogViewModelBase OpenCloseView
        {
            get { return _openCloseView; }
            private set
            {
                // Notifies only when a different instance is assigned. Setting the same object
                // again raises nothing.
                if (_openCloseView != value)
                {
                    _openCloseView = value;
                    RaisePropertyChanged(() => OpenCloseView);
                }
            }
        }

        /// <summary>
        /// Creates a fresh dialog helper on every call, which replaces any earlier one and its
        /// close check.
        /// </summary>
        public void InitDialogInputData()
        {
            OpenCloseView = new DialogViewModelBase();
            if (_openCloseView != null)
            { 
                // The helper calls this delegate to decide whether the dialog may close on OK.
                _openCloseView.EvaluateInputData = OKToClose;
            }
        }

        /// <summary>
        /// Always allows closing and returns an empty message list, so no field checks block OK at
        /// this level.
        /// </summary>
        private bool OKToClose(out List<string> listMsgs)
        {
            listMsgs = new List<string>();
            return true;
        }

        #endregion

        #region Commands

        public ICommand OkTask
        {
            // A new RelayCommand is built on every get, so bindings that read the property twice
            // get distinct command objects.
            get { return new RelayCommand(OkTaskExecute); }
        }

        private void OkTaskExecute()
        {
            // Delegates to the dialog helper, which runs the close check wired in
            // InitDialogInputData.
            OpenCloseView.OKCommand.Execute(null);
        }

        #endregion
    }
}
