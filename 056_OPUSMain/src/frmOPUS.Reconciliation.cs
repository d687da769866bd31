// OpenReconciliation (mnuReconciliation_Click, Accounting > Reconciliation, right TransactionReport/View) opens the pay terminal's day-end reconciliation, 052's ReconciliationForm (the
// window DagsAvslut.exe runs alone), inside the program's session, as the other version's main window used DagsAvslut.
namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void OpenReconciliation()
        {
            this.Refresh();
            using (var frm = new DagsAvslut.ReconciliationForm())
            {
                frm.ShowDialog(this);
            }
        }
    }
}
