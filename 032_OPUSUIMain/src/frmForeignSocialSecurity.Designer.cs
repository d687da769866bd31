namespace OPUS.UI.Main
{
    public partial class frmForeignSocialSecurity
    {
        public General.OpusLabel lblIdStatus;
        public General.OpusLabel lblControlDate;
        public General.OpusLabel lblDocuments;
        public General.OpusButton cmdNewDocument;
        public General.OpusButton cmdSetCurrent;
        public General.OpusButton cmdCloseDocument;
        public General.OpusButton cmdDeleteDocument;
        public General.OpusDataGridView gridDocuments;
        private System.Windows.Forms.DataGridViewTextBoxColumn colCurrent;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDocument;
        private System.Windows.Forms.DataGridViewTextBoxColumn colNation;
        private System.Windows.Forms.DataGridViewTextBoxColumn colValidFrom;
        private System.Windows.Forms.DataGridViewTextBoxColumn colValidTo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colStatus;
        public General.OpusLabel lblEmpty;
        public General.OpusGroupBox grpDetails;
        private System.Windows.Forms.TableLayoutPanel tlpFields;
        public General.OpusComboBox cboNation;
        public General.OpusLabel lblCategory;
        public General.OpusComboBox cboDocumentType;
        public General.OpusLabel lblInfo;
        public General.OpusTextBox txtEeaId;
        public General.OpusLabel lblEeaIdHint;
        public General.OpusTextBox txtEeaCardId;
        public General.OpusLabel lblEeaCardIdHint;
        public General.OpusTextBox txtInstitutionName;
        public General.OpusLabel lblInstitutionNameHint;
        public General.OpusTextBox txtInstitutionNo;
        public General.OpusLabel lblInstitutionNoHint;
        // Don't mess about with the data types, we are dealing with date
        // boundaries here. The highest date this control can accept is
        // 06.06.2079.
        public General.OpusDateTimePickerNullable dtpValidFrom;
        public General.OpusLabel lblValidFromHint;
        public General.OpusDateTimePickerNullable dtpValidTo;
        public General.OpusLabel lblValidToHint;
        public General.OpusDateTimePickerNullable dtpIssueDate;
        public General.OpusLabel lblIssueDateHint;
        public General.OpusLabel lblNoSelection;
        public General.OpusPanel pnlStatus;
        public General.OpusLabel lblStatus;
        public General.OpusLabel lblRegistered;
        public General.OpusButton cmdSave;
        public General.OpusButton cmdClose;

    }
}
