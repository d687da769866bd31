namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// OpenViewSubscriber creates the dialogue window for a posted OpenDialogueEventArgs, which
    /// carries no service sender row, and hands it the args through BindData.
    /// </summary>
    public partial class frmDialogue
    {
        public frmDialogue() : this(null)
        {
        }
    }
}
