namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The exported deviation batches (written from DeviationsHistoryViewModel, which closes it through View).
    /// </summary>
    public partial class DeviationsHistory : Base.frmBase
    {
        public DeviationsHistory()
        {
            InitializeComponent();
        }
    }
}
