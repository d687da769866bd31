namespace OPUS.UI.Main.TreatmentList
{
    partial class frmAddToTreatmentLists
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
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
            this.chkListTreatmentLists = new System.Windows.Forms.CheckedListBox();
            this.btnSave = new OPUS.UI.General.OpusButton();
            this.btnClose = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // chkListTreatmentLists
            // 
            this.chkListTreatmentLists.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.chkListTreatmentLists.CheckOnClick = true;
            this.chkListTreatmentLists.FormattingEnabled = true;
            this.chkListTreatmentLists.Location = new System.Drawing.Point(0, 0);
            this.chkListTreatmentLists.Name = "chkListTreatmentLists";
            this.chkListTreatmentLists.Size = new System.Drawing.Size(227, 379);
            this.chkListTreatmentLists.TabIndex = 0;
            this.chkListTreatmentLists.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.chkListTreatmentLists_ItemCheck);
            // 
            // btnSave
            // 
            this.btnSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.DockingControl = null;
            this.btnSave.Location = new System.Drawing.Point(152, 388);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(75, 31);
            this.btnSave.TabIndex = 1;
            this.btnSave.Text = "Save";
            this.btnSave.UseVisualStyleBackColor = false;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.BackColor = System.Drawing.Color.Transparent;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(71, 388);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 31);
            this.btnClose.TabIndex = 2;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = false;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // frmAddToTreatmentLists
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(229, 426);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.chkListTreatmentLists);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAddToTreatmentLists";
            this.Text = "Treatment Lists";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.CheckedListBox chkListTreatmentLists;
        private OPUS.UI.General.OpusButton btnSave;
        private OPUS.UI.General.OpusButton btnClose;
        
    }
}
