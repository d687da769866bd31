using System.Windows;
using Unity;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
    public partial class ClinicianConsentsWindow : Window
    {
        /// <summary>
        /// The view model is assigned before InitializeComponent so bindings in the XAML find their
        /// data context when they are created.
        /// </summary>
        public ClinicianConsentsWindow([Dependency] ClinicianConsentViewModel clinicianConsentsViewModel)
        {
            DataContext = clinicianConsentsViewModel;
            InitializeComponent();
            // OK and Cancel set the dialog's close result (after the opener's InitDialogInputData, as ChangeAccountInfoModal's
            // opener does); that closes the window with it.
            clinicianConsentsViewModel.OpenCloseView.PropertyChanged += (sender, e) => DialogResult = clinicianConsentsViewModel.OpenCloseView.WindowCloseResult;
        }
    }
}
