/*
 * Code-behind that only loads the backup view's XAML content.
 */
namespace Rallavik.Backup.ConfigurationTool.View
{
    public partial class PerformBackupView
    {
        public PerformBackupView()
        {
            InitializeComponent();
        }
    }
}
