/*
 * WPF user control whose view model Unity injects through a property that stores it as the
 * DataContext, and which runs that view model's initialize command when loaded.
 */
using System.Windows.Controls;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;
using Unity;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
    /// <summary>
    /// Interaction logic for CertificateManagementView.xaml
    /// </summary>
    public partial class CertificateManagementView : UserControl
    {
        /// <summary>
        /// The getter reads back from DataContext, so it yields null if DataContext holds another
        /// type.
        /// </summary>
        [Dependency]
        public CertificateManagementViewModel CertificateManagementViewModel
        {
            get => DataContext as CertificateManagementViewModel;
            set => DataContext = value;
        }

        public CertificateManagementView()
        {
            InitializeComponent();
            // This runs on every Loaded event, which WPF raises each time the control joins a
            // visual tree.
            Loaded += (sender, e) => CertificateManagementViewModel.InitializeViewModelCommand.Execute(null);
        }
    }
}
