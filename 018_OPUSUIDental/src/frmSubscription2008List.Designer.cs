using System.Drawing.Printing;
using OPUS.UI.General;
using System.Windows.Forms;

namespace OPUS.UI.Dental
{
    partial class frmSubscription2008List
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
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSubscription2008List));
            this.grpCertificate = new OPUS.UI.General.OpusGroupBox();
            this.txtTest = new OPUS.UI.General.OpusTextBox();
            this.lblTest = new OPUS.UI.General.OpusLabel();
            this.txtCertExpireDate = new OPUS.UI.General.OpusTextBox();
            this.lblCertExpireDate = new OPUS.UI.General.OpusLabel();
            this.gridContracts = new OPUS.UI.General.OpusDataGridView();
            this.cMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuChangeStatus = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuGetContractID = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSelectPatient = new System.Windows.Forms.ToolStripMenuItem();
            this.lblFilterInfo = new OPUS.UI.General.OpusLabel();
            this.cmdSubmitAll = new OPUS.UI.General.OpusButton();
            this.cmdSubmitYesterday = new OPUS.UI.General.OpusButton();
            this.btnGetMessage = new OPUS.UI.General.OpusButton();
            this.btnClose = new OPUS.UI.General.OpusButton();
            this.grpFilter = new OPUS.UI.General.OpusGroupBox();
            this.chkStatusError = new OPUS.UI.General.OpusCheckBox();
            this.chkStatusAnswer = new OPUS.UI.General.OpusCheckBox();
            this.chkStatusNone = new OPUS.UI.General.OpusCheckBox();
            this.chkStatusChangedEndDate = new OPUS.UI.General.OpusCheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpCertificate.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridContracts)).BeginInit();
            this.cMenu.SuspendLayout();
            this.grpFilter.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpCertificate
            // 
            this.grpCertificate.Controls.Add(this.txtTest);
            this.grpCertificate.Controls.Add(this.lblTest);
            this.grpCertificate.Controls.Add(this.txtCertExpireDate);
            this.grpCertificate.Controls.Add(this.lblCertExpireDate);
            this.grpCertificate.Location = new System.Drawing.Point(10, 12);
            this.grpCertificate.Name = "grpCertificate";
            this.grpCertificate.Size = new System.Drawing.Size(367, 163);
            this.grpCertificate.TabIndex = 7;
            this.grpCertificate.TabStop = false;
            this.grpCertificate.Text = "Certifikat";
            // 
            // txtTest
            // 
            this.errorProvider.SetAllowEmpty(this.txtTest, true);
            this.errorProvider.SetFieldType(this.txtTest, OPUS.UI.General.FieldType.TextField);
            this.txtTest.Location = new System.Drawing.Point(12, 71);
            this.errorProvider.SetMaxSize(this.txtTest, 0);
            this.errorProvider.SetMinSize(this.txtTest, 0);
            this.txtTest.Multiline = true;
            this.txtTest.Name = "txtTest";
            this.txtTest.ReadOnly = true;
            this.txtTest.Size = new System.Drawing.Size(334, 79);
            this.txtTest.TabIndex = 23;
            // 
            // lblTest
            // 
            this.lblTest.BorderColor = System.Drawing.Color.Black;
            this.lblTest.BorderWidth = 1;
            this.lblTest.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblTest.Location = new System.Drawing.Point(9, 51);
            this.lblTest.Name = "lblTest";
            this.lblTest.Size = new System.Drawing.Size(106, 17);
            this.lblTest.TabIndex = 22;
            this.lblTest.Text = "Test av certifikatet:";
            // 
            // txtCertExpireDate
            // 
            this.errorProvider.SetAllowEmpty(this.txtCertExpireDate, true);
            this.errorProvider.SetFieldType(this.txtCertExpireDate, OPUS.UI.General.FieldType.TextField);
            this.txtCertExpireDate.Location = new System.Drawing.Point(130, 22);
            this.errorProvider.SetMaxSize(this.txtCertExpireDate, 0);
            this.errorProvider.SetMinSize(this.txtCertExpireDate, 0);
            this.txtCertExpireDate.Name = "txtCertExpireDate";
            this.txtCertExpireDate.ReadOnly = true;
            this.txtCertExpireDate.Size = new System.Drawing.Size(216, 20);
            this.txtCertExpireDate.TabIndex = 21;
            // 
            // lblCertExpireDate
            // 
            this.lblCertExpireDate.BorderColor = System.Drawing.Color.Black;
            this.lblCertExpireDate.BorderWidth = 1;
            this.lblCertExpireDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblCertExpireDate.Location = new System.Drawing.Point(9, 25);
            this.lblCertExpireDate.Name = "lblCertExpireDate";
            this.lblCertExpireDate.Size = new System.Drawing.Size(106, 17);
            this.lblCertExpireDate.TabIndex = 20;
            this.lblCertExpireDate.Text = "Certifikatet giltigt till:";
            // 
            // gridContracts
            // 
            this.gridContracts.AllowUserToAddRows = false;
            this.gridContracts.AllowUserToDeleteRows = false;
            this.gridContracts.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridContracts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridContracts.ContextMenuStrip = this.cMenu;
            this.gridContracts.Location = new System.Drawing.Point(10, 200);
            this.gridContracts.MultiSelect = false;
            this.gridContracts.Name = "gridContracts";
            this.gridContracts.ReadOnly = true;
            this.gridContracts.RowHeadersVisible = false;
            this.gridContracts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridContracts.Size = new System.Drawing.Size(766, 210);
            this.gridContracts.TabIndex = 8;
            this.gridContracts.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridContracts_CellFormatting);
            // 
            // cMenu
            // 
            this.cMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuSelectPatient,
            this.mnuChangeStatus,
            this.mnuGetContractID});
            this.cMenu.Name = "cMenu";
            this.cMenu.Size = new System.Drawing.Size(198, 92);
            // 
            // mnuChangeStatus
            // 
            this.mnuChangeStatus.Name = "mnuChangeStatus";
            this.mnuChangeStatus.Size = new System.Drawing.Size(197, 22);
            this.mnuChangeStatus.Text = "Markera som ej skickad";
            this.mnuChangeStatus.Click += new System.EventHandler(this.mnuChangeStatus_Click);
            // 
            // mnuGetContractID
            // 
            this.mnuGetContractID.Name = "mnuGetContractID";
            this.mnuGetContractID.Size = new System.Drawing.Size(197, 22);
            this.mnuGetContractID.Text = "Sök efter svar från FK";
            this.mnuGetContractID.Click += new System.EventHandler(this.mnuGetContractID_Click);
            // 
            // mnuSelectPatient
            // 
            this.mnuSelectPatient.Name = "mnuSelectPatient";
            this.mnuSelectPatient.Size = new System.Drawing.Size(197, 22);
            this.mnuSelectPatient.Text = "Välj patient";
            this.mnuSelectPatient.Click += new System.EventHandler(this.mnuSelectPatient_Click);
            // 
            // lblFilterInfo
            // 
            this.lblFilterInfo.BorderColor = System.Drawing.Color.Black;
            this.lblFilterInfo.BorderWidth = 1;
            this.lblFilterInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFilterInfo.Location = new System.Drawing.Point(7, 178);
            this.lblFilterInfo.Name = "lblFilterInfo";
            this.lblFilterInfo.Size = new System.Drawing.Size(864, 19);
            this.lblFilterInfo.TabIndex = 27;
            this.lblFilterInfo.Text = "Listan filtreras per klinikID !";
            this.lblFilterInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cmdSubmitAll
            // 
            this.cmdSubmitAll.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSubmitAll.BackColor = System.Drawing.Color.Transparent;
            this.cmdSubmitAll.DockingControl = null;
            this.cmdSubmitAll.Location = new System.Drawing.Point(226, 416);
            this.cmdSubmitAll.Name = "cmdSubmitAll";
            this.cmdSubmitAll.Size = new System.Drawing.Size(75, 26);
            this.cmdSubmitAll.TabIndex = 28;
            this.cmdSubmitAll.Text = "Skicka alla";
            this.cmdSubmitAll.UseVisualStyleBackColor = false;
            this.cmdSubmitAll.Click += new System.EventHandler(this.cmdSubmitAll_Click);
            // 
            // cmdSubmitYesterday
            // 
            this.cmdSubmitYesterday.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSubmitYesterday.BackColor = System.Drawing.Color.Transparent;
            this.cmdSubmitYesterday.DockingControl = null;
            this.cmdSubmitYesterday.Location = new System.Drawing.Point(307, 416);
            this.cmdSubmitYesterday.Name = "cmdSubmitYesterday";
            this.cmdSubmitYesterday.Size = new System.Drawing.Size(119, 26);
            this.cmdSubmitYesterday.TabIndex = 29;
            this.cmdSubmitYesterday.Text = "Skicka alla tom igår";
            this.cmdSubmitYesterday.UseVisualStyleBackColor = false;
            this.cmdSubmitYesterday.Visible = false;
            // 
            // btnGetMessage
            // 
            this.btnGetMessage.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnGetMessage.BackColor = System.Drawing.Color.Transparent;
            this.btnGetMessage.DockingControl = null;
            this.btnGetMessage.Location = new System.Drawing.Point(602, 416);
            this.btnGetMessage.Name = "btnGetMessage";
            this.btnGetMessage.Size = new System.Drawing.Size(97, 26);
            this.btnGetMessage.TabIndex = 31;
            this.btnGetMessage.Text = "Uppdatera status";
            this.btnGetMessage.UseCompatibleTextRendering = true;
            this.btnGetMessage.UseVisualStyleBackColor = false;
            this.btnGetMessage.Click += new System.EventHandler(this.btnGetMessage_Click);
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.BackColor = System.Drawing.Color.Transparent;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(705, 416);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 26);
            this.btnClose.TabIndex = 32;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = false;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // grpFilter
            // 
            this.grpFilter.Controls.Add(this.chkStatusChangedEndDate);
            this.grpFilter.Controls.Add(this.chkStatusError);
            this.grpFilter.Controls.Add(this.chkStatusAnswer);
            this.grpFilter.Controls.Add(this.chkStatusNone);
            this.grpFilter.Location = new System.Drawing.Point(395, 12);
            this.grpFilter.Name = "grpFilter";
            this.grpFilter.Size = new System.Drawing.Size(238, 163);
            this.grpFilter.TabIndex = 33;
            this.grpFilter.TabStop = false;
            this.grpFilter.Text = "Filtrering";
            // 
            // chkStatusError
            // 
            this.chkStatusError.Checked = true;
            this.chkStatusError.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkStatusError.DockingControl = null;
            this.chkStatusError.Location = new System.Drawing.Point(6, 60);
            this.chkStatusError.Name = "chkStatusError";
            this.chkStatusError.Size = new System.Drawing.Size(104, 18);
            this.chkStatusError.TabIndex = 27;
            this.chkStatusError.Text = "Felaktiga";
            this.chkStatusError.UseVisualStyleBackColor = true;
            // 
            // chkStatusAnswer
            // 
            this.chkStatusAnswer.Checked = true;
            this.chkStatusAnswer.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkStatusAnswer.DockingControl = null;
            this.chkStatusAnswer.Location = new System.Drawing.Point(6, 41);
            this.chkStatusAnswer.Name = "chkStatusAnswer";
            this.chkStatusAnswer.Size = new System.Drawing.Size(104, 18);
            this.chkStatusAnswer.TabIndex = 26;
            this.chkStatusAnswer.Text = "Svarade";
            this.chkStatusAnswer.UseVisualStyleBackColor = true;
            // 
            // chkStatusNone
            // 
            this.chkStatusNone.Checked = true;
            this.chkStatusNone.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkStatusNone.DockingControl = null;
            this.chkStatusNone.Location = new System.Drawing.Point(6, 22);
            this.chkStatusNone.Name = "chkStatusNone";
            this.chkStatusNone.Size = new System.Drawing.Size(104, 18);
            this.chkStatusNone.TabIndex = 25;
            this.chkStatusNone.Text = "Ej svarade";
            this.chkStatusNone.UseVisualStyleBackColor = true;
            // 
            // chkStatusChangedEndDate
            // 
            this.chkStatusChangedEndDate.Checked = true;
            this.chkStatusChangedEndDate.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkStatusChangedEndDate.DockingControl = null;
            this.chkStatusChangedEndDate.Location = new System.Drawing.Point(6, 79);
            this.chkStatusChangedEndDate.Name = "chkStatusChangedEndDate";
            this.chkStatusChangedEndDate.Size = new System.Drawing.Size(104, 18);
            this.chkStatusChangedEndDate.TabIndex = 28;
            this.chkStatusChangedEndDate.Text = "Avslutade";
            this.chkStatusChangedEndDate.UseVisualStyleBackColor = true;
            // 
            // frmSubscription2008List
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(788, 454);
            this.Controls.Add(this.grpFilter);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.btnGetMessage);
            this.Controls.Add(this.cmdSubmitYesterday);
            this.Controls.Add(this.cmdSubmitAll);
            this.Controls.Add(this.lblFilterInfo);
            this.Controls.Add(this.gridContracts);
            this.Controls.Add(this.grpCertificate);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmSubscription2008List";
            this.Text = "frmSubscription2008List";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmSubscription2008List_FormClosing);
            this.Load += new System.EventHandler(this.frmSubscription2008List_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpCertificate.ResumeLayout(false);
            this.grpCertificate.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridContracts)).EndInit();
            this.cMenu.ResumeLayout(false);
            this.grpFilter.ResumeLayout(false);
            this.ResumeLayout(false);

        }


        private OpusGroupBox grpCertificate;
        private OpusTextBox txtTest;
        private OpusLabel lblTest;
        private OpusTextBox txtCertExpireDate;
        private OpusLabel lblCertExpireDate;
        private OpusDataGridView gridContracts;
        private OpusLabel lblFilterInfo;
        private OpusButton cmdSubmitAll;
        private OpusButton cmdSubmitYesterday;
        private OpusButton btnGetMessage;
        private OpusButton btnClose;
        private OpusGroupBox grpFilter;
        private OpusCheckBox chkStatusError;
        private OpusCheckBox chkStatusAnswer;
        private OpusCheckBox chkStatusNone;
        private ContextMenuStrip cMenu;
        private ToolStripMenuItem mnuChangeStatus;
        private ToolStripMenuItem mnuGetContractID;
        private ToolStripMenuItem mnuSelectPatient;
        private OpusCheckBox chkStatusChangedEndDate;
        #endregion
    }
}
