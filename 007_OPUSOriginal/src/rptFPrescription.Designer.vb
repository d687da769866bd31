Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptFPrescription
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public Label73 As DataDynamics.ActiveReports.Label = Nothing
    Public Label74 As DataDynamics.ActiveReports.Label = Nothing
    Public Shape1 As DataDynamics.ActiveReports.Shape = Nothing
    Public chkUse0 As DataDynamics.ActiveReports.CheckBox = Nothing
    Public Shape7 As DataDynamics.ActiveReports.Shape = Nothing
    Public txtName1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrescription2_1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtInsuranceCompany1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPrescription1_1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblName As DataDynamics.ActiveReports.Label = Nothing
    Public lblDateOfBirth As DataDynamics.ActiveReports.Label = Nothing
    Public lblWeight As DataDynamics.ActiveReports.Label = Nothing
    Public txtDateOfBirth1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtWeight1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line5 As DataDynamics.ActiveReports.Line = Nothing
    Public lblCategory As DataDynamics.ActiveReports.Label = Nothing
    Public lblInsuranceCompany As DataDynamics.ActiveReports.Label = Nothing
    Public Rec1Label As DataDynamics.ActiveReports.Label = Nothing
    Public Line8 As DataDynamics.ActiveReports.Line = Nothing
    Public Rec2Label As DataDynamics.ActiveReports.Label = Nothing
    Public txtPrescription1_2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public PricingLabel As DataDynamics.ActiveReports.Label = Nothing
    Public Line9 As DataDynamics.ActiveReports.Line = Nothing
    Public txtInsurance1_1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtInsurance1_2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line10 As DataDynamics.ActiveReports.Line = Nothing
    Public Line11 As DataDynamics.ActiveReports.Line = Nothing
    Public SignatureLabel As DataDynamics.ActiveReports.Label = Nothing
    Public LocationTimeLabel As DataDynamics.ActiveReports.Label = Nothing
    Public SVStampLabel As DataDynamics.ActiveReports.Label = Nothing
    Public Line13 As DataDynamics.ActiveReports.Line = Nothing
    Public WarningLabel As DataDynamics.ActiveReports.Label = Nothing
    Public Line14 As DataDynamics.ActiveReports.Line = Nothing
    Public SecialMedicineLabel As DataDynamics.ActiveReports.Label = Nothing
    Public Line29 As DataDynamics.ActiveReports.Line = Nothing
    Public Line30 As DataDynamics.ActiveReports.Line = Nothing
    Public Line31 As DataDynamics.ActiveReports.Line = Nothing
    Public Line32 As DataDynamics.ActiveReports.Line = Nothing
    Public Line33 As DataDynamics.ActiveReports.Line = Nothing
    Public Line34 As DataDynamics.ActiveReports.Line = Nothing
    Public Line35 As DataDynamics.ActiveReports.Line = Nothing
    Public Line36 As DataDynamics.ActiveReports.Line = Nothing
    Public Line37 As DataDynamics.ActiveReports.Line = Nothing
    Public RenvalLabel As DataDynamics.ActiveReports.Label = Nothing
    Public Line39 As DataDynamics.ActiveReports.Line = Nothing
    Public Line41 As DataDynamics.ActiveReports.Line = Nothing
    Public Line43 As DataDynamics.ActiveReports.Line = Nothing
    Public Line58 As DataDynamics.ActiveReports.Line = Nothing
    Public Line60 As DataDynamics.ActiveReports.Line = Nothing
    Public Line61 As DataDynamics.ActiveReports.Line = Nothing
    Public Line62 As DataDynamics.ActiveReports.Line = Nothing
    Public Line63 As DataDynamics.ActiveReports.Line = Nothing
    Public Line65 As DataDynamics.ActiveReports.Line = Nothing
    Public Line66 As DataDynamics.ActiveReports.Line = Nothing
    Public Line67 As DataDynamics.ActiveReports.Line = Nothing
    Public Line68 As DataDynamics.ActiveReports.Line = Nothing
    Public Line69 As DataDynamics.ActiveReports.Line = Nothing
    Public Line70 As DataDynamics.ActiveReports.Line = Nothing
    Public Line71 As DataDynamics.ActiveReports.Line = Nothing
    Public Label10 As DataDynamics.ActiveReports.Label = Nothing
    Public Label11 As DataDynamics.ActiveReports.Label = Nothing
    Public Line72 As DataDynamics.ActiveReports.Line = Nothing
    Public Line73 As DataDynamics.ActiveReports.Line = Nothing
    Public Line74 As DataDynamics.ActiveReports.Line = Nothing
    Public Line75 As DataDynamics.ActiveReports.Line = Nothing
    Public Line76 As DataDynamics.ActiveReports.Line = Nothing
    Public Line77 As DataDynamics.ActiveReports.Line = Nothing
    Public Line78 As DataDynamics.ActiveReports.Line = Nothing
    Public Line79 As DataDynamics.ActiveReports.Line = Nothing
    Public Line80 As DataDynamics.ActiveReports.Line = Nothing
    Public Line81 As DataDynamics.ActiveReports.Line = Nothing
    Public Line82 As DataDynamics.ActiveReports.Line = Nothing
    Public Label12 As DataDynamics.ActiveReports.Label = Nothing
    Public Label13 As DataDynamics.ActiveReports.Label = Nothing
    Public Label14 As DataDynamics.ActiveReports.Label = Nothing
    Public Label15 As DataDynamics.ActiveReports.Label = Nothing
    Public Label16 As DataDynamics.ActiveReports.Label = Nothing
    Public Label17 As DataDynamics.ActiveReports.Label = Nothing
    Public Label18 As DataDynamics.ActiveReports.Label = Nothing
    Public Label19 As DataDynamics.ActiveReports.Label = Nothing
    Public Label20 As DataDynamics.ActiveReports.Label = Nothing
    Public Label21 As DataDynamics.ActiveReports.Label = Nothing
    Public Label22 As DataDynamics.ActiveReports.Label = Nothing
    Public Label23 As DataDynamics.ActiveReports.Label = Nothing
    Public Label24 As DataDynamics.ActiveReports.Label = Nothing
    Public Label25 As DataDynamics.ActiveReports.Label = Nothing
    Public Label26 As DataDynamics.ActiveReports.Label = Nothing
    Public Label27 As DataDynamics.ActiveReports.Label = Nothing
    Public Label28 As DataDynamics.ActiveReports.Label = Nothing
    Public Label29 As DataDynamics.ActiveReports.Label = Nothing
    Public Label30 As DataDynamics.ActiveReports.Label = Nothing
    Public Label31 As DataDynamics.ActiveReports.Label = Nothing
    Public Label32 As DataDynamics.ActiveReports.Label = Nothing
    Public Label33 As DataDynamics.ActiveReports.Label = Nothing
    Public Label34 As DataDynamics.ActiveReports.Label = Nothing
    Public Label35 As DataDynamics.ActiveReports.Label = Nothing
    Public Label36 As DataDynamics.ActiveReports.Label = Nothing
    Public Label37 As DataDynamics.ActiveReports.Label = Nothing
    Public Label38 As DataDynamics.ActiveReports.Label = Nothing
    Public Label39 As DataDynamics.ActiveReports.Label = Nothing
    Public Label40 As DataDynamics.ActiveReports.Label = Nothing
    Public Label41 As DataDynamics.ActiveReports.Label = Nothing
    Public rep1RenLabel1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label43 As DataDynamics.ActiveReports.Label = Nothing
    Public Label44 As DataDynamics.ActiveReports.Label = Nothing
    Public Label45 As DataDynamics.ActiveReports.Label = Nothing
    Public Label46 As DataDynamics.ActiveReports.Label = Nothing
    Public Label47 As DataDynamics.ActiveReports.Label = Nothing
    Public Label48 As DataDynamics.ActiveReports.Label = Nothing
    Public Label49 As DataDynamics.ActiveReports.Label = Nothing
    Public Label50 As DataDynamics.ActiveReports.Label = Nothing
    Public Label51 As DataDynamics.ActiveReports.Label = Nothing
    Public Label52 As DataDynamics.ActiveReports.Label = Nothing
    Public Label53 As DataDynamics.ActiveReports.Label = Nothing
    Public Line83 As DataDynamics.ActiveReports.Line = Nothing
    Public Label54 As DataDynamics.ActiveReports.Label = Nothing
    Public txtName2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line84 As DataDynamics.ActiveReports.Line = Nothing
    Public Line85 As DataDynamics.ActiveReports.Line = Nothing
    Public Label55 As DataDynamics.ActiveReports.Label = Nothing
    Public Label56 As DataDynamics.ActiveReports.Label = Nothing
    Public txtDateOfBirth2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtWeight2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line86 As DataDynamics.ActiveReports.Line = Nothing
    Public Line87 As DataDynamics.ActiveReports.Line = Nothing
    Public Label57 As DataDynamics.ActiveReports.Label = Nothing
    Public Label58 As DataDynamics.ActiveReports.Label = Nothing
    Public txtInsuranceCompany2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line88 As DataDynamics.ActiveReports.Line = Nothing
    Public Line89 As DataDynamics.ActiveReports.Line = Nothing
    Public Label59 As DataDynamics.ActiveReports.Label = Nothing
    Public Line90 As DataDynamics.ActiveReports.Line = Nothing
    Public Label60 As DataDynamics.ActiveReports.Label = Nothing
    Public txtPrescription2_2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label61 As DataDynamics.ActiveReports.Label = Nothing
    Public txtInsurance2_1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtInsurance2_2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label64 As DataDynamics.ActiveReports.Label = Nothing
    Public Label65 As DataDynamics.ActiveReports.Label = Nothing
    Public Label66 As DataDynamics.ActiveReports.Label = Nothing
    Public Line94 As DataDynamics.ActiveReports.Line = Nothing
    Public Line97 As DataDynamics.ActiveReports.Line = Nothing
    Public Label68 As DataDynamics.ActiveReports.Label = Nothing
    Public Line98 As DataDynamics.ActiveReports.Line = Nothing
    Public Line116 As DataDynamics.ActiveReports.Line = Nothing
    Public Line117 As DataDynamics.ActiveReports.Line = Nothing
    Public lblContact1 As DataDynamics.ActiveReports.Label = Nothing
    Public chkUse1 As DataDynamics.ActiveReports.CheckBox = Nothing
    Public lblTax1 As DataDynamics.ActiveReports.Label = Nothing
    Public chkInsurance1_1 As DataDynamics.ActiveReports.CheckBox = Nothing
    Public chkInsurance1_2 As DataDynamics.ActiveReports.CheckBox = Nothing
    Public lblSign1 As DataDynamics.ActiveReports.Label = Nothing
    Public Line1 As DataDynamics.ActiveReports.Line = Nothing
    Public Line4 As DataDynamics.ActiveReports.Line = Nothing
    Public Line6 As DataDynamics.ActiveReports.Line = Nothing
    Public Line7 As DataDynamics.ActiveReports.Line = Nothing
    Public Line27 As DataDynamics.ActiveReports.Line = Nothing
    Public PageBreak1 As DataDynamics.ActiveReports.PageBreak = Nothing
    Public chkInsurance2_2 As DataDynamics.ActiveReports.CheckBox = Nothing
    Public chkInsurance2_1 As DataDynamics.ActiveReports.CheckBox = Nothing
    Public chkUse2 As DataDynamics.ActiveReports.CheckBox = Nothing
    Public chkUse3 As DataDynamics.ActiveReports.CheckBox = Nothing
    Public lblTax2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblSign2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblContact2 As DataDynamics.ActiveReports.Label = Nothing
    Public Line38 As DataDynamics.ActiveReports.Line = Nothing
    Public Line40 As DataDynamics.ActiveReports.Line = Nothing
    Public Line42 As DataDynamics.ActiveReports.Line = Nothing
    Public Line45 As DataDynamics.ActiveReports.Line = Nothing
    Public Line47 As DataDynamics.ActiveReports.Line = Nothing
    Public Line48 As DataDynamics.ActiveReports.Line = Nothing
    Public Line49 As DataDynamics.ActiveReports.Line = Nothing
    Public Line50 As DataDynamics.ActiveReports.Line = Nothing
    Public Line51 As DataDynamics.ActiveReports.Line = Nothing
    Public Line52 As DataDynamics.ActiveReports.Line = Nothing
    Public Line53 As DataDynamics.ActiveReports.Line = Nothing
    Public Line54 As DataDynamics.ActiveReports.Line = Nothing
    Public Line55 As DataDynamics.ActiveReports.Line = Nothing
    Public Line56 As DataDynamics.ActiveReports.Line = Nothing
    Public Line119 As DataDynamics.ActiveReports.Line = Nothing
    Public Line120 As DataDynamics.ActiveReports.Line = Nothing
    Public Line28 As DataDynamics.ActiveReports.Line = Nothing
    Public Line121 As DataDynamics.ActiveReports.Line = Nothing
    Public Line15 As DataDynamics.ActiveReports.Line = Nothing
    Public Label81 As DataDynamics.ActiveReports.Label = Nothing
    Public Label82 As DataDynamics.ActiveReports.Label = Nothing
    Public txtSVNo As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtSVNoFirst As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents RichEdit1 As DataDynamics.ActiveReports.RichTextBox

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFPrescription))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.chkUse0 = New DataDynamics.ActiveReports.CheckBox
        Me.Shape7 = New DataDynamics.ActiveReports.Shape
        Me.txtName1 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrescription2_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtInsuranceCompany1 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrescription1_1 = New DataDynamics.ActiveReports.TextBox
        Me.lblName = New DataDynamics.ActiveReports.Label
        Me.lblDateOfBirth = New DataDynamics.ActiveReports.Label
        Me.lblWeight = New DataDynamics.ActiveReports.Label
        Me.txtDateOfBirth1 = New DataDynamics.ActiveReports.TextBox
        Me.txtWeight1 = New DataDynamics.ActiveReports.TextBox
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.lblCategory = New DataDynamics.ActiveReports.Label
        Me.lblInsuranceCompany = New DataDynamics.ActiveReports.Label
        Me.Rec1Label = New DataDynamics.ActiveReports.Label
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Rec2Label = New DataDynamics.ActiveReports.Label
        Me.txtPrescription1_2 = New DataDynamics.ActiveReports.TextBox
        Me.PricingLabel = New DataDynamics.ActiveReports.Label
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.txtInsurance1_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtInsurance1_2 = New DataDynamics.ActiveReports.TextBox
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.SignatureLabel = New DataDynamics.ActiveReports.Label
        Me.LocationTimeLabel = New DataDynamics.ActiveReports.Label
        Me.SVStampLabel = New DataDynamics.ActiveReports.Label
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.WarningLabel = New DataDynamics.ActiveReports.Label
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.SecialMedicineLabel = New DataDynamics.ActiveReports.Label
        Me.Line29 = New DataDynamics.ActiveReports.Line
        Me.Line30 = New DataDynamics.ActiveReports.Line
        Me.Line31 = New DataDynamics.ActiveReports.Line
        Me.Line32 = New DataDynamics.ActiveReports.Line
        Me.Line33 = New DataDynamics.ActiveReports.Line
        Me.Line34 = New DataDynamics.ActiveReports.Line
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Line36 = New DataDynamics.ActiveReports.Line
        Me.Line37 = New DataDynamics.ActiveReports.Line
        Me.RenvalLabel = New DataDynamics.ActiveReports.Label
        Me.Line39 = New DataDynamics.ActiveReports.Line
        Me.Line41 = New DataDynamics.ActiveReports.Line
        Me.Line43 = New DataDynamics.ActiveReports.Line
        Me.Line58 = New DataDynamics.ActiveReports.Line
        Me.Line60 = New DataDynamics.ActiveReports.Line
        Me.Line61 = New DataDynamics.ActiveReports.Line
        Me.Line62 = New DataDynamics.ActiveReports.Line
        Me.Line63 = New DataDynamics.ActiveReports.Line
        Me.Line65 = New DataDynamics.ActiveReports.Line
        Me.Line66 = New DataDynamics.ActiveReports.Line
        Me.Line67 = New DataDynamics.ActiveReports.Line
        Me.Line68 = New DataDynamics.ActiveReports.Line
        Me.Line69 = New DataDynamics.ActiveReports.Line
        Me.Line70 = New DataDynamics.ActiveReports.Line
        Me.Line71 = New DataDynamics.ActiveReports.Line
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Line72 = New DataDynamics.ActiveReports.Line
        Me.Line73 = New DataDynamics.ActiveReports.Line
        Me.Line74 = New DataDynamics.ActiveReports.Line
        Me.Line75 = New DataDynamics.ActiveReports.Line
        Me.Line76 = New DataDynamics.ActiveReports.Line
        Me.Line77 = New DataDynamics.ActiveReports.Line
        Me.Line78 = New DataDynamics.ActiveReports.Line
        Me.Line79 = New DataDynamics.ActiveReports.Line
        Me.Line80 = New DataDynamics.ActiveReports.Line
        Me.Line81 = New DataDynamics.ActiveReports.Line
        Me.Line82 = New DataDynamics.ActiveReports.Line
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Label35 = New DataDynamics.ActiveReports.Label
        Me.Label36 = New DataDynamics.ActiveReports.Label
        Me.Label37 = New DataDynamics.ActiveReports.Label
        Me.Label38 = New DataDynamics.ActiveReports.Label
        Me.Label39 = New DataDynamics.ActiveReports.Label
        Me.Label40 = New DataDynamics.ActiveReports.Label
        Me.Label41 = New DataDynamics.ActiveReports.Label
        Me.rep1RenLabel1 = New DataDynamics.ActiveReports.Label
        Me.Label43 = New DataDynamics.ActiveReports.Label
        Me.Label44 = New DataDynamics.ActiveReports.Label
        Me.Label45 = New DataDynamics.ActiveReports.Label
        Me.Label46 = New DataDynamics.ActiveReports.Label
        Me.Label47 = New DataDynamics.ActiveReports.Label
        Me.Label48 = New DataDynamics.ActiveReports.Label
        Me.Label49 = New DataDynamics.ActiveReports.Label
        Me.Label50 = New DataDynamics.ActiveReports.Label
        Me.Label51 = New DataDynamics.ActiveReports.Label
        Me.Label52 = New DataDynamics.ActiveReports.Label
        Me.Label53 = New DataDynamics.ActiveReports.Label
        Me.Line83 = New DataDynamics.ActiveReports.Line
        Me.txtName2 = New DataDynamics.ActiveReports.TextBox
        Me.Line84 = New DataDynamics.ActiveReports.Line
        Me.Line85 = New DataDynamics.ActiveReports.Line
        Me.Label55 = New DataDynamics.ActiveReports.Label
        Me.Label56 = New DataDynamics.ActiveReports.Label
        Me.txtDateOfBirth2 = New DataDynamics.ActiveReports.TextBox
        Me.txtWeight2 = New DataDynamics.ActiveReports.TextBox
        Me.Line86 = New DataDynamics.ActiveReports.Line
        Me.Line87 = New DataDynamics.ActiveReports.Line
        Me.Label57 = New DataDynamics.ActiveReports.Label
        Me.Label58 = New DataDynamics.ActiveReports.Label
        Me.txtInsuranceCompany2 = New DataDynamics.ActiveReports.TextBox
        Me.Line88 = New DataDynamics.ActiveReports.Line
        Me.Line89 = New DataDynamics.ActiveReports.Line
        Me.Label59 = New DataDynamics.ActiveReports.Label
        Me.Line90 = New DataDynamics.ActiveReports.Line
        Me.Label60 = New DataDynamics.ActiveReports.Label
        Me.txtPrescription2_2 = New DataDynamics.ActiveReports.TextBox
        Me.Label61 = New DataDynamics.ActiveReports.Label
        Me.txtInsurance2_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtInsurance2_2 = New DataDynamics.ActiveReports.TextBox
        Me.Label64 = New DataDynamics.ActiveReports.Label
        Me.Label65 = New DataDynamics.ActiveReports.Label
        Me.Label66 = New DataDynamics.ActiveReports.Label
        Me.Line94 = New DataDynamics.ActiveReports.Line
        Me.Line97 = New DataDynamics.ActiveReports.Line
        Me.Label68 = New DataDynamics.ActiveReports.Label
        Me.Line98 = New DataDynamics.ActiveReports.Line
        Me.Line116 = New DataDynamics.ActiveReports.Line
        Me.Line117 = New DataDynamics.ActiveReports.Line
        Me.lblContact1 = New DataDynamics.ActiveReports.Label
        Me.chkUse1 = New DataDynamics.ActiveReports.CheckBox
        Me.lblTax1 = New DataDynamics.ActiveReports.Label
        Me.chkInsurance1_1 = New DataDynamics.ActiveReports.CheckBox
        Me.chkInsurance1_2 = New DataDynamics.ActiveReports.CheckBox
        Me.lblSign1 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line27 = New DataDynamics.ActiveReports.Line
        Me.PageBreak1 = New DataDynamics.ActiveReports.PageBreak
        Me.chkInsurance2_2 = New DataDynamics.ActiveReports.CheckBox
        Me.chkInsurance2_1 = New DataDynamics.ActiveReports.CheckBox
        Me.chkUse2 = New DataDynamics.ActiveReports.CheckBox
        Me.chkUse3 = New DataDynamics.ActiveReports.CheckBox
        Me.lblTax2 = New DataDynamics.ActiveReports.Label
        Me.lblSign2 = New DataDynamics.ActiveReports.Label
        Me.lblContact2 = New DataDynamics.ActiveReports.Label
        Me.Line38 = New DataDynamics.ActiveReports.Line
        Me.Line40 = New DataDynamics.ActiveReports.Line
        Me.Line42 = New DataDynamics.ActiveReports.Line
        Me.Line45 = New DataDynamics.ActiveReports.Line
        Me.Line47 = New DataDynamics.ActiveReports.Line
        Me.Line48 = New DataDynamics.ActiveReports.Line
        Me.Line49 = New DataDynamics.ActiveReports.Line
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.Line51 = New DataDynamics.ActiveReports.Line
        Me.Line52 = New DataDynamics.ActiveReports.Line
        Me.Line53 = New DataDynamics.ActiveReports.Line
        Me.Line54 = New DataDynamics.ActiveReports.Line
        Me.Line55 = New DataDynamics.ActiveReports.Line
        Me.Line56 = New DataDynamics.ActiveReports.Line
        Me.Line119 = New DataDynamics.ActiveReports.Line
        Me.Line120 = New DataDynamics.ActiveReports.Line
        Me.Line28 = New DataDynamics.ActiveReports.Line
        Me.Line121 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Label81 = New DataDynamics.ActiveReports.Label
        Me.Label82 = New DataDynamics.ActiveReports.Label
        Me.txtSVNo = New DataDynamics.ActiveReports.TextBox
        Me.txtSVNoFirst = New DataDynamics.ActiveReports.TextBox
        Me.Label54 = New DataDynamics.ActiveReports.Label
        Me.RichEdit1 = New DataDynamics.ActiveReports.RichTextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Label73 = New DataDynamics.ActiveReports.Label
        Me.Label74 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.chkUse0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrescription2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsuranceCompany1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrescription1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateOfBirth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateOfBirth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeight1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInsuranceCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rec1Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rec2Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrescription1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PricingLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsurance1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsurance1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SignatureLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocationTimeLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SVStampLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WarningLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SecialMedicineLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RenvalLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rep1RenLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateOfBirth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeight2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsuranceCompany2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrescription2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsurance2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInsurance2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblContact1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUse1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInsurance1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInsurance1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInsurance2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInsurance2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUse2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUse3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTax2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblContact2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSVNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSVNoFirst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape1, Me.chkUse0, Me.Shape7, Me.txtName1, Me.txtPrescription2_1, Me.txtInsuranceCompany1, Me.txtPrescription1_1, Me.lblName, Me.lblDateOfBirth, Me.lblWeight, Me.txtDateOfBirth1, Me.txtWeight1, Me.Line5, Me.lblCategory, Me.lblInsuranceCompany, Me.Rec1Label, Me.Line8, Me.Rec2Label, Me.txtPrescription1_2, Me.PricingLabel, Me.Line9, Me.txtInsurance1_1, Me.txtInsurance1_2, Me.Line10, Me.Line11, Me.SignatureLabel, Me.LocationTimeLabel, Me.SVStampLabel, Me.Line13, Me.WarningLabel, Me.Line14, Me.SecialMedicineLabel, Me.Line29, Me.Line30, Me.Line31, Me.Line32, Me.Line33, Me.Line34, Me.Line35, Me.Line36, Me.Line37, Me.RenvalLabel, Me.Line39, Me.Line41, Me.Line43, Me.Line58, Me.Line60, Me.Line61, Me.Line62, Me.Line63, Me.Line65, Me.Line66, Me.Line67, Me.Line68, Me.Line69, Me.Line70, Me.Line71, Me.Label10, Me.Label11, Me.Line72, Me.Line73, Me.Line74, Me.Line75, Me.Line76, Me.Line77, Me.Line78, Me.Line79, Me.Line80, Me.Line81, Me.Line82, Me.Label12, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.Label18, Me.Label19, Me.Label20, Me.Label21, Me.Label22, Me.Label23, Me.Label24, Me.Label25, Me.Label26, Me.Label27, Me.Label28, Me.Label29, Me.Label30, Me.Label31, Me.Label32, Me.Label33, Me.Label34, Me.Label35, Me.Label36, Me.Label37, Me.Label38, Me.Label39, Me.Label40, Me.Label41, Me.rep1RenLabel1, Me.Label43, Me.Label44, Me.Label45, Me.Label46, Me.Label47, Me.Label48, Me.Label49, Me.Label50, Me.Label51, Me.Label52, Me.Label53, Me.Line83, Me.txtName2, Me.Line84, Me.Line85, Me.Label55, Me.Label56, Me.txtDateOfBirth2, Me.txtWeight2, Me.Line86, Me.Line87, Me.Label57, Me.Label58, Me.txtInsuranceCompany2, Me.Line88, Me.Line89, Me.Label59, Me.Line90, Me.Label60, Me.txtPrescription2_2, Me.Label61, Me.txtInsurance2_1, Me.txtInsurance2_2, Me.Label64, Me.Label65, Me.Label66, Me.Line94, Me.Line97, Me.Label68, Me.Line98, Me.Line116, Me.Line117, Me.lblContact1, Me.chkUse1, Me.lblTax1, Me.chkInsurance1_1, Me.chkInsurance1_2, Me.lblSign1, Me.Line1, Me.Line4, Me.Line6, Me.Line7, Me.Line27, Me.PageBreak1, Me.chkInsurance2_2, Me.chkInsurance2_1, Me.chkUse2, Me.chkUse3, Me.lblTax2, Me.lblSign2, Me.lblContact2, Me.Line38, Me.Line40, Me.Line42, Me.Line45, Me.Line47, Me.Line48, Me.Line49, Me.Line50, Me.Line51, Me.Line52, Me.Line53, Me.Line54, Me.Line55, Me.Line56, Me.Line119, Me.Line120, Me.Line28, Me.Line121, Me.Line15, Me.Label81, Me.Label82, Me.txtSVNo, Me.txtSVNoFirst, Me.Label54, Me.RichEdit1})
        Me.Detail.Height = 21.0!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Shape1
        '
        Me.Shape1.Height = 9.489583!
        Me.Shape1.Left = 0.0!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 0.0!
        Me.Shape1.Width = 7.677083!
        '
        'chkUse0
        '
        Me.chkUse0.Height = 0.3031496!
        Me.chkUse0.Left = 0.02083333!
        Me.chkUse0.Name = "chkUse0"
        Me.chkUse0.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.chkUse0.Text = "Sairauden hoito"
        Me.chkUse0.Top = 0.4652778!
        Me.chkUse0.Width = 1.133858!
        '
        'Shape7
        '
        Me.Shape7.Height = 10.14583!
        Me.Shape7.Left = 0.0!
        Me.Shape7.Name = "Shape7"
        Me.Shape7.RoundingRadius = 9.999999!
        Me.Shape7.Top = 10.59375!
        Me.Shape7.Width = 7.677083!
        '
        'txtName1
        '
        Me.txtName1.CanGrow = False
        Me.txtName1.Height = 0.191519!
        Me.txtName1.Left = 0.01!
        Me.txtName1.Name = "txtName1"
        Me.txtName1.Style = "font-size: 11.5pt; ddo-char-set: 0"
        Me.txtName1.Text = Nothing
        Me.txtName1.Top = 0.122!
        Me.txtName1.Width = 4.291667!
        '
        'txtPrescription2_1
        '
        Me.txtPrescription2_1.CanGrow = False
        Me.txtPrescription2_1.Height = 1.006944!
        Me.txtPrescription2_1.Left = 0.03125!
        Me.txtPrescription2_1.Name = "txtPrescription2_1"
        Me.txtPrescription2_1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtPrescription2_1.Text = Nothing
        Me.txtPrescription2_1.Top = 11.52778!
        Me.txtPrescription2_1.Width = 6.208333!
        '
        'txtInsuranceCompany1
        '
        Me.txtInsuranceCompany1.CanGrow = False
        Me.txtInsuranceCompany1.Height = 0.1965278!
        Me.txtInsuranceCompany1.Left = 1.613889!
        Me.txtInsuranceCompany1.Name = "txtInsuranceCompany1"
        Me.txtInsuranceCompany1.Style = "font-size: 9pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtInsuranceCompany1.Text = Nothing
        Me.txtInsuranceCompany1.Top = 0.4861111!
        Me.txtInsuranceCompany1.Width = 5.984722!
        '
        'txtPrescription1_1
        '
        Me.txtPrescription1_1.CanGrow = False
        Me.txtPrescription1_1.Height = 1.023622!
        Me.txtPrescription1_1.Left = 0.02083333!
        Me.txtPrescription1_1.Name = "txtPrescription1_1"
        Me.txtPrescription1_1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtPrescription1_1.Text = Nothing
        Me.txtPrescription1_1.Top = 0.9166667!
        Me.txtPrescription1_1.Width = 6.239583!
        '
        'lblName
        '
        Me.lblName.Height = 0.1377953!
        Me.lblName.HyperLink = Nothing
        Me.lblName.Left = 0.027!
        Me.lblName.Name = "lblName"
        Me.lblName.Style = "font-size: 8pt"
        Me.lblName.Text = "Potilaan nimi"
        Me.lblName.Top = 0.01!
        Me.lblName.Width = 1.45625!
        '
        'lblDateOfBirth
        '
        Me.lblDateOfBirth.Height = 0.1388889!
        Me.lblDateOfBirth.HyperLink = Nothing
        Me.lblDateOfBirth.Left = 4.331!
        Me.lblDateOfBirth.Name = "lblDateOfBirth"
        Me.lblDateOfBirth.Style = "font-size: 8pt"
        Me.lblDateOfBirth.Text = "Syntymäaika"
        Me.lblDateOfBirth.Top = 0.01!
        Me.lblDateOfBirth.Width = 1.456944!
        '
        'lblWeight
        '
        Me.lblWeight.Height = 0.1388889!
        Me.lblWeight.HyperLink = Nothing
        Me.lblWeight.Left = 6.339!
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.Style = "font-size: 8pt"
        Me.lblWeight.Text = "Alle 12-vuotiaan paino"
        Me.lblWeight.Top = 0.01!
        Me.lblWeight.Width = 1.220139!
        '
        'txtDateOfBirth1
        '
        Me.txtDateOfBirth1.CanGrow = False
        Me.txtDateOfBirth1.Height = 0.1736111!
        Me.txtDateOfBirth1.Left = 4.330555!
        Me.txtDateOfBirth1.Name = "txtDateOfBirth1"
        Me.txtDateOfBirth1.Style = "font-size: 9pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtDateOfBirth1.Text = Nothing
        Me.txtDateOfBirth1.Top = 0.1215278!
        Me.txtDateOfBirth1.Width = 1.653472!
        '
        'txtWeight1
        '
        Me.txtWeight1.CanGrow = False
        Me.txtWeight1.Height = 0.1736111!
        Me.txtWeight1.Left = 6.338889!
        Me.txtWeight1.Name = "txtWeight1"
        Me.txtWeight1.Style = "font-size: 8pt; vertical-align: bottom"
        Me.txtWeight1.Text = Nothing
        Me.txtWeight1.Top = 0.1215278!
        Me.txtWeight1.Width = 1.141667!
        '
        'Line5
        '
        Me.Line5.Height = 0.4340278!
        Me.Line5.Left = 1.597222!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.3125!
        Me.Line5.Width = 0.0!
        Me.Line5.X1 = 1.597222!
        Me.Line5.X2 = 1.597222!
        Me.Line5.Y1 = 0.3125!
        Me.Line5.Y2 = 0.7465278!
        '
        'lblCategory
        '
        Me.lblCategory.Height = 0.16!
        Me.lblCategory.HyperLink = Nothing
        Me.lblCategory.Left = 0.01736111!
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Style = "font-size: 8pt"
        Me.lblCategory.Text = "Kysymyksessä on"
        Me.lblCategory.Top = 0.3472222!
        Me.lblCategory.Width = 1.495833!
        '
        'lblInsuranceCompany
        '
        Me.lblInsuranceCompany.Height = 0.16!
        Me.lblInsuranceCompany.HyperLink = Nothing
        Me.lblInsuranceCompany.Left = 1.604167!
        Me.lblInsuranceCompany.Name = "lblInsuranceCompany"
        Me.lblInsuranceCompany.Style = "font-size: 8pt"
        Me.lblInsuranceCompany.Text = "Työnantajan ja vakuutusyhtiön nimi (täytetään työtapaturmatapauksissa)"
        Me.lblInsuranceCompany.Top = 0.3472222!
        Me.lblInsuranceCompany.Width = 5.156944!
        '
        'Rec1Label
        '
        Me.Rec1Label.Height = 0.1377953!
        Me.Rec1Label.HyperLink = Nothing
        Me.Rec1Label.Left = 0.04166667!
        Me.Rec1Label.Name = "Rec1Label"
        Me.Rec1Label.Style = "font-size: 8pt"
        Me.Rec1Label.Text = "1 Rec. Lääke, vahvuus, määrä tai hoidon kestoaika, annostus ja käyttötarkoitus"
        Me.Rec1Label.Top = 0.7465278!
        Me.Rec1Label.Width = 6.21875!
        '
        'Line8
        '
        Me.Line8.Height = 2.378472!
        Me.Line8.Left = 6.297222!
        Me.Line8.LineWeight = 3.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 0.7465278!
        Me.Line8.Width = 0.0!
        Me.Line8.X1 = 6.297222!
        Me.Line8.X2 = 6.297222!
        Me.Line8.Y1 = 0.7465278!
        Me.Line8.Y2 = 3.125!
        '
        'Rec2Label
        '
        Me.Rec2Label.Height = 0.1388889!
        Me.Rec2Label.HyperLink = Nothing
        Me.Rec2Label.Left = 0.01736111!
        Me.Rec2Label.Name = "Rec2Label"
        Me.Rec2Label.Style = "font-size: 8pt"
        Me.Rec2Label.Text = "2 Rec."
        Me.Rec2Label.Top = 1.979167!
        Me.Rec2Label.Width = 0.9451389!
        '
        'txtPrescription1_2
        '
        Me.txtPrescription1_2.CanGrow = False
        Me.txtPrescription1_2.Height = 0.9479167!
        Me.txtPrescription1_2.Left = 0.02083333!
        Me.txtPrescription1_2.Name = "txtPrescription1_2"
        Me.txtPrescription1_2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtPrescription1_2.Text = Nothing
        Me.txtPrescription1_2.Top = 2.135417!
        Me.txtPrescription1_2.Width = 6.208333!
        '
        'PricingLabel
        '
        Me.PricingLabel.Height = 0.16!
        Me.PricingLabel.HyperLink = Nothing
        Me.PricingLabel.Left = 6.329861!
        Me.PricingLabel.Name = "PricingLabel"
        Me.PricingLabel.Style = "font-size: 8pt"
        Me.PricingLabel.Text = "Hinnoitus"
        Me.PricingLabel.Top = 0.7465278!
        Me.PricingLabel.Width = 0.7875!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 0.0!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 3.871528!
        Me.Line9.Width = 7.677083!
        Me.Line9.X1 = 0.0!
        Me.Line9.X2 = 7.677083!
        Me.Line9.Y1 = 3.871528!
        Me.Line9.Y2 = 3.871528!
        '
        'txtInsurance1_1
        '
        Me.txtInsurance1_1.CanGrow = False
        Me.txtInsurance1_1.Height = 0.2756944!
        Me.txtInsurance1_1.Left = 0.8270833!
        Me.txtInsurance1_1.Name = "txtInsurance1_1"
        Me.txtInsurance1_1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtInsurance1_1.Text = Nothing
        Me.txtInsurance1_1.Top = 3.315972!
        Me.txtInsurance1_1.Width = 6.732639!
        '
        'txtInsurance1_2
        '
        Me.txtInsurance1_2.CanGrow = False
        Me.txtInsurance1_2.Height = 0.2756944!
        Me.txtInsurance1_2.Left = 0.8270833!
        Me.txtInsurance1_2.Name = "txtInsurance1_2"
        Me.txtInsurance1_2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtInsurance1_2.Text = Nothing
        Me.txtInsurance1_2.Top = 3.59375!
        Me.txtInsurance1_2.Width = 6.771528!
        '
        'Line10
        '
        Me.Line10.Height = 0.0!
        Me.Line10.Left = 0.0!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 4.878472!
        Me.Line10.Width = 5.511806!
        Me.Line10.X1 = 0.0!
        Me.Line10.X2 = 5.511806!
        Me.Line10.Y1 = 4.878472!
        Me.Line10.Y2 = 4.878472!
        '
        'Line11
        '
        Me.Line11.Height = 0.8506939!
        Me.Line11.Left = 5.510417!
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 3.871528!
        Me.Line11.Width = 0.0!
        Me.Line11.X1 = 5.510417!
        Me.Line11.X2 = 5.510417!
        Me.Line11.Y1 = 3.871528!
        Me.Line11.Y2 = 4.722222!
        '
        'SignatureLabel
        '
        Me.SignatureLabel.Height = 0.1388889!
        Me.SignatureLabel.HyperLink = Nothing
        Me.SignatureLabel.Left = 0.01736111!
        Me.SignatureLabel.Name = "SignatureLabel"
        Me.SignatureLabel.Style = "font-size: 8pt"
        Me.SignatureLabel.Text = "Yhteystiedot"
        Me.SignatureLabel.Top = 4.305555!
        Me.SignatureLabel.Width = 2.952778!
        '
        'LocationTimeLabel
        '
        Me.LocationTimeLabel.Height = 0.1388889!
        Me.LocationTimeLabel.HyperLink = Nothing
        Me.LocationTimeLabel.Left = 0.01736111!
        Me.LocationTimeLabel.Name = "LocationTimeLabel"
        Me.LocationTimeLabel.Style = "font-size: 8pt"
        Me.LocationTimeLabel.Text = "Paikka, aika ja allekirjoitus"
        Me.LocationTimeLabel.Top = 3.888889!
        Me.LocationTimeLabel.Width = 2.952778!
        '
        'SVStampLabel
        '
        Me.SVStampLabel.Height = 0.18!
        Me.SVStampLabel.HyperLink = Nothing
        Me.SVStampLabel.Left = 5.532!
        Me.SVStampLabel.Name = "SVStampLabel"
        Me.SVStampLabel.Style = "font-size: 8pt"
        Me.SVStampLabel.Text = "Nimen selvennys ja yksilöintitunnus"
        Me.SVStampLabel.Top = 3.888!
        Me.SVStampLabel.Width = 2.086806!
        '
        'Line13
        '
        Me.Line13.Height = 0.0!
        Me.Line13.Left = 0.0!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 4.305555!
        Me.Line13.Width = 5.511806!
        Me.Line13.X1 = 0.0!
        Me.Line13.X2 = 5.511806!
        Me.Line13.Y1 = 4.305555!
        Me.Line13.Y2 = 4.305555!
        '
        'WarningLabel
        '
        Me.WarningLabel.Height = 0.1388889!
        Me.WarningLabel.HyperLink = Nothing
        Me.WarningLabel.Left = 0.017!
        Me.WarningLabel.Name = "WarningLabel"
        Me.WarningLabel.Style = "font-size: 8pt"
        Me.WarningLabel.Text = "TOIMITTAMISMERKINNÄT EI SAA PEITTÄÄ"
        Me.WarningLabel.Top = 4.709!
        Me.WarningLabel.Width = 5.354167!
        '
        'Line14
        '
        Me.Line14.Height = 0.0!
        Me.Line14.Left = 0.0!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 5.850695!
        Me.Line14.Width = 7.677083!
        Me.Line14.X1 = 0.0!
        Me.Line14.X2 = 7.677083!
        Me.Line14.Y1 = 5.850695!
        Me.Line14.Y2 = 5.850695!
        '
        'SecialMedicineLabel
        '
        Me.SecialMedicineLabel.Height = 0.1388889!
        Me.SecialMedicineLabel.HyperLink = Nothing
        Me.SecialMedicineLabel.Left = 0.01736111!
        Me.SecialMedicineLabel.Name = "SecialMedicineLabel"
        Me.SecialMedicineLabel.Style = "font-size: 8pt"
        Me.SecialMedicineLabel.Text = "PERUSTELUT ERIKSEEN LUETELLUISTA, SELVITYSTÄ VAATIVISTA LÄÄKKEISTÄ SV-KORVAUSTA VARTEN"
        Me.SecialMedicineLabel.Top = 3.142361!
        Me.SecialMedicineLabel.Width = 6.771528!
        '
        'Line29
        '
        Me.Line29.Height = 2.430556!
        Me.Line29.Left = 1.96875!
        Me.Line29.LineWeight = 3.0!
        Me.Line29.Name = "Line29"
        Me.Line29.Top = 4.878472!
        Me.Line29.Width = 0.0!
        Me.Line29.X1 = 1.96875!
        Me.Line29.X2 = 1.96875!
        Me.Line29.Y1 = 4.878472!
        Me.Line29.Y2 = 7.309028!
        '
        'Line30
        '
        Me.Line30.Height = 2.430556!
        Me.Line30.Left = 3.936805!
        Me.Line30.LineWeight = 3.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 4.878472!
        Me.Line30.Width = 0.0!
        Me.Line30.X1 = 3.936805!
        Me.Line30.X2 = 3.936805!
        Me.Line30.Y1 = 4.878472!
        Me.Line30.Y2 = 7.309028!
        '
        'Line31
        '
        Me.Line31.Height = 2.430556!
        Me.Line31.Left = 5.905556!
        Me.Line31.LineWeight = 3.0!
        Me.Line31.Name = "Line31"
        Me.Line31.Top = 4.878472!
        Me.Line31.Width = 0.0!
        Me.Line31.X1 = 5.905556!
        Me.Line31.X2 = 5.905556!
        Me.Line31.Y1 = 4.878472!
        Me.Line31.Y2 = 7.309028!
        '
        'Line32
        '
        Me.Line32.Height = 0.0!
        Me.Line32.Left = 0.0!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 7.5!
        Me.Line32.Width = 7.677083!
        Me.Line32.X1 = 0.0!
        Me.Line32.X2 = 7.677083!
        Me.Line32.Y1 = 7.5!
        Me.Line32.Y2 = 7.5!
        '
        'Line33
        '
        Me.Line33.Height = 2.038194!
        Me.Line33.Left = 2.6375!
        Me.Line33.LineWeight = 3.0!
        Me.Line33.Name = "Line33"
        Me.Line33.Top = 7.451389!
        Me.Line33.Width = 0.0!
        Me.Line33.X1 = 2.6375!
        Me.Line33.X2 = 2.6375!
        Me.Line33.Y1 = 7.451389!
        Me.Line33.Y2 = 9.489583!
        '
        'Line34
        '
        Me.Line34.Height = 2.038194!
        Me.Line34.Left = 5.236111!
        Me.Line34.LineWeight = 3.0!
        Me.Line34.Name = "Line34"
        Me.Line34.Top = 7.451389!
        Me.Line34.Width = 0.0!
        Me.Line34.X1 = 5.236111!
        Me.Line34.X2 = 5.236111!
        Me.Line34.Y1 = 7.451389!
        Me.Line34.Y2 = 9.489583!
        '
        'Line35
        '
        Me.Line35.Height = 0.0!
        Me.Line35.Left = 0.0!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 8.445833!
        Me.Line35.Width = 7.677083!
        Me.Line35.X1 = 0.0!
        Me.Line35.X2 = 7.677083!
        Me.Line35.Y1 = 8.445833!
        Me.Line35.Y2 = 8.445833!
        '
        'Line36
        '
        Me.Line36.Height = 0.0!
        Me.Line36.Left = 0.0!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 7.8!
        Me.Line36.Width = 7.677083!
        Me.Line36.X1 = 0.0!
        Me.Line36.X2 = 7.677083!
        Me.Line36.Y1 = 7.8!
        Me.Line36.Y2 = 7.8!
        '
        'Line37
        '
        Me.Line37.Height = 0.0!
        Me.Line37.Left = 0.0!
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 8.1!
        Me.Line37.Width = 7.677083!
        Me.Line37.X1 = 0.0!
        Me.Line37.X2 = 7.677083!
        Me.Line37.Y1 = 8.1!
        Me.Line37.Y2 = 8.1!
        '
        'RenvalLabel
        '
        Me.RenvalLabel.Height = 0.14!
        Me.RenvalLabel.HyperLink = Nothing
        Me.RenvalLabel.Left = 0.01736111!
        Me.RenvalLabel.Name = "RenvalLabel"
        Me.RenvalLabel.Style = "font-size: 8pt"
        Me.RenvalLabel.Text = "UUSIMISMERKKINNÄT"
        Me.RenvalLabel.Top = 7.3125!
        Me.RenvalLabel.Width = 3.936805!
        '
        'Line39
        '
        Me.Line39.Height = 0.0!
        Me.Line39.Left = 0.0!
        Me.Line39.LineWeight = 1.0!
        Me.Line39.Name = "Line39"
        Me.Line39.Top = 7.065972!
        Me.Line39.Width = 7.677083!
        Me.Line39.X1 = 0.0!
        Me.Line39.X2 = 7.677083!
        Me.Line39.Y1 = 7.065972!
        Me.Line39.Y2 = 7.065972!
        '
        'Line41
        '
        Me.Line41.Height = 0.2430563!
        Me.Line41.Left = 0.9840278!
        Me.Line41.LineWeight = 1.0!
        Me.Line41.Name = "Line41"
        Me.Line41.Top = 4.878472!
        Me.Line41.Width = 0.0!
        Me.Line41.X1 = 0.9840278!
        Me.Line41.X2 = 0.9840278!
        Me.Line41.Y1 = 4.878472!
        Me.Line41.Y2 = 5.121528!
        '
        'Line43
        '
        Me.Line43.Height = 0.0!
        Me.Line43.Left = 0.0!
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.Top = 6.336805!
        Me.Line43.Width = 7.66875!
        Me.Line43.X1 = 0.0!
        Me.Line43.X2 = 7.66875!
        Me.Line43.Y1 = 6.336805!
        Me.Line43.Y2 = 6.336805!
        '
        'Line58
        '
        Me.Line58.Height = 0.0!
        Me.Line58.Left = 1.96875!
        Me.Line58.LineWeight = 1.0!
        Me.Line58.Name = "Line58"
        Me.Line58.Top = 6.579861!
        Me.Line58.Width = 0.270833!
        Me.Line58.X1 = 2.239583!
        Me.Line58.X2 = 1.96875!
        Me.Line58.Y1 = 6.579861!
        Me.Line58.Y2 = 6.579861!
        '
        'Line60
        '
        Me.Line60.Height = 0.729167!
        Me.Line60.Left = 0.2708333!
        Me.Line60.LineWeight = 1.0!
        Me.Line60.Name = "Line60"
        Me.Line60.Top = 6.336805!
        Me.Line60.Width = 0.0!
        Me.Line60.X1 = 0.2708333!
        Me.Line60.X2 = 0.2708333!
        Me.Line60.Y1 = 6.336805!
        Me.Line60.Y2 = 7.065972!
        '
        'Line61
        '
        Me.Line61.Height = 0.0!
        Me.Line61.Left = 0.0!
        Me.Line61.LineWeight = 1.0!
        Me.Line61.Name = "Line61"
        Me.Line61.Top = 6.579861!
        Me.Line61.Width = 0.2708333!
        Me.Line61.X1 = 0.2708333!
        Me.Line61.X2 = 0.0!
        Me.Line61.Y1 = 6.579861!
        Me.Line61.Y2 = 6.579861!
        '
        'Line62
        '
        Me.Line62.Height = 0.0!
        Me.Line62.Left = 0.0!
        Me.Line62.LineWeight = 1.0!
        Me.Line62.Name = "Line62"
        Me.Line62.Top = 6.822917!
        Me.Line62.Width = 0.2708333!
        Me.Line62.X1 = 0.2708333!
        Me.Line62.X2 = 0.0!
        Me.Line62.Y1 = 6.822917!
        Me.Line62.Y2 = 6.822917!
        '
        'Line63
        '
        Me.Line63.Height = 0.729167!
        Me.Line63.Left = 2.239583!
        Me.Line63.LineWeight = 1.0!
        Me.Line63.Name = "Line63"
        Me.Line63.Top = 6.336805!
        Me.Line63.Width = 0.0!
        Me.Line63.X1 = 2.239583!
        Me.Line63.X2 = 2.239583!
        Me.Line63.Y1 = 6.336805!
        Me.Line63.Y2 = 7.065972!
        '
        'Line65
        '
        Me.Line65.Height = 0.0!
        Me.Line65.Left = 1.96875!
        Me.Line65.LineWeight = 1.0!
        Me.Line65.Name = "Line65"
        Me.Line65.Top = 6.822917!
        Me.Line65.Width = 0.270833!
        Me.Line65.X1 = 2.239583!
        Me.Line65.X2 = 1.96875!
        Me.Line65.Y1 = 6.822917!
        Me.Line65.Y2 = 6.822917!
        '
        'Line66
        '
        Me.Line66.Height = 0.729167!
        Me.Line66.Left = 4.207639!
        Me.Line66.LineWeight = 1.0!
        Me.Line66.Name = "Line66"
        Me.Line66.Top = 6.336805!
        Me.Line66.Width = 0.0!
        Me.Line66.X1 = 4.207639!
        Me.Line66.X2 = 4.207639!
        Me.Line66.Y1 = 6.336805!
        Me.Line66.Y2 = 7.065972!
        '
        'Line67
        '
        Me.Line67.Height = 0.0!
        Me.Line67.Left = 3.936805!
        Me.Line67.LineWeight = 1.0!
        Me.Line67.Name = "Line67"
        Me.Line67.Top = 6.579861!
        Me.Line67.Width = 0.2708342!
        Me.Line67.X1 = 4.207639!
        Me.Line67.X2 = 3.936805!
        Me.Line67.Y1 = 6.579861!
        Me.Line67.Y2 = 6.579861!
        '
        'Line68
        '
        Me.Line68.Height = 0.0!
        Me.Line68.Left = 3.936805!
        Me.Line68.LineWeight = 1.0!
        Me.Line68.Name = "Line68"
        Me.Line68.Top = 6.822917!
        Me.Line68.Width = 0.2708342!
        Me.Line68.X1 = 4.207639!
        Me.Line68.X2 = 3.936805!
        Me.Line68.Y1 = 6.822917!
        Me.Line68.Y2 = 6.822917!
        '
        'Line69
        '
        Me.Line69.Height = 0.729167!
        Me.Line69.Left = 6.176389!
        Me.Line69.LineWeight = 1.0!
        Me.Line69.Name = "Line69"
        Me.Line69.Top = 6.336805!
        Me.Line69.Width = 0.0!
        Me.Line69.X1 = 6.176389!
        Me.Line69.X2 = 6.176389!
        Me.Line69.Y1 = 6.336805!
        Me.Line69.Y2 = 7.065972!
        '
        'Line70
        '
        Me.Line70.Height = 0.0!
        Me.Line70.Left = 5.905556!
        Me.Line70.LineWeight = 1.0!
        Me.Line70.Name = "Line70"
        Me.Line70.Top = 6.579861!
        Me.Line70.Width = 0.270833!
        Me.Line70.X1 = 6.176389!
        Me.Line70.X2 = 5.905556!
        Me.Line70.Y1 = 6.579861!
        Me.Line70.Y2 = 6.579861!
        '
        'Line71
        '
        Me.Line71.Height = 0.0!
        Me.Line71.Left = 5.905556!
        Me.Line71.LineWeight = 1.0!
        Me.Line71.Name = "Line71"
        Me.Line71.Top = 6.822917!
        Me.Line71.Width = 0.270833!
        Me.Line71.X1 = 6.176389!
        Me.Line71.X2 = 5.905556!
        Me.Line71.Y1 = 6.822917!
        Me.Line71.Y2 = 6.822917!
        '
        'Label10
        '
        Me.Label10.Height = 0.1388889!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.017!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8pt"
        Me.Label10.Text = "Otetaan 1"
        Me.Label10.Top = 4.885!
        Me.Label10.Width = 0.9451389!
        '
        'Label11
        '
        Me.Label11.Height = 0.14!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 1.015!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8pt"
        Me.Label11.Text = "Otetaan 2"
        Me.Label11.Top = 4.885!
        Me.Label11.Width = 0.8666667!
        '
        'Line72
        '
        Me.Line72.Height = 0.4861097!
        Me.Line72.Left = 0.9791667!
        Me.Line72.LineWeight = 1.0!
        Me.Line72.Name = "Line72"
        Me.Line72.Top = 5.850695!
        Me.Line72.Width = 0.0!
        Me.Line72.X1 = 0.9791667!
        Me.Line72.X2 = 0.9791667!
        Me.Line72.Y1 = 5.850695!
        Me.Line72.Y2 = 6.336805!
        '
        'Line73
        '
        Me.Line73.Height = 0.4861097!
        Me.Line73.Left = 2.952778!
        Me.Line73.LineWeight = 1.0!
        Me.Line73.Name = "Line73"
        Me.Line73.Top = 5.850695!
        Me.Line73.Width = 0.0!
        Me.Line73.X1 = 2.952778!
        Me.Line73.X2 = 2.952778!
        Me.Line73.Y1 = 5.850695!
        Me.Line73.Y2 = 6.336805!
        '
        'Line74
        '
        Me.Line74.Height = 0.4861097!
        Me.Line74.Left = 4.921528!
        Me.Line74.LineWeight = 1.0!
        Me.Line74.Name = "Line74"
        Me.Line74.Top = 5.850695!
        Me.Line74.Width = 0.0!
        Me.Line74.X1 = 4.921528!
        Me.Line74.X2 = 4.921528!
        Me.Line74.Y1 = 5.850695!
        Me.Line74.Y2 = 6.336805!
        '
        'Line75
        '
        Me.Line75.Height = 0.4861097!
        Me.Line75.Left = 6.693056!
        Me.Line75.LineWeight = 1.0!
        Me.Line75.Name = "Line75"
        Me.Line75.Top = 5.850695!
        Me.Line75.Width = 0.0!
        Me.Line75.X1 = 6.693056!
        Me.Line75.X2 = 6.693056!
        Me.Line75.Y1 = 5.850695!
        Me.Line75.Y2 = 6.336805!
        '
        'Line76
        '
        Me.Line76.Height = 0.2430563!
        Me.Line76.Left = 2.952778!
        Me.Line76.LineWeight = 1.0!
        Me.Line76.Name = "Line76"
        Me.Line76.Top = 4.878472!
        Me.Line76.Width = 0.0!
        Me.Line76.X1 = 2.952778!
        Me.Line76.X2 = 2.952778!
        Me.Line76.Y1 = 4.878472!
        Me.Line76.Y2 = 5.121528!
        '
        'Line77
        '
        Me.Line77.Height = 0.2430563!
        Me.Line77.Left = 4.921528!
        Me.Line77.LineWeight = 1.0!
        Me.Line77.Name = "Line77"
        Me.Line77.Top = 4.878472!
        Me.Line77.Width = 0.0!
        Me.Line77.X1 = 4.921528!
        Me.Line77.X2 = 4.921528!
        Me.Line77.Y1 = 4.878472!
        Me.Line77.Y2 = 5.121528!
        '
        'Line78
        '
        Me.Line78.Height = 0.2430563!
        Me.Line78.Left = 6.693056!
        Me.Line78.LineWeight = 1.0!
        Me.Line78.Name = "Line78"
        Me.Line78.Top = 4.878472!
        Me.Line78.Width = 0.0!
        Me.Line78.X1 = 6.693056!
        Me.Line78.X2 = 6.693056!
        Me.Line78.Y1 = 4.878472!
        Me.Line78.Y2 = 5.121528!
        '
        'Line79
        '
        Me.Line79.Height = 0.2430563!
        Me.Line79.Left = 0.9451389!
        Me.Line79.LineWeight = 1.0!
        Me.Line79.Name = "Line79"
        Me.Line79.Top = 7.065972!
        Me.Line79.Width = 0.0!
        Me.Line79.X1 = 0.9451389!
        Me.Line79.X2 = 0.9451389!
        Me.Line79.Y1 = 7.065972!
        Me.Line79.Y2 = 7.309028!
        '
        'Line80
        '
        Me.Line80.Height = 0.2430563!
        Me.Line80.Left = 2.952778!
        Me.Line80.LineWeight = 1.0!
        Me.Line80.Name = "Line80"
        Me.Line80.Top = 7.065972!
        Me.Line80.Width = 0.0!
        Me.Line80.X1 = 2.952778!
        Me.Line80.X2 = 2.952778!
        Me.Line80.Y1 = 7.065972!
        Me.Line80.Y2 = 7.309028!
        '
        'Line81
        '
        Me.Line81.Height = 0.2430563!
        Me.Line81.Left = 4.921528!
        Me.Line81.LineWeight = 1.0!
        Me.Line81.Name = "Line81"
        Me.Line81.Top = 7.065972!
        Me.Line81.Width = 0.0!
        Me.Line81.X1 = 4.921528!
        Me.Line81.X2 = 4.921528!
        Me.Line81.Y1 = 7.065972!
        Me.Line81.Y2 = 7.309028!
        '
        'Line82
        '
        Me.Line82.Height = 0.2430563!
        Me.Line82.Left = 6.693056!
        Me.Line82.LineWeight = 1.0!
        Me.Line82.Name = "Line82"
        Me.Line82.Top = 7.065972!
        Me.Line82.Width = 0.0!
        Me.Line82.X1 = 6.693056!
        Me.Line82.X2 = 6.693056!
        Me.Line82.Y1 = 7.065972!
        Me.Line82.Y2 = 7.309028!
        '
        'Label12
        '
        Me.Label12.Height = 0.1576389!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 0.01736111!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8pt"
        Me.Label12.Text = "Saamatta 1"
        Me.Label12.Top = 5.840278!
        Me.Label12.Width = 0.9451389!
        '
        'Label13
        '
        Me.Label13.Height = 0.1576389!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 1.015278!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 8pt"
        Me.Label13.Text = "Saamatta 2"
        Me.Label13.Top = 5.840278!
        Me.Label13.Width = 0.9055555!
        '
        'Label14
        '
        Me.Label14.Height = 0.14!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 1.99!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8pt"
        Me.Label14.Text = "Otetaan 1"
        Me.Label14.Top = 4.885!
        Me.Label14.Width = 0.8659722!
        '
        'Label15
        '
        Me.Label15.Height = 0.14!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 2.979!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 8pt"
        Me.Label15.Text = "Otetaan 2"
        Me.Label15.Top = 4.895!
        Me.Label15.Width = 0.9055555!
        '
        'Label16
        '
        Me.Label16.Height = 0.1576389!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 1.979167!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-size: 8pt"
        Me.Label16.Text = "Saamatta 1"
        Me.Label16.Top = 5.840278!
        Me.Label16.Width = 0.9444444!
        '
        'Label17
        '
        Me.Label17.Height = 0.1576389!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 4.930555!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8pt"
        Me.Label17.Text = "Saamatta 2"
        Me.Label17.Top = 5.840278!
        Me.Label17.Width = 0.9055555!
        '
        'Label18
        '
        Me.Label18.Height = 0.14!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 3.956!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-size: 8pt"
        Me.Label18.Text = "Otetaan 1"
        Me.Label18.Top = 4.885!
        Me.Label18.Width = 0.8270833!
        '
        'Label19
        '
        Me.Label19.Height = 0.1388889!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 4.941!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-size: 8pt"
        Me.Label19.Text = "Otetaan 2"
        Me.Label19.Top = 4.885!
        Me.Label19.Width = 0.9055555!
        '
        'Label20
        '
        Me.Label20.Height = 0.1576389!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 3.976389!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-size: 8pt"
        Me.Label20.Text = "Saamatta 1"
        Me.Label20.Top = 5.840278!
        Me.Label20.Width = 0.9451389!
        '
        'Label21
        '
        Me.Label21.Height = 0.1576389!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 2.958333!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-size: 8pt"
        Me.Label21.Text = "Saamatta 2"
        Me.Label21.Top = 5.840278!
        Me.Label21.Width = 0.9055555!
        '
        'Label22
        '
        Me.Label22.Height = 0.1388889!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.01736111!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-size: 8pt"
        Me.Label22.Text = "Otetaan 1"
        Me.Label22.Top = 6.09375!
        Me.Label22.Width = 0.9375!
        '
        'Label23
        '
        Me.Label23.Height = 0.1388889!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 1.015278!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-size: 8pt"
        Me.Label23.Text = "Otetaan 2"
        Me.Label23.Top = 6.09375!
        Me.Label23.Width = 0.9055555!
        '
        'Label24
        '
        Me.Label24.Height = 0.14!
        Me.Label24.HyperLink = Nothing
        Me.Label24.Left = 0.04!
        Me.Label24.Name = "Label24"
        Me.Label24.Style = "font-size: 8pt"
        Me.Label24.Text = "Saamatta 1"
        Me.Label24.Top = 7.073!
        Me.Label24.Width = 0.8263889!
        '
        'Label25
        '
        Me.Label25.Height = 0.1388889!
        Me.Label25.HyperLink = Nothing
        Me.Label25.Left = 0.984!
        Me.Label25.Name = "Label25"
        Me.Label25.Style = "font-size: 8pt"
        Me.Label25.Text = "Saamatta 2"
        Me.Label25.Top = 7.073!
        Me.Label25.Width = 0.9055555!
        '
        'Label26
        '
        Me.Label26.Height = 0.1388889!
        Me.Label26.HyperLink = Nothing
        Me.Label26.Left = 1.979167!
        Me.Label26.Name = "Label26"
        Me.Label26.Style = "font-size: 8pt"
        Me.Label26.Text = "Otetaan 1"
        Me.Label26.Top = 6.09375!
        Me.Label26.Width = 0.9451389!
        '
        'Label27
        '
        Me.Label27.Height = 0.1388889!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 2.958333!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = "font-size: 8pt"
        Me.Label27.Text = "Otetaan 2"
        Me.Label27.Top = 6.09375!
        Me.Label27.Width = 0.9055555!
        '
        'Label28
        '
        Me.Label28.Height = 0.14!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 1.969!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-size: 8pt"
        Me.Label28.Text = "Saamatta 1"
        Me.Label28.Top = 7.073!
        Me.Label28.Width = 0.8659722!
        '
        'Label29
        '
        Me.Label29.Height = 0.1388889!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 2.958!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-size: 8pt"
        Me.Label29.Text = "Saamatta 2"
        Me.Label29.Top = 7.073!
        Me.Label29.Width = 0.9055555!
        '
        'Label30
        '
        Me.Label30.Height = 0.1388889!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 3.976389!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "font-size: 8pt"
        Me.Label30.Text = "Otetaan 1"
        Me.Label30.Top = 6.09375!
        Me.Label30.Width = 0.8846111!
        '
        'Label31
        '
        Me.Label31.Height = 0.1388889!
        Me.Label31.HyperLink = Nothing
        Me.Label31.Left = 4.930555!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "font-size: 8pt"
        Me.Label31.Text = "Otetaan 2"
        Me.Label31.Top = 6.09375!
        Me.Label31.Width = 0.9055555!
        '
        'Label32
        '
        Me.Label32.Height = 0.1388889!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 3.976!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-size: 8pt"
        Me.Label32.Text = "Saamatta 1"
        Me.Label32.Top = 7.073!
        Me.Label32.Width = 0.8850002!
        '
        'Label33
        '
        Me.Label33.Height = 0.1388889!
        Me.Label33.HyperLink = Nothing
        Me.Label33.Left = 4.961!
        Me.Label33.Name = "Label33"
        Me.Label33.Style = "font-size: 8pt"
        Me.Label33.Text = "Saamatta 2"
        Me.Label33.Top = 7.073!
        Me.Label33.Width = 0.9055555!
        '
        'Label34
        '
        Me.Label34.Height = 0.1388889!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 6.71875!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "font-size: 8pt"
        Me.Label34.Text = "Saamatta 2"
        Me.Label34.Top = 5.840278!
        Me.Label34.Width = 0.9055555!
        '
        'Label35
        '
        Me.Label35.Height = 0.1388889!
        Me.Label35.HyperLink = Nothing
        Me.Label35.Left = 5.9375!
        Me.Label35.Name = "Label35"
        Me.Label35.Style = "font-size: 8pt"
        Me.Label35.Text = "Otetaan 1"
        Me.Label35.Top = 4.875!
        Me.Label35.Width = 0.7083333!
        '
        'Label36
        '
        Me.Label36.Height = 0.1388889!
        Me.Label36.HyperLink = Nothing
        Me.Label36.Left = 6.71875!
        Me.Label36.Name = "Label36"
        Me.Label36.Style = "font-size: 8pt"
        Me.Label36.Text = "Otetaan 2"
        Me.Label36.Top = 4.875!
        Me.Label36.Width = 0.9055555!
        '
        'Label37
        '
        Me.Label37.Height = 0.1576389!
        Me.Label37.HyperLink = Nothing
        Me.Label37.Left = 5.9375!
        Me.Label37.Name = "Label37"
        Me.Label37.Style = "font-size: 8pt"
        Me.Label37.Text = "Saamatta 1"
        Me.Label37.Top = 5.840278!
        Me.Label37.Width = 0.7083333!
        '
        'Label38
        '
        Me.Label38.Height = 0.1388889!
        Me.Label38.HyperLink = Nothing
        Me.Label38.Left = 5.9375!
        Me.Label38.Name = "Label38"
        Me.Label38.Style = "font-size: 8pt"
        Me.Label38.Text = "Otetaan 1"
        Me.Label38.Top = 6.09375!
        Me.Label38.Width = 0.7090278!
        '
        'Label39
        '
        Me.Label39.Height = 0.1388889!
        Me.Label39.HyperLink = Nothing
        Me.Label39.Left = 6.71875!
        Me.Label39.Name = "Label39"
        Me.Label39.Style = "font-size: 8pt"
        Me.Label39.Text = "Otetaan 2"
        Me.Label39.Top = 6.09375!
        Me.Label39.Width = 0.9055555!
        '
        'Label40
        '
        Me.Label40.Height = 0.1388889!
        Me.Label40.HyperLink = Nothing
        Me.Label40.Left = 5.937!
        Me.Label40.Name = "Label40"
        Me.Label40.Style = "font-size: 8pt"
        Me.Label40.Text = "Saamatta 1"
        Me.Label40.Top = 7.073!
        Me.Label40.Width = 0.7479166!
        '
        'Label41
        '
        Me.Label41.Height = 0.1388889!
        Me.Label41.HyperLink = Nothing
        Me.Label41.Left = 6.719!
        Me.Label41.Name = "Label41"
        Me.Label41.Style = "font-size: 8pt"
        Me.Label41.Text = "Saamatta 2"
        Me.Label41.Top = 7.073!
        Me.Label41.Width = 0.6694444!
        '
        'rep1RenLabel1
        '
        Me.rep1RenLabel1.Height = 0.1388889!
        Me.rep1RenLabel1.HyperLink = Nothing
        Me.rep1RenLabel1.Left = 0.017!
        Me.rep1RenLabel1.Name = "rep1RenLabel1"
        Me.rep1RenLabel1.Style = "font-size: 8pt"
        Me.rep1RenLabel1.Text = "Rep. (lääkkeen nimi)"
        Me.rep1RenLabel1.Top = 7.516!
        Me.rep1RenLabel1.Width = 2.401389!
        '
        'Label43
        '
        Me.Label43.Height = 0.1569444!
        Me.Label43.HyperLink = Nothing
        Me.Label43.Left = 2.656!
        Me.Label43.Name = "Label43"
        Me.Label43.Style = "font-size: 8pt"
        Me.Label43.Text = "Rep. (lääkkeen nimi)"
        Me.Label43.Top = 7.516!
        Me.Label43.Width = 2.126389!
        '
        'Label44
        '
        Me.Label44.Height = 0.1388889!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 5.26!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = "font-size: 8pt"
        Me.Label44.Text = "Rep. (lääkkeen nimi)"
        Me.Label44.Top = 7.516!
        Me.Label44.Width = 2.244444!
        '
        'Label45
        '
        Me.Label45.Height = 0.1388889!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 0.017!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-size: 8pt"
        Me.Label45.Text = "Rep. (lääkkeen nimi) "
        Me.Label45.Top = 7.82!
        Me.Label45.Width = 2.559028!
        '
        'Label46
        '
        Me.Label46.Height = 0.1388889!
        Me.Label46.HyperLink = Nothing
        Me.Label46.Left = 2.656!
        Me.Label46.Name = "Label46"
        Me.Label46.Style = "font-size: 8pt"
        Me.Label46.Text = "Rep. (lääkkeen nimi)"
        Me.Label46.Top = 7.82!
        Me.Label46.Width = 2.204861!
        '
        'Label47
        '
        Me.Label47.Height = 0.1388889!
        Me.Label47.HyperLink = Nothing
        Me.Label47.Left = 5.256!
        Me.Label47.Name = "Label47"
        Me.Label47.Style = "font-size: 8pt"
        Me.Label47.Text = "Rep. (lääkkeen nimi)"
        Me.Label47.Top = 7.82!
        Me.Label47.Width = 2.165278!
        '
        'Label48
        '
        Me.Label48.Height = 0.1388889!
        Me.Label48.HyperLink = Nothing
        Me.Label48.Left = 0.017!
        Me.Label48.Name = "Label48"
        Me.Label48.Style = "font-size: 8pt"
        Me.Label48.Text = "Paikka ja aika"
        Me.Label48.Top = 8.118!
        Me.Label48.Width = 2.401389!
        '
        'Label49
        '
        Me.Label49.Height = 0.1388889!
        Me.Label49.HyperLink = Nothing
        Me.Label49.Left = 2.656!
        Me.Label49.Name = "Label49"
        Me.Label49.Style = "font-size: 8pt"
        Me.Label49.Text = "Paikka ja aika"
        Me.Label49.Top = 8.118!
        Me.Label49.Width = 2.3625!
        '
        'Label50
        '
        Me.Label50.Height = 0.1388889!
        Me.Label50.HyperLink = Nothing
        Me.Label50.Left = 5.256!
        Me.Label50.Name = "Label50"
        Me.Label50.Style = "font-size: 8pt"
        Me.Label50.Text = "Paikka ja aika"
        Me.Label50.Top = 8.118!
        Me.Label50.Width = 2.225001!
        '
        'Label51
        '
        Me.Label51.Height = 0.3!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 2.655889!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "font-size: 8pt"
        Me.Label51.Text = "Allekirjoitus, nimen selvennys ja yksilöinti-        tunnus"
        Me.Label51.Top = 8.456!
        Me.Label51.Width = 2.638195!
        '
        'Label52
        '
        Me.Label52.Height = 0.3!
        Me.Label52.HyperLink = Nothing
        Me.Label52.Left = 0.017!
        Me.Label52.Name = "Label52"
        Me.Label52.Style = "font-size: 8pt"
        Me.Label52.Text = "Allekirjoitus, nimen selvennys ja yksilöinti-              tunnus"
        Me.Label52.Top = 8.456!
        Me.Label52.Width = 2.6375!
        '
        'Label53
        '
        Me.Label53.Height = 0.3!
        Me.Label53.HyperLink = Nothing
        Me.Label53.Left = 5.260056!
        Me.Label53.Name = "Label53"
        Me.Label53.Style = "font-size: 8pt"
        Me.Label53.Text = "Allekirjoitus, nimen selvennys ja yksilöinti-            tunnus"
        Me.Label53.Top = 8.456!
        Me.Label53.Width = 2.361805!
        '
        'Line83
        '
        Me.Line83.Height = 0.0!
        Me.Line83.Left = 0.0!
        Me.Line83.LineWeight = 1.0!
        Me.Line83.Name = "Line83"
        Me.Line83.Top = 11.35!
        Me.Line83.Width = 7.677083!
        Me.Line83.X1 = 0.0!
        Me.Line83.X2 = 7.677083!
        Me.Line83.Y1 = 11.35!
        Me.Line83.Y2 = 11.35!
        '
        'txtName2
        '
        Me.txtName2.CanGrow = False
        Me.txtName2.Height = 0.191519!
        Me.txtName2.Left = 0.01736111!
        Me.txtName2.Name = "txtName2"
        Me.txtName2.Style = "font-size: 11.5pt; ddo-char-set: 0"
        Me.txtName2.Text = Nothing
        Me.txtName2.Top = 10.7118!
        Me.txtName2.Width = 4.291667!
        '
        'Line84
        '
        Me.Line84.Height = 0.3076401!
        Me.Line84.Left = 4.305555!
        Me.Line84.LineWeight = 1.0!
        Me.Line84.Name = "Line84"
        Me.Line84.Top = 10.60208!
        Me.Line84.Width = 0.0!
        Me.Line84.X1 = 4.305555!
        Me.Line84.X2 = 4.305555!
        Me.Line84.Y1 = 10.60208!
        Me.Line84.Y2 = 10.90972!
        '
        'Line85
        '
        Me.Line85.Height = 0.3020802!
        Me.Line85.Left = 6.3125!
        Me.Line85.LineWeight = 1.0!
        Me.Line85.Name = "Line85"
        Me.Line85.Top = 10.60417!
        Me.Line85.Width = 0.0!
        Me.Line85.X1 = 6.3125!
        Me.Line85.X2 = 6.3125!
        Me.Line85.Y1 = 10.60417!
        Me.Line85.Y2 = 10.90625!
        '
        'Label55
        '
        Me.Label55.Height = 0.1388889!
        Me.Label55.HyperLink = Nothing
        Me.Label55.Left = 4.330555!
        Me.Label55.Name = "Label55"
        Me.Label55.Style = "font-size: 8pt"
        Me.Label55.Text = "Syntymäaika"
        Me.Label55.Top = 10.60417!
        Me.Label55.Width = 1.456944!
        '
        'Label56
        '
        Me.Label56.Height = 0.1388889!
        Me.Label56.HyperLink = Nothing
        Me.Label56.Left = 6.338889!
        Me.Label56.Name = "Label56"
        Me.Label56.Style = "font-size: 8pt"
        Me.Label56.Text = "Alle 12-vuotiaan paino"
        Me.Label56.Top = 10.60417!
        Me.Label56.Width = 1.220139!
        '
        'txtDateOfBirth2
        '
        Me.txtDateOfBirth2.CanGrow = False
        Me.txtDateOfBirth2.Height = 0.1736111!
        Me.txtDateOfBirth2.Left = 4.330555!
        Me.txtDateOfBirth2.Name = "txtDateOfBirth2"
        Me.txtDateOfBirth2.Style = "font-size: 9pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtDateOfBirth2.Text = Nothing
        Me.txtDateOfBirth2.Top = 10.74306!
        Me.txtDateOfBirth2.Width = 1.653472!
        '
        'txtWeight2
        '
        Me.txtWeight2.CanGrow = False
        Me.txtWeight2.Height = 0.1736111!
        Me.txtWeight2.Left = 6.338889!
        Me.txtWeight2.Name = "txtWeight2"
        Me.txtWeight2.Style = "font-size: 9pt; vertical-align: bottom; ddo-char-set: 0"
        Me.txtWeight2.Text = Nothing
        Me.txtWeight2.Top = 10.74306!
        Me.txtWeight2.Width = 1.141667!
        '
        'Line86
        '
        Me.Line86.Height = 0.0!
        Me.Line86.Left = 0.0!
        Me.Line86.LineWeight = 1.0!
        Me.Line86.Name = "Line86"
        Me.Line86.Top = 12.53125!
        Me.Line86.Width = 7.677083!
        Me.Line86.X1 = 0.0!
        Me.Line86.X2 = 7.677083!
        Me.Line86.Y1 = 12.53125!
        Me.Line86.Y2 = 12.53125!
        '
        'Line87
        '
        Me.Line87.Height = 0.44028!
        Me.Line87.Left = 1.527778!
        Me.Line87.LineWeight = 1.0!
        Me.Line87.Name = "Line87"
        Me.Line87.Top = 10.90972!
        Me.Line87.Width = 0.0!
        Me.Line87.X1 = 1.527778!
        Me.Line87.X2 = 1.527778!
        Me.Line87.Y1 = 10.90972!
        Me.Line87.Y2 = 11.35!
        '
        'Label57
        '
        Me.Label57.Height = 0.1576389!
        Me.Label57.HyperLink = Nothing
        Me.Label57.Left = 0.01!
        Me.Label57.Name = "Label57"
        Me.Label57.Style = "font-size: 8pt"
        Me.Label57.Text = "Kysymyksessä on"
        Me.Label57.Top = 10.917!
        Me.Label57.Width = 1.495833!
        '
        'Label58
        '
        Me.Label58.Height = 0.1576389!
        Me.Label58.HyperLink = Nothing
        Me.Label58.Left = 1.575!
        Me.Label58.Name = "Label58"
        Me.Label58.Style = "font-size: 8pt"
        Me.Label58.Text = "Työnantajan ja vakuutusyhtiön nimi (täytetään työtapaturmatapauksissa)"
        Me.Label58.Top = 10.91667!
        Me.Label58.Width = 5.156944!
        '
        'txtInsuranceCompany2
        '
        Me.txtInsuranceCompany2.CanGrow = False
        Me.txtInsuranceCompany2.Height = 0.2361111!
        Me.txtInsuranceCompany2.Left = 1.614!
        Me.txtInsuranceCompany2.Name = "txtInsuranceCompany2"
        Me.txtInsuranceCompany2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtInsuranceCompany2.Text = Nothing
        Me.txtInsuranceCompany2.Top = 11.103!
        Me.txtInsuranceCompany2.Width = 5.984722!
        '
        'Line88
        '
        Me.Line88.Height = 0.0!
        Me.Line88.Left = 0.0!
        Me.Line88.LineWeight = 1.0!
        Me.Line88.Name = "Line88"
        Me.Line88.Top = 10.90972!
        Me.Line88.Width = 7.677083!
        Me.Line88.X1 = 0.0!
        Me.Line88.X2 = 7.677083!
        Me.Line88.Y1 = 10.90972!
        Me.Line88.Y2 = 10.90972!
        '
        'Line89
        '
        Me.Line89.Height = 0.0!
        Me.Line89.Left = 0.0!
        Me.Line89.LineWeight = 1.0!
        Me.Line89.Name = "Line89"
        Me.Line89.Top = 13.83056!
        Me.Line89.Width = 7.677083!
        Me.Line89.X1 = 0.0!
        Me.Line89.X2 = 7.677083!
        Me.Line89.Y1 = 13.83056!
        Me.Line89.Y2 = 13.83056!
        '
        'Label59
        '
        Me.Label59.Height = 0.15625!
        Me.Label59.HyperLink = Nothing
        Me.Label59.Left = 0.01!
        Me.Label59.Name = "Label59"
        Me.Label59.Style = "font-size: 8pt"
        Me.Label59.Text = "1 Rec. Lääke, vahvuus, määrä tai hoidon kestoaika, annostus ja käyttötarkoitus"
        Me.Label59.Top = 11.365!
        Me.Label59.Width = 6.239583!
        '
        'Line90
        '
        Me.Line90.Height = 2.480559!
        Me.Line90.Left = 6.297222!
        Me.Line90.LineWeight = 3.0!
        Me.Line90.Name = "Line90"
        Me.Line90.Top = 11.35!
        Me.Line90.Width = 0.0!
        Me.Line90.X1 = 6.297222!
        Me.Line90.X2 = 6.297222!
        Me.Line90.Y1 = 11.35!
        Me.Line90.Y2 = 13.83056!
        '
        'Label60
        '
        Me.Label60.Height = 0.1388889!
        Me.Label60.HyperLink = Nothing
        Me.Label60.Left = 0.027!
        Me.Label60.Name = "Label60"
        Me.Label60.Style = "font-size: 8pt"
        Me.Label60.Text = "2 Rec."
        Me.Label60.Top = 12.545!
        Me.Label60.Width = 0.9451389!
        '
        'txtPrescription2_2
        '
        Me.txtPrescription2_2.CanGrow = False
        Me.txtPrescription2_2.Height = 1.052083!
        Me.txtPrescription2_2.Left = 0.02083333!
        Me.txtPrescription2_2.Name = "txtPrescription2_2"
        Me.txtPrescription2_2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtPrescription2_2.Text = Nothing
        Me.txtPrescription2_2.Top = 12.69792!
        Me.txtPrescription2_2.Width = 6.21875!
        '
        'Label61
        '
        Me.Label61.Height = 0.1388889!
        Me.Label61.HyperLink = Nothing
        Me.Label61.Left = 6.361111!
        Me.Label61.Name = "Label61"
        Me.Label61.Style = "font-size: 8pt"
        Me.Label61.Text = "Hinnoitus"
        Me.Label61.Top = 11.36042!
        Me.Label61.Width = 0.7875!
        '
        'txtInsurance2_1
        '
        Me.txtInsurance2_1.CanGrow = False
        Me.txtInsurance2_1.Height = 0.2756944!
        Me.txtInsurance2_1.Left = 0.8270833!
        Me.txtInsurance2_1.Name = "txtInsurance2_1"
        Me.txtInsurance2_1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtInsurance2_1.Text = Nothing
        Me.txtInsurance2_1.Top = 14.06667!
        Me.txtInsurance2_1.Width = 5.945139!
        '
        'txtInsurance2_2
        '
        Me.txtInsurance2_2.CanGrow = False
        Me.txtInsurance2_2.Height = 0.275!
        Me.txtInsurance2_2.Left = 0.8270833!
        Me.txtInsurance2_2.Name = "txtInsurance2_2"
        Me.txtInsurance2_2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtInsurance2_2.Text = Nothing
        Me.txtInsurance2_2.Top = 14.45139!
        Me.txtInsurance2_2.Width = 5.945139!
        '
        'Label64
        '
        Me.Label64.Height = 0.1377953!
        Me.Label64.HyperLink = Nothing
        Me.Label64.Left = 0.01!
        Me.Label64.Name = "Label64"
        Me.Label64.Style = "font-size: 8pt"
        Me.Label64.Text = "Yhteystiedot"
        Me.Label64.Top = 15.366!
        Me.Label64.Width = 2.952778!
        '
        'Label65
        '
        Me.Label65.Height = 0.1388889!
        Me.Label65.HyperLink = Nothing
        Me.Label65.Left = 0.01736111!
        Me.Label65.Name = "Label65"
        Me.Label65.Style = "font-size: 8pt"
        Me.Label65.Text = "Paikka, aika ja allekirjoitus"
        Me.Label65.Top = 14.73542!
        Me.Label65.Width = 2.952778!
        '
        'Label66
        '
        Me.Label66.Height = 0.1388889!
        Me.Label66.HyperLink = Nothing
        Me.Label66.Left = 5.511806!
        Me.Label66.Name = "Label66"
        Me.Label66.Style = "font-size: 8pt"
        Me.Label66.Text = "Nimen selvennys ja yksilöintitunnus"
        Me.Label66.Top = 14.73542!
        Me.Label66.Width = 2.086806!
        '
        'Line94
        '
        Me.Line94.Height = 0.0!
        Me.Line94.Left = 0.0!
        Me.Line94.LineWeight = 1.0!
        Me.Line94.Name = "Line94"
        Me.Line94.Top = 15.36597!
        Me.Line94.Width = 5.511806!
        Me.Line94.X1 = 0.0!
        Me.Line94.X2 = 5.511806!
        Me.Line94.Y1 = 15.36597!
        Me.Line94.Y2 = 15.36597!
        '
        'Line97
        '
        Me.Line97.Height = 0.0!
        Me.Line97.Left = 0.0!
        Me.Line97.LineWeight = 1.0!
        Me.Line97.Name = "Line97"
        Me.Line97.Top = 14.73542!
        Me.Line97.Width = 7.677083!
        Me.Line97.X1 = 0.0!
        Me.Line97.X2 = 7.677083!
        Me.Line97.Y1 = 14.73542!
        Me.Line97.Y2 = 14.73542!
        '
        'Label68
        '
        Me.Label68.Height = 0.1388889!
        Me.Label68.HyperLink = Nothing
        Me.Label68.Left = 0.01736111!
        Me.Label68.Name = "Label68"
        Me.Label68.Style = "font-size: 8pt"
        Me.Label68.Text = "PERUSTELUT ERIKSEEN LUETELLUISTA, SELVITYSTÄ VAATIVISTA LÄÄKKEISTÄ SV-KORVAUSTA VARTEN"
        Me.Label68.Top = 13.86944!
        Me.Label68.Width = 6.771528!
        '
        'Line98
        '
        Me.Line98.Height = 0.0!
        Me.Line98.Left = 0.0!
        Me.Line98.LineWeight = 1.0!
        Me.Line98.Name = "Line98"
        Me.Line98.Top = 16.03472!
        Me.Line98.Width = 5.511806!
        Me.Line98.X1 = 0.0!
        Me.Line98.X2 = 5.511806!
        Me.Line98.Y1 = 16.03472!
        Me.Line98.Y2 = 16.03472!
        '
        'Line116
        '
        Me.Line116.Height = 1.29458!
        Me.Line116.Left = 5.511806!
        Me.Line116.LineWeight = 1.0!
        Me.Line116.Name = "Line116"
        Me.Line116.Top = 14.73542!
        Me.Line116.Width = 0.0!
        Me.Line116.X1 = 5.511806!
        Me.Line116.X2 = 5.511806!
        Me.Line116.Y1 = 14.73542!
        Me.Line116.Y2 = 16.03!
        '
        'Line117
        '
        Me.Line117.Height = 0.0!
        Me.Line117.Left = 0.0!
        Me.Line117.LineWeight = 1.0!
        Me.Line117.Name = "Line117"
        Me.Line117.Top = 16.03!
        Me.Line117.Width = 7.68!
        Me.Line117.X1 = 0.0!
        Me.Line117.X2 = 7.68!
        Me.Line117.Y1 = 16.03!
        Me.Line117.Y2 = 16.03!
        '
        'lblContact1
        '
        Me.lblContact1.Height = 0.2638889!
        Me.lblContact1.HyperLink = Nothing
        Me.lblContact1.Left = 0.01736111!
        Me.lblContact1.Name = "lblContact1"
        Me.lblContact1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblContact1.Text = Nothing
        Me.lblContact1.Top = 4.444445!
        Me.lblContact1.Width = 5.472222!
        '
        'chkUse1
        '
        Me.chkUse1.Height = 0.2604167!
        Me.chkUse1.Left = 1.038889!
        Me.chkUse1.Name = "chkUse1"
        Me.chkUse1.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.chkUse1.Text = "Muu"
        Me.chkUse1.Top = 0.4861111!
        Me.chkUse1.Width = 0.5381944!
        '
        'lblTax1
        '
        Me.lblTax1.Height = 1.0625!
        Me.lblTax1.HyperLink = Nothing
        Me.lblTax1.Left = 6.34375!
        Me.lblTax1.Name = "lblTax1"
        Me.lblTax1.Style = "font-size: 8pt"
        Me.lblTax1.Text = Nothing
        Me.lblTax1.Top = 0.8854167!
        Me.lblTax1.Width = 1.291667!
        '
        'chkInsurance1_1
        '
        Me.chkInsurance1_1.Height = 0.1569444!
        Me.chkInsurance1_1.Left = 0.01!
        Me.chkInsurance1_1.Name = "chkInsurance1_1"
        Me.chkInsurance1_1.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.chkInsurance1_1.Text = "1 Rec."
        Me.chkInsurance1_1.Top = 3.316!
        Me.chkInsurance1_1.Width = 0.7083333!
        '
        'chkInsurance1_2
        '
        Me.chkInsurance1_2.Height = 0.1576389!
        Me.chkInsurance1_2.Left = 0.01!
        Me.chkInsurance1_2.Name = "chkInsurance1_2"
        Me.chkInsurance1_2.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.chkInsurance1_2.Text = "2 Rec."
        Me.chkInsurance1_2.Top = 3.594!
        Me.chkInsurance1_2.Width = 0.7083333!
        '
        'lblSign1
        '
        Me.lblSign1.Height = 0.2604167!
        Me.lblSign1.HyperLink = Nothing
        Me.lblSign1.Left = 0.02083333!
        Me.lblSign1.Name = "lblSign1"
        Me.lblSign1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblSign1.Text = Nothing
        Me.lblSign1.Top = 4.027778!
        Me.lblSign1.Width = 4.71875!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.0!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.3125!
        Me.Line1.Width = 7.677083!
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 7.677083!
        Me.Line1.Y1 = 0.3125!
        Me.Line1.Y2 = 0.3125!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 0.0!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.7465278!
        Me.Line4.Width = 7.677083!
        Me.Line4.X1 = 0.0!
        Me.Line4.X2 = 7.677083!
        Me.Line4.Y1 = 0.7465278!
        Me.Line4.Y2 = 0.7465278!
        '
        'Line6
        '
        Me.Line6.Height = 0.0!
        Me.Line6.Left = 0.0!
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 1.944444!
        Me.Line6.Width = 7.677083!
        Me.Line6.X1 = 0.0!
        Me.Line6.X2 = 7.677083!
        Me.Line6.Y1 = 1.944444!
        Me.Line6.Y2 = 1.944444!
        '
        'Line7
        '
        Me.Line7.Height = 0.0!
        Me.Line7.Left = 0.0!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 3.125!
        Me.Line7.Width = 7.677083!
        Me.Line7.X1 = 0.0!
        Me.Line7.X2 = 7.677083!
        Me.Line7.Y1 = 3.125!
        Me.Line7.Y2 = 3.125!
        '
        'Line27
        '
        Me.Line27.Height = 0.0!
        Me.Line27.Left = 0.0!
        Me.Line27.LineWeight = 1.0!
        Me.Line27.Name = "Line27"
        Me.Line27.Top = 3.298611!
        Me.Line27.Width = 7.677083!
        Me.Line27.X1 = 0.0!
        Me.Line27.X2 = 7.677083!
        Me.Line27.Y1 = 3.298611!
        Me.Line27.Y2 = 3.298611!
        '
        'PageBreak1
        '
        Me.PageBreak1.Height = 0.05555556!
        Me.PageBreak1.Left = 0.0!
        Me.PageBreak1.Name = "PageBreak1"
        Me.PageBreak1.Size = New System.Drawing.SizeF(6.5!, 0.05555556!)
        Me.PageBreak1.Top = 10.5!
        Me.PageBreak1.Visible = False
        Me.PageBreak1.Width = 6.5!
        '
        'chkInsurance2_2
        '
        Me.chkInsurance2_2.Height = 0.1736111!
        Me.chkInsurance2_2.Left = 0.03958333!
        Me.chkInsurance2_2.Name = "chkInsurance2_2"
        Me.chkInsurance2_2.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.chkInsurance2_2.Text = "2 Rec."
        Me.chkInsurance2_2.Top = 14.45139!
        Me.chkInsurance2_2.Width = 0.6298611!
        '
        'chkInsurance2_1
        '
        Me.chkInsurance2_1.Height = 0.1736111!
        Me.chkInsurance2_1.Left = 0.03958333!
        Me.chkInsurance2_1.Name = "chkInsurance2_1"
        Me.chkInsurance2_1.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.chkInsurance2_1.Text = "1 Rec."
        Me.chkInsurance2_1.Top = 14.06667!
        Me.chkInsurance2_1.Width = 0.6298611!
        '
        'chkUse2
        '
        Me.chkUse2.Height = 0.3020833!
        Me.chkUse2.Left = 0.02083333!
        Me.chkUse2.Name = "chkUse2"
        Me.chkUse2.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.chkUse2.Text = "Sairauden hoito"
        Me.chkUse2.Top = 11.08333!
        Me.chkUse2.Width = 1.135417!
        '
        'chkUse3
        '
        Me.chkUse3.Height = 0.22!
        Me.chkUse3.Left = 1.028472!
        Me.chkUse3.Name = "chkUse3"
        Me.chkUse3.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.chkUse3.Text = "Muu"
        Me.chkUse3.Top = 11.11389!
        Me.chkUse3.Width = 0.5208333!
        '
        'lblTax2
        '
        Me.lblTax2.Height = 1.063194!
        Me.lblTax2.HyperLink = Nothing
        Me.lblTax2.Left = 6.361111!
        Me.lblTax2.Name = "lblTax2"
        Me.lblTax2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblTax2.Text = Nothing
        Me.lblTax2.Top = 11.51042!
        Me.lblTax2.Width = 0.8263889!
        '
        'lblSign2
        '
        Me.lblSign2.Height = 0.39375!
        Me.lblSign2.HyperLink = Nothing
        Me.lblSign2.Left = 0.03958333!
        Me.lblSign2.Name = "lblSign2"
        Me.lblSign2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblSign2.Text = Nothing
        Me.lblSign2.Top = 14.89306!
        Me.lblSign2.Width = 5.432639!
        '
        'lblContact2
        '
        Me.lblContact2.Height = 0.2951389!
        Me.lblContact2.HyperLink = Nothing
        Me.lblContact2.Left = 0.01736111!
        Me.lblContact2.Name = "lblContact2"
        Me.lblContact2.Style = "font-size: 9pt; vertical-align: middle; ddo-char-set: 0"
        Me.lblContact2.Text = ""
        Me.lblContact2.Top = 15.51042!
        Me.lblContact2.Width = 5.472222!
        '
        'Line38
        '
        Me.Line38.Height = 0.0!
        Me.Line38.Left = 0.0!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 5.121528!
        Me.Line38.Width = 7.677083!
        Me.Line38.X1 = 0.0!
        Me.Line38.X2 = 7.677083!
        Me.Line38.Y1 = 5.121528!
        Me.Line38.Y2 = 5.121528!
        '
        'Line40
        '
        Me.Line40.Height = 0.729167!
        Me.Line40.Left = 0.2708333!
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.Top = 5.121528!
        Me.Line40.Width = 0.0!
        Me.Line40.X1 = 0.2708333!
        Me.Line40.X2 = 0.2708333!
        Me.Line40.Y1 = 5.121528!
        Me.Line40.Y2 = 5.850695!
        '
        'Line42
        '
        Me.Line42.Height = 0.0!
        Me.Line42.Left = 0.0!
        Me.Line42.LineWeight = 3.0!
        Me.Line42.Name = "Line42"
        Me.Line42.Top = 6.09375!
        Me.Line42.Width = 7.677083!
        Me.Line42.X1 = 0.0!
        Me.Line42.X2 = 7.677083!
        Me.Line42.Y1 = 6.09375!
        Me.Line42.Y2 = 6.09375!
        '
        'Line45
        '
        Me.Line45.Height = 0.0!
        Me.Line45.Left = 0.0!
        Me.Line45.LineWeight = 1.0!
        Me.Line45.Name = "Line45"
        Me.Line45.Top = 5.364583!
        Me.Line45.Width = 0.2708333!
        Me.Line45.X1 = 0.2708333!
        Me.Line45.X2 = 0.0!
        Me.Line45.Y1 = 5.364583!
        Me.Line45.Y2 = 5.364583!
        '
        'Line47
        '
        Me.Line47.Height = 0.0!
        Me.Line47.Left = 0.0!
        Me.Line47.LineWeight = 1.0!
        Me.Line47.Name = "Line47"
        Me.Line47.Top = 5.607639!
        Me.Line47.Width = 0.2708333!
        Me.Line47.X1 = 0.2708333!
        Me.Line47.X2 = 0.0!
        Me.Line47.Y1 = 5.607639!
        Me.Line47.Y2 = 5.607639!
        '
        'Line48
        '
        Me.Line48.Height = 0.729167!
        Me.Line48.Left = 2.239583!
        Me.Line48.LineWeight = 1.0!
        Me.Line48.Name = "Line48"
        Me.Line48.Top = 5.121528!
        Me.Line48.Width = 0.0!
        Me.Line48.X1 = 2.239583!
        Me.Line48.X2 = 2.239583!
        Me.Line48.Y1 = 5.121528!
        Me.Line48.Y2 = 5.850695!
        '
        'Line49
        '
        Me.Line49.Height = 0.0!
        Me.Line49.Left = 1.96875!
        Me.Line49.LineWeight = 1.0!
        Me.Line49.Name = "Line49"
        Me.Line49.Top = 5.364583!
        Me.Line49.Width = 0.270833!
        Me.Line49.X1 = 1.96875!
        Me.Line49.X2 = 2.239583!
        Me.Line49.Y1 = 5.364583!
        Me.Line49.Y2 = 5.364583!
        '
        'Line50
        '
        Me.Line50.Height = 0.0!
        Me.Line50.Left = 1.96875!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 5.607639!
        Me.Line50.Width = 0.270833!
        Me.Line50.X1 = 2.239583!
        Me.Line50.X2 = 1.96875!
        Me.Line50.Y1 = 5.607639!
        Me.Line50.Y2 = 5.607639!
        '
        'Line51
        '
        Me.Line51.Height = 0.729167!
        Me.Line51.Left = 4.207639!
        Me.Line51.LineWeight = 1.0!
        Me.Line51.Name = "Line51"
        Me.Line51.Top = 5.121528!
        Me.Line51.Width = 0.0!
        Me.Line51.X1 = 4.207639!
        Me.Line51.X2 = 4.207639!
        Me.Line51.Y1 = 5.121528!
        Me.Line51.Y2 = 5.850695!
        '
        'Line52
        '
        Me.Line52.Height = 0.0!
        Me.Line52.Left = 3.936805!
        Me.Line52.LineWeight = 1.0!
        Me.Line52.Name = "Line52"
        Me.Line52.Top = 5.364583!
        Me.Line52.Width = 0.2708342!
        Me.Line52.X1 = 3.936805!
        Me.Line52.X2 = 4.207639!
        Me.Line52.Y1 = 5.364583!
        Me.Line52.Y2 = 5.364583!
        '
        'Line53
        '
        Me.Line53.Height = 0.0!
        Me.Line53.Left = 3.936805!
        Me.Line53.LineWeight = 1.0!
        Me.Line53.Name = "Line53"
        Me.Line53.Top = 5.607639!
        Me.Line53.Width = 0.2708342!
        Me.Line53.X1 = 3.936805!
        Me.Line53.X2 = 4.207639!
        Me.Line53.Y1 = 5.607639!
        Me.Line53.Y2 = 5.607639!
        '
        'Line54
        '
        Me.Line54.Height = 0.729167!
        Me.Line54.Left = 6.176389!
        Me.Line54.LineWeight = 1.0!
        Me.Line54.Name = "Line54"
        Me.Line54.Top = 5.121528!
        Me.Line54.Width = 0.0!
        Me.Line54.X1 = 6.176389!
        Me.Line54.X2 = 6.176389!
        Me.Line54.Y1 = 5.121528!
        Me.Line54.Y2 = 5.850695!
        '
        'Line55
        '
        Me.Line55.Height = 0.0!
        Me.Line55.Left = 5.905556!
        Me.Line55.LineWeight = 1.0!
        Me.Line55.Name = "Line55"
        Me.Line55.Top = 5.364583!
        Me.Line55.Width = 0.270833!
        Me.Line55.X1 = 5.905556!
        Me.Line55.X2 = 6.176389!
        Me.Line55.Y1 = 5.364583!
        Me.Line55.Y2 = 5.364583!
        '
        'Line56
        '
        Me.Line56.Height = 0.0!
        Me.Line56.Left = 5.905556!
        Me.Line56.LineWeight = 1.0!
        Me.Line56.Name = "Line56"
        Me.Line56.Top = 5.607639!
        Me.Line56.Width = 0.270833!
        Me.Line56.X1 = 5.905556!
        Me.Line56.X2 = 6.176389!
        Me.Line56.Y1 = 5.607639!
        Me.Line56.Y2 = 5.607639!
        '
        'Line119
        '
        Me.Line119.Height = 0.0!
        Me.Line119.Left = 0.0!
        Me.Line119.LineWeight = 1.0!
        Me.Line119.Name = "Line119"
        Me.Line119.Top = 14.01736!
        Me.Line119.Width = 7.677083!
        Me.Line119.X1 = 0.0!
        Me.Line119.X2 = 7.677083!
        Me.Line119.Y1 = 14.01736!
        Me.Line119.Y2 = 14.01736!
        '
        'Line120
        '
        Me.Line120.Height = 0.15625!
        Me.Line120.Left = 5.511806!
        Me.Line120.LineWeight = 3.0!
        Me.Line120.Name = "Line120"
        Me.Line120.Top = 4.722222!
        Me.Line120.Width = 0.0!
        Me.Line120.X1 = 5.511806!
        Me.Line120.X2 = 5.511806!
        Me.Line120.Y1 = 4.722222!
        Me.Line120.Y2 = 4.878472!
        '
        'Line28
        '
        Me.Line28.Height = 0.0!
        Me.Line28.Left = 0.0!
        Me.Line28.LineWeight = 3.0!
        Me.Line28.Name = "Line28"
        Me.Line28.Top = 4.722222!
        Me.Line28.Width = 5.511806!
        Me.Line28.X1 = 0.0!
        Me.Line28.X2 = 5.511806!
        Me.Line28.Y1 = 4.722222!
        Me.Line28.Y2 = 4.722222!
        '
        'Line121
        '
        Me.Line121.Height = 0.0!
        Me.Line121.Left = 5.510417!
        Me.Line121.LineWeight = 3.0!
        Me.Line121.Name = "Line121"
        Me.Line121.Top = 4.878472!
        Me.Line121.Width = 2.166666!
        Me.Line121.X1 = 5.510417!
        Me.Line121.X2 = 7.677083!
        Me.Line121.Y1 = 4.878472!
        Me.Line121.Y2 = 4.878472!
        '
        'Line15
        '
        Me.Line15.Height = 0.0!
        Me.Line15.Left = 0.0!
        Me.Line15.LineWeight = 3.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 7.309028!
        Me.Line15.Width = 7.677083!
        Me.Line15.X1 = 0.0!
        Me.Line15.X2 = 7.677083!
        Me.Line15.Y1 = 7.309028!
        Me.Line15.Y2 = 7.309028!
        '
        'Label81
        '
        Me.Label81.Height = 0.1145833!
        Me.Label81.HyperLink = Nothing
        Me.Label81.Left = 0.01736111!
        Me.Label81.Name = "Label81"
        Me.Label81.Style = "font-size: 7pt; ddo-char-set: 0"
        Me.Label81.Text = "SV 1 ATK 04.12 Kelan hyväksymä atk-lääkemääräys 843-54"
        Me.Label81.Top = 10.375!
        Me.Label81.Width = 7.572917!
        '
        'Label82
        '
        Me.Label82.Height = 0.1145833!
        Me.Label82.HyperLink = Nothing
        Me.Label82.Left = 0.0!
        Me.Label82.Name = "Label82"
        Me.Label82.Style = "font-size: 7pt; ddo-char-set: 0"
        Me.Label82.Text = "SV 1 ATK 04.12 Kelan hyväksymä atk-lääkemääräys 843-54"
        Me.Label82.Top = 20.8125!
        Me.Label82.Width = 7.572917!
        '
        'txtSVNo
        '
        Me.txtSVNo.CanGrow = False
        Me.txtSVNo.Height = 1.0625!
        Me.txtSVNo.Left = 5.583333!
        Me.txtSVNo.Name = "txtSVNo"
        Me.txtSVNo.Style = "font-size: 8pt"
        Me.txtSVNo.Text = Nothing
        Me.txtSVNo.Top = 14.89583!
        Me.txtSVNo.Width = 2.03125!
        '
        'txtSVNoFirst
        '
        Me.txtSVNoFirst.CanGrow = False
        Me.txtSVNoFirst.Height = 0.7916667!
        Me.txtSVNoFirst.Left = 5.5625!
        Me.txtSVNoFirst.Name = "txtSVNoFirst"
        Me.txtSVNoFirst.Style = "font-size: 8pt"
        Me.txtSVNoFirst.Text = Nothing
        Me.txtSVNoFirst.Top = 4.03125!
        Me.txtSVNoFirst.Width = 2.03125!
        '
        'Label54
        '
        Me.Label54.Height = 0.1388889!
        Me.Label54.HyperLink = Nothing
        Me.Label54.Left = 0.01!
        Me.Label54.Name = "Label54"
        Me.Label54.Style = "font-size: 8pt"
        Me.Label54.Text = "Potilaan nimi"
        Me.Label54.Top = 10.562!
        Me.Label54.Width = 1.456944!
        '
        'RichEdit1
        '
        Me.RichEdit1.AutoReplaceFields = True
        Me.RichEdit1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.RichEdit1.Height = 0.813!
        Me.RichEdit1.Left = 0.0!
        Me.RichEdit1.Name = "RichEdit1"
        Me.RichEdit1.RTF = resources.GetString("RichEdit1.RTF")
        Me.RichEdit1.Top = 9.5!
        Me.RichEdit1.Width = 7.677!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label73, Me.Label74, Me.Label1})
        Me.PageHeader.Height = 0.3!
        Me.PageHeader.Name = "PageHeader"
        '
        'Label73
        '
        Me.Label73.Height = 0.25!
        Me.Label73.HyperLink = Nothing
        Me.Label73.Left = 4.3125!
        Me.Label73.Name = "Label73"
        Me.Label73.Style = "font-size: 10pt; font-weight: bold; ddo-char-set: 0"
        Me.Label73.Text = "LÄÄKEMÄÄRÄYS"
        Me.Label73.Top = 0.0!
        Me.Label73.Width = 2.6875!
        '
        'Label74
        '
        Me.Label74.Height = 0.1770833!
        Me.Label74.HyperLink = Nothing
        Me.Label74.Left = 7.0!
        Me.Label74.Name = "Label74"
        Me.Label74.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.Label74.Text = "Osa 1"
        Me.Label74.Top = 0.0625!
        Me.Label74.Width = 0.6875!
        '
        'Label1
        '
        Me.Label1.Height = 0.2395833!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.3125!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 10pt; font-weight: bold; ddo-char-set: 0"
        Me.Label1.Text = ""
        Me.Label1.Top = 0.1875!
        Me.Label1.Width = 1.552083!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'rptFPrescription
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.2083333!
        Me.PageSettings.Margins.Right = 0.01388889!
        Me.PageSettings.Margins.Top = 0.003472222!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.75!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.chkUse0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrescription2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsuranceCompany1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrescription1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateOfBirth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateOfBirth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeight1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInsuranceCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rec1Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rec2Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrescription1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PricingLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsurance1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsurance1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SignatureLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocationTimeLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SVStampLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WarningLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SecialMedicineLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RenvalLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rep1RenLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateOfBirth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeight2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsuranceCompany2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrescription2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsurance2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInsurance2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label66, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label68, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblContact1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUse1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInsurance1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInsurance1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSign1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInsurance2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInsurance2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUse2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUse3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTax2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSign2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblContact2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSVNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSVNoFirst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
End Namespace
