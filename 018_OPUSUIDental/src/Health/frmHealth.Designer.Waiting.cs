// Designer statements that wire handlers which wait in frmHealth.Waiting.cs (left out): moved unchanged out of
// frmHealth.Designer.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Dental.Health
{
    partial class frmHealth
    {
        private void WaitingHandlers_frmHealth_Designer_cs()
        {
            // frmHealth.Designer.cs line 2151
            this.cmdAddMedication.Click += new System.EventHandler(this.cmdAddMedication_Click);
            // frmHealth.Designer.cs line 2468
            this.cmdSign.Click += new System.EventHandler(this.cmdSign_Click);
        }
    }
}
