/*
 * A WPF user control that takes its view model from Unity as its data context and runs the view
 * model's initialize command once the control has loaded.
 */
using System.Windows.Controls;
using Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels;
using Unity;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.Views
{
    /// <summary>
    /// Interaction logic for DatabaseManagementView.xaml
    /// </summary>
    public partial class DatabaseManagementView : UserControl
    {
        [Dependency]
        public DatabaseManagementViewModel DatabaseManagementViewModel
        {
            // The view model lives only in DataContext, so this returns null if DataContext is
            // unset or holds another type.
            get { return this.DataContext as DatabaseManagementViewModel; }
            set { this.DataContext = value; }
        }

        public DatabaseManagementView()
        {
            this.InitializeComponent();
            // Unity sets the property after the constructor, so initialization waits for Loaded,
            // which can fire again when the control re-enters the visual tree.
            Loaded += (sender, e) => DatabaseManagementViewModel.InitializeViewModelCommand.Execute(null);
        }
    }
}
