namespace OPUS.UI.Main
{
    partial class ctrlBusinessServices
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

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ctrlBusinessServices));
            this.lblServices = new OPUS.UI.General.OpusLabel();
            this.lstServices = new OPUS.UI.General.OpusListBox();
            this.grpService = new OPUS.UI.General.OpusGroupBox();
            this.chkShowInactiveProviders = new OPUS.UI.General.OpusCheckBox();
            this.ctrlAddRemoveProviders = new OPUS.UI.General.ctrlAddRemoveLists();
            this.lblProvider = new OPUS.UI.General.OpusLabel();
            this.dtpExpireDate = new OPUS.UI.General.OpusDateTimePicker();
            this.chkExpire = new OPUS.UI.General.OpusCheckBox();
            this.txtDescription = new OPUS.UI.General.OpusTextBox();
            this.lblDescription = new OPUS.UI.General.OpusLabel();
            this.txtHerID = new OPUS.UI.General.OpusTextBox();
            this.lblHerID = new OPUS.UI.General.OpusLabel();
            this.cboServices = new OPUS.UI.General.OpusComboBox();
            this.lblService = new OPUS.UI.General.OpusLabel();
            this.chkHideInactiveServices = new OPUS.UI.General.OpusCheckBox();
            this.btnSave = new OPUS.UI.General.OpusButton();
            this.btnNew = new OPUS.UI.General.OpusButton();
            this.btnUndo = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpService.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblServices
            // 
            this.lblServices.AutoSize = true;
            this.lblServices.BorderColor = System.Drawing.Color.Black;
            this.lblServices.BorderWidth = 1;
            this.lblServices.Location = new System.Drawing.Point(5, 9);
            this.lblServices.Name = "lblServices";
            this.lblServices.Size = new System.Drawing.Size(48, 13);
            this.lblServices.TabIndex = 1;
            this.lblServices.Text = "Services";
            // 
            // lstServices
            // 
            this.lstServices.FormattingEnabled = true;
            this.lstServices.Location = new System.Drawing.Point(8, 26);
            this.lstServices.Name = "lstServices";
            this.lstServices.Size = new System.Drawing.Size(166, 394);
            this.lstServices.TabIndex = 1;
            this.lstServices.SelectedIndexChanged += new System.EventHandler(this.lstServices_SelectedIndexChanged);
            // 
            // grpService
            // 
            this.grpService.Controls.Add(this.chkShowInactiveProviders);
            this.grpService.Controls.Add(this.ctrlAddRemoveProviders);
            this.grpService.Controls.Add(this.lblProvider);
            this.grpService.Controls.Add(this.dtpExpireDate);
            this.grpService.Controls.Add(this.chkExpire);
            this.grpService.Controls.Add(this.txtDescription);
            this.grpService.Controls.Add(this.lblDescription);
            this.grpService.Controls.Add(this.txtHerID);
            this.grpService.Controls.Add(this.lblHerID);
            this.grpService.Controls.Add(this.cboServices);
            this.grpService.Controls.Add(this.lblService);
            this.grpService.Location = new System.Drawing.Point(185, 9);
            this.grpService.Name = "grpService";
            this.grpService.Size = new System.Drawing.Size(406, 423);
            this.grpService.TabIndex = 8;
            this.grpService.TabStop = false;
            this.grpService.Text = "Service";
            // 
            // chkShowInactiveProviders
            // 
            this.chkShowInactiveProviders.AutoSize = true;
            this.chkShowInactiveProviders.DockingControl = null;
            this.chkShowInactiveProviders.Location = new System.Drawing.Point(10, 399);
            this.chkShowInactiveProviders.Name = "chkShowInactiveProviders";
            this.chkShowInactiveProviders.Size = new System.Drawing.Size(141, 17);
            this.chkShowInactiveProviders.TabIndex = 9;
            this.chkShowInactiveProviders.Text = "Show inactive providers";
            this.chkShowInactiveProviders.UseVisualStyleBackColor = true;
            this.chkShowInactiveProviders.CheckedChanged += new System.EventHandler(this.chkHideInactiveServices_CheckedChanged);
            // 
            // ctrlAddRemoveProviders
            // 
            this.ctrlAddRemoveProviders.Location = new System.Drawing.Point(10, 233);
            this.ctrlAddRemoveProviders.Name = "ctrlAddRemoveProviders";
            this.ctrlAddRemoveProviders.Size = new System.Drawing.Size(396, 160);
            this.ctrlAddRemoveProviders.TabIndex = 4;
            // 
            // lblProvider
            // 
            this.lblProvider.AutoSize = true;
            this.lblProvider.BorderColor = System.Drawing.Color.Black;
            this.lblProvider.BorderWidth = 1;
            this.lblProvider.Location = new System.Drawing.Point(8, 215);
            this.lblProvider.Name = "lblProvider";
            this.lblProvider.Size = new System.Drawing.Size(49, 13);
            this.lblProvider.TabIndex = 8;
            this.lblProvider.Text = "Provider:";
            // 
            // dtpExpireDate
            // 
            this.dtpExpireDate.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpExpireDate.Location = new System.Drawing.Point(155, 181);
            this.dtpExpireDate.Name = "dtpExpireDate";
            this.dtpExpireDate.Size = new System.Drawing.Size(200, 20);
            this.dtpExpireDate.TabIndex = 7;
            // 
            // chkExpire
            // 
            this.chkExpire.AutoSize = true;
            this.chkExpire.DockingControl = null;
            this.chkExpire.Location = new System.Drawing.Point(90, 183);
            this.chkExpire.Name = "chkExpire";
            this.chkExpire.Size = new System.Drawing.Size(58, 17);
            this.chkExpire.TabIndex = 6;
            this.chkExpire.Text = "Expire:";
            this.chkExpire.UseVisualStyleBackColor = true;
            this.chkExpire.CheckedChanged += new System.EventHandler(this.chkExpire_CheckedChanged);
            // 
            // txtDescription
            // 
            this.errorProvider.SetAllowEmpty(this.txtDescription, true);
            this.errorProvider.SetFieldType(this.txtDescription, OPUS.UI.General.FieldType.String);
            this.txtDescription.Location = new System.Drawing.Point(90, 69);
            this.txtDescription.MaxLength = 255;
            this.errorProvider.SetMaxSize(this.txtDescription, 0);
            this.errorProvider.SetMinSize(this.txtDescription, 0);
            this.txtDescription.Multiline = true;
            this.txtDescription.Name = "txtDescription";
            this.txtDescription.Size = new System.Drawing.Size(265, 100);
            this.txtDescription.TabIndex = 5;
            // 
            // lblDescription
            // 
            this.lblDescription.AutoSize = true;
            this.lblDescription.BorderColor = System.Drawing.Color.Black;
            this.lblDescription.BorderWidth = 1;
            this.lblDescription.Location = new System.Drawing.Point(8, 72);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.Size = new System.Drawing.Size(63, 13);
            this.lblDescription.TabIndex = 4;
            this.lblDescription.Text = "Description:";
            // 
            // txtHerID
            // 
            this.errorProvider.SetAllowEmpty(this.txtHerID, true);
            this.errorProvider.SetFieldType(this.txtHerID, OPUS.UI.General.FieldType.String);
            this.txtHerID.Location = new System.Drawing.Point(90, 45);
            this.txtHerID.MaxLength = 10;
            this.errorProvider.SetMaxSize(this.txtHerID, 0);
            this.errorProvider.SetMinSize(this.txtHerID, 0);
            this.txtHerID.Name = "txtHerID";
            this.txtHerID.Size = new System.Drawing.Size(265, 20);
            this.txtHerID.TabIndex = 4;
            // 
            // lblHerID
            // 
            this.lblHerID.AutoSize = true;
            this.lblHerID.BorderColor = System.Drawing.Color.Black;
            this.lblHerID.BorderWidth = 1;
            this.lblHerID.Location = new System.Drawing.Point(8, 48);
            this.lblHerID.Name = "lblHerID";
            this.lblHerID.Size = new System.Drawing.Size(47, 13);
            this.lblHerID.TabIndex = 2;
            this.lblHerID.Text = "HER-ID:";
            // 
            // cboServices
            // 
            this.errorProvider.SetAllowEmpty(this.cboServices, true);
            this.cboServices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboServices, OPUS.UI.General.FieldType.String);
            this.cboServices.FormattingEnabled = true;
            this.cboServices.IntegralHeight = false;
            this.cboServices.Location = new System.Drawing.Point(90, 20);
            this.errorProvider.SetMaxSize(this.cboServices, 0);
            this.errorProvider.SetMinSize(this.cboServices, 0);
            this.cboServices.Name = "cboServices";
            this.cboServices.Size = new System.Drawing.Size(265, 21);
            this.cboServices.TabIndex = 3;
            // 
            // lblService
            // 
            this.lblService.AutoSize = true;
            this.lblService.BorderColor = System.Drawing.Color.Black;
            this.lblService.BorderWidth = 1;
            this.lblService.Location = new System.Drawing.Point(8, 23);
            this.lblService.Name = "lblService";
            this.lblService.Size = new System.Drawing.Size(46, 13);
            this.lblService.TabIndex = 0;
            this.lblService.Text = "Service:";
            // 
            // chkHideInactiveServices
            // 
            this.chkHideInactiveServices.AutoSize = true;
            this.chkHideInactiveServices.DockingControl = null;
            this.chkHideInactiveServices.Location = new System.Drawing.Point(8, 427);
            this.chkHideInactiveServices.Name = "chkHideInactiveServices";
            this.chkHideInactiveServices.Size = new System.Drawing.Size(130, 17);
            this.chkHideInactiveServices.TabIndex = 2;
            this.chkHideInactiveServices.Text = "Hide inactive services";
            this.chkHideInactiveServices.UseVisualStyleBackColor = true;
            this.chkHideInactiveServices.CheckedChanged += new System.EventHandler(this.chkHideInactiveServices_CheckedChanged);
            // 
            // btnSave
            // 
            this.btnSave.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.DockingControl = null;
            this.btnSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
            this.btnSave.Location = new System.Drawing.Point(559, 438);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(32, 32);
            this.btnSave.TabIndex = 22;
            this.btnSave.UseVisualStyleBackColor = false;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnNew
            // 
            this.btnNew.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.btnNew.BackColor = System.Drawing.Color.Transparent;
            this.btnNew.DockingControl = null;
            this.btnNew.Image = global::OPUS.UI.Main.Properties.Resources.New;
            this.btnNew.Location = new System.Drawing.Point(481, 438);
            this.btnNew.Name = "btnNew";
            this.btnNew.Size = new System.Drawing.Size(32, 32);
            this.btnNew.TabIndex = 21;
            this.btnNew.UseVisualStyleBackColor = false;
            this.btnNew.Click += new System.EventHandler(this.btnNew_Click);
            // 
            // btnUndo
            // 
            this.btnUndo.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.btnUndo.BackColor = System.Drawing.Color.Transparent;
            this.btnUndo.DockingControl = null;
            this.btnUndo.Image = ((System.Drawing.Image)(resources.GetObject("btnUndo.Image")));
            this.btnUndo.Location = new System.Drawing.Point(514, 438);
            this.btnUndo.Name = "btnUndo";
            this.btnUndo.Size = new System.Drawing.Size(32, 32);
            this.btnUndo.TabIndex = 23;
            this.btnUndo.UseVisualStyleBackColor = false;
            this.btnUndo.Click += new System.EventHandler(this.btnUndo_Click);
            // 
            // ctrlBusinessServices
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnUndo);
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.btnNew);
            this.Controls.Add(this.chkHideInactiveServices);
            this.Controls.Add(this.grpService);
            this.Controls.Add(this.lstServices);
            this.Controls.Add(this.lblServices);
            this.Name = "ctrlBusinessServices";
            this.Size = new System.Drawing.Size(646, 515);
            this.Load += new System.EventHandler(this.ctrlBusinessServices_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpService.ResumeLayout(false);
            this.grpService.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private OPUS.UI.General.OpusLabel lblServices;
        private OPUS.UI.General.OpusListBox lstServices;
        private OPUS.UI.General.OpusGroupBox grpService;
        private OPUS.UI.General.OpusLabel lblHerID;
        private OPUS.UI.General.OpusComboBox cboServices;
        private OPUS.UI.General.OpusLabel lblService;
        private OPUS.UI.General.OpusTextBox txtDescription;
        private OPUS.UI.General.OpusLabel lblDescription;
        private OPUS.UI.General.OpusTextBox txtHerID;
        private OPUS.UI.General.ctrlAddRemoveLists ctrlAddRemoveProviders;
        private OPUS.UI.General.OpusLabel lblProvider;
        private OPUS.UI.General.OpusDateTimePicker dtpExpireDate;
        private OPUS.UI.General.OpusCheckBox chkExpire;
        private OPUS.UI.General.OpusCheckBox chkHideInactiveServices;
        private OPUS.UI.General.OpusButton btnSave;
        private OPUS.UI.General.OpusButton btnNew;
        private OPUS.UI.General.OpusButton btnUndo;
        private OPUS.UI.General.OpusCheckBox chkShowInactiveProviders;
    }
}
