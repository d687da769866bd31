// Designer statements that wire handlers which wait in frmTVR2008List.Waiting.cs (left out): moved unchanged out of
// frmTVR2008List.8.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Dental
{
    partial class frmTVR2008List
    {
        private void WaitingHandlers_frmTVR2008List_8_cs()
        {
            // frmTVR2008List.8.cs line 162
            this.gridTVRRows.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridTVRRows_CellFormatting);
            // frmTVR2008List.8.cs line 266
            this.btnHandlePayment.Click += new System.EventHandler(this.btnHandlePayment_Click);
            // frmTVR2008List.8.cs line 291
            this.cmdSubmitAll.Click += new System.EventHandler(this.cmdSubmitAll_Click);
            // frmTVR2008List.8.cs line 305
            this.cmdSubmitYesterday.Click += new System.EventHandler(this.cmdSubmitYesterday_Click);
            // frmTVR2008List.8.cs line 433
            this.mnuChangeTVRStatus.Click += new System.EventHandler(this.mnuChangeTVRStatus_Click);
            // frmTVR2008List.8.cs line 456
            this.mnuRollbackItem.Click += new System.EventHandler(this.mnuRollbackItem_Click);
            // frmTVR2008List.8.cs line 463
            this.mnuSetClaimID.Click += new System.EventHandler(this.mnuSetClaimID_Click);
            // frmTVR2008List.8.cs line 717
            this.mnuAfterCheck.Opening += new System.ComponentModel.CancelEventHandler(this.mnuAfterCheck_Opening);
            // frmTVR2008List.8.cs line 738
            this.mnuMarkAsReady.Click += new System.EventHandler(this.mnuMarkAsReady_Click);
            // frmTVR2008List.8.cs line 745
            this.mnuMarkAsNotReady.Click += new System.EventHandler(this.mnuMarkAsNotReady_Click);
            // frmTVR2008List.8.cs line 877
            this.mnuPreAssessment.Opening += new System.ComponentModel.CancelEventHandler(this.mnuPreAssessment_Opening);
            // frmTVR2008List.8.cs line 898
            this.mnuMarkPreassessmentAsNotSent.Click += new System.EventHandler(this.mnuChangeTVRStatus_Click);
            // frmTVR2008List.8.cs line 905
            this.mnuPreAssesmentMarkAsFinished.Click += new System.EventHandler(this.mnuMarkAsReady_Click);
            // frmTVR2008List.8.cs line 912
            this.mnuPreAssesmentMarkAsNotFinished.Click += new System.EventHandler(this.mnuMarkAsNotReady_Click);
        }
    }
}
