// Designer statements that wire handlers which wait in frmBooking.Waiting.cs (left out): moved unchanged out of
// frmBooking.7.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Scheduler
{
    partial class frmBooking
    {
        private void WaitingHandlers_frmBooking_7_cs()
        {
            // frmBooking.7.cs line 576
            this.cmdAppText.Click += new System.EventHandler(this.PreDefBookingText);
        }
    }
}
