// The user PKI login list that 056's Authority > User PKI login list opens (it posts OpenUserPKILoginListEventArgs), with
// its texts (UserPKILoginListView_*) and the data 032's frmLogin reads of a PKI login: the users (MainWebService.GetUserList), each
// with its login (ExternalUser), whether it logs in with the card (UsePKILogin), whether card data is stored on its login
// (ExternalUser.PKIData) and whether the login asks the card again (ForceUpdatePassword, "force update card"). A changed
// setting is saved as the user's row (MainWebService.UpdateUser, 022's UserModifier).
using System.Collections.ObjectModel;
using System.Data;
using OPUS.Data.Main;
using OPUS.Global;
using Rallavik.UI.Wpf.MVVM;

namespace Rallavik.UI.Wpf.ViewModel
{
    public class UserPKILoginListViewModel : ObservableObject
    {
        private UserDS _users;

        public UserPKILoginListViewModel()
        {
            Users = new ObservableCollection<UserPKILogin>();
        }

        public ObservableCollection<UserPKILogin> Users { get; private set; }

        /// <summary>Get data: every user of the user list, one row each.</summary>
        public void GetData()
        {
            Show((UserDS)OpusGlobal.Instance().MainWebService.GetUserList(false));
        }

        public void Show(UserDS users)
        {
            _users = users;
            var rows = new ObservableCollection<UserPKILogin>();
            foreach (UserDS.UserRow user in users.User.Rows)
                rows.Add(new UserPKILogin(user));
            Users = rows;
            RaisePropertyChanged("Users");
        }

        /// <summary>Sends the users whose PKI login or force update card was changed; the saved rows (their new
        /// time stamps) are taken back.</summary>
        public void Save()
        {
            DataSet changes = _users == null ? null : _users.GetChanges(DataRowState.Modified);
            if (changes == null)
                return;
            DataSet saved = OpusGlobal.Instance().MainWebService.UpdateUser(changes);
            _users.Merge(saved);
            _users.AcceptChanges();
        }
    }

    /// <summary>A row of the list: the columns the view's texts name.</summary>
    public class UserPKILogin
    {
        private readonly UserDS.UserRow _user;

        public UserPKILogin(UserDS.UserRow user)
        {
            _user = user;
        }

        private UserDS.ExternalUserRow ExternalUser
        {
            get { return _user.ExternalUserRow; }
        }

        public string LoginName
        {
            get { return _user["Username"].ToString(); }
        }

        public string Name
        {
            get { return _user["FullName"].ToString(); }
        }

        public bool PKILogin
        {
            get { return !_user.IsNull("UsePKILogin") && _user.UsePKILogin; }
            set { _user.UsePKILogin = value; }
        }

        /// <summary>Card data stored on the user's login, as frmLogin tells it.</summary>
        public bool HasPKIData
        {
            get { return ExternalUser != null && !ExternalUser.IsPKIDataNull() && ExternalUser.PKIData.ToString() != ""; }
        }

        public bool ForceUpdateCard
        {
            get { return !_user.IsNull("ForceUpdatePassword") && _user.ForceUpdatePassword; }
            set { _user.ForceUpdatePassword = value; }
        }

        /// <summary>The login (ExternalUser) the user signs in with.</summary>
        public string Login
        {
            get { return ExternalUser == null ? "" : ExternalUser["Username"].ToString(); }
        }
    }
}
