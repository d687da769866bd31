// Designer statements that wire handlers which wait in frmTVR2008List.Waiting.cs (left out): moved unchanged out of
// frmTVR2008List.8.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Dental
{
    partial class frmTVR2008List
    {
        private void WaitingHandlers_frmTVR2008List_8_cs()
        {
            // frmTVR2008List.8.cs line 456
            this.mnuRollbackItem.Click += new System.EventHandler(this.mnuRollbackItem_Click);
        }
    }
}
