namespace OPUS.UI.Main {
    partial class frmRadiographicRequest {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent() {
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cboXray = new OPUS.UI.General.OpusComboBox();
            this.lblXray = new OPUS.UI.General.OpusLabel();
            this.lblModality = new OPUS.UI.General.OpusLabel();
            this.cboModality = new OPUS.UI.General.OpusComboBox();
            this.dtpDate = new OPUS.UI.General.OpusDateTimePicker();
            this.lblScheduledDate = new OPUS.UI.General.OpusLabel();
            this.cboTime = new OPUS.UI.General.OpusComboBox();
            this.lblTime = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdCancel.Location = new System.Drawing.Point(246, 112);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdCancel.Size = new System.Drawing.Size(81, 23);
            this.cmdCancel.TabIndex = 7;
            this.cmdCancel.Text = "Avbryt";
            this.cmdCancel.UseVisualStyleBackColor = false;
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdOK.DockingControl = null;
            this.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdOK.Location = new System.Drawing.Point(159, 112);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdOK.Size = new System.Drawing.Size(81, 23);
            this.cmdOK.TabIndex = 6;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cboXray
            // 
            this.errorProvider.SetAllowEmpty(this.cboXray, true);
            this.cboXray.BackColor = System.Drawing.SystemColors.Window;
            this.cboXray.Cursor = System.Windows.Forms.Cursors.Default;
            this.cboXray.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboXray, OPUS.UI.General.FieldType.OneOne);
            this.cboXray.ForeColor = System.Drawing.SystemColors.WindowText;
            this.cboXray.IntegralHeight = false;
            this.cboXray.Location = new System.Drawing.Point(88, 12);
            this.errorProvider.SetMaxSize(this.cboXray, 0);
            this.errorProvider.SetMinSize(this.cboXray, 0);
            this.cboXray.Name = "cboXray";
            this.cboXray.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cboXray.Size = new System.Drawing.Size(239, 21);
            this.cboXray.TabIndex = 1;
            // 
            // lblXray
            // 
            this.lblXray.BorderColor = System.Drawing.Color.Black;
            this.lblXray.BorderWidth = 1;
            this.lblXray.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblXray.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblXray.Location = new System.Drawing.Point(8, 20);
            this.lblXray.Name = "lblXray";
            this.lblXray.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblXray.Size = new System.Drawing.Size(53, 13);
            this.lblXray.TabIndex = 26;
            this.lblXray.Text = "X-Ray";
            // 
            // lblModality
            // 
            this.lblModality.BorderColor = System.Drawing.Color.Black;
            this.lblModality.BorderWidth = 1;
            this.lblModality.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblModality.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblModality.Location = new System.Drawing.Point(8, 50);
            this.lblModality.Name = "lblModality";
            this.lblModality.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblModality.Size = new System.Drawing.Size(53, 13);
            this.lblModality.TabIndex = 27;
            this.lblModality.Text = "Modality";
            // 
            // cboModality
            // 
            this.errorProvider.SetAllowEmpty(this.cboModality, true);
            this.cboModality.BackColor = System.Drawing.SystemColors.Window;
            this.cboModality.Cursor = System.Windows.Forms.Cursors.Default;
            this.cboModality.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboModality, OPUS.UI.General.FieldType.OneOne);
            this.cboModality.ForeColor = System.Drawing.SystemColors.WindowText;
            this.cboModality.IntegralHeight = false;
            this.cboModality.Location = new System.Drawing.Point(88, 42);
            this.errorProvider.SetMaxSize(this.cboModality, 0);
            this.errorProvider.SetMinSize(this.cboModality, 0);
            this.cboModality.Name = "cboModality";
            this.cboModality.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cboModality.Size = new System.Drawing.Size(239, 21);
            this.cboModality.TabIndex = 2;
            // 
            // dtpDate
            // 
            this.dtpDate.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpDate.Location = new System.Drawing.Point(88, 73);
            this.dtpDate.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
            this.dtpDate.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpDate.Name = "dtpDate";
            this.dtpDate.Size = new System.Drawing.Size(97, 20);
            this.dtpDate.TabIndex = 3;
            // 
            // lblScheduledDate
            // 
            this.lblScheduledDate.BorderColor = System.Drawing.Color.Black;
            this.lblScheduledDate.BorderWidth = 1;
            this.lblScheduledDate.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblScheduledDate.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblScheduledDate.Location = new System.Drawing.Point(8, 80);
            this.lblScheduledDate.Name = "lblScheduledDate";
            this.lblScheduledDate.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblScheduledDate.Size = new System.Drawing.Size(77, 13);
            this.lblScheduledDate.TabIndex = 30;
            this.lblScheduledDate.Text = "Scheduled date";
            // 
            // cboTime
            // 
            this.errorProvider.SetAllowEmpty(this.cboTime, true);
            this.cboTime.BackColor = System.Drawing.SystemColors.Window;
            this.cboTime.Cursor = System.Windows.Forms.Cursors.Default;
            this.cboTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboTime, OPUS.UI.General.FieldType.OneOne);
            this.cboTime.ForeColor = System.Drawing.SystemColors.WindowText;
            this.cboTime.IntegralHeight = false;
            this.cboTime.Location = new System.Drawing.Point(254, 72);
            this.errorProvider.SetMaxSize(this.cboTime, 0);
            this.errorProvider.SetMinSize(this.cboTime, 0);
            this.cboTime.Name = "cboTime";
            this.cboTime.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cboTime.Size = new System.Drawing.Size(73, 21);
            this.cboTime.TabIndex = 4;
            // 
            // lblTime
            // 
            this.lblTime.BorderColor = System.Drawing.Color.Black;
            this.lblTime.BorderWidth = 1;
            this.lblTime.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblTime.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblTime.Location = new System.Drawing.Point(202, 80);
            this.lblTime.Name = "lblTime";
            this.lblTime.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblTime.Size = new System.Drawing.Size(40, 13);
            this.lblTime.TabIndex = 31;
            this.lblTime.Text = "Time";
            // 
            // frmRadiographicRequest
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(339, 147);
            this.Controls.Add(this.lblTime);
            this.Controls.Add(this.cboTime);
            this.Controls.Add(this.lblScheduledDate);
            this.Controls.Add(this.dtpDate);
            this.Controls.Add(this.cboModality);
            this.Controls.Add(this.lblModality);
            this.Controls.Add(this.lblXray);
            this.Controls.Add(this.cboXray);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmRadiographicRequest";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Radiographic request";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        public OPUS.UI.General.OpusButton cmdCancel;
        public OPUS.UI.General.OpusButton cmdOK;
        public OPUS.UI.General.OpusComboBox cboXray;
        public OPUS.UI.General.OpusLabel lblXray;
        public OPUS.UI.General.OpusLabel lblModality;
        public OPUS.UI.General.OpusComboBox cboModality;
        public OPUS.UI.General.OpusDateTimePicker dtpDate;
        public OPUS.UI.General.OpusLabel lblScheduledDate;
        public OPUS.UI.General.OpusComboBox cboTime;
        public OPUS.UI.General.OpusLabel lblTime;
    }
}
