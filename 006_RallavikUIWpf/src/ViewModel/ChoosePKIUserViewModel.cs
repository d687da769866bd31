using System.Collections.ObjectModel;
using System.Data;
using System.Windows.Input;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;
using Rallavik.UI.Wpf.MVVM;

namespace Rallavik.UI.Wpf.ViewModel {
    /// <summary>
    /// Lets the user pick one user from rows that the caller supplies in the event args. The result
    /// is written back into those event args.
    /// </summary>
    public class ChoosePKIUserViewModel: ObservableObject {

        public View.ChoosePKIUserView View { get; set; }
        private OpenChoosePKIUserEventArgs e36;

        public ChoosePKIUserViewModel(OpenChoosePKIUserEventArgs e36) {
            this.e36 = e36;
        }

        private ObservableCollection<CboItemOpus> _users;

        public ObservableCollection<CboItemOpus> Users {
            get { return _users ?? (_users = GetUsers()); }
            set {
                _users = value;
                RaisePropertyChanged("Users");
            }
        }

        private ObservableCollection<CboItemOpus> GetUsers() {
            _users = new ObservableCollection<CboItemOpus>();
            foreach (DataRow dr in e36.ds.Tables[0].Rows) {
                _users.Add(new CboItemOpus((int)dr["UserID"], dr["UserName"].ToString()));
            }
            return _users;
        }

        private CboItemOpus _selectedUser;
        public CboItemOpus SelectedUser {
            get { return _selectedUser; }
            set {
                _selectedUser = value;
                RaisePropertyChanged("SelectedUser");
            }
        }

        #region commands

        public ICommand CloseTask {
            get { return new RelayCommand(ExecuteCloseTask); }
        }

        public ICommand CancelTask {
            get { return new RelayCommand(ExecuteCancelTask); }
        }

        #endregion


        #region execute methods

        /// <summary>
        /// Closing without a selection leaves UserID and UserName unchanged.
        /// </summary>
        private void ExecuteCloseTask() {
            if (SelectedUser != null) {
                e36.UserID = SelectedUser.ID;
                e36.UserName = SelectedUser.DisplayedName;
            }
            View.Close();
        }

        private void ExecuteCancelTask() {
            // A UserID of 0 tells the caller that the choice was cancelled.
            e36.UserID = 0;
            View.Close();
        }

        #endregion
    }
}
