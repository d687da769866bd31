// Designer statements that wire handlers which wait in frmBooking.Waiting.cs (left out): moved unchanged out of
// frmBooking.7.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Scheduler
{
    partial class frmBooking
    {
        private void WaitingHandlers_frmBooking_7_cs()
        {
            // frmBooking.7.cs line 551
            this.cmdWaitinglist.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // frmBooking.7.cs line 562
            this.cmdNewPatient.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // frmBooking.7.cs line 576
            this.cmdAppText.Click += new System.EventHandler(this.PreDefBookingText);
            // frmBooking.7.cs line 587
            this.cmdCancelled.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // frmBooking.7.cs line 598
            this.cmdAbsentee.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // frmBooking.7.cs line 645
            this.cmdPlannedTreatment.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // frmBooking.7.cs line 668
            this.cmdList.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // frmBooking.7.cs line 679
            this.cmdQuickCall.Click += new System.EventHandler(this.cmdGetPatient_Click);
        }
    }
}
