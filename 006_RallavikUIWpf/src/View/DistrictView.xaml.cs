namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The district screen (the view of DistrictViewModel, which closes it and owns its message boxes through View).
    /// </summary>
    public partial class DistrictView : Base.frmBase
    {
        public DistrictView()
        {
            InitializeComponent();
        }
    }
}
