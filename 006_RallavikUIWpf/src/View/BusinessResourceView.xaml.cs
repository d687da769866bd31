namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The resources of a business (the view of BusinessResourceViewModel, which closes it through View).
    /// </summary>
    public partial class BusinessResourceView : Base.frmBase
    {
        public BusinessResourceView()
        {
            InitializeComponent();
        }
    }
}
