namespace OPUS.UI.Scheduler
{
    partial class frmBookRecall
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmBookRecall));
            this.lblInfo = new OPUS.UI.General.OpusLabel();
            this.lblNoOf = new OPUS.UI.General.OpusLabel();
            this.lblAssigned = new OPUS.UI.General.OpusLabel();
            this.lblDate = new OPUS.UI.General.OpusLabel();
            this.lblLength = new OPUS.UI.General.OpusLabel();
            this.dtmTo = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmFrom = new OPUS.UI.General.OpusDateTimePicker();
            this.chkAssign = new OPUS.UI.General.OpusCheckBox();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.txtLength = new OPUS.UI.General.OpusTextBox();
            this.chkOverrideRecallMax = new OPUS.UI.General.OpusCheckBox();
            this.lblBookingCategory = new OPUS.UI.General.OpusLabel();
            this.cboBookingCategories = new OPUS.UI.General.OpusComboBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // lblInfo
            // 
            this.lblInfo.BorderColor = System.Drawing.Color.Black;
            this.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblInfo.BorderWidth = 1;
            this.lblInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblInfo.Location = new System.Drawing.Point(12, 9);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(415, 64);
            this.lblInfo.TabIndex = 0;
            this.lblInfo.Text = resources.GetString("lblInfo.Text");
            // 
            // lblNoOf
            // 
            this.lblNoOf.BorderColor = System.Drawing.Color.Black;
            this.lblNoOf.BorderWidth = 1;
            this.lblNoOf.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblNoOf.Location = new System.Drawing.Point(12, 86);
            this.lblNoOf.Name = "lblNoOf";
            this.lblNoOf.Size = new System.Drawing.Size(367, 17);
            this.lblNoOf.TabIndex = 1;
            this.lblNoOf.Text = "Number of patients";
            // 
            // lblAssigned
            // 
            this.lblAssigned.BorderColor = System.Drawing.Color.Black;
            this.lblAssigned.BorderWidth = 1;
            this.lblAssigned.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblAssigned.Location = new System.Drawing.Point(12, 112);
            this.lblAssigned.Name = "lblAssigned";
            this.lblAssigned.Size = new System.Drawing.Size(408, 31);
            this.lblAssigned.TabIndex = 2;
            this.lblAssigned.Text = "Pat. without recall setup will be assigned to prov.";
            // 
            // lblDate
            // 
            this.lblDate.BorderColor = System.Drawing.Color.Black;
            this.lblDate.BorderWidth = 1;
            this.lblDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblDate.Location = new System.Drawing.Point(12, 150);
            this.lblDate.Name = "lblDate";
            this.lblDate.Size = new System.Drawing.Size(367, 17);
            this.lblDate.TabIndex = 3;
            this.lblDate.Text = "Book recall appmts. from/until:";
            // 
            // lblLength
            // 
            this.lblLength.BorderColor = System.Drawing.Color.Black;
            this.lblLength.BorderWidth = 1;
            this.lblLength.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblLength.Location = new System.Drawing.Point(12, 176);
            this.lblLength.Name = "lblLength";
            this.lblLength.Size = new System.Drawing.Size(268, 26);
            this.lblLength.TabIndex = 6;
            this.lblLength.Text = "Appmt. length for patients without recall setup";
            // 
            // dtmTo
            // 
            this.dtmTo.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dtmTo.Location = new System.Drawing.Point(333, 146);
            this.dtmTo.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
            this.dtmTo.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtmTo.Name = "dtmTo";
            this.dtmTo.Size = new System.Drawing.Size(95, 20);
            this.dtmTo.TabIndex = 5;
            // 
            // dtmFrom
            // 
            this.dtmFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmFrom.CalendarFont = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dtmFrom.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dtmFrom.Location = new System.Drawing.Point(234, 146);
            this.dtmFrom.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
            this.dtmFrom.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtmFrom.Name = "dtmFrom";
            this.dtmFrom.Size = new System.Drawing.Size(95, 20);
            this.dtmFrom.TabIndex = 4;
            // 
            // chkAssign
            // 
            this.chkAssign.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkAssign.DockingControl = null;
            this.chkAssign.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkAssign.Location = new System.Drawing.Point(12, 223);
            this.chkAssign.Name = "chkAssign";
            this.chkAssign.Size = new System.Drawing.Size(416, 20);
            this.chkAssign.TabIndex = 8;
            this.chkAssign.Text = "Assign appointments to pats. with special preferences first";
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdOK.Location = new System.Drawing.Point(270, 250);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(76, 24);
            this.cmdOK.TabIndex = 9;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCancel.Location = new System.Drawing.Point(351, 250);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(76, 24);
            this.cmdCancel.TabIndex = 10;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // progressBar1
            // 
            this.progressBar1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.progressBar1.Location = new System.Drawing.Point(12, 279);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(415, 17);
            this.progressBar1.TabIndex = 11;
            // 
            // txtLength
            // 
            this.errorProvider.SetAllowEmpty(this.txtLength, true);
            this.errorProvider.SetFieldType(this.txtLength, OPUS.UI.General.FieldType.Text);
            this.txtLength.Location = new System.Drawing.Point(333, 174);
            this.errorProvider.SetMaxSize(this.txtLength, 0);
            this.errorProvider.SetMinSize(this.txtLength, 0);
            this.txtLength.Name = "txtLength";
            this.txtLength.Size = new System.Drawing.Size(94, 20);
            this.txtLength.TabIndex = 7;
            this.txtLength.Text = "10";
            // 
            // chkOverrideRecallMax
            // 
            this.chkOverrideRecallMax.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkOverrideRecallMax.DockingControl = null;
            this.chkOverrideRecallMax.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkOverrideRecallMax.Location = new System.Drawing.Point(12, 204);
            this.chkOverrideRecallMax.Name = "chkOverrideRecallMax";
            this.chkOverrideRecallMax.Size = new System.Drawing.Size(416, 20);
            this.chkOverrideRecallMax.TabIndex = 12;
            this.chkOverrideRecallMax.Text = "Override max numbers of recallpats. per day from employee settings";
            // 
            // lblBookingCategory
            // 
            this.lblBookingCategory.BorderColor = System.Drawing.Color.Black;
            this.lblBookingCategory.BorderWidth = 1;
            this.lblBookingCategory.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblBookingCategory.Location = new System.Drawing.Point(12, 253);
            this.lblBookingCategory.Name = "lblBookingCategory";
            this.lblBookingCategory.Size = new System.Drawing.Size(116, 17);
            this.lblBookingCategory.TabIndex = 13;
            this.lblBookingCategory.Text = "Booking category";
            // 
            // cboBookingCategories
            // 
            this.errorProvider.SetAllowEmpty(this.cboBookingCategories, true);
            this.errorProvider.SetFieldType(this.cboBookingCategories, OPUS.UI.General.FieldType.Text);
            this.cboBookingCategories.FormattingEnabled = true;
            this.cboBookingCategories.IntegralHeight = false;
            this.cboBookingCategories.Location = new System.Drawing.Point(105, 250);
            this.errorProvider.SetMaxSize(this.cboBookingCategories, 0);
            this.errorProvider.SetMinSize(this.cboBookingCategories, 0);
            this.cboBookingCategories.Name = "cboBookingCategories";
            this.cboBookingCategories.Size = new System.Drawing.Size(159, 21);
            this.cboBookingCategories.TabIndex = 14;
            this.cboBookingCategories.DisplayMember = "DisplayedName";
            this.cboBookingCategories.ValueMember = "GUID";
            this.cboBookingCategories.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
            this.cboBookingCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBookingCategories, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetIconAlignment(this.cboBookingCategories, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.cboBookingCategories.DrawItem += new System.Windows.Forms.DrawItemEventHandler(this.cboBookingCategories_DrawItem);
            // 
            // Form
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(434, 306);
            this.Controls.Add(this.cboBookingCategories);
            this.Controls.Add(this.lblBookingCategory);
            this.Controls.Add(this.chkOverrideRecallMax);
            this.Controls.Add(this.txtLength);
            this.Controls.Add(this.progressBar1);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.chkAssign);
            this.Controls.Add(this.dtmTo);
            this.Controls.Add(this.dtmFrom);
            this.Controls.Add(this.lblLength);
            this.Controls.Add(this.lblDate);
            this.Controls.Add(this.lblAssigned);
            this.Controls.Add(this.lblNoOf);
            this.Controls.Add(this.lblInfo);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmBookRecall";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Automatic recall";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        protected internal OPUS.UI.General.OpusLabel lblInfo;
        protected internal OPUS.UI.General.OpusLabel lblNoOf;
        protected internal OPUS.UI.General.OpusLabel lblAssigned;
        protected internal OPUS.UI.General.OpusLabel lblDate;
        protected internal OPUS.UI.General.OpusLabel lblLength;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmTo;
        protected internal OPUS.UI.General.OpusDateTimePicker dtmFrom;
        protected internal OPUS.UI.General.OpusCheckBox chkAssign;
        protected internal OPUS.UI.General.OpusButton cmdOK;
        protected internal OPUS.UI.General.OpusButton cmdCancel;
        private System.Windows.Forms.ProgressBar progressBar1;
        private OPUS.UI.General.OpusTextBox txtLength;
        protected internal OPUS.UI.General.OpusCheckBox chkOverrideRecallMax;
        protected internal OPUS.UI.General.OpusLabel lblBookingCategory;
        private OPUS.UI.General.OpusComboBox cboBookingCategories;
        private System.Threading.CancellationTokenSource cts;
    }
}
