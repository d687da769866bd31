/*
 * Code-behind for the management screen. Unity injects the view model through the [Dependency]
 * property, which stores it as the DataContext. The Loaded and Unloaded events then start and stop
 * its status polling.
 */
using System.Windows;
using System.Windows.Controls;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.ViewModels;
using Unity;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Service.Views
{
    public partial class ManageServiceView : UserControl
    {
        public ManageServiceView()
        {
            InitializeComponent();
            Loaded += ManageServiceView_Loaded;
            Unloaded += ManageServiceView_Unloaded;
        }

        private void ManageServiceView_Unloaded(object sender, RoutedEventArgs e)
        {
            ManageServiceViewModel.OnUnLoad();
        }

        private void ManageServiceView_Loaded(object sender, RoutedEventArgs e)
        {
            ManageServiceViewModel.OnLoad();
        }

        [Dependency]
        public ManageServiceViewModel ManageServiceViewModel
        {
            // The `as` cast returns null if DataContext holds anything other than this view model
            // type.
            get { return DataContext as ManageServiceViewModel; }
            set { DataContext = value; }
        }
    }
}
