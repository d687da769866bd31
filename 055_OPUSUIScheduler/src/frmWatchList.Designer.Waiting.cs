// Designer statements that wire handlers which wait in frmWatchList.Waiting.cs (left out): moved unchanged out of
// frmWatchList.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Scheduler
{
    partial class frmWatchList
    {
        private void WaitingHandlers_frmWatchList_cs()
        {
            // frmWatchList.cs line 2619
            this.cmdPrintAbsentee.Click += new System.EventHandler(this.cmdPrintAbsentee_Click);
        }
    }
}
