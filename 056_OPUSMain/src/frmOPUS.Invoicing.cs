// OpenInvoice, OpenCash and OpenCard. The Accounting menu's Planned Treatment Invoicing
// (mnuPlannedTreatmentInvoicing_Click, frmOPUS.LoadAndMenus.cs) calls OpenInvoice(true), its Cash/Card Payment
// (mnuCashCardPayment_Click) OpenCash(), the Elderix functions (frmOPUS.TimersAndElderix.cs) OpenInvoice(false),
// OpenCash() and OpenCard(); each hands on to 007's Service.OpenInvoice/OpenCash/
// OpenCard (IClassicService), the payments with the pay terminal of the active business, as OpenInvoicePayment does.
// _cmdInvoice_Click, which the designer wires to Completed Treatment Invoicing (mnuCompletedTreatmentInvoicing), invoices
// the completed treatment, OpenInvoice(false).
using System;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void OpenInvoice(bool plannedTreatment)
        {
            this.Refresh();
            ClassicServiceObject.OpenInvoice(plannedTreatment);
        }

        private void OpenCash()
        {
            this.Refresh();
            PayTerminal payTerminal = CurrentPayTerminal();
            ClassicServiceObject.OpenCash(ref payTerminal);
        }

        private void OpenCard()
        {
            this.Refresh();
            PayTerminal payTerminal = CurrentPayTerminal();
            ClassicServiceObject.OpenCard(ref payTerminal);
        }

        private PayTerminal CurrentPayTerminal()
        {
            if (_payTerminalController == null)
            {
                PayTerminalController payTerminalController = new PayTerminalController();
                payTerminalController.InitAllPayTerminals(ClassicServiceObject);
                _payTerminalController = payTerminalController;
            }
            return _payTerminalController.CurrentPayTerminal;
        }

        private void _cmdInvoice_Click(object sender, EventArgs e)
        {
            try
            {
                OpenInvoice(false);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }
    }
}
