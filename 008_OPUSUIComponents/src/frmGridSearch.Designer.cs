namespace OPUS.UI.Components
{
    partial class frmGridSearch
    {
        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            Infragistics.Win.Appearance ultraLabelAppearance2 = new Infragistics.Win.Appearance();
            Infragistics.Win.Appearance ultraExpandableGroupBoxAppearance2 = new Infragistics.Win.Appearance();
            this.lblSearchCriteria = new Infragistics.Win.Misc.UltraLabel();
            this.txtSearchCriteria = new System.Windows.Forms.TextBox();
            this.cmdFindNext = new Infragistics.Win.Misc.UltraButton();
            this.grpAlternatives = new Infragistics.Win.Misc.UltraExpandableGroupBox();
            this.pnlAlternatives = new Infragistics.Win.Misc.UltraExpandableGroupBoxPanel();
            this.chkSearchBackwards = new System.Windows.Forms.CheckBox();
            this.chkMatchCase = new System.Windows.Forms.CheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grpAlternatives)).BeginInit();
            this.grpAlternatives.SuspendLayout();
            this.pnlAlternatives.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblSearchCriteria
            // 
            ultraLabelAppearance2.BackColor = System.Drawing.Color.Transparent;
            ultraLabelAppearance2.TextVAlignAsString = "Middle";
            this.lblSearchCriteria.Appearance = ultraLabelAppearance2;
            this.lblSearchCriteria.Location = new System.Drawing.Point(16, 14);
            this.lblSearchCriteria.Name = "lblSearchCriteria";
            this.lblSearchCriteria.Size = new System.Drawing.Size(100, 23);
            this.lblSearchCriteria.TabIndex = 0;
            this.lblSearchCriteria.Text = "Find what:";
            // 
            // txtSearchCriteria
            // 
            this.errorProvider.SetAllowEmpty(this.txtSearchCriteria, true);
            this.errorProvider.SetFieldType(this.txtSearchCriteria, OPUS.UI.General.FieldType.NumericField);
            this.txtSearchCriteria.Location = new System.Drawing.Point(122, 14);
            this.errorProvider.SetMaxSize(this.txtSearchCriteria, 0);
            this.errorProvider.SetMinSize(this.txtSearchCriteria, 0);
            this.txtSearchCriteria.Name = "txtSearchCriteria";
            this.txtSearchCriteria.Size = new System.Drawing.Size(175, 20);
            this.txtSearchCriteria.TabIndex = 1;
            // 
            // cmdFindNext
            // 
            this.cmdFindNext.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdFindNext.Location = new System.Drawing.Point(223, 129);
            this.cmdFindNext.Name = "cmdFindNext";
            this.cmdFindNext.Size = new System.Drawing.Size(75, 23);
            this.cmdFindNext.TabIndex = 3;
            this.cmdFindNext.Text = "Find next";
            // 
            // grpAlternatives
            // 
            ultraExpandableGroupBoxAppearance2.BackColor = System.Drawing.Color.Transparent;
            this.grpAlternatives.Appearance = ultraExpandableGroupBoxAppearance2;
            this.grpAlternatives.Controls.Add(this.pnlAlternatives);
            this.grpAlternatives.ExpandedSize = new System.Drawing.Size(280, 75);
            this.grpAlternatives.Location = new System.Drawing.Point(16, 44);
            this.grpAlternatives.Name = "grpAlternatives";
            this.grpAlternatives.Size = new System.Drawing.Size(280, 75);
            this.grpAlternatives.TabIndex = 2;
            this.grpAlternatives.Text = "Alternatives";
            this.grpAlternatives.ExpandedStateChanged += new System.EventHandler(this.ultraExpandableGroupBox1_ExpandedStateChanged);
            this.grpAlternatives.ExpandedStateChanging += new System.ComponentModel.CancelEventHandler(this.ultraExpandableGroupBox1_ExpandedStateChanging);
            // 
            // pnlAlternatives
            // 
            this.pnlAlternatives.Controls.Add(this.chkSearchBackwards);
            this.pnlAlternatives.Controls.Add(this.chkMatchCase);
            this.pnlAlternatives.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlAlternatives.Location = new System.Drawing.Point(3, 19);
            this.pnlAlternatives.Name = "pnlAlternatives";
            this.pnlAlternatives.Size = new System.Drawing.Size(274, 53);
            this.pnlAlternatives.TabIndex = 0;
            // 
            // chkSearchBackwards
            // 
            this.chkSearchBackwards.AutoSize = true;
            this.chkSearchBackwards.Location = new System.Drawing.Point(14, 30);
            this.chkSearchBackwards.Name = "chkSearchBackwards";
            this.chkSearchBackwards.Size = new System.Drawing.Size(115, 17);
            this.chkSearchBackwards.TabIndex = 1;
            this.chkSearchBackwards.Text = "Search backwards";
            this.chkSearchBackwards.UseVisualStyleBackColor = true;
            // 
            // chkMatchCase
            // 
            this.chkMatchCase.AutoSize = true;
            this.chkMatchCase.Location = new System.Drawing.Point(14, 7);
            this.chkMatchCase.Name = "chkMatchCase";
            this.chkMatchCase.Size = new System.Drawing.Size(82, 17);
            this.chkMatchCase.TabIndex = 0;
            this.chkMatchCase.Text = "Match case";
            this.chkMatchCase.UseVisualStyleBackColor = true;
            // 
            // frmGridSearch
            // 
            this.AcceptButton = this.cmdFindNext;
            this.ClientSize = new System.Drawing.Size(308, 164);
            this.Controls.Add(this.grpAlternatives);
            this.Controls.Add(this.cmdFindNext);
            this.Controls.Add(this.txtSearchCriteria);
            this.Controls.Add(this.lblSearchCriteria);
            this.Name = "frmGridSearch";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Search";
            this.Load += new System.EventHandler(this.frmGridSearch_Load);
            this.Shown += new System.EventHandler(this.frmGridSearch_Shown);
            this.VisibleChanged += new System.EventHandler(this.frmGridSearch_VisibleChanged);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmGridSearch_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grpAlternatives)).EndInit();
            this.grpAlternatives.ResumeLayout(false);
            this.pnlAlternatives.ResumeLayout(false);
            this.pnlAlternatives.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private Infragistics.Win.Misc.UltraLabel lblSearchCriteria;
        private System.Windows.Forms.TextBox txtSearchCriteria;
        private Infragistics.Win.Misc.UltraButton cmdFindNext;
        private Infragistics.Win.Misc.UltraExpandableGroupBox grpAlternatives;
        private Infragistics.Win.Misc.UltraExpandableGroupBoxPanel pnlAlternatives;
        private System.Windows.Forms.CheckBox chkSearchBackwards;
        private System.Windows.Forms.CheckBox chkMatchCase;
    }
}
