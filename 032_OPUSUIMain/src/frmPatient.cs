/*
 * Builds the patient form's Miscellaneous section on top of the shared patient form. That section
 * holds nationality, SSO number, patient class, free-card dates and number, school and class
 * details, certificate and assessment numbers, patient category, county, care model and STB
 * patient group, plus an announcement button. The constructor lays out the controls, sets their
 * texts and permissions, and fills the drop-downs from the database, an enum, a fixed list and a
 * shared list. Nationality codes are loaded only when the application country is Sweden. Edits are
 * not handled here: control events are passed on through public events to whoever subscribes, and
 * any exception a subscriber throws goes to HandleError.
 */
#region

using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using OPUS.BusinessLogic.DA;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using DialogResult = System.Windows.Forms.DialogResult;
using FolderBrowserDialog = System.Windows.Forms.FolderBrowserDialog;
using OpenFileDialog = System.Windows.Forms.OpenFileDialog;

#endregion

// ReSharper disable once CheckNamespace
namespace OPUS.UI.Main
{
    /// <summary>
    ///     Summary description for frmPatient.
    /// </summary>
    internal class frmPatient : frmPatientBase
    {
        /// <summary>
        /// Raised from the health-group combo's SelectedIndexChanged, not from a click.
        /// </summary>
        public event EventHandler HealthGroup_Click;

        public event EventHandler Subscription_Click;

        public event EventHandler Announcement_Click;

        public event EventHandler PatientClass_Click;

        public event EventHandler CountryCode_Click;

        /// <summary>
        ///     Event handler for School Combo Changed
        /// </summary>

        public event EventHandler School_Click;

        /// <summary>
        /// Container for every control this form adds; InitializeComponent places it inside the
        /// inherited panelOther.
        /// </summary>
        internal OpusGroupBox grpMiscellaneous;

        internal OpusGroupBox grpFreeCard;

        /// <summary>
        /// Valid-from date of the free card; its Leave and AfterCloseUp events are handled below.
        /// </summary>
        internal Infragistics.Win.UltraWinEditors.UltraDateTimeEditor dtmFreeCard;

        internal OpusLabel lblFreeCard;

        internal OpusTextBox txtFreeCard;

        internal OpusGroupBox grpPatientClass;

        internal OpusCheckBox chkSubscription;

        /// <summary>
        /// Group holding the school, class and health-group controls; the designer creates it
        /// hidden.
        /// </summary>
        internal OpusGroupBox grpPublic;

        internal OpusLabel lblClass;

        internal OpusTextBox txtClass;

        internal OpusComboBox cboPatientClass;

        internal OpusLabel lblSchool;

        internal OpusComboBox cboHealthGroup;

        internal OpusLabel lblHealthGroup;

        internal OpusGroupBox grpSSONo;
        internal OpusTextBox txtSSONo;
        internal OpusLabel lblFreeCardNo;

        internal OpusGroupBox grpCountryCode;

        internal OpusComboBox cboCountryCode;

        /// <summary>
        /// Created hidden by the designer; the constructor only sets whether it is enabled, from
        /// the Announcement permission.
        /// </summary>
        internal OpusButton cmdAnnouncement;

       internal OpusComboBox cboSchool;

        /// <summary>
        /// Created hidden by the designer, together with lblGreenCard, but its Leave event is still
        /// passed on as FreeCard_Leave.
        /// </summary>
        internal OpusTextBox txtGreenCard;

        internal OpusLabel lblGreenCard;

        /// <summary>
        /// End date of the free card; it shares the FreeCard_Leave event with the start date.
        /// </summary>
        internal Infragistics.Win.UltraWinEditors.UltraDateTimeEditor dtmFreeCardEnd;

        internal OpusTextBox txtPreliminaryAssessmentNr;

        internal OpusLabel lblPreliminaryAssessmentNr;

        internal OpusTextBox txtCertificateNr;

        internal OpusLabel lblCertificateNr;

        internal OpusLabel lblPatientCategory;

        internal OpusComboBox cboPatientCategory;

   
        /// <summary>
        /// One event for four controls: both free-card date editors, the free-card number box and
        /// the green-card box. Subscribers can tell which one fired from the sender.
        /// </summary>
        public event EventHandler FreeCard_Leave;

        public event EventHandler CertificateNr_Leave;


        internal OpusComboBox cboCounty;

        internal OpusLabel lblCounty;

        public event EventHandler County_SelectedIndexChanged;
        
        internal OpusComboBoxWithHorizontalScroll cboCareModel;

        internal OpusLabel lblCareModel;

        internal OpusGroupBox grpSTBPatientGroup;

        internal OpusComboBoxWithHorizontalScroll cboSTBPatientGroup;

        public event EventHandler CareModel_SelectedIndexChanged;

        public event EventHandler PatientCategory_Click;

        public frmPatient()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
            // Must run after InitializeComponent, because it assigns texts to controls created
            // there.
            Translate();
            // Registers the free-card and number fields with permissionProvider before the
            // drop-downs are filled.
            SetPermissions();
            FillCboPatientCategory();
            FillCboCareModel();
            FillCboPatientClass();
            FillCboCounty();
            FillSTBPatientGroup();
            // The country codes are those of the Swedish patient table (SePatientActor.CountryCode).
            if (OpusGlobal.Instance().App.Country == OpusCountry.Sweden)
                FillCboCountryCode();
            // Enabled only when the current user has full access to Entity.Announcement.
            cmdAnnouncement.Enabled = OpusGlobal.Instance().Permission.HasAccess(Entity.Announcement, Permission.Yes);
            RepositionHomeControls(20);
        }




        private void FillCboCounty()
        {
            // Active actors of one fixed actor type make up the county list; ActorID must come
            // back as an int or the cast below throws.
            DataSet data = DatabaseFactory.ExecuteDataSet("SELECT ActorID, CompanyName FROM MainActor WHERE ActorType = -7 AND Active = 1");
            cboCounty.Items.Clear();
            // The blank entry with id 0 comes first, so index 0 means no county is chosen.
            cboCounty.Items.Add(new CboItemOpus(0, ""));
            foreach (DataRow row in data.Tables[0].Rows)
            {
                cboCounty.Items.Add(new CboItemOpus((int)row["ActorID"], row["CompanyName"].ToString()));
            }
        }
        private void FillSTBPatientGroup()
        {
            DataSet data = DatabaseFactory.ExecuteDataSet("SELECT STBPatientGroupsID, Code, Text FROM STBPatientGroups");
            cboSTBPatientGroup.Items.Clear();
            cboSTBPatientGroup.Items.Add(new CboItemOpus(0, ""));
            foreach (DataRow row in data.Tables[0].Rows)
            {
                // Each entry shows "Code, Text", for example a code A and text B appear as "A, B",
                // and keeps STBPatientGroupsID as its id.
                cboSTBPatientGroup.Items.Add(new CboItemOpus((int)row["STBPatientGroupsID"], row["Code"].ToString() + ", " + row["Text"].ToString()));
            }
        }
        /// <summary>
        /// As with counties, a blank item comes first; each entry shows "Code, Description" and keeps the code as its
        /// IdHelpString.
        /// </summary>
        private void FillCboCountryCode()
        {
            // The first table of the result must have Code and Description columns.
            DataSet data = new OPUS.BusinessLogic.Controllers.PatientController().GetCountryCodes();
            cboCountryCode.Items.Clear();
            // Every entry, the blank one included, gets id 0, so only the code in the third
            // argument tells the entries apart.
            cboCountryCode.Items.Add(new CboItemOpus(0, "", ""));
            foreach (DataRow row in data.Tables[0].Rows)
            {
                cboCountryCode.Items.Add(new CboItemOpus(0, row["Code"].ToString() + ", " + row["Description"].ToString(), row["Code"].ToString()));
            }
        }
        /// <summary>
        /// The patient classes (ePatientClass, stored in PatientClass) after a blank item with id 0.
        /// </summary>
        private void FillCboPatientClass()
        {
            cboPatientClass.Items.Clear();
            cboPatientClass.Items.Add(new CboItemOpus(0, ""));
            foreach (ePatientClass patientClass in Enum.GetValues(typeof(ePatientClass)))
            {
                // The id is the enum member's underlying integer and the shown text is its member
                // name.
                cboPatientClass.Items.Add(new CboItemOpus((int)patientClass, patientClass.ToString()));
            }
        }
        private void FillCboCareModel()
        {
            cboCareModel.Items.Clear();
            // These are plain strings, not CboItemOpus items, so a listener gets only the text and
            // its position. The blank string at index 0 stands for no care model, and the code
            // before the comma is part of the text.
            cboCareModel.Items.AddRange(new string[] { "",
                                                       "1, Stationär klinik",
                                                       "2, Fullt utrustad mobil klinik",
                                                       "3, Hemtandvård",
                                                       "4, Akut hemtandvård",
                                                       "K1, Konventionell kliniktandvård",
                                                       "P1, Permanent tandvårdsutrustning i en separat lokal på särskilt boende",
                                                       "M1, Mobil tandvårdsutrustning som monteras upp i separat lokal på särskilt boende",
                                                       "M2, Tandvårdsbuss med fast tandvårdsutrustning i anslutning till patientens boende",
                                                       "M3, Enklare mobil tandvårdsutrustning för behandling i patientens eget boende" });
        }
        private void FillCboPatientCategory()
        {
            cboPatientCategory.Items.Clear();
            // Items are added directly, so DisplayMember "DisplayedName" names the property shown
            // for each item in the list.
            cboPatientCategory.Items.AddRange(SeSpecialConditionTexts.GetSpecialConditionList().ToArray());
            cboPatientCategory.ValueMember = "ID";
            cboPatientCategory.DisplayMember = "DisplayedName";
        }

