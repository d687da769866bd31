namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The active business's dimensions (the view of BusinessDimensionsViewModel, which saves through btnSave and closes it
    /// through View); 056's Options menu opens it through OpenBusinessDimensionsEventArgs.
    /// </summary>
    public partial class BusinessDimensionsView : Base.frmBase
    {
        public BusinessDimensionsView()
        {
            InitializeComponent();
        }
    }
}
