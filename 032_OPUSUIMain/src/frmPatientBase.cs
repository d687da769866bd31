/*
 * Patient register-card form built on frmCustomerBase. The constructor builds the controls, fills
 * their texts from resources, registers permission rules and creates the person-lookup service.
 * Load then applies those rules and shows or hides the parts that depend on screen size, a Norway
 * public-sector installation or the active business's opt-in. Almost every control event is
 * re-raised as a public event inside a try/catch that sends failures to HandleError, so the form
 * holds the layout while subscribers decide what each click means. SetReadOnlyMode must be called
 * before the form loads; it queues a Load handler that disables the whole control tree and hides
 * the editing buttons. The merged check box swaps between two texts kept in its Tag while the
 * pointer is over it, tracked from both the box and its group box.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.UI.General;
using System.ComponentModel;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Main.Properties;
using DateTime = System.DateTime;
using System.Globalization;

namespace OPUS.UI.Main
{
    internal partial class frmPatientBase : frmCustomerBase
    {
        #region Fields
        private DateTime _timeBefore = DateTime.MinValue;
        /// <summary>
        /// Backing value for SavedEmployeeID. Load fills it from the employee combo through
        /// int.TryParse's out argument.
        /// </summary>
        private int _savedEmployee;
        /// <summary>
        /// Set only by SetReadOnlyMode and stays false for normal editing.
        /// </summary>
        internal bool _readOnlyMode;
        public bool KRR_PatientUpdate;
        /// <summary>
        /// Created at the end of the constructor. SetControls asks it whether the person lookup is
        /// fully configured before showing chkNhnpatient.
        /// </summary>
        private PersonService _privilixSearchService;
        #endregion


        #region Instansiering
        /// <summary>
        /// Order matters. SetPermissions calls ApplyPermissions on the controls after Translate has
        /// set their texts. _privilixSearchService must exist before Load, because SetControls reads it
        /// there.
        /// </summary>
        public frmPatientBase()
        {
            InitializeComponent();
            InitializeRegisterControls();
            Translate();
            SetPermissions();
            _privilixSearchService = new PersonService();
        }
        #endregion

        #region Event handling

        private void frmPatient_Load(object sender, EventArgs e)
        {
            // Reapplies the rules registered in SetPermissions now that the form and its inherited
            // controls are fully built.
            SetModified(false);
            buttonPanel1.Delete_Button.Visible = false; // Button not allowed to delete
            buttonPanel1.Print_Button.Visible = true;
            // SetControls reads global settings, permissions and the opt-in controller, which are
            // only meaningful at run time, so the designer skips it.
            if (!DesignMode)
                SetControls();

            var screenSize = SystemInformation.PrimaryMonitorSize;
            // Both limits must hold. A 1024x768 screen maximizes the form, whose 1030x684 client
            // area would not fit. A 1280x768 screen fails the width test and leaves the window
            // size alone.
            if (screenSize.Width <= 1024 && screenSize.Height <= 768 && WindowState != FormWindowState.Maximized) //resolution 1024x768 or smaller
                WindowState = FormWindowState.Maximized;

            // buttonPanel1 spans x 430 to 1015 at y 652, and cmdWaitingList sits at 553,654 inside
            // that strip, so the button is raised above the panel to stay visible and clickable.
            cmdWaitingList.BringToFront();

            // Set saved employee for comparison
            if (cboEmployee.SelectedValue == null || !int.TryParse(cboEmployee.SelectedValue.ToString(), out _savedEmployee))
                SavedEmployeeID = -1;
        }
        #endregion

        #region Methods

        /// <summary>
        /// Employee id captured on Load for later comparison. When SelectedValue is null, or its
        /// text is not an integer such as "abc", Load stores -1. A value of "12" is parsed straight
        /// into the field through the out argument and stays 12.
        /// </summary>
        public int SavedEmployeeID { get { return _savedEmployee; } set { _savedEmployee = value; } }

        public delegate void PatientEventHandler(object sender);

        /// <summary>
        /// Each event below is raised by a private handler in this class that forwards the
        /// control's sender and arguments. That handler catches anything thrown during the
        /// invocation, including exceptions from subscribers, and passes it to HandleError so it
        /// does not escape the UI event.
        /// </summary>
        public event EventHandler History_Click;
        public event EventHandler PrivilixUpdate_Click;
        public event EventHandler DeletePatientGroup_Click;
        public event EventHandler NewPatientGroup_Click;
        public event EventHandler ProtectedBox_Click;
        public event EventHandler RegQuittedBox_Click;
        public event EventHandler RegPRIVILIXUpdateQuittedBox_Click;
        public event EventHandler RegMovedBox_Click;
        public event EventHandler RegDeceasedBox_Click;
        public event EventHandler RegMergedBox_Click;
        public event EventHandler EmployeeText_Changed;
        public event EventHandler AnastesiaBox_Click;
        public event EventHandler RegisterGuardian_Click;
        public event EventHandler RegisterSecondGuardian_Click;
        public event EventHandler SMS_Click;
        public event EventHandler OBS_Click;
        public event EventHandler WaitingList_Click;
        public event EventHandler Business_SelectedIndexChanged;
        public event EventHandler OrthoRecord_Click;
        public event EventHandler OrthoRetention_Click;
        public event EventHandler OthoActive_Click;
        public event EventHandler Invoice1_CheckedChanged;
        public event EventHandler Invoice2_CheckedChanged;
        public event EventHandler PhoneChanged;
        public event EventHandler Phone1_CheckedChanged;
        public event EventHandler Phone2_CheckedChanged;
        public event EventHandler InvoicingRefNo_Click;
        public event EventHandler cmdChangeSSN_Clicked;
        public event EventHandler PrivilixPatient_Click;
        public event EventHandler FormShown;
        public event EventHandler HomeSection_Click;
        public event EventHandler HomeSection_MouseClick;
        public event EventHandler AddressSelection_Click;

        /// <summary>
        /// Moves the label, text box and button by the same amount so they stay aligned. A shift of
        /// 20 takes the label from 450 to 470, the text box from 449 to 469 and the button from 447
        /// to 467; a negative shift moves them up.
        /// </summary>
        public void RepositionHomeControls(int shift)
        {
            // Hjemsted label
            lblHomeSection.Top += shift;
            // Hjemsted textbox
            txtHomeSection.Top += shift;
            // Hjemsted button
            btnHomeSection.Top += shift;
        }

        /// <summary>
        /// Only turns the three home-section controls on. They start hidden from the designer, and
        /// nothing in this class hides them again.
        /// </summary>
        private void ShowHomeControls()
        {
            lblHomeSection.Visible = true;
            txtHomeSection.Visible = true;
            btnHomeSection.Visible = true;
        }

        /// <summary>
        /// Applies run-time choices that depend on the installation and on the record: century
        /// handling for the SSN box, discount-group access, and which Norway-only and opt-in
        /// controls appear. Because it reads opusSSN's current text, the outcome depends on when it
        /// runs; Load calls it once.
        /// </summary>
        public void SetControls()
        {
            var og = OPUS.Global.OpusGlobal.Instance();
            // The setting value is cast directly to bool and copied onto the SSN control.
            bool autoCentury = (bool)og.Setting.GetSetting(opusSettingGroup.Patient, opusPatientSetting.AutomaticCentury);

            opusSSN.AutoCentury = autoCentury;

            // Only users with insert access to customer discount groups may pick one; everyone
            // else sees the combo disabled.
            bool hasDiscountGroupPermission = og.Permission.HasAccess(Entity.CustomerDiscountGroup, Permission.Insert);
            cboDiscountGroups.Enabled = hasDiscountGroupPermission;

          

            // Both conditions are needed. With 12 or more characters on a public-sector
            // installation, the update button is shown and enabled. With 11 or fewer it is only
            // disabled, so it stays hidden unless an earlier call had shown it.
            if (opusSSN.getText().Length > 11 && og.IsNorwayPublicSector())
            {
                cmdPrivilixUpdate.Visible = true;
                cmdPrivilixUpdate.Enabled = true;
            }
            else
            {
                cmdPrivilixUpdate.Enabled = false;
            }

            if (og.IsNorwayPublicSector())
            {
                // chkNhnpatient appears only when the lookup service reports a complete
                // configuration. The home controls appear on every public-sector installation.
                if (_privilixSearchService.HasCompleteConfiguration)
                {
                    chkNhnpatient.Visible = true;
                }

                ShowHomeControls();
            }
            // The order-reference pair follows the opt-in state of the active business, looked up
            // by its ActorID. This method shows the pair but never hides it.
            var showOrderRef = new OptinController().IsOptinEnabledInBELSAVEL(og.ActiveBusiness.ActorID);
            if (showOrderRef)
            {
                lblOrderReference.Visible = true;
                txtOrderReference.Visible = true;
            }
        }

        private void chkMerged_Click(object sender, EventArgs e)
        {
            try
            {
                // Follows the shared forwarding pattern; chkMerged is disabled in SetPermissions,
                // so this click comes only if a caller re-enables it.
                RegMergedBox_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkRegMoved_Click(object sender, EventArgs e)
        {
            try
            {
                // chkActive_CheckedChanged reads this flag, together with deceased and quitted,
                // when deciding the active state.
                RegMovedBox_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkRegDeceased_Click(object sender, EventArgs e)
        {
            try
            {
                // Forwards the deceased flag click; the flag also blocks chkActive from staying
                // checked.
                RegDeceasedBox_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkQuitted_Click(object sender, EventArgs e)
        {
            try
            {
                // Forwards the quitted flag click; like moved and deceased, it forces chkActive
                // off when that box changes.
                RegQuittedBox_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkPRIVILIXUpdateQuitted_Click(object sender, EventArgs e)
        {
            try
            {
                RegPRIVILIXUpdateQuittedBox_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkPrivilixPatient_Click(object sender, EventArgs e)
        {
            try
            {
                // Wired to chkNhnpatient in the designer, so the event name and the control name
                // differ.
                PrivilixPatient_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Hooked to the inherited Employee_SelectedIndexChanged event rather than to a control of
        /// this form, and re-raised as EmployeeText_Changed.
        /// </summary>
        private void cboEmployee_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                EmployeeText_Changed(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdDeletePatientGroup_Click(object sender, EventArgs e)
        {
            try
            {
                // Passes lstPatientGroups as sender instead of the button, so subscribers can read
                // the selected groups directly. The list allows extended multi-selection, so
                // several groups may be selected at once.
                DeletePatientGroup_Click(lstPatientGroups, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdNewPatientGroup_Click(object sender, EventArgs e)
        {
            try
            {
                NewPatientGroup_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Despite its name, this is wired to chkAnestesia's Click event, so it runs on user clicks
        /// and not when code sets Checked.
        /// </summary>
        private void chkAnestesia_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                AnastesiaBox_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdForesatt1_Click(object sender, EventArgs e)
        {
            try
            {
                // Raised both from the "..." button and, through txtForesatt1_MouseDown, from
                // clicks on guardian 1's read-only text boxes.
                RegisterGuardian_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdForesatt2_Click(object sender, EventArgs e)
        {
            try
            {
                // Same as guardian 1, for the second row's button and text boxes.
                RegisterSecondGuardian_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void txtForesatt1_MouseDown(object sender, MouseEventArgs e)
        {
            // One handler serves all six guardian text boxes. Name, home phone and work phone of
            // row 1 route to guardian 1, and any other sender (the three row-2 boxes) routes to
            // guardian 2. A fresh EventArgs is built, but the clicked text box stays the sender.
            if (sender.Equals(txtForesatt1) || sender.Equals(txtForesattPhoneH1) || sender.Equals(txtForesattPhoneW1))
                cmdForesatt1_Click(sender, new EventArgs());
            else
                cmdForesatt2_Click(sender, new EventArgs());
        }

        public void SetModified(bool modified)
        {
            // Reapplies the permission provider's rules to the controls registered in
            // SetPermissions.
            permissionProvider.ApplyPermissions();
        }

        private void SetPermissions()
        {
            // Each control gets an entity, a permission and a state. Nothing takes effect until
            // ApplyPermissions runs at the end of this method.
            permissionProvider.SetEntity(buttonPanel1.New_Button, Entity.Customer);
            permissionProvider.SetPermission(buttonPanel1.New_Button, Permission.New);
            permissionProvider.SetState(buttonPanel1.New_Button, true);
            permissionProvider.SetEntity(buttonPanel1.Save_Button, Entity.Customer);
            permissionProvider.SetPermission(buttonPanel1.Save_Button, Permission.Update);
            permissionProvider.SetState(buttonPanel1.Save_Button, true);
            permissionProvider.SetEntity(buttonPanel1.Print_Button, Entity.SaleRegister);
            permissionProvider.SetPermission(buttonPanel1.Print_Button, Permission.Insert);
            permissionProvider.SetState(buttonPanel1.Print_Button, true);

            permissionProvider.SetEntity(cmdWaitingList, Entity.PatientCurrentStatus);
            permissionProvider.SetPermission(cmdWaitingList, Permission.View);
            permissionProvider.SetState(cmdWaitingList, true);

            permissionProvider.SetEntity(chkProtected, Entity.ProtectedBox);
            permissionProvider.SetPermission(chkProtected, Permission.Insert);
            permissionProvider.SetState(chkProtected, true);

            // Always disabled here, whatever the user's permissions. Hover feedback for it still
            // comes through the grbStatus mouse events.
            chkMerged.Enabled = false;

            //Remove visibility of guardian access
            if (!OpusGlobal.Instance().Permission.HasAccess(Entity.GuardianAccess, Permission.Insert))
            {
                // Hidden rather than disabled when the user lacks insert access to guardian
                // access.
                chkGuardianAccess1.Visible = false;
                chkGuardianAccess2.Visible = false;
            }

            #region Entity groups

            // Both last-name boxes share the same Customer/Update rule, so they are registered in
            // one loop.
            var entityList = new List<Component>();
            entityList.Add(txtPreLastName);
            entityList.Add(txtFormerLastName2);
            foreach (var c in entityList)
            {
                permissionProvider.SetEntity(c, Entity.Customer);
                permissionProvider.SetPermission(c, Permission.Update);
                permissionProvider.SetState(c, true);
            }

                #endregion

            #region Mostly special UI element

            // Business

            permissionProvider.SetEntity(cboBusiness, Entity.ActorActiveBusiness);
            // cboBusiness and cboEmployee both follow the active-business insert permission.
            permissionProvider.SetPermission(cboBusiness, Permission.Insert);
            permissionProvider.SetState(cboBusiness, true);

            permissionProvider.SetEntity(cboEmployee, Entity.ActorActiveBusiness);
            permissionProvider.SetPermission(cboEmployee, Permission.Insert);
            permissionProvider.SetState(cboEmployee, true);

            permissionProvider.SetEntity(opusNewButton1, Entity.CustomersCustomerCategory);
            permissionProvider.SetPermission(opusNewButton1, Permission.View);
            permissionProvider.SetState(opusNewButton1, true);

            permissionProvider.SetEntity(opusDeleteButton1, Entity.CustomersCustomerCategory);
            permissionProvider.SetPermission(opusDeleteButton1, Permission.New);
            permissionProvider.SetState(opusDeleteButton1, true);

            permissionProvider.SetEntity(cmdPrivilixUpdate, Entity.PrivilixFolkeregUpdate);
            permissionProvider.SetPermission(cmdPrivilixUpdate, Permission.Insert);
            permissionProvider.SetState(cmdPrivilixUpdate, true);

            permissionProvider.SetEntity(chkNhnpatient, Entity.PrivilixFolkeregUpdate);
            permissionProvider.SetPermission(chkNhnpatient, Permission.Insert);
            permissionProvider.SetState(chkNhnpatient, true);

            #endregion

            // Applies every rule registered above in one pass. SetModified repeats this pass later
            // from Load.
            permissionProvider.ApplyPermissions();
        }

        private void Translate()
        {
            // Get control text from resource file
            try
            {
                // The whole method sits in one try with an empty catch. If a resource lookup
                // throws, the remaining assignments are skipped and those controls keep their
                // designer texts, but construction continues.
                Text = $"{Resources.ResText_RegCard} - {OPUS.UI.General.Properties.Resources.ResText_Patient}";
                cmdWaitingList.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_cmdWaitingList_Text;
                opusGroupBox3.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_opusGroupBox3_Text;
                // The colon is appended here rather than taken from the resource, as for the other
                // label texts below.
                _lblContact_5.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_lblContact_5_Text + ":";
                opusLabel6.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_opusLabel6_Text + ":";
                opusLabel5.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_opusLabel5_Text + ":";
                chkQuitted.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkQuitted_Text;
                chkRegDeceased.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkRegDeceased_Text;
                chkAnestesia.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkAnestesia_Text;
                chkOBS.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_opusCheckBox1_Text;
                chkMerged.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkMerged_Text;
                chkRegMoved.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkRegMoved_Text;
                Frame1.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_Frame1_Text;
                fraEmployee.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_Frame2_Text;
                chkSMS.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkSMS_Text;
                lblFormerLastname.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_lblFormerLastname_Text + ":";
                cmdChangeLastName.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_cmdChangeLastName_Text;
                lblPreLastName.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_lblPreLastName_Text + ":";
                fraFirmBaseNo.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_opusGroupBox2_Text;
                chkProtected.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkProtected_Text;
                grpVip.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_opusGroupBox6_Text;
                opusGroupBox7.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_opusGroupBox7_Text;
                notifyIcon1.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_notifyIcon1_Text;
                lblBoxNo.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_grpBoxNo_Text + ":";
                chkOrthoRecord.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkOrthoRecord_Text;
                chkOrthoRetention.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkOrthoRetention_Text;
                // Invoice / Phone
                chkPhone1.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkPhone_Text;
                // One resource text serves both guardians; string.Format inserts 1 or 2 so each
                // tooltip refers to its own row.
                toolTip.SetToolTip(chkPhone1, string.Format(OPUS.UI.Main.Properties.Resources.frmPatientBase_chkPhone_ToolTip, 1));
                chkInvoice1.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkInvoice_Text;
                toolTip.SetToolTip(chkInvoice1, string.Format(OPUS.UI.Main.Properties.Resources.frmPatientBase_chkInvoice_ToolTip, 1));

                chkPhone2.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkPhone_Text;
                toolTip.SetToolTip(chkPhone2, string.Format(OPUS.UI.Main.Properties.Resources.frmPatientBase_chkPhone_ToolTip, 2));
                chkInvoice2.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkInvoice_Text;
                toolTip.SetToolTip(chkInvoice2, string.Format(OPUS.UI.Main.Properties.Resources.frmPatientBase_chkInvoice_ToolTip, 2));

                grpOrthodontics.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_grpOrthodontics_Text;
                chkOrthoActive.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkOrthoActive_Text;
                lblCompanyName.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_lblOccupation_Text + ":";
                // Replaces the translated occupation label with a fixed Swedish text only when the
                // country is Sweden and the UI language code is "sv". Either condition alone keeps
                // the resource text.
                if (OpusGlobal.Instance().App.Country == OpusCountry.Sweden && CultureInfo.CurrentUICulture.TwoLetterISOLanguageName.ToLower().Equals("sv"))
                    lblCompanyName.Text = "Yrke:";

                // Foreign identity
                lblPassportNo.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_lblPassportNo_Text;
                lblEUCertificate.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_lblEUCertificateNo_Text;
                toolTip.SetToolTip(buttonPanel1.ToolBox_Button, OPUS.UI.Main.Properties.Resources.frmPatientSettings_Text);

                cmdHistory.Text = Resources.frmCustomerHistory_Form_Text;
                cmdPrivilixUpdate.Text = Resources.frmCustomerPrivilixUpdate_Form_Text;
                cmdChangeSSN.Text = Resources.frmPatientBase_cmdChangeSSN_Text;

                lblDiscountGroups.Text = Resources.frmPatientBase_lblDiscountGroups_Text;

                // Both access boxes share one text and one tooltip, which replace the literal
                // tooltip set in the designer.
                chkGuardianAccess1.Text = Resources.chkGuardianAccess_Text;
                chkGuardianAccess2.Text = Resources.chkGuardianAccess_Text;
                toolTip.SetToolTip(chkGuardianAccess1, Resources.chkGuardianAccess_Tooltip);
                toolTip.SetToolTip(chkGuardianAccess2, Resources.chkGuardianAccess_Tooltip);
                // The guardian SMS boxes reuse the patient SMS caption; they stay hidden as set in
                // the designer.
                chkGuardianSMS1.Text = Resources.frmPatientBase_chkSMS_Text;
                chkGuardianSMS2.Text = Resources.frmPatientBase_chkSMS_Text;

                lblHomeSection.Text = Resources.frmPatientSE_lblHomeSection + ":";

                lblOrderReference.Text = Resources.frmPatientBase_lblOrderReference + ":";
            }
            catch
            {
            }
        }

        private void chkSMS_Click(object sender, EventArgs e)
        {
            try
            {
                SMS_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkOBS_Click(object sender, EventArgs e)
        {
            try
            {
                OBS_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Hooked to the inherited Protected_Click event and forwarded as ProtectedBox_Click.
        /// </summary>
        private void chkProtected_Click(object sender, EventArgs e)
        {
            try
            {
                ProtectedBox_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdWaitingList_Click(object sender, EventArgs e)
        {
            try
            {
                // Whether this button can be used follows the PatientCurrentStatus view permission
                // set in SetPermissions.
                WaitingList_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // ComboBox raises SelectedIndexChanged for changes made in code as well as by the
                // user, so filling or selecting cboBusiness programmatically also raises this
                // event.
                Business_SelectedIndexChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void grbStatus_Enter(object sender, EventArgs e)
        {
        }

        private void chkOrthoRecord_Click(object sender, EventArgs e)
        {
            try
            {
                OrthoRecord_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkOrthoRetention_Click(object sender, EventArgs e)
        {
            try
            {
                OrthoRetention_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkOrthoActive_Click(object sender, EventArgs e)
        {
            try
            {
                OthoActive_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkPhone1_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                // CheckedChanged, unlike Click, also fires when code sets Checked, so assigning
                // chkPhone1.Checked also raises Phone1_CheckedChanged.
                Phone1_CheckedChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkPhone2_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                Phone2_CheckedChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkInvoice1_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                // Like the phone boxes, this fires on programmatic Checked changes as well as on
                // user clicks.
                Invoice1_CheckedChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkInvoice2_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                Invoice2_CheckedChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void opusPhone1_TxtPhoneValue_TextChanged(object sender, EventArgs e)
        {
            try
            {
                // Forwards the inherited phone control's text-changed event as PhoneChanged, each
                // time that control raises it.
                PhoneChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdInvoicingRefNo_Click(object sender, EventArgs e)
        {
            try
            {
                // Wired to the inherited cmdInvoicingRefNo button in the designer.
                InvoicingRefNo_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdHistory_Click(object sender, EventArgs e)
        {
            try
            {
                History_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdPrivilixUpdate_Click(object sender, EventArgs e)
        {
            try
            {
                PrivilixUpdate_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void frmPatientBase_KeyDown(object sender, KeyEventArgs e)
        {
            // Only F1 is handled; other keys are left alone. The help id is passed as a string.
            if (e.KeyCode == Keys.F1)
            {
                HelpActivator.ShowHelp(this, "113");
            }
        }
        #endregion

        private void chkActive_CheckedChanged(object sender, EventArgs e)
        {
            // Keeps chkActive the opposite of the three registration flags. If moved is checked
            // and the user ticks Active, the handler sets it back to false. With no flag set,
            // unticking re-checks it; that re-raises this handler once, which sets true again with
            // no change and so stops.
            if (chkRegMoved.Checked || chkRegDeceased.Checked || chkQuitted.Checked)
            {
                chkActive.Checked = false;
                return;
            }
            chkActive.Checked = true;
        }

        private void opusSSN_Enter(object sender, EventArgs e)
        {
        }

        private void cmdChangeSSN_Click(object sender, EventArgs e)
        {
            try
            {
                // Raises cmdChangeSSN_Clicked; the button starts hidden from the designer.
                cmdChangeSSN_Clicked(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void frmPatientBase_Shown(object sender, EventArgs e)
        {
            try
            {
                // FormShown is raised only when something has subscribed to it.
                if (FormShown != null)
                    FormShown(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        public bool EnableGuardianSelection
        {
            // The designer starts panelGuardians disabled, so every guardian text box, button and
            // check box stays inactive until a caller sets this to true.
            get { return panelGuardians.Enabled; }
            set { panelGuardians.Enabled = value; }
        }
        
        private void btnHomeSection_Click(object sender, EventArgs e)
        {
            try
            {
                // Forwards the "..." button next to the home-section box.
                HomeSection_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void txtHomeSection_MouseClick(object sender, EventArgs e)
        {
            try
            {
                // Clicking the read-only home-section box raises its own event, separate from the
                // button's.
                HomeSection_MouseClick(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        private void btnAddressSelection_Click(object sender, EventArgs e)
        {
            try
            {
                // Forwards the "<=>" button in the address group.
                AddressSelection_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        public void SetReadOnlyMode()
        {
            // Must run before the form loads. The handler is only added to Load here, so a call
            // after Load has fired never applies read-only mode.
            _readOnlyMode = true;

            // Use Load event to disable controls after full initialization
            Load += (s, e) => 
            {
                // Added after the designer's frmPatient_Load subscription, so it runs after that
                // handler and can hide the Print button Load made visible.
                ApplyReadOnlyMode();
            };
        }

        /// <summary>
        /// The order matters: disabling the whole tree first turns off buttonPanel1 too, so the
        /// panel and its Cancel button are re-enabled explicitly at the end.
        /// </summary>
        private void ApplyReadOnlyMode()
        {
            // Disable all input controls
            DisableAllControls(this);
            
            // Hide controls that modify data
            cmdChangeLastName.Visible = false;
            cmdHistory.Visible = false;
            cmdWaitingList.Visible = false;
            cmdUpdate.Visible = false;
            // Hidden even though SetControls may have shown it during the earlier Load handler.
            // The KRR button search below looks only at the form's direct children, while the
            // foreign social security search covers every nesting level.
            cmdPrivilixUpdate.Visible = false;
            
            // Hide btnUpdateFromKRR buttons (found by name)
            foreach (var btn in Controls.Find("btnUpdateFromKRR", false))
                btn.Visible = false;
            
            // Hide btnForeignSocialSecurity buttons
            foreach (var btn in Controls.Find("btnForeignSocialSecurity", true))
                btn.Visible = false;
            
            // Keep panel enabled so buttons work
            buttonPanel1.Enabled = true;
            // Every action button of the panel except Cancel is hidden, leaving Cancel visible and
            // enabled.
            buttonPanel1.New_Button.Visible = false;
            buttonPanel1.Save_Button.Visible = false;
            buttonPanel1.Delete_Button.Visible = false;
            buttonPanel1.Print_Button.Visible = false;
            buttonPanel1.ToolBox_Button.Visible = false;
            // Re-enabling buttonPanel1 alone leaves its children disabled from DisableAllControls,
            // which is why Cancel is enabled explicitly.
            buttonPanel1.Cancel_Button.Enabled = true;
            buttonPanel1.Cancel_Button.Visible = true;
        }

        /// <summary>
        /// Depth-first: each child is disabled and then its own children, so nested panels and
        /// group boxes are covered at any depth. The control passed in stays enabled itself.
        /// </summary>
        private static void DisableAllControls(Control control)
        {
            foreach (Control child in control.Controls)
            {
                child.Enabled = false;
                DisableAllControls(child);
            }
        }

        /// <summary>
        /// Records whether chkMerged currently shows its hover text, so repeated MouseMove events
        /// with the same result do nothing.
        /// </summary>
        private bool _mergedHovered = false;

        private void SetMergedHover(bool hovered)
        {
            // With no Tag there is no alternate text to swap, so hover changes nothing.
            if (chkMerged.Tag == null || _mergedHovered == hovered)
                return;

            _mergedHovered = hovered;

            // Tag holds two texts separated by '|': index 0 is shown normally and index 1 while
            // hovered. With a Tag of "Merged|Merged into 123", the box shows the second part on
            // hover.
            var texts = ((string)chkMerged.Tag).Split('|');
            chkMerged.Text = hovered ? texts[1] : texts[0];

            // chkMerged is AutoSize, so a longer hover text can grow over its neighbours in
            // grbStatus. It is raised while hovered and sent back behind them afterwards.
            if (hovered)
                chkMerged.BringToFront();
            else
                chkMerged.SendToBack();
        }

        private void grbStatus_MouseMove(object sender, MouseEventArgs e)
        {
            // e.Location is in grbStatus client coordinates, and chkMerged.Bounds uses the same
            // space because grbStatus is its parent. A plain Contains test therefore tells whether
            // the pointer is over the box.
            SetMergedHover(chkMerged.Bounds.Contains(e.Location));
        }

        private void grbStatus_MouseLeave(object sender, EventArgs e)
        {
            // Leaving the group box always restores the normal text.
            SetMergedHover(false);
        }

        private void chkMerged_MouseEnter(object sender, EventArgs e)
        {
            // Covers pointer entry reported by the check box itself, alongside the group box's
            // MouseMove test.
            SetMergedHover(true);
        }

        private void chkMerged_MouseLeave(object sender, EventArgs e)
        {
            SetMergedHover(false);
        }
    }
}
