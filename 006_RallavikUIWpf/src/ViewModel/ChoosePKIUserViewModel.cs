/*
 * Lets the user pick one user from a list supplied by the opener and hands the choice back through
 * the same OpenChoosePKIUserEventArgs object. Users is built lazily from the UserID and UserName
 * columns of the DataSet carried in those args. Closing copies the selected ID and name into the
 * args before closing the view, and cancelling sets UserID to 0. The caller reads the outcome from
 * the args after the view closes.
 */
using System.Collections.ObjectModel;
using System.Data;
using System.Windows.Input;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;
using Rallavik.UI.Wpf.MVVM;

namespace Rallavik.UI.Wpf.ViewModel {
    public class ChoosePKIUserViewModel: ObservableObject {

        public View.ChoosePKIUserView View { get; set; }
        private OpenChoosePKIUserEventArgs openArgs;

        public ChoosePKIUserViewModel(OpenChoosePKIUserEventArgs openArgs) {
            this.openArgs = openArgs;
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
            foreach (DataRow dr in openArgs.ds.Tables[0].Rows) {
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

        private void ExecuteCloseTask() {
            // With nothing selected, the args keep whatever UserID and UserName they already held.
            if (SelectedUser != null) {
                openArgs.UserID = SelectedUser.ID;
                openArgs.UserName = SelectedUser.DisplayedName;
            }
            View.Close();
        }

        private void ExecuteCancelTask() {
            // UserID 0 marks that no user was chosen. UserName is left as it was.
            openArgs.UserID = 0;
            View.Close();
        }

        #endregion
    }
}
