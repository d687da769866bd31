Imports OPUS.Original
Namespace Global.RALLAVIK.Original
Friend Partial Class frm_KjeveOrt
    Inherits RALLAVIK.UI.General.frmBase
    Public WithEvents _txtProfil_10 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtProfil_17 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtProfil_4 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtProfil_11 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtProfil_18 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtProfil_5 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtProfil_12 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtProfil_19 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtProfil_6 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtProfil_13 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtProfil_20 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_0 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_1 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_2 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_3 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_4 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_5 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_6 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_7 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_8 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_9 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_10 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_11 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_12 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_13 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_14 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_15 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_16 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_17 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_18 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _pLabel_19 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents cmdProfil_Endre As RALLAVIK.UI.General.RallavikButton
    Public WithEvents cmdProfil_Lagre As RALLAVIK.UI.General.RallavikButton
    Public WithEvents cmdProfil_SettStandard As RALLAVIK.UI.General.RallavikButton
    Public WithEvents Label61 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Frame9 As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents cmdDFP As RALLAVIK.UI.General.RallavikButton
    Public WithEvents cmdProfil_Tekster As RALLAVIK.UI.General.RallavikButton
    Public WithEvents Label41 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents _ssTab_TabPage5 As System.Windows.Forms.TabPage
    Public WithEvents _cboDato_6 As RALLAVIK.UI.General.RallavikComboBox
    Public WithEvents txtFunksjon As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents Frame13 As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents cmdFunk_Tekster As RALLAVIK.UI.General.RallavikButton
    Public WithEvents Label42 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents _ssTab_TabPage6 As System.Windows.Forms.TabPage
    Public WithEvents cboAntFerdigDato As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents _txtDiverse_0 As RALLAVIK.UI.General.RallavikTextBox
    Public WithEvents Label3 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents Frame8 As RALLAVIK.UI.General.RallavikGroupBox
    Public WithEvents _cboDato_7 As RALLAVIK.UI.General.RallavikComboBox
    Public WithEvents cmdBeh_Tekster As RALLAVIK.UI.General.RallavikButton
    Public WithEvents Label43 As RALLAVIK.UI.General.RallavikLabel
    Public WithEvents _ssTab_TabPage7 As System.Windows.Forms.TabPage
    Public WithEvents ssTab As RALLAVIK.UI.General.RallavikTabControl
    Public WithEvents cboDato As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cboKlinisk_MidtLinje As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cboKlinisk_Overbitt As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cboKlinisk_Plass As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents cboKlinisk_TannRel As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
End Class
End Namespace
