namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// The lists of booking models, preblocks, prescription and price lists (the view of
    /// BookingModelAndPreblockListViewModel, which creates, shows and closes it).
    /// </summary>
    public partial class BookingModelAndPreblockListView : Base.frmBase
    {
        public BookingModelAndPreblockListView()
        {
            InitializeComponent();
        }
    }
}
