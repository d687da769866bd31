/*
 * Code-behind for the backup task settings view. On load it places keyboard focus in the text box
 * of the editable server combo box.
 */
using System.Windows;
using System.Windows.Controls;

namespace Rallavik.Backup.ConfigurationTool.View
{
    /// <summary>
    /// Interaction logic for BackupTaskSettingsView.xaml
    /// </summary>
    public partial class BackupTaskSettingsView
    {
        public BackupTaskSettingsView()
        {
            this.InitializeComponent();
        }

        private void BackupTaskSettingsView_OnLoaded(object sender, RoutedEventArgs e)
        {
            // Builds the template now, so FindName can locate the named part. The result is null
            // if the template has no part by that name.
            cboServers.ApplyTemplate();

            var box = cboServers.Template.FindName("PART_EditableTextBox", cboServers) as TextBox;

            if (box != null)
                box.Focus();
        }
    }
}
