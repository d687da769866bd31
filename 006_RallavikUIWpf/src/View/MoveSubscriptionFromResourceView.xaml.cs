namespace Rallavik.UI.Wpf.View
{
    /// <summary>
    /// Moving an employee's subscriptions to another (written from MoveSubscriptionFromResourceViewModel, which closes it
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
