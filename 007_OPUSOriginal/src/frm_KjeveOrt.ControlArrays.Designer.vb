Partial Class frm_KjeveOrt
	Inherits OPUS.UI.General.frmBase
	
    Public WithEvents cboModell_MidtLinje As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
	Public WithEvents cboModell_Plass As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
	Public WithEvents cboModell_TannRel As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents chkKlinisk_Ovf As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents chkKlinisk_Tvang As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkModell_Ovf As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents chkModell_Tvang As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents chkPasientVane As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents chkRontgen_Ovf As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents optKlinisk_Hyg As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optKlinisk_Karies As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents optKlinisk_Koop As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents pLabel As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtDiverse As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtKasus As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtKlinisk As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtKlinisk1 As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtModell As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Public WithEvents txtProfil As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	Friend WithEvents _ssTab_TabPage8 As System.Windows.Forms.TabPage
	Friend WithEvents lblTracings As OPUS.UI.General.OpusLabel
	Friend WithEvents cboFacadTracings As OPUS.UI.General.OpusComboBox
	Friend WithEvents grdViewFacad As OPUS.UI.General.OpusDataGridView
	Friend WithEvents lblPatientId As OPUS.UI.General.OpusLabel
	Friend WithEvents lblPatientName As OPUS.UI.General.OpusLabel
	Friend WithEvents picBoxFacadImage As OPUS.UI.General.OpusPictureBox
	Friend WithEvents txtFacadPatientID As OPUS.UI.General.OpusTextBox
	Friend WithEvents txtFacadPatientName As OPUS.UI.General.OpusTextBox
	Friend WithEvents txtFacadAnalysis As OPUS.UI.General.OpusTextBox
	Friend WithEvents lblAnalysis As OPUS.UI.General.OpusLabel
	Friend WithEvents grbBoxPatient As OPUS.UI.General.OpusGroupBox
	Friend WithEvents grpBoxSelectedTracing As OPUS.UI.General.OpusGroupBox
	Friend WithEvents grpBoxStatus As OPUS.UI.General.OpusGroupBox
	Friend WithEvents lblPatientFound As OPUS.UI.General.OpusLabel
	Friend WithEvents lblErrorMessage As OPUS.UI.General.OpusLabel
	Friend WithEvents txtErrorMessage As OPUS.UI.General.OpusTextBox
	Friend WithEvents txtPatientFound As OPUS.UI.General.OpusTextBox
    Public WithEvents txtRontgen As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
End Class
