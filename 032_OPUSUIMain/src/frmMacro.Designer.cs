namespace OPUS.UI.Main
{
    partial class frmMacro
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
            this.listMacro = new OPUS.UI.General.OpusListBox();
            this.groupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.lblMacroname = new OPUS.UI.General.OpusLabel();
            this.txtMacroname = new OPUS.UI.General.OpusTextBox();
            this.lblMacrodate = new OPUS.UI.General.OpusLabel();
            this.txtMacrodate = new OPUS.UI.General.OpusTextBox();
            this.lblCreatedBy = new OPUS.UI.General.OpusLabel();
            this.txtCreatedBy = new OPUS.UI.General.OpusTextBox();
            this.grpTreatmentLists = new OPUS.UI.General.OpusGroupBox();
            this.gridTreatmentLists = new System.Windows.Forms.DataGridView();
            this.btnRemoveTreatmentList = new OPUS.UI.General.OpusButton();
            this.btnAddTreatmentList = new OPUS.UI.General.OpusButton();
            this.grpTreatments = new OPUS.UI.General.OpusGroupBox();
            this.gridTreatments = new System.Windows.Forms.DataGridView();
            this.btnAddTreatments = new OPUS.UI.General.OpusButton();
            this.btnRemoveTreatments = new OPUS.UI.General.OpusButton();
            this.btnSave = new OPUS.UI.General.OpusButton();
            this.btnDelete = new OPUS.UI.General.OpusButton();
            this.btnNew = new OPUS.UI.General.OpusButton();
            this.btnClose = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupBox1.SuspendLayout();
            this.flowLayoutPanel1.SuspendLayout();
            this.grpTreatmentLists.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridTreatmentLists)).BeginInit();
            this.grpTreatments.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridTreatments)).BeginInit();
            this.SuspendLayout();
            // 
            // listMacro
            // 
            this.listMacro.FormattingEnabled = true;
            this.listMacro.Location = new System.Drawing.Point(12, 12);
            this.listMacro.Name = "listMacro";
            this.listMacro.Size = new System.Drawing.Size(190, 433);
            this.listMacro.TabIndex = 0;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.flowLayoutPanel1);
            this.groupBox1.Controls.Add(this.grpTreatmentLists);
            this.groupBox1.Controls.Add(this.grpTreatments);
            this.groupBox1.Location = new System.Drawing.Point(206, 12);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(668, 433);
            this.groupBox1.TabIndex = 2;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Macro";
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.lblMacroname);
            this.flowLayoutPanel1.Controls.Add(this.txtMacroname);
            this.flowLayoutPanel1.Controls.Add(this.lblMacrodate);
            this.flowLayoutPanel1.Controls.Add(this.txtMacrodate);
            this.flowLayoutPanel1.Controls.Add(this.lblCreatedBy);
            this.flowLayoutPanel1.Controls.Add(this.txtCreatedBy);
            this.flowLayoutPanel1.Location = new System.Drawing.Point(15, 19);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(647, 36);
            this.flowLayoutPanel1.TabIndex = 9;
            // 
            // lblMacroname
            // 
            this.lblMacroname.BorderColor = System.Drawing.Color.Black;
            this.lblMacroname.BorderWidth = 1;
            this.lblMacroname.Location = new System.Drawing.Point(3, 0);
            this.lblMacroname.Name = "lblMacroname";
            this.lblMacroname.Size = new System.Drawing.Size(73, 23);
            this.lblMacroname.TabIndex = 6;
            this.lblMacroname.Text = "Name";
            this.lblMacroname.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // txtMacroname
            // 
            this.errorProvider.SetAllowEmpty(this.txtMacroname, true);
            this.errorProvider.SetFieldType(this.txtMacroname, OPUS.UI.General.FieldType.Text);
            this.txtMacroname.Location = new System.Drawing.Point(82, 3);
            this.txtMacroname.MaxLength = 30;
            this.errorProvider.SetMaxSize(this.txtMacroname, 0);
            this.errorProvider.SetMinSize(this.txtMacroname, 0);
            this.txtMacroname.Name = "txtMacroname";
            this.txtMacroname.Size = new System.Drawing.Size(199, 20);
            this.txtMacroname.TabIndex = 3;
            this.txtMacroname.TextChanged += new System.EventHandler(this.txtMacroname_TextChanged);
            // 
            // lblMacrodate
            // 
            this.lblMacrodate.BorderColor = System.Drawing.Color.Black;
            this.lblMacrodate.BorderWidth = 1;
            this.lblMacrodate.Location = new System.Drawing.Point(287, 0);
            this.lblMacrodate.Name = "lblMacrodate";
            this.lblMacrodate.Size = new System.Drawing.Size(73, 23);
            this.lblMacrodate.TabIndex = 7;
            this.lblMacrodate.Text = "Date";
            this.lblMacrodate.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // txtMacrodate
            // 
            this.errorProvider.SetAllowEmpty(this.txtMacrodate, true);
            this.errorProvider.SetFieldType(this.txtMacrodate, OPUS.UI.General.FieldType.Text);
            this.txtMacrodate.Location = new System.Drawing.Point(366, 3);
            this.errorProvider.SetMaxSize(this.txtMacrodate, 0);
            this.errorProvider.SetMinSize(this.txtMacrodate, 0);
            this.txtMacrodate.Name = "txtMacrodate";
            this.txtMacrodate.ReadOnly = true;
            this.txtMacrodate.Size = new System.Drawing.Size(83, 20);
            this.txtMacrodate.TabIndex = 5;
            // 
            // lblCreatedBy
            // 
            this.lblCreatedBy.BorderColor = System.Drawing.Color.Black;
            this.lblCreatedBy.BorderWidth = 1;
            this.lblCreatedBy.Location = new System.Drawing.Point(455, 0);
            this.lblCreatedBy.Name = "lblCreatedBy";
            this.lblCreatedBy.Size = new System.Drawing.Size(71, 23);
            this.lblCreatedBy.TabIndex = 8;
            this.lblCreatedBy.Text = "Created by";
            this.lblCreatedBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // txtCreatedBy
            // 
            this.errorProvider.SetAllowEmpty(this.txtCreatedBy, true);
            this.errorProvider.SetFieldType(this.txtCreatedBy, OPUS.UI.General.FieldType.Text);
            this.txtCreatedBy.Location = new System.Drawing.Point(532, 3);
            this.errorProvider.SetMaxSize(this.txtCreatedBy, 0);
            this.errorProvider.SetMinSize(this.txtCreatedBy, 0);
            this.txtCreatedBy.Name = "txtCreatedBy";
            this.txtCreatedBy.ReadOnly = true;
            this.txtCreatedBy.Size = new System.Drawing.Size(96, 20);
            this.txtCreatedBy.TabIndex = 4;
            // 
            // grpTreatmentLists
            // 
            this.grpTreatmentLists.Controls.Add(this.gridTreatmentLists);
            this.grpTreatmentLists.Controls.Add(this.btnRemoveTreatmentList);
            this.grpTreatmentLists.Controls.Add(this.btnAddTreatmentList);
            this.grpTreatmentLists.Location = new System.Drawing.Point(15, 242);
            this.grpTreatmentLists.Name = "grpTreatmentLists";
            this.grpTreatmentLists.Size = new System.Drawing.Size(647, 175);
            this.grpTreatmentLists.TabIndex = 1;
            this.grpTreatmentLists.TabStop = false;
            this.grpTreatmentLists.Text = "Makro is used in the following treatmentlists";
            // 
            // gridTreatmentLists
            // 
            this.gridTreatmentLists.AllowUserToAddRows = false;
            this.gridTreatmentLists.AllowUserToDeleteRows = false;
            this.gridTreatmentLists.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridTreatmentLists.EnableHeadersVisualStyles = false;
            this.gridTreatmentLists.Location = new System.Drawing.Point(15, 20);
            this.gridTreatmentLists.Name = "gridTreatmentLists";
            this.gridTreatmentLists.RowHeadersVisible = false;
            this.gridTreatmentLists.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect;
            this.gridTreatmentLists.Size = new System.Drawing.Size(614, 112);
            this.gridTreatmentLists.TabIndex = 3;
            this.gridTreatmentLists.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.gridTreatmentLists_CellClick);
            // 
            // btnRemoveTreatmentList
            // 
            this.btnRemoveTreatmentList.DockingControl = null;
            this.btnRemoveTreatmentList.Location = new System.Drawing.Point(597, 138);
            this.btnRemoveTreatmentList.Name = "btnRemoveTreatmentList";
            this.btnRemoveTreatmentList.Size = new System.Drawing.Size(32, 26);
            this.btnRemoveTreatmentList.TabIndex = 10;
            this.btnRemoveTreatmentList.Text = "-";
            this.btnRemoveTreatmentList.UseVisualStyleBackColor = true;
            this.btnRemoveTreatmentList.Click += new System.EventHandler(this.btnRemoveTreatmentList_Click);
            // 
            // btnAddTreatmentList
            // 
            this.btnAddTreatmentList.DockingControl = null;
            this.btnAddTreatmentList.Location = new System.Drawing.Point(559, 138);
            this.btnAddTreatmentList.Name = "btnAddTreatmentList";
            this.btnAddTreatmentList.Size = new System.Drawing.Size(32, 26);
            this.btnAddTreatmentList.TabIndex = 9;
            this.btnAddTreatmentList.Text = "+";
            this.btnAddTreatmentList.UseVisualStyleBackColor = true;
            this.btnAddTreatmentList.Click += new System.EventHandler(this.btnAddTreatmentList_Click);
            // 
            // grpTreatments
            // 
            this.grpTreatments.Controls.Add(this.gridTreatments);
            this.grpTreatments.Controls.Add(this.btnAddTreatments);
            this.grpTreatments.Controls.Add(this.btnRemoveTreatments);
            this.grpTreatments.Location = new System.Drawing.Point(15, 61);
            this.grpTreatments.Name = "grpTreatments";
            this.grpTreatments.Size = new System.Drawing.Size(647, 173);
            this.grpTreatments.TabIndex = 0;
            this.grpTreatments.TabStop = false;
            this.grpTreatments.Text = "Treatments in makrio";
            // 
            // gridTreatments
            // 
            this.gridTreatments.AllowUserToAddRows = false;
            this.gridTreatments.AllowUserToDeleteRows = false;
            this.gridTreatments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridTreatments.EnableHeadersVisualStyles = false;
            this.gridTreatments.Location = new System.Drawing.Point(15, 20);
            this.gridTreatments.Name = "gridTreatments";
            this.gridTreatments.ReadOnly = true;
            this.gridTreatments.RowHeadersVisible = false;
            this.gridTreatments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridTreatments.Size = new System.Drawing.Size(614, 112);
            this.gridTreatments.TabIndex = 3;
            // 
            // btnAddTreatments
            // 
            this.btnAddTreatments.DockingControl = null;
            this.btnAddTreatments.Location = new System.Drawing.Point(559, 138);
            this.btnAddTreatments.Name = "btnAddTreatments";
            this.btnAddTreatments.Size = new System.Drawing.Size(32, 26);
            this.btnAddTreatments.TabIndex = 1;
            this.btnAddTreatments.Text = "+";
            this.btnAddTreatments.UseVisualStyleBackColor = true;
            this.btnAddTreatments.Click += new System.EventHandler(this.btnAddTreatments_Click);
            // 
            // btnRemoveTreatments
            // 
            this.btnRemoveTreatments.DockingControl = null;
            this.btnRemoveTreatments.Location = new System.Drawing.Point(597, 138);
            this.btnRemoveTreatments.Name = "btnRemoveTreatments";
            this.btnRemoveTreatments.Size = new System.Drawing.Size(32, 26);
            this.btnRemoveTreatments.TabIndex = 2;
            this.btnRemoveTreatments.Text = "-";
            this.btnRemoveTreatments.UseVisualStyleBackColor = true;
            this.btnRemoveTreatments.Click += new System.EventHandler(this.btnRemoveTreatments_Click);
            // 
            // btnSave
            // 
            this.btnSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.DockingControl = null;
            this.btnSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
            this.btnSave.Location = new System.Drawing.Point(683, 451);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(32, 32);
            this.btnSave.TabIndex = 20;
            this.btnSave.UseVisualStyleBackColor = false;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnDelete
            // 
            this.btnDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnDelete.BackColor = System.Drawing.Color.Transparent;
            this.btnDelete.DockingControl = null;
            this.btnDelete.Image = global::OPUS.UI.Main.Properties.Resources.Delete;
            this.btnDelete.Location = new System.Drawing.Point(717, 451);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(32, 32);
            this.btnDelete.TabIndex = 21;
            this.btnDelete.UseVisualStyleBackColor = false;
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // btnNew
            // 
            this.btnNew.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnNew.BackColor = System.Drawing.Color.Transparent;
            this.btnNew.DockingControl = null;
            this.btnNew.Image = global::OPUS.UI.Main.Properties.Resources.New;
            this.btnNew.Location = new System.Drawing.Point(648, 451);
            this.btnNew.Name = "btnNew";
            this.btnNew.Size = new System.Drawing.Size(32, 32);
            this.btnNew.TabIndex = 19;
            this.btnNew.UseVisualStyleBackColor = false;
            this.btnNew.Click += new System.EventHandler(this.btnNew_Click);
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.BackColor = System.Drawing.Color.Transparent;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(784, 451);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(93, 32);
            this.btnClose.TabIndex = 19;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = false;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // frmMacro
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(890, 485);
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.btnDelete);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.btnNew);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.listMacro);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmMacro";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Macro";
            this.Load += new System.EventHandler(this.frmMacro_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmMacro_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupBox1.ResumeLayout(false);
            this.flowLayoutPanel1.ResumeLayout(false);
            this.flowLayoutPanel1.PerformLayout();
            this.grpTreatmentLists.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridTreatmentLists)).EndInit();
            this.grpTreatments.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridTreatments)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private OPUS.UI.General.OpusListBox listMacro;
        private OPUS.UI.General.OpusGroupBox groupBox1;
        private OPUS.UI.General.OpusButton btnRemoveTreatmentList;
        private OPUS.UI.General.OpusButton btnAddTreatmentList;
        private OPUS.UI.General.OpusGroupBox grpTreatmentLists;
        private OPUS.UI.General.OpusLabel lblCreatedBy;
        private OPUS.UI.General.OpusLabel lblMacrodate;
        private OPUS.UI.General.OpusLabel lblMacroname;
        private OPUS.UI.General.OpusTextBox txtMacrodate;
        private OPUS.UI.General.OpusTextBox txtCreatedBy;
        private OPUS.UI.General.OpusTextBox txtMacroname;
        private OPUS.UI.General.OpusButton btnRemoveTreatments;
        private OPUS.UI.General.OpusButton btnAddTreatments;
        private OPUS.UI.General.OpusGroupBox grpTreatments;
        private OPUS.UI.General.OpusButton btnSave;
        private OPUS.UI.General.OpusButton btnDelete;
        private OPUS.UI.General.OpusButton btnNew;
        private System.Windows.Forms.DataGridView gridTreatments;
        private OPUS.UI.General.OpusButton btnClose;
        private System.Windows.Forms.DataGridView gridTreatmentLists;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
    }
}
