Imports OPUS.Original
Namespace Global.RALLAVIK.Original
Partial Class frmJrLinje
    Inherits RALLAVIK.UI.General.frmBase

    Public WithEvents lblHonTekstIs As System.Windows.Forms.Label
    Public WithEvents lblRefIs As System.Windows.Forms.Label
    Public WithEvents lblRefTekstIs As System.Windows.Forms.Label
    Friend WithEvents TreatmentGUID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TreatmentCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TreatmentText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Price As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboAntall As RALLAVIK.UI.General.RallavikComboBox
    Public WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Public WithEvents grpSeTVR2008 As System.Windows.Forms.GroupBox
    Public WithEvents grpTVR2008Treatment As System.Windows.Forms.GroupBox
    Public WithEvents txtReferencePrice As System.Windows.Forms.TextBox
    Public WithEvents lblReferencePrice As System.Windows.Forms.Label
    Public WithEvents cmdInfo As System.Windows.Forms.Button
    Public WithEvents cmdToothPosition As System.Windows.Forms.Button
    Public WithEvents cboDiagnose As RALLAVIK.UI.General.RallavikComboBoxWithHorizontalScroll
    Public WithEvents lblDiagnose As System.Windows.Forms.Label
    Public WithEvents cboTreatment As RALLAVIK.UI.General.RallavikComboBoxWithHorizontalScroll
    Public WithEvents lblTreatment As System.Windows.Forms.Label
    Public WithEvents grpTVR2008Select As System.Windows.Forms.GroupBox
    Public WithEvents optTVR2008 As System.Windows.Forms.RadioButton
    Public WithEvents optTVR2008Child As System.Windows.Forms.RadioButton
    Public WithEvents optTVR2008Subscription As System.Windows.Forms.RadioButton
    Public WithEvents optTVR2008Patient As System.Windows.Forms.RadioButton
    Public WithEvents cboAlternateTreatment As RALLAVIK.UI.General.RallavikComboBox
    Public WithEvents lblAlternateTreatment As System.Windows.Forms.Label
    Public WithEvents chkCreateTVR2008 As System.Windows.Forms.CheckBox
    Public WithEvents cboTid As System.Windows.Forms.ComboBox
    Friend WithEvents btnReportDeflection As RALLAVIK.UI.General.RallavikButton
    Friend WithEvents cmdAddFile As RALLAVIK.UI.General.RallavikButton
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
