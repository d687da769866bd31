// Handlers of menu items and buttons of the main window (each named by a designer line, by the item's twin or by the job
// its name tells), with the openers they call.
// WireHandlers (called by the constructor) wires the items and buttons no designer piece wires: the tool strip's buttons
// do what their twins of the main tool bar do (the same texts: Patient, Health, Record, App.book ...), the options
// items whose job a twin does elsewhere in the menus use the twin's handler, and the handlers that no designer line
// attaches (the FK patient-info, pediatric and status buttons, the language change, Gradient, the
// provider list's painting) are attached.
using System;
using System.Windows.Forms;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void WireHandlers()
        {
            this.toolStripButton1.Click += new EventHandler(this.mnuRegCard_Click);
            this.toolStripButton2.Click += new EventHandler(this.mnuHealthDeclaration1_Click);
            this.toolStripButton3.Click += new EventHandler(this.mnuDentalRecord1_Click);
            this.toolStripButton4.Click += new EventHandler(this.mnuAppointmentBook1_Click);
            this.toolStripButton5.Click += new EventHandler(this.mnuSelectPatient_Click);
            this.toolStripButton6.Click += new EventHandler(this.mnuToday_Click);
            this.toolStripButton7.Click += new EventHandler(this._cmdRecall_Click);
            this.toolStripButton8.Click += new EventHandler(this._cmdAppointments_Click);
            this.toolStripButton9.Click += new EventHandler(this._cmdCash_Click);
            this.toolStripButton10.Click += new EventHandler(this._cmdCard_Click);
            this.toolStripButton11.Click += new EventHandler(this._cmdInvoice_Click);
            this.toolStripButton12.Click += new EventHandler(this._cmdPayment_Click);
            this._cmdRecall.Click += new EventHandler(this._cmdRecall_Click);
            this.mnuInvoicing.Click += new EventHandler(this._cmdInvoice_Click);
            this.mnuPlannerOwn.Click += new EventHandler(this.mnuPlannerAll_Click);
            this.mnuPlannerEmployee.Click += new EventHandler(this.mnuPlannerEmployee_Click);
            this.mnuSchema.Click += new EventHandler(this.mnuSchema_Click);
            // the items of the options menus that do the job of a twin elsewhere in the menus
            this.mnuPrescriptionListsOwn.Click += new EventHandler(this.mnuPrescriptionLists_Click);
            this.mnuActiveEnterpriseTreatmentGroups.Click += new EventHandler(this.mnuTreatmentGroups_Click);
            this.mnuAccountingSoftware1.Click += new EventHandler(this.mnuAccountingSoftware_Click);
            this.mnuPatientBalanceReport.Click += new EventHandler(this.mnuPatientBalanceReport_Click);
            this.mnuBusinessDimensions.Click += new EventHandler(this.mnuBusinessDimensions_Click);
            this.cmdFKPatientInfo.Click += new EventHandler(this.cmdFKPatientInfo_Click);
            this.cmdHelfoInfo.Click += new EventHandler(this.cmdHelfoInfo_Click);
            this.cmdPediatric.Click += new EventHandler(this.cmdPediatric_Click);
            this.cmdNBStatus.Click += new EventHandler(this.cmdNBStatus_Click);
            // the tool strip's P2P button ("Communicate with others over P2P"): the messenger
            this.toolStripButtonP2P.Click += new EventHandler(this.mnuOpusMessenger_Click);
            this.mnuChangeLanguage.Click += new EventHandler(this.mnuChangeLanguage_Click);
            this.mnuSignatureDevice.Click += new EventHandler(this.mnuSignatureDevice_Click);
            this.mnuInsuranceSettlement.Click += new EventHandler(this.mnuInsuranceSettlement_Click);
            this.mnuAppmtsRecallSetup2.Click += new EventHandler(this.recallSettingsToolStripMenuItem_Click);
            this.mnuAppointmentBook2.Click += new EventHandler(this.mnuAppointmentBook2_Click);
            this.mnuSMSMultipleAppointments.Click += new EventHandler(this.mnuSMSMultipleAppointments_Click);
            this.mnuOfficeManager.Click += new EventHandler(this.mnuOfficeManager_Click);
            this.mnuActiveOrgInfo.Click += new EventHandler(this.mnuActiveOrgInfo_Click);
            this.mnuGradientGUI.CheckOnClick = true;
            this.mnuGradientGUI.Click += new EventHandler(this.mnuGradientGUI_Click);
            // the provider list paints each provider in the provider's colours (cboEmployee_DrawItem)
            this.cboEmployee.DrawMode = DrawMode.OwnerDrawFixed;
            this.cboEmployee.DrawItem += new DrawItemEventHandler(this.cboEmployee_DrawItem);
        }

        /// <summary>The Recall button (and Patient > Recall data): the active patient's recalls.</summary>
        private void _cmdRecall_Click(object sender, EventArgs e)
        {
            OpenRecall();
        }

        /// <summary>Options > Appointment book > Planner (all providers and the active one): 055's planner dialog.</summary>
        private void mnuPlannerAll_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                ObjUIScheduler.OpenPlannerDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Options - active provider > Planner - provider: 055's planner of the active provider.</summary>
        private void OpenPlannerEmployee()
        {
            try
            {
                this.Refresh();
                ObjUIScheduler.OpenPlannerEmployee(this, _objGlobal.ActiveEmployee.ActorID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Options - active provider > Schema: the provider's working schedule.</summary>
        private void mnuSchema_Click(object sender, EventArgs e)
        {
            OpenWorkingSchedulerThisProvider(false);
        }

        /// <summary>
        /// The active provider's working schedule (055's provider day), from the Schema item and Elderix's
        /// "WorkingScheduler" function.
        /// </summary>
        private void OpenWorkingSchedulerThisProvider(bool isStartedFromElderix)
        {
            try
            {
                this.Refresh();
                ObjUIScheduler.OpenEmployeeDay(this);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>Accounting > Patient balance report: 006's report window through the message broker.</summary>
        private void mnuPatientBalanceReport_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this,
                    new OPUS.BusinessLogic.EventArg.OpenView.OpenPatientBalanceReportEventArgs(), OPUS.BusinessLogic.Coordinators.MessageQueues.Common);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Options - all providers > Discount groups: 006's discount groups through the message broker.</summary>
        private void OpenDiscountGroups()
        {
            this.Refresh();
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this,
                new OPUS.BusinessLogic.EventArg.OpenView.OpenDiscountGroupsEventArgs(), OPUS.BusinessLogic.Coordinators.MessageQueues.Common);
        }

        /// <summary>Options - active enterprise > Dimensions: the active business's dimensions (006) through the message broker.</summary>
        private void mnuBusinessDimensions_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this,
                    new OPUS.BusinessLogic.EventArg.OpenView.OpenBusinessDimensionsEventArgs(_objGlobal.ActiveBusiness.ActorID), OPUS.BusinessLogic.Coordinators.MessageQueues.Common);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Options - all providers > Personal info: the providers' archive, as the provider selection opens it.</summary>
        private void mnuAllEmployeesInfo_Click(object sender, EventArgs e)
        {
            try
            {
                OpenEmployeeArchive();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>Options - this workstation > Signature device: 032's signature pad settings.</summary>
        private void mnuSignatureDevice_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                using (var frm = new OPUS.UI.Main.frmSignatureDevice())
                {
                    frm.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Print > Insurance settlements: 006's list of the insurance settlements not transferred (a WPF window, made
        /// by name so that this WinForms project needs no WPF reference; it does not run under Mono).
        /// </summary>
        private void OpenInsurenceSettlementList()
        {
            try
            {
                this.Refresh();
                dynamic window = Activator.CreateInstance(Type.GetType("Rallavik.UI.Wpf.Windows.frmInsuranceSettlementList, Opus.UI.Wpf", true));
                window.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Shows the business on the bar's business button and ticks it in its menu (Elderix's choice of business and
        /// provider): refill fills the menu first, changeActive also makes it the active business.
        /// </summary>
        private void SetBusinessSelector(int businessID, bool changeActive, bool refill)
        {
            if (refill)
                FillBusinessSelector();
            foreach (MenuItem item in mnuBusiness.MenuItems)
            {
                item.Checked = (int)item.Tag == businessID;
                if (item.Checked)
                    cmdBusiness.Text = item.Text;
            }
            if (changeActive && businessID != _objGlobal.ActiveBusiness.ActorID)
                _objGlobal.ChangeActiveBusiness(this, businessID);
        }
        /// <summary>Elderix's "ResourceManager": 055's resource screen, as the Resources menu item opens it.</summary>
        private void OpenResources()
        {
            this.Refresh();
            ObjUIScheduler.OpenResourceDialog();
        }

        /// <summary>Elderix's "RegistrationCard": the active provider's card, as Provider info opens it.</summary>
        private void OpenRegistrationCardActiveEmployee()
        {
            mnuActiveProvInfo_Click(this, EventArgs.Empty);
        }
        /// <summary>Print > Appointment book: the active patient's appointments, printed by 055's appointment book.</summary>
        private void mnuAppointmentBook2_Click(object sender, EventArgs e)
        {
            try
            {
                this.Refresh();
                if (_objGlobal.CheckIfCustomerIsSelected(OPUS.Data.Main.ActorType.Patient))
                    ObjUIScheduler.PrintAppointmentsByPatientID(_objGlobal.ActiveCustomer.ActorID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        private OPUS.BusinessLogic.Controllers.ExternalServicesController _externalServices;

        /// <summary>
        /// The external services (022's ExternalServicesController) that the e-prescription members call under this name,
        /// made on first use.
        /// </summary>
        private OPUS.BusinessLogic.Controllers.ExternalServicesController ExternalServices
        {
            get
            {
                if (_externalServices == null)
                    _externalServices = new OPUS.BusinessLogic.Controllers.ExternalServicesController();
                return _externalServices;
            }
        }
        // CheckDisableClipboard (when the window paints): the text taken off the clipboard while the program is inactive
        // and put back when it is active again.
        private bool clipboardCleared;
        private string tempClipBoard = "";

        // The Automatic entry of payments menu shows the readers of the country as it opens
        // (menuAutomaticEntryOfPayments_DropDownOpening): Payzmart and Rivr in Sweden, Credicare, Svea Finans and PayEx in Denmark.
        private void ShowMenuPayzmart() { mnuPayzmart.Visible = true; }
        private void ShowMenuRivr() { mnuRivr.Visible = true; }
        private void ShowMenuCredicare() { mnuCredicare.Visible = true; }
        private void ShowMenuSveaFinans() { mnuSveaFinans.Visible = true; }
        private void ShowMenuPayEx() { mnuPayEx.Visible = true; }
        /// <summary>Reports > Pivot reports (and OpusGlobal's OpenPivotReportWindow): 032's pivot report window as a child window.</summary>
        private void OpenPrivotReport()
        {
            try
            {
                this.Refresh();
                this.OpenForm(new OPUS.UI.Main.frmPivotReport(), false, false, true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>Options - active office > Offices: 032's offices window.</summary>
        private void mnuOfficeManager_Click(object sender, EventArgs e)
        {
            OpenOfficeSettings(0);
        }

        /// <summary>Options - active office > Office info: the offices window on the active office.</summary>
        private void mnuActiveOrgInfo_Click(object sender, EventArgs e)
        {
            OpenOfficeSettings(_objGlobal.ActiveOffice.OfficeID);
        }

        private void OpenOfficeSettings(int officeID)
        {
            try
            {
                this.Refresh();
                using (var frm = new OPUS.UI.Main.frmOfficeSettings(officeID))
                {
                    frm.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>Options - all providers > Sectra Pacs > Accession number: 032's accession number settings.</summary>
        private void mnuAccessionNumber_Click(object sender, EventArgs e)
        {
            ShowDialogOf(() => new OPUS.UI.Main.frmSecraPacs());
        }

        /// <summary>Options - all providers > Sectra Pacs > Radiographic examination types: 032's list of them.</summary>
        private void mnuRadiographicExamType_Click(object sender, EventArgs e)
        {
            ShowDialogOf(() => new OPUS.UI.Main.frmRadiographicExamType());
        }

        /// <summary>Options - all providers > Sectra Pacs > Radiographic locations: 032's list of them.</summary>
        private void mnuRadiographicLocation_Click(object sender, EventArgs e)
        {
            ShowDialogOf(() => new OPUS.UI.Main.frmRadiographicLocation());
        }

        private void ShowDialogOf(Func<Form> makeForm)
        {
            try
            {
                this.Refresh();
                using (Form frm = makeForm())
                {
                    frm.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        /// <summary>Options - all providers > HealthID: 032's HelseID certificate window.</summary>
        private void mnuHealthID_Click(object sender, EventArgs e)
        {
            ShowDialogOf(() => new OPUS.UI.Main.frmHealthID());
        }
    }
}
