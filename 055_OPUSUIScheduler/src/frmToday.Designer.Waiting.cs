// Designer statements that wire handlers which wait in frmToday.Waiting.cs (left out): moved unchanged out of
// frmToday.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Scheduler
{
    internal partial class frmToday
    {
        private void WaitingHandlers_frmToday()
        {
            // frmToday.cs line 346
            this.cmdCheckPatient.Click += new System.EventHandler(this.cmdCheckPatient_Click);
        }
    }
}
