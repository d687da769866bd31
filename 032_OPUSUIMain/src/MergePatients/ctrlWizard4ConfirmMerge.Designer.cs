namespace OPUS.UI.Main.MergePatients
{
    partial class ctrlWizard4ConfirmMerge
    {
        private System.ComponentModel.IContainer components = null;

		protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlWizard4ConfirmMerge));
            this.labelHeader = new System.Windows.Forms.Label();
            this.labelSecondaryList = new System.Windows.Forms.Label();
            this.labelIntoPatient = new System.Windows.Forms.Label();
            this.labelPrimaryPatient = new System.Windows.Forms.Label();
            this.pictureBoxWarning = new System.Windows.Forms.PictureBox();
            this.labelWarning = new System.Windows.Forms.Label();
            this.cbConfirm = new OPUS.UI.General.OpusCheckBox();
            this.panelHeader.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeaderStatus)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxWarning)).BeginInit();
            this.SuspendLayout();
            //
            // labelTitle
            //
            this.labelTitle.Text = "Confirm Merge";
            //
            // labelSubtitle
            //
            this.labelSubtitle.Size = new System.Drawing.Size(616, 26);
            this.labelSubtitle.Text = "Review the summary below and click Next to perform the merge.";
            //
            // panelHeader
            //
            this.panelHeader.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelHeader.Size = new System.Drawing.Size(726, 52);
            //
            // pictureHeader
            //
			this.pictureHeader.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.pictureHeader.Image = ((System.Drawing.Image)(resources.GetObject("pictureHeader.Image")));
            this.pictureHeader.Location = new System.Drawing.Point(673, 5);
            //
            // separatorHeader
            //
			this.separatorHeader.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.separatorHeader.Location = new System.Drawing.Point(0, 54);
            this.separatorHeader.Size = new System.Drawing.Size(726, 3);
            //
            // labelHeader
            //
            this.labelHeader.Location = new System.Drawing.Point(68, 64);
            this.labelHeader.Name = "labelHeader";
            this.labelHeader.Size = new System.Drawing.Size(648, 18);
            this.labelHeader.TabIndex = 0;
            this.labelHeader.Text = "You are about to merge the following patient(s):";
            //
            // labelSecondaryList  — source patients
            //
            this.labelSecondaryList.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelSecondaryList.Location = new System.Drawing.Point(71, 84);
            this.labelSecondaryList.Name = "labelSecondaryList";
            this.labelSecondaryList.Size = new System.Drawing.Size(645, 80);
            this.labelSecondaryList.TabIndex = 1;
            //
            // labelIntoPatient
            //
            this.labelIntoPatient.Location = new System.Drawing.Point(71, 172);
            this.labelIntoPatient.Name = "labelIntoPatient";
            this.labelIntoPatient.Size = new System.Drawing.Size(645, 18);
            this.labelIntoPatient.TabIndex = 2;
            this.labelIntoPatient.Text = "Into the following patient:";
            //
            // labelPrimaryPatient — surviving patient
            //
            this.labelPrimaryPatient.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.labelPrimaryPatient.Location = new System.Drawing.Point(71, 192);
            this.labelPrimaryPatient.Name = "labelPrimaryPatient";
            this.labelPrimaryPatient.Size = new System.Drawing.Size(645, 20);
            this.labelPrimaryPatient.TabIndex = 3;
            //
            // pictureBoxWarning
            //
            this.pictureBoxWarning.Image = global::OPUS.UI.Main.Properties.Resources.warning;
            this.pictureBoxWarning.Location = new System.Drawing.Point(36, 224);
            this.pictureBoxWarning.Name = "pictureBoxWarning";
            this.pictureBoxWarning.Size = new System.Drawing.Size(32, 32);
            this.pictureBoxWarning.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.pictureBoxWarning.TabIndex = 6;
            this.pictureBoxWarning.TabStop = false;
            //
            // labelWarning
            //
            this.labelWarning.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.labelWarning.ForeColor = System.Drawing.Color.Red;
            this.labelWarning.Location = new System.Drawing.Point(71, 228);
            this.labelWarning.Name = "labelWarning";
            this.labelWarning.Size = new System.Drawing.Size(408, 80);
            this.labelWarning.TabIndex = 4;
            this.labelWarning.Text = "This operation is irreversible and will permanently combine all patient data includ" +
    "ing journal records, appointments and recalls.";
            //
            // cbConfirm
            //
            this.cbConfirm.AutoSize = true;
            this.cbConfirm.DockingControl = null;
            this.cbConfirm.Location = new System.Drawing.Point(71, 328);
            this.cbConfirm.Name = "cbConfirm";
            this.cbConfirm.Size = new System.Drawing.Size(358, 17);
            this.cbConfirm.TabIndex = 7;
            this.cbConfirm.Text = "I have checked the information and would like to complete the merger.";
            this.cbConfirm.UseVisualStyleBackColor = true;
            //
            // ctrlWizard4ConfirmMerge
            //
            this.Controls.Add(this.cbConfirm);
            this.Controls.Add(this.labelWarning);
            this.Controls.Add(this.pictureBoxWarning);
            this.Controls.Add(this.labelPrimaryPatient);
            this.Controls.Add(this.labelIntoPatient);
            this.Controls.Add(this.labelSecondaryList);
            this.Controls.Add(this.labelHeader);
            this.Name = "ctrlWizard4ConfirmMerge";
            this.Size = new System.Drawing.Size(726, 456);
            this.Controls.SetChildIndex(this.panelHeader, 0);
            this.Controls.SetChildIndex(this.separatorHeader, 0);
            this.Controls.SetChildIndex(this.pictureHeader, 0);
            this.Controls.SetChildIndex(this.labelHeader, 0);
            this.Controls.SetChildIndex(this.labelSecondaryList, 0);
            this.Controls.SetChildIndex(this.labelIntoPatient, 0);
            this.Controls.SetChildIndex(this.labelPrimaryPatient, 0);
            this.Controls.SetChildIndex(this.pictureBoxWarning, 0);
            this.Controls.SetChildIndex(this.labelWarning, 0);
            this.Controls.SetChildIndex(this.cbConfirm, 0);
            this.panelHeader.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureHeaderStatus)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxWarning)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.Label labelHeader;
        private System.Windows.Forms.Label labelSecondaryList;
        private System.Windows.Forms.Label labelIntoPatient;
        private System.Windows.Forms.Label labelPrimaryPatient;
        private System.Windows.Forms.PictureBox pictureBoxWarning;
        private System.Windows.Forms.Label labelWarning;
        private OPUS.UI.General.OpusCheckBox cbConfirm;
    }
}
