// The dialog's two modes (frmWaitingListCategories.cs): the book's waiting-list
// categories (Scheduler) and the recall queue's categories (RecallQueue). No SQL stores them: new values.
namespace OPUS.UI.Scheduler
{
    public partial class frmWaitingListCategories
    {
        public enum Mode
        {
            Scheduler = 1,
            RecallQueue = 2
        }
    }
}
