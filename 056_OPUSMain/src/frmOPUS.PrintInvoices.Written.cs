// Written from its callers: the Accounting menu's mnuInvoices handler (frmOpus.5.2.cs, and frmRALLAVIK's copy) opens
// the invoice list through OpenPrintInvoicesList, which stood nowhere: 007's Service.GetPrintInvoicesList gives the
// list window (frmUtskriftFakturor), opened as the other classic screens are.
using System;
using System.Windows.Forms;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void OpenPrintInvoicesList()
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetPrintInvoicesList();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
