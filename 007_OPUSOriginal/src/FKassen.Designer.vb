Partial Class FKassen
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkUtskrift = New OPUS.UI.General.OpusCheckBox()
        Me.cmdClose = New OPUS.UI.General.OpusButton()
        Me.cmdDebiter = New OPUS.UI.General.OpusButton()
        Me.Frame12 = New OPUS.UI.General.OpusGroupBox()
        Me.cboFordelning = New OPUS.UI.General.OpusComboBox()
        Me.Frame13 = New OPUS.UI.General.OpusGroupBox()
        Me._optTVRType_1 = New OPUS.UI.General.OpusRadioButton()
        Me._optTVRType_0 = New OPUS.UI.General.OpusRadioButton()
        Me.SSTab = New OPUS.UI.General.OpusTabControl()
        Me.__SSTab1_1_TabPage0 = New System.Windows.Forms.TabPage()
        Me._Frame1_1 = New OPUS.UI.General.OpusGroupBox()
        Me._Frame4_1 = New OPUS.UI.General.OpusGroupBox()
        Me.lblClinicNoData = New OPUS.UI.General.OpusTextBox()
        Me.lblLevNoData = New OPUS.UI.General.OpusTextBox()
        Me._tSkattOrg_1 = New OPUS.UI.General.OpusTextBox()
        Me._tchkSkattOrg_1 = New OPUS.UI.General.OpusCheckBox()
        Me.txtBehandlandeTL_Hy = New OPUS.UI.General.OpusTextBox()
        Me._tNavn_1 = New OPUS.UI.General.OpusTextBox()
        Me._tAdr1_1 = New OPUS.UI.General.OpusTextBox()
        Me._tPost_1 = New OPUS.UI.General.OpusTextBox()
        Me._tSted_1 = New OPUS.UI.General.OpusTextBox()
        Me.lblClinicNo = New OPUS.UI.General.OpusLabel()
        Me.lblLevNo = New OPUS.UI.General.OpusLabel()
        Me.Label31 = New OPUS.UI.General.OpusLabel()
        Me._Frame6_1 = New OPUS.UI.General.OpusGroupBox()
        Me.cboEnd = New OPUS.UI.General.OpusDateTimePicker()
        Me.cboFHPNo = New OPUS.UI.General.OpusComboBox()
        Me._chkRem_3 = New OPUS.UI.General.OpusCheckBox()
        Me._chkRem_2 = New OPUS.UI.General.OpusCheckBox()
        Me._pRem_text_1 = New OPUS.UI.General.OpusTextBox()
        Me._chkGeneral_2 = New OPUS.UI.General.OpusCheckBox()
        Me._chkGeneral_1 = New OPUS.UI.General.OpusCheckBox()
        Me._chkGeneral_0 = New OPUS.UI.General.OpusCheckBox()
        Me._txtAb_1 = New OPUS.UI.General.OpusTextBox()
        Me._txtAb_0 = New OPUS.UI.General.OpusTextBox()
        Me._chkEUESS_1 = New OPUS.UI.General.OpusCheckBox()
        Me._chkKonvPas_1 = New OPUS.UI.General.OpusCheckBox()
        Me._chkForProv_1 = New OPUS.UI.General.OpusCheckBox()
        Me.txtInKarens = New OPUS.UI.General.OpusTextBox()
        Me.txtSenasteRaknDatum = New OPUS.UI.General.OpusTextBox()
        Me.cboStart = New OPUS.UI.General.OpusDateTimePicker()
        Me._Label6_1 = New OPUS.UI.General.OpusLabel()
        Me.lblFHPNo = New OPUS.UI.General.OpusLabel()
        Me._lblAb_1 = New OPUS.UI.General.OpusLabel()
        Me._lblAb_0 = New OPUS.UI.General.OpusLabel()
        Me._Label3_1 = New OPUS.UI.General.OpusLabel()
        Me._Label5_1 = New OPUS.UI.General.OpusLabel()
        Me._Line1_1 = New OPUS.UI.General.OpusLabel()
        Me._Line2_1 = New OPUS.UI.General.OpusLabel()
        Me.Label39 = New OPUS.UI.General.OpusLabel()
        Me.Label40 = New OPUS.UI.General.OpusLabel()
        Me._Frame5_1 = New OPUS.UI.General.OpusGroupBox()
        Me._pNavn_1 = New OPUS.UI.General.OpusTextBox()
        Me._pPersonnr_1 = New OPUS.UI.General.OpusTextBox()
        Me._pFKLand_1 = New OPUS.UI.General.OpusTextBox()
        Me._Label7_1 = New OPUS.UI.General.OpusLabel()
        Me._Label8_1 = New OPUS.UI.General.OpusLabel()
        Me.__SSTab1_1_TabPage1 = New System.Windows.Forms.TabPage()
        Me._Frame2_1 = New OPUS.UI.General.OpusGroupBox()
        Me._Frame8_1 = New OPUS.UI.General.OpusGroupBox()
        Me._Text28_1 = New OPUS.UI.General.OpusTextBox()
        Me._dOpplysninger_1 = New OPUS.UI.General.OpusTextBox()
        Me._Frame9_1 = New OPUS.UI.General.OpusGroupBox()
        Me._P_0 = New OPUS.UI.General.OpusTextBox()
        Me._P_1 = New OPUS.UI.General.OpusTextBox()
        Me._P_2 = New OPUS.UI.General.OpusTextBox()
        Me._P_3 = New OPUS.UI.General.OpusTextBox()
        Me._FK1_0 = New OPUS.UI.General.OpusTextBox()
        Me._FK2_0 = New OPUS.UI.General.OpusTextBox()
        Me._FK2_1 = New OPUS.UI.General.OpusTextBox()
        Me._FK2_2 = New OPUS.UI.General.OpusTextBox()
        Me._FK2_3 = New OPUS.UI.General.OpusTextBox()
        Me._FK2_4 = New OPUS.UI.General.OpusTextBox()
        Me._Label10_2 = New OPUS.UI.General.OpusLabel()
        Me._Label12_1 = New OPUS.UI.General.OpusLabel()
        Me._Label13_1 = New OPUS.UI.General.OpusLabel()
        Me._Label34_1 = New OPUS.UI.General.OpusLabel()
        Me._Label2_1 = New OPUS.UI.General.OpusLabel()
        Me._Label9_1 = New OPUS.UI.General.OpusLabel()
        Me._Label10_1 = New OPUS.UI.General.OpusLabel()
        Me._Label11_1 = New OPUS.UI.General.OpusLabel()
        Me._Label15_1 = New OPUS.UI.General.OpusLabel()
        Me._Label16_1 = New OPUS.UI.General.OpusLabel()
        Me._Label17_1 = New OPUS.UI.General.OpusLabel()
        Me._Label18_1 = New OPUS.UI.General.OpusLabel()
        Me._Label35_1 = New OPUS.UI.General.OpusLabel()
        Me.Label41 = New OPUS.UI.General.OpusLabel()
        Me._Label14_1 = New OPUS.UI.General.OpusLabel()
        Me._Frame7_1 = New OPUS.UI.General.OpusGroupBox()
        Me.ddDBGrid99 = New System.Windows.Forms.DataGridView()
        Me.__SSTab1_1_TabPage2 = New System.Windows.Forms.TabPage()
        Me._Frame11_1 = New OPUS.UI.General.OpusGroupBox()
        Me.newDBGrid99 = New System.Windows.Forms.DataGridView()
        Me._lblDelBetSum_1 = New OPUS.UI.General.OpusLabel()
        Me._Label37_1 = New OPUS.UI.General.OpusLabel()
        Me._Label36_1 = New OPUS.UI.General.OpusLabel()
        Me._lblBelopSum_1 = New OPUS.UI.General.OpusLabel()
        Me._lblArvodeSum_1 = New OPUS.UI.General.OpusLabel()
        Me._lblArvode_1 = New OPUS.UI.General.OpusLabel()
        Me._lblFKarvodeSum_1 = New OPUS.UI.General.OpusLabel()
        Me._lblFKArvode_1 = New OPUS.UI.General.OpusLabel()
        Me.__SSTab1_0_TabPage0 = New System.Windows.Forms.TabPage()
        Me._Frame1_0 = New OPUS.UI.General.OpusGroupBox()
        Me._Frame5_0 = New OPUS.UI.General.OpusGroupBox()
        Me._pFKLand_0 = New OPUS.UI.General.OpusTextBox()
        Me._pPersonnr_0 = New OPUS.UI.General.OpusTextBox()
        Me._pSted_0 = New OPUS.UI.General.OpusTextBox()
        Me._pPost_0 = New OPUS.UI.General.OpusTextBox()
        Me._pAdr2_0 = New OPUS.UI.General.OpusTextBox()
        Me._pAdr1_0 = New OPUS.UI.General.OpusTextBox()
        Me._pNavn_0 = New OPUS.UI.General.OpusTextBox()
        Me._Label8_0 = New OPUS.UI.General.OpusLabel()
        Me._Label7_0 = New OPUS.UI.General.OpusLabel()
        Me._Frame6_0 = New OPUS.UI.General.OpusGroupBox()
        Me._chkRem_1 = New OPUS.UI.General.OpusCheckBox()
        Me._chkRem_0 = New OPUS.UI.General.OpusCheckBox()
        Me._chkPar9_0 = New OPUS.UI.General.OpusCheckBox()
        Me._chkForProv_0 = New OPUS.UI.General.OpusCheckBox()
        Me._chkKonvPas_0 = New OPUS.UI.General.OpusCheckBox()
        Me._chkEUESS_0 = New OPUS.UI.General.OpusCheckBox()
        Me._pRem_text_0 = New OPUS.UI.General.OpusTextBox()
        Me._Behl_Stopp_0 = New OPUS.UI.General.OpusTextBox()
        Me._Behl_Start_0 = New OPUS.UI.General.OpusTextBox()
        Me._F_Provad_0 = New OPUS.UI.General.OpusTextBox()
        Me._All_belop_5 = New OPUS.UI.General.OpusTextBox()
        Me._All_mnd_5 = New OPUS.UI.General.OpusTextBox()
        Me._All_belop_4 = New OPUS.UI.General.OpusTextBox()
        Me._All_mnd_4 = New OPUS.UI.General.OpusTextBox()
        Me._All_belop_3 = New OPUS.UI.General.OpusTextBox()
        Me._All_mnd_3 = New OPUS.UI.General.OpusTextBox()
        Me._All_belop_2 = New OPUS.UI.General.OpusTextBox()
        Me._All_mnd_2 = New OPUS.UI.General.OpusTextBox()
        Me._All_belop_1 = New OPUS.UI.General.OpusTextBox()
        Me._All_mnd_1 = New OPUS.UI.General.OpusTextBox()
        Me._All_belop_0 = New OPUS.UI.General.OpusTextBox()
        Me._All_mnd_0 = New OPUS.UI.General.OpusTextBox()
        Me._SSPanel1_0 = New OPUS.UI.General.OpusButton()
        Me._SSPanel2_0 = New OPUS.UI.General.OpusButton()
        Me._SSPanel3_0 = New OPUS.UI.General.OpusButton()
        Me._SSPanel4_0 = New OPUS.UI.General.OpusButton()
        Me._SSPanel5_0 = New OPUS.UI.General.OpusButton()
        Me._Line2_0 = New OPUS.UI.General.OpusLabel()
        Me._Line1_0 = New OPUS.UI.General.OpusLabel()
        Me._Label6_0 = New OPUS.UI.General.OpusLabel()
        Me._Label5_0 = New OPUS.UI.General.OpusLabel()
        Me._Label4_0 = New OPUS.UI.General.OpusLabel()
        Me._Label3_0 = New OPUS.UI.General.OpusLabel()
        Me._All_Sum_0 = New OPUS.UI.General.OpusLabel()
        Me._Label1_0 = New OPUS.UI.General.OpusLabel()
        Me._Frame4_0 = New OPUS.UI.General.OpusGroupBox()
        Me._tSkattOrg_0 = New OPUS.UI.General.OpusTextBox()
        Me._tchkSkattOrg_0 = New OPUS.UI.General.OpusCheckBox()
        Me._tchkSpesialist_0 = New OPUS.UI.General.OpusCheckBox()
        Me._tSted_0 = New OPUS.UI.General.OpusTextBox()
        Me._tPost_0 = New OPUS.UI.General.OpusTextBox()
        Me._tAdr2_0 = New OPUS.UI.General.OpusTextBox()
        Me._tAdr1_0 = New OPUS.UI.General.OpusTextBox()
        Me._tNavn_0 = New OPUS.UI.General.OpusTextBox()
        Me.__SSTab1_0_TabPage1 = New System.Windows.Forms.TabPage()
        Me._Frame2_0 = New OPUS.UI.General.OpusGroupBox()
        Me._Frame7_0 = New OPUS.UI.General.OpusGroupBox()
        Me._Frame9_0 = New OPUS.UI.General.OpusGroupBox()
        Me._dAnt_Summa_3 = New OPUS.UI.General.OpusTextBox()
        Me._dAntall_Belop_3 = New OPUS.UI.General.OpusTextBox()
        Me._dAntall_3 = New OPUS.UI.General.OpusTextBox()
        Me._dAnt_Total_2 = New OPUS.UI.General.OpusTextBox()
        Me._dAnt_Total_1 = New OPUS.UI.General.OpusTextBox()
        Me._dAnt_Total_0 = New OPUS.UI.General.OpusTextBox()
        Me._dAnt_Summa_2 = New OPUS.UI.General.OpusTextBox()
        Me._dAnt_Summa_1 = New OPUS.UI.General.OpusTextBox()
        Me._dAnt_Summa_0 = New OPUS.UI.General.OpusTextBox()
        Me._dAntall_Belop_2 = New OPUS.UI.General.OpusTextBox()
        Me._dAntall_Belop_1 = New OPUS.UI.General.OpusTextBox()
        Me._dAntall_Belop_0 = New OPUS.UI.General.OpusTextBox()
        Me._dAntall_2 = New OPUS.UI.General.OpusTextBox()
        Me._dAntall_1 = New OPUS.UI.General.OpusTextBox()
        Me._dAntall_0 = New OPUS.UI.General.OpusTextBox()
        Me._Label35_0 = New OPUS.UI.General.OpusLabel()
        Me._Label34_0 = New OPUS.UI.General.OpusLabel()
        Me._Label2_0 = New OPUS.UI.General.OpusLabel()
        Me._Label21_0 = New OPUS.UI.General.OpusLabel()
        Me.Label20 = New OPUS.UI.General.OpusLabel()
        Me._Label19_0 = New OPUS.UI.General.OpusLabel()
        Me._Label18_0 = New OPUS.UI.General.OpusLabel()
        Me._Label17_0 = New OPUS.UI.General.OpusLabel()
        Me._Label16_0 = New OPUS.UI.General.OpusLabel()
        Me._Label15_0 = New OPUS.UI.General.OpusLabel()
        Me._Label14_0 = New OPUS.UI.General.OpusLabel()
        Me._Label13_0 = New OPUS.UI.General.OpusLabel()
        Me._Label12_0 = New OPUS.UI.General.OpusLabel()
        Me._Label11_0 = New OPUS.UI.General.OpusLabel()
        Me._Label10_0 = New OPUS.UI.General.OpusLabel()
        Me._Label9_0 = New OPUS.UI.General.OpusLabel()
        Me._Frame8_0 = New OPUS.UI.General.OpusGroupBox()
        Me._dOpplysninger_0 = New OPUS.UI.General.OpusTextBox()
        Me._Text28_0 = New OPUS.UI.General.OpusTextBox()
        Me.__SSTab1_0_TabPage2 = New System.Windows.Forms.TabPage()
        Me._Frame3_0 = New OPUS.UI.General.OpusGroupBox()
        Me.Frame10 = New OPUS.UI.General.OpusGroupBox()
        Me._t_Total_3 = New OPUS.UI.General.OpusTextBox()
        Me._p_Total_7 = New OPUS.UI.General.OpusTextBox()
        Me._p_Total_6 = New OPUS.UI.General.OpusTextBox()
        Me._t_Total_2 = New OPUS.UI.General.OpusTextBox()
        Me._p_Total_5 = New OPUS.UI.General.OpusTextBox()
        Me._p_Total_4 = New OPUS.UI.General.OpusTextBox()
        Me._p_Total_3 = New OPUS.UI.General.OpusTextBox()
        Me._t_Total_1 = New OPUS.UI.General.OpusTextBox()
        Me._p_Total_2 = New OPUS.UI.General.OpusTextBox()
        Me._p_Total_1 = New OPUS.UI.General.OpusTextBox()
        Me._p_Total_0 = New OPUS.UI.General.OpusTextBox()
        Me._t_Total_0 = New OPUS.UI.General.OpusTextBox()
        Me.Label33 = New OPUS.UI.General.OpusLabel()
        Me.Label32 = New OPUS.UI.General.OpusLabel()
        Me.Label30 = New OPUS.UI.General.OpusLabel()
        Me.Label29 = New OPUS.UI.General.OpusLabel()
        Me.Label28 = New OPUS.UI.General.OpusLabel()
        Me.Label27 = New OPUS.UI.General.OpusLabel()
        Me.Label26 = New OPUS.UI.General.OpusLabel()
        Me.Label25 = New OPUS.UI.General.OpusLabel()
        Me.Label24 = New OPUS.UI.General.OpusLabel()
        Me.Label23 = New OPUS.UI.General.OpusLabel()
        Me.Label22 = New OPUS.UI.General.OpusLabel()
        Me.__SSTab1_0_TabPage3 = New System.Windows.Forms.TabPage()
        Me._Frame11_0 = New OPUS.UI.General.OpusGroupBox()
        Me._lblDelBetSum_0 = New OPUS.UI.General.OpusLabel()
        Me._Label37_0 = New OPUS.UI.General.OpusLabel()
        Me._Label36_0 = New OPUS.UI.General.OpusLabel()
        Me._lblBelopSum_0 = New OPUS.UI.General.OpusLabel()
        Me._lblArvodeSum_0 = New OPUS.UI.General.OpusLabel()
        Me._lblArvode_0 = New OPUS.UI.General.OpusLabel()
        Me._lblFKarvodeSum_0 = New OPUS.UI.General.OpusLabel()
        Me._lblFKArvode_0 = New OPUS.UI.General.OpusLabel()
        Me.All_Sum = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.All_belop = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.All_mnd = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Behl_Start = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Behl_Stopp = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.FK1 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.FK2 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.F_Provad = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Line1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Line2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.P = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.Text28 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.chkEUESS = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkForProv = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkGeneral = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkKonvPas = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkPar9 = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkRem = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.dAnt_Summa = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.dAnt_Total = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.dAntall = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.dAntall_Belop = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.dOpplysninger = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.lblAb = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblArvode = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblArvodeSum = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblBelopSum = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblDelBetSum = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblFKArvode = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblFKarvodeSum = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.optTVRType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.pAdr1 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.pAdr2 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.pFKLand = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.pNavn = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.pPersonnr = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.pPost = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.pRem_text = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.pSted = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.p_Total = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.tAdr1 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.tAdr2 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.tNavn = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.tPost = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.tSkattOrg = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.tSted = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.t_Total = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.tchkSkattOrg = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.tchkSpesialist = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.txtAb = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.colBUCDatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAtgnr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBeskrivning = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTand = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMinuter = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colArvode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDatum2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBeskrivning2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colArvode2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colID2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame12.SuspendLayout()
        Me.Frame13.SuspendLayout()
        Me.SSTab.SuspendLayout()
        Me.__SSTab1_1_TabPage0.SuspendLayout()
        Me._Frame1_1.SuspendLayout()
        Me._Frame4_1.SuspendLayout()
        Me._Frame6_1.SuspendLayout()
        Me._Frame5_1.SuspendLayout()
        Me.__SSTab1_1_TabPage1.SuspendLayout()
        Me._Frame2_1.SuspendLayout()
        Me._Frame8_1.SuspendLayout()
        Me._Frame9_1.SuspendLayout()
        Me._Frame7_1.SuspendLayout()
        CType(Me.ddDBGrid99, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.__SSTab1_1_TabPage2.SuspendLayout()
        Me._Frame11_1.SuspendLayout()
        CType(Me.newDBGrid99, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Frame1_0.SuspendLayout()
        Me._Frame5_0.SuspendLayout()
        Me._Frame6_0.SuspendLayout()
        Me._Frame4_0.SuspendLayout()
        Me.__SSTab1_0_TabPage1.SuspendLayout()
        Me._Frame2_0.SuspendLayout()
        Me._Frame9_0.SuspendLayout()
        Me._Frame8_0.SuspendLayout()
        Me.__SSTab1_0_TabPage2.SuspendLayout()
        Me._Frame3_0.SuspendLayout()
        Me.Frame10.SuspendLayout()
        Me.__SSTab1_0_TabPage3.SuspendLayout()
        Me._Frame11_0.SuspendLayout()
        CType(Me.All_Sum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.All_belop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.All_mnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Behl_Start, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Behl_Stopp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FK1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FK2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F_Provad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Line2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEUESS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkForProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkKonvPas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPar9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dAnt_Summa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dAnt_Total, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dAntall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dAntall_Belop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dOpplysninger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblArvode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblArvodeSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBelopSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDelBetSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFKArvode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFKarvodeSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optTVRType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pFKLand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pPersonnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pRem_text, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p_Total, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tSkattOrg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.t_Total, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tchkSkattOrg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tchkSpesialist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkUtskrift
        '
        Me.chkUtskrift.Checked = True
        Me.chkUtskrift.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUtskrift.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUtskrift.DockingControl = Nothing
        Me.chkUtskrift.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUtskrift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUtskrift.Location = New System.Drawing.Point(466, 453)
        Me.chkUtskrift.Name = "chkUtskrift"
        Me.chkUtskrift.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUtskrift.Size = New System.Drawing.Size(81, 17)
        Me.chkUtskrift.TabIndex = 199
        Me.chkUtskrift.Text = "Utskrift"
        Me.chkUtskrift.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.Color.Transparent
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdClose, OPUS.Main.Entity.None)
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(612, 476)
        Me.cmdClose.Name = "cmdClose"
        Me.PermissionProvider.SetPermission(Me.cmdClose, OPUS.Main.Permission.None)
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 124
        Me.cmdClose.Text = "&Avbryt"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdDebiter
        '
        Me.cmdDebiter.BackColor = System.Drawing.Color.Transparent
        Me.cmdDebiter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDebiter.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdDebiter, OPUS.Main.Entity.None)
        Me.cmdDebiter.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDebiter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDebiter.Location = New System.Drawing.Point(466, 476)
        Me.cmdDebiter.Name = "cmdDebiter"
        Me.PermissionProvider.SetPermission(Me.cmdDebiter, OPUS.Main.Permission.None)
        Me.cmdDebiter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDebiter.Size = New System.Drawing.Size(140, 23)
        Me.cmdDebiter.TabIndex = 56
        Me.cmdDebiter.Text = "Debitera Fk - Skriv ut TVR"
        Me.cmdDebiter.UseVisualStyleBackColor = False
        '
        'Frame12
        '
        Me.Frame12.Controls.Add(Me.cboFordelning)
        Me.Frame12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame12.Location = New System.Drawing.Point(169, 461)
        Me.Frame12.Name = "Frame12"
        Me.Frame12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame12.Size = New System.Drawing.Size(300, 41)
        Me.Frame12.TabIndex = 130
        Me.Frame12.TabStop = False
        Me.Frame12.Text = "Fördelning"
        '
        'cboFordelning
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboFordelning, True)
        Me.cboFordelning.BackColor = System.Drawing.SystemColors.Window
        Me.cboFordelning.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFordelning.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboFordelning, OPUS.UI.General.FieldType.DEFAULT)
        Me.cboFordelning.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFordelning.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFordelning.Location = New System.Drawing.Point(8, 16)
        Me.ErrorProvider.SetMaxSize(Me.cboFordelning, 0)
        Me.ErrorProvider.SetMinSize(Me.cboFordelning, 0)
        Me.cboFordelning.Name = "cboFordelning"
        Me.cboFordelning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFordelning.Size = New System.Drawing.Size(281, 22)
        Me.cboFordelning.TabIndex = 202
        '
        'Frame13
        '
        Me.Frame13.Controls.Add(Me._optTVRType_1)
        Me.Frame13.Controls.Add(Me._optTVRType_0)
        Me.Frame13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame13.Location = New System.Drawing.Point(4, 461)
        Me.Frame13.Name = "Frame13"
        Me.Frame13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame13.Size = New System.Drawing.Size(161, 41)
        Me.Frame13.TabIndex = 131
        Me.Frame13.TabStop = False
        Me.Frame13.Text = "Typ"
        '
        '_optTVRType_1
        '
        Me._optTVRType_1.BackColor = System.Drawing.Color.Transparent
        Me._optTVRType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTVRType_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optTVRType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTVRType.SetIndex(Me._optTVRType_1, CType(1, Short))
        Me._optTVRType_1.Location = New System.Drawing.Point(80, 16)
        Me._optTVRType_1.Name = "_optTVRType_1"
        Me._optTVRType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTVRType_1.Size = New System.Drawing.Size(78, 17)
        Me._optTVRType_1.TabIndex = 133
        Me._optTVRType_1.TabStop = True
        Me._optTVRType_1.Text = "Sluträkning"
        Me._optTVRType_1.UseVisualStyleBackColor = False
        '
        '_optTVRType_0
        '
        Me._optTVRType_0.BackColor = System.Drawing.Color.Transparent
        Me._optTVRType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTVRType_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optTVRType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTVRType.SetIndex(Me._optTVRType_0, CType(0, Short))
        Me._optTVRType_0.Location = New System.Drawing.Point(8, 16)
        Me._optTVRType_0.Name = "_optTVRType_0"
        Me._optTVRType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTVRType_0.Size = New System.Drawing.Size(81, 17)
        Me._optTVRType_0.TabIndex = 132
        Me._optTVRType_0.TabStop = True
        Me._optTVRType_0.Text = "Delräkning"
        Me._optTVRType_0.UseVisualStyleBackColor = False
        '
        'SSTab
        '
        Me.SSTab.Controls.Add(Me.__SSTab1_1_TabPage0)
        Me.SSTab.Controls.Add(Me.__SSTab1_1_TabPage1)
        Me.SSTab.Controls.Add(Me.__SSTab1_1_TabPage2)
        Me.SSTab.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab.Location = New System.Drawing.Point(4, 3)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.Size = New System.Drawing.Size(691, 433)
        Me.SSTab.TabIndex = 134
        '
        '__SSTab1_1_TabPage0
        '
        Me.__SSTab1_1_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me.__SSTab1_1_TabPage0.Controls.Add(Me._Frame1_1)
        Me.__SSTab1_1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.__SSTab1_1_TabPage0.Name = "__SSTab1_1_TabPage0"
        Me.__SSTab1_1_TabPage0.Size = New System.Drawing.Size(683, 407)
        Me.__SSTab1_1_TabPage0.TabIndex = 0
        Me.__SSTab1_1_TabPage0.Text = "Allmänna uppgifter"
        Me.__SSTab1_1_TabPage0.UseVisualStyleBackColor = True
        '
        '_Frame1_1
        '
        Me._Frame1_1.Controls.Add(Me._Frame4_1)
        Me._Frame1_1.Controls.Add(Me._Frame6_1)
        Me._Frame1_1.Controls.Add(Me._Frame5_1)
        Me._Frame1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame1_1.Location = New System.Drawing.Point(8, 5)
        Me._Frame1_1.Name = "_Frame1_1"
        Me._Frame1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_1.Size = New System.Drawing.Size(673, 401)
        Me._Frame1_1.TabIndex = 135
        Me._Frame1_1.TabStop = False
        '
        '_Frame4_1
        '
        Me._Frame4_1.Controls.Add(Me.lblClinicNoData)
        Me._Frame4_1.Controls.Add(Me.lblLevNoData)
        Me._Frame4_1.Controls.Add(Me._tSkattOrg_1)
        Me._Frame4_1.Controls.Add(Me._tchkSkattOrg_1)
        Me._Frame4_1.Controls.Add(Me.txtBehandlandeTL_Hy)
        Me._Frame4_1.Controls.Add(Me._tNavn_1)
        Me._Frame4_1.Controls.Add(Me._tAdr1_1)
        Me._Frame4_1.Controls.Add(Me._tPost_1)
        Me._Frame4_1.Controls.Add(Me._tSted_1)
        Me._Frame4_1.Controls.Add(Me.lblClinicNo)
        Me._Frame4_1.Controls.Add(Me.lblLevNo)
        Me._Frame4_1.Controls.Add(Me.Label31)
        Me._Frame4_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Frame4_1.Location = New System.Drawing.Point(8, 8)
        Me._Frame4_1.Name = "_Frame4_1"
        Me._Frame4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame4_1.Size = New System.Drawing.Size(345, 177)
        Me._Frame4_1.TabIndex = 153
        Me._Frame4_1.TabStop = False
        Me._Frame4_1.Text = "Vårdgivare"
        '
        'lblClinicNoData
        '
        Me.lblClinicNoData.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.lblClinicNoData, True)
        Me.lblClinicNoData.BackColor = System.Drawing.SystemColors.Control
        Me.lblClinicNoData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.lblClinicNoData, OPUS.UI.General.FieldType.DEFAULT)
        Me.lblClinicNoData.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClinicNoData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblClinicNoData.Location = New System.Drawing.Point(180, 150)
        Me.lblClinicNoData.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.lblClinicNoData, 0)
        Me.ErrorProvider.SetMinSize(Me.lblClinicNoData, 0)
        Me.lblClinicNoData.Name = "lblClinicNoData"
        Me.lblClinicNoData.ReadOnly = True
        Me.lblClinicNoData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblClinicNoData.Size = New System.Drawing.Size(157, 20)
        Me.lblClinicNoData.TabIndex = 221
        '
        'lblLevNoData
        '
        Me.lblLevNoData.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.lblLevNoData, True)
        Me.lblLevNoData.BackColor = System.Drawing.SystemColors.Control
        Me.lblLevNoData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.lblLevNoData, OPUS.UI.General.FieldType.DEFAULT)
        Me.lblLevNoData.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevNoData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLevNoData.Location = New System.Drawing.Point(8, 150)
        Me.lblLevNoData.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.lblLevNoData, 0)
        Me.ErrorProvider.SetMinSize(Me.lblLevNoData, 0)
        Me.lblLevNoData.Name = "lblLevNoData"
        Me.lblLevNoData.ReadOnly = True
        Me.lblLevNoData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevNoData.Size = New System.Drawing.Size(157, 20)
        Me.lblLevNoData.TabIndex = 219
        '
        '_tSkattOrg_1
        '
        Me._tSkattOrg_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._tSkattOrg_1, True)
        Me._tSkattOrg_1.BackColor = System.Drawing.SystemColors.Control
        Me._tSkattOrg_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._tSkattOrg_1, OPUS.UI.General.FieldType.DEFAULT)
        Me._tSkattOrg_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._tSkattOrg_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tSkattOrg.SetIndex(Me._tSkattOrg_1, CType(1, Short))
        Me._tSkattOrg_1.Location = New System.Drawing.Point(104, 89)
        Me._tSkattOrg_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._tSkattOrg_1, 0)
        Me.ErrorProvider.SetMinSize(Me._tSkattOrg_1, 0)
        Me._tSkattOrg_1.Name = "_tSkattOrg_1"
        Me._tSkattOrg_1.ReadOnly = True
        Me._tSkattOrg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tSkattOrg_1.Size = New System.Drawing.Size(234, 20)
        Me._tSkattOrg_1.TabIndex = 217
        '
        '_tchkSkattOrg_1
        '
        Me._tchkSkattOrg_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._tchkSkattOrg_1.DockingControl = Nothing
        Me._tchkSkattOrg_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._tchkSkattOrg_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tchkSkattOrg.SetIndex(Me._tchkSkattOrg_1, CType(1, Short))
        Me._tchkSkattOrg_1.Location = New System.Drawing.Point(8, 88)
        Me._tchkSkattOrg_1.Name = "_tchkSkattOrg_1"
        Me._tchkSkattOrg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tchkSkattOrg_1.Size = New System.Drawing.Size(95, 24)
        Me._tchkSkattOrg_1.TabIndex = 216
        Me._tchkSkattOrg_1.Text = "F. skatt, org nr"
        Me._tchkSkattOrg_1.UseVisualStyleBackColor = False
        '
        'txtBehandlandeTL_Hy
        '
        Me.txtBehandlandeTL_Hy.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtBehandlandeTL_Hy, True)
        Me.txtBehandlandeTL_Hy.BackColor = System.Drawing.SystemColors.Control
        Me.txtBehandlandeTL_Hy.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtBehandlandeTL_Hy, OPUS.UI.General.FieldType.DEFAULT)
        Me.txtBehandlandeTL_Hy.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBehandlandeTL_Hy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBehandlandeTL_Hy.Location = New System.Drawing.Point(104, 112)
        Me.txtBehandlandeTL_Hy.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtBehandlandeTL_Hy, 0)
        Me.ErrorProvider.SetMinSize(Me.txtBehandlandeTL_Hy, 0)
        Me.txtBehandlandeTL_Hy.Name = "txtBehandlandeTL_Hy"
        Me.txtBehandlandeTL_Hy.ReadOnly = True
        Me.txtBehandlandeTL_Hy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBehandlandeTL_Hy.Size = New System.Drawing.Size(234, 20)
        Me.txtBehandlandeTL_Hy.TabIndex = 215
        '
        '_tNavn_1
        '
        Me._tNavn_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._tNavn_1, True)
        Me._tNavn_1.BackColor = System.Drawing.SystemColors.Control
        Me._tNavn_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._tNavn_1, OPUS.UI.General.FieldType.DEFAULT)
        Me._tNavn_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._tNavn_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tNavn.SetIndex(Me._tNavn_1, CType(1, Short))
        Me._tNavn_1.Location = New System.Drawing.Point(8, 16)
        Me._tNavn_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._tNavn_1, 0)
        Me.ErrorProvider.SetMinSize(Me._tNavn_1, 0)
        Me._tNavn_1.Name = "_tNavn_1"
        Me._tNavn_1.ReadOnly = True
        Me._tNavn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tNavn_1.Size = New System.Drawing.Size(330, 20)
        Me._tNavn_1.TabIndex = 157
        '
        '_tAdr1_1
        '
        Me._tAdr1_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._tAdr1_1, True)
        Me._tAdr1_1.BackColor = System.Drawing.SystemColors.Control
        Me._tAdr1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._tAdr1_1, OPUS.UI.General.FieldType.DEFAULT)
        Me._tAdr1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._tAdr1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tAdr1.SetIndex(Me._tAdr1_1, CType(1, Short))
        Me._tAdr1_1.Location = New System.Drawing.Point(8, 40)
        Me._tAdr1_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._tAdr1_1, 0)
        Me.ErrorProvider.SetMinSize(Me._tAdr1_1, 0)
        Me._tAdr1_1.Name = "_tAdr1_1"
        Me._tAdr1_1.ReadOnly = True
        Me._tAdr1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tAdr1_1.Size = New System.Drawing.Size(330, 20)
        Me._tAdr1_1.TabIndex = 156
        '
        '_tPost_1
        '
        Me._tPost_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._tPost_1, True)
        Me._tPost_1.BackColor = System.Drawing.SystemColors.Control
        Me._tPost_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._tPost_1, OPUS.UI.General.FieldType.DEFAULT)
        Me._tPost_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._tPost_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tPost.SetIndex(Me._tPost_1, CType(1, Short))
        Me._tPost_1.Location = New System.Drawing.Point(8, 64)
        Me._tPost_1.MaxLength = 6
        Me.ErrorProvider.SetMaxSize(Me._tPost_1, 0)
        Me.ErrorProvider.SetMinSize(Me._tPost_1, 0)
        Me._tPost_1.Name = "_tPost_1"
        Me._tPost_1.ReadOnly = True
        Me._tPost_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tPost_1.Size = New System.Drawing.Size(73, 20)
        Me._tPost_1.TabIndex = 155
        '
        '_tSted_1
        '
        Me._tSted_1.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._tSted_1, True)
        Me._tSted_1.BackColor = System.Drawing.SystemColors.Control
        Me._tSted_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._tSted_1, OPUS.UI.General.FieldType.DEFAULT)
        Me._tSted_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._tSted_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tSted.SetIndex(Me._tSted_1, CType(1, Short))
        Me._tSted_1.Location = New System.Drawing.Point(89, 64)
        Me._tSted_1.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._tSted_1, 0)
        Me.ErrorProvider.SetMinSize(Me._tSted_1, 0)
        Me._tSted_1.Name = "_tSted_1"
        Me._tSted_1.ReadOnly = True
        Me._tSted_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._tSted_1.Size = New System.Drawing.Size(249, 20)
        Me._tSted_1.TabIndex = 154
        '
        'lblClinicNo
        '
        Me.lblClinicNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClinicNo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClinicNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblClinicNo.Location = New System.Drawing.Point(180, 136)
        Me.lblClinicNo.Name = "lblClinicNo"
        Me.lblClinicNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblClinicNo.Size = New System.Drawing.Size(81, 17)
        Me.lblClinicNo.TabIndex = 222
        Me.lblClinicNo.Text = "Kliniknummer"
        '
        'lblLevNo
        '
        Me.lblLevNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevNo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevNo.Location = New System.Drawing.Point(8, 136)
        Me.lblLevNo.Name = "lblLevNo"
        Me.lblLevNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevNo.Size = New System.Drawing.Size(129, 17)
        Me.lblLevNo.TabIndex = 220
        Me.lblLevNo.Text = "Leverantörsnummer"
        '
        'Label31
        '
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(8, 112)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(81, 17)
        Me.Label31.TabIndex = 218
        Me.Label31.Text = "Behandlare"
        '
        '_Frame6_1
        '
        Me._Frame6_1.Controls.Add(Me.cboEnd)
        Me._Frame6_1.Controls.Add(Me.cboFHPNo)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
	End Sub
#End Region 
End Class
