using System;
using System.Windows;
using OPUS.UI.General;
using Rallavik.UI.Wpf.ViewModel;

namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The users' PKI logins (the view of UserPKILoginListViewModel): Get data fills the list, a changed box is saved,
    /// Close closes; an error (no session, no server) is shown.
    /// </summary>
    public partial class UserPKILoginListView : Base.frmBase
    {
        public UserPKILoginListView()
        {
            InitializeComponent();
        }

        private UserPKILoginListViewModel ViewModel
        {
            get { return (UserPKILoginListViewModel)DataContext; }
        }

        private void btnGetData_Click(object sender, RoutedEventArgs e)
        {
            Run(ViewModel.GetData);
        }

        private void Setting_Click(object sender, RoutedEventArgs e)
        {
            Run(ViewModel.Save);
        }

        private void btnClose_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }

        private static void Run(Action job)
        {
            try
            {
                job();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message);
            }
        }
    }
}
