/*
 * Sets up the business settings form and passes its control events on to outside code. The
 * constructor works in a fixed order: designer setup, translated captions, visibility and size
 * changes, country and licence checks, then permission bindings. Most control handlers only raise
 * one of the public events, passing the original sender and arguments, so the subscribing code
 * decides what a click or selection means. Most of them also wrap that call so an exception goes
 * to HandleError instead of leaving the event handler. Two pairs of checkboxes are kept as
 * opposites of each other inside the form itself.
 */
using System;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.BusinessLogic.Controllers;
using OPUS.Main;
using OPUS.Global;
using OPUS.UI.Main.Helper;

namespace OPUS.UI.Main
{
    internal partial class frmBusiness : frmMainActor
    {
        /// <summary>
        /// Only Translate uses this helper, to fit the eKela amount caption into its label at the
        /// label's current height.
        /// </summary>
        private ControlHelper _ctrlHelper = new ControlHelper();
        /// <summary>
        /// Application-wide singleton. The constructor and Translate read the country, the TBA
        /// setting and the licence check from it, so those choices are made once, when the form is
        /// built.
        /// </summary>
        OpusGlobal _opusGlobal = OpusGlobal.Instance();

        /// <summary>
        /// Public events that the private control handlers below raise. Nothing in this file
        /// subscribes to them. PatDealsWithDentInc_Click is raised by two checkboxes and
        /// cbo_IndexChanged by five combos, so subscribers to those two events must look at sender
        /// to tell the controls apart.
        /// </summary>
        public event EventHandler EmployeeText_Changed;
        public event EventHandler Enterprise_Click;
        public event EventHandler EnterpriseText_Changed;
        public event EventHandler CATTermID_Click;
        /// <summary>
        /// optBank2_Click and optPlus2_Click are raised from CheckedChanged, not from Click. A
        /// radio button raises CheckedChanged when it becomes unchecked as well as when it becomes
        /// checked, so subscribers should read Checked rather than assume a selection.
        /// </summary>
        public event EventHandler optBank2_Click;
        public event EventHandler optPlus2_Click;
        public event EventHandler SMSInfo_Click;
        public event EventHandler CertificateURL_Click;
        public event EventHandler CertificateInfo_Click;
        public event EventHandler AddCertificate_Click;
        public event EventHandler DeleteCertificate_Click;
        public event EventHandler CertificatePasswordKey_TextChanged;
        public event EventHandler SMS_Click;
        public event EventHandler SMSTool_Click;
        public event EventHandler Panel3Button_Click;
        public event EventHandler Panel2Button_Click;
        public event EventHandler PanelServicesButton_Click;
        public event EventHandler frmBusiness_Load;
        public event EventHandler chkUseEnterpriseSettings_Changed;
        public event EventHandler chkUseOCR_Changed;
        public event EventHandler chkEnterprisePricelist_Changed;
        public event EventHandler chkEnterpriseBookingmodellist_Changed;
        public event EventHandler chkEnterpriseBookingmodellistInternet_Changed;
        public event EventHandler chkEnterprisePreblockmodellist_Changed;
        public event EventHandler chkEnterpriseTreatmentlist_Changed;
        public event EventHandler cbo_IndexChanged;
        public event EventHandler cboCATType_IndexChanged;
        public event EventHandler txtSupplier_Leave;
        public event EventHandler SFNo_TextChanged;
        public event EventHandler PatDealsWithDentInc_Click;
        public event EventHandler PatDoNotDealWithHygInc_Click;
        public event EventHandler testRoundTrip_Click;
        public event EventHandler testConnection_Click;
        public event EventHandler cboAvailablePT_IndexChanged;
        public event EventHandler cboExportFileType_IndexChanged;
        public event EventHandler txtExportFilePath_Text;
        public event EventHandler cboInvoiceExportStatus_IndexChanged;
        public event EventHandler cboExtendedChildDental_IndexChanged;
        public event EventHandler cboSpecialCounty_IndexChanged;
        public event EventHandler txtClinicNo_KeyPressed;
        public event EventHandler cboSmsSupplier_IndexChanged;
        public event EventHandler ChildAllowance_TextChanged;
        public event EventHandler KelaId_TextChanged;
        public event EventHandler OptCardType_Changed;
        public event EventHandler ChkSFM_Click;

