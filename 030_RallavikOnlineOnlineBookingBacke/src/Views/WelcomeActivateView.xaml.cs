/*
 * Code-behind that stores the welcome and activation view model, set through Unity's Dependency
 * attribute, in DataContext so the XAML binds to it.
 */
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;
using System.Windows.Controls;
using Unity;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
    /// <summary>
    /// Interaction logic for WelcomeActivateView.xaml
    /// </summary>
    public partial class WelcomeActivateView : UserControl
    {
        public WelcomeActivateView()
        {
            this.InitializeComponent();
        }

        [Dependency]
        public WelcomeActivateViewModel WelcomeActivateViewModel
        {
            // Null unless DataContext holds a WelcomeActivateViewModel.
            get { return this.DataContext as WelcomeActivateViewModel; }
            set { this.DataContext = value; }
        }
    }
}
