using System.Windows;
using Rallavik.Backup.ConfigurationTool.ViewModel;

namespace Rallavik.Backup.ConfigurationTool.View
{
    public partial class BackupSettingsMainView
    {
        public BackupSettingsMainView()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The task list is read once the window is up.
        /// </summary>
        private void BackupSettingsMainView_OnLoaded(object sender, RoutedEventArgs e)
        {
            ((BackupSettingsMainViewModel)DataContext).InitializeViewModelCommand.Execute(null);
        }
    }
}
