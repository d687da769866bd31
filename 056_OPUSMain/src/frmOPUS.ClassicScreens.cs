// The handler that the designer wires to the Print menu's mnuPrescription (frmOPUS.MainMenu.Designer.cs), which opens the prescription printout through OpenPrescription (frmOPUS.Menu.cs), and
// OpenInvoicePayment, which the Accounting menu's mnuInvoicePayment handlers (frmOPUS.LoadAndMenus.cs) and the Elderix
// functions (frmOPUS.TimersAndElderix.cs) call with the Elderix function,
// the V8 ids and the Elderix parameter: it opens the payment window through 007's Service.GetPaymentForm, handing
// it the pay terminal of the active business (none when no terminal is set up for it): the main window's
// PayTerminalController (022) is made on first use and InitAllPayTerminals connects the terminals of this computer's businesses. OpenPatientStatistics and
// OpenPatientLoyalty, which the Reports menu's handlers (frmOPUS.LoadAndMenus.cs) call with false and the Elderix functions
// with true, open 007's patient statistics form through Service.GetPatientStatisticsForm/GetPatientLoyaltyForm.
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void mnuPrescription_Click(object sender, EventArgs e)
        {
            OpenPrescription();
        }

        private void OpenInvoicePayment(string elderixFunction, List<int> v8Ids, string elderixParameter)
        {
            try
            {
                this.Refresh();
                if (_payTerminalController == null)
                {
                    PayTerminalController payTerminalController = new PayTerminalController();
                    payTerminalController.InitAllPayTerminals(ClassicServiceObject);
                    _payTerminalController = payTerminalController;
                }
                PayTerminal payTerminal = _payTerminalController.CurrentPayTerminal;
                Form newForm = ClassicServiceObject.GetPaymentForm(ref payTerminal, elderixFunction, v8Ids, elderixParameter);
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
        private void OpenPatientStatistics(bool isStartedFromElderix)
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetPatientStatisticsForm(isStartedFromElderix);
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

        private void OpenPatientLoyalty(bool isStartedFromElderix)
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetPatientLoyaltyForm(isStartedFromElderix);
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