        /// <summary>
        /// InitializeComponent must run first, because Translate and every later line use the
        /// designer-created controls. SetPermissions runs last, after all visibility and layout
        /// changes.
        /// </summary>
        public frmBusiness()
        {
            InitializeComponent();
            Translate();
            // New and Delete are hidden on this form. SetPermissions below still binds permissions
            // to them, as well as to Save.
            buttonPanel1.Delete_Button.Visible = false;
            buttonPanel1.New_Button.Visible = false;
            // The eKela warnings checkbox and its label are hidden together in every country.
            chkUseEKelaWarnings.Visible = false;
            lblUseEKelaWarnings.Visible = false;

            // The later assignment of 80 further down replaces this width, so 80 is the width the
            // box ends up with.
            txtSubunitNumber.Width = 272;
            //Opus Bank
            txtOCRID.MaxLength = 3;
            // The export group is made visible for every installation. The OCR id box just above
            // accepts at most three characters.
            grpExport.Visible = true;
            //Client Stuff
            lblHerID.Visible = true;
            txtEmailPRIVILIX.Visible = true;
            // SendToBack moves the email box to the back of the z-order, so controls that overlap
            // it are drawn on top.
            txtEmailPRIVILIX.SendToBack();
            chkNorwegianRegisteredCompany.Visible = true;
            SetSFMCheckbox();

            txtSubunitNumber.Width = 80;

            // The health ID organisation number label and box are made visible regardless of
            // country or licence.
            lblOrgNrHealthID.Visible = true;
            txtOrgNrHealthID.Visible = true;

            // Disable internet booking model
            lblBookingmodellistInternet.Enabled = false;
            // The internet booking model label, list and enterprise checkbox are all disabled, so
            // that setting cannot be edited, whatever the country or licence.
            cboBookingmodellistInternet.Enabled = false;
            chkEnterpriseBookingmodellistInternet.Enabled = false;

            // This block runs only when UseTba returns true. In Finland it shows the HerID label
            // and email box again. In every country that uses TBA it then shows the services panel
            // button.
            if (_opusGlobal.UseTba())
            {
                if (_opusGlobal.App.Country == OpusCountry.Finland)
                {
                
                    lblHerID.Visible = true;
                    txtEmailPRIVILIX.Visible = true;
                    txtEmailPRIVILIX.SendToBack();
                }
                ShowPanelServices();
            }

            // The licence check result is stored in HasEconomicTimebookStatisticsLicence. The
            // child allowance group is made visible only when the licence is present; otherwise it
            // keeps its designer visibility.
            HasEconomicTimebookStatisticsLicence = _opusGlobal.HasEconomicTimebookStatisticsLicence();
            if (HasEconomicTimebookStatisticsLicence)
                grpChildAllowance.Visible = true;

            SetPermissions();
        }

        /// <summary>
        /// Shows the services panel button and moves the enterprise settings checkbox 90 pixels to
        /// the right. Each call adds another 90 pixels, so two calls would move it 180 pixels. The
        /// constructor calls it once.
        /// </summary>
        private void ShowPanelServices()
        {
            cmdPanelServices.Visible = true;
            chkUseEnterpriseSettings.Left += 90;
        }

