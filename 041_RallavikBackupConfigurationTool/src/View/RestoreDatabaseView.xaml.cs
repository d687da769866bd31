/*
 * Code-behind that only loads the restore view's XAML content.
 */
namespace Rallavik.Backup.ConfigurationTool.View
{
    public partial class RestoreDatabaseView
    {
        public RestoreDatabaseView()
        {
            InitializeComponent();
        }
    }
}
