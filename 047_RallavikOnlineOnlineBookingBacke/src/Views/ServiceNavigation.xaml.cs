/*
 * Navigation view whose view model Unity injects after construction, through the [Dependency]
 * property, which stores it as the DataContext.
 */
using System.Windows.Controls;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.ViewModels;
using Unity;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.Views
{
    public partial class ServiceNavigation : UserControl
    {
        [Dependency]
        public ServiceNavigationViewModel ServiceNavigationViewModel
        {
            get { return DataContext as ServiceNavigationViewModel; }
            set { DataContext = value; }
        }

        public ServiceNavigation()
        {
            InitializeComponent();
        }
    }
}