        /// <summary>
        /// Binds controls to permission entities. New, Save and Delete all use the Rights entity
        /// with the Add permission. The SMS tool and economy panel buttons need Read on their own
        /// entities. The payment reject checkbox and its date picker share the PaymentRejectActive
        /// entity with Edit, so the two follow the same permission.
        /// </summary>
        private void SetPermissions()
        {
            permissionProvider.SetEntity(buttonPanel1.New_Button, Entity.Rights);
            permissionProvider.SetPermission(buttonPanel1.New_Button, Permission.Add);
            permissionProvider.SetState(buttonPanel1.New_Button, true);

            permissionProvider.SetEntity(buttonPanel1.Save_Button, Entity.Rights);
            permissionProvider.SetPermission(buttonPanel1.Save_Button, Permission.Add);
            permissionProvider.SetState(buttonPanel1.Save_Button, true);

            permissionProvider.SetEntity(buttonPanel1.Delete_Button, Entity.Rights);
            permissionProvider.SetPermission(buttonPanel1.Delete_Button, Permission.Add);
            permissionProvider.SetState(buttonPanel1.Delete_Button, true);

            PermissionProvider.SetState(cmdSMSTool, true);
            PermissionProvider.SetEntity(cmdSMSTool, Entity.SettingSMS);
            PermissionProvider.SetPermission(cmdSMSTool, Permission.Read);

            PermissionProvider.SetState(cmdPanelEconomy, true);
            PermissionProvider.SetEntity(cmdPanelEconomy, Entity.Economy);
            PermissionProvider.SetPermission(cmdPanelEconomy, Permission.Read);

            // Payment Reject
            PermissionProvider.SetState(chkPaymentReject, true);
            PermissionProvider.SetEntity(chkPaymentReject, Entity.PaymentRejectActive);
            PermissionProvider.SetPermission(chkPaymentReject, Permission.Edit);
            PermissionProvider.SetState(dtpPaymentRejectDate, true);
            PermissionProvider.SetEntity(dtpPaymentRejectDate, Entity.PaymentRejectActive);
            PermissionProvider.SetPermission(dtpPaymentRejectDate, Permission.Edit);
        }

