/*
 * Code-behind that only loads the log settings view's XAML content.
 */
namespace Rallavik.Backup.ConfigurationTool.View
{
    public partial class LogSettingsView
    {
        public LogSettingsView()
        {
            InitializeComponent();
        }
    }
}
