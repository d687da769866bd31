Partial Friend Class frm_KjeveOrt
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdSave2 = New OPUS.UI.General.OpusButton
        Me.cmdNew = New OPUS.UI.General.OpusButton
        Me.cmdSave = New OPUS.UI.General.OpusButton
        Me.cmdClose = New OPUS.UI.General.OpusButton
        Me.ssTab = New OPUS.UI.General.OpusTabControl
        Me._ssTab_TabPage0 = New System.Windows.Forms.TabPage
        Me.cmdPrintKasus = New OPUS.UI.General.OpusButton
        Me.cmdOverfor2 = New OPUS.UI.General.OpusButton
        Me.cmdKasus_TLTekster = New OPUS.UI.General.OpusButton
        Me.cmdKasus_TilbakemeldF = New OPUS.UI.General.OpusButton
        Me.cmdKasus_Tilbakemeld = New OPUS.UI.General.OpusButton
        Me.cmdKasus_Tekster = New OPUS.UI.General.OpusButton
        Me.cmdOverfor = New OPUS.UI.General.OpusButton
        Me.cmdKasus_Standard = New OPUS.UI.General.OpusButton
        Me.cmdKasus_Analyse = New OPUS.UI.General.OpusButton
        Me._cboDato_0 = New OPUS.UI.General.OpusComboBox
        Me.Frame2 = New OPUS.UI.General.OpusGroupBox
        Me._txtKasus_1 = New OPUS.UI.General.OpusTextBox
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox
        Me._txtKasus_0 = New OPUS.UI.General.OpusTextBox
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me._ssTab_TabPage1 = New System.Windows.Forms.TabPage
        Me._cboDato_1 = New OPUS.UI.General.OpusComboBox
        Me.Frame15 = New OPUS.UI.General.OpusGroupBox
        Me._chkKlinisk_Ovf_17 = New OPUS.UI.General.OpusCheckBox
        Me._txtKlinisk1_0 = New OPUS.UI.General.OpusTextBox
        Me.Frame14 = New OPUS.UI.General.OpusGroupBox
        Me._chkKlinisk_Ovf_18 = New OPUS.UI.General.OpusCheckBox
        Me._txtKlinisk1_1 = New OPUS.UI.General.OpusTextBox
        Me.cmdKlinisk1_HentTekst = New OPUS.UI.General.OpusButton
        Me.Label56 = New OPUS.UI.General.OpusLabel
        Me._ssTab_TabPage2 = New System.Windows.Forms.TabPage
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me._cboDato_2 = New OPUS.UI.General.OpusComboBox
        Me.Frame3 = New OPUS.UI.General.OpusGroupBox
        Me._cboKlinisk_Plass_5 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_Plass_4 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_Plass_3 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_Plass_2 = New OPUS.UI.General.OpusComboBox
        Me.txtKlinisk_KryssSaks = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_0 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_1 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_2 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_3 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_4 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_5 = New OPUS.UI.General.OpusTextBox
        Me._cboKlinisk_Overbitt_0 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_Overbitt_1 = New OPUS.UI.General.OpusComboBox
        Me.cboKlinisk_KryssSaks = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_Plass_0 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_Plass_1 = New OPUS.UI.General.OpusComboBox
        Me.cboKlinisk_Leppe = New OPUS.UI.General.OpusComboBox
        Me.cboKlinisk_Puste = New OPUS.UI.General.OpusComboBox
        Me._chkKlinisk_Ovf_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_3 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_4 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_5 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_6 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_7 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_8 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_9 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_10 = New OPUS.UI.General.OpusCheckBox
        Me._cboKlinisk_MidtLinje_0 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_MidtLinje_1 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_MidtLinje_2 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_MidtLinje_3 = New OPUS.UI.General.OpusComboBox
        Me._txtKlinisk_6 = New OPUS.UI.General.OpusTextBox
        Me._chkKlinisk_Ovf_11 = New OPUS.UI.General.OpusCheckBox
        Me.txtKlinisk_Tvang = New OPUS.UI.General.OpusTextBox
        Me.cboKlinisk_Tvang = New OPUS.UI.General.OpusComboBox
        Me.cboKlinisk_Profil = New OPUS.UI.General.OpusComboBox
        Me.cboKlinisk_Periodontal = New OPUS.UI.General.OpusComboBox
        Me.cboKlinisk_Angle = New OPUS.UI.General.OpusComboBox
        Me._txtKlinisk_15 = New OPUS.UI.General.OpusTextBox
        Me._cboKlinisk_TannRel_0 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_TannRel_1 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_TannRel_2 = New OPUS.UI.General.OpusComboBox
        Me._cboKlinisk_TannRel_3 = New OPUS.UI.General.OpusComboBox
        Me._chkKlinisk_Ovf_15 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_16 = New OPUS.UI.General.OpusCheckBox
        Me._cboKlinisk_Overbitt_2 = New OPUS.UI.General.OpusComboBox
        Me.cboKlinisk_LeppeSmile = New OPUS.UI.General.OpusComboBox
        Me._chkKlinisk_Tvang_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Tvang_1 = New OPUS.UI.General.OpusCheckBox
        Me.Label60 = New OPUS.UI.General.OpusLabel
        Me.Label59 = New OPUS.UI.General.OpusLabel
        Me.Label58 = New OPUS.UI.General.OpusLabel
        Me.Label57 = New OPUS.UI.General.OpusLabel
        Me.Label4 = New OPUS.UI.General.OpusLabel
        Me.Label5 = New OPUS.UI.General.OpusLabel
        Me.Label6 = New OPUS.UI.General.OpusLabel
        Me.Label7 = New OPUS.UI.General.OpusLabel
        Me.Label8 = New OPUS.UI.General.OpusLabel
        Me.Label9 = New OPUS.UI.General.OpusLabel
        Me.Label10 = New OPUS.UI.General.OpusLabel
        Me.Label12 = New OPUS.UI.General.OpusLabel
        Me.Label13 = New OPUS.UI.General.OpusLabel
        Me.Label66 = New OPUS.UI.General.OpusLabel
        Me.Label11 = New OPUS.UI.General.OpusLabel
        Me.Label16 = New OPUS.UI.General.OpusLabel
        Me.Label45 = New OPUS.UI.General.OpusLabel
        Me.Label46 = New OPUS.UI.General.OpusLabel
        Me.Label47 = New OPUS.UI.General.OpusLabel
        Me.Label48 = New OPUS.UI.General.OpusLabel
        Me.Label49 = New OPUS.UI.General.OpusLabel
        Me.Label50 = New OPUS.UI.General.OpusLabel
        Me.Frame5 = New OPUS.UI.General.OpusGroupBox
        Me.Frame10 = New OPUS.UI.General.OpusGroupBox
        Me._optKlinisk_Karies_2 = New OPUS.UI.General.OpusRadioButton
        Me._optKlinisk_Karies_1 = New OPUS.UI.General.OpusRadioButton
        Me._optKlinisk_Karies_0 = New OPUS.UI.General.OpusRadioButton
        Me.Frame11 = New OPUS.UI.General.OpusGroupBox
        Me._optKlinisk_Hyg_0 = New OPUS.UI.General.OpusRadioButton
        Me._optKlinisk_Hyg_1 = New OPUS.UI.General.OpusRadioButton
        Me._optKlinisk_Hyg_2 = New OPUS.UI.General.OpusRadioButton
        Me.Frame12 = New OPUS.UI.General.OpusGroupBox
        Me._optKlinisk_Koop_2 = New OPUS.UI.General.OpusRadioButton
        Me._optKlinisk_Koop_1 = New OPUS.UI.General.OpusRadioButton
        Me._optKlinisk_Koop_0 = New OPUS.UI.General.OpusRadioButton
        Me.Frame4 = New OPUS.UI.General.OpusGroupBox
        Me.Frame16 = New OPUS.UI.General.OpusGroupBox
        Me._txtKlinisk_8 = New OPUS.UI.General.OpusTextBox
        Me._chkPasientVane_4 = New OPUS.UI.General.OpusCheckBox
        Me._chkPasientVane_5 = New OPUS.UI.General.OpusCheckBox
        Me._chkPasientVane_3 = New OPUS.UI.General.OpusCheckBox
        Me._chkPasientVane_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkPasientVane_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkPasientVane_0 = New OPUS.UI.General.OpusCheckBox
        Me._txtKlinisk_14 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_13 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_12 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_11 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_10 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_9 = New OPUS.UI.General.OpusTextBox
        Me._txtKlinisk_7 = New OPUS.UI.General.OpusTextBox
        Me.cmdKlinisk_Tekster = New OPUS.UI.General.OpusButton
        Me.Label22 = New OPUS.UI.General.OpusLabel
        Me.Label21 = New OPUS.UI.General.OpusLabel
        Me.Label20 = New OPUS.UI.General.OpusLabel
        Me.Label19 = New OPUS.UI.General.OpusLabel
        Me.Label18 = New OPUS.UI.General.OpusLabel
        Me.Label17 = New OPUS.UI.General.OpusLabel
        Me.Label14 = New OPUS.UI.General.OpusLabel
        Me._chkKlinisk_Ovf_12 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_13 = New OPUS.UI.General.OpusCheckBox
        Me._chkKlinisk_Ovf_14 = New OPUS.UI.General.OpusCheckBox
        Me.OICbo = New OPUS.UI.General.OpusComboBox
        Me.OILabel = New OPUS.UI.General.OpusLabel
        Me._ssTab_TabPage3 = New System.Windows.Forms.TabPage
        Me.Label23 = New OPUS.UI.General.OpusLabel
        Me.cmdModell_HentKlinisk = New OPUS.UI.General.OpusButton
        Me.cmdModell_Tekster = New OPUS.UI.General.OpusButton
        Me.Frame6 = New OPUS.UI.General.OpusGroupBox
        Me._txtModell_0 = New OPUS.UI.General.OpusTextBox
        Me._txtModell_1 = New OPUS.UI.General.OpusTextBox
        Me._txtModell_3 = New OPUS.UI.General.OpusTextBox
        Me._txtModell_2 = New OPUS.UI.General.OpusTextBox
        Me._txtModell_4 = New OPUS.UI.General.OpusTextBox
        Me._txtModell_5 = New OPUS.UI.General.OpusTextBox
        Me._chkModell_Tvang_0 = New OPUS.UI.General.OpusCheckBox
        Me._txtModell_7 = New OPUS.UI.General.OpusTextBox
        Me._txtModell_8 = New OPUS.UI.General.OpusTextBox
        Me.cboModell_Angle = New OPUS.UI.General.OpusComboBox
        Me._chkModell_Tvang_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkModell_Ovf_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkModell_Ovf_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkModell_Ovf_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkModell_Ovf_3 = New OPUS.UI.General.OpusCheckBox
        Me._chkModell_Ovf_4 = New OPUS.UI.General.OpusCheckBox
        Me._chkModell_Ovf_5 = New OPUS.UI.General.OpusCheckBox
        Me._chkModell_Ovf_6 = New OPUS.UI.General.OpusCheckBox
        Me._chkModell_Ovf_7 = New OPUS.UI.General.OpusCheckBox
        Me._chkModell_Ovf_8 = New OPUS.UI.General.OpusCheckBox
        Me._txtModell_6 = New OPUS.UI.General.OpusTextBox
        Me._cboModell_MidtLinje_0 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_MidtLinje_1 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_MidtLinje_2 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_MidtLinje_3 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_Plass_0 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_Plass_1 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_Plass_2 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_Plass_3 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_Plass_4 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_Plass_5 = New OPUS.UI.General.OpusComboBox
        Me.cboModell_Tvang = New OPUS.UI.General.OpusComboBox
        Me.txtModell_Tvang = New OPUS.UI.General.OpusTextBox
        Me._cboModell_TannRel_0 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_TannRel_1 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_TannRel_2 = New OPUS.UI.General.OpusComboBox
        Me._cboModell_TannRel_3 = New OPUS.UI.General.OpusComboBox
        Me._chkModell_Ovf_9 = New OPUS.UI.General.OpusCheckBox
        Me.Label65 = New OPUS.UI.General.OpusLabel
        Me.Label64 = New OPUS.UI.General.OpusLabel
        Me.Label63 = New OPUS.UI.General.OpusLabel
        Me.Label62 = New OPUS.UI.General.OpusLabel
        Me.Label15 = New OPUS.UI.General.OpusLabel
        Me.Label24 = New OPUS.UI.General.OpusLabel
        Me.Label25 = New OPUS.UI.General.OpusLabel
        Me.Label26 = New OPUS.UI.General.OpusLabel
        Me.Label27 = New OPUS.UI.General.OpusLabel
        Me.Label28 = New OPUS.UI.General.OpusLabel
        Me.Label29 = New OPUS.UI.General.OpusLabel
        Me.Label30 = New OPUS.UI.General.OpusLabel
        Me.Label31 = New OPUS.UI.General.OpusLabel
        Me.Label51 = New OPUS.UI.General.OpusLabel
        Me.Label52 = New OPUS.UI.General.OpusLabel
        Me.Label53 = New OPUS.UI.General.OpusLabel
        Me.Label54 = New OPUS.UI.General.OpusLabel
        Me.Label55 = New OPUS.UI.General.OpusLabel
        Me._cboDato_3 = New OPUS.UI.General.OpusComboBox
        Me._ssTab_TabPage4 = New System.Windows.Forms.TabPage
        Me.Frame7 = New OPUS.UI.General.OpusGroupBox
        Me._txtRontgen_0 = New OPUS.UI.General.OpusTextBox
        Me._txtRontgen_1 = New OPUS.UI.General.OpusTextBox
        Me._txtRontgen_2 = New OPUS.UI.General.OpusTextBox
        Me._txtRontgen_3 = New OPUS.UI.General.OpusTextBox
        Me._txtRontgen_4 = New OPUS.UI.General.OpusTextBox
        Me._txtRontgen_5 = New OPUS.UI.General.OpusTextBox
        Me.cboRontgen_Res = New OPUS.UI.General.OpusComboBox
        Me._txtRontgen_7 = New OPUS.UI.General.OpusTextBox
        Me._txtRontgen_6 = New OPUS.UI.General.OpusTextBox
        Me._chkRontgen_Ovf_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkRontgen_Ovf_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkRontgen_Ovf_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkRontgen_Ovf_3 = New OPUS.UI.General.OpusCheckBox
        Me._chkRontgen_Ovf_4 = New OPUS.UI.General.OpusCheckBox
        Me._chkRontgen_Ovf_5 = New OPUS.UI.General.OpusCheckBox
        Me._chkRontgen_Ovf_6 = New OPUS.UI.General.OpusCheckBox
        Me._chkRontgen_Ovf_7 = New OPUS.UI.General.OpusCheckBox
        Me._chkRontgen_Ovf_8 = New OPUS.UI.General.OpusCheckBox
        Me.Label33 = New OPUS.UI.General.OpusLabel
        Me.Label34 = New OPUS.UI.General.OpusLabel
        Me.Label35 = New OPUS.UI.General.OpusLabel
        Me.Label36 = New OPUS.UI.General.OpusLabel
        Me.Label37 = New OPUS.UI.General.OpusLabel
        Me.Label38 = New OPUS.UI.General.OpusLabel
        Me.Label39 = New OPUS.UI.General.OpusLabel
        Me.Label40 = New OPUS.UI.General.OpusLabel
        Me.Label44 = New OPUS.UI.General.OpusLabel
        Me._cboDato_4 = New OPUS.UI.General.OpusComboBox
        Me.cmdRontgen_Tekster = New OPUS.UI.General.OpusButton
        Me.Label32 = New OPUS.UI.General.OpusLabel
        Me._ssTab_TabPage5 = New System.Windows.Forms.TabPage
        Me._cboDato_5 = New OPUS.UI.General.OpusComboBox
        Me.Frame9 = New OPUS.UI.General.OpusGroupBox
        Me._txtProfil_0 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_7 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_14 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_1 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_8 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_15 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_2 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_9 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_16 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_3 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_10 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_17 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_4 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_11 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_18 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_5 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_12 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_19 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_6 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_13 = New OPUS.UI.General.OpusTextBox
        Me._txtProfil_20 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_0 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_1 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_2 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_3 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_4 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_5 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_6 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_7 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_8 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_9 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_10 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_11 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_12 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_13 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_14 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_15 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_16 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_17 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_18 = New OPUS.UI.General.OpusTextBox
        Me._pLabel_19 = New OPUS.UI.General.OpusTextBox
        Me.cmdProfil_Endre = New OPUS.UI.General.OpusButton
        Me.cmdProfil_Lagre = New OPUS.UI.General.OpusButton
        Me.cmdProfil_SettStandard = New OPUS.UI.General.OpusButton
        Me.Label61 = New OPUS.UI.General.OpusLabel
        Me.cmdDFP = New OPUS.UI.General.OpusButton
        Me.cmdProfil_Tekster = New OPUS.UI.General.OpusButton
        Me.Label41 = New OPUS.UI.General.OpusLabel
        Me._ssTab_TabPage6 = New System.Windows.Forms.TabPage
        Me._cboDato_6 = New OPUS.UI.General.OpusComboBox
        Me.Frame13 = New OPUS.UI.General.OpusGroupBox
        Me.txtFunksjon = New OPUS.UI.General.OpusTextBox
        Me.cmdFunk_Tekster = New OPUS.UI.General.OpusButton
        Me.Label42 = New OPUS.UI.General.OpusLabel
        Me._ssTab_TabPage7 = New System.Windows.Forms.TabPage
        Me.Frame8 = New OPUS.UI.General.OpusGroupBox
        Me.cboAntFerdigDato = New OPUS.UI.General.OpusTextBox
        Me._txtDiverse_0 = New OPUS.UI.General.OpusTextBox
        Me.Label3 = New OPUS.UI.General.OpusLabel
        Me._cboDato_7 = New OPUS.UI.General.OpusComboBox
        Me.cmdBeh_Tekster = New OPUS.UI.General.OpusButton
        Me.Label43 = New OPUS.UI.General.OpusLabel
        Me._ssTab_TabPage8 = New System.Windows.Forms.TabPage
        Me.grpBoxStatus = New OPUS.UI.General.OpusGroupBox
        Me.lblPatientFound = New OPUS.UI.General.OpusLabel
        Me.lblErrorMessage = New OPUS.UI.General.OpusLabel
        Me.txtErrorMessage = New OPUS.UI.General.OpusTextBox
        Me.txtPatientFound = New OPUS.UI.General.OpusTextBox
        Me.grbBoxPatient = New OPUS.UI.General.OpusGroupBox
        Me.lblPatientName = New OPUS.UI.General.OpusLabel
        Me.lblPatientId = New OPUS.UI.General.OpusLabel
        Me.txtFacadPatientID = New OPUS.UI.General.OpusTextBox
        Me.txtFacadPatientName = New OPUS.UI.General.OpusTextBox
        Me.grpBoxSelectedTracing = New OPUS.UI.General.OpusGroupBox
        Me.grdViewFacad = New OPUS.UI.General.OpusDataGridView
        Me.txtFacadAnalysis = New OPUS.UI.General.OpusTextBox
        Me.picBoxFacadImage = New OPUS.UI.General.OpusPictureBox
        Me.lblAnalysis = New OPUS.UI.General.OpusLabel
        Me.lblTracings = New OPUS.UI.General.OpusLabel
        Me.cboFacadTracings = New OPUS.UI.General.OpusComboBox
        Me.cboDato = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cboKlinisk_MidtLinje = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cboKlinisk_Overbitt = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cboKlinisk_Plass = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cboKlinisk_TannRel = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cboModell_MidtLinje = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cboModell_Plass = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cboModell_TannRel = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.chkKlinisk_Ovf = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkKlinisk_Tvang = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkModell_Ovf = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkModell_Tvang = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkPasientVane = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkRontgen_Ovf = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.optKlinisk_Hyg = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optKlinisk_Karies = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optKlinisk_Koop = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.pLabel = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtDiverse = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtKasus = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtKlinisk = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtKlinisk1 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtModell = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtProfil = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtRontgen = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ssTab.SuspendLayout()
        Me._ssTab_TabPage0.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me._ssTab_TabPage1.SuspendLayout()
        Me.Frame15.SuspendLayout()
        Me.Frame14.SuspendLayout()
        Me._ssTab_TabPage2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame10.SuspendLayout()
        Me.Frame11.SuspendLayout()
        Me.Frame12.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame16.SuspendLayout()
        Me._ssTab_TabPage3.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me._ssTab_TabPage4.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me._ssTab_TabPage5.SuspendLayout()
        Me.Frame9.SuspendLayout()
        Me._ssTab_TabPage6.SuspendLayout()
        Me.Frame13.SuspendLayout()
        Me._ssTab_TabPage7.SuspendLayout()
        Me.Frame8.SuspendLayout()
        Me._ssTab_TabPage8.SuspendLayout()
        Me.grpBoxStatus.SuspendLayout()
        Me.grbBoxPatient.SuspendLayout()
        Me.grpBoxSelectedTracing.SuspendLayout()
        CType(Me.grdViewFacad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBoxFacadImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboKlinisk_MidtLinje, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboKlinisk_Overbitt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboKlinisk_Plass, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboKlinisk_TannRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboModell_MidtLinje, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboModell_Plass, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboModell_TannRel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkKlinisk_Ovf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkKlinisk_Tvang, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkModell_Ovf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkModell_Tvang, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPasientVane, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRontgen_Ovf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optKlinisk_Hyg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optKlinisk_Karies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optKlinisk_Koop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDiverse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKasus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKlinisk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKlinisk1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtModell, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProfil, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRontgen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave2
        '
        Me.cmdSave2.BackColor = System.Drawing.Color.Transparent
        Me.cmdSave2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave2.DockingControl = Nothing
        Me.cmdSave2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave2.Location = New System.Drawing.Point(715, 473)
        Me.cmdSave2.Name = "cmdSave2"
        Me.cmdSave2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave2.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave2.TabIndex = 257
        Me.cmdSave2.Text = "&Lagre"
        Me.cmdSave2.UseVisualStyleBackColor = False
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.Color.Transparent
        Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNew.DockingControl = Nothing
        Me.cmdNew.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNew.Location = New System.Drawing.Point(634, 473)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNew.Size = New System.Drawing.Size(75, 23)
        Me.cmdNew.TabIndex = 256
        Me.cmdNew.Text = "&Ny"
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.Transparent
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.DockingControl = Nothing
        Me.cmdSave.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(796, 473)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 258
        Me.cmdSave.Text = "&OK"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DockingControl = Nothing
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(877, 473)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 259
        Me.cmdClose.Text = "&Avbryt"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'ssTab
        '
        Me.ssTab.Controls.Add(Me._ssTab_TabPage0)
        Me.ssTab.Controls.Add(Me._ssTab_TabPage1)
        Me.ssTab.Controls.Add(Me._ssTab_TabPage2)
        Me.ssTab.Controls.Add(Me._ssTab_TabPage3)
        Me.ssTab.Controls.Add(Me._ssTab_TabPage4)
        Me.ssTab.Controls.Add(Me._ssTab_TabPage5)
        Me.ssTab.Controls.Add(Me._ssTab_TabPage6)
        Me.ssTab.Controls.Add(Me._ssTab_TabPage7)
        Me.ssTab.Controls.Add(Me._ssTab_TabPage8)
        Me.ssTab.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ssTab.ItemSize = New System.Drawing.Size(42, 18)
        Me.ssTab.Location = New System.Drawing.Point(0, 0)
        Me.ssTab.Name = "ssTab"
        Me.ssTab.SelectedIndex = 2
        Me.ssTab.Size = New System.Drawing.Size(962, 467)
        Me.ssTab.TabIndex = 268
        '
        '_ssTab_TabPage0
        '
        Me._ssTab_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._ssTab_TabPage0.Controls.Add(Me.cmdPrintKasus)
        Me._ssTab_TabPage0.Controls.Add(Me.cmdOverfor2)
        Me._ssTab_TabPage0.Controls.Add(Me.cmdKasus_TLTekster)
        Me._ssTab_TabPage0.Controls.Add(Me.cmdKasus_TilbakemeldF)
        Me._ssTab_TabPage0.Controls.Add(Me.cmdKasus_Tilbakemeld)
        Me._ssTab_TabPage0.Controls.Add(Me.cmdKasus_Tekster)
        Me._ssTab_TabPage0.Controls.Add(Me.cmdOverfor)
        Me._ssTab_TabPage0.Controls.Add(Me.cmdKasus_Standard)
        Me._ssTab_TabPage0.Controls.Add(Me.cmdKasus_Analyse)
        Me._ssTab_TabPage0.Controls.Add(Me._cboDato_0)
        Me._ssTab_TabPage0.Controls.Add(Me.Frame2)
        Me._ssTab_TabPage0.Controls.Add(Me.Frame1)
        Me._ssTab_TabPage0.Controls.Add(Me.Label1)
        Me._ssTab_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._ssTab_TabPage0.Name = "_ssTab_TabPage0"
        Me._ssTab_TabPage0.Size = New System.Drawing.Size(954, 441)
        Me._ssTab_TabPage0.TabIndex = 0
        Me._ssTab_TabPage0.Text = "Kasusbeskr."
        Me._ssTab_TabPage0.UseVisualStyleBackColor = True
        '
        'cmdPrintKasus
        '
        Me.cmdPrintKasus.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrintKasus.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrintKasus.DockingControl = Nothing
        Me.cmdPrintKasus.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintKasus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrintKasus.Location = New System.Drawing.Point(552, 180)
        Me.cmdPrintKasus.Name = "cmdPrintKasus"
        Me.cmdPrintKasus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrintKasus.Size = New System.Drawing.Size(137, 23)
        Me.cmdPrintKasus.TabIndex = 286
        Me.cmdPrintKasus.Text = "Skriv ut Kasusbeskr."
        Me.cmdPrintKasus.UseVisualStyleBackColor = False
        '
        'cmdOverfor2
        '
        Me.cmdOverfor2.BackColor = System.Drawing.Color.Transparent
        Me.cmdOverfor2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOverfor2.DockingControl = Nothing
        Me.cmdOverfor2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOverfor2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOverfor2.Location = New System.Drawing.Point(280, 393)
        Me.cmdOverfor2.Name = "cmdOverfor2"
        Me.cmdOverfor2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOverfor2.Size = New System.Drawing.Size(257, 23)
        Me.cmdOverfor2.TabIndex = 285
        Me.cmdOverfor2.Text = "Overfør fra Klinisk/Modell/Røntgen til foresatte"
        Me.cmdOverfor2.UseVisualStyleBackColor = False
        '
        'cmdKasus_TLTekster
        '
        Me.cmdKasus_TLTekster.BackColor = System.Drawing.Color.Transparent
        Me.cmdKasus_TLTekster.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKasus_TLTekster.DockingControl = Nothing
        Me.cmdKasus_TLTekster.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKasus_TLTekster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKasus_TLTekster.Location = New System.Drawing.Point(552, 52)
        Me.cmdKasus_TLTekster.Name = "cmdKasus_TLTekster"
        Me.cmdKasus_TLTekster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKasus_TLTekster.Size = New System.Drawing.Size(137, 23)
        Me.cmdKasus_TLTekster.TabIndex = 284
        Me.cmdKasus_TLTekster.Text = "Hent &Tekster"
        Me.cmdKasus_TLTekster.UseVisualStyleBackColor = False
        '
        'cmdKasus_TilbakemeldF
        '
        Me.cmdKasus_TilbakemeldF.BackColor = System.Drawing.Color.Transparent
        Me.cmdKasus_TilbakemeldF.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKasus_TilbakemeldF.DockingControl = Nothing
        Me.cmdKasus_TilbakemeldF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKasus_TilbakemeldF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKasus_TilbakemeldF.Location = New System.Drawing.Point(552, 327)
        Me.cmdKasus_TilbakemeldF.Name = "cmdKasus_TilbakemeldF"
        Me.cmdKasus_TilbakemeldF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKasus_TilbakemeldF.Size = New System.Drawing.Size(137, 23)
        Me.cmdKasus_TilbakemeldF.TabIndex = 272
        Me.cmdKasus_TilbakemeldF.Text = "&Skriv Tilbakemelding"
        Me.cmdKasus_TilbakemeldF.UseVisualStyleBackColor = False
        '
        'cmdKasus_Tilbakemeld
        '
        Me.cmdKasus_Tilbakemeld.BackColor = System.Drawing.Color.Transparent
        Me.cmdKasus_Tilbakemeld.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKasus_Tilbakemeld.DockingControl = Nothing
        Me.cmdKasus_Tilbakemeld.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKasus_Tilbakemeld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKasus_Tilbakemeld.Location = New System.Drawing.Point(552, 148)
        Me.cmdKasus_Tilbakemeld.Name = "cmdKasus_Tilbakemeld"
        Me.cmdKasus_Tilbakemeld.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKasus_Tilbakemeld.Size = New System.Drawing.Size(137, 23)
        Me.cmdKasus_Tilbakemeld.TabIndex = 266
        Me.cmdKasus_Tilbakemeld.Text = "Skriv Tilbakemelding"
        Me.cmdKasus_Tilbakemeld.UseVisualStyleBackColor = False
        '
        'cmdKasus_Tekster
        '
        Me.cmdKasus_Tekster.BackColor = System.Drawing.Color.Transparent
        Me.cmdKasus_Tekster.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKasus_Tekster.DockingControl = Nothing
        Me.cmdKasus_Tekster.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKasus_Tekster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKasus_Tekster.Location = New System.Drawing.Point(552, 356)
        Me.cmdKasus_Tekster.Name = "cmdKasus_Tekster"
        Me.cmdKasus_Tekster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKasus_Tekster.Size = New System.Drawing.Size(137, 23)
        Me.cmdKasus_Tekster.TabIndex = 263
        Me.cmdKasus_Tekster.Text = "Hent &Tekster"
        Me.cmdKasus_Tekster.UseVisualStyleBackColor = False
        '
        'cmdOverfor
        '
        Me.cmdOverfor.BackColor = System.Drawing.Color.Transparent
        Me.cmdOverfor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOverfor.DockingControl = Nothing
        Me.cmdOverfor.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOverfor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOverfor.Location = New System.Drawing.Point(16, 393)
        Me.cmdOverfor.Name = "cmdOverfor"
        Me.cmdOverfor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOverfor.Size = New System.Drawing.Size(257, 23)
        Me.cmdOverfor.TabIndex = 267
        Me.cmdOverfor.Text = "Overfør fra Klinisk/Modell/Røntgen til diagnose"
        Me.cmdOverfor.UseVisualStyleBackColor = False
        '
        'cmdKasus_Standard
        '
        Me.cmdKasus_Standard.BackColor = System.Drawing.Color.Transparent
        Me.cmdKasus_Standard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKasus_Standard.DockingControl = Nothing
        Me.cmdKasus_Standard.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKasus_Standard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKasus_Standard.Location = New System.Drawing.Point(552, 84)
        Me.cmdKasus_Standard.Name = "cmdKasus_Standard"
        Me.cmdKasus_Standard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKasus_Standard.Size = New System.Drawing.Size(137, 23)
        Me.cmdKasus_Standard.TabIndex = 264
        Me.cmdKasus_Standard.Text = "Hent &Diagnose"
        Me.cmdKasus_Standard.UseVisualStyleBackColor = False
        '
        'cmdKasus_Analyse
        '
        Me.cmdKasus_Analyse.BackColor = System.Drawing.Color.Transparent
        Me.cmdKasus_Analyse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKasus_Analyse.DockingControl = Nothing
        Me.cmdKasus_Analyse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdKasus_Analyse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKasus_Analyse.Location = New System.Drawing.Point(552, 116)
        Me.cmdKasus_Analyse.Name = "cmdKasus_Analyse"
        Me.cmdKasus_Analyse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKasus_Analyse.Size = New System.Drawing.Size(137, 23)
        Me.cmdKasus_Analyse.TabIndex = 265
        Me.cmdKasus_Analyse.Text = "&Hent analysedata"
        Me.cmdKasus_Analyse.UseVisualStyleBackColor = False
        '
        '_cboDato_0
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboDato_0, True)
        Me._cboDato_0.BackColor = System.Drawing.SystemColors.Window
        Me._cboDato_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboDato_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboDato_0, OPUS.UI.General.FieldType.fcDescription)
        Me._cboDato_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboDato_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDato.SetIndex(Me._cboDato_0, CType(0, Short))
        Me._cboDato_0.IntegralHeight = False
        Me._cboDato_0.Location = New System.Drawing.Point(600, 19)
        Me.ErrorProvider.SetMaxSize(Me._cboDato_0, 0)
        Me.ErrorProvider.SetMinSize(Me._cboDato_0, 0)
        Me._cboDato_0.Name = "_cboDato_0"
        Me._cboDato_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboDato_0.Size = New System.Drawing.Size(89, 22)
        Me._cboDato_0.TabIndex = 262
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me._txtKasus_1)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 3)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(537, 193)
        Me.Frame2.TabIndex = 270
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Diagnose/tilbakemelding"
        '
        '_txtKasus_1
        '
        Me._txtKasus_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtKasus_1, True)
        Me._txtKasus_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtKasus_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtKasus_1, OPUS.UI.General.FieldType.fcDescription)
        Me._txtKasus_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtKasus_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKasus.SetIndex(Me._txtKasus_1, CType(1, Short))
        Me._txtKasus_1.Location = New System.Drawing.Point(8, 16)
        Me._txtKasus_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtKasus_1, 0)
        Me.ErrorProvider.SetMinSize(Me._txtKasus_1, 0)
        Me._txtKasus_1.Multiline = True
        Me._txtKasus_1.Name = "_txtKasus_1"
        Me._txtKasus_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtKasus_1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._txtKasus_1.Size = New System.Drawing.Size(521, 169)
        Me._txtKasus_1.TabIndex = 260
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me._txtKasus_0)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 202)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(537, 185)
        Me.Frame1.TabIndex = 269
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Tilbakemelding til foresatte"
        '
        '_txtKasus_0
        '
        Me._txtKasus_0.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtKasus_0, True)
        Me._txtKasus_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtKasus_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtKasus_0, OPUS.UI.General.FieldType.fcDescription)
        Me._txtKasus_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtKasus_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKasus.SetIndex(Me._txtKasus_0, CType(0, Short))
        Me._txtKasus_0.Location = New System.Drawing.Point(8, 16)
        Me._txtKasus_0.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtKasus_0, 0)
        Me.ErrorProvider.SetMinSize(Me._txtKasus_0, 0)
        Me._txtKasus_0.Multiline = True
        Me._txtKasus_0.Name = "_txtKasus_0"
        Me._txtKasus_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtKasus_0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._txtKasus_0.Size = New System.Drawing.Size(521, 161)
        Me._txtKasus_0.TabIndex = 261
        '
        'Label1
        '
        Me.Label1.BorderColor = System.Drawing.Color.Black
        Me.Label1.BorderWidth = 1
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(557, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(41, 17)
        Me.Label1.TabIndex = 271
        Me.Label1.Text = "Dato"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_ssTab_TabPage1
        '
        Me._ssTab_TabPage1.Controls.Add(Me._cboDato_1)
        Me._ssTab_TabPage1.Controls.Add(Me.Frame15)
        Me._ssTab_TabPage1.Controls.Add(Me.Frame14)
        Me._ssTab_TabPage1.Controls.Add(Me.cmdKlinisk1_HentTekst)
        Me._ssTab_TabPage1.Controls.Add(Me.Label56)
        Me._ssTab_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._ssTab_TabPage1.Name = "_ssTab_TabPage1"
        Me._ssTab_TabPage1.Size = New System.Drawing.Size(954, 441)
        Me._ssTab_TabPage1.TabIndex = 1
        Me._ssTab_TabPage1.Text = "Kliniske funn 1"
        Me._ssTab_TabPage1.UseVisualStyleBackColor = True
        '
        '_cboDato_1
        '
        Me.ErrorProvider.SetAllowEmpty(Me._cboDato_1, True)
        Me._cboDato_1.BackColor = System.Drawing.SystemColors.Window
        Me._cboDato_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cboDato_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me._cboDato_1, OPUS.UI.General.FieldType.fcDescription)
        Me._cboDato_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cboDato_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDato.SetIndex(Me._cboDato_1, CType(1, Short))
        Me._cboDato_1.IntegralHeight = False
        Me._cboDato_1.Location = New System.Drawing.Point(600, 19)
        Me.ErrorProvider.SetMaxSize(Me._cboDato_1, 0)
        Me.ErrorProvider.SetMinSize(Me._cboDato_1, 0)
        Me._cboDato_1.Name = "_cboDato_1"
        Me._cboDato_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cboDato_1.Size = New System.Drawing.Size(89, 22)
        Me._cboDato_1.TabIndex = 280
        '
        'Frame15
        '
        Me.Frame15.Controls.Add(Me._chkKlinisk_Ovf_17)
        Me.Frame15.Controls.Add(Me._txtKlinisk1_0)
        Me.Frame15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame15.Location = New System.Drawing.Point(8, 202)
        Me.Frame15.Name = "Frame15"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
        Me.InitializeComponentPart8()
        Me.InitializeComponentPart9()
    End Sub
#End Region

End Class
