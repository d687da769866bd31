namespace OPUS.UI.Main
{
    partial class frmKIR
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

        private void InitializeComponent()
        {
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.cmdChild = new OPUS.UI.General.OpusButton();
            this.dgvMain = new OPUS.UI.General.OpusDataGridView();
            this.lblHeader = new OPUS.UI.General.OpusLabel();
            this.lblCounter = new OPUS.UI.General.OpusLabel();
            this.cmdAdults = new OPUS.UI.General.OpusButton();
            this.cmdDeceased = new OPUS.UI.General.OpusButton();
            this.cmdImport = new OPUS.UI.General.OpusButton();
            this.cmdProcess = new OPUS.UI.General.OpusButton();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.dtpLastImport = new OPUS.UI.General.OpusDateTimePicker();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMain)).BeginInit();
            this.SuspendLayout();
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.FileName = "openFileDialog1";
            // 
            // cmdChild
            // 
            this.cmdChild.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdChild.BackColor = System.Drawing.Color.Transparent;
            this.cmdChild.DockingControl = null;
            this.cmdChild.Location = new System.Drawing.Point(12, 518);
            this.cmdChild.Name = "cmdChild";
            this.cmdChild.Size = new System.Drawing.Size(75, 23);
            this.cmdChild.TabIndex = 0;
            this.cmdChild.Text = "Barn";
            this.cmdChild.UseVisualStyleBackColor = false;
            this.cmdChild.Click += new System.EventHandler(this.cmdChild_Click);
            // 
            // dgvMain
            // 
            this.dgvMain.AllowUserToAddRows = false;
            this.dgvMain.AllowUserToDeleteRows = false;
            this.dgvMain.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvMain.Location = new System.Drawing.Point(12, 36);
            this.dgvMain.Name = "dgvMain";
            this.dgvMain.ReadOnly = true;
            this.dgvMain.Size = new System.Drawing.Size(904, 466);
            this.dgvMain.TabIndex = 1;
            this.dgvMain.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.dgvMain_CellFormatting);
            // 
            // lblHeader
            // 
            this.lblHeader.AutoSize = true;
            this.lblHeader.BorderColor = System.Drawing.Color.Black;
            this.lblHeader.BorderWidth = 1;
            this.lblHeader.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblHeader.Location = new System.Drawing.Point(12, 6);
            this.lblHeader.Name = "lblHeader";
            this.lblHeader.Size = new System.Drawing.Size(87, 20);
            this.lblHeader.TabIndex = 2;
            this.lblHeader.Text = "Inget inläst";
            // 
            // lblCounter
            // 
            this.lblCounter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblCounter.AutoSize = true;
            this.lblCounter.BorderColor = System.Drawing.Color.Black;
            this.lblCounter.BorderWidth = 1;
            this.lblCounter.Location = new System.Drawing.Point(853, 13);
            this.lblCounter.Name = "lblCounter";
            this.lblCounter.Size = new System.Drawing.Size(40, 13);
            this.lblCounter.TabIndex = 3;
            this.lblCounter.Text = "0 rader";
            this.lblCounter.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // cmdAdults
            // 
            this.cmdAdults.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdAdults.BackColor = System.Drawing.Color.Transparent;
            this.cmdAdults.DockingControl = null;
            this.cmdAdults.Location = new System.Drawing.Point(93, 518);
            this.cmdAdults.Name = "cmdAdults";
            this.cmdAdults.Size = new System.Drawing.Size(75, 23);
            this.cmdAdults.TabIndex = 4;
            this.cmdAdults.Text = "Vuxna";
            this.cmdAdults.UseVisualStyleBackColor = false;
            this.cmdAdults.Click += new System.EventHandler(this.cmdAdults_Click);
            // 
            // cmdDeceased
            // 
            this.cmdDeceased.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdDeceased.BackColor = System.Drawing.Color.Transparent;
            this.cmdDeceased.DockingControl = null;
            this.cmdDeceased.Location = new System.Drawing.Point(174, 518);
            this.cmdDeceased.Name = "cmdDeceased";
            this.cmdDeceased.Size = new System.Drawing.Size(75, 23);
            this.cmdDeceased.TabIndex = 5;
            this.cmdDeceased.Text = "Avlidna";
            this.cmdDeceased.UseVisualStyleBackColor = false;
            this.cmdDeceased.Click += new System.EventHandler(this.cmdDeceased_Click);
            // 
            // cmdImport
            // 
            this.cmdImport.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdImport.BackColor = System.Drawing.Color.Transparent;
            this.cmdImport.DockingControl = null;
            this.cmdImport.Location = new System.Drawing.Point(760, 518);
            this.cmdImport.Name = "cmdImport";
            this.cmdImport.Size = new System.Drawing.Size(75, 23);
            this.cmdImport.TabIndex = 6;
            this.cmdImport.Text = "Importera";
            this.cmdImport.UseVisualStyleBackColor = false;
            this.cmdImport.Click += new System.EventHandler(this.cmdImport_Click);
            // 
            // cmdProcess
            // 
            this.cmdProcess.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdProcess.BackColor = System.Drawing.Color.Transparent;
            this.cmdProcess.DockingControl = null;
            this.cmdProcess.Location = new System.Drawing.Point(679, 518);
            this.cmdProcess.Name = "cmdProcess";
            this.cmdProcess.Size = new System.Drawing.Size(75, 23);
            this.cmdProcess.TabIndex = 7;
            this.cmdProcess.Text = "Bearbeta";
            this.cmdProcess.UseVisualStyleBackColor = false;
            this.cmdProcess.Click += new System.EventHandler(this.cmdProcess_Click);
            // 
            // progressBar1
            // 
            this.progressBar1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.progressBar1.Location = new System.Drawing.Point(345, 517);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(328, 23);
            this.progressBar1.TabIndex = 8;
            // 
            // dtpLastImport
            // 
            this.dtpLastImport.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.dtpLastImport.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpLastImport.Location = new System.Drawing.Point(255, 520);
            this.dtpLastImport.Name = "dtpLastImport";
            this.dtpLastImport.Size = new System.Drawing.Size(84, 20);
            this.dtpLastImport.TabIndex = 9;
            this.toolTip.SetToolTip(this.dtpLastImport, "Senaste inläsning");
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(841, 518);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 23);
            this.cmdClose.TabIndex = 10;
            this.cmdClose.Text = "Stäng";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // frmKIR
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(928, 553);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.dtpLastImport);
            this.Controls.Add(this.progressBar1);
            this.Controls.Add(this.cmdProcess);
            this.Controls.Add(this.cmdImport);
            this.Controls.Add(this.cmdDeceased);
            this.Controls.Add(this.cmdAdults);
            this.Controls.Add(this.lblCounter);
            this.Controls.Add(this.lblHeader);
            this.Controls.Add(this.dgvMain);
            this.Controls.Add(this.cmdChild);
            this.Name = "frmKIR";
            this.Text = "KIR import";
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmKIR_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMain)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private OPUS.UI.General.OpusButton cmdChild;
        private OPUS.UI.General.OpusDataGridView dgvMain;
        private OPUS.UI.General.OpusLabel lblHeader;
        private OPUS.UI.General.OpusLabel lblCounter;
        private OPUS.UI.General.OpusButton cmdAdults;
        private OPUS.UI.General.OpusButton cmdDeceased;
        private OPUS.UI.General.OpusButton cmdImport;
        private OPUS.UI.General.OpusButton cmdProcess;
        private System.Windows.Forms.ProgressBar progressBar1;
        private OPUS.UI.General.OpusDateTimePicker dtpLastImport;
        private OPUS.UI.General.OpusButton cmdClose;
    }
}
