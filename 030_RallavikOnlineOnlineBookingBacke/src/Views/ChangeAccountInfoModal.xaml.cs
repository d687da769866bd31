using System.Windows;
using Unity;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
    public partial class ChangeAccountInfoModal : Window
    {
        /// <summary>
        /// The view model is set as DataContext before InitializeComponent, so bindings in the XAML
        /// resolve against it from the start.
        /// </summary>
        public ChangeAccountInfoModal([Dependency] ChangeAccountInfoViewModel changeAccountInfoViewModel)
        {
            DataContext = changeAccountInfoViewModel;
            InitializeComponent();
            // OK sets the dialog's close result (true once the input passes); that closes the dialog with it.
            changeAccountInfoViewModel.OpenCloseView.PropertyChanged += (sender, e) => DialogResult = changeAccountInfoViewModel.OpenCloseView.WindowCloseResult;
        }
    }
}
