// Designer statements that wire menu/button handlers which are not in the build yet (the handler is in a left-out
// *.Waiting.cs piece, or was never written because the screen it opens is in a part that is not in the build).
// Moved unchanged out of InitializeComponent/InitializeComponentPart2/Part4 (and frmOPUS.Written.cs); each goes back to its place as its
// handler joins. Grouped by the designer file and its line.
namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        // frmOPUS.2.Designer.cs
        private void WaitingHandlers_frmOPUS_2_Designer_cs()
        {
            // line 746
            this.mnuReconciliation.Click += new System.EventHandler(this.mnuReconciliation_Click);
        }
    }
}
