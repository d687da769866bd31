namespace OPUS.UI.General
{
    partial class frmNewPivotGridColumn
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
            this.groupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.chkCustomTotal = new System.Windows.Forms.CheckBox();
            this.cboFormat = new OPUS.UI.General.OpusComboBox();
            this.chkTotal = new System.Windows.Forms.CheckBox();
            this.chkGrandTotal = new System.Windows.Forms.CheckBox();
            this.lblColumnType = new OPUS.UI.General.OpusLabel();
            this.chkSummaryType = new System.Windows.Forms.CheckBox();
            this.txtName = new OPUS.UI.General.OpusTextBox();
            this.lblColumnName = new OPUS.UI.General.OpusLabel();
            this.btnCancel = new OPUS.UI.General.OpusButton();
            this.btnSave = new OPUS.UI.General.OpusButton();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.rbAbsolute = new System.Windows.Forms.RadioButton();
            this.rbDefault = new System.Windows.Forms.RadioButton();
            this.rbPercentOfCol = new System.Windows.Forms.RadioButton();
            this.rbPercentOfRow = new System.Windows.Forms.RadioButton();
            this.rbPercentVariation = new System.Windows.Forms.RadioButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.cboFormat);
            this.groupBox1.Controls.Add(this.lblColumnType);
            this.groupBox1.Controls.Add(this.txtName);
            this.groupBox1.Controls.Add(this.lblColumnName);
            this.groupBox1.Location = new System.Drawing.Point(3, 1);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(383, 46);
            this.groupBox1.TabIndex = 8;
            this.groupBox1.TabStop = false;
            // 
            // chkCustomTotal
            // 
            this.chkCustomTotal.Location = new System.Drawing.Point(154, 13);
            this.chkCustomTotal.Name = "chkCustomTotal";
            this.chkCustomTotal.Size = new System.Drawing.Size(126, 24);
            this.chkCustomTotal.TabIndex = 100;
            this.chkCustomTotal.Text = "Show custom total";
            this.chkCustomTotal.UseVisualStyleBackColor = true;
            // 
            // cboFormat
            // 
            this.errorProvider.SetAllowEmpty(this.cboFormat, true);
            this.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboFormat, OPUS.UI.General.FieldType.General);
            this.cboFormat.FormattingEnabled = true;
            this.cboFormat.IntegralHeight = false;
            this.cboFormat.Location = new System.Drawing.Point(246, 13);
            this.errorProvider.SetMaxSize(this.cboFormat, 0);
            this.errorProvider.SetMinSize(this.cboFormat, 0);
            this.cboFormat.Name = "cboFormat";
            this.cboFormat.Size = new System.Drawing.Size(126, 21);
            this.cboFormat.TabIndex = 2;
            // 
            // chkTotal
            // 
            this.chkTotal.BackColor = System.Drawing.Color.Transparent;
            this.chkTotal.Location = new System.Drawing.Point(11, 33);
            this.chkTotal.Name = "chkTotal";
            this.chkTotal.Size = new System.Drawing.Size(108, 24);
            this.chkTotal.TabIndex = 100;
            this.chkTotal.Text = "Show total";
            this.chkTotal.UseVisualStyleBackColor = false;
            // 
            // chkGrandTotal
            // 
            this.chkGrandTotal.Location = new System.Drawing.Point(154, 33);
            this.chkGrandTotal.Name = "chkGrandTotal";
            this.chkGrandTotal.Size = new System.Drawing.Size(108, 24);
            this.chkGrandTotal.TabIndex = 100;
            this.chkGrandTotal.Text = "Show grand total";
            this.chkGrandTotal.UseVisualStyleBackColor = true;
            // 
            // lblColumnType
            // 
            this.lblColumnType.Location = new System.Drawing.Point(201, 17);
            this.lblColumnType.Name = "lblColumnType";
            this.lblColumnType.Size = new System.Drawing.Size(59, 14);
            this.lblColumnType.TabIndex = 99;
            this.lblColumnType.Text = "Format";
            // 
            // chkSummaryType
            // 
            this.chkSummaryType.Location = new System.Drawing.Point(11, 13);
            this.chkSummaryType.Name = "chkSummaryType";
            this.chkSummaryType.Size = new System.Drawing.Size(126, 24);
            this.chkSummaryType.TabIndex = 100;
            this.chkSummaryType.Text = "Show summarytype";
            this.chkSummaryType.UseVisualStyleBackColor = true;
            // 
            // txtName
            // 
            this.errorProvider.SetAllowEmpty(this.txtName, true);
            this.errorProvider.SetFieldType(this.txtName, OPUS.UI.General.FieldType.General);
            this.txtName.Location = new System.Drawing.Point(52, 13);
            this.errorProvider.SetMaxSize(this.txtName, 0);
            this.errorProvider.SetMinSize(this.txtName, 0);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(126, 20);
            this.txtName.TabIndex = 1;
            // 
            // lblColumnName
            // 
            this.lblColumnName.Location = new System.Drawing.Point(9, 17);
            this.lblColumnName.Name = "lblColumnName";
            this.lblColumnName.Size = new System.Drawing.Size(43, 13);
            this.lblColumnName.TabIndex = 99;
            this.lblColumnName.Text = "Name";
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = System.Drawing.Color.Transparent;
            this.btnCancel.DockingControl = null;
            this.btnCancel.Location = new System.Drawing.Point(312, 179);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 28);
            this.btnCancel.TabIndex = 5;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = false;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnSave
            // 
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.DockingControl = null;
            this.btnSave.Location = new System.Drawing.Point(234, 179);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(75, 28);
            this.btnSave.TabIndex = 4;
            this.btnSave.Text = "Save";
            this.btnSave.UseVisualStyleBackColor = false;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // groupBox2
            // 
            this.groupBox2.BackColor = System.Drawing.Color.Transparent;
            this.groupBox2.Controls.Add(this.chkCustomTotal);
            this.groupBox2.Controls.Add(this.chkSummaryType);
            this.groupBox2.Controls.Add(this.chkGrandTotal);
            this.groupBox2.Controls.Add(this.chkTotal);
            this.groupBox2.Location = new System.Drawing.Point(3, 47);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(383, 62);
            this.groupBox2.TabIndex = 9;
            this.groupBox2.TabStop = false;
            // 
            // groupBox3
            // 
            this.groupBox3.BackColor = System.Drawing.Color.Transparent;
            this.groupBox3.Controls.Add(this.rbPercentVariation);
            this.groupBox3.Controls.Add(this.rbPercentOfRow);
            this.groupBox3.Controls.Add(this.rbPercentOfCol);
            this.groupBox3.Controls.Add(this.rbDefault);
            this.groupBox3.Controls.Add(this.rbAbsolute);
            this.groupBox3.Location = new System.Drawing.Point(3, 109);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(383, 62);
            this.groupBox3.TabIndex = 9;
            this.groupBox3.TabStop = false;
            // 
            // rbAbsolute
            // 
            this.rbAbsolute.Location = new System.Drawing.Point(11, 35);
            this.rbAbsolute.Name = "rbAbsolute";
            this.rbAbsolute.Size = new System.Drawing.Size(112, 21);
            this.rbAbsolute.TabIndex = 0;
            this.rbAbsolute.Text = "Absolute variation";
            this.rbAbsolute.UseVisualStyleBackColor = true;
            // 
            // rbDefault
            // 
            this.rbDefault.Checked = true;
            this.rbDefault.Location = new System.Drawing.Point(11, 17);
            this.rbDefault.Name = "rbDefault";
            this.rbDefault.Size = new System.Drawing.Size(85, 17);
            this.rbDefault.TabIndex = 0;
            this.rbDefault.TabStop = true;
            this.rbDefault.Text = "Default";
            this.rbDefault.UseVisualStyleBackColor = true;
            // 
            // rbPercentOfCol
            // 
            this.rbPercentOfCol.Location = new System.Drawing.Point(129, 18);
            this.rbPercentOfCol.Name = "rbPercentOfCol";
            this.rbPercentOfCol.Size = new System.Drawing.Size(121, 17);
            this.rbPercentOfCol.TabIndex = 0;
            this.rbPercentOfCol.Text = "Percent of column";
            this.rbPercentOfCol.UseVisualStyleBackColor = true;
            // 
            // rbPercentOfRow
            // 
            this.rbPercentOfRow.Location = new System.Drawing.Point(129, 39);
            this.rbPercentOfRow.Name = "rbPercentOfRow";
            this.rbPercentOfRow.Size = new System.Drawing.Size(106, 17);
            this.rbPercentOfRow.TabIndex = 0;
            this.rbPercentOfRow.Text = "Percent of row";
            this.rbPercentOfRow.UseVisualStyleBackColor = true;
            // 
            // rbPercentVariation
            // 
            this.rbPercentVariation.AutoSize = true;
            this.rbPercentVariation.Location = new System.Drawing.Point(254, 19);
            this.rbPercentVariation.Name = "rbPercentVariation";
            this.rbPercentVariation.Size = new System.Drawing.Size(105, 17);
            this.rbPercentVariation.TabIndex = 0;
            this.rbPercentVariation.Text = "Percent variation";
            this.rbPercentVariation.UseVisualStyleBackColor = true;
            // 
            // frmNewPivotGridColumn
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(392, 212);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnSave);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "frmNewPivotGridColumn";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Add undound column";
            this.Load += new System.EventHandler(this.frmNewPivotGridColumn_Load);
            this.Shown += new System.EventHandler(this.frmNewPivotGridColumn_Shown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private OpusGroupBox groupBox1;
        private OpusLabel lblColumnName;
        private OpusTextBox txtName;
        private OpusButton btnCancel;
        private OpusButton btnSave;
        private OpusComboBox cboFormat;
        private OpusLabel lblColumnType;
        private System.Windows.Forms.CheckBox chkSummaryType;
        private System.Windows.Forms.CheckBox chkCustomTotal;
        private System.Windows.Forms.CheckBox chkGrandTotal;
        private System.Windows.Forms.CheckBox chkTotal;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.RadioButton rbPercentVariation;
        private System.Windows.Forms.RadioButton rbPercentOfRow;
        private System.Windows.Forms.RadioButton rbPercentOfCol;
        private System.Windows.Forms.RadioButton rbDefault;
        private System.Windows.Forms.RadioButton rbAbsolute;
    }
}
