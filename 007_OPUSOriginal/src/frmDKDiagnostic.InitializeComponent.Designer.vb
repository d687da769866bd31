Partial Friend Class frmDKDiagnostic
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkPrint = New OPUS.UI.General.OpusCheckBox
		Me._cmdSave_1 = New OPUS.UI.General.OpusButton
		Me.cmdCancel = New OPUS.UI.General.OpusButton
        Me.SSTab1 = New OPUS.UI.General.OpusTabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage

        Me.fraAnamese = New OPUS.UI.General.OpusPanel
        Me._chkMed_0 = New OPUS.UI.General.OpusCheckBox
		Me._chkMed_1 = New OPUS.UI.General.OpusCheckBox
		Me._chkMed_2 = New OPUS.UI.General.OpusCheckBox
		Me._chkMed_3 = New OPUS.UI.General.OpusCheckBox
		Me._chkMedUse_0 = New OPUS.UI.General.OpusCheckBox
		Me._chkMedUse_1 = New OPUS.UI.General.OpusCheckBox
		Me._chkMedUse_2 = New OPUS.UI.General.OpusCheckBox
		Me._chkSoc_0 = New OPUS.UI.General.OpusCheckBox
		Me._chkSoc_1 = New OPUS.UI.General.OpusCheckBox
		Me._chkSoc_2 = New OPUS.UI.General.OpusCheckBox
		Me._chkOdont_0 = New OPUS.UI.General.OpusCheckBox
		Me._chkOdont_1 = New OPUS.UI.General.OpusCheckBox
		Me._chkOdont_2 = New OPUS.UI.General.OpusCheckBox
		Me._chkOdont_3 = New OPUS.UI.General.OpusCheckBox
		Me._chkOdont_4 = New OPUS.UI.General.OpusCheckBox
		Me._chkOdont_5 = New OPUS.UI.General.OpusCheckBox
		Me._chkOdont_6 = New OPUS.UI.General.OpusCheckBox
		Me._chkTreat_0 = New OPUS.UI.General.OpusCheckBox
		Me._chkTreat_1 = New OPUS.UI.General.OpusCheckBox
		Me._chkTreat_2 = New OPUS.UI.General.OpusCheckBox
		Me._chkGenCond_0 = New OPUS.UI.General.OpusCheckBox
		Me._chkGenCond_1 = New OPUS.UI.General.OpusCheckBox
		Me._chkAttitude_0 = New OPUS.UI.General.OpusCheckBox
		Me._chkAttitude_1 = New OPUS.UI.General.OpusCheckBox
		Me._chkAttitude_2 = New OPUS.UI.General.OpusCheckBox
		Me._chkCommunic_0 = New OPUS.UI.General.OpusCheckBox
		Me._chkCommunic_1 = New OPUS.UI.General.OpusCheckBox
		Me._chkCommunic_2 = New OPUS.UI.General.OpusCheckBox
		Me._chkAttitude_3 = New OPUS.UI.General.OpusCheckBox
		Me.lblMed = New OPUS.UI.General.OpusLabel
		Me.lblMedUse = New OPUS.UI.General.OpusLabel
		Me.lblSoc = New OPUS.UI.General.OpusLabel
		Me.lblOdont = New OPUS.UI.General.OpusLabel
		Me.lblTreat = New OPUS.UI.General.OpusLabel
		Me.lblGenCond = New OPUS.UI.General.OpusLabel
		Me.lblAttitude = New OPUS.UI.General.OpusLabel
		Me.lblCommunic = New OPUS.UI.General.OpusLabel

        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage


        Me.fraObjOdont1 = New OPUS.UI.General.OpusPanel
        Me._chkMuscle_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkMuscle_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkBidForhold_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkBidForhold_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkParod_3 = New OPUS.UI.General.OpusCheckBox
        Me._chkParod_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkParod_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkParod_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkKaries_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkKaries_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkKaries_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkTreatLevel_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkTreatLevel_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkHygiene_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkHygiene_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkArea_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkArea_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkArea_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkHygiene_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkTreatLevel_0 = New OPUS.UI.General.OpusCheckBox
        Me._chkPatolog_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkPatolog_0 = New OPUS.UI.General.OpusCheckBox
        Me.lblMuscle = New OPUS.UI.General.OpusLabel
        Me.lblBidForhold = New OPUS.UI.General.OpusLabel
        Me.lblParod = New OPUS.UI.General.OpusLabel
        Me.lblKaries = New OPUS.UI.General.OpusLabel
        Me.lblArea = New OPUS.UI.General.OpusLabel
        Me.lblHygiene = New OPUS.UI.General.OpusLabel
        Me.lblTreatLevel = New OPUS.UI.General.OpusLabel
        Me.lblPatolog = New OPUS.UI.General.OpusLabel


        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage

        Me.fraObjOdont2 = New OPUS.UI.General.OpusPanel
		Me._txtProtes_5 = New OPUS.UI.General.OpusTextBox
		Me._txtProtes_4 = New OPUS.UI.General.OpusTextBox
		Me._txtProtes_3 = New OPUS.UI.General.OpusTextBox
		Me._txtProtes_2 = New OPUS.UI.General.OpusTextBox
		Me._txtProtes_1 = New OPUS.UI.General.OpusTextBox
		Me._txtProtes_0 = New OPUS.UI.General.OpusTextBox
		Me._chkProtes_0 = New OPUS.UI.General.OpusCheckBox
		Me._chkProtes_1 = New OPUS.UI.General.OpusCheckBox
		Me.txtUS = New OPUS.UI.General.OpusTextBox
		Me.chkToothClean = New OPUS.UI.General.OpusCheckBox
		Me.chkInfo = New OPUS.UI.General.OpusCheckBox
		Me.chkInstruct = New OPUS.UI.General.OpusCheckBox
		Me.chkTreatPlan = New OPUS.UI.General.OpusCheckBox
		Me.txtNotes = New OPUS.UI.General.OpusTextBox
		Me.txtIndic = New OPUS.UI.General.OpusTextBox
		Me.lblProtesUK = New OPUS.UI.General.OpusLabel
		Me.lblProtesFunc = New OPUS.UI.General.OpusLabel
		Me.lblProtesAlder = New OPUS.UI.General.OpusLabel
		Me.lblProtesTyp = New OPUS.UI.General.OpusLabel
		Me.lblProtes = New OPUS.UI.General.OpusLabel
		Me.lblProtesOK = New OPUS.UI.General.OpusLabel
		Me.lblUS = New OPUS.UI.General.OpusLabel
		Me.lblToothClean = New OPUS.UI.General.OpusLabel
		Me.lblInfo = New OPUS.UI.General.OpusLabel
		Me.lblInstruct = New OPUS.UI.General.OpusLabel
		Me.lblTreatPlan = New OPUS.UI.General.OpusLabel
		Me.lblNotes = New OPUS.UI.General.OpusLabel
		Me.lblIndic = New OPUS.UI.General.OpusLabel
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage

        Me.fraToothStatus = New OPUS.UI.General.OpusPanel
		Me._txtTooth_31 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_30 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_29 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_28 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_27 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_26 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_25 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_24 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_23 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_22 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_21 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_20 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_19 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_18 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_17 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_16 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_15 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_14 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_13 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_12 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_11 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_10 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_9 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_8 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_7 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_6 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_5 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_4 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_3 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_2 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_1 = New OPUS.UI.General.OpusTextBox
		Me._txtTooth_0 = New OPUS.UI.General.OpusTextBox
		Me.picTeethControl = New OPUS.UI.General.OpusPanel
		Me.picLowerJaw = New OPUS.UI.General.OpusPanel
		Me._ToothP_48 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_44 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_42 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_43 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_33 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_32 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_31 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_41 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_47 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_46 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_38 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_37 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_36 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_45 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_34 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_35 = New OPUS.UI.General.OpusPictureBox
		Me.Line2 = New OPUS.UI.General.OpusLabel
		Me.Line3 = New OPUS.UI.General.OpusLabel
		Me.Line6 = New OPUS.UI.General.OpusLabel
		Me.picUpperJaw = New OPUS.UI.General.OpusPanel
		Me._ToothP_18 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_14 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_12 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_13 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_23 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_22 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_21 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_11 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_17 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_16 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_28 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_27 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_26 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_15 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_25 = New OPUS.UI.General.OpusPictureBox
		Me._ToothP_24 = New OPUS.UI.General.OpusPictureBox
		Me.Line5 = New OPUS.UI.General.OpusLabel
		Me.Line1 = New OPUS.UI.General.OpusLabel
		Me.Line4 = New OPUS.UI.General.OpusLabel
		Me._TnL_17 = New OPUS.UI.General.OpusLabel
		Me._TnL_16 = New OPUS.UI.General.OpusLabel
		Me._TnL_15 = New OPUS.UI.General.OpusLabel
		Me._TnL_14 = New OPUS.UI.General.OpusLabel
		Me._TnL_13 = New OPUS.UI.General.OpusLabel
		Me._TnL_12 = New OPUS.UI.General.OpusLabel
		Me._TnL_11 = New OPUS.UI.General.OpusLabel
		Me._TnL_21 = New OPUS.UI.General.OpusLabel
		Me._TnL_22 = New OPUS.UI.General.OpusLabel
		Me._TnL_23 = New OPUS.UI.General.OpusLabel
		Me._TnL_24 = New OPUS.UI.General.OpusLabel
		Me._TnL_25 = New OPUS.UI.General.OpusLabel
		Me._TnL_26 = New OPUS.UI.General.OpusLabel
		Me._TnL_27 = New OPUS.UI.General.OpusLabel
		Me._TnL_28 = New OPUS.UI.General.OpusLabel
		Me._TnL_18 = New OPUS.UI.General.OpusLabel
		Me.lblUJaw = New OPUS.UI.General.OpusLabel
		Me.lblLJaw = New OPUS.UI.General.OpusLabel
		Me._lblTooth_31 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_30 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_29 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_28 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_27 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_26 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_25 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_24 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_23 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_22 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_21 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_20 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_19 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_18 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_17 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_16 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_15 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_14 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_13 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_12 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_11 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_10 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_9 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_8 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_7 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_6 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_5 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_4 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_3 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_2 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_1 = New OPUS.UI.General.OpusLabel
		Me._lblTooth_0 = New OPUS.UI.General.OpusLabel
		Me._cmdSave_0 = New OPUS.UI.General.OpusButton
		Me.TnL = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.ToothP = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(components)
		Me.chkArea = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkAttitude = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkBidForhold = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkCommunic = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkGenCond = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkHygiene = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkKaries = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkMed = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkMedUse = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkMuscle = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkOdont = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkParod = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkPatolog = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkProtes = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkSoc = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkTreat = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.chkTreatLevel = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.cmdSave = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.lblTooth = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.txtProtes = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.txtTooth = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSTab1.SuspendLayout()
		Me._SSTab1_TabPage0.SuspendLayout()
		Me.fraAnamese.SuspendLayout()
		Me._SSTab1_TabPage1.SuspendLayout()
		Me.fraObjOdont1.SuspendLayout()
		Me._SSTab1_TabPage2.SuspendLayout()
		Me.fraObjOdont2.SuspendLayout()
		Me._SSTab1_TabPage3.SuspendLayout()
		Me.fraToothStatus.SuspendLayout()
		Me.picTeethControl.SuspendLayout()
		Me.picLowerJaw.SuspendLayout()
		CType(Me._ToothP_48, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_44, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_42, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_43, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_33, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_32, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_31, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_41, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_47, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_46, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_38, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_37, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_36, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_45, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_34, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_35, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.picUpperJaw.SuspendLayout()
		CType(Me._ToothP_18, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_23, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_22, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_17, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_16, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_28, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_27, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_26, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_25, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._ToothP_24, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TnL, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ToothP, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkArea, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkAttitude, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkBidForhold, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkCommunic, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkGenCond, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkHygiene, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkKaries, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkMed, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkMedUse, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkMuscle, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkOdont, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkParod, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkPatolog, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkProtes, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkSoc, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkTreat, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.chkTreatLevel, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblTooth, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtProtes, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtTooth, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'chkPrint
		'
		Me.chkPrint.Checked = True
		Me.chkPrint.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPrint.DockingControl = Nothing
		Me.chkPrint.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPrint.Location = New System.Drawing.Point(328, 451)
		Me.chkPrint.Name = "chkPrint"
		Me.chkPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPrint.Size = New System.Drawing.Size(81, 17)
		Me.chkPrint.TabIndex = 156
		Me.chkPrint.Text = "Udskrift"
		'
		'_cmdSave_1
		'
		Me._cmdSave_1.BackColor = System.Drawing.Color.Transparent
		Me._cmdSave_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmdSave_1.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(Me._cmdSave_1, CType(0, OPUS.Main.Entity))
		Me._cmdSave_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cmdSave_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.SetIndex(Me._cmdSave_1, CType(1, Short))
		Me._cmdSave_1.Location = New System.Drawing.Point(462, 447)
		Me._cmdSave_1.Name = "_cmdSave_1"
		Me.PermissionProvider.SetPermission(Me._cmdSave_1, CType(0, OPUS.Main.Permission))
		Me._cmdSave_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmdSave_1.Size = New System.Drawing.Size(75, 23)
		Me._cmdSave_1.TabIndex = 155
		Me._cmdSave_1.Text = "&Udskriv"
		Me._cmdSave_1.UseVisualStyleBackColor = False
		Me._cmdSave_1.Visible = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DockingControl = Nothing
		Me.PermissionProvider.SetEntity(Me.cmdCancel, CType(0, OPUS.Main.Entity))
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(544, 447)
		Me.cmdCancel.Name = "cmdCancel"
		Me.PermissionProvider.SetPermission(Me.cmdCancel, CType(0, OPUS.Main.Permission))
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
		Me.cmdCancel.TabIndex = 121
		Me.cmdCancel.Text = "&Annuller"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'SSTab1
		'
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)

        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(8, 8)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(617, 433)
        Me.SSTab1.TabIndex = 0
		'
		'_SSTab1_TabPage0
		'
		Me._SSTab1_TabPage0.BackColor = System.Drawing.Color.Transparent
		Me._SSTab1_TabPage0.Controls.Add(Me.fraAnamese)
		Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
		Me._SSTab1_TabPage0.Size = New System.Drawing.Size(609, 407)
		Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Anamese / Generelt"
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
		'
		'fraAnamese
		'
		Me.fraAnamese.BackColor = System.Drawing.Color.Transparent
		Me.fraAnamese.Controls.Add(Me._chkMed_0)
		Me.fraAnamese.Controls.Add(Me._chkMed_1)
		Me.fraAnamese.Controls.Add(Me._chkMed_2)
		Me.fraAnamese.Controls.Add(Me._chkMed_3)
		Me.fraAnamese.Controls.Add(Me._chkMedUse_0)
		Me.fraAnamese.Controls.Add(Me._chkMedUse_1)
		Me.fraAnamese.Controls.Add(Me._chkMedUse_2)
		Me.fraAnamese.Controls.Add(Me._chkSoc_0)
		Me.fraAnamese.Controls.Add(Me._chkSoc_1)
		Me.fraAnamese.Controls.Add(Me._chkSoc_2)
		Me.fraAnamese.Controls.Add(Me._chkOdont_0)
		Me.fraAnamese.Controls.Add(Me._chkOdont_1)
		Me.fraAnamese.Controls.Add(Me._chkOdont_2)
		Me.fraAnamese.Controls.Add(Me._chkOdont_3)
		Me.fraAnamese.Controls.Add(Me._chkOdont_4)
		Me.fraAnamese.Controls.Add(Me._chkOdont_5)
		Me.fraAnamese.Controls.Add(Me._chkOdont_6)
		Me.fraAnamese.Controls.Add(Me._chkTreat_0)
		Me.fraAnamese.Controls.Add(Me._chkTreat_1)
		Me.fraAnamese.Controls.Add(Me._chkTreat_2)
		Me.fraAnamese.Controls.Add(Me._chkGenCond_0)
		Me.fraAnamese.Controls.Add(Me._chkGenCond_1)
		Me.fraAnamese.Controls.Add(Me._chkAttitude_0)
		Me.fraAnamese.Controls.Add(Me._chkAttitude_1)
		Me.fraAnamese.Controls.Add(Me._chkAttitude_2)
		Me.fraAnamese.Controls.Add(Me._chkCommunic_0)
		Me.fraAnamese.Controls.Add(Me._chkCommunic_1)
		Me.fraAnamese.Controls.Add(Me._chkCommunic_2)
		Me.fraAnamese.Controls.Add(Me._chkAttitude_3)
		Me.fraAnamese.Controls.Add(Me.lblMed)
		Me.fraAnamese.Controls.Add(Me.lblMedUse)
		Me.fraAnamese.Controls.Add(Me.lblSoc)
		Me.fraAnamese.Controls.Add(Me.lblOdont)
		Me.fraAnamese.Controls.Add(Me.lblTreat)
		Me.fraAnamese.Controls.Add(Me.lblGenCond)
		Me.fraAnamese.Controls.Add(Me.lblAttitude)
		Me.fraAnamese.Controls.Add(Me.lblCommunic)
		Me.fraAnamese.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraAnamese.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraAnamese.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraAnamese.Location = New System.Drawing.Point(10, 10)
		Me.fraAnamese.Name = "fraAnamese"
		Me.fraAnamese.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraAnamese.Size = New System.Drawing.Size(567, 381)
		Me.fraAnamese.TabIndex = 1
		'
		'_chkMed_0
		'
		Me._chkMed_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkMed_0.DockingControl = Nothing
		Me._chkMed_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkMed_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMed.SetIndex(Me._chkMed_0, CType(0, Short))
		Me._chkMed_0.Location = New System.Drawing.Point(120, 16)
		Me._chkMed_0.Name = "_chkMed_0"
		Me._chkMed_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkMed_0.Size = New System.Drawing.Size(121, 17)
		Me._chkMed_0.TabIndex = 30
		Me._chkMed_0.Text = "a. intet at bemærke"
		'
		'_chkMed_1
		'
		Me._chkMed_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkMed_1.DockingControl = Nothing
		Me._chkMed_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkMed_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMed.SetIndex(Me._chkMed_1, CType(1, Short))
		Me._chkMed_1.Location = New System.Drawing.Point(120, 32)
		Me._chkMed_1.Name = "_chkMed_1"
		Me._chkMed_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkMed_1.Size = New System.Drawing.Size(440, 33)
		Me._chkMed_1.TabIndex = 29
		Me._chkMed_1.Text = "b. tidl. eller nuvær, sygdomme, dispositioner, traumer, arvelige sygdomme, alvor" & _
		"lige sygdomme, indlæggelser, allergi, arb.miljøskader, nuværende lægebehandling" & _
		" m.m."
		'
		'_chkMed_2
		'
		Me._chkMed_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkMed_2.DockingControl = Nothing
		Me._chkMed_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkMed_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMed.SetIndex(Me._chkMed_2, CType(2, Short))
		Me._chkMed_2.Location = New System.Drawing.Point(120, 64)
		Me._chkMed_2.Name = "_chkMed_2"
		Me._chkMed_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkMed_2.Size = New System.Drawing.Size(256, 17)
		Me._chkMed_2.TabIndex = 28
		Me._chkMed_2.Text = "c. sygdomme i kæbehuler, ører eller øjne"
		'
		'_chkMed_3
		'
		Me._chkMed_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkMed_3.DockingControl = Nothing
		Me._chkMed_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkMed_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMed.SetIndex(Me._chkMed_3, CType(3, Short))
		Me._chkMed_3.Location = New System.Drawing.Point(120, 80)
		Me._chkMed_3.Name = "_chkMed_3"
		Me._chkMed_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkMed_3.Size = New System.Drawing.Size(121, 17)
		Me._chkMed_3.TabIndex = 27
		Me._chkMed_3.Text = "d. ikke oplyst"
		'
		'_chkMedUse_0
		'
		Me._chkMedUse_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkMedUse_0.DockingControl = Nothing
		Me._chkMedUse_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkMedUse_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMedUse.SetIndex(Me._chkMedUse_0, CType(0, Short))
		Me._chkMedUse_0.Location = New System.Drawing.Point(120, 104)
		Me._chkMedUse_0.Name = "_chkMedUse_0"
		Me._chkMedUse_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkMedUse_0.Size = New System.Drawing.Size(57, 17)
		Me._chkMedUse_0.TabIndex = 26
		Me._chkMedUse_0.Text = "a. nej"
		'
		'_chkMedUse_1
		'
		Me._chkMedUse_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkMedUse_1.DockingControl = Nothing
		Me._chkMedUse_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkMedUse_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMedUse.SetIndex(Me._chkMedUse_1, CType(1, Short))
		Me._chkMedUse_1.Location = New System.Drawing.Point(197, 104)
		Me._chkMedUse_1.Name = "_chkMedUse_1"
		Me._chkMedUse_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkMedUse_1.Size = New System.Drawing.Size(57, 17)
		Me._chkMedUse_1.TabIndex = 25
		Me._chkMedUse_1.Text = "b. ja"
		'
		'_chkMedUse_2
		'
		Me._chkMedUse_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkMedUse_2.DockingControl = Nothing
		Me._chkMedUse_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkMedUse_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMedUse.SetIndex(Me._chkMedUse_2, CType(2, Short))
		Me._chkMedUse_2.Location = New System.Drawing.Point(272, 104)
		Me._chkMedUse_2.Name = "_chkMedUse_2"
		Me._chkMedUse_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkMedUse_2.Size = New System.Drawing.Size(97, 17)
		Me._chkMedUse_2.TabIndex = 24
		Me._chkMedUse_2.Text = "c. ikke oplyst"
		'
		'_chkSoc_0
		'
		Me._chkSoc_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkSoc_0.DockingControl = Nothing
		Me._chkSoc_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkSoc_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSoc.SetIndex(Me._chkSoc_0, CType(0, Short))
		Me._chkSoc_0.Location = New System.Drawing.Point(120, 128)
		Me._chkSoc_0.Name = "_chkSoc_0"
		Me._chkSoc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkSoc_0.Size = New System.Drawing.Size(113, 17)
		Me._chkSoc_0.TabIndex = 23
		Me._chkSoc_0.Text = "a. intet at bemærke"
		'
		'_chkSoc_1
		'
		Me._chkSoc_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkSoc_1.DockingControl = Nothing
		Me._chkSoc_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkSoc_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSoc.SetIndex(Me._chkSoc_1, CType(1, Short))
		Me._chkSoc_1.Location = New System.Drawing.Point(120, 144)
		Me._chkSoc_1.Name = "_chkSoc_1"
		Me._chkSoc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkSoc_1.Size = New System.Drawing.Size(336, 17)
		Me._chkSoc_1.TabIndex = 22
		Me._chkSoc_1.Text = "b. sociale problemer (familie, arbejde, pension, off. bistand m.m.)"
		'
		'_chkSoc_2
		'
		Me._chkSoc_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkSoc_2.DockingControl = Nothing
		Me._chkSoc_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkSoc_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSoc.SetIndex(Me._chkSoc_2, CType(2, Short))
		Me._chkSoc_2.Location = New System.Drawing.Point(120, 160)
		Me._chkSoc_2.Name = "_chkSoc_2"
		Me._chkSoc_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkSoc_2.Size = New System.Drawing.Size(89, 17)
		Me._chkSoc_2.TabIndex = 21
		Me._chkSoc_2.Text = "c. ikke oplyst"
		'
		'_chkOdont_0
		'
		Me._chkOdont_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkOdont_0.DockingControl = Nothing
		Me._chkOdont_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkOdont_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOdont.SetIndex(Me._chkOdont_0, CType(0, Short))
		Me._chkOdont_0.Location = New System.Drawing.Point(120, 184)
		Me._chkOdont_0.Name = "_chkOdont_0"
		Me._chkOdont_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkOdont_0.Size = New System.Drawing.Size(144, 17)
		Me._chkOdont_0.TabIndex = 20
		Me._chkOdont_0.Text = "a. intet at bemærke"
		'
		'_chkOdont_1
		'
		Me._chkOdont_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkOdont_1.DockingControl = Nothing
		Me._chkOdont_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkOdont_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOdont.SetIndex(Me._chkOdont_1, CType(1, Short))
		Me._chkOdont_1.Location = New System.Drawing.Point(120, 200)
		Me._chkOdont_1.Name = "_chkOdont_1"
		Me._chkOdont_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkOdont_1.Size = New System.Drawing.Size(144, 17)
		Me._chkOdont_1.TabIndex = 19
		Me._chkOdont_1.Text = "b. tidl. tandbehandling"
		'
		'_chkOdont_2
		'
		Me._chkOdont_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkOdont_2.DockingControl = Nothing
		Me._chkOdont_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkOdont_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOdont.SetIndex(Me._chkOdont_2, CType(2, Short))
		Me._chkOdont_2.Location = New System.Drawing.Point(120, 216)
		Me._chkOdont_2.Name = "_chkOdont_2"
		Me._chkOdont_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkOdont_2.Size = New System.Drawing.Size(144, 17)
		Me._chkOdont_2.TabIndex = 18
		Me._chkOdont_2.Text = "c. bidfunktionsproblemer"
		'
		'_chkOdont_3
		'
		Me._chkOdont_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkOdont_3.DockingControl = Nothing
		Me._chkOdont_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkOdont_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOdont.SetIndex(Me._chkOdont_3, CType(3, Short))
		Me._chkOdont_3.Location = New System.Drawing.Point(272, 184)
		Me._chkOdont_3.Name = "_chkOdont_3"
		Me._chkOdont_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkOdont_3.Size = New System.Drawing.Size(81, 17)
		Me._chkOdont_3.TabIndex = 17
		Me._chkOdont_3.Text = "d. ortodonti"
		'
		'_chkOdont_4
		'
		Me._chkOdont_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkOdont_4.DockingControl = Nothing
		Me._chkOdont_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkOdont_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOdont.SetIndex(Me._chkOdont_4, CType(4, Short))
		Me._chkOdont_4.Location = New System.Drawing.Point(272, 200)
		Me._chkOdont_4.Name = "_chkOdont_4"
		Me._chkOdont_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkOdont_4.Size = New System.Drawing.Size(73, 17)
		Me._chkOdont_4.TabIndex = 16
		Me._chkOdont_4.Text = "e. traumer"
		'
		'_chkOdont_5
		'
		Me._chkOdont_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkOdont_5.DockingControl = Nothing
		Me._chkOdont_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkOdont_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOdont.SetIndex(Me._chkOdont_5, CType(5, Short))
		Me._chkOdont_5.Location = New System.Drawing.Point(272, 216)
		Me._chkOdont_5.Name = "_chkOdont_5"
		Me._chkOdont_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkOdont_5.Size = New System.Drawing.Size(65, 17)
		Me._chkOdont_5.TabIndex = 15
		Me._chkOdont_5.Text = "f. andet"
		'
		'_chkOdont_6
		'
		Me._chkOdont_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkOdont_6.DockingControl = Nothing
		Me._chkOdont_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkOdont_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOdont.SetIndex(Me._chkOdont_6, CType(6, Short))
		Me._chkOdont_6.Location = New System.Drawing.Point(360, 184)
		Me._chkOdont_6.Name = "_chkOdont_6"
		Me._chkOdont_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkOdont_6.Size = New System.Drawing.Size(89, 17)
		Me._chkOdont_6.TabIndex = 14
		Me._chkOdont_6.Text = "g. ikke oplyst"
		'
		'_chkTreat_0
		'
		Me._chkTreat_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkTreat_0.DockingControl = Nothing
		Me._chkTreat_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkTreat_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTreat.SetIndex(Me._chkTreat_0, CType(0, Short))
		Me._chkTreat_0.Location = New System.Drawing.Point(120, 240)
		Me._chkTreat_0.Name = "_chkTreat_0"
		Me._chkTreat_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkTreat_0.Size = New System.Drawing.Size(104, 17)
		Me._chkTreat_0.TabIndex = 13
		Me._chkTreat_0.Text = "a. regelmæssig"
		'
		'_chkTreat_1
		'
		Me._chkTreat_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkTreat_1.DockingControl = Nothing
		Me._chkTreat_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkTreat_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTreat.SetIndex(Me._chkTreat_1, CType(1, Short))
		Me._chkTreat_1.Location = New System.Drawing.Point(230, 240)
		Me._chkTreat_1.Name = "_chkTreat_1"
		Me._chkTreat_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkTreat_1.Size = New System.Drawing.Size(160, 17)
		Me._chkTreat_1.TabIndex = 12
		Me._chkTreat_1.Text = "b. nogenlunde regelmæssig"
		'
		'_chkTreat_2
		'
		Me._chkTreat_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkTreat_2.DockingControl = Nothing
		Me._chkTreat_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkTreat_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTreat.SetIndex(Me._chkTreat_2, CType(2, Short))
		Me._chkTreat_2.Location = New System.Drawing.Point(390, 240)
		Me._chkTreat_2.Name = "_chkTreat_2"
		Me._chkTreat_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkTreat_2.Size = New System.Drawing.Size(89, 17)
		Me._chkTreat_2.TabIndex = 11
		Me._chkTreat_2.Text = "c. sporadisk"
		'
		'_chkGenCond_0
		'
		Me._chkGenCond_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkGenCond_0.DockingControl = Nothing
		Me._chkGenCond_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkGenCond_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGenCond.SetIndex(Me._chkGenCond_0, CType(0, Short))
		Me._chkGenCond_0.Location = New System.Drawing.Point(120, 280)
		Me._chkGenCond_0.Name = "_chkGenCond_0"
		Me._chkGenCond_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkGenCond_0.Size = New System.Drawing.Size(110, 17)
		Me._chkGenCond_0.TabIndex = 10
		Me._chkGenCond_0.Text = "a. tilfredsstillende"
		'
		'_chkGenCond_1
		'
		Me._chkGenCond_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkGenCond_1.DockingControl = Nothing
		Me._chkGenCond_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkGenCond_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkGenCond.SetIndex(Me._chkGenCond_1, CType(1, Short))
		Me._chkGenCond_1.Location = New System.Drawing.Point(230, 280)
		Me._chkGenCond_1.Name = "_chkGenCond_1"
		Me._chkGenCond_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkGenCond_1.Size = New System.Drawing.Size(151, 17)
		Me._chkGenCond_1.TabIndex = 9
		Me._chkGenCond_1.Text = "b. ikke tilfredsstillende"
		'
		'_chkAttitude_0
		'
		Me._chkAttitude_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkAttitude_0.DockingControl = Nothing
		Me._chkAttitude_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkAttitude_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAttitude.SetIndex(Me._chkAttitude_0, CType(0, Short))
		Me._chkAttitude_0.Location = New System.Drawing.Point(120, 304)
		Me._chkAttitude_0.Name = "_chkAttitude_0"
		Me._chkAttitude_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkAttitude_0.Size = New System.Drawing.Size(72, 17)
		Me._chkAttitude_0.TabIndex = 8
		Me._chkAttitude_0.Text = "a. positiv"
		'
		'_chkAttitude_1
		'
		Me._chkAttitude_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkAttitude_1.DockingControl = Nothing
		Me._chkAttitude_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkAttitude_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAttitude.SetIndex(Me._chkAttitude_1, CType(1, Short))
		Me._chkAttitude_1.Location = New System.Drawing.Point(197, 304)
        Me._chkAttitude_1.Name = "_chkAttitude_1"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
#End Region
End Class
