namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The school picker (the view of SchoolsViewModel, which sets the grid's selection mode, reads its chosen rows
    /// through Grid and closes it through View).
    /// </summary>
    public partial class SchoolsView : Base.frmBase
    {
        public SchoolsView()
        {
            InitializeComponent();
        }
    }
}
