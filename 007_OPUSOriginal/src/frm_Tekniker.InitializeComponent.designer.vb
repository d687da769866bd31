Partial Class frm_Tekniker
	Inherits OPUS.UI.General.frmBase
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.Frame1 = New OPUS.UI.General.OpusGroupBox()
		Me.cboProvet = New OPUS.UI.General.OpusDateTimePicker()
		Me.cboFerdig = New OPUS.UI.General.OpusDateTimePicker()
		Me.txtPasTelMobile = New OPUS.UI.General.OpusTextBox()
		Me.lblPasMobile = New OPUS.UI.General.OpusLabel()
		Me.txtPasTel = New OPUS.UI.General.OpusTextBox()
		Me.lblPasTel = New OPUS.UI.General.OpusLabel()
		Me.txtKlokke = New System.Windows.Forms.MaskedTextBox()
		Me.txtPKlokke = New System.Windows.Forms.MaskedTextBox()
		Me.Label16 = New OPUS.UI.General.OpusLabel()
		Me.Label2 = New OPUS.UI.General.OpusLabel()
		Me.Label3 = New OPUS.UI.General.OpusLabel()
		Me.txtFDato = New OPUS.UI.General.OpusTextBox()
		Me._optKjonn_1 = New OPUS.UI.General.OpusRadioButton()
		Me.txtPasNr = New OPUS.UI.General.OpusTextBox()
		Me.txtPasNavn = New OPUS.UI.General.OpusTextBox()
		Me._optKjonn_0 = New OPUS.UI.General.OpusRadioButton()
		Me.Label1 = New OPUS.UI.General.OpusLabel()
		Me.lblPasNr = New OPUS.UI.General.OpusLabel()
		Me.lblFodt = New OPUS.UI.General.OpusLabel()
		Me.lblPasNavn = New OPUS.UI.General.OpusLabel()
		Me.Label17 = New OPUS.UI.General.OpusLabel()
		Me.chkDesinfisert = New OPUS.UI.General.OpusCheckBox()
		Me._optValg_2 = New OPUS.UI.General.OpusRadioButton()
		Me._optValg_1 = New OPUS.UI.General.OpusRadioButton()
		Me._optValg_0 = New OPUS.UI.General.OpusRadioButton()
		Me.txtAvtrykk = New OPUS.UI.General.OpusTextBox()
		Me.txtKommentar = New OPUS.UI.General.OpusTextBox()
		Me.txtVedlegg = New OPUS.UI.General.OpusTextBox()
		Me.txtFarge = New OPUS.UI.General.OpusTextBox()
		Me.txtArbeid = New OPUS.UI.General.OpusTextBox()
		Me.SSTab = New OPUS.UI.General.OpusTabControl()
		Me._SSTab_TabPage0 = New System.Windows.Forms.TabPage()
		Me._SSTab_TabPage1 = New System.Windows.Forms.TabPage()
		Me._SSTab_TabPage2 = New System.Windows.Forms.TabPage()
		Me._SSTab_TabPage3 = New System.Windows.Forms.TabPage()
		Me.List1 = New OPUS.UI.General.OpusListBox()
		Me.chkBitt = New OPUS.UI.General.OpusCheckBox()
		Me.chkFoto = New OPUS.UI.General.OpusCheckBox()
		Me.txtRontgen = New OPUS.UI.General.OpusTextBox()
		Me.txtModeller = New OPUS.UI.General.OpusTextBox()
		Me.Picture1 = New OPUS.UI.General.OpusPanel()
		Me._Feste_31 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_31 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_32 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_33 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_34 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_35 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_36 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_37 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_38 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_48 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_47 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_46 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_45 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_44 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_43 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_42 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_41 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_21 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_22 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_23 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_24 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_25 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_26 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_27 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_28 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_18 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_17 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_16 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_15 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_14 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_13 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_12 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann_11 = New OPUS.UI.General.OpusPictureBox()
		Me._lblTann_38 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_37 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_36 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_35 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_34 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_33 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_32 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_31 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_41 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_42 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_43 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_44 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_45 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_46 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_47 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_48 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_28 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_27 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_26 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_25 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_24 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_23 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_22 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_21 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_11 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_12 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_13 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_14 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_15 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_16 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_17 = New OPUS.UI.General.OpusLabel()
		Me._lblTann_18 = New OPUS.UI.General.OpusLabel()
		Me._Klamme_31 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_32 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_33 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_34 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_35 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_36 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_37 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_38 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_48 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_47 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_46 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_45 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_44 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_43 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_42 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_41 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_21 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_22 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_23 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_24 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_25 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_26 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_27 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_28 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_18 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_17 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_16 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_15 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_14 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_13 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_12 = New OPUS.UI.General.OpusPictureBox()
		Me._Klamme_11 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_32 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_33 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_34 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_35 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_36 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_37 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_38 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_48 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_47 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_46 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_45 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_44 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_43 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_42 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_41 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_21 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_22 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_23 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_24 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_25 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_26 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_27 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_28 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_18 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_17 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_16 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_15 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_14 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_13 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_12 = New OPUS.UI.General.OpusPictureBox()
		Me._Feste_11 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_31 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_32 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_33 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_34 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_35 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_36 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_37 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_38 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_48 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_47 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_46 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_45 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_44 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_43 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_42 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_41 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_21 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_22 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_23 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_24 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_25 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_26 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_27 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_28 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_18 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_17 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_16 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_15 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_14 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_13 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_12 = New OPUS.UI.General.OpusPictureBox()
		Me._Impl_11 = New OPUS.UI.General.OpusPictureBox()
		Me.cmdFinn = New OPUS.UI.General.OpusButton()
		Me.txtTil = New OPUS.UI.General.OpusTextBox()
		Me.cmdEksport = New OPUS.UI.General.OpusButton()
		Me.cmdNew = New OPUS.UI.General.OpusButton()
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.cmdSend = New OPUS.UI.General.OpusButton()
		Me.cmdPrint = New OPUS.UI.General.OpusButton()
		Me.cmdSave = New OPUS.UI.General.OpusButton()
		Me.cmdClose = New OPUS.UI.General.OpusButton()
		Me.frmImplantat = New OPUS.UI.General.OpusGroupBox()
		Me.chkIKonus = New OPUS.UI.General.OpusCheckBox()
		Me.chkISement = New OPUS.UI.General.OpusCheckBox()
		Me.chkIAvtagbar = New OPUS.UI.General.OpusCheckBox()
		Me.chkIBro = New OPUS.UI.General.OpusCheckBox()
		Me.chkISingle = New OPUS.UI.General.OpusCheckBox()
		Me.chkIGull = New OPUS.UI.General.OpusCheckBox()
		Me.chkITitan = New OPUS.UI.General.OpusCheckBox()
		Me.chkITemp = New OPUS.UI.General.OpusCheckBox()
		Me.chkIEnTanns = New OPUS.UI.General.OpusCheckBox()
		Me.chkIAcryl = New OPUS.UI.General.OpusCheckBox()
		Me.chkIPors = New OPUS.UI.General.OpusCheckBox()
		Me.chkIDist = New OPUS.UI.General.OpusCheckBox()
		Me.chkIFix = New OPUS.UI.General.OpusCheckBox()
		Me.chkIImpl = New OPUS.UI.General.OpusCheckBox()
		Me.chkIStent = New OPUS.UI.General.OpusCheckBox()
		Me.chkIMod = New OPUS.UI.General.OpusCheckBox()
		Me.frmPGCe = New OPUS.UI.General.OpusGroupBox()
		Me.txtMetallkantB = New OPUS.UI.General.OpusTextBox()
		Me.txtMetallkantL = New OPUS.UI.General.OpusTextBox()
		Me.chkOcclusaltFarge = New OPUS.UI.General.OpusCheckBox()
		Me.chkOcclusaltKjerne = New OPUS.UI.General.OpusCheckBox()
		Me.chkSkulderporselen = New OPUS.UI.General.OpusCheckBox()
		Me.chkPorselenNed = New OPUS.UI.General.OpusCheckBox()
		Me.chkMetallkantL = New OPUS.UI.General.OpusCheckBox()
		Me.chkMetallkantB = New OPUS.UI.General.OpusCheckBox()
		Me.Label18 = New OPUS.UI.General.OpusLabel()
		Me.Label19 = New OPUS.UI.General.OpusLabel()
		Me.chkPorselenB = New OPUS.UI.General.OpusCheckBox()
		Me.chkAndre = New OPUS.UI.General.OpusCheckBox()
		Me.chkFasetter = New OPUS.UI.General.OpusCheckBox()
		Me.chkProcera = New OPUS.UI.General.OpusCheckBox()
		Me.chkInnlegg = New OPUS.UI.General.OpusCheckBox()
		Me.chkHelceram = New OPUS.UI.General.OpusCheckBox()
		Me.chkMorrison = New OPUS.UI.General.OpusCheckBox()
		Me.chkBro = New OPUS.UI.General.OpusCheckBox()
		Me.chkPGKrone = New OPUS.UI.General.OpusCheckBox()
		Me.chkZirkoniumKrone = New OPUS.UI.General.OpusCheckBox()
		Me.frmProtese = New OPUS.UI.General.OpusGroupBox()
		Me.chkPMyk = New OPUS.UI.General.OpusCheckBox()
		Me.chkPStent = New OPUS.UI.General.OpusCheckBox()
		Me.chkPRep = New OPUS.UI.General.OpusCheckBox()
		Me.chkPRebas = New OPUS.UI.General.OpusCheckBox()
		Me.chkPKlammerF = New OPUS.UI.General.OpusCheckBox()
		Me.chkPKlammerG = New OPUS.UI.General.OpusCheckBox()
		Me.chkPSpoon = New OPUS.UI.General.OpusCheckBox()
		Me.chkPTemp = New OPUS.UI.General.OpusCheckBox()
		Me.chkPWiron = New OPUS.UI.General.OpusCheckBox()
		Me.chkPImmed = New OPUS.UI.General.OpusCheckBox()
		Me.chkPPOPu = New OPUS.UI.General.OpusCheckBox()
		Me.chkPHOHu = New OPUS.UI.General.OpusCheckBox()
		Me.chkPNyProve = New OPUS.UI.General.OpusCheckBox()
		Me.chkPOppst = New OPUS.UI.General.OpusCheckBox()
		Me.chkPBitt = New OPUS.UI.General.OpusCheckBox()
		Me.chkPIndSkje = New OPUS.UI.General.OpusCheckBox()
		Me.chkPMod = New OPUS.UI.General.OpusCheckBox()
		Me.cmdOppsett = New OPUS.UI.General.OpusButton()
		Me.Label15 = New OPUS.UI.General.OpusLabel()
		Me.Label5 = New OPUS.UI.General.OpusLabel()
		Me.Label4 = New OPUS.UI.General.OpusLabel()
		Me.Label12 = New OPUS.UI.General.OpusLabel()
		Me.Label6 = New OPUS.UI.General.OpusLabel()
		Me.Label7 = New OPUS.UI.General.OpusLabel()
		Me.Label13 = New OPUS.UI.General.OpusLabel()
		Me.Label14 = New OPUS.UI.General.OpusLabel()
		Me._Tann2_3 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann2_2 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann2_1 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann2_0 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann1_3 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann1_2 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann1_1 = New OPUS.UI.General.OpusPictureBox()
		Me._Tann1_0 = New OPUS.UI.General.OpusPictureBox()
		Me._cmdTekster_0 = New OPUS.UI.General.OpusButton()
		Me._cmdTekster_1 = New OPUS.UI.General.OpusButton()
		Me._cmdTekster_2 = New OPUS.UI.General.OpusButton()
		Me._cmdTekster_3 = New OPUS.UI.General.OpusButton()
		Me.Label11 = New OPUS.UI.General.OpusLabel()
		Me.Label9 = New OPUS.UI.General.OpusLabel()
		Me.Label8 = New OPUS.UI.General.OpusLabel()
		Me.Label10 = New OPUS.UI.General.OpusLabel()
		Me.chkFerdig = New OPUS.UI.General.OpusCheckBox()
		Me._cmdTann_0 = New OPUS.UI.General.OpusButton()
		Me._cmdTann_1 = New OPUS.UI.General.OpusButton()
		Me._cmdTann_2 = New OPUS.UI.General.OpusButton()
		Me._cmdTann_3 = New OPUS.UI.General.OpusButton()
		Me._cmdTann_4 = New OPUS.UI.General.OpusButton()
		Me._cmdTann_5 = New OPUS.UI.General.OpusButton()
		Me._cmdTann_6 = New OPUS.UI.General.OpusButton()
		Me._cmdTann_7 = New OPUS.UI.General.OpusButton()
		Me._cmdTann_8 = New OPUS.UI.General.OpusButton()
		Me._cmdTann_9 = New OPUS.UI.General.OpusButton()
		Me.Feste = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
		Me.Impl = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
		Me.Klamme = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
		Me.Tann = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
		Me.Tann1 = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
		Me.Tann2 = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
		Me.lblTann = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.optKjonn = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.optValg = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.cmdTann = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.cmdTekster = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.ctl_Tenner = New AxNorveRen.Axctl_Tenner()
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		Me.SSTab.SuspendLayout()
		Me.Picture1.SuspendLayout()
		CType(Me._Feste_31, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_31, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_32, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_33, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_34, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_35, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_36, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_37, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_38, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_48, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_47, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_46, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_45, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_44, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_43, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_42, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_41, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_22, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_23, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_24, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_25, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_26, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_27, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_28, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_18, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_17, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_16, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann_11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_31, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_32, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_33, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_34, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_35, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_36, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_37, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_38, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_48, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_47, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_46, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_45, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_44, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_43, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_42, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_41, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_22, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_23, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_24, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_25, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_26, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_27, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_28, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_18, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_17, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_16, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Klamme_11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_32, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_33, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_34, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_35, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_36, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_37, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_38, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_48, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_47, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_46, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_45, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_44, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_43, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_42, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_41, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_22, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_23, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_24, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_25, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_26, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_27, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_28, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_18, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_17, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_16, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Feste_11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_31, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_32, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_33, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_34, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_35, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_36, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_37, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_38, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_48, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_47, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_46, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_45, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_44, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_43, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_42, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_41, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_22, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_23, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_24, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_25, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_26, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_27, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_28, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_18, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_17, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_16, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Impl_11, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frmImplantat.SuspendLayout()
		Me.frmPGCe.SuspendLayout()
		Me.frmProtese.SuspendLayout()
		CType(Me._Tann2_3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann2_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann2_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann2_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann1_3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann1_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann1_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Tann1_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Feste, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Impl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Klamme, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Tann, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Tann1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Tann2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblTann, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optKjonn, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.optValg, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdTann, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdTekster, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ctl_Tenner, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.cboProvet)
		Me.Frame1.Controls.Add(Me.cboFerdig)
		Me.Frame1.Controls.Add(Me.txtPasTelMobile)
		Me.Frame1.Controls.Add(Me.lblPasMobile)
		Me.Frame1.Controls.Add(Me.txtPasTel)
		Me.Frame1.Controls.Add(Me.lblPasTel)
		Me.Frame1.Controls.Add(Me.txtKlokke)
		Me.Frame1.Controls.Add(Me.txtPKlokke)
		Me.Frame1.Controls.Add(Me.Label16)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.txtFDato)
		Me.Frame1.Controls.Add(Me._optKjonn_1)
		Me.Frame1.Controls.Add(Me.txtPasNr)
		Me.Frame1.Controls.Add(Me.txtPasNavn)
		Me.Frame1.Controls.Add(Me._optKjonn_0)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.lblPasNr)
		Me.Frame1.Controls.Add(Me.lblFodt)
		Me.Frame1.Controls.Add(Me.lblPasNavn)
		Me.Frame1.Controls.Add(Me.Label17)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(0, 168)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(561, 89)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		'
		'cboProvet
		'
		Me.cboProvet.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboProvet.Location = New System.Drawing.Point(159, 62)
		Me.cboProvet.Name = "cboProvet"
		Me.cboProvet.Size = New System.Drawing.Size(86, 20)
		Me.cboProvet.TabIndex = 24
		'
		'cboFerdig
		'
		Me.cboFerdig.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me.cboFerdig.Location = New System.Drawing.Point(11, 63)
		Me.cboFerdig.Name = "cboFerdig"
		Me.cboFerdig.Size = New System.Drawing.Size(85, 20)
		Me.cboFerdig.TabIndex = 23
		'
		'txtPasTelMobile
		'
		Me.txtPasTelMobile.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtPasTelMobile, True)
		Me.txtPasTelMobile.BackColor = System.Drawing.SystemColors.Window
		Me.txtPasTelMobile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtPasTelMobile, OPUS.UI.General.FieldType.TextWithoutNumber)
		Me.txtPasTelMobile.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPasTelMobile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPasTelMobile.Location = New System.Drawing.Point(438, 63)
		Me.txtPasTelMobile.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtPasTelMobile, 0)
		Me.ErrorProvider.SetMinSize(Me.txtPasTelMobile, 0)
		Me.txtPasTelMobile.Name = "txtPasTelMobile"
		Me.txtPasTelMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPasTelMobile.Size = New System.Drawing.Size(114, 20)
		Me.txtPasTelMobile.TabIndex = 22
		'
		'lblPasMobile
		'
		Me.lblPasMobile.BorderColor = System.Drawing.Color.Black
		Me.lblPasMobile.BorderWidth = 1
		Me.lblPasMobile.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasMobile.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasMobile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasMobile.Location = New System.Drawing.Point(438, 47)
		Me.lblPasMobile.Name = "lblPasMobile"
		Me.lblPasMobile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasMobile.Size = New System.Drawing.Size(119, 17)
		Me.lblPasMobile.TabIndex = 21
		Me.lblPasMobile.Text = "Patient phone (Mobile)"
		'
		'txtPasTel
		'
		Me.txtPasTel.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtPasTel, True)
		Me.txtPasTel.BackColor = System.Drawing.SystemColors.Window
		Me.txtPasTel.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtPasTel, OPUS.UI.General.FieldType.TextWithoutNumber)
		Me.txtPasTel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPasTel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPasTel.Location = New System.Drawing.Point(308, 63)
		Me.txtPasTel.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtPasTel, 0)
		Me.ErrorProvider.SetMinSize(Me.txtPasTel, 0)
		Me.txtPasTel.Name = "txtPasTel"
		Me.txtPasTel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPasTel.Size = New System.Drawing.Size(119, 20)
		Me.txtPasTel.TabIndex = 20
		'
		'lblPasTel
		'
		Me.lblPasTel.BorderColor = System.Drawing.Color.Black
		Me.lblPasTel.BorderWidth = 1
		Me.lblPasTel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasTel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasTel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasTel.Location = New System.Drawing.Point(308, 47)
		Me.lblPasTel.Name = "lblPasTel"
		Me.lblPasTel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasTel.Size = New System.Drawing.Size(119, 17)
		Me.lblPasTel.TabIndex = 19
		Me.lblPasTel.Text = "Patient phone (Home)"
		'
		'txtKlokke
		'
		Me.txtKlokke.Location = New System.Drawing.Point(102, 62)
		Me.txtKlokke.Mask = "00:00"
		Me.txtKlokke.Name = "txtKlokke"
		Me.txtKlokke.Size = New System.Drawing.Size(49, 20)
		Me.txtKlokke.TabIndex = 12
		'
		'txtPKlokke
		'
		Me.txtPKlokke.Location = New System.Drawing.Point(251, 62)
		Me.txtPKlokke.Mask = "00:00"
		Me.txtPKlokke.Name = "txtPKlokke"
		Me.txtPKlokke.Size = New System.Drawing.Size(49, 20)
		Me.txtPKlokke.TabIndex = 16
		'
		'Label16
		'
		Me.Label16.BorderColor = System.Drawing.Color.Black
		Me.Label16.BorderWidth = 1
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Location = New System.Drawing.Point(251, 46)
		Me.Label16.Name = "Label16"
		Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label16.Size = New System.Drawing.Size(100, 17)
		Me.Label16.TabIndex = 15
		Me.Label16.Text = "Klokken"
		'
		'Label2
		'
		Me.Label2.BorderColor = System.Drawing.Color.Black
		Me.Label2.BorderWidth = 1
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(156, 46)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(114, 17)
		Me.Label2.TabIndex = 13
		Me.Label2.Text = "Ønsket prøvet"
		'
		'Label3
		'
		Me.Label3.BorderColor = System.Drawing.Color.Black
		Me.Label3.BorderWidth = 1
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(102, 47)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(62, 17)
		Me.Label3.TabIndex = 11
		Me.Label3.Text = "Klokken"
		'
		'txtFDato
		'
		Me.txtFDato.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtFDato, True)
		Me.txtFDato.BackColor = System.Drawing.SystemColors.Window
		Me.txtFDato.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtFDato, OPUS.UI.General.FieldType.TextWithoutNumber)
		Me.txtFDato.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFDato.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFDato.Location = New System.Drawing.Point(272, 24)
		Me.txtFDato.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtFDato, 0)
		Me.ErrorProvider.SetMinSize(Me.txtFDato, 0)
		Me.txtFDato.Name = "txtFDato"
		Me.txtFDato.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFDato.Size = New System.Drawing.Size(105, 20)
		Me.txtFDato.TabIndex = 15
		'
		'_optKjonn_1
		'
		Me._optKjonn_1.BackColor = System.Drawing.Color.Transparent
		Me._optKjonn_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optKjonn_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optKjonn_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optKjonn.SetIndex(Me._optKjonn_1, CType(1, Short))
		Me._optKjonn_1.Location = New System.Drawing.Point(496, 24)
		Me._optKjonn_1.Name = "_optKjonn_1"
		Me._optKjonn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optKjonn_1.Size = New System.Drawing.Size(30, 17)
		Me._optKjonn_1.TabIndex = 18
		Me._optKjonn_1.TabStop = True
		Me._optKjonn_1.Text = "K"
		Me._optKjonn_1.UseVisualStyleBackColor = False
		'
		'txtPasNr
		'
		Me.txtPasNr.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtPasNr, True)
		Me.txtPasNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtPasNr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtPasNr, OPUS.UI.General.FieldType.TextWithoutNumber)
		Me.txtPasNr.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPasNr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPasNr.Location = New System.Drawing.Point(384, 24)
		Me.txtPasNr.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtPasNr, 0)
		Me.ErrorProvider.SetMinSize(Me.txtPasNr, 0)
		Me.txtPasNr.Name = "txtPasNr"
		Me.txtPasNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPasNr.Size = New System.Drawing.Size(73, 20)
		Me.txtPasNr.TabIndex = 16
		'
		'txtPasNavn
		'
		Me.txtPasNavn.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtPasNavn, True)
		Me.txtPasNavn.BackColor = System.Drawing.SystemColors.Window
		Me.txtPasNavn.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtPasNavn, OPUS.UI.General.FieldType.TextWithoutNumber)
		Me.txtPasNavn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPasNavn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPasNavn.Location = New System.Drawing.Point(8, 24)
		Me.txtPasNavn.MaxLength = 100
		Me.ErrorProvider.SetMaxSize(Me.txtPasNavn, 0)
		Me.ErrorProvider.SetMinSize(Me.txtPasNavn, 0)
		Me.txtPasNavn.Name = "txtPasNavn"
		Me.txtPasNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPasNavn.Size = New System.Drawing.Size(257, 20)
		Me.txtPasNavn.TabIndex = 14
		'
		'_optKjonn_0
		'
		Me._optKjonn_0.BackColor = System.Drawing.Color.Transparent
		Me._optKjonn_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optKjonn_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optKjonn_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optKjonn.SetIndex(Me._optKjonn_0, CType(0, Short))
		Me._optKjonn_0.Location = New System.Drawing.Point(464, 24)
		Me._optKjonn_0.Name = "_optKjonn_0"
		Me._optKjonn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optKjonn_0.Size = New System.Drawing.Size(33, 17)
		Me._optKjonn_0.TabIndex = 17
		Me._optKjonn_0.TabStop = True
		Me._optKjonn_0.Text = "M"
		Me._optKjonn_0.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BorderColor = System.Drawing.Color.Black
		Me.Label1.BorderWidth = 1
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 48)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(100, 17)
		Me.Label1.TabIndex = 9
		Me.Label1.Text = "Ønsket ferdig"
		'
		'lblPasNr
		'
		Me.lblPasNr.BorderColor = System.Drawing.Color.Black
		Me.lblPasNr.BorderWidth = 1
		Me.lblPasNr.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasNr.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasNr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasNr.Location = New System.Drawing.Point(384, 8)
		Me.lblPasNr.Name = "lblPasNr"
		Me.lblPasNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasNr.Size = New System.Drawing.Size(73, 17)
		Me.lblPasNr.TabIndex = 4
		Me.lblPasNr.Text = "Pasient nr."
		'
		'lblFodt
		'
		Me.lblFodt.BorderColor = System.Drawing.Color.Black
		Me.lblFodt.BorderWidth = 1
		Me.lblFodt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFodt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFodt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFodt.Location = New System.Drawing.Point(272, 8)
		Me.lblFodt.Name = "lblFodt"
		Me.lblFodt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFodt.Size = New System.Drawing.Size(81, 17)
		Me.lblFodt.TabIndex = 3
		Me.lblFodt.Text = "Født"
		'
		'lblPasNavn
		'
		Me.lblPasNavn.BorderColor = System.Drawing.Color.Black
		Me.lblPasNavn.BorderWidth = 1
		Me.lblPasNavn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPasNavn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPasNavn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPasNavn.Location = New System.Drawing.Point(8, 8)
		Me.lblPasNavn.Name = "lblPasNavn"
		Me.lblPasNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPasNavn.Size = New System.Drawing.Size(257, 17)
		Me.lblPasNavn.TabIndex = 1
		Me.lblPasNavn.Text = "Pasientnavn/Kunde ref."
		'
		'Label17
		'
		Me.Label17.BorderColor = System.Drawing.Color.Black
		Me.Label17.BorderWidth = 1
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label17.Location = New System.Drawing.Point(464, 8)
		Me.Label17.Name = "Label17"
		Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label17.Size = New System.Drawing.Size(57, 17)
		Me.Label17.TabIndex = 6
		Me.Label17.Text = "Kjønn"
		'
		'chkDesinfisert
		'
		Me.chkDesinfisert.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDesinfisert.DockingControl = Nothing
		Me.chkDesinfisert.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDesinfisert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDesinfisert.Location = New System.Drawing.Point(576, 364)
		Me.chkDesinfisert.Name = "chkDesinfisert"
		Me.chkDesinfisert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDesinfisert.Size = New System.Drawing.Size(177, 17)
		Me.chkDesinfisert.TabIndex = 48
		Me.chkDesinfisert.Text = "Desinfisert"
		Me.chkDesinfisert.UseVisualStyleBackColor = False
		'
		'_optValg_2
		'
		Me._optValg_2.BackColor = System.Drawing.Color.Transparent
		Me._optValg_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optValg_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optValg_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optValg.SetIndex(Me._optValg_2, CType(2, Short))
		Me._optValg_2.Location = New System.Drawing.Point(656, 0)
		Me._optValg_2.Name = "_optValg_2"
		Me._optValg_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optValg_2.Size = New System.Drawing.Size(81, 17)
		Me._optValg_2.TabIndex = 3
		Me._optValg_2.TabStop = True
		Me._optValg_2.Text = "Protese"
		Me._optValg_2.UseVisualStyleBackColor = False
		'
		'_optValg_1
		'
		Me._optValg_1.BackColor = System.Drawing.Color.Transparent
		Me._optValg_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optValg_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optValg_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optValg.SetIndex(Me._optValg_1, CType(1, Short))
		Me._optValg_1.Location = New System.Drawing.Point(568, 16)
		Me._optValg_1.Name = "_optValg_1"
		Me._optValg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optValg_1.Size = New System.Drawing.Size(81, 17)
		Me._optValg_1.TabIndex = 2
		Me._optValg_1.TabStop = True
		Me._optValg_1.Text = "Implantat"
		Me._optValg_1.UseVisualStyleBackColor = False
		'
		'_optValg_0
		'
		Me._optValg_0.BackColor = System.Drawing.Color.Transparent
		Me._optValg_0.Checked = True
		Me._optValg_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optValg_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.InitializeComponentPart2()
		Me.InitializeComponentPart3()
		Me.InitializeComponentPart4()
		Me.InitializeComponentPart5()
		Me.InitializeComponentPart6()
		Me.InitializeComponentPart7()
	End Sub

End Class
