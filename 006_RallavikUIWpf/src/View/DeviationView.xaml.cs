namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The deviation report of a journal line (the view of DeviationViewModel, which saves, prints and closes it through
    /// View).
    /// </summary>
    public partial class DeviationView : Base.frmBase
    {
        public DeviationView()
        {
            InitializeComponent();
        }
    }
}
