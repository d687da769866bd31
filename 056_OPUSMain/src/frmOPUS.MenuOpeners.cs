// The openers of the main window's menus that frmOPUS calls.
// OpenSMSSetting (Options > Active provider > SMS settings, and the Elderix function with true) shows 032's SMS settings
// of the active business as a dialog, as the business screen's SMS tool button does (BusinessUI.cmdSMSTool_Click);
// OpenChildAllowanceReport (Reports > Child allowance report) opens 055's report inside the main window, as the
// scheduler's other screens open (OpenAppointments); OpenActiveCompany opens the active business's card (032's BusinessUI,
// as the business archive's Registration card button does) on its economy page for Options > Active provider > Payment
// terms, on its general page for Options > Active enterprise > Enterprise info (mnuActiveCompanyInfo, which had no
// handler) and the Elderix function "CompanyInformation" (OpenActiveCompanyInfo); OpenSetupWorkstationPaymentTerminal
// (Options > This workstation > Payment terminal) shows 032's pay-terminal setup, as the business card's terminal button does;
// OpenReprintReconciliation (Accounting > Reprint reconciliation) shows 032's reprint of the terminals' reconciliations,
// which prints through ReceiptPrinter. OpenToolsExportDentiGroup (Tools > Export > DentiGroup, and the Elderix function)
// hands the active patient to DentiGroup through 007's Service.ExportDG, as the classic screens are reached.
using System;
using System.Windows.Forms;
using OPUS.UI.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        /// <param name="isStartedFromElderix">true from the Elderix function; the dialog is the same.</param>
        private void OpenSMSSetting(bool isStartedFromElderix)
        {
            this.Refresh();
            using (var frm = new frmSMSSetting())
            {
                frm.ShowDialog(this);
            }
        }

        private void OpenChildAllowanceReport()
        {
            try
            {
                this.Refresh();
                Form newForm = this.ObjUIScheduler.GetChildAllowanceReport();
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
    
        private void mnuActiveCompanyInfo_Click(object sender, EventArgs e)
        {
            try
            {
                OpenActiveCompanyInfo();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenActiveCompanyInfo()
        {
            OpenActiveCompany(false);
        }

        /// <param name="showEconomy">true: the card opens on its economy page (payment terms).</param>
        private void OpenActiveCompany(bool showEconomy)
        {
            this.Refresh();
            using (Form frm = new BusinessUI(_objGlobal.ActiveBusiness.ActorID, showEconomy).frm)
            {
                frm.ShowDialog(this);
            }
        }

        private void OpenSetupWorkstationPaymentTerminal()
        {
            try
            {
                this.Refresh();
                using (var frm = new frmPayTerminalConfig())
                {
                    frm.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenReprintReconciliation()
        {
            this.Refresh();
            using (var frm = new frmReprintReconciliation(new ReceiptPrinter()))
            {
                frm.ShowDialog(this);
            }
        }

        private void OpenToolsExportDentiGroup()
        {
            try
            {
                this.Refresh();
                ClassicServiceObject.ExportDG();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}
