/*
 * Shows a read-only dialog with the single business, its external service entry, the admin user
 * and the HealthID status, and lets the user activate SFM from it. The constructor sets captions,
 * gets the SFM controller, then GetData fills the private ActivationData struct and DisplayData
 * copies it into the text boxes. GetData either records an error text or sets SettingsOK, which
 * alone decides whether the Activate button starts enabled. Clicking Activate checks the fields
 * again, asks for confirmation and calls the global and controller activation steps in sequence.
 * FormatSSN rearranges the stored identity number before it is shown and passed on.
 */
using System;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.BusinessLogic.Controllers;

using OPUS.UI.General;
using System.Data ;

namespace OPUS.Main
{
    public class frmActivateSFM : Form
    {
        /// <summary>
        /// Holds everything GetData loads; a non-empty Error marks a failed initial check and
        /// SettingsOK gates the Activate button. Being a struct held in the _data field, GetData's
        /// assignments change the field in place.
        /// </summary>
        private struct ActivationData
        {
            public int ActorId;

            public string BusinessName;
            public string OrgNo; 
            public string Address1; 
            public string Address2;
            public string PostalCode;
            public string City;
            public string Phone;
            public string Email;
            public string HerID;
            public string Url;
            public string SfmID;
            public string HealthID;

            public int AdminUserId;
            public string AdminName;
            public string AdminSSN;

            public bool SettingsOK;
            public string Error;
            public bool IsSFMActivated;
        }
        /// <summary>
        /// Written into HealthID when the settings are valid; CheckData compares against it
        /// exactly, so any error text in HealthID fails that check.
        /// </summary>
        private const string HealthIdOK = "OK";

        /// <summary>
        /// Set by the constructor: false when GetData recorded an Error, true otherwise, so a
        /// caller can read it after construction.
        /// </summary>
        public bool InitialCheckOK;

        private ActivationData _data ;
        private SfmController _sfmController; 

        OpusGlobal _opusGlobal = OpusGlobal.Instance();

        public frmActivateSFM()
        {
            InitializeComponent();
            Translate();

            // The controller must exist before GetData, which calls it for every lookup.
            _sfmController = _opusGlobal.GetSfmController(null, null); 

            // GetData must run before DisplayData, which only reads _data. DisplayData still runs
            // after an error and shows whatever was filled, with Activate disabled because
            // SettingsOK stays false.
            GetData();
            DisplayData();

            if (!string.IsNullOrEmpty(_data.Error))
            {
                InitialCheckOK = false;
                // The warning appears while the form is being constructed, before it is shown.
                UserMessage.ShowWarning(_data.Error);
                return;
            }

            InitialCheckOK = true;
        }

        private void Translate()
        {
            // Only the captions listed here come from resources; the Url, SFM-ID, HER-ID and
            // External service labels keep their designer texts.
            this.Text = Main.Properties.Resources.frmActivateSFM_Text;
            lblClinic.Text = UI.General.Properties.Resources.ResText_Business;
            lblBusinessName.Text = UI.General.Properties.Resources.ResText_BusinessName + ":";
            lblOrgNo.Text = UI.General.Properties.Resources.ResText_OrgNo + ":";
            lblAddress1.Text = UI.Main.Properties.Resources.ResText_Address1 + ":";
            lblAddress2.Text = UI.Main.Properties.Resources.ResText_Address2 + ":";
            lblPostalCode.Text = UI.Main.Properties.Resources.ResText_PostalCode + ":";
            lblCity.Text = UI.General.Properties.Resources.ResText_City + ":";
            lblPhone.Text = UI.General.Properties.Resources.ResText_Phone + ":";
            lblEmail.Text = UI.General.Properties.Resources.ResText_Email + ":";

            lblHealthIDTitle.Text = Main.Properties.Resources.frmOpus_mnuHealthID;
            lblHealthID.Text = Main.Properties.Resources.frmOpus_mnuHealthID + ":";

            lblAdminUser.Text = UI.Main.Properties.Resources.frmUser_chkSFMAdmin;
            lblAdminName.Text = UI.General.Properties.Resources.ResText_Name + ":";
            lblAdminSSN.Text = Main.Properties.Resources.frmActivateSFM_lblAdminSSN + ":";

            btnActivate.Text = Main.Properties.Resources.frmActivateSFM_cmdActivate;
            btnClose.Text = UI.General.Properties.Resources.cmdClose_Text;
        }

