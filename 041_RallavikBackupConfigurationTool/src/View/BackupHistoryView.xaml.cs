/*
 * Code-behind that only loads the history view's XAML content.
 */
namespace Rallavik.Backup.ConfigurationTool.View
{
    public partial class BackupHistoryView
    {
        public BackupHistoryView()
        {
            InitializeComponent();
        }
    }
}
