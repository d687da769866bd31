using System.Windows.Controls;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;
using Unity;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
    public partial class AccountActivateView : UserControl
    {
        /// <summary>
        /// Unity property injection sets the view model, which also becomes the DataContext; the
        /// getter returns null if the DataContext holds another type.
        /// </summary>
        [Dependency]
        public AccountActivateViewModel AccountActivateViewModel
        {
            get => DataContext as AccountActivateViewModel;
            set => DataContext = value;
        }

        public AccountActivateView()
        {
            InitializeComponent();
        }

        /// <summary>
        /// PasswordBox.Password is no dependency property, so the typed password is handed to the connection here.
        /// </summary>
        private void PasswordBox_PasswordChanged(object sender, System.Windows.RoutedEventArgs e)
        {
            AccountActivateViewModel.ActiveDatabaseConnection.Password = ((PasswordBox)sender).Password;
        }
    }
}