        public void DisplayData()
        {
            txtBusinessName.Text = _data.BusinessName;
            txtOrgNo.Text = _data.OrgNo;
            txtAddress1.Text = _data.Address1;
            txtAddress2.Text = _data.Address2;
            txtPostalCode.Text = _data.PostalCode;
            txtCity.Text = _data.City;
            txtPhone.Text = _data.Phone;
            txtEmail.Text = _data.Email;
            txtHealthID.Text = _data.HealthID;
            txtHerID.Text = _data.HerID;
            txtURL.Text = _data.Url;
            txtSfmID.Text = _data.SfmID;

            txtAdminName.Text = _data.AdminName;
            txtAdminSSN.Text = _data.AdminSSN;

            // Activate is enabled only when GetData reached its last step.
            btnActivate.Enabled = _data.SettingsOK; 

        }

        public void GetData()
        {
            // Reset first so every early return below leaves the Activate button disabled.
            _data.SettingsOK = false; 

            if (_sfmController.WasSFMAlreadyActivated())
            {
                _data.Error = Main.Properties.Resources.frmActivateSFM_SFMAlreadyActivated;
                return;
            }

            DataSet  data = _sfmController.GetActivationData();

            // Exactly one Business row is required; zero or several rows each record their own
            // error text and stop loading.
            if (data.Tables["Business"].Rows.Count == 0)
            {
                _data.Error = Main.Properties.Resources.frmActivateSFM_NoSFMBusiness;
                return;
            }
            
            if(data.Tables["Business"].Rows.Count > 1)
            {
                _data.Error = Main.Properties.Resources.frmActivateSFM_TooManySFMBusiness;
                return;
            }

            DataRow row = data.Tables["Business"].Rows[0];

            _data.ActorId = Convert.ToInt32(row["ActorId"]);
            _data.BusinessName = Convert.ToString(row["DisplayedName"]);
            _data.OrgNo = Convert.ToString(row["OrgNo"]);
            _data.Address1 = Convert.ToString(row["Address1"]);
            _data.Address2 = Convert.ToString(row["Address2"]);
            _data.PostalCode = Convert.ToString(row["PostalCode"]);
            _data.City = Convert.ToString(row["City"]);
            _data.Phone = Convert.ToString(row["Work"]);
            _data.Email = Convert.ToString(row["Email"]);
            // The HER-ID value is read from the EmailExtranet column.
            _data.HerID = Convert.ToString(row["EmailExtranet"]);
            // URL and order id come from the first ExternalService row.
            _data.Url = Convert.ToString(data.Tables["ExternalService"].Rows[0]["URL"]);
            _data.SfmID = Convert.ToString(data.Tables["ExternalService"].Rows[0]["ExternalOrderId"]);

            // Admin fields are filled only when exactly one User row exists; otherwise they stay
            // null and the check below leaves SettingsOK false.
            if (data.Tables["User"].Rows.Count == 1)
            {
                _data.AdminUserId = Convert.ToInt32(data.Tables["User"].Rows[0]["UserID"]);
                _data.AdminName = Convert.ToString(data.Tables["User"].Rows[0]["FullName"]);
                _data.AdminSSN = FormatSSN(Convert.ToString(data.Tables["User"].Rows[0]["PersonalIdentityNumber"]));
            }

            // HealthID shows either the OK marker or the settings' error text.
            SfmController.SFMSettings settings = _sfmController.GetSettings(null);

            if (settings.SettingsOK)
            {
                _data.HealthID = HealthIdOK;
            }
            else
            {
                _data.HealthID = settings.HealthIdError;  
            }

            // Address2 and HerID are not required here, while the admin fields are; a non-empty
            // HealthIdError also blocks activation even when HealthID has text.
            if (string.IsNullOrEmpty(_data.BusinessName) ||
                string.IsNullOrEmpty(_data.OrgNo) ||
                string.IsNullOrEmpty(_data.Address1) ||
                string.IsNullOrEmpty(_data.PostalCode) ||
                string.IsNullOrEmpty(_data.City) ||
                string.IsNullOrEmpty(_data.Phone) ||
                string.IsNullOrEmpty(_data.Email) ||
                string.IsNullOrEmpty(_data.HealthID) ||
                string.IsNullOrEmpty(_data.Url) ||
                string.IsNullOrEmpty(_data.SfmID) ||
                string.IsNullOrEmpty(_data.AdminName) ||
                string.IsNullOrEmpty(_data.AdminSSN) ||
                !string.IsNullOrEmpty(settings.HealthIdError))

            {
                // At least one value is missing, exit here.
                return;
            }
            
            _data.SettingsOK = true;
        }

