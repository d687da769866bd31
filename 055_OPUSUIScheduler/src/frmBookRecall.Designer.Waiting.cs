// Designer statements that wire handlers which wait in frmBookRecall.Waiting.cs (left out): moved unchanged out of
// frmBookRecall.Designer.cs InitializeComponent; each goes back to its place as its handler joins. Left out of the build.
namespace OPUS.UI.Scheduler
{
    partial class frmBookRecall
    {
        private void WaitingHandlers_frmBookRecall_Designer_cs()
        {
            // frmBookRecall.Designer.cs line 152
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
        }
    }
}