        /// <summary>
        /// The load event is raised on Load rather than in the constructor, because subscribers can
        /// only attach after construction. Failures are reported through HandleError.
        /// </summary>
        private void form_Load(object sender, EventArgs e)
        {
            try
            {
                frmBusiness_Load(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Only F1 is handled here: it opens this form's help, passing the topic id as a string.
        /// Other keys are not acted on by this handler.
        /// </summary>
        private void frmBusiness_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                HelpActivator.ShowHelp(this, "132");
            }
        }

        /// <summary>
        /// Despite its name, EmployeeText_Changed is raised when the employee combo's selected
        /// index changes, not when its text is typed.
        /// </summary>
        private void cboEmployee_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                EmployeeText_Changed(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Likewise, EnterpriseText_Changed is raised on the enterprise combo's selected index
        /// change.
        /// </summary>
        private void cboEnterprise_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                EnterpriseText_Changed(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Passes the enterprise button click on to Enterprise_Click. Exceptions from the
        /// subscriber are reported through HandleError.
        /// </summary>
        private void cmdEnterprise_Click(object sender, EventArgs e)
        {
            try
            {
                Enterprise_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// The CAT terminal id button only passes on its click. Any exception from the subscriber
        /// goes to HandleError.
        /// </summary>
        private void cmdCATTermID_Click(object sender, EventArgs e)
        {
            try
            {
                CATTermID_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Raises optBank2_Click whenever optBank2 changes state, whether it becomes checked or
        /// unchecked.
        /// </summary>
        private void optBank2_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                optBank2_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Unlike its neighbours, this handler rethrows any exception, so it propagates out of the
        /// event handler instead of being reported through HandleError.
        /// </summary>
        private void optPlus2_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                optPlus2_Click(sender, e);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Passes on the change of the enterprise economy settings checkbox, with errors reported
        /// through HandleError.
        /// </summary>
        private void chkUseEnterpriseSettings_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                chkUseEnterpriseSettings_Changed(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// This handler and the five enterprise list checkbox handlers below have no try/catch. An
        /// exception from a subscriber therefore propagates out of the event handler.
        /// </summary>
        private void chkUseOCR_CheckedChanged(object sender, EventArgs e)
        {
            chkUseOCR_Changed(sender, e);
        }

        private void chkEnterprisePricelist_CheckedChanged(object sender, EventArgs e)
        {
            chkEnterprisePricelist_Changed(sender, e);
        }

        private void chkEnterpriseBookingmodellist_CheckedChanged(object sender, EventArgs e)
        {
            chkEnterpriseBookingmodellist_Changed(sender, e);
        }

        private void chkEnterpriseBookingmodellistInternet_CheckedChanged(object sender, EventArgs e)
        {
            chkEnterpriseBookingmodellistInternet_Changed(sender, e);
        }

        private void chkEnterprisepreblockmodellist_CheckedChanged(object sender, EventArgs e)
        {
            chkEnterprisePreblockmodellist_Changed(sender, e);
        }

        private void chkEnterpriseTreatmentlist_CheckedChanged(object sender, EventArgs e)
        {
            chkEnterpriseTreatmentlist_Changed(sender, e);
        }

        /// <summary>
        /// The _E pair is kept as opposites entirely within the form and raises no event: clicking
        /// chkDirect_E sets chkPatDealsWithDentInc_E to the opposite state, and the other handler
        /// does the reverse. The sender must be an OpusCheckBox, or the cast throws and HandleError
        /// reports the error.
        /// </summary>
        private void chkDirect_E_Click(object sender, EventArgs e)
        {
            try
            {
                // Uses the sender's Checked state at the time Click is raised. Example: if the
                // click leaves chkDirect_E checked (true), the partner becomes false; if a later
                // click leaves it unchecked, the partner becomes true.
                chkPatDealsWithDentInc_E.Checked = !((OpusCheckBox) sender).Checked;
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        private void chkPatDealsWithDentInc_E_Click(object sender, EventArgs e)
        {
            try
            {
                chkDirect_E.Checked = !((OpusCheckBox) sender).Checked;
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Applies the same opposite-state rule to the pair without the _E suffix. In addition,
        /// both boxes of this pair raise PatDealsWithDentInc_Click, with the clicked box as sender.
        /// </summary>
        private void chkDirect_Click(object sender, EventArgs e)
        {
            try
            {
                // The partner is updated before the event is raised, so subscribers already see
                // the two boxes in opposite states.
                chkPatDealsWithDentInc.Checked = !((OpusCheckBox) sender).Checked;
                PatDealsWithDentInc_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        private void chkPatDealsWithDentInc_Click(object sender, EventArgs e)
        {
            try
            {
                // Here the order is reversed. The event is raised before chkDirect is updated, so
                // subscribers still see chkDirect's previous state. If a subscriber throws,
                // chkDirect is left unchanged.
                PatDealsWithDentInc_Click(sender, e);
                chkDirect.Checked = !((OpusCheckBox) sender).Checked;
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Passes on the hygienist checkbox click. Unlike the dental pair, this checkbox has no
        /// partner box to keep in the opposite state.
        /// </summary>
        private void chkPatDoNotDealWithHygInc_Click(object sender, EventArgs e)
        {
            try
            {
                PatDoNotDealWithHygInc_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Link clicks pass their LinkLabelLinkClickedEventArgs on as plain EventArgs. A subscriber
        /// that needs the clicked link must cast e back to that type.
        /// </summary>
        private void linkSMSInfo_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                SMSInfo_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Same pattern for the certificate link: the arguments are passed on unchanged and errors
        /// go to HandleError.
        /// </summary>
        private void linkCertificate_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                CertificateURL_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }
        
        /// <summary>
        /// Passes the SMS checkbox click on to SMS_Click, with errors reported through HandleError.
        /// </summary>
        private void chkSMS_Click(object sender, EventArgs e)
        {
            try
            {
                SMS_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }
         
        /// <summary>
        /// SetPermissions binds the SMS tool button to the SettingSMS entity with Read. This
        /// handler only passes the click on.
        /// </summary>
        private void cmdSMSTool_Click(object sender, EventArgs e)
        {
            try
            {
                SMSTool_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Raises Panel3Button_Click; the subscriber decides which panel to open.
        /// </summary>
        private void cmdPanel3_Click(object sender, EventArgs e)
        {
            try
            {
                Panel3Button_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Raises Panel2Button_Click, with the same error handling as the other panel buttons.
        /// </summary>
        private void cmdPanel2_Click(object sender, EventArgs e)
        {
            try
            {
                Panel2Button_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// The services panel button only becomes visible through ShowPanelServices, which runs
        /// when UseTba is true.
        /// </summary>
        private void cmdPanelServices_Click(object sender, EventArgs e)
        {
            try
            {
                PanelServicesButton_Click(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Raised when focus leaves the supplier number box. The subscriber therefore runs once per
        /// focus change, not once per character typed.
        /// </summary>
        private void txtSupplierNo_Leave(object sender, EventArgs e)
        {
            try
            {
                txtSupplier_Leave(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// The price, preblock, internet booking, booking and treatment list combos all raise the
        /// same cbo_IndexChanged event, so the subscriber must use sender to tell which list
        /// changed. None of these five handlers has a try/catch.
        /// </summary>
        private void cboPricelist_SelectedIndexChanged(object sender, EventArgs e)
        {
            cbo_IndexChanged(sender, e);
        }

        private void cboPreblockmodellist_SelectedIndexChanged(object sender, EventArgs e)
        {
            cbo_IndexChanged(sender, e);
        }

        private void cboBookingmodellistInternet_SelectedIndexChanged(object sender, EventArgs e)
        {
            cbo_IndexChanged(sender, e);
        }

        private void cboBookingModellist_SelectedIndexChanged(object sender, EventArgs e)
        {
            cbo_IndexChanged(sender, e);
        }

        private void cboTreatmentlist_SelectedIndexChanged(object sender, EventArgs e)
        {
            cbo_IndexChanged(sender, e);
        }

        /// <summary>
        /// Unlike the list combos, the CAT type combo has its own event and reports errors through
        /// HandleError.
        /// </summary>
        private void cboCATType_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                cboCATType_IndexChanged(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }

        /// <summary>
        /// Sets captions from two resource sets, the shared OPUS.UI.General resources and the
        /// OPUS.UI.Main resources. Several captions get a colon appended here, so their resource
        /// strings are stored without one.
        /// </summary>
        private void Translate()
        {
            this.Text = OPUS.UI.General.Properties.Resources.ResText_Business;
            grpEmployee.Text = OPUS.UI.Main.Properties.Resources.frmFirmBase_fraEmployee_Text;
            grpSMS.Text = OPUS.UI.General.Properties.Resources.ResText_SMS;
            chkSMS.Text = OPUS.UI.General.Properties.Resources.ResText_SMS;
            linkSMSInfo.Text = OPUS.UI.Main.Properties.Resources.frmCompany_linkSMSInfo_Text;
            lblSMSInfo.Text = OPUS.UI.Main.Properties.Resources.frmCompany_lblSMSInfo_Text;
            lblSenderID.Text = OPUS.UI.Main.Properties.Resources.frmCompany_lblSenderID_Text + ":";

            lblLinkMobilityServiceId.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_LinkMobilityServiceId;
            lblLinkMobilityUserName.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_LinkMobilityUserName;
            lblLinkMobilityPassword.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_LinkMobilityPassword;
            lblSmsSupplier.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_SmsSupplier;
            
            cmdEnterprise.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_cmdEnterprise_Text;
            grpEnterprise.Text = OPUS.UI.General.Properties.Resources.ResText_Enterprise;

            cmdPanelEconomy.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_cmdPanel3_Text;
            cmdPanel2.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_cmdPanel2_Text;
            cmdPanelServices.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_cmdPanelServices_Text;

            chkInvoiceExtCheck.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkInvoiceExtCheck_Text;

            lblPatDealsWithDentInc.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkDirect_Text;
            optPlus2.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_optPlus_Text;
            optBank2.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_optBank_Text;

            chkRegistratedCompany.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkRegistratedCompany_Text;
            chkUseOCR.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkUseOCR_Text;
            lblOCRID.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblOCRID_Text;

            // noKID is true in every country except Norway. Only in Norway are the OCR checkbox
            // and id label overwritten with KID captions, replacing the OCR captions set just
            // above.
            bool noKID = _opusGlobal.App.Country != OpusCountry.Norway;
            if (!noKID)
            {
                chkUseOCR.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkUseKID_Text;
                lblOCRID.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblKIDID_Text;
            }

            lblAbsenteeFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblAbsenteeFee_Text;
            lblAccountNumber2.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblAccountNumber_Text;
            lblPaymReceiver.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblPaymReceiver_Text;
            lblReminderFee2.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblReminderFee2_Text;
            lblInvoiceAdminFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkAdmFee_Text;
            lblMinLoss.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblMinLoss_Text;
            lblDaysBeforeInterest.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysBeforeInterest_Text;
            lblMinInterestFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblMinInterestFee_Text;
            lblInterestRate.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblInterestRate_Text;
            lblDeptRecoveryFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDeptRecoveryFee_Text;
            lblReminderFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblReminderFee_Text;
            lblInvoiceFee.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblInvoiceFee_Text;
            lblDaysReminder.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysReminder_Text;
            lblDaysToDeptRecovery.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysToDeptRecovery_Text;
            lblDaysDueToReminder2.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysDueToReminder2_Text;
            lblDaysDueToReminder1.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysDueToReminder1_Text;
            lblDaysToDue.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblDaysToDue_Text;

            chkUseEnterpriseSettings.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkUseEnterpriseEcoSettings_Text;
            lblTreatmentlist.Text = OPUS.UI.General.Properties.Resources.ResText_TreatmentList + ":";
            lblPricelist.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblPriceList_Text + ":";

            // String.Format fills the template's placeholder with the lower-cased enterprise word.
            // Example: a template "Use {0} price list" and the word "Enterprise" give the caption
            // "Use enterprise price list".
            chkEnterprisePricelist.Text = String.Format(OPUS.UI.Main.Properties.Resources.frmBusiness_ChkEnterprisePricelist_Text, OPUS.UI.General.Properties.Resources.ResText_Enterprise.ToLower());
            chkEnterpriseTreatmentlist.Text = String.Format(OPUS.UI.Main.Properties.Resources.frmBusiness_ChkEnterpriseTreatmentlist_Text, OPUS.UI.General.Properties.Resources.ResText_Enterprise.ToLower());
            // opusLabel7 carries the profession caption, with a colon appended.
            opusLabel7.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblProfession_Text + ":";

            lblSupplierNo.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblSupplier_Text;
            lblClinicNo.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblClinicNo_Text;
            lblMunterClinicId.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblMunterClinicId_Text;
            lblCostCenter.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblCostCenter_Text;
            lblResponsibility.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblResponsibility_Text + ":";

            grpContact.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_grpContact_Text;
            opusPhone1.LabelTextOne = OPUS.UI.Main.Properties.Resources.OpusPhone_lblContact_1_Company_Text + ":";
            opusPhone1.LabelTextTwo = OPUS.UI.Main.Properties.Resources.OpusPhone_lblContact_2_Company_Text + ":";

            lblCATType.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblCATType_Text;
            lblCATShopID.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblCATShopID_Text;
            lblCATTermID.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblCATTermID_Text;
            lblInitials.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblInitials_Text + ":";
            lblSFNo.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblSFNo_Text;

            grpCertificate.Text = OPUS.UI.Main.Properties.Resources.frmBusinessBase_grpCertificate_Text;
            // The certificate status label starts with the no-certificate caption; nothing in this
            // file changes it afterwards.
            lblCertificateExist.Text = OPUS.UI.Main.Properties.Resources.frmBusinessBase_lblCertificateExistNone_Text;
            cmdCertificateInfo.Text = OPUS.UI.Main.Properties.Resources.frmBusinessBase_cmdCertificateInfo_Text;
            lblCertificatePasswordKey.Text = OPUS.UI.Main.Properties.Resources.frmBusinessBase_lblCertificatePasswordKey_Text;

            // The order-certificate caption is built from a template with a web address filled in.
            // Only the address part is made clickable, below.
            lblOrderCertificate.Text = String.Format(OPUS.UI.Main.Properties.Resources.frmBusinessBase_lblOrderCertificate_Text, "http://www.vendor.example/se");
            int index = lblOrderCertificate.Text.IndexOf("http://");
            // The link area starts where the address begins and runs to the end of the text, so it
            // covers the address and anything the template puts after it. Example: a 40-character
            // caption whose address starts at index 25 gives LinkArea(25, 15).
            lblOrderCertificate.LinkArea = new LinkArea(index, lblOrderCertificate.Text.Length - index);

            grpTestWebService.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_grpTestWebService_Text;
            lblTestConnection.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblTestConnection_Text;
            lblTestRoundTrip.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblTestRoundtrip_Text;
            btnCeckConnectivity.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_btnCheckConnectivity_Text;
            btnTestRoundTrip.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_btnCheckConnectivity_Text;
            // IBAN, BIC setting
            lblIBAN.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_txtIBAN_Text;
            lblBIC.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_txtBIC_Text;
            //Opus bank
            lblExportFilePath.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblExportFilePath_Text;
            lblExportFileType.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblExportFileType_Text;
            gbExportRules.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_gbExportRules_Text;

            chkRollbackFeesForCredicare.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkRollbackFeesForeCredicare_Text;
            
            chkNorwegianRegisteredCompany.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkNorwegianRegisteredCompany_Text;
 	    
            chkUseCompanySpecificTexts.Text =OPUS.UI.Main.Properties.Resources.frmBusinessBase_chkUseCompanySpecificTexts;
            
            lblBookingModellist.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblBookingModellist_Text;            
            lblBookingmodellistInternet.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblBookingmodellistInternet_Text;
            lblPreblockmodellist.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblPreblockmodellist_Text;
            chkEnterpriseBookingmodellist.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkEnterpriseBookingmodellist_Text;
            chkEnterpriseBookingmodellistInternet.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkEnterpriseBookingmodellistInternet_Text;
            chkEnterprisepreblockmodellist.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkEnterprisepreblockmodellist_Text;

            lblChildAllowance.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblChildAllowance_Text;
            // This caption is set through the helper rather than a plain Text assignment. The
            // label's current height is passed as the size limit, and 31 as the helper's first
            // argument.
            _ctrlHelper.FitTextToWinFormsLabel(31, lbleKelaAmount, lbleKelaAmount.Size.Height, OPUS.UI.Main.Properties.Resources.frmBusiness_lbleKelaAmount_Text);

            lblBellarenCostCenter.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_BellarenCostCenter;
            lblDimensionCostCenter.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_DimensionCostCenter;
            lblSubunitNumber.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_SubunitNumber;

            chkAutogenHygien.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_AutogenHygien;
            lblAutogenProductNo.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_ProductNo + ":";
            lblAutogenAmount.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_Amount + ":";

            // The payment reject checkbox gets the payment reject date caption. SetPermissions
            // pairs it with dtpPaymentRejectDate.
            chkPaymentReject.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_PaymentRejectDate;
            chkSFM.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_chkSFM;                      
        }


        /// <summary>
        /// Raises SFNo_TextChanged on every text change, so subscribers run on each keystroke or
        /// paste. This differs from txtSupplier_Leave, which runs only when focus leaves its box.
        /// </summary>
        private void txtSFNo_TextChanged(object sender, EventArgs e)
        {
            try
            {
                SFNo_TextChanged(sender, e);
            }
            catch (Exception E)
            {
                HandleError(E);
            }
        }
    }
}
