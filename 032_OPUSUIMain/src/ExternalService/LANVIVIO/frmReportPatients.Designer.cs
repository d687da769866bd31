namespace OPUS.UI.Main.ExternalService.LANVIVIO
{
    partial class frmReportPatients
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
            this.btnSendReport = new OPUS.UI.General.OpusButton();
            this.opusDataGrid1 = new OPUS.UI.General.OpusDataGrid();
            this.lblTotalAmountPatients = new OPUS.UI.General.OpusLabel();
            this.lblPatientReportInformation = new OPUS.UI.General.OpusLabel();
            this.btnClose = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.opusDataGrid1)).BeginInit();
            this.SuspendLayout();
            // 
            // btnSendReport
            // 
            this.btnSendReport.DockingControl = null;
            this.btnSendReport.Location = new System.Drawing.Point(737, 418);
            this.btnSendReport.Name = "btnSendReport";
            this.btnSendReport.Size = new System.Drawing.Size(75, 31);
            this.btnSendReport.TabIndex = 0;
            this.btnSendReport.Text = "Sänd rapport";
            this.btnSendReport.UseVisualStyleBackColor = true;
            this.btnSendReport.Click += new System.EventHandler(this.btnSendReport_Click);
            // 
            // opusDataGrid1
            // 
            this.opusDataGrid1.DataMember = "";
            this.opusDataGrid1.FlatMode = true;
            this.opusDataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText;
            this.opusDataGrid1.Location = new System.Drawing.Point(12, 52);
            this.opusDataGrid1.Name = "opusDataGrid1";
            this.opusDataGrid1.Size = new System.Drawing.Size(800, 360);
            this.opusDataGrid1.TabIndex = 1;
            // 
            // lblTotalAmountPatients
            // 
            this.lblTotalAmountPatients.AutoSize = true;
            this.lblTotalAmountPatients.Location = new System.Drawing.Point(12, 418);
            this.lblTotalAmountPatients.Name = "lblTotalAmountPatients";
            this.lblTotalAmountPatients.Size = new System.Drawing.Size(78, 13);
            this.lblTotalAmountPatients.TabIndex = 2;
            this.lblTotalAmountPatients.Text = "Antal patienter:";
            // 
            // lblPatientReportInformation
            // 
            this.lblPatientReportInformation.AutoSize = true;
            this.lblPatientReportInformation.Location = new System.Drawing.Point(15, 13);
            this.lblPatientReportInformation.Name = "lblPatientReportInformation";
            this.lblPatientReportInformation.Size = new System.Drawing.Size(0, 13);
            this.lblPatientReportInformation.TabIndex = 3;
            // 
            // btnClose
            // 
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(656, 419);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 30);
            this.btnClose.TabIndex = 4;
            this.btnClose.Text = "Stäng";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // frmReportPatients
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(824, 455);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.lblPatientReportInformation);
            this.Controls.Add(this.lblTotalAmountPatients);
            this.Controls.Add(this.opusDataGrid1);
            this.Controls.Add(this.btnSendReport);
            this.Name = "frmReportPatients";
            this.Text = "Report Patients";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.opusDataGrid1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private OPUS.UI.General.OpusButton btnSendReport;
        private OPUS.UI.General.OpusDataGrid opusDataGrid1;
        private OPUS.UI.General.OpusLabel lblTotalAmountPatients;
        private OPUS.UI.General.OpusLabel lblPatientReportInformation;
        private OPUS.UI.General.OpusButton btnClose;
    }
}
