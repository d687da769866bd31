// Designer statements that wire handlers which wait in frmAppointments.Waiting.cs (left out): moved unchanged out of
// frmAppointments.Designer.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Scheduler
{
    partial class frmAppointments
    {
        private void WaitingHandlers_frmAppointments_Designer()
        {
            // frmAppointments.Designer.cs line 85
            this.ultraGrid1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.ultraGrid1_MouseDown);
            // frmAppointments.Designer.cs line 166
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // frmAppointments.Designer.cs line 276
            this.cmdPatientPrintout.Click += new System.EventHandler(this.cmdPatientPrintout_Click);
        }
    }
}
