/*
 * Code-behind that only loads the SQL login view's XAML content.
 */
namespace Rallavik.Backup.ConfigurationTool.View
{
    public partial class SqlLoginView
    {
        public SqlLoginView()
        {
            InitializeComponent();
        }
    }
}
