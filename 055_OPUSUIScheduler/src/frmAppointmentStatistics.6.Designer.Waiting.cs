// Designer statements that wire handlers which wait in frmAppointmentStatistics.5.Waiting.cs (left out): moved unchanged
// out of frmAppointmentStatistics.6.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Scheduler
{
    public partial class frmAppointmentStatistics
    {
        private void WaitingHandlers_frmAppointmentStatistics_6()
        {
            // frmAppointmentStatistics.6.cs line 689
            this.cmdAddPatientGroup.Click += new System.EventHandler(this.cmdAddPatientGroup_Click);
        }
    }
}
