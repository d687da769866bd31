/*
 * Code-behind whose only job is to expose the Unity-injected navigation view model as the
 * control's DataContext for XAML bindings.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;
using System.Windows.Controls;
using Unity;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
    /// <summary>
    /// Interaction logic for NavigationView.xaml
    /// </summary>
    public partial class NavigationView : UserControl
    {
        public NavigationView()
        {
            this.InitializeComponent();
        }

        [Dependency]
        public NavigationViewModel NavigationViewModel
        {
            // Null when the DataContext is not a NavigationViewModel.
            get { return this.DataContext as NavigationViewModel; }
            set { this.DataContext = value; }
        }
    }
}
