Partial Class frmJrLinje
    Inherits OPUS.UI.General.frmBase


    Public WithEvents lblHonTekstIs As System.Windows.Forms.Label
    Public WithEvents lblRefIs As System.Windows.Forms.Label
    Public WithEvents lblRefTekstIs As System.Windows.Forms.Label
    Friend WithEvents TreatmentGUID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TreatmentCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TreatmentText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Price As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboAntall As OPUS.UI.General.OpusComboBox
    Public WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Public WithEvents grpTVR2008Treatment As System.Windows.Forms.GroupBox
    Public WithEvents lblReferencePrice As System.Windows.Forms.Label
    Public WithEvents cmdInfo As System.Windows.Forms.Button
    Public WithEvents cmdToothPosition As System.Windows.Forms.Button
    Public WithEvents lblDiagnose As System.Windows.Forms.Label
    Public WithEvents lblTreatment As System.Windows.Forms.Label
    Public WithEvents grpTVR2008Select As System.Windows.Forms.GroupBox
    Public WithEvents optTVR2008Child As System.Windows.Forms.RadioButton
    Public WithEvents lblAlternateTreatment As System.Windows.Forms.Label
    Public WithEvents chkCreateTVR2008 As System.Windows.Forms.CheckBox
    Friend WithEvents btnReportDeflection As OPUS.UI.General.OpusButton
End Class
