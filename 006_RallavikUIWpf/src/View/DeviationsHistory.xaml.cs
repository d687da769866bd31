namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The exported deviation batches (the view of DeviationsHistoryViewModel, which closes it through View).
    /// </summary>
    public partial class DeviationsHistory : Base.frmBase
    {
        public DeviationsHistory()
        {
            InitializeComponent();
        }
    }
}
