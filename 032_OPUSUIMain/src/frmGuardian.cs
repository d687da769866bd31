/*
 * Guardian variant of the frmMainActor edit form. Its designer code only moves, reorders and hides
 * inherited controls and sets validation options on them. The constructor localizes the title, and
 * on load the form focuses first name and disables the New button.
 */
using System;
using System.Windows.Forms;
using System.Diagnostics;
using OPUS.UI;

namespace OPUS.UI.Main
{
    public class frmGuardian : frmMainActor
    {

        public frmGuardian()
        {
            InitializeComponent();
            Translate();
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).BeginInit();
            this.opusGroupBox5.SuspendLayout();
            this.panelOther.SuspendLayout();
            this.grpAddress.SuspendLayout();
            this.grbHeader.SuspendLayout();
            this.grbPicture.SuspendLayout();
            this.fraDetails.SuspendLayout();
            this.grbStatus.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // Frame3
            // 
            this.Frame3.Location = new System.Drawing.Point(779, 6);
            // 
            // txtNotes
            // 
            this.errorProvider.SetAllowEmpty(this.txtNotes, true);
            this.errorProvider.SetFieldType(this.txtNotes, OPUS.UI.General.FieldType.Notempty);
            this.txtNotes.Location = new System.Drawing.Point(26, 479);
            this.errorProvider.SetMaxSize(this.txtNotes, 0);
            this.errorProvider.SetMinSize(this.txtNotes, 0);
            this.txtNotes.Size = new System.Drawing.Size(364, 117);
            this.txtNotes.TabIndex = 23;
            // 
            // txtFirstName
            // 
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.Notempty);
            this.txtFirstName.Location = new System.Drawing.Point(111, 39);
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            this.txtFirstName.TabIndex = 1;
            // 
            // txtLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.Notempty);
            this.txtLastName.Location = new System.Drawing.Point(111, 17);
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            this.txtLastName.TabIndex = 0;
            // 
            // cboSex
            // 
            this.errorProvider.SetAllowEmpty(this.cboSex, true);
            this.errorProvider.SetFieldType(this.cboSex, OPUS.UI.General.FieldType.Notempty);
            this.cboSex.Location = new System.Drawing.Point(111, 86);
            this.errorProvider.SetMaxSize(this.cboSex, 0);
            this.errorProvider.SetMinSize(this.cboSex, 0);
            this.cboSex.TabIndex = 3;
            // 
            // lblSex
            // 
            this.lblSex.Location = new System.Drawing.Point(16, 90);
            // 
            // lblMainActoralNo
            // 
            this.lblMainActoralNo.Location = new System.Drawing.Point(16, 66);
            this.lblMainActoralNo.Size = new System.Drawing.Size(109, 16);
            // 
            // lblFirstName
            // 
            this.lblFirstName.Location = new System.Drawing.Point(16, 42);
            // 
            // lblLastName
            // 
            this.lblLastName.Location = new System.Drawing.Point(16, 20);
            // 
            // lblLine1
            // 
            this.lblLine1.Location = new System.Drawing.Point(10, 80);
            this.lblLine1.Size = new System.Drawing.Size(468, 3);
            this.lblLine1.Visible = false;
            // 
            // buttonPanel1
            // 
            this.buttonPanel1.Location = new System.Drawing.Point(411, 573);
            this.buttonPanel1.Size = new System.Drawing.Size(494, 31);
            // 
            // opusGroupBox1
            // 
            this.opusGroupBox1.Location = new System.Drawing.Point(6, 397);
            this.opusGroupBox1.Size = new System.Drawing.Size(400, 136);
            this.opusGroupBox1.TabIndex = 26;
            // 
            // opusLabel2
            // 
            this.opusLabel2.Location = new System.Drawing.Point(8, 62);
            this.opusLabel2.Size = new System.Drawing.Size(898, 2);
            // 
            // opusGroupBox5
            // 
            this.opusGroupBox5.Size = new System.Drawing.Size(400, 120);
            // 
            // cmdChangePicture
            // 
            this.cmdChangePicture.TabIndex = 26;
            // 
            // panelOther
            // 
            this.panelOther.Size = new System.Drawing.Size(483, 486);
            // 
            // grpAddress
            // 
            this.grpAddress.Location = new System.Drawing.Point(6, 127);
            this.grpAddress.TabIndex = 18;
            // 
            // txtPostalCode
            // 
            this.txtPostalCode.TabIndex = 18;
            // 
            // txtAddress1
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress1, true);
            this.errorProvider.SetFieldType(this.txtAddress1, OPUS.UI.General.FieldType.Notempty);
            this.errorProvider.SetMaxSize(this.txtAddress1, 0);
            this.errorProvider.SetMinSize(this.txtAddress1, 0);
            this.txtAddress1.TabIndex = 16;
            // 
            // txtInitials
            // 
            this.errorProvider.SetAllowEmpty(this.txtInitials, true);
            this.errorProvider.SetFieldType(this.txtInitials, OPUS.UI.General.FieldType.Notempty);
            this.txtInitials.Location = new System.Drawing.Point(340, 176);
            this.errorProvider.SetMaxSize(this.txtInitials, 0);
            this.errorProvider.SetMinSize(this.txtInitials, 0);
            this.txtInitials.TabIndex = 7;
            this.txtInitials.Visible = false;
            // 
            // txtTitle
            // 
            this.errorProvider.SetAllowEmpty(this.txtTitle, true);
            this.errorProvider.SetFieldType(this.txtTitle, OPUS.UI.General.FieldType.Notempty);
            this.txtTitle.Location = new System.Drawing.Point(111, 176);
            this.errorProvider.SetMaxSize(this.txtTitle, 0);
            this.errorProvider.SetMinSize(this.txtTitle, 0);
            this.txtTitle.TabIndex = 6;
            // 
            // lblTitle
            // 
            this.lblTitle.Location = new System.Drawing.Point(16, 177);
            // 
            // Frame4
            // 
            this.Frame4.Location = new System.Drawing.Point(648, 6);
            // 
            // lblInitials
            // 
            this.lblInitials.Location = new System.Drawing.Point(277, 176);
            this.lblInitials.Visible = false;
            // 
            // txtCompanyName
            // 
            this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
            this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.Notempty);
            this.txtCompanyName.Location = new System.Drawing.Point(111, 130);
            this.errorProvider.SetMaxSize(this.txtCompanyName, 0);
            this.errorProvider.SetMinSize(this.txtCompanyName, 0);
            this.txtCompanyName.TabIndex = 4;
            // 
            // lblCompanyName
            // 
            this.lblCompanyName.Location = new System.Drawing.Point(16, 134);
            // 
            // txtOrgNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtOrgNo, true);
            this.errorProvider.SetFieldType(this.txtOrgNo, OPUS.UI.General.FieldType.Notempty);
            this.txtOrgNo.Location = new System.Drawing.Point(111, 153);
            this.errorProvider.SetMaxSize(this.txtOrgNo, 0);
            this.errorProvider.SetMinSize(this.txtOrgNo, 0);
            this.txtOrgNo.TabIndex = 5;
            // 
            // lblOrgNo
            // 
            this.lblOrgNo.Location = new System.Drawing.Point(16, 155);
            // 
            // cmdRemovePicture
            // 
            this.cmdRemovePicture.TabIndex = 25;
            // 
            // grbHeader
            // 
            this.grbHeader.Size = new System.Drawing.Size(895, 55);
            // 
            // grbPicture
            // 
            this.grbPicture.Location = new System.Drawing.Point(352, 81);
            this.grbPicture.TabIndex = 30;
            this.grbPicture.Visible = false;
            // 
            // txtAccountNumber
            // 
            this.errorProvider.SetAllowEmpty(this.txtAccountNumber, true);
            this.errorProvider.SetFieldType(this.txtAccountNumber, OPUS.UI.General.FieldType.Notempty);
            this.errorProvider.SetMaxSize(this.txtAccountNumber, 0);
            this.errorProvider.SetMinSize(this.txtAccountNumber, 0);
            this.txtAccountNumber.TabIndex = 13;
            // 
            // optPlus
            // 
            this.optPlus.TabIndex = 15;
            this.optPlus.TabStop = false;
            this.optPlus.Visible = false;
            // 
            // optBank
            // 
            this.optBank.TabIndex = 14;
            this.optBank.TabStop = false;
            this.optBank.Visible = false;
            // 
            // opusSSN
            // 
            this.opusSSN.Location = new System.Drawing.Point(111, 62);
            this.opusSSN.TabIndex = 2;
            // 
            // txtAge
            // 
            this.errorProvider.SetAllowEmpty(this.txtAge, true);
            this.errorProvider.SetFieldType(this.txtAge, OPUS.UI.General.FieldType.Notempty);
            this.txtAge.Location = new System.Drawing.Point(340, 64);
            this.errorProvider.SetMaxSize(this.txtAge, 0);
            this.errorProvider.SetMinSize(this.txtAge, 0);
            this.txtAge.TabStop = false;
            // 
            // lblAge
            // 
            this.lblAge.Location = new System.Drawing.Point(276, 67);
            // 
            // fraDetails
            // 
            this.fraDetails.Location = new System.Drawing.Point(6, 252);
            // 
            // txtEmail
            // 
            this.errorProvider.SetAllowEmpty(this.txtEmail, true);
            this.errorProvider.SetFieldType(this.txtEmail, OPUS.UI.General.FieldType.Notempty);
            this.errorProvider.SetMaxSize(this.txtEmail, 0);
            this.errorProvider.SetMinSize(this.txtEmail, 0);
            this.txtEmail.TabIndex = 9;
            // 
            // opusPhone1
            // 
            this.opusPhone1.ShowHomeTel = true;
            this.opusPhone1.TabIndex = 8;
            // 
            // txtWorkplace
            // 
            this.errorProvider.SetAllowEmpty(this.txtWorkplace, true);
            this.errorProvider.SetFieldType(this.txtWorkplace, OPUS.UI.General.FieldType.Notempty);
            this.errorProvider.SetMaxSize(this.txtWorkplace, 0);
            this.errorProvider.SetMinSize(this.txtWorkplace, 0);
            this.txtWorkplace.TabIndex = 10;
            // 
            // txtCity
            // 
            this.errorProvider.SetAllowEmpty(this.txtCity, true);
            this.errorProvider.SetFieldType(this.txtCity, OPUS.UI.General.FieldType.Notempty);
            this.errorProvider.SetMaxSize(this.txtCity, 0);
            this.errorProvider.SetMinSize(this.txtCity, 0);
            this.txtCity.TabIndex = 19;
            this.txtCity.TabStop = false;
            // 
            // grbStatus
            // 
            this.grbStatus.Size = new System.Drawing.Size(462, 72);
            this.grbStatus.TabIndex = 28;
            this.grbStatus.Visible = false;
            // 
            // chkActive
            // 
            this.chkActive.TabIndex = 24;
            // 
            // txtAddress2
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
            this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.Notempty);
            this.errorProvider.SetMaxSize(this.txtAddress2, 0);
            this.errorProvider.SetMinSize(this.txtAddress2, 0);
            this.txtAddress2.TabIndex = 17;
            // 
            // txtMunicipalityCode
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipalityCode, true);
            this.errorProvider.SetFieldType(this.txtMunicipalityCode, OPUS.UI.General.FieldType.Notempty);
            this.errorProvider.SetMaxSize(this.txtMunicipalityCode, 0);
            this.errorProvider.SetMinSize(this.txtMunicipalityCode, 0);
            this.txtMunicipalityCode.TabIndex = 20;
            this.txtMunicipalityCode.TabStop = false;
            // 
            // chkAddressDiffer
            // 
            this.chkAddressDiffer.TabIndex = 22;
            this.chkAddressDiffer.TabStop = false;
            // 
            // txtMunicipality
            // 
            this.errorProvider.SetAllowEmpty(this.txtMunicipality, true);
            this.errorProvider.SetFieldType(this.txtMunicipality, OPUS.UI.General.FieldType.Notempty);
            this.errorProvider.SetMaxSize(this.txtMunicipality, 0);
            this.errorProvider.SetMinSize(this.txtMunicipality, 0);
            this.txtMunicipality.TabIndex = 21;
            this.txtMunicipality.TabStop = false;
            // 
            // frmGuardian
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(910, 608);
            this.Location = new System.Drawing.Point(10, 10);
            this.Name = "frmGuardian";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Load += new System.EventHandler(this.frmGuardian_Load);
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.opusPictureBox1)).EndInit();
            this.opusGroupBox5.ResumeLayout(false);
            this.opusGroupBox5.PerformLayout();
            this.panelOther.ResumeLayout(false);
            this.grpAddress.ResumeLayout(false);
            this.grpAddress.PerformLayout();
            this.grbHeader.ResumeLayout(false);
            this.grbPicture.ResumeLayout(false);
            this.fraDetails.ResumeLayout(false);
            this.fraDetails.PerformLayout();
            this.grbStatus.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion

        private void frmGuardian_Load(object sender, EventArgs e)
        {
         this.txtFirstName.Focus();
         this.buttonPanel1.New_Button.Enabled = false;
        }

        #region Translate
        public void Translate()
        {
            try
            {
                this.Text = OPUS.UI.Main.Properties.Resources.frmGuardian_Text;
            }
            catch (Exception ex)
            {
                // A failed lookup is only traced, and the title keeps its inherited value.
                System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
            }
        }
        #endregion
    }
}