        private void btnActivate_Click(object sender, EventArgs e)
        {
            // Fields are checked again at click time with CheckData's own list before anything is
            // changed.
            if (CheckData())
            {
                string message = string.Format(Main.Properties.Resources.frmActivateSFM_ConfirmationQuestion,
                                               _data.BusinessName, _data.AdminName, _data.AdminSSN);
                
                if (UserMessage.ShowQuestion(message) == DialogResult.Yes)
                {
                    // Both buttons are disabled during activation; only Close is re-enabled
                    // afterwards, so Activate cannot be run twice from this dialog.
                    btnActivate.Enabled = false ;
                    btnClose.Enabled = false;
                    
                    _opusGlobal.ActivateSFM();
                    // When the controller does not report active after the global step, neither
                    // the success nor the failure message is shown and only Close is re-enabled.
                    if(_sfmController.IsActive())
                    {

                        // On success the steps run in order: FM use is switched off, FM is
                        // deactivated, the admin user is stored with the formatted SSN, then
                        // success is reported.
                        if (_sfmController.ActivateSFM(_data.ActorId))
                        {
                            //Prevent the use of FM authorities, when SFM Active
                            OPUS.BusinessLogic.Const.General.UseFM = false;

                            //Deactivate FM when SFM Active
                            _sfmController.DeactivateFM();      
        
                            _sfmController.UpdateFirstAdminPerson(_data.AdminUserId, _data.AdminSSN, _data.AdminName);

                            UserMessage.ShowInformation(Main.Properties.Resources.frmActivateSFM_ActivationSuccess);
                        }
                        else
                        {
                            UserMessage.ShowWarning(Main.Properties.Resources.frmActivateSFM_ActivationFail);
                        }
                    }

                    btnClose.Enabled = true;
                    
                }
            }
            else
            {
                UserMessage.ShowWarning(Main.Properties.Resources.frmActivateSFM_MissingData);
            }
        }

        /// <summary>
        /// Requires HealthID to equal the OK marker and HerID to be set; unlike GetData it does not
        /// check Url or the admin fields, and Address2 is optional in both.
        /// </summary>
        private bool CheckData()
        {
            if (string.IsNullOrEmpty(_data.BusinessName) ||
                string.IsNullOrEmpty(_data.OrgNo) ||
                string.IsNullOrEmpty(_data.Address1) ||
                string.IsNullOrEmpty(_data.PostalCode) ||
                string.IsNullOrEmpty(_data.City) ||
                string.IsNullOrEmpty(_data.Phone) ||
                string.IsNullOrEmpty(_data.Email) ||
                _data.HealthID != HealthIdOK ||
                string.IsNullOrEmpty(_data.HerID) ||
                string.IsNullOrEmpty(_data.SfmID))
            {
                return false;
            }

            return true;

        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close ();
        }

        /// <summary>
        /// Keeps characters 0–1 as day, 3–4 as month, 8–9 as century and everything from index 11
        /// on as extra, dropping the rest. For "01.02.1990 12345" it returns "010290" followed by
        /// "12345". Null or empty gives an empty string; non-empty input shorter than 10 characters
        /// makes Substring throw.
        /// </summary>
        private string FormatSSN(string ssn)
        {
            if (string.IsNullOrEmpty(ssn))
            {
                return "";
            }

            string day = "";
            string month = ""; 
            string extra = "";

            string century = "";
            
            if (ssn.Length > 0)
            {
                day = ssn.Substring(0, 2);
                month = ssn.Substring(3, 2);
                century = ssn.Substring(8, 2);

                if (ssn.Length > 10)
                {
                    // Runs only past 10 characters; at exactly 11 characters it yields an empty
                    // string.
                    extra = ssn.Substring(11, ssn.Length - 11);
                }
            }

            return day + month + century + extra; 
        }

