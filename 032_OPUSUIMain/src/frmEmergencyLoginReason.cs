/*
 * Asks the user to state why they are claiming access to a patient's journal, showing the
 * patient's number, name and address next to four reason options. The constructor fills the labels
 * from the CustomerHandler's Data. Picking one of the first three options puts its preset text
 * into a locked reason box, while the fourth unlocks the box with a placeholder to overwrite. OK
 * closes the dialog only once OKToExit accepts the text and copies it into Reason; otherwise the
 * dialog stays open. Cancel closes it with Reason left as it was.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using OPUS.General;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	public class frmEmergencyLoginReason : frmBase
	{
		/// <summary>
		/// Empty until OKToExit succeeds or a caller sets Reason; read it after the dialog returns
		/// OK.
		/// </summary>
		private string _reason;
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.GroupBox grpPersonInfo;
        private System.Windows.Forms.GroupBox grpReasons;
        private System.Windows.Forms.TextBox txtReason;
        private System.Windows.Forms.GroupBox grpReason;
        public OPUS.UI.General.OpusRadioButton optReason3;
        public OPUS.UI.General.OpusRadioButton optReason2;
        public OPUS.UI.General.OpusRadioButton optReason1;
        public OPUS.UI.General.OpusRadioButton optReason0;
        private System.Windows.Forms.Label lblPatientNo;
        private System.Windows.Forms.Label lblAddress2;
        private System.Windows.Forms.Label lblAddress1;
        private System.Windows.Forms.Label lblAddress3;
        private System.Windows.Forms.Label lblName;
        public OpusButton cmdOK;
        public OpusButton cmdCancel;

        public frmEmergencyLoginReason(OPUS.Global.CustomerHandler customerHandler)
        {
            _reason = "";

            InitializeComponent();
            Translate();
            // Runs after InitializeComponent because it writes into the labels and controls
            // created there.
            GetPatientInfo(customerHandler);
        }

        public string Reason
        {
            get { return _reason; }
            set { _reason = value; }
        }

        private void GetPatientInfo(OPUS.Global.CustomerHandler customerHandler)
        {
            string address2 = customerHandler.Data.Address2;
            // Joins postal code and city with one space into a single address line.
            string address3 = (customerHandler.Data.PostalCode + " ") + customerHandler.Data.City;

            lblPatientNo.Text = customerHandler.Data.CustomerNumber.ToString();
            lblName.Text = customerHandler.Data.FirstName + " " + customerHandler.Data.LastName;
            lblAddress1.Text = customerHandler.Data.Address1;

            // When there is no second address line, the postal line moves up so no blank gap is
            // left between the address and city lines.
            if (address2 != "")
            {
                lblAddress2.Text = address2;
                lblAddress3.Text = address3;
            }
            else
            {
                lblAddress2.Text = address3;
                lblAddress3.Text = "";
            }

            optReason0.Focus();
            // The reason box stays locked until an option is chosen; only the fourth option
            // unlocks it for typing.
            txtReason.Enabled = false;
        }

        private void cmdOK_Click(object sender, System.EventArgs e)
        {
            if (OKToExit())
                this.Close();
            else
                this.DialogResult = System.Windows.Forms.DialogResult.None;
        }

        private bool OKToExit()
        {
            if (optReason0.Checked || optReason1.Checked || optReason2.Checked || optReason3.Checked)
            {
                // Rejects both an empty box and the untouched placeholder of the fourth option, so
                // a free-text reason must actually be typed.
                if (txtReason.Text != "" && txtReason.Text != Properties.Resources.frmEmergencyLoginReason_Reason3_Text)
                {
                    _reason = txtReason.Text;
                    return true;
                }
                else
                {
                    UserMessage.ShowError(Properties.Resources.frmEmergencyLoginReason_Message1_Text);
                    // Selects the current text so the user can type over it at once.
                    txtReason.SelectAll();
                    txtReason.Focus(); 
                }
            }
            else
                UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.frmEmergencyLoginReason_Message2_Text); 
            return false;
        }

        private void optReason0_CheckedChanged(object sender, System.EventArgs e)
        {
            txtReason.Text = Properties.Resources.frmEmergencyLoginReason_Reason0_Text;
            txtReason.Enabled = false;
        }

        private void optReason1_CheckedChanged(object sender, System.EventArgs e)
        {
            txtReason.Text = Properties.Resources.frmEmergencyLoginReason_Reason1_Text;
            txtReason.Enabled = false;
        }

        private void optReason2_CheckedChanged(object sender, System.EventArgs e)
        {
            txtReason.Text = Properties.Resources.frmEmergencyLoginReason_Reason2_Text;
            txtReason.Enabled = false;
        }

        private void optReason3_CheckedChanged(object sender, System.EventArgs e)
        {
            txtReason.Enabled = true;
            // Enabled is set before SelectAll and Focus, since a disabled box cannot take focus.
            txtReason.Text = Properties.Resources.frmEmergencyLoginReason_Reason3_Text;
            txtReason.SelectAll();
            txtReason.Focus();
        }

		public override void Translate()
		{
			this.Text = Properties.Resources.frmEmergencyLoginReason_FormCaption_Text;
			grpPersonInfo.Text = Properties.Resources.frmEmergencyLoginReason_grpPatient_Text;
			grpReasons.Text = Properties.Resources.frmEmergencyLoginReason_grpReasons_Text;
			grpReason.Text = Properties.Resources.frmEmergencyLoginReason_grpReason_Text;
			optReason0.Text = Properties.Resources.frmEmergencyLoginReason_txtReason0_Text;
			optReason1.Text = Properties.Resources.frmEmergencyLoginReason_txtReason1_Text;
			optReason2.Text = Properties.Resources.frmEmergencyLoginReason_txtReason2_Text;
			optReason3.Text = Properties.Resources.frmEmergencyLoginReason_txtReason3_Text;
			cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
		}

		private void cmdCancel_Click(object sender, System.EventArgs e)
		{
			// cmdCancel carries DialogResult.Cancel, so the caller sees Cancel and Reason is not
			// updated.
			this.Close();
		}


        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.grpPersonInfo = new System.Windows.Forms.GroupBox();
            this.lblAddress2 = new System.Windows.Forms.Label();
            this.lblAddress1 = new System.Windows.Forms.Label();
            this.lblAddress3 = new System.Windows.Forms.Label();
            this.lblName = new System.Windows.Forms.Label();
            this.lblPatientNo = new System.Windows.Forms.Label();
            this.grpReasons = new System.Windows.Forms.GroupBox();
            this.optReason3 = new OPUS.UI.General.OpusRadioButton();
            this.optReason2 = new OPUS.UI.General.OpusRadioButton();
            this.optReason1 = new OPUS.UI.General.OpusRadioButton();
            this.optReason0 = new OPUS.UI.General.OpusRadioButton();
            this.txtReason = new System.Windows.Forms.TextBox();
            this.grpReason = new System.Windows.Forms.GroupBox();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpPersonInfo.SuspendLayout();
            this.grpReasons.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpPersonInfo
            // 
            this.grpPersonInfo.BackColor = System.Drawing.Color.Transparent;
            this.grpPersonInfo.Controls.Add(this.lblAddress2);
            this.grpPersonInfo.Controls.Add(this.lblAddress1);
            this.grpPersonInfo.Controls.Add(this.lblAddress3);
            this.grpPersonInfo.Controls.Add(this.lblName);
            this.grpPersonInfo.Controls.Add(this.lblPatientNo);
            this.grpPersonInfo.Location = new System.Drawing.Point(12, 12);
            this.grpPersonInfo.Name = "grpPersonInfo";
            this.grpPersonInfo.Size = new System.Drawing.Size(340, 104);
            this.grpPersonInfo.TabIndex = 2;
            this.grpPersonInfo.TabStop = false;
            this.grpPersonInfo.Text = "Patient";
            // 
            // lblAddress2
            // 
            this.lblAddress2.Location = new System.Drawing.Point(90, 55);
            this.lblAddress2.Name = "lblAddress2";
            this.lblAddress2.Size = new System.Drawing.Size(240, 14);
            this.lblAddress2.TabIndex = 1;
            this.lblAddress2.Text = "Address 2";
            // 
            // lblAddress1
            // 
            this.lblAddress1.Location = new System.Drawing.Point(90, 37);
            this.lblAddress1.Name = "lblAddress1";
            this.lblAddress1.Size = new System.Drawing.Size(240, 14);
            this.lblAddress1.TabIndex = 1;
            this.lblAddress1.Text = "Address 1";
            // 
            // lblAddress3
            // 
            this.lblAddress3.Location = new System.Drawing.Point(90, 73);
            this.lblAddress3.Name = "lblAddress3";
            this.lblAddress3.Size = new System.Drawing.Size(240, 13);
            this.lblAddress3.TabIndex = 1;
            this.lblAddress3.Text = "City";
            // 
            // lblName
            // 
            this.lblName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblName.Location = new System.Drawing.Point(90, 19);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(240, 14);
            this.lblName.TabIndex = 1;
            this.lblName.Text = "Name";
            // 
            // lblPatientNo
            // 
            this.lblPatientNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPatientNo.Location = new System.Drawing.Point(19, 19);
            this.lblPatientNo.Name = "lblPatientNo";
            this.lblPatientNo.Size = new System.Drawing.Size(63, 16);
            this.lblPatientNo.TabIndex = 0;
            this.lblPatientNo.Text = "PasNo";
            // 
            // grpReasons
            // 
            this.grpReasons.BackColor = System.Drawing.Color.Transparent;
            this.grpReasons.Controls.Add(this.optReason3);
            this.grpReasons.Controls.Add(this.optReason2);
            this.grpReasons.Controls.Add(this.optReason1);
            this.grpReasons.Controls.Add(this.optReason0);
            this.grpReasons.Location = new System.Drawing.Point(358, 12);
            this.grpReasons.Name = "grpReasons";
            this.grpReasons.Size = new System.Drawing.Size(340, 104);
            this.grpReasons.TabIndex = 3;
            this.grpReasons.TabStop = false;
            this.grpReasons.Text = "Reasons";
            // 
            // optReason3
            // 
            this.optReason3.BackColor = System.Drawing.Color.Transparent;
            this.optReason3.Cursor = System.Windows.Forms.Cursors.Default;
            this.optReason3.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optReason3.Location = new System.Drawing.Point(28, 73);
            this.optReason3.Name = "optReason3";
            this.optReason3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optReason3.Size = new System.Drawing.Size(303, 21);
            this.optReason3.TabIndex = 4;
            this.optReason3.Text = "Other reason (specify below)";
            this.optReason3.UseVisualStyleBackColor = false;
            this.optReason3.CheckedChanged += new System.EventHandler(this.optReason3_CheckedChanged);
            // 
            // optReason2
            // 
            this.optReason2.BackColor = System.Drawing.Color.Transparent;
            this.optReason2.Cursor = System.Windows.Forms.Cursors.Default;
            this.optReason2.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optReason2.Location = new System.Drawing.Point(28, 55);
            this.optReason2.Name = "optReason2";
            this.optReason2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optReason2.Size = new System.Drawing.Size(303, 21);
            this.optReason2.TabIndex = 3;
            this.optReason2.Text = "Support";
            this.optReason2.UseVisualStyleBackColor = false;
            this.optReason2.CheckedChanged += new System.EventHandler(this.optReason2_CheckedChanged);
            // 
            // optReason1
            // 
            this.optReason1.BackColor = System.Drawing.Color.Transparent;
            this.optReason1.Cursor = System.Windows.Forms.Cursors.Default;
            this.optReason1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optReason1.Location = new System.Drawing.Point(28, 37);
            this.optReason1.Name = "optReason1";
            this.optReason1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optReason1.Size = new System.Drawing.Size(303, 21);
            this.optReason1.TabIndex = 2;
            this.optReason1.Text = "Referenced patient";
            this.optReason1.UseVisualStyleBackColor = false;
            this.optReason1.CheckedChanged += new System.EventHandler(this.optReason1_CheckedChanged);
            // 
            // optReason0
            // 
            this.optReason0.BackColor = System.Drawing.Color.Transparent;
            this.optReason0.Cursor = System.Windows.Forms.Cursors.Default;
            this.optReason0.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optReason0.Location = new System.Drawing.Point(28, 19);
            this.optReason0.Name = "optReason0";
            this.optReason0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optReason0.Size = new System.Drawing.Size(303, 21);
            this.optReason0.TabIndex = 1;
            this.optReason0.Text = "Emergency treatment";
            this.optReason0.UseVisualStyleBackColor = false;
            this.optReason0.CheckedChanged += new System.EventHandler(this.optReason0_CheckedChanged);
            // 
            // txtReason
            // 
            this.errorProvider.SetAllowEmpty(this.txtReason, true);
            this.errorProvider.SetFieldType(this.txtReason, OPUS.UI.General.FieldType.Character);
            this.txtReason.Location = new System.Drawing.Point(22, 143);
            this.errorProvider.SetMaxSize(this.txtReason, 0);
            this.errorProvider.SetMinSize(this.txtReason, 0);
            this.txtReason.Multiline = true;
            this.txtReason.Name = "txtReason";
            this.txtReason.Size = new System.Drawing.Size(667, 57);
            this.txtReason.TabIndex = 0;
            // 
            // grpReason
            // 
            this.grpReason.BackColor = System.Drawing.Color.Transparent;
            this.grpReason.Location = new System.Drawing.Point(12, 124);
            this.grpReason.Name = "grpReason";
            this.grpReason.Size = new System.Drawing.Size(686, 82);
            this.grpReason.TabIndex = 4;
            this.grpReason.TabStop = false;
            this.grpReason.Text = "Specify reason for claiming acces to patients journal";
            // 
            // cmdOK
            // 
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.cmdOK.DockingControl = null;
            this.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdOK.Location = new System.Drawing.Point(530, 218);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdOK.Size = new System.Drawing.Size(81, 23);
            this.cmdOK.TabIndex = 12;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdCancel.Location = new System.Drawing.Point(617, 218);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdCancel.Size = new System.Drawing.Size(81, 23);
            this.cmdCancel.TabIndex = 13;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // frmEmergencyLoginReason
            // 
            this.AcceptButton = this.cmdOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(709, 254);
            this.ControlBox = false;
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.txtReason);
            this.Controls.Add(this.grpReason);
            this.Controls.Add(this.grpReasons);
            this.Controls.Add(this.grpPersonInfo);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmEmergencyLoginReason";
            this.Text = "Claim access to patient journal";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpPersonInfo.ResumeLayout(false);
            this.grpReasons.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion
    }
}
