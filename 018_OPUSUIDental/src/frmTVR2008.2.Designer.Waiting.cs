// Designer statements that wire handlers which wait in frmTVR2008.Waiting.cs (left out): moved unchanged out of
// frmTVR2008.2.Designer.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Dental
{
    partial class frmTVR2008
    {
        private void WaitingHandlers_frmTVR2008_2_Designer_cs()
        {
            // frmTVR2008.2.Designer.cs line 667
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // frmTVR2008.2.Designer.cs line 936
            this.cmdSuperValidateTVR.Click += new System.EventHandler(this.cmdSuperValidateTVR_Click);
            // frmTVR2008.2.Designer.cs line 962
            this.btnValidateRequest.Click += new System.EventHandler(this.btnValidateRequest_Click);
            // frmTVR2008.2.Designer.cs line 990
            this.cmdValidatePreassessment.Click += new System.EventHandler(this.cmdValidatePreassessment_Click);
        }
    }
}
