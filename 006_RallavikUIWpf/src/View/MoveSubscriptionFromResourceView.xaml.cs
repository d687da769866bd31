namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// Moving an employee's subscriptions to another (the view of MoveSubscriptionFromResourceViewModel, which closes it
    /// through View).
    /// </summary>
    public partial class MoveSubscriptionFromResourceView : Base.frmBase
    {
        public MoveSubscriptionFromResourceView()
        {
            InitializeComponent();
        }
    }
}
