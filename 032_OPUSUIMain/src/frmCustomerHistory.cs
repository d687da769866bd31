/*
 * Shows a customer's history as a list of dated entries, next to fields for the customer's
 * personal details, two guardians, contact data and status flags. The constructor builds the
 * controls, applies localized texts and sets up the health group list. It then fetches the history
 * data set once from the main web service for the given actor and hides or shows fields for the
 * configured country. Last, it fills the list. Each list entry pairs a history row's ID with its
 * registration date and the name of the user who made it. The first entry is selected once the
 * list is filled, and the close button only closes the form.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Components;
using OPUS.UI.General;

namespace OPUS.UI.Main {
    public partial class frmCustomerHistory : frmBase {

        /// <summary>
        /// History rows for one actor, fetched in the constructor and kept for the form's lifetime;
        /// LoadLstDate reads its "CustomerHistory" table.
        /// </summary>
        DataSet dsCustomerHistory;
        /// <summary>
        /// Becomes true once LoadLstDate has added every history row, just before the first entry
        /// is selected.
        /// </summary>
        private bool _loaded = false;
        /// <summary>
        /// Actor whose history is shown; assigned in the constructor right after the data set is
        /// fetched for it.
        /// </summary>
        private int _actorID;
        private IContainer components;
        public FirstLetterUpperCaseTextBox txtLastName;
        public FirstLetterUpperCaseTextBox txtFirstName;
        public OpusLabel lblFirstName;
        public OpusLabel lblLastName;
        public OpusLabel lblSSN;
        public OpusTextBox txtAddress2;
        public OpusLabel lblAddress2;
        public OpusTextBox txtCity;
        public MaskedTextBox txtPostalCode;
        public OpusLabel lblCity;
        public OpusLabel lblPostalCode;
        public OpusLabel lblAddress1;
        public FirstLetterUpperCaseTextBox txtAddress1;
        internal OpusCheckBox chkSMS;
        public OpusCheckBox chkAnestesia;
        public OpusCheckBox chkOBS;
        public OpusCheckBox chkRegMoved;
        public OpusCheckBox chkQuitted;
        public OpusCheckBox chkRegDeceased;
        public OpusGroupBox grpGuardian1;
        public OpusTextBox txtG1Address2;
        public OpusLabel lblG1Address2;
        public OpusTextBox txtG1City;
        public MaskedTextBox txtG1PostalCode;
        public OpusLabel lblG1City;
        public OpusLabel lblG1PostalCode;
        public OpusLabel lblG1Address1;
        public FirstLetterUpperCaseTextBox txtG1Address1;
        public FirstLetterUpperCaseTextBox txtG1LastName;
        public FirstLetterUpperCaseTextBox txtG1FirstName;
        public OpusLabel lblG1FirstName;
        public OpusLabel lblG1LastName;
        public OpusLabel lblG1SSN;
        internal OpusTextBox txtG1SSN;
        internal OpusTextBox txtSSN;
        internal OpusTextBox txtG1Home;
        public OpusLabel lblG1Home;
        internal OpusTextBox txtG1Work;
        public OpusLabel lblG1Work;
        public OpusGroupBox grpGuardian2;
        internal OpusTextBox txtG2Home;
        public OpusLabel lblG2Home;
        internal OpusTextBox txtG2Work;
        public OpusLabel lblG2Work;
        internal OpusTextBox txtG2SSN;
        public OpusTextBox txtG2Address2;
        public OpusLabel lblG2Address2;
        public OpusTextBox txtG2City;
        public MaskedTextBox txtG2PostalCode;
        public OpusLabel lblG2City;
        public OpusLabel lblG2PostalCode;
        public OpusLabel lblG2Address1;
        public FirstLetterUpperCaseTextBox txtG2Address1;
        public FirstLetterUpperCaseTextBox txtG2LastName;
        public FirstLetterUpperCaseTextBox txtG2FirstName;
        public OpusLabel lblG2FirstName;
        public OpusLabel lblG2LastName;
        public OpusLabel lblG2SSN;
        public OpusButton cmdClose;
        public OpusCheckBox chkPhone1;
        public OpusCheckBox chkInvoice1;
        public OpusCheckBox chkPhone2;
        public OpusCheckBox chkInvoice2;
        public OpusListBox lstDate;
        public OpusLabel lblHealthGroup;
        internal OpusTextBox txtHome;
        public OpusLabel lblHome;
        internal OpusTextBox txtWork;
        public OpusLabel lblWork;
        internal OpusTextBox txtFax;
        public OpusLabel lblFax;
        public OpusLabel lblEmail;
        internal OpusTextBox txtEmail;
        internal OpusTextBox txtMobile;
        public OpusLabel lblMobile;
        internal OpusComboBox cboHealthGroup;
        public OpusLabel lblCompanyName;
        internal OpusTextBox txtCompanyName;
        public OpusLabel lblEmployee;
        internal OpusTextBox txtEmployee;
        public OpusLabel lblBusiness;
        internal OpusTextBox txtBusiness;
        public OpusCheckBox chkActive;
        internal OpusTextBox txtSchool;
        public OpusLabel lblSchool;
        private TableLayoutPanel tableLayoutPanel1;
        public OpusCheckBox chkGuardian1HasAccess;
        public OpusCheckBox chkGuardianSMS1;
        private TableLayoutPanel tableLayoutPanel2;
        public OpusCheckBox chkGuardian2HasAccess;
        public OpusCheckBox chkGuardianSMS2;
        public OpusLabel lblG1Mobile;
        internal OpusTextBox txtG1Mobile;
        public OpusLabel lblG2Mobile;
        internal OpusTextBox txtG2Mobile;
        public OpusLabel lblG1Email;
        internal OpusTextBox txtG1Email;
        public OpusCheckBox chkG1ParentalResponsibility;
        public OpusLabel lblG2Email;
        internal OpusTextBox txtG2Email;
        public OpusCheckBox chkG2ParentalResponsibility;
        private TableLayoutPanel tableLayoutPanel3;
        public OpusCheckBox chkConsentToMarketing;
        private TableLayoutPanel tableLayoutPanel4;
        private OpusDateTimePickerNullable dpFreeCardDate;
        public OpusLabel lblFreeCardDate;
        private OpusLabel lblParentalResponsibility;
        public OpusTextBox txtParentalResponsibility;
        /// <summary>
        /// Shared application state, giving both the web service used to fetch the history and the
        /// country and application type that decide field visibility.
        /// </summary>
        private OpusGlobal _opusGlb = OpusGlobal.Instance();

        /// <summary>
        /// Builds and localizes the controls first, so the country block below can override their
        /// visibility. The data set must be fetched before LoadLstDate runs, because LoadLstDate
        /// reads it directly.
        /// </summary>
        public frmCustomerHistory(int actorID) {
            InitializeComponent();
            Translate();
            InitializeHealthGroup();
            dsCustomerHistory = _opusGlb.MainWebService.GetCustomerHistoryByActorID(actorID);
            _actorID = actorID;
            // Country specific
            lblCompanyName.Visible = false;
            txtCompanyName.Visible = false;
            // Denmark keeps the school field only for the Schools application type. It shows the
            // free card date, limited to dates from 1990-01-01 up to 2100-01-01, and the parental
            // responsibility fields for both guardians.
            if (_opusGlb.App.Country == OpusCountry.Denmark) {
                if (_opusGlb.App.MajorType != MajorApplicationType.Schools) {
                    lblSchool.Visible = false;
                    txtSchool.Visible = false;
                }
                lblFreeCardDate.Visible = true;
                dpFreeCardDate.Visible = true;
                dpFreeCardDate.MinDate = new DateTime(1990, 1, 1);
                dpFreeCardDate.MaxDate = new DateTime(2100, 1, 1);
                // Guardian's legal parental responsibility
                lblParentalResponsibility.Visible = true;
                txtParentalResponsibility.Visible = true;
                chkG1ParentalResponsibility.Visible = true;
                chkG2ParentalResponsibility.Visible = true;
            }
            else if (_opusGlb.App.Country == OpusCountry.Norway || _opusGlb.App.Country == OpusCountry.Sweden) {
                lblSchool.Visible = false;
                txtSchool.Visible = false;
            }
            // Runs last, after all visibility changes, so selecting the first entry happens on a
            // fully set-up form.
            LoadLstDate();
        }

        /// <summary>
        /// Adds one list item per history row, in the order the rows come from the data set. The
        /// item value is the CustomerHistoryID and the text is the short date followed by the user
        /// name.
        /// </summary>
        private void LoadLstDate() {
            if (dsCustomerHistory.Tables["CustomerHistory"].Rows.Count != 0) {
                foreach (DataRow dataRow in dsCustomerHistory.Tables["CustomerHistory"].Rows) {
                    // A row with no RegDate keeps DateTime.MinValue, so its entry shows that
                    // minimum date in the current culture's short format rather than being
                    // skipped.
                    DateTime regDate = DateTime.MinValue;
                    if (dataRow["RegDate"] != DBNull.Value) {
                        regDate = (DateTime)dataRow["RegDate"];
                    }
                    // Example: a row with RegDate 2 March and User_ID -1 gives the text of that
                    // date, a space, then "<Auto PRIVILIX>".
                    string username = GetUserName(dataRow);
                    lstDate.Items.Add(new CboItemOpus((int)dataRow["CustomerHistoryID"],
                        String.Concat(regDate.ToShortDateString(), " ", username)));
                }
            }

            // Set before the first item is selected, so anything reading the flag while that
            // selection is applied already sees the list as fully loaded.
            _loaded = true;

            // With no history rows the list stays empty and nothing is selected.
            if (lstDate.Items.Count != 0) {
                lstDate.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// Returns the label for the user who made a history row. A User_ID of -1 returns a fixed
        /// marker instead of a name.
        /// </summary>
        private string GetUserName(DataRow dataRow) {
            // The DBNull check comes first so the int cast only runs on a real value. A null
            // User_ID falls through to FullName.
            if (dataRow["User_ID"] != DBNull.Value && (int)dataRow["User_ID"] == -1) {
                return "<Auto PRIVILIX>";
            }
            // Any other user, including a null User_ID, gives the row's FullName as text; a DBNull
            // FullName converts to an empty string.
            return dataRow["FullName"].ToString();
        }

        private void cmdClose_Click(object sender, EventArgs e) {
            this.Close();
        }

        /// <summary>
        /// Sets every caption and tooltip from the resource sets, mixing General and Main
        /// resources. Field labels get a trailing colon, while phone, email and checkbox captions
        /// do not. It is called from the constructor before the country checks, so the visibility
        /// it sets on the health group controls can still be changed there.
        /// </summary>
        public override void Translate() {
            lblSSN.Text = General.Properties.Resources.ResText_SocialSecurityNumber + ":";
            lblPostalCode.Text = Main.Properties.Resources.ResText_PostalCode + ":";
            lblCity.Text = Main.Properties.Resources.ResText_City + ":";
            lblAddress1.Text = Main.Properties.Resources.ResText_Address1 + ":";
            lblAddress2.Text = Main.Properties.Resources.ResText_Address2 + ":";
            lblFirstName.Text = General.Properties.Resources.ResText_FirstName + ":";
            lblLastName.Text = General.Properties.Resources.ResText_LastName + ":";
            lblG1PostalCode.Text = Main.Properties.Resources.ResText_PostalCode + ":";
            lblG1City.Text = Main.Properties.Resources.ResText_City + ":";
            lblG1Address1.Text = Main.Properties.Resources.ResText_Address1 + ":";
            lblG1Address2.Text = Main.Properties.Resources.ResText_Address2 + ":";
            lblG1FirstName.Text = General.Properties.Resources.ResText_FirstName + ":";
            lblG1LastName.Text = General.Properties.Resources.ResText_LastName + ":";
            lblG1SSN.Text = General.Properties.Resources.ResText_SocialSecurityNumber + ":";
            lblG2PostalCode.Text = Main.Properties.Resources.ResText_PostalCode + ":";
            lblG2City.Text = Main.Properties.Resources.ResText_City + ":";
            lblG2Address1.Text = Main.Properties.Resources.ResText_Address1 + ":";
            lblG2Address2.Text = Main.Properties.Resources.ResText_Address2 + ":";
            lblG2FirstName.Text = General.Properties.Resources.ResText_FirstName + ":";
            lblG2LastName.Text = General.Properties.Resources.ResText_LastName + ":";
            lblG2SSN.Text = General.Properties.Resources.ResText_SocialSecurityNumber + ":";
            // Phone and fax labels use the resource text alone, without the colon added to the
            // address and name labels above.
            lblWork.Text = General.Properties.Resources.ResText_Work;
            lblHome.Text = General.Properties.Resources.ResText_Home;
            lblMobile.Text = General.Properties.Resources.ResText_Mobile;
            lblFax.Text= General.Properties.Resources.ResText_Fax;
            lblG1Work.Text = General.Properties.Resources.ResText_Work;
            lblG1Home.Text = General.Properties.Resources.ResText_Home;
            lblG1Mobile.Text = General.Properties.Resources.ResText_Mobile;
            lblG2Work.Text = General.Properties.Resources.ResText_Work;
            lblG2Home.Text = General.Properties.Resources.ResText_Home;
            lblG2Mobile.Text = General.Properties.Resources.ResText_Mobile;
            lblEmail.Text = General.Properties.Resources.ResText_Email;
            lblG1Email.Text = General.Properties.Resources.ResText_Email;
            lblG2Email.Text = General.Properties.Resources.ResText_Email;
            // Guardian's legal parental responsibility
            lblParentalResponsibility.Text= Main.Properties.Resources.frmPatientNO_ParentalResponsibility + ":";
            chkG1ParentalResponsibility.Text = Main.Properties.Resources.frmPatientNO_ParentalResponsibility;
            chkG2ParentalResponsibility.Text = Main.Properties.Resources.frmPatientNO_ParentalResponsibility;
            chkQuitted.Text = Main.Properties.Resources.frmPatientBase_chkQuitted_Text;
            chkRegDeceased.Text = Main.Properties.Resources.frmPatientBase_chkRegDeceased_Text;
            chkAnestesia.Text = Main.Properties.Resources.frmPatientBase_chkAnestesia_Text;
            chkOBS.Text = Main.Properties.Resources.frmPatientBase_opusCheckBox1_Text;
            chkRegMoved.Text = Main.Properties.Resources.frmPatientBase_chkRegMoved_Text;
            chkSMS.Text = Main.Properties.Resources.frmPatientBase_chkSMS_Text;
            chkPhone1.Text = Main.Properties.Resources.frmPatientBase_chkPhone_Text;
            // The tooltip format receives the guardian number, 1 here and 2 for the second
            // guardian's checkboxes below, so one resource string serves both guardians.
            toolTip.SetToolTip(chkPhone1,
                String.Format(Main.Properties.Resources.frmPatientBase_chkPhone_ToolTip, 1));
            chkInvoice1.Text = Main.Properties.Resources.frmPatientBase_chkInvoice_Text;
            toolTip.SetToolTip(chkInvoice1,
                String.Format(Main.Properties.Resources.frmPatientBase_chkInvoice_ToolTip, 1));
            chkPhone2.Text = Main.Properties.Resources.frmPatientBase_chkPhone_Text;
            toolTip.SetToolTip(chkPhone2,
                String.Format(Main.Properties.Resources.frmPatientBase_chkPhone_ToolTip, 2));
            chkInvoice2.Text = Main.Properties.Resources.frmPatientBase_chkInvoice_Text;
            toolTip.SetToolTip(chkInvoice2,
                String.Format(Main.Properties.Resources.frmPatientBase_chkInvoice_ToolTip, 2));
            cmdClose.Text = General.Properties.Resources.cmdClose_Text;
            this.Text = Main.Properties.Resources.frmCustomerHistory_Form_Text;
            // Both guardian group boxes take their captions from separate resources, each with a
            // trailing colon.
            grpGuardian1.Text=Main.Properties.Resources.frmPatientBase_opusLabel5_Text + ":";
            grpGuardian2.Text=Main.Properties.Resources.frmPatientBase_opusLabel6_Text + ":";
            lblHealthGroup.Text = Main.Properties.Resources.frmPatientNO_opusGroupBox13_Text + ":";
            // The health group label and combo box are made visible here for every country. No
            // country branch in the constructor hides them again.
            lblHealthGroup.Visible = true;
            cboHealthGroup.Visible = true;
            lblSchool.Text = Main.Properties.Resources.frmPatientNO_lblSchool_Text + ":";
            // The free card date label is always translated, though the constructor only makes it
            // visible for Denmark.
            lblFreeCardDate.Text = Main.Properties.Resources.ResText_FrikortFOM + ":";
            lblEmployee.Text = General.Properties.Resources.ResText_Employee + ":";
            lblBusiness.Text = General.Properties.Resources.ResText_Business + ":";
            chkActive.Text = General.Properties.Resources.ResText_Active;
            chkConsentToMarketing.Text = General.Properties.Resources.ConsentToMarketing;
            chkGuardian1HasAccess.Text = Main.Properties.Resources.chkGuardianAccess_Text;
            chkGuardian2HasAccess.Text = Main.Properties.Resources.chkGuardianAccess_Text;
            // Both guardian access checkboxes share one caption and one tooltip, unlike the phone
            // and invoice tooltips, which carry the guardian number.
            toolTip.SetToolTip(chkGuardian1HasAccess, Main.Properties.Resources.chkGuardianAccess_Tooltip);
            toolTip.SetToolTip(chkGuardian2HasAccess, Main.Properties.Resources.chkGuardianAccess_Tooltip);
            // The guardian SMS checkboxes reuse the patient's SMS caption.
            chkGuardianSMS1.Text = Main.Properties.Resources.frmPatientBase_chkSMS_Text;
            chkGuardianSMS2.Text = Main.Properties.Resources.frmPatientBase_chkSMS_Text;
        }
    }
}
