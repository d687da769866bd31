namespace OPUS.UI.Scheduler
{
    partial class frmWaitingListStatistics
    {
        private System.Drawing.Printing.PrintAction printAction;
        private OPUS.UI.General.OpusGroupBox groupBox1;
        private OPUS.UI.General.OpusRadioButton optProvider;
        private OPUS.UI.General.OpusRadioButton optBusiness;
        private OPUS.UI.General.OpusComboBox cboEmployee;
        private OPUS.UI.General.OpusComboBox cboBusiness;
        private OPUS.UI.General.OpusCheckBox chkBirthdate;
        private OPUS.UI.General.OpusPanel panel1;
        private OPUS.UI.General.OpusLabel lblBirthdateTo;
        private OPUS.UI.General.OpusCheckBox chkCanceled;
        private OPUS.UI.General.OpusCheckBox chkAbsentee;
        private OPUS.UI.General.OpusDateTimePicker dtmBirthdateTo;
        private OPUS.UI.General.OpusDateTimePicker dtmBirthdateFrom;
        private OPUS.UI.General.OpusButton cmdChoose;
        private OPUS.UI.General.OpusButton cmdClose;
        private OPUS.UI.General.OpusPanel panelSelection1;
        private OPUS.UI.General.OpusButton btnSelection1;
        private OPUS.UI.General.OpusButton btnSelection2;
        private OPUS.UI.General.OpusButton btnSelection3;
        private Infragistics.Win.UltraWinGrid.UltraGrid uGridSelection1;
        private OPUS.UI.General.OpusPanel panelSelection2;
        private Infragistics.Win.UltraWinGrid.UltraGrid uGridSelection2;
        private Infragistics.Win.UltraWinGrid.UltraGrid uGridSelection2b;
        private OPUS.UI.General.OpusPanel panelSelection3;
        private Infragistics.Win.UltraWinChart.UltraChart uChartSelection3;
        private Infragistics.Win.UltraWinChart.UltraChart uChartSelection3b;
        private System.Windows.Forms.Label lblAverage;
        private Infragistics.Win.UltraWinGrid.UltraGrid uGridSelection1b;
        internal OPUS.UI.General.OpusGroupBox grpHealthGroup;
        internal OPUS.UI.General.OpusRadioButton rdoLibrettoAllAges;
        internal OPUS.UI.General.OpusRadioButton rdoToothHgroup1;
        internal OPUS.UI.General.OpusTextBox txtAge;
        internal OPUS.UI.General.OpusRadioButton rdoToothHgroup2;
        internal OPUS.UI.General.OpusRadioButton rdoToothHgroup3;
        internal OPUS.UI.General.OpusRadioButton rdoOtherAge;
        internal OPUS.UI.General.OpusRadioButton rdoClass;
        internal OPUS.UI.General.OpusRadioButton rdoToothHgroup;
        internal OPUS.UI.General.OpusComboBox cmbToothHgroups;
        internal OPUS.UI.General.OpusTextBox txtClass;
        internal OPUS.UI.General.OpusRadioButton rdoToothHgroup0;
        private System.Windows.Forms.GroupBox grpDates;
        internal OPUS.UI.General.OpusButton btnExcel;
        internal OPUS.UI.General.OpusButton btnPrint;
        private OPUS.UI.General.OpusDateTimePicker dtmPeriodTo;
        private OPUS.UI.General.OpusLabel lblPeriodTo;
        private OPUS.UI.General.OpusDateTimePicker dtmPeriodFrom;
        private OPUS.UI.General.OpusRadioButton rdoYear;
        private OPUS.UI.General.OpusRadioButton rdoPeriod;
        private OPUS.UI.General.OpusComboBox cboYear;

        private OPUS.Global.OpusGlobal _opusGlobal = OPUS.Global.OpusGlobal.Instance();
        private bool _isNorwayPublicSector = OPUS.Global.OpusGlobal.Instance().IsNorwayPublicSector();
        private string _adultGroup = "F";
        private short[] _toothAgeGroup = new short[4];
    }
}
