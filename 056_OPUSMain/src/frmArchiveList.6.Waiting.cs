// A member of frmArchiveList.6.cs that waits: it prints the recall reminders through 055's UIScheduler.printRecallReminder,
// which waits in 055's UIScheduler.15.Waiting.cs (for MinorApplicationType.Public). Its designer line, moved out of
// frmArchiveList.Designer.cs, goes back with it:
//      this.mnuRecallReminder.Click += new System.EventHandler(this.mnuRecallReminder_Click);
using System;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Scheduler;

namespace OPUS.Main
{
    public partial class frmArchiveList : frmBase
    {
        // waits for: 'UIScheduler' does not contain a definition for 'printRecallReminder' and no accessible extension method 'printRecallReminder' accepting a first argument of type 'UIScheduler' could be found
        private void mnuRecallReminder_Click(object sender, EventArgs e)
        {
            try
            {
                // Nothing to remind when no search has run yet or the result set holds no tables.
                if (_dsSearchResult == null) return;
                if (_dsSearchResult.Tables.Count <= 0) return;

                // The question shows the patient count, so the user confirms how many reminders
                // will be printed before any are sent.
                if (UserMessage.ShowQuestion(string.Format("{0} {1} {2}\n{3}", OPUS.Main.Properties.Resources.frmArchiveList_msgSendRecallReminder,
                    _dsSearchResult.Tables["Patient"].Rows.Count.ToString(), OPUS.Main.Properties.Resources.frmArchiveList_msgSendRecallReminder2, OPUS.Main.Properties.Resources.frmArchiveList_msgSendRecallReminder3)) == DialogResult.Yes)
                {
                    UIScheduler uiScheduler = new UIScheduler(_rectangleClient);
                    uiScheduler.printRecallReminder(_dsSearchResult);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }
    }
}
