Partial Friend Class frmSERequest
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cmdCopy = New OPUS.UI.General.OpusButton
        Me._cmdSave_2 = New OPUS.UI.General.OpusButton
        Me._cmdSave_5 = New OPUS.UI.General.OpusButton
        Me._cmdSave_3 = New OPUS.UI.General.OpusButton
        Me._cmdSave_1 = New OPUS.UI.General.OpusButton
        Me.chkPrint = New OPUS.UI.General.OpusCheckBox
        Me.cmdAvbryt = New OPUS.UI.General.OpusButton
        Me._cmdSave_0 = New OPUS.UI.General.OpusButton
        Me.fraIntention = New OPUS.UI.General.OpusGroupBox
        Me._chkIntention_9 = New OPUS.UI.General.OpusCheckBox
        Me._chkIntention_8 = New OPUS.UI.General.OpusCheckBox
        Me._chkIntention_7 = New OPUS.UI.General.OpusCheckBox
        Me._chkIntention_6 = New OPUS.UI.General.OpusCheckBox
        Me._chkIntention_5 = New OPUS.UI.General.OpusCheckBox
        Me._chkIntention_4 = New OPUS.UI.General.OpusCheckBox
        Me._chkIntention_3 = New OPUS.UI.General.OpusCheckBox
        Me._chkIntention_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkIntention_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkIntention_0 = New OPUS.UI.General.OpusCheckBox
        Me.fraInfo = New OPUS.UI.General.OpusGroupBox
        Me.chkCost = New OPUS.UI.General.OpusCheckBox
        Me.txtSent = New OPUS.UI.General.OpusTextBox
        Me._txtNo_4 = New OPUS.UI.General.OpusTextBox
        Me._txtNo_3 = New OPUS.UI.General.OpusTextBox
        Me._txtNo_2 = New OPUS.UI.General.OpusTextBox
        Me._txtNo_1 = New OPUS.UI.General.OpusTextBox
        Me._txtNo_0 = New OPUS.UI.General.OpusTextBox
        Me._chkInfo_2 = New OPUS.UI.General.OpusCheckBox
        Me._chkInfo_1 = New OPUS.UI.General.OpusCheckBox
        Me._chkInfo_0 = New OPUS.UI.General.OpusCheckBox
        Me.Line2 = New OPUS.UI.General.OpusLabel
        Me.Line1 = New OPUS.UI.General.OpusLabel
        Me.lblSent = New OPUS.UI.General.OpusLabel
        Me._lblNo_4 = New OPUS.UI.General.OpusLabel
        Me._lblNo_3 = New OPUS.UI.General.OpusLabel
        Me._lblNo_2 = New OPUS.UI.General.OpusLabel
        Me._lblNo_1 = New OPUS.UI.General.OpusLabel
        Me._lblNo_0 = New OPUS.UI.General.OpusLabel
        Me.fraProvider = New OPUS.UI.General.OpusGroupBox
        Me.lblBusinessNoData = New OPUS.UI.General.OpusLabel
        Me.lblBusinessNo = New OPUS.UI.General.OpusLabel
        Me.lblLevNoData = New OPUS.UI.General.OpusLabel
        Me.lblLevNo = New OPUS.UI.General.OpusLabel
        Me.lblProvOrg = New OPUS.UI.General.OpusLabel
        Me.lblProvOrgData = New OPUS.UI.General.OpusLabel
        Me.lblProvCity = New OPUS.UI.General.OpusLabel
        Me.lblProvZipCode = New OPUS.UI.General.OpusLabel
        Me.lblProvAddress = New OPUS.UI.General.OpusLabel
        Me.lblProvName = New OPUS.UI.General.OpusLabel
        Me.fraPatient = New OPUS.UI.General.OpusGroupBox
        Me.lblPatName = New OPUS.UI.General.OpusLabel
        Me.lblPatSSN = New OPUS.UI.General.OpusLabel
        Me._fraToothScheme_1 = New OPUS.UI.General.OpusPanel
        Me._txtApikal_16 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_17 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_18 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_19 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_20 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_21 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_22 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_23 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_24 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_25 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_26 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_27 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_28 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_29 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_30 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_31 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_31 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_30 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_29 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_28 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_27 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_26 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_25 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_24 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_23 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_22 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_21 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_20 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_19 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_18 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_17 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_16 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_31 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_30 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_29 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_28 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_27 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_26 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_25 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_24 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_23 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_22 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_21 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_20 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_19 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_18 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_17 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_16 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_31 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_30 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_29 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_28 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_27 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_26 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_25 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_24 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_23 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_22 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_21 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_20 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_19 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_18 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_17 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_16 = New OPUS.UI.General.OpusTextBox
        Me._lblApikal_1 = New OPUS.UI.General.OpusLabel
        Me._lblPeriodontics_1 = New OPUS.UI.General.OpusLabel
        Me._lblCaries_1 = New OPUS.UI.General.OpusLabel
        Me._lblPrev_1 = New OPUS.UI.General.OpusLabel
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
        Me._lblTooth_41 = New OPUS.UI.General.OpusLabel
        Me.txtAnamnes = New OPUS.UI.General.OpusTextBox
        Me._fraToothScheme_0 = New OPUS.UI.General.OpusPanel
        Me._txtApikal_0 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_1 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_2 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_3 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_4 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_5 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_6 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_7 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_8 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_9 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_10 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_11 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_12 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_13 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_14 = New OPUS.UI.General.OpusTextBox
        Me._txtApikal_15 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_15 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_14 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_13 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_12 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_11 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_10 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_9 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_8 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_15 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_14 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_13 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_12 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_11 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_10 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_9 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_8 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_15 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_14 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_13 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_12 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_11 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_10 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_9 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_8 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_7 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_6 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_5 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_4 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_3 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_2 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_1 = New OPUS.UI.General.OpusTextBox
        Me._txtPerio_0 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_7 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_6 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_5 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_4 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_3 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_2 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_1 = New OPUS.UI.General.OpusTextBox
        Me._txtCaries_0 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_7 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_6 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_5 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_4 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_3 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_2 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_1 = New OPUS.UI.General.OpusTextBox
        Me._txtPrev_0 = New OPUS.UI.General.OpusTextBox
        Me._lblApikal_0 = New OPUS.UI.General.OpusLabel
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
        Me._lblPeriodontics_0 = New OPUS.UI.General.OpusLabel
        Me._lblCaries_0 = New OPUS.UI.General.OpusLabel
        Me._lblPrev_0 = New OPUS.UI.General.OpusLabel
        Me.lblToothCaption = New OPUS.UI.General.OpusLabel
        Me.lblAnames = New OPUS.UI.General.OpusLabel
        Me.frmTimeEstimation = New OPUS.UI.General.OpusGroupBox
        Me.txt81 = New OPUS.UI.General.OpusTextBox
        Me.txtDentalTechnic = New OPUS.UI.General.OpusTextBox
        Me.lbl81 = New OPUS.UI.General.OpusLabel
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me.List1 = New OPUS.UI.General.OpusListBox
        Me._fraTreat1_1 = New OPUS.UI.General.OpusPanel
        Me.txtTreatLJ = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_31 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_30 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_29 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_28 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_27 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_26 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_25 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_24 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_23 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_22 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_21 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_20 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_19 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_18 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_17 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_16 = New OPUS.UI.General.OpusTextBox
        Me.lblTreatLJ = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_31 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_30 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_29 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_28 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_27 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_26 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_25 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_24 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_23 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_22 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_21 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_20 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_19 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_18 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_17 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_16 = New OPUS.UI.General.OpusLabel
        Me._fraTreat1_0 = New OPUS.UI.General.OpusPanel
        Me.txtTreatUJ = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_15 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_14 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_13 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_12 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_11 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_10 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_9 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_8 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_7 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_6 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_5 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_4 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_3 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_2 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_1 = New OPUS.UI.General.OpusTextBox
        Me._txtPlan_0 = New OPUS.UI.General.OpusTextBox
        Me.lblTreatUJ = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_15 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_14 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_13 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_12 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_11 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_10 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_9 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_8 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_7 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_6 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_5 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_4 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_3 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_2 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_1 = New OPUS.UI.General.OpusLabel
        Me._lblToothPlan_0 = New OPUS.UI.General.OpusLabel
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.txtNotes = New OPUS.UI.General.OpusTextBox
        Me.TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.lblNotes = New OPUS.UI.General.OpusLabel
        Me._lblSum_5 = New OPUS.UI.General.OpusLabel
        Me._lblSum_4 = New OPUS.UI.General.OpusLabel
        Me._lblSum_3 = New OPUS.UI.General.OpusLabel
        Me._lblSum_2 = New OPUS.UI.General.OpusLabel
        Me._lblSum_1 = New OPUS.UI.General.OpusLabel
        Me._lblSum_0 = New OPUS.UI.General.OpusLabel
        Me._cmdSave_4 = New OPUS.UI.General.OpusButton
        Me.SSTab1 = New OPUS.UI.General.OpusTabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage
        Me._SSTab1_TabPage4 = New System.Windows.Forms.TabPage
        Me.TDBGrid2 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.chkInfo = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkIntention = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.cmdSave = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.fraToothScheme = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.fraTreat1 = New Microsoft.VisualBasic.Compatibility.VB6.PanelArray(Me.components)
        Me.lblApikal = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblCaries = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblNo = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblPeriodontics = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblPrev = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblSum = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblTooth = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblToothPlan = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtApikal = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtCaries = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtNo = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtPerio = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtPlan = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtPrev = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraIntention.SuspendLayout()
        Me.fraInfo.SuspendLayout()
        Me.fraProvider.SuspendLayout()
        Me.fraPatient.SuspendLayout()
        Me._fraToothScheme_1.SuspendLayout()
        Me._fraToothScheme_0.SuspendLayout()
        Me.frmTimeEstimation.SuspendLayout()
        Me._fraTreat1_1.SuspendLayout()
        Me._fraTreat1_0.SuspendLayout()
        CType(Me.TDBGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me._SSTab1_TabPage3.SuspendLayout()
        Me._SSTab1_TabPage4.SuspendLayout()
        CType(Me.TDBGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIntention, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fraToothScheme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fraTreat1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApikal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCaries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPeriodontics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTooth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblToothPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtApikal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCaries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.BackColor = System.Drawing.Color.Transparent
        Me.cmdCopy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCopy.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdCopy, OPUS.Main.Entity.fmSE)
        Me.cmdCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopy.Location = New System.Drawing.Point(8, 516)
        Me.cmdCopy.Name = "cmdCopy"
        Me.PermissionProvider.SetPermission(Me.cmdCopy, OPUS.Main.Permission.Read)
        Me.cmdCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCopy.Size = New System.Drawing.Size(121, 25)
        Me.cmdCopy.TabIndex = 313
        Me.cmdCopy.Text = "Kopiera senaste FHP"
        Me.cmdCopy.UseVisualStyleBackColor = False
        '
        '_cmdSave_2
        '
        Me._cmdSave_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._cmdSave_2.BackColor = System.Drawing.Color.Transparent
        Me._cmdSave_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSave_2.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me._cmdSave_2, OPUS.Main.Entity.fmSE)
        Me._cmdSave_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSave_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.SetIndex(Me._cmdSave_2, CType(2, Short))
        Me._cmdSave_2.Location = New System.Drawing.Point(137, 516)
        Me._cmdSave_2.Name = "_cmdSave_2"
        Me.PermissionProvider.SetPermission(Me._cmdSave_2, OPUS.Main.Permission.Read)
        Me._cmdSave_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSave_2.Size = New System.Drawing.Size(169, 25)
        Me._cmdSave_2.TabIndex = 302
        Me._cmdSave_2.Text = "Spara och skicka till C-takt Link"
        Me._cmdSave_2.UseVisualStyleBackColor = False
        Me._cmdSave_2.Visible = False
        '
        '_cmdSave_5
        '
        Me._cmdSave_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me._cmdSave_5.BackColor = System.Drawing.Color.Transparent
        Me._cmdSave_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSave_5.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me._cmdSave_5, OPUS.Main.Entity.fmSE)
        Me._cmdSave_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSave_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.SetIndex(Me._cmdSave_5, CType(5, Short))
        Me._cmdSave_5.Location = New System.Drawing.Point(184, 516)
        Me._cmdSave_5.Name = "_cmdSave_5"
        Me.PermissionProvider.SetPermission(Me._cmdSave_5, OPUS.Main.Permission.Read)
        Me._cmdSave_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSave_5.Size = New System.Drawing.Size(121, 25)
        Me._cmdSave_5.TabIndex = 305
        Me._cmdSave_5.Text = "Öppna C-takt Link"
        Me._cmdSave_5.UseVisualStyleBackColor = False
        Me._cmdSave_5.Visible = False
        '
        '_cmdSave_3
        '
        Me._cmdSave_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._cmdSave_3.BackColor = System.Drawing.Color.Transparent
        Me._cmdSave_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSave_3.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me._cmdSave_3, OPUS.Main.Entity.fmSE)
        Me._cmdSave_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSave_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.SetIndex(Me._cmdSave_3, CType(3, Short))
        Me._cmdSave_3.Location = New System.Drawing.Point(154, 516)
        Me._cmdSave_3.Name = "_cmdSave_3"
        Me.PermissionProvider.SetPermission(Me._cmdSave_3, OPUS.Main.Permission.Read)
        Me._cmdSave_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSave_3.Size = New System.Drawing.Size(154, 25)
        Me._cmdSave_3.TabIndex = 303
        Me._cmdSave_3.Text = "Spara och öppna C-takt Link"
        Me._cmdSave_3.UseVisualStyleBackColor = False
        Me._cmdSave_3.Visible = False
        '
        '_cmdSave_1
        '
        Me._cmdSave_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._cmdSave_1.BackColor = System.Drawing.Color.Transparent
        Me._cmdSave_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSave_1.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me._cmdSave_1, OPUS.Main.Entity.fmSE)
        Me._cmdSave_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSave_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.SetIndex(Me._cmdSave_1, CType(1, Short))
        Me._cmdSave_1.Location = New System.Drawing.Point(448, 516)
        Me._cmdSave_1.Name = "_cmdSave_1"
        Me.PermissionProvider.SetPermission(Me._cmdSave_1, OPUS.Main.Permission.Read)
        Me._cmdSave_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSave_1.Size = New System.Drawing.Size(81, 25)
        Me._cmdSave_1.TabIndex = 298
        Me._cmdSave_1.Text = "&Skriv ut"
        Me._cmdSave_1.UseVisualStyleBackColor = False
        Me._cmdSave_1.Visible = False
        '
        'chkPrint
        '
        Me.chkPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrint.Checked = True
        Me.chkPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrint.DockingControl = Nothing
        Me.chkPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrint.Location = New System.Drawing.Point(320, 521)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrint.Size = New System.Drawing.Size(81, 17)
        Me.chkPrint.TabIndex = 297
        Me.chkPrint.Text = "Utskrift"
        '
        'cmdAvbryt
        '
        Me.cmdAvbryt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAvbryt.BackColor = System.Drawing.Color.Transparent
        Me.cmdAvbryt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAvbryt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAvbryt.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdAvbryt, OPUS.Main.Entity.fmSE)
        Me.cmdAvbryt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAvbryt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAvbryt.Location = New System.Drawing.Point(536, 516)
        Me.cmdAvbryt.Name = "cmdAvbryt"
        Me.PermissionProvider.SetPermission(Me.cmdAvbryt, OPUS.Main.Permission.Read)
        Me.cmdAvbryt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAvbryt.Size = New System.Drawing.Size(81, 25)
        Me.cmdAvbryt.TabIndex = 288
        Me.cmdAvbryt.Text = "Avbryt"
        Me.cmdAvbryt.UseVisualStyleBackColor = False
        '
        '_cmdSave_0
        '
        Me._cmdSave_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._cmdSave_0.BackColor = System.Drawing.Color.Transparent
        Me._cmdSave_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSave_0.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me._cmdSave_0, OPUS.Main.Entity.fmSE)
        Me._cmdSave_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSave_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.SetIndex(Me._cmdSave_0, CType(0, Short))
        Me._cmdSave_0.Location = New System.Drawing.Point(416, 516)
        Me._cmdSave_0.Name = "_cmdSave_0"
        Me.PermissionProvider.SetPermission(Me._cmdSave_0, OPUS.Main.Permission.Read)
        Me._cmdSave_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSave_0.Size = New System.Drawing.Size(113, 25)
        Me._cmdSave_0.TabIndex = 287
        Me._cmdSave_0.Text = "&Spara och skriv ut"
        Me._cmdSave_0.UseVisualStyleBackColor = False
        '
        'fraIntention
        '
        Me.fraIntention.Controls.Add(Me._chkIntention_9)
        Me.fraIntention.Controls.Add(Me._chkIntention_8)
        Me.fraIntention.Controls.Add(Me._chkIntention_7)
        Me.fraIntention.Controls.Add(Me._chkIntention_6)
        Me.fraIntention.Controls.Add(Me._chkIntention_5)
        Me.fraIntention.Controls.Add(Me._chkIntention_4)
        Me.fraIntention.Controls.Add(Me._chkIntention_3)
        Me.fraIntention.Controls.Add(Me._chkIntention_2)
        Me.fraIntention.Controls.Add(Me._chkIntention_1)
        Me.fraIntention.Controls.Add(Me._chkIntention_0)
        Me.fraIntention.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraIntention.Location = New System.Drawing.Point(8, 10)
        Me.fraIntention.Name = "fraIntention"
        Me.fraIntention.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraIntention.Size = New System.Drawing.Size(590, 57)
        Me.fraIntention.TabIndex = 1
        Me.fraIntention.TabStop = False
        Me.fraIntention.Text = "Prövningen avser"
        '
        '_chkIntention_9
        '
        Me._chkIntention_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkIntention_9.DockingControl = Nothing
        Me._chkIntention_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkIntention_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIntention.SetIndex(Me._chkIntention_9, CType(9, Short))
        Me._chkIntention_9.Location = New System.Drawing.Point(456, 32)
        Me._chkIntention_9.Name = "_chkIntention_9"
        Me._chkIntention_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkIntention_9.Size = New System.Drawing.Size(113, 17)
        Me._chkIntention_9.TabIndex = 11
        Me._chkIntention_9.Text = "Högkostnadsskydd"
        '
        '_chkIntention_8
        '
        Me._chkIntention_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkIntention_8.DockingControl = Nothing
        Me._chkIntention_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkIntention_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIntention.SetIndex(Me._chkIntention_8, CType(8, Short))
        Me._chkIntention_8.Location = New System.Drawing.Point(456, 16)
        Me._chkIntention_8.Name = "_chkIntention_8"
        Me._chkIntention_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkIntention_8.Size = New System.Drawing.Size(113, 17)
        Me._chkIntention_8.TabIndex = 10
        Me._chkIntention_8.Text = "Frivillig"
        '
        '_chkIntention_7
        '
        Me._chkIntention_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkIntention_7.DockingControl = Nothing
        Me._chkIntention_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkIntention_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIntention.SetIndex(Me._chkIntention_7, CType(7, Short))
        Me._chkIntention_7.Location = New System.Drawing.Point(336, 32)
        Me._chkIntention_7.Name = "_chkIntention_7"
        Me._chkIntention_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkIntention_7.Size = New System.Drawing.Size(113, 17)
        Me._chkIntention_7.TabIndex = 9
        Me._chkIntention_7.Text = "2:stegsprövning"
        '
        '_chkIntention_6
        '
        Me._chkIntention_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkIntention_6.DockingControl = Nothing
        Me._chkIntention_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkIntention_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIntention.SetIndex(Me._chkIntention_6, CType(6, Short))
        Me._chkIntention_6.Location = New System.Drawing.Point(336, 16)
        Me._chkIntention_6.Name = "_chkIntention_6"
        Me._chkIntention_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkIntention_6.Size = New System.Drawing.Size(113, 17)
        Me._chkIntention_6.TabIndex = 8
        Me._chkIntention_6.Text = "Impl./ Protetik"
        '
        '_chkIntention_5
        '
        Me._chkIntention_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkIntention_5.DockingControl = Nothing
        Me._chkIntention_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkIntention_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIntention.SetIndex(Me._chkIntention_5, CType(5, Short))
        Me._chkIntention_5.Location = New System.Drawing.Point(224, 32)
        Me._chkIntention_5.Name = "_chkIntention_5"
        Me._chkIntention_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkIntention_5.Size = New System.Drawing.Size(113, 17)
        Me._chkIntention_5.TabIndex = 7
        Me._chkIntention_5.Text = "Tidsdebitering"
        '
        '_chkIntention_4
        '
        Me._chkIntention_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkIntention_4.DockingControl = Nothing
        Me._chkIntention_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkIntention_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIntention.SetIndex(Me._chkIntention_4, CType(4, Short))
        Me._chkIntention_4.Location = New System.Drawing.Point(224, 16)
        Me._chkIntention_4.Name = "_chkIntention_4"
        Me._chkIntention_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkIntention_4.Size = New System.Drawing.Size(113, 17)
        Me._chkIntention_4.TabIndex = 6
        Me._chkIntention_4.Text = "Hjälpmedel"
        '
        '_chkIntention_3
        '
        Me._chkIntention_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkIntention_3.DockingControl = Nothing
        Me._chkIntention_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkIntention_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIntention.SetIndex(Me._chkIntention_3, CType(3, Short))
        Me._chkIntention_3.Location = New System.Drawing.Point(104, 32)
        Me._chkIntention_3.Name = "_chkIntention_3"
        Me._chkIntention_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkIntention_3.Size = New System.Drawing.Size(113, 17)
        Me._chkIntention_3.TabIndex = 5
        Me._chkIntention_3.Text = "Förhöjd ersättning"
        '
        '_chkIntention_2
        '
        Me._chkIntention_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkIntention_2.DockingControl = Nothing
        Me._chkIntention_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkIntention_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIntention.SetIndex(Me._chkIntention_2, CType(2, Short))
        Me._chkIntention_2.Location = New System.Drawing.Point(104, 16)
        Me._chkIntention_2.Name = "_chkIntention_2"
        Me._chkIntention_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkIntention_2.Size = New System.Drawing.Size(113, 17)
        Me._chkIntention_2.TabIndex = 4
        Me._chkIntention_2.Text = "16§ (omgörning)"
        '
        '_chkIntention_1
        '
        Me._chkIntention_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkIntention_1.DockingControl = Nothing
        Me._chkIntention_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkIntention_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIntention.SetIndex(Me._chkIntention_1, CType(1, Short))
        Me._chkIntention_1.Location = New System.Drawing.Point(8, 32)
        Me._chkIntention_1.Name = "_chkIntention_1"
        Me._chkIntention_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkIntention_1.Size = New System.Drawing.Size(113, 17)
        Me._chkIntention_1.TabIndex = 3
        Me._chkIntention_1.Text = "Tandregl"
        '
        '_chkIntention_0
        '
        Me._chkIntention_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkIntention_0.DockingControl = Nothing
        Me._chkIntention_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkIntention_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIntention.SetIndex(Me._chkIntention_0, CType(0, Short))
        Me._chkIntention_0.Location = New System.Drawing.Point(8, 16)
        Me._chkIntention_0.Name = "_chkIntention_0"
        Me._chkIntention_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkIntention_0.Size = New System.Drawing.Size(113, 17)
        Me._chkIntention_0.TabIndex = 2
        Me._chkIntention_0.Text = "Konv. protetik"
        '
        'fraInfo
        '
        Me.fraInfo.Controls.Add(Me.chkCost)
        Me.fraInfo.Controls.Add(Me.txtSent)
        Me.fraInfo.Controls.Add(Me._txtNo_4)
        Me.fraInfo.Controls.Add(Me._txtNo_3)
        Me.fraInfo.Controls.Add(Me._txtNo_2)
        Me.fraInfo.Controls.Add(Me._txtNo_1)
        Me.fraInfo.Controls.Add(Me._txtNo_0)
        Me.fraInfo.Controls.Add(Me._chkInfo_2)
        Me.fraInfo.Controls.Add(Me._chkInfo_1)
        Me.fraInfo.Controls.Add(Me._chkInfo_0)
        Me.fraInfo.Controls.Add(Me.Line2)
        Me.fraInfo.Controls.Add(Me.Line1)
        Me.fraInfo.Controls.Add(Me.lblSent)
        Me.fraInfo.Controls.Add(Me._lblNo_4)
        Me.fraInfo.Controls.Add(Me._lblNo_3)
        Me.fraInfo.Controls.Add(Me._lblNo_2)
        Me.fraInfo.Controls.Add(Me._lblNo_1)
        Me.fraInfo.Controls.Add(Me._lblNo_0)
        Me.fraInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraInfo.Location = New System.Drawing.Point(8, 68)
        Me.fraInfo.Name = "fraInfo"
        Me.fraInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraInfo.Size = New System.Drawing.Size(590, 89)
        Me.fraInfo.TabIndex = 12
        Me.fraInfo.TabStop = False
        '
        'chkCost
        '
        Me.chkCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCost.DockingControl = Nothing
        Me.chkCost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCost.Location = New System.Drawing.Point(112, 16)
        Me.chkCost.Name = "chkCost"
        Me.chkCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCost.Size = New System.Drawing.Size(113, 17)
        Me.chkCost.TabIndex = 23
        Me.chkCost.Text = "Kostn.ber. bifogas"
        '
        'txtSent
        '
        Me.txtSent.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSent, True)
        Me.txtSent.BackColor = System.Drawing.SystemColors.Window
        Me.txtSent.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSent, OPUS.UI.General.FieldType.TextBox)
        Me.txtSent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSent.Location = New System.Drawing.Point(176, 48)
        Me.txtSent.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtSent, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSent, 0)
        Me.txtSent.Name = "txtSent"
        Me.txtSent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSent.Size = New System.Drawing.Size(65, 20)
        Me.txtSent.TabIndex = 22
        '
        '_txtNo_4
        '
        Me._txtNo_4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtNo_4, True)
        Me._txtNo_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtNo_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtNo_4, OPUS.UI.General.FieldType.TextBox)
        Me._txtNo_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtNo_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNo.SetIndex(Me._txtNo_4, CType(4, Short))
        Me._txtNo_4.Location = New System.Drawing.Point(528, 40)
        Me._txtNo_4.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me._txtNo_4, 0)
        Me.ErrorProvider.SetMinSize(Me._txtNo_4, 0)
        Me._txtNo_4.Name = "_txtNo_4"
        Me._txtNo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtNo_4.Size = New System.Drawing.Size(25, 20)
        Me._txtNo_4.TabIndex = 32
        '
        '_txtNo_3
        '
        Me._txtNo_3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me._txtNo_3, True)
        Me._txtNo_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtNo_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me._txtNo_3, OPUS.UI.General.FieldType.TextBox)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
        Me.InitializeComponentPart8()
        Me.InitializeComponentPart9()
        Me.InitializeComponentPart10()
    End Sub
#End Region
End Class
