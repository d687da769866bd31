using System;
using System.Data;
using System.Security;
using OPUS.Data.Main;
using Rallavik.UI.Wpf.ViewModel;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class UserPKILoginListTests
    {
        // Get data asks the user list (MainWebService.GetUserList); here the run stops at its session check.
        [Fact]
        public void Get_data_asks_the_user_list()
        {
            var list = new UserPKILoginListViewModel();
            Exception e = Record.Exception(() => list.GetData());
            Assert.IsType<VerificationException>(e);
            Assert.Equal("You are not logged in.", e.Message);
            Assert.Empty(list.Users);
        }

        // A row per user: its names, its login, the settings frmLogin reads and whether card data stands on its login; a
        // ticked force update card is sent as the user's row (MainWebService.UpdateUser, here up to the session check).
        [Fact]
        public void The_list_shows_each_users_PKI_login_and_sends_a_changed_setting()
        {
            var ds = new UserDS();
            UserDS.ExternalUserRow card = ds.ExternalUser.AddExternalUserRow("anna", "Anna", null, null, null);
            card.PKIData = "MIIC";
            UserDS.ExternalUserRow password = ds.ExternalUser.AddExternalUserRow("bo", "Bo", "x", null, null);
            UserDS.UserRow anna = ds.User.AddUserRow("anna");
            anna.FullName = "Anna Berg";
            anna.UsePKILogin = true;
            anna.ForceUpdatePassword = false;
            anna.ExternalUserRow = card;
            UserDS.UserRow bo = ds.User.AddUserRow("bo");
            bo.ExternalUserRow = password;
            ds.AcceptChanges();

            var list = new UserPKILoginListViewModel();
            list.Show(ds);
            Assert.Equal(2, list.Users.Count);
            UserPKILogin first = list.Users[0], second = list.Users[1];
            Assert.Equal(new object[] { "anna", "Anna Berg", true, true, false, "anna" },
                new object[] { first.LoginName, first.Name, first.PKILogin, first.HasPKIData, first.ForceUpdateCard, first.Login });
            Assert.Equal(new object[] { "bo", "", false, false, false, "bo" },
                new object[] { second.LoginName, second.Name, second.PKILogin, second.HasPKIData, second.ForceUpdateCard, second.Login });

            first.ForceUpdateCard = true;
            Exception e = Record.Exception(() => list.Save());
            Assert.Equal("You are not logged in.", e.Message);
            Assert.True(anna.ForceUpdatePassword);
            Assert.Equal(DataRowState.Modified, anna.RowState);
        }
    }
}
