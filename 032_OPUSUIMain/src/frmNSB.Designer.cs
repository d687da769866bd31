namespace OPUS.UI.Main
{
    partial class frmNsb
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

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.groupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.txtEktefelle = new OPUS.UI.General.OpusTextBox();
            this.txtRullenr = new OPUS.UI.General.OpusTextBox();
            this.optNSB4 = new OPUS.UI.General.OpusRadioButton();
            this.optNSB3 = new OPUS.UI.General.OpusRadioButton();
            this.optNSB2 = new OPUS.UI.General.OpusRadioButton();
            this.optNSB1 = new OPUS.UI.General.OpusRadioButton();
            this.optNSB0 = new OPUS.UI.General.OpusRadioButton();
            this.Picture1 = new OPUS.UI.General.OpusPanel();
            this.tDagEF = new OPUS.UI.General.OpusTextBox();
            this.tMonthEF = new OPUS.UI.General.OpusTextBox();
            this.tCenturyEF = new OPUS.UI.General.OpusTextBox();
            this.tYearEF = new OPUS.UI.General.OpusTextBox();
            this.Label5 = new OPUS.UI.General.OpusLabel();
            this.Label8 = new OPUS.UI.General.OpusLabel();
            this.Label10 = new OPUS.UI.General.OpusLabel();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.cmdSave = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupBox1.SuspendLayout();
            this.Picture1.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.txtEktefelle);
            this.groupBox1.Controls.Add(this.txtRullenr);
            this.groupBox1.Controls.Add(this.optNSB4);
            this.groupBox1.Controls.Add(this.optNSB3);
            this.groupBox1.Controls.Add(this.optNSB2);
            this.groupBox1.Controls.Add(this.optNSB1);
            this.groupBox1.Controls.Add(this.optNSB0);
            this.groupBox1.Controls.Add(this.Picture1);
            this.groupBox1.Controls.Add(this.Label5);
            this.groupBox1.Controls.Add(this.Label8);
            this.groupBox1.Controls.Add(this.Label10);
            this.groupBox1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.groupBox1.Location = new System.Drawing.Point(5, 3);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.groupBox1.Size = new System.Drawing.Size(345, 118);
            this.groupBox1.TabIndex = 10;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "NSB data";
            // 
            // txtEktefelle
            // 
            this.txtEktefelle.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtEktefelle, true);
            this.txtEktefelle.BackColor = System.Drawing.SystemColors.Window;
            this.txtEktefelle.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtEktefelle, OPUS.UI.General.FieldType.Text);
            this.txtEktefelle.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtEktefelle.Location = new System.Drawing.Point(148, 62);
            this.txtEktefelle.MaxLength = 30;
            this.errorProvider.SetMaxSize(this.txtEktefelle, 0);
            this.errorProvider.SetMinSize(this.txtEktefelle, 0);
            this.txtEktefelle.Name = "txtEktefelle";
            this.txtEktefelle.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtEktefelle.Size = new System.Drawing.Size(189, 20);
            this.txtEktefelle.TabIndex = 2;
            // 
            // txtRullenr
            // 
            this.txtRullenr.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtRullenr, true);
            this.txtRullenr.BackColor = System.Drawing.SystemColors.Window;
            this.txtRullenr.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtRullenr, OPUS.UI.General.FieldType.Text);
            this.txtRullenr.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtRullenr.Location = new System.Drawing.Point(148, 26);
            this.txtRullenr.MaxLength = 6;
            this.errorProvider.SetMaxSize(this.txtRullenr, 0);
            this.errorProvider.SetMinSize(this.txtRullenr, 0);
            this.txtRullenr.Name = "txtRullenr";
            this.txtRullenr.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtRullenr.Size = new System.Drawing.Size(53, 20);
            this.txtRullenr.TabIndex = 1;
            // 
            // optNSB4
            // 
            this.optNSB4.BackColor = System.Drawing.Color.Transparent;
            this.optNSB4.Cursor = System.Windows.Forms.Cursors.Default;
            this.optNSB4.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optNSB4.Location = new System.Drawing.Point(10, 94);
            this.optNSB4.Name = "optNSB4";
            this.optNSB4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optNSB4.Size = new System.Drawing.Size(133, 17);
            this.optNSB4.TabIndex = 14;
            this.optNSB4.TabStop = true;
            this.optNSB4.Text = "Ektefelle til pensjonist";
            this.optNSB4.UseVisualStyleBackColor = false;
            // 
            // optNSB3
            // 
            this.optNSB3.BackColor = System.Drawing.Color.Transparent;
            this.optNSB3.Cursor = System.Windows.Forms.Cursors.Default;
            this.optNSB3.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optNSB3.Location = new System.Drawing.Point(10, 75);
            this.optNSB3.Name = "optNSB3";
            this.optNSB3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optNSB3.Size = new System.Drawing.Size(95, 16);
            this.optNSB3.TabIndex = 13;
            this.optNSB3.TabStop = true;
            this.optNSB3.Text = "Pensjonist";
            this.optNSB3.UseVisualStyleBackColor = false;
            // 
            // optNSB2
            // 
            this.optNSB2.BackColor = System.Drawing.Color.Transparent;
            this.optNSB2.Cursor = System.Windows.Forms.Cursors.Default;
            this.optNSB2.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optNSB2.Location = new System.Drawing.Point(10, 56);
            this.optNSB2.Name = "optNSB2";
            this.optNSB2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optNSB2.Size = new System.Drawing.Size(119, 16);
            this.optNSB2.TabIndex = 12;
            this.optNSB2.TabStop = true;
            this.optNSB2.Text = "Ektefelle til ansatt";
            this.optNSB2.UseVisualStyleBackColor = false;
            // 
            // optNSB1
            // 
            this.optNSB1.BackColor = System.Drawing.Color.Transparent;
            this.optNSB1.Cursor = System.Windows.Forms.Cursors.Default;
            this.optNSB1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optNSB1.Location = new System.Drawing.Point(10, 37);
            this.optNSB1.Name = "optNSB1";
            this.optNSB1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optNSB1.Size = new System.Drawing.Size(95, 16);
            this.optNSB1.TabIndex = 11;
            this.optNSB1.TabStop = true;
            this.optNSB1.Text = "Ansatt";
            this.optNSB1.UseVisualStyleBackColor = false;
            // 
            // optNSB0
            // 
            this.optNSB0.BackColor = System.Drawing.Color.Transparent;
            this.optNSB0.Checked = true;
            this.optNSB0.Cursor = System.Windows.Forms.Cursors.Default;
            this.optNSB0.ForeColor = System.Drawing.SystemColors.ControlText;
            this.optNSB0.Location = new System.Drawing.Point(10, 18);
            this.optNSB0.Name = "optNSB0";
            this.optNSB0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.optNSB0.Size = new System.Drawing.Size(95, 16);
            this.optNSB0.TabIndex = 0;
            this.optNSB0.TabStop = true;
            this.optNSB0.Text = "Ikke ansatt";
            this.optNSB0.UseVisualStyleBackColor = false;
            // 
            // Picture1
            // 
            this.Picture1.BackColor = System.Drawing.SystemColors.Control;
            this.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Picture1.Controls.Add(this.tDagEF);
            this.Picture1.Controls.Add(this.tMonthEF);
            this.Picture1.Controls.Add(this.tCenturyEF);
            this.Picture1.Controls.Add(this.tYearEF);
            this.Picture1.Cursor = System.Windows.Forms.Cursors.Default;
            this.Picture1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Picture1.Location = new System.Drawing.Point(271, 84);
            this.Picture1.Name = "Picture1";
            this.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Picture1.Size = new System.Drawing.Size(65, 19);
            this.Picture1.TabIndex = 10;
            this.Picture1.TabStop = true;
            // 
            // tDagEF
            // 
            this.tDagEF.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.tDagEF, true);
            this.tDagEF.BackColor = System.Drawing.SystemColors.Window;
            this.tDagEF.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.tDagEF.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.tDagEF, OPUS.UI.General.FieldType.Text);
            this.tDagEF.ForeColor = System.Drawing.SystemColors.WindowText;
            this.tDagEF.Location = new System.Drawing.Point(0, 0);
            this.tDagEF.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.tDagEF, 0);
            this.errorProvider.SetMinSize(this.tDagEF, 0);
            this.tDagEF.Name = "tDagEF";
            this.tDagEF.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.tDagEF.Size = new System.Drawing.Size(15, 13);
            this.tDagEF.TabIndex = 3;
            this.tDagEF.Enter += new System.EventHandler(this.tDagEF_Enter);
            this.tDagEF.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.TextBox_KeyPress);
            this.tDagEF.TextChanged += new System.EventHandler(this.tDagEF_TextChanged);
            // 
            // tMonthEF
            // 
            this.tMonthEF.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.tMonthEF, true);
            this.tMonthEF.BackColor = System.Drawing.SystemColors.Window;
            this.tMonthEF.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.tMonthEF.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.tMonthEF, OPUS.UI.General.FieldType.Text);
            this.tMonthEF.ForeColor = System.Drawing.SystemColors.WindowText;
            this.tMonthEF.Location = new System.Drawing.Point(16, 0);
            this.tMonthEF.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.tMonthEF, 0);
            this.errorProvider.SetMinSize(this.tMonthEF, 0);
            this.tMonthEF.Name = "tMonthEF";
            this.tMonthEF.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.tMonthEF.Size = new System.Drawing.Size(15, 13);
            this.tMonthEF.TabIndex = 4;
            this.tMonthEF.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.TextBox_KeyPress);
            this.tMonthEF.TextChanged += new System.EventHandler(this.tMonthEF_TextChanged);
            // 
            // tCenturyEF
            // 
            this.tCenturyEF.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.tCenturyEF, true);
            this.tCenturyEF.BackColor = System.Drawing.SystemColors.Window;
            this.tCenturyEF.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.tCenturyEF.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.tCenturyEF, OPUS.UI.General.FieldType.Text);
            this.tCenturyEF.ForeColor = System.Drawing.SystemColors.WindowText;
            this.tCenturyEF.Location = new System.Drawing.Point(32, 0);
            this.tCenturyEF.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.tCenturyEF, 0);
            this.errorProvider.SetMinSize(this.tCenturyEF, 0);
            this.tCenturyEF.Name = "tCenturyEF";
            this.tCenturyEF.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.tCenturyEF.Size = new System.Drawing.Size(15, 13);
            this.tCenturyEF.TabIndex = 5;
            this.tCenturyEF.TabStop = false;
            this.tCenturyEF.Text = "19";
            this.tCenturyEF.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.tCenturyEF.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.TextBox_KeyPress);
            // 
            // tYearEF
            // 
            this.tYearEF.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.tYearEF, true);
            this.tYearEF.BackColor = System.Drawing.SystemColors.Window;
            this.tYearEF.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.tYearEF.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.tYearEF, OPUS.UI.General.FieldType.Text);
            this.tYearEF.ForeColor = System.Drawing.SystemColors.WindowText;
            this.tYearEF.Location = new System.Drawing.Point(47, 0);
            this.tYearEF.MaxLength = 2;
            this.errorProvider.SetMaxSize(this.tYearEF, 0);
            this.errorProvider.SetMinSize(this.tYearEF, 0);
            this.tYearEF.Name = "tYearEF";
            this.tYearEF.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.tYearEF.Size = new System.Drawing.Size(15, 13);
            this.tYearEF.TabIndex = 6;
            this.tYearEF.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.TextBox_KeyPress);
            // 
            // Label5
            // 
            this.Label5.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label5.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label5.Location = new System.Drawing.Point(147, 13);
            this.Label5.Name = "Label5";
            this.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label5.Size = new System.Drawing.Size(53, 13);
            this.Label5.TabIndex = 17;
            this.Label5.Text = "Rullenr.";
            // 
            // Label8
            // 
            this.Label8.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label8.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label8.Location = new System.Drawing.Point(147, 48);
            this.Label8.Name = "Label8";
            this.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label8.Size = new System.Drawing.Size(189, 13);
            this.Label8.TabIndex = 16;
            this.Label8.Text = "Navn på ansatt dersom ektefelle";
            // 
            // Label10
            // 
            this.Label10.AutoSize = true;
            this.Label10.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label10.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label10.Location = new System.Drawing.Point(147, 86);
            this.Label10.Name = "Label10";
            this.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label10.Size = new System.Drawing.Size(113, 13);
            this.Label10.TabIndex = 15;
            this.Label10.Text = "Ektefelles fødselsdato:";
            // 
            // cmdCancel
            // 
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdCancel, global::OPUS.Main.Entity.None);
            this.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdCancel.HasAccess = true;
            this.cmdCancel.Location = new System.Drawing.Point(269, 127);
            this.cmdCancel.Name = "cmdCancel";
            this.permissionProvider.SetPermission(this.cmdCancel, global::OPUS.Main.Permission.None);
            this.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdCancel.Size = new System.Drawing.Size(81, 23);
            this.cmdCancel.TabIndex = 12;
            this.cmdCancel.Text = "Avbryt";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // cmdSave
            // 
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdSave.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdSave, global::OPUS.Main.Entity.None);
            this.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdSave.HasAccess = true;
            this.cmdSave.Location = new System.Drawing.Point(184, 127);
            this.cmdSave.Name = "cmdSave";
            this.permissionProvider.SetPermission(this.cmdSave, global::OPUS.Main.Permission.None);
            this.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdSave.Size = new System.Drawing.Size(81, 23);
            this.cmdSave.TabIndex = 11;
            this.cmdSave.Text = "OK";
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // frmNsb
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(356, 156);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.groupBox1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmNsb";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "NSB-data";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.Picture1.ResumeLayout(false);
            this.Picture1.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        public OPUS.UI.General.OpusGroupBox groupBox1;
        public OPUS.UI.General.OpusTextBox txtEktefelle;
        public OPUS.UI.General.OpusTextBox txtRullenr;
        public OPUS.UI.General.OpusRadioButton optNSB4;
        public OPUS.UI.General.OpusRadioButton optNSB3;
        public OPUS.UI.General.OpusRadioButton optNSB2;
        public OPUS.UI.General.OpusRadioButton optNSB1;
        public OPUS.UI.General.OpusRadioButton optNSB0;
        public OPUS.UI.General.OpusPanel Picture1;
        public OPUS.UI.General.OpusTextBox tDagEF;
        public OPUS.UI.General.OpusTextBox tMonthEF;
        public OPUS.UI.General.OpusTextBox tCenturyEF;
        public OPUS.UI.General.OpusTextBox tYearEF;
        public OPUS.UI.General.OpusLabel Label5;
        public OPUS.UI.General.OpusLabel Label8;
        public OPUS.UI.General.OpusLabel Label10;
        public OPUS.UI.General.OpusButton cmdCancel;
        public OPUS.UI.General.OpusButton cmdSave;
    }
}
