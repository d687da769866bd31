/*
 * Modal dialog that collects a new last name and whether the change corrects a registration error
 * or records a new family name. ShowDialog reads both values back from the controls after the form
 * closes. The OK handler refuses to close while the trimmed name is empty. The info label text
 * follows whichever option was checked last.
 */
using System;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{    public class frmChangeLastName : frmBase
    {
        private System.ComponentModel.IContainer components;
        private OPUS.UI.General.OpusLabel lblName;
        private OPUS.UI.Components.FirstLetterUpperCaseTextBox txtName;
        private OPUS.UI.General.OpusGroupBox groupBox1;
        private OPUS.UI.General.OpusRadioButton optRegistrationError;
        private OPUS.UI.General.OpusRadioButton optNewFamilyName;
        private OPUS.UI.General.OpusLabel lblInfo;
        private OPUS.UI.General.OpusButton cmdOK;
        private OPUS.UI.General.OpusButton cmdCancel;

        // ---------------------------------------------------------------------------------
        public frmChangeLastName()
        {
            InitializeComponent();
            Translate();
        }

        // ---------------------------------------------------------------------------------
        public System.Windows.Forms.DialogResult ShowDialog(ref string lastName, ref short status)
        {
            // Denne metode kan benyttes til at præsentere forskullet på:
            //
            // - navn
            // - ændring status (ny slægtsnavn eller rettelse)


            base.ShowDialog();

            // Name and status are written back whatever the dialog result, so a caller must check
            // the returned DialogResult before using them.
            lastName = this.txtName.Text.Trim();
            // Status 1 means new family name; 0 means registration error, the option checked by
            // default.
            if (this.optNewFamilyName.Checked == true) { status = 1; }
            else { status = 0; }

            return DialogResult;
        }

        // ---------------------------------------------------------------------------------
        private void Translate()
        {
            lblName.Text = Resources.frmChangeLastName_lblName_Text;
            groupBox1.Text = Resources.frmChangeLastName_groupBox1_Text;
            optRegistrationError.Text = Resources.frmChangeLastName_optRegistrationError_Text;
            optNewFamilyName.Text = Resources.frmChangeLastName_optNewFamilyName_Text;
            cmdOK.Text = General.Properties.Resources.cmdOK_Text;
            cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;
            this.Text = Resources.frmChangeLastName_Text_Text;
            // Starts with the registration-error text because that option is checked initially.
            lblInfo.Text = Resources.frmChangeLastName_optRegistrationError_InfoText;
        }

        // ---------------------------------------------------------------------------------
        private void cmdCancel_Click(object sender, System.EventArgs e)
        {
            DialogResult = System.Windows.Forms.DialogResult.Cancel;
        }

        // ---------------------------------------------------------------------------------
        private void cmdOK_Click(object sender, System.EventArgs e)
        {
            // A name of only spaces counts as empty and keeps the dialog open after the warning.
            if (txtName.Text.Trim() != "")
            {
                // Setting DialogResult on a modal form closes it.
                DialogResult = System.Windows.Forms.DialogResult.OK;
            }
            else
            {
                UserMessage.ShowWarning(Resources.frmChangeLastName_errMsg_NoNameEntered);
            }
        }

        // ---------------------------------------------------------------------------------
        private void optNewFamilyName_CheckedChanged(object sender, System.EventArgs e)
        {
            lblInfo.Text = Resources.frmChangeLastName_optNewFamilyName_InfoText;
        }

        // ---------------------------------------------------------------------------------
        private void optRegistrationError_CheckedChanged(object sender, System.EventArgs e)
        {
            lblInfo.Text = Resources.frmChangeLastName_optRegistrationError_InfoText;
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Releases the container's components before the base form's resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmChangeLastName));
            this.lblName = new OPUS.UI.General.OpusLabel();
            this.txtName = new OPUS.UI.Components.FirstLetterUpperCaseTextBox();
            this.groupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.optRegistrationError = new OPUS.UI.General.OpusRadioButton();
            this.optNewFamilyName = new OPUS.UI.General.OpusRadioButton();
            this.lblInfo = new OPUS.UI.General.OpusLabel();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblName
            // 
            this.lblName.Location = new System.Drawing.Point(12, 10);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(70, 17);
            this.lblName.TabIndex = 0;
            this.lblName.Text = "Name:";
            // 
            // txtName
            // 
            this.errorProvider.SetAllowEmpty(this.txtName, true);
            this.errorProvider.SetFieldType(this.txtName, OPUS.UI.General.FieldType.String);
            this.txtName.Location = new System.Drawing.Point(53, 7);
            this.errorProvider.SetMaxSize(this.txtName, 0);
            this.errorProvider.SetMinSize(this.txtName, 0);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(240, 20);
            this.txtName.TabIndex = 1;
            this.txtName.UppercaseOnlyFirstWord = false;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.optRegistrationError);
            this.groupBox1.Controls.Add(this.optNewFamilyName);
            this.groupBox1.Location = new System.Drawing.Point(15, 33);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(278, 62);
            this.groupBox1.TabIndex = 2;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Cause of change";
            // 
            // optRegistrationError
            // 
            this.optRegistrationError.AutoSize = true;
            this.optRegistrationError.Checked = true;
            this.optRegistrationError.Location = new System.Drawing.Point(22, 39);
            this.optRegistrationError.Name = "optRegistrationError";
            this.optRegistrationError.Size = new System.Drawing.Size(105, 17);
            this.optRegistrationError.TabIndex = 4;
            this.optRegistrationError.TabStop = true;
            this.optRegistrationError.Text = "Registration error";
            this.optRegistrationError.UseVisualStyleBackColor = true;
            this.optRegistrationError.CheckedChanged += new System.EventHandler(this.optRegistrationError_CheckedChanged);
            // 
            // optNewFamilyName
            // 
            this.optNewFamilyName.AutoSize = true;
            this.optNewFamilyName.Location = new System.Drawing.Point(22, 19);
            this.optNewFamilyName.Name = "optNewFamilyName";
            this.optNewFamilyName.Size = new System.Drawing.Size(105, 17);
            this.optNewFamilyName.TabIndex = 3;
            this.optNewFamilyName.Text = "New family name";
            this.optNewFamilyName.UseVisualStyleBackColor = true;
            this.optNewFamilyName.CheckedChanged += new System.EventHandler(this.optNewFamilyName_CheckedChanged);
            // 
            // lblInfo
            // 
            this.lblInfo.Location = new System.Drawing.Point(20, 98);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(266, 66);
            this.lblInfo.TabIndex = 3;
            // 
            // cmdOK
            // 
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdOK, OPUS.Main.Entity.None);
            this.cmdOK.Location = new System.Drawing.Point(137, 167);
            this.cmdOK.Name = "cmdOK";
            this.permissionProvider.SetPermission(this.cmdOK, OPUS.Main.Permission.None);
            this.cmdOK.Size = new System.Drawing.Size(75, 23);
            this.cmdOK.TabIndex = 4;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdCancel, OPUS.Main.Entity.None);
            this.cmdCancel.Location = new System.Drawing.Point(218, 167);
            this.cmdCancel.Name = "cmdCancel";
            this.permissionProvider.SetPermission(this.cmdCancel, OPUS.Main.Permission.None);
            this.cmdCancel.Size = new System.Drawing.Size(75, 23);
            this.cmdCancel.TabIndex = 5;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // frmChangeLastName
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(305, 196);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.lblInfo);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.txtName);
            this.Controls.Add(this.lblName);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmChangeLastName";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Change last name";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

    }
}
