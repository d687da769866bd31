using OPUS.UI.General;

namespace OPUS.Main
{
    public partial class frmUnverifiedGuardians
    {
        private System.ComponentModel.IContainer components;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null)) components.Dispose();
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            lblQuestion = new OpusLabel();
            gridPatients = new System.Windows.Forms.DataGridView();
            cmdYes = new OpusButton();
            cmdNo = new OpusButton();
            cmdCancel = new OpusButton();
            ((System.ComponentModel.ISupportInitialize)errorProvider).BeginInit();
            ((System.ComponentModel.ISupportInitialize)gridPatients).BeginInit();
            SuspendLayout();
            // 
            // lblQuestion
            // 
            lblQuestion.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            lblQuestion.Location = new System.Drawing.Point(12, 9);
            lblQuestion.Name = "lblQuestion";
            lblQuestion.Size = new System.Drawing.Size(726, 100);
            lblQuestion.TabIndex = 0;
            lblQuestion.Text = "Question";
            // 
            // gridPatients
            // 
            gridPatients.AllowUserToAddRows = false;
            gridPatients.AllowUserToDeleteRows = false;
            gridPatients.AllowUserToResizeRows = false;
            gridPatients.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            gridPatients.AutoGenerateColumns = false;
            gridPatients.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells;
            gridPatients.BackgroundColor = System.Drawing.SystemColors.Window;
            gridPatients.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            gridPatients.Location = new System.Drawing.Point(12, 112);
            gridPatients.MultiSelect = false;
            gridPatients.Name = "gridPatients";
            gridPatients.ReadOnly = true;
            gridPatients.RowHeadersVisible = false;
            gridPatients.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            gridPatients.Size = new System.Drawing.Size(726, 300);
            gridPatients.TabIndex = 1;
            // 
            // cmdYes
            // 
            cmdYes.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            cmdYes.BackColor = System.Drawing.Color.Transparent;
            cmdYes.DialogResult = System.Windows.Forms.DialogResult.Yes;
            cmdYes.DockingControl = null;
            cmdYes.Location = new System.Drawing.Point(498, 422);
            cmdYes.Name = "cmdYes";
            cmdYes.Size = new System.Drawing.Size(76, 24);
            cmdYes.TabIndex = 2;
            cmdYes.Text = "Yes";
            cmdYes.UseVisualStyleBackColor = false;
            // 
            // cmdNo
            // 
            cmdNo.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            cmdNo.BackColor = System.Drawing.Color.Transparent;
            cmdNo.DialogResult = System.Windows.Forms.DialogResult.No;
            cmdNo.DockingControl = null;
            cmdNo.Location = new System.Drawing.Point(580, 422);
            cmdNo.Name = "cmdNo";
            cmdNo.Size = new System.Drawing.Size(76, 24);
            cmdNo.TabIndex = 3;
            cmdNo.Text = "No";
            cmdNo.UseVisualStyleBackColor = false;
            // 
            // cmdCancel
            // 
            cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            cmdCancel.BackColor = System.Drawing.Color.Transparent;
            cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            cmdCancel.DockingControl = null;
            cmdCancel.Location = new System.Drawing.Point(662, 422);
            cmdCancel.Name = "cmdCancel";
            cmdCancel.Size = new System.Drawing.Size(76, 24);
            cmdCancel.TabIndex = 4;
            cmdCancel.Text = "Cancel";
            cmdCancel.UseVisualStyleBackColor = false;
            // 
            // frmUnverifiedGuardians
            // 
            AcceptButton = cmdNo;
            AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            CancelButton = cmdCancel;
            ClientSize = new System.Drawing.Size(750, 456);
            Controls.Add(lblQuestion);
            Controls.Add(gridPatients);
            Controls.Add(cmdYes);
            Controls.Add(cmdNo);
            Controls.Add(cmdCancel);
            MaximizeBox = false;
            MinimizeBox = false;
            MinimumSize = new System.Drawing.Size(480, 356);
            Name = "frmUnverifiedGuardians";
            ShowInTaskbar = false;
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            Text = "Unverified guardians";
            ((System.ComponentModel.ISupportInitialize)errorProvider).EndInit();
            ((System.ComponentModel.ISupportInitialize)gridPatients).EndInit();
            ResumeLayout(false);
        }

        #endregion

        private OpusLabel lblQuestion;
        private System.Windows.Forms.DataGridView gridPatients;
        private OpusButton cmdYes;
        private OpusButton cmdNo;
        private OpusButton cmdCancel;
    }
}
