namespace OPUS.UI.Dental
{
	partial class frmMedicineManager
	{
		#region Windows Form Designer generated code

		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMedicineManager));
			this.cmdNew = new OPUS.UI.General.OpusButton();
			this.cmdClose = new OPUS.UI.General.OpusButton();
			this.lblMedicineName = new OPUS.UI.General.OpusLabel();
			this.txtMedicineName = new OPUS.UI.General.OpusTextBox();
			this.txtFilter = new OPUS.UI.General.OpusTextBox();
			this.lblFilter = new OPUS.UI.General.OpusLabel();
			this.cmdSave = new OPUS.UI.General.OpusButton();
			this.cmdDelete = new OPUS.UI.General.OpusButton();
			this.cmdUndo = new OPUS.UI.General.OpusButton();
			this.gridMedicines = new System.Windows.Forms.DataGridView();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.gridMedicines)).BeginInit();
			this.SuspendLayout();
			// 
			// cmdNew
			// 
			this.cmdNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdNew.BackColor = System.Drawing.Color.Transparent;
			this.cmdNew.DockingControl = null;
			this.cmdNew.Image = ((System.Drawing.Image)(resources.GetObject("cmdNew.Image")));
			this.cmdNew.Location = new System.Drawing.Point(59, 263);
			this.cmdNew.Name = "cmdNew";
			this.cmdNew.Size = new System.Drawing.Size(32, 32);
			this.cmdNew.TabIndex = 5;
			this.cmdNew.UseVisualStyleBackColor = false;
			this.cmdNew.Click += new System.EventHandler(this.cmdNew_Click);
			// 
			// cmdClose
			// 
			this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdClose.BackColor = System.Drawing.Color.Transparent;
			this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdClose.DockingControl = null;
			this.cmdClose.Location = new System.Drawing.Point(205, 263);
			this.cmdClose.Name = "cmdClose";
			this.cmdClose.Size = new System.Drawing.Size(75, 32);
			this.cmdClose.TabIndex = 9;
			this.cmdClose.Text = "Close";
			this.cmdClose.UseVisualStyleBackColor = false;
			this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
			// 
			// lblMedicineName
			// 
			this.lblMedicineName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
			this.lblMedicineName.Location = new System.Drawing.Point(4, 216);
			this.lblMedicineName.Name = "lblMedicineName";
			this.lblMedicineName.Size = new System.Drawing.Size(123, 18);
			this.lblMedicineName.TabIndex = 3;
			this.lblMedicineName.Text = "Name:";
			// 
			// txtMedicineName
			// 
			this.errorProvider.SetAllowEmpty(this.txtMedicineName, false);
			this.txtMedicineName.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.errorProvider.SetFieldType(this.txtMedicineName, OPUS.UI.General.FieldType.Text);
			this.txtMedicineName.Location = new System.Drawing.Point(7, 235);
			this.errorProvider.SetMaxSize(this.txtMedicineName, 0);
			this.errorProvider.SetMinSize(this.txtMedicineName, 0);
			this.txtMedicineName.Name = "txtMedicineName";
			this.txtMedicineName.Size = new System.Drawing.Size(280, 20);
			this.txtMedicineName.TabIndex = 4;
			this.txtMedicineName.TextChanged += new System.EventHandler(this.txtMedicineName_TextChanged);
			// 
			// txtFilter
			// 
			this.errorProvider.SetAllowEmpty(this.txtFilter, true);
			this.txtFilter.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
			this.errorProvider.SetFieldType(this.txtFilter, OPUS.UI.General.FieldType.Text);
			this.txtFilter.Location = new System.Drawing.Point(7, 27);
			this.errorProvider.SetMaxSize(this.txtFilter, 0);
			this.errorProvider.SetMinSize(this.txtFilter, 0);
			this.txtFilter.Name = "txtFilter";
			this.txtFilter.Size = new System.Drawing.Size(280, 20);
			this.txtFilter.TabIndex = 1;
			this.txtFilter.TextChanged += new System.EventHandler(this.txtFilter_TextChanged);
			// 
			// lblFilter
			// 
			this.lblFilter.Location = new System.Drawing.Point(4, 11);
			this.lblFilter.Name = "lblFilter";
			this.lblFilter.Size = new System.Drawing.Size(100, 14);
			this.lblFilter.TabIndex = 0;
			this.lblFilter.Text = "Search:";
			// 
			// cmdSave
			// 
			this.cmdSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdSave.BackColor = System.Drawing.Color.Transparent;
			this.cmdSave.DockingControl = null;
			this.cmdSave.Image = global::OPUS.UI.Dental.Properties.Resources.Save;
			this.cmdSave.Location = new System.Drawing.Point(95, 263);
			this.cmdSave.Name = "cmdSave";
			this.cmdSave.Size = new System.Drawing.Size(32, 32);
			this.cmdSave.TabIndex = 6;
			this.cmdSave.UseVisualStyleBackColor = false;
			this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
			// 
			// cmdDelete
			// 
			this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdDelete.BackColor = System.Drawing.Color.Transparent;
			this.cmdDelete.DockingControl = null;
			this.cmdDelete.ForeColor = System.Drawing.Color.Navy;
			this.cmdDelete.Image = global::OPUS.UI.Dental.Properties.Resources.Delete;
			this.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdDelete.Location = new System.Drawing.Point(131, 263);
			this.cmdDelete.Name = "cmdDelete";
			this.cmdDelete.Size = new System.Drawing.Size(32, 32);
			this.cmdDelete.TabIndex = 7;
			this.cmdDelete.UseVisualStyleBackColor = false;
			this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
			// 
			// cmdUndo
			// 
			this.cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
			this.cmdUndo.DockingControl = null;
			this.cmdUndo.Image = ((System.Drawing.Image)(resources.GetObject("cmdUndo.Image")));
			this.cmdUndo.Location = new System.Drawing.Point(167, 263);
			this.cmdUndo.Name = "cmdUndo";
			this.cmdUndo.Size = new System.Drawing.Size(32, 32);
			this.cmdUndo.TabIndex = 10;
			this.cmdUndo.UseVisualStyleBackColor = false;
			this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
			// 
			// gridMedicines
			// 
			this.gridMedicines.AllowUserToAddRows = false;
			this.gridMedicines.AllowUserToResizeRows = false;
			this.gridMedicines.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.gridMedicines.Location = new System.Drawing.Point(7, 53);
			this.gridMedicines.MultiSelect = false;
			this.gridMedicines.Name = "gridMedicines";
			this.gridMedicines.RowHeadersVisible = false;
			this.gridMedicines.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.gridMedicines.Size = new System.Drawing.Size(280, 176);
			this.gridMedicines.TabIndex = 11;
			this.gridMedicines.CurrentCellDirtyStateChanged += new System.EventHandler(this.gridMedicines_CurrentCellDirtyStateChanged);
			// 
			// frmMedicineManager
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.CancelButton = this.cmdClose;
			this.ClientSize = new System.Drawing.Size(294, 303);
			this.Controls.Add(this.gridMedicines);
			this.Controls.Add(this.cmdUndo);
			this.Controls.Add(this.cmdDelete);
			this.Controls.Add(this.cmdClose);
			this.Controls.Add(this.cmdNew);
			this.Controls.Add(this.cmdSave);
			this.Controls.Add(this.txtMedicineName);
			this.Controls.Add(this.lblFilter);
			this.Controls.Add(this.txtFilter);
			this.Controls.Add(this.lblMedicineName);
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.MinimumSize = new System.Drawing.Size(300, 335);
			this.Name = "frmMedicineManager";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "Patient medicines";
			this.Load += new System.EventHandler(this.frmMedicineManager_Load);
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmMedicineManager_FormClosing);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.gridMedicines)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

		}

		#endregion

		private OPUS.UI.General.OpusButton cmdNew;
		private OPUS.UI.General.OpusButton cmdClose;
		private OPUS.UI.General.OpusLabel lblMedicineName;
		private OPUS.UI.General.OpusTextBox txtMedicineName;
		private OPUS.UI.General.OpusTextBox txtFilter;
		private OPUS.UI.General.OpusLabel lblFilter;
		private OPUS.UI.General.OpusButton cmdSave;
		private OPUS.UI.General.OpusButton cmdDelete;
		private OPUS.UI.General.OpusButton cmdUndo;
		private System.Windows.Forms.DataGridView gridMedicines;
	}
}