        /// <summary>
        /// Container for designer components, released in Dispose.
        /// </summary>
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// Disposes the designer components only on an explicit dispose, then lets the base form
        /// release its controls.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout: every text box is read-only and out of the tab order, and btnActivate
        /// starts disabled until DisplayData enables it. Label texts set here are replaced by
        /// Translate where it covers them.
        /// </summary>
        private void InitializeComponent()
        {
            this.txtAdminSSN = new OPUS.UI.General.OpusTextBox();
            this.txtAdminName = new OPUS.UI.General.OpusTextBox();
            this.lblAdminSSN = new OPUS.UI.General.OpusLabel();
            this.lblAdminName = new OPUS.UI.General.OpusLabel();
            this.lblAdminUser = new OPUS.UI.General.OpusLabel();
            this.lblHealthIDTitle = new OPUS.UI.General.OpusLabel();
            this.txtURL = new OPUS.UI.General.OpusTextBox();
            this.opusLabel1 = new OPUS.UI.General.OpusLabel();
            this.lblExternalService = new OPUS.UI.General.OpusLabel();
            this.lblClinic = new OPUS.UI.General.OpusLabel();
            this.txtHealthID = new OPUS.UI.General.OpusTextBox();
            this.lblHealthID = new OPUS.UI.General.OpusLabel();
            this.txtCity = new OPUS.UI.General.OpusTextBox();
            this.txtSfmID = new OPUS.UI.General.OpusTextBox();
            this.txtEmail = new OPUS.UI.General.OpusTextBox();
            this.txtPhone = new OPUS.UI.General.OpusTextBox();
            this.txtPostalCode = new OPUS.UI.General.OpusTextBox();
            this.txtAddress2 = new OPUS.UI.General.OpusTextBox();
            this.txtAddress1 = new OPUS.UI.General.OpusTextBox();
            this.txtOrgNo = new OPUS.UI.General.OpusTextBox();
            this.txtBusinessName = new OPUS.UI.General.OpusTextBox();
            this.lblSfmID = new OPUS.UI.General.OpusLabel();
            this.lblAddress2 = new OPUS.UI.General.OpusLabel();
            this.lblEmail = new OPUS.UI.General.OpusLabel();
            this.lblPostalCode = new OPUS.UI.General.OpusLabel();
            this.lblAddress1 = new OPUS.UI.General.OpusLabel();
            this.lblPhone = new OPUS.UI.General.OpusLabel();
            this.lblCity = new OPUS.UI.General.OpusLabel();
            this.lblOrgNo = new OPUS.UI.General.OpusLabel();
            this.btnClose = new OPUS.UI.General.OpusButton();
            this.lblBusinessName = new OPUS.UI.General.OpusLabel();
            this.btnActivate = new OPUS.UI.General.OpusButton();
            this.txtHerID = new OPUS.UI.General.OpusTextBox();
            this.lblHerID = new OPUS.UI.General.OpusLabel();
            this.SuspendLayout();
            // 
            // txtAdminSSN
            // 
            this.txtAdminSSN.Location = new System.Drawing.Point(99, 421);
            this.txtAdminSSN.Name = "txtAdminSSN";
            this.txtAdminSSN.ReadOnly = true;
            this.txtAdminSSN.Size = new System.Drawing.Size(231, 20);
            this.txtAdminSSN.TabIndex = 31;
            this.txtAdminSSN.TabStop = false;
            // 
            // txtAdminName
            // 
            this.txtAdminName.Location = new System.Drawing.Point(99, 395);
            this.txtAdminName.Name = "txtAdminName";
            this.txtAdminName.ReadOnly = true;
            this.txtAdminName.Size = new System.Drawing.Size(231, 20);
            this.txtAdminName.TabIndex = 30;
            this.txtAdminName.TabStop = false;
            // 
            // lblAdminSSN
            // 
            this.lblAdminSSN.AutoSize = true;
            this.lblAdminSSN.BorderColor = System.Drawing.Color.Black;
            this.lblAdminSSN.BorderWidth = 1;
            this.lblAdminSSN.Location = new System.Drawing.Point(12, 424);
            this.lblAdminSSN.Name = "lblAdminSSN";
            this.lblAdminSSN.Size = new System.Drawing.Size(32, 13);
            this.lblAdminSSN.TabIndex = 29;
            this.lblAdminSSN.Text = "SSN:";
            // 
            // lblAdminName
            // 
            this.lblAdminName.AutoSize = true;
            this.lblAdminName.BorderColor = System.Drawing.Color.Black;
            this.lblAdminName.BorderWidth = 1;
            this.lblAdminName.Location = new System.Drawing.Point(12, 398);
            this.lblAdminName.Name = "lblAdminName";
            this.lblAdminName.Size = new System.Drawing.Size(38, 13);
            this.lblAdminName.TabIndex = 28;
            this.lblAdminName.Text = "Name:";
            // 
            // lblAdminUser
            // 
            this.lblAdminUser.AutoSize = true;
            this.lblAdminUser.BorderColor = System.Drawing.Color.Black;
            this.lblAdminUser.BorderWidth = 1;
            this.lblAdminUser.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblAdminUser.Location = new System.Drawing.Point(8, 372);
            this.lblAdminUser.Name = "lblAdminUser";
            this.lblAdminUser.Size = new System.Drawing.Size(69, 13);
            this.lblAdminUser.TabIndex = 27;
            this.lblAdminUser.Text = "SFM admin";
            // 
            // lblHealthIDTitle
            // 
            this.lblHealthIDTitle.AutoSize = true;
            this.lblHealthIDTitle.BorderColor = System.Drawing.Color.Black;
            this.lblHealthIDTitle.BorderWidth = 1;
            this.lblHealthIDTitle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblHealthIDTitle.Location = new System.Drawing.Point(8, 320);
            this.lblHealthIDTitle.Name = "lblHealthIDTitle";
            this.lblHealthIDTitle.Size = new System.Drawing.Size(57, 13);
            this.lblHealthIDTitle.TabIndex = 26;
            this.lblHealthIDTitle.Text = "HealthID";
            // 
            // txtURL
            // 
            this.txtURL.Location = new System.Drawing.Point(99, 265);
            this.txtURL.Name = "txtURL";
            this.txtURL.ReadOnly = true;
            this.txtURL.Size = new System.Drawing.Size(231, 20);
            this.txtURL.TabIndex = 25;
            this.txtURL.TabStop = false;
            // 
            // opusLabel1
            // 
            this.opusLabel1.AutoSize = true;
            this.opusLabel1.BorderColor = System.Drawing.Color.Black;
            this.opusLabel1.BorderWidth = 1;
            this.opusLabel1.Location = new System.Drawing.Point(12, 268);
            this.opusLabel1.Name = "opusLabel1";
            this.opusLabel1.Size = new System.Drawing.Size(23, 13);
            this.opusLabel1.TabIndex = 24;
            this.opusLabel1.Text = "Url:";
            // 
            // lblExternalService
            // 
            this.lblExternalService.AutoSize = true;
            this.lblExternalService.BorderColor = System.Drawing.Color.Black;
            this.lblExternalService.BorderWidth = 1;
            this.lblExternalService.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblExternalService.Location = new System.Drawing.Point(8, 242);
            this.lblExternalService.Name = "lblExternalService";
            this.lblExternalService.Size = new System.Drawing.Size(98, 13);
            this.lblExternalService.TabIndex = 23;
            this.lblExternalService.Text = "External service";
            // 
            // lblClinic
            // 
            this.lblClinic.AutoSize = true;
            this.lblClinic.BorderColor = System.Drawing.Color.Black;
            this.lblClinic.BorderWidth = 1;
            this.lblClinic.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblClinic.Location = new System.Drawing.Point(8, 8);
            this.lblClinic.Name = "lblClinic";
            this.lblClinic.Size = new System.Drawing.Size(38, 13);
            this.lblClinic.TabIndex = 22;
            this.lblClinic.Text = "Clinic";
            // 
            // txtHealthID
            // 
            this.txtHealthID.Location = new System.Drawing.Point(99, 343);
            this.txtHealthID.Name = "txtHealthID";
            this.txtHealthID.ReadOnly = true;
            this.txtHealthID.Size = new System.Drawing.Size(231, 20);
            this.txtHealthID.TabIndex = 21;
            this.txtHealthID.TabStop = false;
            // 
            // lblHealthID
            // 
            this.lblHealthID.AutoSize = true;
            this.lblHealthID.BorderColor = System.Drawing.Color.Black;
            this.lblHealthID.BorderWidth = 1;
            this.lblHealthID.Location = new System.Drawing.Point(12, 346);
            this.lblHealthID.Name = "lblHealthID";
            this.lblHealthID.Size = new System.Drawing.Size(48, 13);
            this.lblHealthID.TabIndex = 20;
            this.lblHealthID.Text = "HelseID:";
            // 
            // txtCity
            // 
            this.txtCity.Location = new System.Drawing.Point(200, 135);
            this.txtCity.Name = "txtCity";
            this.txtCity.ReadOnly = true;
            this.txtCity.Size = new System.Drawing.Size(130, 20);
            this.txtCity.TabIndex = 19;
            this.txtCity.TabStop = false;
            // 
            // txtSfmID
            // 
            this.txtSfmID.Location = new System.Drawing.Point(99, 291);
            this.txtSfmID.Name = "txtSfmID";
            this.txtSfmID.ReadOnly = true;
            this.txtSfmID.Size = new System.Drawing.Size(231, 20);
            this.txtSfmID.TabIndex = 18;
            this.txtSfmID.TabStop = false;
            // 
            // txtEmail
            // 
            this.txtEmail.Location = new System.Drawing.Point(99, 187);
            this.txtEmail.Name = "txtEmail";
            this.txtEmail.ReadOnly = true;
            this.txtEmail.Size = new System.Drawing.Size(231, 20);
            this.txtEmail.TabIndex = 17;
            this.txtEmail.TabStop = false;
            // 
            // txtPhone
            // 
            this.txtPhone.Location = new System.Drawing.Point(99, 161);
            this.txtPhone.Name = "txtPhone";
            this.txtPhone.ReadOnly = true;
            this.txtPhone.Size = new System.Drawing.Size(231, 20);
            this.txtPhone.TabIndex = 16;
            this.txtPhone.TabStop = false;
            // 
            // txtPostalCode
            // 
            this.txtPostalCode.Location = new System.Drawing.Point(99, 135);
            this.txtPostalCode.Name = "txtPostalCode";
            this.txtPostalCode.ReadOnly = true;
            this.txtPostalCode.Size = new System.Drawing.Size(42, 20);
            this.txtPostalCode.TabIndex = 15;
            this.txtPostalCode.TabStop = false;
            // 
            // txtAddress2
            // 
            this.txtAddress2.Location = new System.Drawing.Point(99, 109);
            this.txtAddress2.Name = "txtAddress2";
            this.txtAddress2.ReadOnly = true;
            this.txtAddress2.Size = new System.Drawing.Size(231, 20);
            this.txtAddress2.TabIndex = 14;
            this.txtAddress2.TabStop = false;
            // 
            // txtAddress1
            // 
            this.txtAddress1.Location = new System.Drawing.Point(99, 83);
            this.txtAddress1.Name = "txtAddress1";
            this.txtAddress1.ReadOnly = true;
            this.txtAddress1.Size = new System.Drawing.Size(231, 20);
            this.txtAddress1.TabIndex = 13;
            this.txtAddress1.TabStop = false;
            // 
            // txtOrgNo
            // 
            this.txtOrgNo.Location = new System.Drawing.Point(99, 57);
            this.txtOrgNo.Name = "txtOrgNo";
            this.txtOrgNo.ReadOnly = true;
            this.txtOrgNo.Size = new System.Drawing.Size(231, 20);
            this.txtOrgNo.TabIndex = 12;
            this.txtOrgNo.TabStop = false;
            // 
            // txtBusinessName
            // 
            this.txtBusinessName.Location = new System.Drawing.Point(99, 31);
            this.txtBusinessName.Name = "txtBusinessName";
            this.txtBusinessName.ReadOnly = true;
            this.txtBusinessName.Size = new System.Drawing.Size(231, 20);
            this.txtBusinessName.TabIndex = 11;
            this.txtBusinessName.TabStop = false;
            // 
            // lblSfmID
            // 
            this.lblSfmID.AutoSize = true;
            this.lblSfmID.BorderColor = System.Drawing.Color.Black;
            this.lblSfmID.BorderWidth = 1;
            this.lblSfmID.Location = new System.Drawing.Point(12, 294);
            this.lblSfmID.Name = "lblSfmID";
            this.lblSfmID.Size = new System.Drawing.Size(46, 13);
            this.lblSfmID.TabIndex = 10;
            this.lblSfmID.Text = "SFM-ID:";
            // 
            // lblAddress2
            // 
            this.lblAddress2.AutoSize = true;
            this.lblAddress2.BorderColor = System.Drawing.Color.Black;
            this.lblAddress2.BorderWidth = 1;
            this.lblAddress2.Location = new System.Drawing.Point(12, 112);
            this.lblAddress2.Name = "lblAddress2";
            this.lblAddress2.Size = new System.Drawing.Size(57, 13);
            this.lblAddress2.TabIndex = 9;
            this.lblAddress2.Text = "Address 2:";
            // 
            // lblEmail
            // 
            this.lblEmail.AutoSize = true;
            this.lblEmail.BorderColor = System.Drawing.Color.Black;
            this.lblEmail.BorderWidth = 1;
            this.lblEmail.Location = new System.Drawing.Point(12, 190);
            this.lblEmail.Name = "lblEmail";
            this.lblEmail.Size = new System.Drawing.Size(35, 13);
            this.lblEmail.TabIndex = 8;
            this.lblEmail.Text = "Email:";
            // 
            // lblPostalCode
            // 
            this.lblPostalCode.AutoSize = true;
            this.lblPostalCode.BorderColor = System.Drawing.Color.Black;
            this.lblPostalCode.BorderWidth = 1;
            this.lblPostalCode.Location = new System.Drawing.Point(12, 138);
            this.lblPostalCode.Name = "lblPostalCode";
            this.lblPostalCode.Size = new System.Drawing.Size(66, 13);
            this.lblPostalCode.TabIndex = 7;
            this.lblPostalCode.Text = "Postal code:";
            // 
            // lblAddress1
            // 
            this.lblAddress1.AutoSize = true;
            this.lblAddress1.BorderColor = System.Drawing.Color.Black;
            this.lblAddress1.BorderWidth = 1;
            this.lblAddress1.Location = new System.Drawing.Point(12, 86);
            this.lblAddress1.Name = "lblAddress1";
            this.lblAddress1.Size = new System.Drawing.Size(57, 13);
            this.lblAddress1.TabIndex = 6;
            this.lblAddress1.Text = "Address 1:";
            // 
            // lblPhone
            // 
            this.lblPhone.AutoSize = true;
            this.lblPhone.BorderColor = System.Drawing.Color.Black;
            this.lblPhone.BorderWidth = 1;
            this.lblPhone.Location = new System.Drawing.Point(12, 164);
            this.lblPhone.Name = "lblPhone";
            this.lblPhone.Size = new System.Drawing.Size(41, 13);
            this.lblPhone.TabIndex = 5;
            this.lblPhone.Text = "Phone:";
            // 
            // lblCity
            // 
            this.lblCity.AutoSize = true;
            this.lblCity.BorderColor = System.Drawing.Color.Black;
            this.lblCity.BorderWidth = 1;
            this.lblCity.Location = new System.Drawing.Point(145, 138);
            this.lblCity.Name = "lblCity";
            this.lblCity.Size = new System.Drawing.Size(27, 13);
            this.lblCity.TabIndex = 4;
            this.lblCity.Text = "City:";
            // 
            // lblOrgNo
            // 
            this.lblOrgNo.AutoSize = true;
            this.lblOrgNo.BorderColor = System.Drawing.Color.Black;
            this.lblOrgNo.BorderWidth = 1;
            this.lblOrgNo.Location = new System.Drawing.Point(12, 60);
            this.lblOrgNo.Name = "lblOrgNo";
            this.lblOrgNo.Size = new System.Drawing.Size(42, 13);
            this.lblOrgNo.TabIndex = 3;
            this.lblOrgNo.Text = "Org no:";
            // 
            // btnClose
            // 
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(255, 450);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 23);
            this.btnClose.TabIndex = 1;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // lblBusinessName
            // 
            this.lblBusinessName.AutoSize = true;
            this.lblBusinessName.BorderColor = System.Drawing.Color.Black;
            this.lblBusinessName.BorderWidth = 1;
            this.lblBusinessName.Location = new System.Drawing.Point(12, 34);
            this.lblBusinessName.Name = "lblBusinessName";
            this.lblBusinessName.Size = new System.Drawing.Size(81, 13);
            this.lblBusinessName.TabIndex = 1;
            this.lblBusinessName.Text = "Business name:";
            // 
            // btnActivate
            // 
            this.btnActivate.DockingControl = null;
            this.btnActivate.Enabled = false;
            this.btnActivate.Location = new System.Drawing.Point(171, 450);
            this.btnActivate.Name = "btnActivate";
            this.btnActivate.Size = new System.Drawing.Size(75, 23);
            this.btnActivate.TabIndex = 10;
            this.btnActivate.Text = "Activate";
            this.btnActivate.UseVisualStyleBackColor = true;
            this.btnActivate.Click += new System.EventHandler(this.btnActivate_Click);
            // 
            // txtHerID
            // 
            this.txtHerID.Location = new System.Drawing.Point(99, 213);
            this.txtHerID.Name = "txtHerID";
            this.txtHerID.ReadOnly = true;
            this.txtHerID.Size = new System.Drawing.Size(231, 20);
            this.txtHerID.TabIndex = 33;
            this.txtHerID.TabStop = false;
            // 
            // lblHerID
            // 
            this.lblHerID.AutoSize = true;
            this.lblHerID.BorderColor = System.Drawing.Color.Black;
            this.lblHerID.BorderWidth = 1;
            this.lblHerID.Location = new System.Drawing.Point(12, 216);
            this.lblHerID.Name = "lblHerID";
            this.lblHerID.Size = new System.Drawing.Size(47, 13);
            this.lblHerID.TabIndex = 32;
            this.lblHerID.Text = "HER-ID:";
            // 
            // frmActivateSFM
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(338, 484);
            this.Controls.Add(this.txtHerID);
            this.Controls.Add(this.lblHerID);
            this.Controls.Add(this.txtAdminSSN);
            this.Controls.Add(this.txtAdminName);
            this.Controls.Add(this.lblAdminSSN);
            this.Controls.Add(this.lblAdminName);
            this.Controls.Add(this.lblAdminUser);
            this.Controls.Add(this.lblHealthIDTitle);
            this.Controls.Add(this.txtURL);
            this.Controls.Add(this.opusLabel1);
            this.Controls.Add(this.lblExternalService);
            this.Controls.Add(this.lblClinic);
            this.Controls.Add(this.txtHealthID);
            this.Controls.Add(this.lblHealthID);
            this.Controls.Add(this.txtCity);
            this.Controls.Add(this.txtSfmID);
            this.Controls.Add(this.txtEmail);
            this.Controls.Add(this.txtPhone);
            this.Controls.Add(this.txtPostalCode);
            this.Controls.Add(this.txtAddress2);
            this.Controls.Add(this.txtAddress1);
            this.Controls.Add(this.txtOrgNo);
            this.Controls.Add(this.txtBusinessName);
            this.Controls.Add(this.lblSfmID);
            this.Controls.Add(this.lblAddress2);
            this.Controls.Add(this.lblEmail);
            this.Controls.Add(this.lblPostalCode);
            this.Controls.Add(this.lblAddress1);
            this.Controls.Add(this.lblPhone);
            this.Controls.Add(this.lblCity);
            this.Controls.Add(this.lblOrgNo);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.lblBusinessName);
            this.Controls.Add(this.btnActivate);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmActivateSFM";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Activate SFM";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        /// <summary>
        /// Controls created in InitializeComponent; Translate and DisplayData write their texts.
        /// </summary>
        private OPUS.UI.General.OpusButton btnActivate;
        private OPUS.UI.General.OpusLabel lblBusinessName;
        private OPUS.UI.General.OpusButton btnClose;
        private OPUS.UI.General.OpusLabel lblOrgNo;
        private OPUS.UI.General.OpusLabel lblCity;
        private OPUS.UI.General.OpusLabel lblPhone;
        private OPUS.UI.General.OpusLabel lblAddress1;
        private OPUS.UI.General.OpusLabel lblPostalCode;
        private OPUS.UI.General.OpusLabel lblEmail;
        private OPUS.UI.General.OpusLabel lblAddress2;
        private OPUS.UI.General.OpusLabel lblSfmID;
        private OPUS.UI.General.OpusTextBox txtBusinessName;
        private OPUS.UI.General.OpusTextBox txtOrgNo;
        private OPUS.UI.General.OpusTextBox txtAddress1;
        private OPUS.UI.General.OpusTextBox txtAddress2;
        private OPUS.UI.General.OpusTextBox txtPostalCode;
        private OPUS.UI.General.OpusTextBox txtPhone;
        private OPUS.UI.General.OpusTextBox txtEmail;
        private OPUS.UI.General.OpusTextBox txtSfmID;
        private OPUS.UI.General.OpusTextBox txtCity;
        private OPUS.UI.General.OpusTextBox txtHealthID;
        private OPUS.UI.General.OpusLabel lblHealthID;
        private OPUS.UI.General.OpusLabel lblClinic;
        private OPUS.UI.General.OpusLabel lblExternalService;
        private OPUS.UI.General.OpusTextBox txtURL;
        private OPUS.UI.General.OpusLabel opusLabel1;
        private OPUS.UI.General.OpusLabel lblHealthIDTitle;
        private OPUS.UI.General.OpusLabel lblAdminUser;
        private OPUS.UI.General.OpusTextBox txtAdminSSN;
        private OPUS.UI.General.OpusTextBox txtAdminName;
        private OPUS.UI.General.OpusLabel lblAdminSSN;
        private OPUS.UI.General.OpusLabel lblAdminName;
        private OPUS.UI.General.OpusTextBox txtHerID;
        private OPUS.UI.General.OpusLabel lblHerID;
    }
}
