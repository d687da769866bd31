namespace OPUS.UI.Main {
    partial class frmSignatureDevice {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent() {
            this.listConfigurations = new OPUS.UI.General.OpusListBox();
            this.grpBox1 = new OPUS.UI.General.OpusGroupBox();
            this.txtBackColor = new OPUS.UI.General.OpusTextBox();
            this.txtInkColor = new OPUS.UI.General.OpusTextBox();
            this.txtInkWidth = new OPUS.UI.General.OpusTextBox();
            this.lblInkWidth = new OPUS.UI.General.OpusLabel();
            this.btnBackColor = new OPUS.UI.General.OpusButton();
            this.lblBackColor = new OPUS.UI.General.OpusLabel();
            this.btnInkColor = new OPUS.UI.General.OpusButton();
            this.lblInkColor = new OPUS.UI.General.OpusLabel();
            this.txtY = new OPUS.UI.General.OpusTextBox();
            this.lblY = new OPUS.UI.General.OpusLabel();
            this.txtX = new OPUS.UI.General.OpusTextBox();
            this.lblX = new OPUS.UI.General.OpusLabel();
            this.txtDescription = new OPUS.UI.General.OpusTextBox();
            this.lblDescription = new OPUS.UI.General.OpusLabel();
            this.txtName = new OPUS.UI.General.OpusTextBox();
            this.lblName = new OPUS.UI.General.OpusLabel();
            this.btnSave = new OPUS.UI.General.OpusButton();
            this.btnDelete = new OPUS.UI.General.OpusButton();
            this.btnNew = new OPUS.UI.General.OpusButton();
            this.btnClose = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // listConfigurations
            // 
            this.listConfigurations.FormattingEnabled = true;
            this.listConfigurations.Location = new System.Drawing.Point(13, 13);
            this.listConfigurations.Name = "listConfigurations";
            this.listConfigurations.Size = new System.Drawing.Size(201, 251);
            this.listConfigurations.TabIndex = 0;
            this.listConfigurations.SelectedIndexChanged += new System.EventHandler(this.listConfigurations_SelectedIndexChanged);
            // 
            // grpBox1
            // 
            this.grpBox1.Controls.Add(this.txtBackColor);
            this.grpBox1.Controls.Add(this.txtInkColor);
            this.grpBox1.Controls.Add(this.txtInkWidth);
            this.grpBox1.Controls.Add(this.lblInkWidth);
            this.grpBox1.Controls.Add(this.btnBackColor);
            this.grpBox1.Controls.Add(this.lblBackColor);
            this.grpBox1.Controls.Add(this.btnInkColor);
            this.grpBox1.Controls.Add(this.lblInkColor);
            this.grpBox1.Controls.Add(this.txtY);
            this.grpBox1.Controls.Add(this.lblY);
            this.grpBox1.Controls.Add(this.txtX);
            this.grpBox1.Controls.Add(this.lblX);
            this.grpBox1.Controls.Add(this.txtDescription);
            this.grpBox1.Controls.Add(this.lblDescription);
            this.grpBox1.Controls.Add(this.txtName);
            this.grpBox1.Controls.Add(this.lblName);
            this.grpBox1.Location = new System.Drawing.Point(232, 13);
            this.grpBox1.Name = "grpBox1";
            this.grpBox1.Size = new System.Drawing.Size(460, 251);
            this.grpBox1.TabIndex = 1;
            this.grpBox1.TabStop = false;
            this.grpBox1.Text = "grpBox1";
            // 
            // txtBackColor
            // 
            this.errorProvider.SetAllowEmpty(this.txtBackColor, true);
            this.errorProvider.SetFieldType(this.txtBackColor, OPUS.UI.General.FieldType.Text);
            this.txtBackColor.Location = new System.Drawing.Point(260, 212);
            this.txtBackColor.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtBackColor, 0);
            this.errorProvider.SetMinSize(this.txtBackColor, 0);
            this.txtBackColor.Name = "txtBackColor";
            this.txtBackColor.Size = new System.Drawing.Size(133, 20);
            this.txtBackColor.TabIndex = 17;
            this.txtBackColor.Visible = false;
            this.txtBackColor.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // txtInkColor
            // 
            this.errorProvider.SetAllowEmpty(this.txtInkColor, true);
            this.errorProvider.SetFieldType(this.txtInkColor, OPUS.UI.General.FieldType.Text);
            this.txtInkColor.Location = new System.Drawing.Point(260, 185);
            this.txtInkColor.MaxLength = 20;
            this.errorProvider.SetMaxSize(this.txtInkColor, 0);
            this.errorProvider.SetMinSize(this.txtInkColor, 0);
            this.txtInkColor.Name = "txtInkColor";
            this.txtInkColor.Size = new System.Drawing.Size(133, 20);
            this.txtInkColor.TabIndex = 16;
            this.txtInkColor.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // txtInkWidth
            // 
            this.errorProvider.SetAllowEmpty(this.txtInkWidth, true);
            this.errorProvider.SetFieldType(this.txtInkWidth, OPUS.UI.General.FieldType.Text);
            this.txtInkWidth.Location = new System.Drawing.Point(104, 155);
            this.txtInkWidth.MaxLength = 10;
            this.errorProvider.SetMaxSize(this.txtInkWidth, 0);
            this.errorProvider.SetMinSize(this.txtInkWidth, 0);
            this.txtInkWidth.Name = "txtInkWidth";
            this.txtInkWidth.Size = new System.Drawing.Size(59, 20);
            this.txtInkWidth.TabIndex = 15;
            this.txtInkWidth.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // lblInkWidth
            // 
            this.lblInkWidth.AutoSize = true;
            this.lblInkWidth.BorderColor = System.Drawing.Color.Black;
            this.lblInkWidth.BorderWidth = 1;
            this.lblInkWidth.Location = new System.Drawing.Point(6, 158);
            this.lblInkWidth.Name = "lblInkWidth";
            this.lblInkWidth.Size = new System.Drawing.Size(60, 13);
            this.lblInkWidth.TabIndex = 14;
            this.lblInkWidth.Text = "lblInkWidth";
            // 
            // btnBackColor
            // 
            this.btnBackColor.DockingControl = null;
            this.btnBackColor.Location = new System.Drawing.Point(104, 210);
            this.btnBackColor.Name = "btnBackColor";
            this.btnBackColor.Size = new System.Drawing.Size(140, 23);
            this.btnBackColor.TabIndex = 13;
            this.btnBackColor.Text = "btnBackColor";
            this.btnBackColor.UseVisualStyleBackColor = true;
            this.btnBackColor.Visible = false;
            this.btnBackColor.Click += new System.EventHandler(this.btnBackColor_Click);
            // 
            // lblBackColor
            // 
            this.lblBackColor.AutoSize = true;
            this.lblBackColor.BorderColor = System.Drawing.Color.Black;
            this.lblBackColor.BorderWidth = 1;
            this.lblBackColor.Location = new System.Drawing.Point(6, 215);
            this.lblBackColor.Name = "lblBackColor";
            this.lblBackColor.Size = new System.Drawing.Size(66, 13);
            this.lblBackColor.TabIndex = 12;
            this.lblBackColor.Text = "lblBackColor";
            this.lblBackColor.Visible = false;
            // 
            // btnInkColor
            // 
            this.btnInkColor.DockingControl = null;
            this.btnInkColor.Location = new System.Drawing.Point(104, 183);
            this.btnInkColor.Name = "btnInkColor";
            this.btnInkColor.Size = new System.Drawing.Size(140, 23);
            this.btnInkColor.TabIndex = 11;
            this.btnInkColor.Text = "btnInkColor";
            this.btnInkColor.UseVisualStyleBackColor = true;
            this.btnInkColor.Click += new System.EventHandler(this.btnInkColor_Click);
            // 
            // lblInkColor
            // 
            this.lblInkColor.AutoSize = true;
            this.lblInkColor.BorderColor = System.Drawing.Color.Black;
            this.lblInkColor.BorderWidth = 1;
            this.lblInkColor.Location = new System.Drawing.Point(7, 188);
            this.lblInkColor.Name = "lblInkColor";
            this.lblInkColor.Size = new System.Drawing.Size(56, 13);
            this.lblInkColor.TabIndex = 10;
            this.lblInkColor.Text = "lblInkColor";
            // 
            // txtY
            // 
            this.errorProvider.SetAllowEmpty(this.txtY, true);
            this.errorProvider.SetFieldType(this.txtY, OPUS.UI.General.FieldType.Text);
            this.txtY.Location = new System.Drawing.Point(104, 128);
            this.txtY.MaxLength = 3;
            this.errorProvider.SetMaxSize(this.txtY, 0);
            this.errorProvider.SetMinSize(this.txtY, 0);
            this.txtY.Name = "txtY";
            this.txtY.Size = new System.Drawing.Size(59, 20);
            this.txtY.TabIndex = 7;
            this.txtY.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // lblY
            // 
            this.lblY.AutoSize = true;
            this.lblY.BorderColor = System.Drawing.Color.Black;
            this.lblY.BorderWidth = 1;
            this.lblY.Location = new System.Drawing.Point(6, 131);
            this.lblY.Name = "lblY";
            this.lblY.Size = new System.Drawing.Size(17, 13);
            this.lblY.TabIndex = 6;
            this.lblY.Text = "Y:";
            // 
            // txtX
            // 
            this.errorProvider.SetAllowEmpty(this.txtX, true);
            this.errorProvider.SetFieldType(this.txtX, OPUS.UI.General.FieldType.Text);
            this.txtX.Location = new System.Drawing.Point(104, 102);
            this.txtX.MaxLength = 3;
            this.errorProvider.SetMaxSize(this.txtX, 0);
            this.errorProvider.SetMinSize(this.txtX, 0);
            this.txtX.Name = "txtX";
            this.txtX.Size = new System.Drawing.Size(59, 20);
            this.txtX.TabIndex = 5;
            this.txtX.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // lblX
            // 
            this.lblX.AutoSize = true;
            this.lblX.BorderColor = System.Drawing.Color.Black;
            this.lblX.BorderWidth = 1;
            this.lblX.Location = new System.Drawing.Point(6, 105);
            this.lblX.Name = "lblX";
            this.lblX.Size = new System.Drawing.Size(17, 13);
            this.lblX.TabIndex = 4;
            this.lblX.Text = "X:";
            // 
            // txtDescription
            // 
            this.errorProvider.SetAllowEmpty(this.txtDescription, true);
            this.errorProvider.SetFieldType(this.txtDescription, OPUS.UI.General.FieldType.Text);
            this.txtDescription.Location = new System.Drawing.Point(104, 48);
            this.txtDescription.MaxLength = 200;
            this.errorProvider.SetMaxSize(this.txtDescription, 0);
            this.errorProvider.SetMinSize(this.txtDescription, 0);
            this.txtDescription.Multiline = true;
            this.txtDescription.Name = "txtDescription";
            this.txtDescription.Size = new System.Drawing.Size(350, 47);
            this.txtDescription.TabIndex = 3;
            this.txtDescription.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // lblDescription
            // 
            this.lblDescription.AutoSize = true;
            this.lblDescription.BorderColor = System.Drawing.Color.Black;
            this.lblDescription.BorderWidth = 1;
            this.lblDescription.Location = new System.Drawing.Point(7, 51);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.Size = new System.Drawing.Size(70, 13);
            this.lblDescription.TabIndex = 2;
            this.lblDescription.Text = "lblDescription";
            // 
            // txtName
            // 
            this.errorProvider.SetAllowEmpty(this.txtName, true);
            this.errorProvider.SetFieldType(this.txtName, OPUS.UI.General.FieldType.Text);
            this.txtName.Location = new System.Drawing.Point(104, 20);
            this.txtName.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtName, 0);
            this.errorProvider.SetMinSize(this.txtName, 0);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(350, 20);
            this.txtName.TabIndex = 1;
            this.txtName.TextChanged += new System.EventHandler(this.TextChanged);
            // 
            // lblName
            // 
            this.lblName.AutoSize = true;
            this.lblName.BorderColor = System.Drawing.Color.Black;
            this.lblName.BorderWidth = 1;
            this.lblName.Location = new System.Drawing.Point(6, 23);
            this.lblName.Name = "lblName";
            this.lblName.Size = new System.Drawing.Size(45, 13);
            this.lblName.TabIndex = 0;
            this.lblName.Text = "lblName";
            // 
            // btnSave
            // 
            this.btnSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.DockingControl = null;
            this.btnSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
            this.btnSave.Location = new System.Drawing.Point(517, 280);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(32, 32);
            this.btnSave.TabIndex = 23;
            this.btnSave.UseVisualStyleBackColor = false;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnDelete
            // 
            this.btnDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnDelete.BackColor = System.Drawing.Color.Transparent;
            this.btnDelete.DockingControl = null;
            this.btnDelete.Image = global::OPUS.UI.Main.Properties.Resources.Delete;
            this.btnDelete.Location = new System.Drawing.Point(551, 280);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(32, 32);
            this.btnDelete.TabIndex = 24;
            this.btnDelete.UseVisualStyleBackColor = false;
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // btnNew
            // 
            this.btnNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnNew.BackColor = System.Drawing.Color.Transparent;
            this.btnNew.DockingControl = null;
            this.btnNew.Image = global::OPUS.UI.Main.Properties.Resources.New;
            this.btnNew.Location = new System.Drawing.Point(482, 280);
            this.btnNew.Name = "btnNew";
            this.btnNew.Size = new System.Drawing.Size(32, 32);
            this.btnNew.TabIndex = 22;
            this.btnNew.UseVisualStyleBackColor = false;
            this.btnNew.Click += new System.EventHandler(this.btnNew_Click);
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.BackColor = System.Drawing.Color.Transparent;
            this.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(598, 280);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 32);
            this.btnClose.TabIndex = 25;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = false;
            // 
            // frmSignatureDevice
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(701, 324);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.btnDelete);
            this.Controls.Add(this.btnNew);
            this.Controls.Add(this.grpBox1);
            this.Controls.Add(this.listConfigurations);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSignatureDevice";
            this.Text = "frmSignatureDevice";
            this.Load += new System.EventHandler(this.frmSignatureDevice_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpBox1.ResumeLayout(false);
            this.grpBox1.PerformLayout();
            this.ResumeLayout(false);
        }

        private OPUS.UI.General.OpusListBox listConfigurations;
        private OPUS.UI.General.OpusGroupBox grpBox1;
        private OPUS.UI.General.OpusButton btnBackColor;
        private OPUS.UI.General.OpusLabel lblBackColor;
        private OPUS.UI.General.OpusButton btnInkColor;
        private OPUS.UI.General.OpusLabel lblInkColor;
        private OPUS.UI.General.OpusTextBox txtY;
        private OPUS.UI.General.OpusLabel lblY;
        private OPUS.UI.General.OpusTextBox txtX;
        private OPUS.UI.General.OpusLabel lblX;
        private OPUS.UI.General.OpusTextBox txtDescription;
        private OPUS.UI.General.OpusLabel lblDescription;
        private OPUS.UI.General.OpusTextBox txtName;
        private OPUS.UI.General.OpusLabel lblName;
        private OPUS.UI.General.OpusButton btnSave;
        private OPUS.UI.General.OpusButton btnDelete;
        private OPUS.UI.General.OpusButton btnNew;
        private OPUS.UI.General.OpusButton btnClose;
        private OPUS.UI.General.OpusTextBox txtInkWidth;
        private OPUS.UI.General.OpusLabel lblInkWidth;
        private OPUS.UI.General.OpusTextBox txtBackColor;
        private OPUS.UI.General.OpusTextBox txtInkColor;
    }
}