        private void SetPermissions()
        {
            // Both free-card date editors are tied to the Patient entity with Modify permission,
            // one at a time, because they are not in the list below.
            permissionProvider.SetEntity(dtmFreeCard, Entity.Patient);
            permissionProvider.SetPermission(dtmFreeCard, Permission.Modify);
            permissionProvider.SetState(dtmFreeCard, true);
            permissionProvider.SetEntity(dtmFreeCardEnd, Entity.Patient);
            permissionProvider.SetPermission(dtmFreeCardEnd, Permission.Modify);
            permissionProvider.SetState(dtmFreeCardEnd, true);
            var ctrls = new List<Component>
                {
                    txtFreeCard,
                    txtGreenCard,
                    txtClass,
                    txtCertificateNr,
                    txtPreliminaryAssessmentNr,
                    txtSSONo
                };
            // Each text box in the list gets the same three settings as the date editors: entity
            // Patient, permission Modify, state true.
            foreach (var ctrl in ctrls)
            {
                permissionProvider.SetEntity(ctrl, Entity.Patient);
                permissionProvider.SetPermission(ctrl, Permission.Modify);
                permissionProvider.SetState(ctrl, true);
            }
        }

        /// <summary>
        /// Replaces the designer's texts with resource strings. Most labels get a trailing colon;
        /// the certificate and assessment labels do not.
        /// </summary>
        public void Translate()
        {
            try
            {
                grpMiscellaneous.Text = Properties.Resources.frmPatientSE_grpMiscellaneous_Text;
                grpCountryCode.Text = Properties.Resources.frmPatientSE_grpCountryCode_Text;
                grpSSONo.Text = Properties.Resources.frmPatientSE_grpSSONo_Text;
                grpPatientClass.Text = Properties.Resources.frmPatientSE_grpPatientClass_Text;
                chkSubscription.Text = Properties.Resources.frmPatientSE_chkSubscription_Text;
                grpFreeCard.Text = Properties.Resources.frmPatientSE_grpFreeCard_Text;
                lblFreeCard.Text = Properties.Resources.frmPatientSE_lblFreeCard_Text + ":";
                lblFreeCardNo.Text = Properties.Resources.frmPatientSE_lblFreeCardNo_Text + ":";
                grpPublic.Text = Properties.Resources.frmPatientSE_grpPublic_Text;
                lblSchool.Text = Properties.Resources.frmPatientSE_lblSchool_Text + ":";
                lblClass.Text = Properties.Resources.frmPatientSE_lblClass_Text + ":";
                lblHealthGroup.Text = Properties.Resources.frmPatientSE_lblHealthGroup_Text + ":";
                lblGreenCard.Text = Properties.Resources.frmPatientSE_lblGreenCard_Text + ":";
                lblCertificateNr.Text = Properties.Resources.frmPatientSE_lblCertificateNr_Text;
                lblPreliminaryAssessmentNr.Text = Properties.Resources.frmPatientSE_lblPreliminaryAssessmentNr_Text;
                chkNotInSkaPa.Text = Properties.Resources.frmPatientSE_chkNotInSkaPa;
                chkConsentToMarketingSe.Text = Properties.Resources.frmPatient_ConsentToMarketing;
                lblPatientCategory.Text = Properties.Resources.frmPatient_DentalCareCodesSe + ":";
                // The same tooltip format is filled with 1 or 2, so the first and second invoice
                // and phone check boxes get numbered tooltips.
                toolTip.SetToolTip(chkInvoice1, string.Format(Properties.Resources.frmPatientBase_chkInvoice_ToolTip, 1));
                toolTip.SetToolTip(chkPhone1, string.Format(Properties.Resources.frmPatientBase_chkPhone_ToolTip, 1));
                toolTip.SetToolTip(chkInvoice2, string.Format(Properties.Resources.frmPatientBase_chkInvoice_ToolTip, 2));
                toolTip.SetToolTip(chkPhone2, string.Format(Properties.Resources.frmPatientBase_chkPhone_ToolTip, 2));
            }
            catch (Exception ex)
            {
                // An exception is only traced. Every assignment after the failing one is skipped,
                // so those controls keep their designer texts.
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        /// <summary>
        /// This handler and the ones below all share one pattern: raise the matching public event
        /// with the original sender and args, and send any exception to HandleError so it does not
        /// escape the WinForms event loop.
        /// </summary>
        private void chkSubscription_Click(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                Subscription_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdAnnouncement_Click(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                Announcement_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cboPatientClass_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                PatientClass_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cboHealthGroup_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                HealthGroup_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cboCountryCode_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                CountryCode_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cboSchool_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                School_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void dtmFreeCard_Leave(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                FreeCard_Leave(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void txtFreeCard_Leave(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                FreeCard_Leave(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void dtmFreeCardEnd_Leave(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                FreeCard_Leave(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void txtGreenCard_Leave(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                FreeCard_Leave(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cboPatientCategory_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                PatientCategory_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        internal override void txtPostalCode_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Only a MaskedTextBox sender is filtered; for any other sender the key is left
            // unhandled and passes through.
            var txtPostalCode = sender as MaskedTextBox;

            if (txtPostalCode != null)
            {
                // Backspace (char 8) is always allowed. Any other key is considered only while the
                // text is shorter than 9 characters. For example, "123 45" (length 6) still
                // accepts digits, while a 9-character text blocks everything but backspace.
                if (e.KeyChar == 8 || txtPostalCode.Text.Length < 9)
                {
                    // Among the keys that get this far, only digits and backspace pass; letters,
                    // spaces and punctuation are swallowed.
                    if (Char.IsDigit(e.KeyChar) || e.KeyChar == 8)
                    {
                        e.Handled = false;
                    }
                    else e.Handled = true;
                }
                else
                {
                    e.Handled = true;
                }
            }
        }



        private void dtmFreeCard_AfterCloseUp(object sender, EventArgs e)
        {
            // If the drop-down closes while the editor holds its minimum date, it is replaced with
            // today's date at midnight.
            if (dtmFreeCard.DateTime == dtmFreeCard.MinDate)
            {
                dtmFreeCard.DateTime = DateTime.Today;
            }
        }

        private void dtmFreeCardEnd_AfterCloseUp(object sender, EventArgs e)
        {
            if (dtmFreeCardEnd.DateTime == dtmFreeCardEnd.MinDate)
            {
                // Unlike the start date, the end date is reset to DateTime.Now, so it keeps the
                // current time of day.
                dtmFreeCardEnd.DateTime = DateTime.Now;
            }
        }

        /// <summary>
        /// Placed in grpMiscellaneous; its CheckedChanged is passed on as
        /// NotInSkaPa_CheckedChanged.
        /// </summary>
        internal OpusCheckBox chkNotInSkaPa;
        public event EventHandler NotInSkaPa_CheckedChanged;
       
        /// <summary>
        /// Only the certificate number box raises CertificateNr_Leave; the preliminary assessment
        /// box has no Leave handler.
        /// </summary>
        private void txtCertificateNr_Leave(object sender, EventArgs e)
        {
            try
            {
                // Forward event
                CertificateNr_Leave(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cboCounty_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Forward event
            try
            {
                County_SelectedIndexChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cboCareModel_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Forward event
            try
            {
                CareModel_SelectedIndexChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cboSTBPatientGroup_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Forward event
            try
            {
                // The event is raised only when someone has subscribed to it.
                if (PatientGroupSTB_SelectedIndexChanged != null)
                {
                    PatientGroupSTB_SelectedIndexChanged(sender, e);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        public event EventHandler PatientGroupSTB_SelectedIndexChanged;



        private void chkNotInSkaPa_CheckedChanged(object sender, EventArgs e)
        {
            // Forward event
            try
            {
                NotInSkaPa_CheckedChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void chkConsentToMarketingSe_CheckedChanged(object sender, EventArgs e)
        {   // Forward event
            try
            {
                // Raised only when subscribed, like the STB patient-group event.
                if (ConsentToMarketingSe_CheckedChanged != null)
                {
                    ConsentToMarketingSe_CheckedChanged(sender, e);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        public event EventHandler ConsentToMarketingSe_CheckedChanged;
        /// <summary>
        /// Placed in the inherited status group grbStatus, not in grpMiscellaneous.
        /// </summary>
        public OpusCheckBox chkConsentToMarketingSe;

        /// <summary>
        /// Creates the added controls, moves and re-tabs several inherited controls, and wires
        /// every control event to the forwarding handlers above. Layout is suspended on each
        /// container first and resumed at the end, so all positions and sizes take effect in one
        /// pass. The SetChildIndex calls set the z-order, which decides which control is drawn on
        /// top where controls overlap.
        /// </summary>
        private void InitializeComponent()
        {
            Infragistics.Win.Appearance appearance11 = new Infragistics.Win.Appearance();
            this.grpMiscellaneous = new OPUS.UI.General.OpusGroupBox();
            this.chkSubscription = new OPUS.UI.General.OpusCheckBox();
            this.grpSTBPatientGroup = new OPUS.UI.General.OpusGroupBox();
            this.cboSTBPatientGroup = new OpusComboBoxWithHorizontalScroll();
            this.cboCareModel = new OPUS.UI.General.OpusComboBoxWithHorizontalScroll();
            this.lblCareModel = new OPUS.UI.General.OpusLabel();
            this.chkNotInSkaPa = new OPUS.UI.General.OpusCheckBox();
            this.cboCounty = new OPUS.UI.General.OpusComboBox();
            this.lblCounty = new OPUS.UI.General.OpusLabel();
            this.cboPatientCategory = new OPUS.UI.General.OpusComboBox();
            this.lblPatientCategory = new OPUS.UI.General.OpusLabel();
            this.txtPreliminaryAssessmentNr = new OPUS.UI.General.OpusTextBox();
            this.lblPreliminaryAssessmentNr = new OPUS.UI.General.OpusLabel();
            this.txtCertificateNr = new OPUS.UI.General.OpusTextBox();
            this.lblCertificateNr = new OPUS.UI.General.OpusLabel();
            this.txtGreenCard = new OPUS.UI.General.OpusTextBox();
            this.grpCountryCode = new OPUS.UI.General.OpusGroupBox();
            this.cboCountryCode = new OPUS.UI.General.OpusComboBox();
            this.lblGreenCard = new OPUS.UI.General.OpusLabel();
            this.grpSSONo = new OPUS.UI.General.OpusGroupBox();
            this.txtSSONo = new OPUS.UI.General.OpusTextBox();
            this.grpPublic = new OPUS.UI.General.OpusGroupBox();
            this.lblHealthGroup = new OPUS.UI.General.OpusLabel();
            this.cboHealthGroup = new OPUS.UI.General.OpusComboBox();
            this.cboSchool = new OPUS.UI.General.OpusComboBox();
            this.lblSchool = new OPUS.UI.General.OpusLabel();
            this.txtClass = new OPUS.UI.General.OpusTextBox();
            this.lblClass = new OPUS.UI.General.OpusLabel();
            this.grpPatientClass = new OPUS.UI.General.OpusGroupBox();
            this.cboPatientClass = new OPUS.UI.General.OpusComboBox();
            this.grpFreeCard = new OPUS.UI.General.OpusGroupBox();
            this.dtmFreeCardEnd = new Infragistics.Win.UltraWinEditors.UltraDateTimeEditor();
            this.txtFreeCard = new OPUS.UI.General.OpusTextBox();
            this.lblFreeCardNo = new OPUS.UI.General.OpusLabel();
            this.dtmFreeCard = new Infragistics.Win.UltraWinEditors.UltraDateTimeEditor();
            this.lblFreeCard = new OPUS.UI.General.OpusLabel();
            this.cmdAnnouncement = new OPUS.UI.General.OpusButton();
            this.chkConsentToMarketingSe = new OPUS.UI.General.OpusCheckBox();
            this.Frame1.SuspendLayout();
            this.grpForeignIdentity.SuspendLayout();
            this.panel1.SuspendLayout();
            this.opusGroupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).BeginInit();
            this.opusGroupBox5.SuspendLayout();
            this.panelOther.SuspendLayout();
            this.grpAddress.SuspendLayout();
            this.grbHeader.SuspendLayout();
            this.grbPicture.SuspendLayout();
            this.fraDetails.SuspendLayout();
            this.grbStatus.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpMiscellaneous.SuspendLayout();
            this.grpSTBPatientGroup.SuspendLayout();
            this.grpCountryCode.SuspendLayout();
            this.grpSSONo.SuspendLayout();
            this.grpPublic.SuspendLayout();
            this.grpPatientClass.SuspendLayout();
            this.grpFreeCard.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dtmFreeCardEnd)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dtmFreeCard)).BeginInit();
            this.SuspendLayout();
            // 
            // Frame1
            // 
            this.Frame1.Location = new System.Drawing.Point(241, 393);
            this.Frame1.Size = new System.Drawing.Size(165, 135);
            this.Frame1.TabIndex = 24;
            // 
            // opusNewButton1
            // 
            this.opusNewButton1.Location = new System.Drawing.Point(129, 17);
            this.opusNewButton1.TabIndex = 32;
            this.opusNewButton1.TabStop = false;
            // 
            // opusDeleteButton1
            // 
            this.opusDeleteButton1.Location = new System.Drawing.Point(129, 47);
            this.opusDeleteButton1.TabIndex = 1000;
            this.opusDeleteButton1.TabStop = false;
            // 
            // lstPatientGroups
            // 
            this.lstPatientGroups.Location = new System.Drawing.Point(4, 17);
            this.lstPatientGroups.Size = new System.Drawing.Size(122, 95);
            this.lstPatientGroups.TabStop = false;
            // 
            // chkQuitted
            // 
            this.chkQuitted.TabIndex = 34;
            // 
            // chkRegDeceased
            // 
            this.chkRegDeceased.TabIndex = 35;
            // 
            // chkRegMoved
            // 
            this.chkRegMoved.TabIndex = 36;
            // 
            // chkAnestesia
            // 
            this.chkAnestesia.TabIndex = 37;
            // 
            // chkOBS
            // 
            this.chkOBS.TabIndex = 38;
            // 
            // txtPreLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtPreLastName, true);
            this.errorProvider.SetFieldType(this.txtPreLastName, OPUS.UI.General.FieldType.Text);
            this.txtPreLastName.Location = new System.Drawing.Point(248, 103);
            this.errorProvider.SetMaxSize(this.txtPreLastName, 0);
            this.errorProvider.SetMinSize(this.txtPreLastName, 0);
            this.txtPreLastName.Size = new System.Drawing.Size(146, 20);
            this.txtPreLastName.TabStop = false;
            // 
            // lblPreLastName
            // 
            this.lblPreLastName.Location = new System.Drawing.Point(247, 89);
            this.lblPreLastName.Size = new System.Drawing.Size(127, 13);
            // 
            // cmdChangeLastName
            // 
            this.cmdChangeLastName.Location = new System.Drawing.Point(14, 629);
            // 
            // cmdUpdate
            // 
            this.cmdUpdate.Location = new System.Drawing.Point(301, 629);
            // 
            // grpForeignIdentity
            // 
            this.grpForeignIdentity.Visible = true;
            // 
            // txtPassportNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtPassportNo, true);
            this.errorProvider.SetFieldType(this.txtPassportNo, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtPassportNo, 0);
            this.errorProvider.SetMinSize(this.txtPassportNo, 0);
            // 
            // txtEUcertificateNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtEUcertificateNo, true);
            this.errorProvider.SetFieldType(this.txtEUcertificateNo, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtEUcertificateNo, 0);
            this.errorProvider.SetMinSize(this.txtEUcertificateNo, 0);
            // 
            // cboDiscountGroups
            // 
            this.errorProvider.SetAllowEmpty(this.cboDiscountGroups, true);
            this.errorProvider.SetFieldType(this.cboDiscountGroups, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.cboDiscountGroups, 0);
            this.errorProvider.SetMinSize(this.cboDiscountGroups, 0);
            // 
            // cmdHistory
            // 
            this.cmdHistory.Location = new System.Drawing.Point(215, 629);
            // 
            // cmdWaitingList
            // 
            this.cmdWaitingList.Location = new System.Drawing.Point(553, 629);
            // 
            // cmdPrivilixUpdate
            // 
            this.cmdPrivilixUpdate.Location = new System.Drawing.Point(300, 6404);
            // 
            // txtOrderReference
            // 
            this.errorProvider.SetAllowEmpty(this.txtOrderReference, true);
            this.errorProvider.SetFieldType(this.txtOrderReference, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtOrderReference, 0);
            this.errorProvider.SetMinSize(this.txtOrderReference, 0);
            // 
            // cmdInvoicingRefNo
            // 
            this.cmdInvoicingRefNo.Visible = true;
            // 
            // txtNotes
            // 
            this.errorProvider.SetAllowEmpty(this.txtNotes, true);
            this.errorProvider.SetFieldType(this.txtNotes, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtNotes, 0);
            this.errorProvider.SetMinSize(this.txtNotes, 0);
            this.txtNotes.Size = new System.Drawing.Size(223, 113);
            this.txtNotes.TabIndex = 23;
            // 
            // txtFirstName
            // 
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.Text);
            this.txtFirstName.Location = new System.Drawing.Point(111, 34);
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            this.txtFirstName.TabIndex = 2 ;
            // 
            // txtLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.Text);
            this.txtLastName.Location = new System.Drawing.Point(111, 12);
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            this.txtLastName.TabIndex = 1 ;
            // 
            // cboSex
            // 
            this.errorProvider.SetAllowEmpty(this.cboSex, true);
            this.errorProvider.SetFieldType(this.cboSex, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.cboSex, 0);
            this.errorProvider.SetMinSize(this.cboSex, 0);
            // 
            // lblMainActoralNo
            // 
            this.lblMainActoralNo.Location = new System.Drawing.Point(16, 61);
            this.lblMainActoralNo.Size = new System.Drawing.Size(94, 16);
            // 
            // panel1
            // 
            this.panel1.Size = new System.Drawing.Size(417, 561);
            // 
            // lblFirstName
            // 
            this.lblFirstName.Location = new System.Drawing.Point(16, 38);
            // 
            // lblLastName
            // 
            this.lblLastName.Location = new System.Drawing.Point(16, 17);
            this.lblLastName.Size = new System.Drawing.Size(125, 16);
            // 
            // buttonPanel1
            // 
            this.buttonPanel1.Location = new System.Drawing.Point(430, 627);
            // 
            // opusGroupBox1
            // 
            this.opusGroupBox1.Location = new System.Drawing.Point(6, 393);
            this.opusGroupBox1.Size = new System.Drawing.Size(229, 132);
            this.opusGroupBox1.TabIndex = 22;
            // 
            // opusGroupBox5
            // 
            this.opusGroupBox5.Location = new System.Drawing.Point(6, 0);
            this.opusGroupBox5.Size = new System.Drawing.Size(400, 128);
            // 
            // cmdChangePicture
            // 
            this.cmdChangePicture.TabIndex = 39;
            // 
            // panelOther
            // 
            this.panelOther.Controls.Add(this.grpMiscellaneous);
            this.panelOther.Size = new System.Drawing.Size(585, 554);
            this.panelOther.Controls.SetChildIndex(this.txtOrderReference, 0);
            this.panelOther.Controls.SetChildIndex(this.chkNhnpatient, 0);
            this.panelOther.Controls.SetChildIndex(this.lblDiscountGroups, 0);
            this.panelOther.Controls.SetChildIndex(this.cboDiscountGroups, 0);
            this.panelOther.Controls.SetChildIndex(this.grpMiscellaneous, 0);
            this.panelOther.Controls.SetChildIndex(this.opusGroupBox3, 0);
            this.panelOther.Controls.SetChildIndex(this.lblLine1, 0);
            this.panelOther.Controls.SetChildIndex(this.grbPicture, 0);
            this.panelOther.Controls.SetChildIndex(this.grbStatus, 0);
            this.panelOther.Controls.SetChildIndex(this.grpForeignIdentity, 0);
            // 
            // grpAddress
            // 
            this.grpAddress.Location = new System.Drawing.Point(6, 129);
            // 
            // txtAddress1
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress1, true);
            this.errorProvider.SetFieldType(this.txtAddress1, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtAddress1, 0);
            this.errorProvider.SetMinSize(this.txtAddress1, 0);
            // 
            // txtInitials
            // 
            this.errorProvider.SetAllowEmpty(this.txtInitials, true);
            this.errorProvider.SetFieldType(this.txtInitials, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtInitials, 0);
            this.errorProvider.SetMinSize(this.txtInitials, 0);
            // 
            // txtTitle
            // 
            this.errorProvider.SetAllowEmpty(this.txtTitle, true);
            this.errorProvider.SetFieldType(this.txtTitle, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtTitle, 0);
            this.errorProvider.SetMinSize(this.txtTitle, 0);
            this.txtTitle.TabIndex = 0;
            this.txtTitle.TabStop = false;
            // 
            // txtCompanyName
            // 
            this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
            this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.Text);
            this.txtCompanyName.Location = new System.Drawing.Point(111, 104);
            this.errorProvider.SetMaxSize(this.txtCompanyName, 0);
            this.errorProvider.SetMinSize(this.txtCompanyName, 0);
            this.txtCompanyName.Size = new System.Drawing.Size(131, 20);
            this.txtCompanyName.TabStop = false;
            this.lblCompanyName.Location = new System.Drawing.Point(15, 106);
            // 
            // txtOrgNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtOrgNo, true);
            this.errorProvider.SetFieldType(this.txtOrgNo, OPUS.UI.General.FieldType.Text);
            this.txtOrgNo.Location = new System.Drawing.Point(111, 125);
            this.errorProvider.SetMaxSize(this.txtOrgNo, 0);
            this.errorProvider.SetMinSize(this.txtOrgNo, 0);
            this.txtOrgNo.TabIndex = 12 ;
            this.lblOrgNo.Location = new System.Drawing.Point(16, 131);
            // 
            // txtAccountNumber
            // 
            this.errorProvider.SetAllowEmpty(this.txtAccountNumber, true);
            this.errorProvider.SetFieldType(this.txtAccountNumber, OPUS.UI.General.FieldType.Text);
            this.txtAccountNumber.Location = new System.Drawing.Point(111, 113);
            this.errorProvider.SetMaxSize(this.txtAccountNumber, 0);
            this.errorProvider.SetMinSize(this.txtAccountNumber, 0);
            this.lblAccount.Location = new System.Drawing.Point(16, 116);
            // 
            // optPlus
            // 
            this.optPlus.TabIndex = 21;
            // 
            // optBank
            // 
            this.optBank.TabIndex = 20;
            // 
            // txtAge
            // 
            this.errorProvider.SetAllowEmpty(this.txtAge, true);
            this.errorProvider.SetFieldType(this.txtAge, OPUS.UI.General.FieldType.Text);
            this.txtAge.Location = new System.Drawing.Point(340, 56);
            this.errorProvider.SetMaxSize(this.txtAge, 0);
            this.errorProvider.SetMinSize(this.txtAge, 0);
            this.txtAge.Size = new System.Drawing.Size(43, 20);
            this.txtAge.TabIndex = 0 ;
            this.txtAge.TabStop = false;
            this.txtAge.Visible = true;
            this.lblAge.Location = new System.Drawing.Point(271, 60);
            this.lblAge.Visible = true;
            // 
            // fraDetails
            // 
            this.fraDetails.Location = new System.Drawing.Point(6, 250);
            this.fraDetails.Size = new System.Drawing.Size(400, 141);
            // 
            // txtEmail
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmail, true);
            this.errorProvider.SetFieldType(this.txtEmail, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtEmail, 0);
            this.errorProvider.SetMinSize(this.txtEmail, 0);
            // 
            // opusPhone1
            // 
            this.opusPhone1.ShowHomeTel = true;
            // 
            // txtWorkplace
            // 
            this.errorProvider.SetAllowEmpty(this.txtWorkplace, true);
            this.errorProvider.SetFieldType(this.txtWorkplace, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtWorkplace, 0);
            this.errorProvider.SetMinSize(this.txtWorkplace, 0);
            this.txtWorkplace.TabStop = false;
            // 
            // txtCity
            // 
            this.errorProvider.SetAllowEmpty(this.txtCity, true);
            this.errorProvider.SetFieldType(this.txtCity, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtCity, 0);
            this.errorProvider.SetMinSize(this.txtCity, 0);
            this.txtCity.TabStop = false;
            // 
            // grbStatus
            // 
            this.grbStatus.Controls.Add(this.chkConsentToMarketingSe);
            this.grbStatus.TabIndex = 24;
            this.grbStatus.Controls.SetChildIndex(this.chkActive, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkRegDeceased, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkQuitted, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkRegMoved, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkOBS, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkAnestesia, 0);
            this.grbStatus.Controls.SetChildIndex(this.chkConsentToMarketingSe, 0);
            // 
            // chkActive
            // 
            this.chkActive.TabIndex = 33;
            // 
            // txtAddress2
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
            this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtAddress2, 0);
            this.errorProvider.SetMinSize(this.txtAddress2, 0);
            this.txtAddress2.TabStop = false;
            // 
            // txtMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.txtMunicipalityCode, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.txtMunicipalityCode, 0);
            this.txtMunicipalityCode.TabStop = false;
            // 
            // chkAddressDiffer
            // 
            this.chkAddressDiffer.TabIndex = 0;
            this.chkAddressDiffer.TabStop = false;
            // 
            // txtMunicipality
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipality, true);
            this.errorProvider.SetFieldType(this.txtMunicipality, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtMunicipality, 0);
            this.errorProvider.SetMinSize(this.txtMunicipality, 0);
            this.txtMunicipality.TabStop = false;
            // 
            // txtEmailPRIVILIX
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmailPRIVILIX, true);
            this.errorProvider.SetFieldType(this.txtEmailPRIVILIX, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.txtEmailPRIVILIX, 0);
            this.errorProvider.SetMinSize(this.txtEmailPRIVILIX, 0);
            // 
            // cboMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.cboMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.cboMunicipalityCode, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetMaxSize(this.cboMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.cboMunicipalityCode, 0);
            // 
            // grpMiscellaneous
            // 
            this.grpMiscellaneous.Controls.Add(this.chkSubscription);
            this.grpMiscellaneous.Controls.Add(this.grpSTBPatientGroup);
            this.grpMiscellaneous.Controls.Add(this.cboCareModel);
            this.grpMiscellaneous.Controls.Add(this.lblCareModel);
            this.grpMiscellaneous.Controls.Add(this.chkNotInSkaPa);
            this.grpMiscellaneous.Controls.Add(this.cboCounty);
            this.grpMiscellaneous.Controls.Add(this.lblCounty);
            this.grpMiscellaneous.Controls.Add(this.cboPatientCategory);
            this.grpMiscellaneous.Controls.Add(this.lblPatientCategory);
            this.grpMiscellaneous.Controls.Add(this.txtPreliminaryAssessmentNr);
            this.grpMiscellaneous.Controls.Add(this.lblPreliminaryAssessmentNr);
            this.grpMiscellaneous.Controls.Add(this.txtCertificateNr);
            this.grpMiscellaneous.Controls.Add(this.lblCertificateNr);
            this.grpMiscellaneous.Controls.Add(this.txtGreenCard);
            this.grpMiscellaneous.Controls.Add(this.grpCountryCode);
            this.grpMiscellaneous.Controls.Add(this.lblGreenCard);
            this.grpMiscellaneous.Controls.Add(this.grpSSONo);
            this.grpMiscellaneous.Controls.Add(this.grpPublic);
            this.grpMiscellaneous.Controls.Add(this.grpPatientClass);
            this.grpMiscellaneous.Controls.Add(this.grpFreeCard);
            this.grpMiscellaneous.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpMiscellaneous.Location = new System.Drawing.Point(8, 215);
            this.grpMiscellaneous.Name = "grpMiscellaneous";
            this.grpMiscellaneous.Size = new System.Drawing.Size(577, 248);
            this.grpMiscellaneous.TabIndex = 50;
            this.grpMiscellaneous.TabStop = false;
            this.grpMiscellaneous.Text = "Miscellaneous";
            // 
            // chkSubscription
            // 
            this.chkSubscription.DockingControl = null;
            this.chkSubscription.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkSubscription.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkSubscription.Location = new System.Drawing.Point(244, 59);
            this.chkSubscription.Name = "chkSubscription";
            this.chkSubscription.Size = new System.Drawing.Size(112, 16);
            this.chkSubscription.TabIndex = 54;
            this.chkSubscription.Text = "Subscription";
            this.chkSubscription.Click += new System.EventHandler(this.chkSubscription_Click);
            // 
            // grpSTBPatientGroup
            // 
            this.grpSTBPatientGroup.Controls.Add(this.cboSTBPatientGroup);
            this.grpSTBPatientGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpSTBPatientGroup.Location = new System.Drawing.Point(389, 13);
            this.grpSTBPatientGroup.Name = "grpSTBPatientGroup";
            this.grpSTBPatientGroup.Size = new System.Drawing.Size(182, 43);
            this.grpSTBPatientGroup.TabIndex = 229;
            this.grpSTBPatientGroup.TabStop = false;
            this.grpSTBPatientGroup.Text = "STB patientgrupp";
            // 
            // cboSTBPatientGroup
            // 
            this.errorProvider.SetAllowEmpty(this.cboSTBPatientGroup, true);
            this.cboSTBPatientGroup.DisplayMember = "STBPatientGroup_ID";
            this.cboSTBPatientGroup.DropDownWidth = 250;
            this.errorProvider.SetFieldType(this.cboSTBPatientGroup, OPUS.UI.General.FieldType.Text);
            this.cboSTBPatientGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboSTBPatientGroup.IntegralHeight = false;
            this.cboSTBPatientGroup.ItemHeight = 13;
            this.cboSTBPatientGroup.Location = new System.Drawing.Point(22, 16);
            this.errorProvider.SetMaxSize(this.cboSTBPatientGroup, 0);
            this.errorProvider.SetMinSize(this.cboSTBPatientGroup, 0);
            this.cboSTBPatientGroup.Name = "cboSTBPatientGroup";
            this.cboSTBPatientGroup.Size = new System.Drawing.Size(154, 21);
            this.cboSTBPatientGroup.TabIndex = 230;
            this.cboSTBPatientGroup.ValueMember = "STBPatientGroup_ID";
            this.cboSTBPatientGroup.SelectedIndexChanged += new System.EventHandler(this.cboSTBPatientGroup_SelectedIndexChanged);
            // 
            // cboCareModel
            // 
            this.errorProvider.SetAllowEmpty(this.cboCareModel, true);
            this.cboCareModel.DropDownWidth = 500;
            this.errorProvider.SetFieldType(this.cboCareModel, OPUS.UI.General.FieldType.Text);
            this.cboCareModel.FormattingEnabled = true;
            this.cboCareModel.IntegralHeight = false;
            this.cboCareModel.Location = new System.Drawing.Point(160, 222);
            this.errorProvider.SetMaxSize(this.cboCareModel, 0);
            this.errorProvider.SetMinSize(this.cboCareModel, 0);
            this.cboCareModel.Name = "cboCareModel";
            this.cboCareModel.Size = new System.Drawing.Size(182, 21);
            this.cboCareModel.TabIndex = 227;
            this.cboCareModel.SelectedIndexChanged += new System.EventHandler(this.cboCareModel_SelectedIndexChanged);
            // 
            // lblCareModel
            // 
            this.lblCareModel.BorderColor = System.Drawing.Color.Black;
            this.lblCareModel.BorderWidth = 1;
            this.lblCareModel.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblCareModel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblCareModel.Location = new System.Drawing.Point(11, 219);
            this.lblCareModel.Name = "lblCareModel";
            this.lblCareModel.Size = new System.Drawing.Size(143, 20);
            this.lblCareModel.TabIndex = 226;
            this.lblCareModel.Text = "Vårdmodell:";
            this.lblCareModel.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // chkNotInSkaPa
            // 
            this.chkNotInSkaPa.AutoSize = true;
            this.chkNotInSkaPa.DockingControl = null;
            this.chkNotInSkaPa.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkNotInSkaPa.Location = new System.Drawing.Point(12, 53);
            this.chkNotInSkaPa.Name = "chkNotInSkaPa";
            this.chkNotInSkaPa.Size = new System.Drawing.Size(89, 17);
            this.chkNotInSkaPa.TabIndex = 143;
            this.chkNotInSkaPa.Text = "Not in SkaPa";
            this.chkNotInSkaPa.UseVisualStyleBackColor = true;
            this.chkNotInSkaPa.CheckedChanged += new System.EventHandler(this.chkNotInSkaPa_CheckedChanged);
            // 
            // cboCounty
            // 
            this.errorProvider.SetAllowEmpty(this.cboCounty, true);
            this.cboCounty.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend;
            this.cboCounty.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
            this.errorProvider.SetFieldType(this.cboCounty, OPUS.UI.General.FieldType.Text);
            this.cboCounty.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboCounty.IntegralHeight = false;
            this.cboCounty.ItemHeight = 13;
            this.cboCounty.Location = new System.Drawing.Point(412, 175);
            this.errorProvider.SetMaxSize(this.cboCounty, 0);
            this.errorProvider.SetMinSize(this.cboCounty, 0);
            this.cboCounty.Name = "cboCounty";
            this.cboCounty.Size = new System.Drawing.Size(153, 21);
            this.cboCounty.TabIndex = 221;
            this.cboCounty.SelectedIndexChanged += new System.EventHandler(this.cboCounty_SelectedIndexChanged);
            // 
            // lblCounty
            // 
            this.lblCounty.BorderColor = System.Drawing.Color.Black;
            this.lblCounty.BorderWidth = 1;
            this.lblCounty.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblCounty.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblCounty.Location = new System.Drawing.Point(351, 172);
            this.lblCounty.Name = "lblCounty";
            this.lblCounty.Size = new System.Drawing.Size(95, 20);
            this.lblCounty.TabIndex = 222;
            this.lblCounty.Text = "Landsting:";
            this.lblCounty.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // cboPatientCategory
            // 
            this.errorProvider.SetAllowEmpty(this.cboPatientCategory, true);
            this.cboPatientCategory.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend;
            this.cboPatientCategory.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
            this.errorProvider.SetFieldType(this.cboPatientCategory, OPUS.UI.General.FieldType.Text);
            this.cboPatientCategory.FormattingEnabled = true;
            this.cboPatientCategory.IntegralHeight = false;
            this.cboPatientCategory.Location = new System.Drawing.Point(160, 198);
            this.errorProvider.SetMaxSize(this.cboPatientCategory, 0);
            this.errorProvider.SetMinSize(this.cboPatientCategory, 0);
            this.cboPatientCategory.Name = "cboPatientCategory";
            this.cboPatientCategory.Size = new System.Drawing.Size(182, 21);
            this.cboPatientCategory.TabIndex = 220;
            this.cboPatientCategory.SelectedIndexChanged += new System.EventHandler(this.cboPatientCategory_SelectedIndexChanged);
            // 
            // lblPatientCategory
            // 
            this.lblPatientCategory.BorderColor = System.Drawing.Color.Black;
            this.lblPatientCategory.BorderWidth = 1;
            this.lblPatientCategory.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblPatientCategory.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblPatientCategory.Location = new System.Drawing.Point(11, 195);
            this.lblPatientCategory.Name = "lblPatientCategory";
            this.lblPatientCategory.Size = new System.Drawing.Size(143, 20);
            this.lblPatientCategory.TabIndex = 219;
            this.lblPatientCategory.Text = "Patientkategori:";
            this.lblPatientCategory.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // txtPreliminaryAssessmentNr
            // 
            this.errorProvider.SetAllowEmpty(this.txtPreliminaryAssessmentNr, true);
            this.errorProvider.SetFieldType(this.txtPreliminaryAssessmentNr, OPUS.UI.General.FieldType.Text);
            this.txtPreliminaryAssessmentNr.Location = new System.Drawing.Point(160, 176);
            this.txtPreliminaryAssessmentNr.MaxLength = 200;
            this.errorProvider.SetMaxSize(this.txtPreliminaryAssessmentNr, 0);
            this.errorProvider.SetMinSize(this.txtPreliminaryAssessmentNr, 0);
            this.txtPreliminaryAssessmentNr.Name = "txtPreliminaryAssessmentNr";
            this.txtPreliminaryAssessmentNr.Size = new System.Drawing.Size(182, 20);
            this.txtPreliminaryAssessmentNr.TabIndex = 217 ;
            // 
            // lblPreliminaryAssessmentNr
            // 
            this.lblPreliminaryAssessmentNr.BorderColor = System.Drawing.Color.Black;
            this.lblPreliminaryAssessmentNr.BorderWidth = 1;
            this.lblPreliminaryAssessmentNr.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblPreliminaryAssessmentNr.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblPreliminaryAssessmentNr.Location = new System.Drawing.Point(11, 172);
            this.lblPreliminaryAssessmentNr.Name = "lblPreliminaryAssessmentNr";
            this.lblPreliminaryAssessmentNr.Size = new System.Drawing.Size(143, 20);
            this.lblPreliminaryAssessmentNr.TabIndex = 218;
            this.lblPreliminaryAssessmentNr.Text = "Förhandsb. nr:";
            this.lblPreliminaryAssessmentNr.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // txtCertificateNr
            // 
            this.errorProvider.SetAllowEmpty(this.txtCertificateNr, true);
            this.errorProvider.SetFieldType(this.txtCertificateNr, OPUS.UI.General.FieldType.Text);
            this.txtCertificateNr.Location = new System.Drawing.Point(160, 150);
            this.txtCertificateNr.MaxLength = 200;
            this.errorProvider.SetMaxSize(this.txtCertificateNr, 0);
            this.errorProvider.SetMinSize(this.txtCertificateNr, 0);
            this.txtCertificateNr.Name = "txtCertificateNr";
            this.txtCertificateNr.Size = new System.Drawing.Size(182, 20);
            this.txtCertificateNr.TabIndex = 215 ;
            this.txtCertificateNr.Leave += new System.EventHandler(this.txtCertificateNr_Leave);
            // 
            // lblCertificateNr
            // 
            this.lblCertificateNr.BorderColor = System.Drawing.Color.Black;
            this.lblCertificateNr.BorderWidth = 1;
            this.lblCertificateNr.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblCertificateNr.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblCertificateNr.Location = new System.Drawing.Point(11, 147);
            this.lblCertificateNr.Name = "lblCertificateNr";
            this.lblCertificateNr.Size = new System.Drawing.Size(143, 20);
            this.lblCertificateNr.TabIndex = 216;
            this.lblCertificateNr.Text = "Intygsnr:";
            this.lblCertificateNr.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // txtGreenCard
            // 
            this.errorProvider.SetAllowEmpty(this.txtGreenCard, true);
            this.errorProvider.SetFieldType(this.txtGreenCard, OPUS.UI.General.FieldType.Text);
            this.txtGreenCard.Location = new System.Drawing.Point(160, 144);
            this.errorProvider.SetMaxSize(this.txtGreenCard, 0);
            this.errorProvider.SetMinSize(this.txtGreenCard, 0);
            this.txtGreenCard.Multiline = true;
            this.txtGreenCard.Name = "txtGreenCard";
            this.txtGreenCard.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtGreenCard.Size = new System.Drawing.Size(182, 41);
            this.txtGreenCard.TabIndex = 214 ;
            this.txtGreenCard.Visible = false;
            this.txtGreenCard.Leave += new System.EventHandler(this.txtGreenCard_Leave);
            // 
            // grpCountryCode
            // 
            this.grpCountryCode.Controls.Add(this.cboCountryCode);
            this.grpCountryCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpCountryCode.Location = new System.Drawing.Point(4, 13);
            this.grpCountryCode.Name = "grpCountryCode";
            this.grpCountryCode.Size = new System.Drawing.Size(138, 43);
            this.grpCountryCode.TabIndex = 51;
            this.grpCountryCode.TabStop = false;
            this.grpCountryCode.Text = "Nationality";
            // 
            // cboCountryCode
            // 
            this.errorProvider.SetAllowEmpty(this.cboCountryCode, true);
            this.errorProvider.SetFieldType(this.cboCountryCode, OPUS.UI.General.FieldType.Text);
            this.cboCountryCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboCountryCode.IntegralHeight = false;
            this.cboCountryCode.ItemHeight = 13;
            this.cboCountryCode.Location = new System.Drawing.Point(8, 16);
            this.errorProvider.SetMaxSize(this.cboCountryCode, 0);
            this.errorProvider.SetMinSize(this.cboCountryCode, 0);
            this.cboCountryCode.Name = "cboCountryCode";
            this.cboCountryCode.Size = new System.Drawing.Size(120, 21);
            this.cboCountryCode.TabIndex = 51 ;
            this.cboCountryCode.SelectedIndexChanged += new System.EventHandler(this.cboCountryCode_SelectedIndexChanged);
            // 
            // lblGreenCard
            // 
            this.lblGreenCard.BorderColor = System.Drawing.Color.Black;
            this.lblGreenCard.BorderWidth = 1;
            this.lblGreenCard.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblGreenCard.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblGreenCard.Location = new System.Drawing.Point(12, 139);
            this.lblGreenCard.Name = "lblGreenCard";
            this.lblGreenCard.Size = new System.Drawing.Size(88, 20);
            this.lblGreenCard.TabIndex = 213;
            this.lblGreenCard.Text = "Green Card:";
            this.lblGreenCard.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.lblGreenCard.Visible = false;
            // 
            // grpSSONo
            // 
            this.grpSSONo.Controls.Add(this.txtSSONo);
            this.grpSSONo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpSSONo.Location = new System.Drawing.Point(148, 13);
            this.grpSSONo.Name = "grpSSONo";
            this.grpSSONo.Size = new System.Drawing.Size(80, 43);
            this.grpSSONo.TabIndex = 52;
            this.grpSSONo.TabStop = false;
            this.grpSSONo.Text = "SSO no";
            // 
            // txtSSONo
            // 
            this.errorProvider.SetAllowEmpty(this.txtSSONo, true);
            this.errorProvider.SetFieldType(this.txtSSONo, OPUS.UI.General.FieldType.Text);
            this.txtSSONo.Location = new System.Drawing.Point(16, 16);
            this.errorProvider.SetMaxSize(this.txtSSONo, 0);
            this.errorProvider.SetMinSize(this.txtSSONo, 0);
            this.txtSSONo.Name = "txtSSONo";
            this.txtSSONo.Size = new System.Drawing.Size(50, 20);
            this.txtSSONo.TabIndex = 52 ;
            // 
            // grpPublic
            // 
            this.grpPublic.Controls.Add(this.lblHealthGroup);
            this.grpPublic.Controls.Add(this.cboHealthGroup);
            this.grpPublic.Controls.Add(this.cboSchool);
            this.grpPublic.Controls.Add(this.lblSchool);
            this.grpPublic.Controls.Add(this.txtClass);
            this.grpPublic.Controls.Add(this.lblClass);
            this.grpPublic.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpPublic.Location = new System.Drawing.Point(354, 72);
            this.grpPublic.Name = "grpPublic";
            this.grpPublic.Size = new System.Drawing.Size(217, 97);
            this.grpPublic.TabIndex = 57;
            this.grpPublic.TabStop = false;
            this.grpPublic.Text = "Public";
            this.grpPublic.Visible = false;
            // 
            // lblHealthGroup
            // 
            this.lblHealthGroup.BorderColor = System.Drawing.Color.Black;
            this.lblHealthGroup.BorderWidth = 1;
            this.lblHealthGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblHealthGroup.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblHealthGroup.Location = new System.Drawing.Point(7, 68);
            this.lblHealthGroup.Name = "lblHealthGroup";
            this.lblHealthGroup.Size = new System.Drawing.Size(134, 20);
            this.lblHealthGroup.TabIndex = 216;
            this.lblHealthGroup.Text = "Epidem. group:";
            this.lblHealthGroup.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // cboHealthGroup
            // 
            this.errorProvider.SetAllowEmpty(this.cboHealthGroup, true);
            this.errorProvider.SetFieldType(this.cboHealthGroup, OPUS.UI.General.FieldType.Text);
            this.cboHealthGroup.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboHealthGroup.IntegralHeight = false;
            this.cboHealthGroup.ItemHeight = 13;
            this.cboHealthGroup.Location = new System.Drawing.Point(163, 67);
            this.errorProvider.SetMaxSize(this.cboHealthGroup, 0);
            this.errorProvider.SetMinSize(this.cboHealthGroup, 0);
            this.cboHealthGroup.Name = "cboHealthGroup";
            this.cboHealthGroup.Size = new System.Drawing.Size(48, 21);
            this.cboHealthGroup.TabIndex = 59 ;
            this.cboHealthGroup.SelectedIndexChanged += new System.EventHandler(this.cboHealthGroup_SelectedIndexChanged);
            // 
            // cboSchool
            // 
            this.errorProvider.SetAllowEmpty(this.cboSchool, true);
            this.cboSchool.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend;
            this.cboSchool.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
            this.errorProvider.SetFieldType(this.cboSchool, OPUS.UI.General.FieldType.Text);
            this.cboSchool.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboSchool.IntegralHeight = false;
            this.cboSchool.ItemHeight = 13;
            this.cboSchool.Location = new System.Drawing.Point(58, 15);
            this.errorProvider.SetMaxSize(this.cboSchool, 0);
            this.errorProvider.SetMinSize(this.cboSchool, 0);
            this.cboSchool.Name = "cboSchool";
            this.cboSchool.Size = new System.Drawing.Size(153, 21);
            this.cboSchool.TabIndex = 57 ;
            // 
            // lblSchool
            // 
            this.lblSchool.BorderColor = System.Drawing.Color.Black;
            this.lblSchool.BorderWidth = 1;
            this.lblSchool.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblSchool.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblSchool.Location = new System.Drawing.Point(6, 16);
            this.lblSchool.Name = "lblSchool";
            this.lblSchool.Size = new System.Drawing.Size(95, 20);
            this.lblSchool.TabIndex = 213;
            this.lblSchool.Text = "School:";
            this.lblSchool.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // txtClass
            // 
            this.errorProvider.SetAllowEmpty(this.txtClass, true);
            this.errorProvider.SetFieldType(this.txtClass, OPUS.UI.General.FieldType.Text);
            this.txtClass.Location = new System.Drawing.Point(164, 42);
            this.errorProvider.SetMaxSize(this.txtClass, 0);
            this.errorProvider.SetMinSize(this.txtClass, 0);
            this.txtClass.Name = "txtClass";
            this.txtClass.Size = new System.Drawing.Size(48, 20);
            this.txtClass.TabIndex = 58 ;
            // 
            // lblClass
            // 
            this.lblClass.BorderColor = System.Drawing.Color.Black;
            this.lblClass.BorderWidth = 1;
            this.lblClass.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblClass.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblClass.Location = new System.Drawing.Point(7, 42);
            this.lblClass.Name = "lblClass";
            this.lblClass.Size = new System.Drawing.Size(134, 20);
            this.lblClass.TabIndex = 211;
            this.lblClass.Text = "Class:";
            this.lblClass.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // grpPatientClass
            // 
            this.grpPatientClass.Controls.Add(this.cboPatientClass);
            this.grpPatientClass.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpPatientClass.Location = new System.Drawing.Point(236, 13);
            this.grpPatientClass.Name = "grpPatientClass";
            this.grpPatientClass.Size = new System.Drawing.Size(147, 43);
            this.grpPatientClass.TabIndex = 53;
            this.grpPatientClass.TabStop = false;
            this.grpPatientClass.Text = "PatientClass";
            // 
            // cboPatientClass
            // 
            this.errorProvider.SetAllowEmpty(this.cboPatientClass, true);
            this.errorProvider.SetFieldType(this.cboPatientClass, OPUS.UI.General.FieldType.Text);
            this.cboPatientClass.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboPatientClass.IntegralHeight = false;
            this.cboPatientClass.ItemHeight = 13;
            this.cboPatientClass.Location = new System.Drawing.Point(8, 16);
            this.errorProvider.SetMaxSize(this.cboPatientClass, 0);
            this.errorProvider.SetMinSize(this.cboPatientClass, 0);
            this.cboPatientClass.Name = "cboPatientClass";
            this.cboPatientClass.Size = new System.Drawing.Size(132, 21);
            this.cboPatientClass.TabIndex = 53 ;
            this.cboPatientClass.SelectedIndexChanged += new System.EventHandler(this.cboPatientClass_SelectedIndexChanged);
            // 
            // grpFreeCard
            // 
            this.grpFreeCard.Controls.Add(this.dtmFreeCardEnd);
            this.grpFreeCard.Controls.Add(this.txtFreeCard);
            this.grpFreeCard.Controls.Add(this.lblFreeCardNo);
            this.grpFreeCard.Controls.Add(this.dtmFreeCard);
            this.grpFreeCard.Controls.Add(this.lblFreeCard);
            this.grpFreeCard.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpFreeCard.Location = new System.Drawing.Point(4, 72);
            this.grpFreeCard.Name = "grpFreeCard";
            this.grpFreeCard.Size = new System.Drawing.Size(344, 65);
            this.grpFreeCard.TabIndex = 55;
            this.grpFreeCard.TabStop = false;
            this.grpFreeCard.Text = "Free prescription card/Discount prescription card";
            // 
            // dtmFreeCardEnd
            // 
            appearance11.FontData.BoldAsString = "False";
            appearance11.FontData.ItalicAsString = "False";
            appearance11.FontData.Name = "Microsoft Sans Serif";
            appearance11.FontData.SizeInPoints = 8.25F;
            appearance11.FontData.StrikeoutAsString = "False";
            appearance11.FontData.UnderlineAsString = "False";
            this.dtmFreeCardEnd.Appearance = appearance11;
            this.dtmFreeCardEnd.DateTime = new System.DateTime(2005, 2, 9, 0, 0, 0, 0);
            this.dtmFreeCardEnd.Location = new System.Drawing.Point(250, 16);
            this.dtmFreeCardEnd.Name = "dtmFreeCardEnd";
            this.dtmFreeCardEnd.Size = new System.Drawing.Size(88, 21);
            this.dtmFreeCardEnd.TabIndex = 212 ;
            this.dtmFreeCardEnd.Value = new System.DateTime(2005, 2, 9, 0, 0, 0, 0);
            this.dtmFreeCardEnd.AfterCloseUp += new System.EventHandler(this.dtmFreeCardEnd_AfterCloseUp);
            this.dtmFreeCardEnd.Leave += new System.EventHandler(this.dtmFreeCardEnd_Leave);
            // 
            // txtFreeCard
            // 
            this.errorProvider.SetAllowEmpty(this.txtFreeCard, true);
            this.errorProvider.SetFieldType(this.txtFreeCard, OPUS.UI.General.FieldType.Text);
            this.txtFreeCard.Location = new System.Drawing.Point(156, 40);
            this.errorProvider.SetMaxSize(this.txtFreeCard, 0);
            this.errorProvider.SetMinSize(this.txtFreeCard, 0);
            this.txtFreeCard.Name = "txtFreeCard";
            this.txtFreeCard.Size = new System.Drawing.Size(182, 20);
            this.txtFreeCard.TabIndex = 56 ;
            this.txtFreeCard.Leave += new System.EventHandler(this.txtFreeCard_Leave);
            // 
            // lblFreeCardNo
            // 
            this.lblFreeCardNo.BorderColor = System.Drawing.Color.Black;
            this.lblFreeCardNo.BorderWidth = 1;
            this.lblFreeCardNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblFreeCardNo.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblFreeCardNo.Location = new System.Drawing.Point(8, 37);
            this.lblFreeCardNo.Name = "lblFreeCardNo";
            this.lblFreeCardNo.Size = new System.Drawing.Size(142, 20);
            this.lblFreeCardNo.TabIndex = 211;
            this.lblFreeCardNo.Text = "Number:";
            this.lblFreeCardNo.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // dtmFreeCard
            // 
            this.dtmFreeCard.DateTime = new System.DateTime(2005, 2, 9, 0, 0, 0, 0);
            this.dtmFreeCard.Location = new System.Drawing.Point(156, 16);
            this.dtmFreeCard.Name = "dtmFreeCard";
            this.dtmFreeCard.Size = new System.Drawing.Size(88, 21);
            this.dtmFreeCard.TabIndex = 55 ;
            this.dtmFreeCard.Value = new System.DateTime(2005, 2, 9, 0, 0, 0, 0);
            this.dtmFreeCard.AfterCloseUp += new System.EventHandler(this.dtmFreeCard_AfterCloseUp);
            this.dtmFreeCard.Leave += new System.EventHandler(this.dtmFreeCard_Leave);
            // 
            // lblFreeCard
            // 
            this.lblFreeCard.BorderColor = System.Drawing.Color.Black;
            this.lblFreeCard.BorderWidth = 1;
            this.lblFreeCard.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblFreeCard.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblFreeCard.Location = new System.Drawing.Point(8, 16);
            this.lblFreeCard.Name = "lblFreeCard";
            this.lblFreeCard.Size = new System.Drawing.Size(144, 20);
            this.lblFreeCard.TabIndex = 210;
            this.lblFreeCard.Text = "Valid from:";
            this.lblFreeCard.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // cmdAnnouncement
            // 
            this.cmdAnnouncement.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdAnnouncement.BackColor = System.Drawing.Color.Transparent;
            this.cmdAnnouncement.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdAnnouncement.DockingControl = null;
            this.cmdAnnouncement.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdAnnouncement.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdAnnouncement.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdAnnouncement.Location = new System.Drawing.Point(131, 629);
            this.cmdAnnouncement.Name = "cmdAnnouncement";
            this.cmdAnnouncement.Size = new System.Drawing.Size(80, 28);
            this.cmdAnnouncement.TabIndex = 314;
            this.cmdAnnouncement.Text = "Avisering";
            this.cmdAnnouncement.UseVisualStyleBackColor = false;
            this.cmdAnnouncement.Visible = false;
            this.cmdAnnouncement.Click += new System.EventHandler(this.cmdAnnouncement_Click);
            // 
            // chkConsentToMarketingSe
            // 
            this.chkConsentToMarketingSe.DockingControl = null;
            this.chkConsentToMarketingSe.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkConsentToMarketingSe.Location = new System.Drawing.Point(151, 65);
            this.chkConsentToMarketingSe.MaximumSize = new System.Drawing.Size(151, 30);
            this.chkConsentToMarketingSe.Name = "chkConsentToMarketingSe";
            this.chkConsentToMarketingSe.Size = new System.Drawing.Size(151, 30);
            this.chkConsentToMarketingSe.TabIndex = 143;
            this.chkConsentToMarketingSe.Text = "Samtycke till \r\nmarknadsinfo";
            this.chkConsentToMarketingSe.UseVisualStyleBackColor = true;
            this.chkConsentToMarketingSe.CheckedChanged += new System.EventHandler(this.chkConsentToMarketingSe_CheckedChanged);
            // 
            // frmPatient
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(1030, 659);
            this.Controls.Add(this.cmdAnnouncement);
            this.EnableGuardianSelection = true;
            this.Name = "frmPatient";
            this.SavedEmployeeID = -1;
            this.Controls.SetChildIndex(this.cmdPrivilixUpdate, 0);
            this.Controls.SetChildIndex(this.cmdWaitingList, 0);
            this.Controls.SetChildIndex(this.buttonPanel1, 0);
            this.Controls.SetChildIndex(this.cmdHistory, 0);
            this.Controls.SetChildIndex(this.cmdAnnouncement, 0);
            this.Controls.SetChildIndex(this.cmdUpdate, 0);
            this.Controls.SetChildIndex(this.opusLabel2, 0);
            this.Controls.SetChildIndex(this.panelOther, 0);
            this.Controls.SetChildIndex(this.panel1, 0);
            this.Controls.SetChildIndex(this.grbHeader, 0);
            this.Controls.SetChildIndex(this.cmdChangeLastName, 0);
            this.Frame1.ResumeLayout(false);
            this.grpForeignIdentity.ResumeLayout(false);
            this.grpForeignIdentity.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.opusGroupBox1.ResumeLayout(false);
            this.opusGroupBox1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).EndInit();
            this.opusGroupBox5.ResumeLayout(false);
            this.opusGroupBox5.PerformLayout();
            this.panelOther.ResumeLayout(false);
            this.panelOther.PerformLayout();
            this.grpAddress.ResumeLayout(false);
            this.grpAddress.PerformLayout();
            this.grbHeader.ResumeLayout(false);
            this.grbPicture.ResumeLayout(false);
            this.fraDetails.ResumeLayout(false);
            this.fraDetails.PerformLayout();
            this.grbStatus.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpMiscellaneous.ResumeLayout(false);
            this.grpMiscellaneous.PerformLayout();
            this.grpSTBPatientGroup.ResumeLayout(false);
            this.grpCountryCode.ResumeLayout(false);
            this.grpSSONo.ResumeLayout(false);
            this.grpSSONo.PerformLayout();
            this.grpPublic.ResumeLayout(false);
            this.grpPublic.PerformLayout();
            this.grpPatientClass.ResumeLayout(false);
            this.grpFreeCard.ResumeLayout(false);
            this.grpFreeCard.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dtmFreeCardEnd)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dtmFreeCard)).EndInit();
            this.ResumeLayout(false);

        }
    }
}
