// Designer statements that wire handlers which wait in frmScheduler.Waiting.cs (left out): moved unchanged out of
// frmScheduler.4.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Scheduler
{
    partial class frmScheduler
    {
        private void WaitingHandlers_frmScheduler_4_cs()
        {
            // frmScheduler.4.cs line 725
            this.btnPublishToWeb.Click += new System.EventHandler(this.btnPublishToWeb_Click);
        }
    }
}
