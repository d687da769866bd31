Imports OPUS.Original
Namespace Global.OPUS.Original
Partial Public Class rptNoTRegningOrto04
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.lblPrevCounty = New DataDynamics.ActiveReports.Label
        Me.Label91 = New DataDynamics.ActiveReports.Label
        Me.Shape18 = New DataDynamics.ActiveReports.Shape
        Me.Shape17 = New DataDynamics.ActiveReports.Shape
        Me.Label74 = New DataDynamics.ActiveReports.Label
        Me.Label71 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.lblDentistTel = New DataDynamics.ActiveReports.Label
        Me.lblCounty = New DataDynamics.ActiveReports.Label
        Me.lblSSN = New DataDynamics.ActiveReports.Label
        Me.lblPrevDentistName = New DataDynamics.ActiveReports.Label
        Me.lblName = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Line145 = New DataDynamics.ActiveReports.Line
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Line155 = New DataDynamics.ActiveReports.Line
        Me.Line156 = New DataDynamics.ActiveReports.Line
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.lblAddress = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.lblDentistName = New DataDynamics.ActiveReports.Label
        Me.Line163 = New DataDynamics.ActiveReports.Line
        Me.lblDentistAddress = New DataDynamics.ActiveReports.Label
        Me.Line168 = New DataDynamics.ActiveReports.Line
        Me.Line169 = New DataDynamics.ActiveReports.Line
        Me.Label47 = New DataDynamics.ActiveReports.Label
        Me.Label49 = New DataDynamics.ActiveReports.Label
        Me.Line170 = New DataDynamics.ActiveReports.Line
        Me.Line177 = New DataDynamics.ActiveReports.Line
        Me.Label57 = New DataDynamics.ActiveReports.Label
        Me.Line179 = New DataDynamics.ActiveReports.Line
        Me.Line180 = New DataDynamics.ActiveReports.Line
        Me.Line181 = New DataDynamics.ActiveReports.Line
        Me.Label70 = New DataDynamics.ActiveReports.Label
        Me.Line166 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line158 = New DataDynamics.ActiveReports.Line
        Me.Line66 = New DataDynamics.ActiveReports.Line
        Me.Line185 = New DataDynamics.ActiveReports.Line
        Me.lblDate = New DataDynamics.ActiveReports.Label
        Me.Label72 = New DataDynamics.ActiveReports.Label
        Me.Line210 = New DataDynamics.ActiveReports.Line
        Me.Label89 = New DataDynamics.ActiveReports.Label
        Me.Line178 = New DataDynamics.ActiveReports.Line
        Me.Label90 = New DataDynamics.ActiveReports.Label
        Me.Line211 = New DataDynamics.ActiveReports.Line
        Me.Line212 = New DataDynamics.ActiveReports.Line
        Me.Line213 = New DataDynamics.ActiveReports.Line
        Me.Shape10 = New DataDynamics.ActiveReports.Shape
        Me.Shape11 = New DataDynamics.ActiveReports.Shape
        Me.Label100 = New DataDynamics.ActiveReports.Label
        Me.imgPartialClaimYes = New DataDynamics.ActiveReports.Picture
        Me.Label101 = New DataDynamics.ActiveReports.Label
        Me.Label102 = New DataDynamics.ActiveReports.Label
        Me.imgPartialClaimNo = New DataDynamics.ActiveReports.Picture
        Me.Line214 = New DataDynamics.ActiveReports.Line
        Me.Label103 = New DataDynamics.ActiveReports.Label
        Me.Label104 = New DataDynamics.ActiveReports.Label
        Me.Label106 = New DataDynamics.ActiveReports.Label
        Me.lblPartialClaimNumber = New DataDynamics.ActiveReports.Label
        Me.Label108 = New DataDynamics.ActiveReports.Label
        Me.lblPrevInvoiceYear2 = New DataDynamics.ActiveReports.Label
        Me.lblPrevInvoiceYear1 = New DataDynamics.ActiveReports.Label
        Me.lblPrevInvoiceMonth2 = New DataDynamics.ActiveReports.Label
        Me.lblPrevInvoiceMonth1 = New DataDynamics.ActiveReports.Label
        Me.Line238 = New DataDynamics.ActiveReports.Line
        Me.Line239 = New DataDynamics.ActiveReports.Line
        Me.Line240 = New DataDynamics.ActiveReports.Line
        Me.Shape16 = New DataDynamics.ActiveReports.Shape
        Me.lblPrevInvoiceAmount = New DataDynamics.ActiveReports.Label
        Me.lblID = New DataDynamics.ActiveReports.Label
        Me.txtTime3 = New DataDynamics.ActiveReports.TextBox
        Me.Label117 = New DataDynamics.ActiveReports.Label
        Me.Shape8 = New DataDynamics.ActiveReports.Shape
        Me.Shape7 = New DataDynamics.ActiveReports.Shape
        Me.Shape6 = New DataDynamics.ActiveReports.Shape
        Me.EntryDateTextLabel = New DataDynamics.ActiveReports.Label
        Me.TextLabel = New DataDynamics.ActiveReports.Label
        Me.FeeTextLabel = New DataDynamics.ActiveReports.Label
        Me.Label54 = New DataDynamics.ActiveReports.Label
        Me.txtTime4 = New DataDynamics.ActiveReports.TextBox
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.txtPercentCoverage = New DataDynamics.ActiveReports.TextBox
        Me.txtSumFee = New DataDynamics.ActiveReports.TextBox
        Me.txtDate1 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate2 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate3 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate4 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate5 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate6 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate7 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate14 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate8 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate9 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate10 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate11 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate12 = New DataDynamics.ActiveReports.TextBox
        Me.txtDate13 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate1 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime1 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee1 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate2 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime2 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee2 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate3 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee3 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate4 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee4 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate5 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime5 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee5 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate6 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime6 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee6 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate7 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime7 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee7 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate8 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime8 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee8 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate9 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime9 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee9 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate10 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime10 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee10 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate11 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime11 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee11 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate12 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime12 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee12 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate13 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime13 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee13 = New DataDynamics.ActiveReports.TextBox
        Me.txtRate14 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime14 = New DataDynamics.ActiveReports.TextBox
        Me.txtFee14 = New DataDynamics.ActiveReports.TextBox
        Me.Line80 = New DataDynamics.ActiveReports.Line
        Me.Line81 = New DataDynamics.ActiveReports.Line
        Me.Line83 = New DataDynamics.ActiveReports.Line
        Me.Line84 = New DataDynamics.ActiveReports.Line
        Me.Line85 = New DataDynamics.ActiveReports.Line
        Me.Line86 = New DataDynamics.ActiveReports.Line
        Me.Line87 = New DataDynamics.ActiveReports.Line
        Me.Line88 = New DataDynamics.ActiveReports.Line
        Me.Line89 = New DataDynamics.ActiveReports.Line
        Me.Line90 = New DataDynamics.ActiveReports.Line
        Me.Line91 = New DataDynamics.ActiveReports.Line
        Me.Line92 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line98 = New DataDynamics.ActiveReports.Line
        Me.txtSumTotal = New DataDynamics.ActiveReports.TextBox
        Me.Label60 = New DataDynamics.ActiveReports.Label
        Me.Label61 = New DataDynamics.ActiveReports.Label
        Me.Label62 = New DataDynamics.ActiveReports.Label
        Me.Label63 = New DataDynamics.ActiveReports.Label
        Me.Label86 = New DataDynamics.ActiveReports.Label
        Me.Line186 = New DataDynamics.ActiveReports.Line
        Me.Label87 = New DataDynamics.ActiveReports.Label
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Label88 = New DataDynamics.ActiveReports.Label
        Me.Line209 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line36 = New DataDynamics.ActiveReports.Line
        Me.Line183 = New DataDynamics.ActiveReports.Line
        Me.Line242 = New DataDynamics.ActiveReports.Line
        Me.Line182 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line243 = New DataDynamics.ActiveReports.Line
        Me.lblRemarkText = New DataDynamics.ActiveReports.Label
        Me.Label75 = New DataDynamics.ActiveReports.Label
        Me.Shape21 = New DataDynamics.ActiveReports.Shape
        Me.Shape19 = New DataDynamics.ActiveReports.Shape
        Me.lblApprovalYear2 = New DataDynamics.ActiveReports.Label
        Me.lblApprovalYear1 = New DataDynamics.ActiveReports.Label
        Me.lblApprovalMonth2 = New DataDynamics.ActiveReports.Label
        Me.lblApprovalMonth1 = New DataDynamics.ActiveReports.Label
        Me.lblApprovalDay2 = New DataDynamics.ActiveReports.Label
        Me.lblApprovalDay1 = New DataDynamics.ActiveReports.Label
        Me.Label48 = New DataDynamics.ActiveReports.Label
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.imgApprovalYes = New DataDynamics.ActiveReports.Picture
        Me.Line173 = New DataDynamics.ActiveReports.Line
        Me.Line174 = New DataDynamics.ActiveReports.Line
        Me.Label51 = New DataDynamics.ActiveReports.Label
        Me.Line175 = New DataDynamics.ActiveReports.Line
        Me.Label76 = New DataDynamics.ActiveReports.Label
        Me.Label77 = New DataDynamics.ActiveReports.Label
        Me.Shape9 = New DataDynamics.ActiveReports.Shape
        Me.imgApprovalNo = New DataDynamics.ActiveReports.Picture
        Me.Label78 = New DataDynamics.ActiveReports.Label
        Me.Line195 = New DataDynamics.ActiveReports.Line
        Me.Line196 = New DataDynamics.ActiveReports.Line
        Me.Line197 = New DataDynamics.ActiveReports.Line
        Me.Line198 = New DataDynamics.ActiveReports.Line
        Me.Line199 = New DataDynamics.ActiveReports.Line
        Me.Label92 = New DataDynamics.ActiveReports.Label
        Me.Line171 = New DataDynamics.ActiveReports.Line
        Me.Label97 = New DataDynamics.ActiveReports.Label
        Me.lblCoverage = New DataDynamics.ActiveReports.Label
        Me.lblDentistPostalOffice = New DataDynamics.ActiveReports.Label
        Me.Line37 = New DataDynamics.ActiveReports.Line
        CType(Me.lblPrevCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrevDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPartialClaimYes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label102, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPartialClaimNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label103, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label104, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label106, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPartialClaimNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label108, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrevInvoiceYear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrevInvoiceYear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrevInvoiceMonth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrevInvoiceMonth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrevInvoiceAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label117, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FeeTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPercentCoverage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumFee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label86, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRemarkText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalYear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalYear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalMonth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalMonth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalDay2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalDay1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgApprovalYes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgApprovalNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label97, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCoverage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistPostalOffice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPrevCounty, Me.Label91, Me.Shape18, Me.Shape17, Me.Label74, Me.Label71, Me.Label31, Me.Label29, Me.lblDentistTel, Me.lblCounty, Me.lblSSN, Me.lblPrevDentistName, Me.lblName, Me.Label17, Me.Line145, Me.Label19, Me.Label20, Me.Label23, Me.Line155, Me.Line156, Me.Label28, Me.Label32, Me.lblAddress, Me.Label34, Me.lblDentistName, Me.Line163, Me.lblDentistAddress, Me.Line168, Me.Line169, Me.Label47, Me.Label49, Me.Line170, Me.Line177, Me.Label57, Me.Line179, Me.Line180, Me.Line181, Me.Label70, Me.Line166, Me.Line2, Me.Line158, Me.Line66, Me.Line185, Me.lblDate, Me.Label72, Me.Line210, Me.Label89, Me.Line178, Me.Label90, Me.Line211, Me.Line212, Me.Line213, Me.Shape10, Me.Shape11, Me.Label100, Me.imgPartialClaimYes, Me.Label101, Me.Label102, Me.imgPartialClaimNo, Me.Line214, Me.Label103, Me.Label104, Me.Label106, Me.lblPartialClaimNumber, Me.Label108, Me.lblPrevInvoiceYear2, Me.lblPrevInvoiceYear1, Me.lblPrevInvoiceMonth2, Me.lblPrevInvoiceMonth1, Me.Line238, Me.Line239, Me.Line240, Me.Shape16, Me.lblPrevInvoiceAmount, Me.lblID, Me.txtTime3, Me.Label117, Me.Shape8, Me.Shape7, Me.Shape6, Me.EntryDateTextLabel, Me.TextLabel, Me.FeeTextLabel, Me.Label54, Me.txtTime4, Me.Line50, Me.txtPercentCoverage, Me.txtSumFee, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13, Me.txtRate1, Me.txtTime1, Me.txtFee1, Me.txtRate2, Me.txtTime2, Me.txtFee2, Me.txtRate3, Me.txtFee3, Me.txtRate4, Me.txtFee4, Me.txtRate5, Me.txtTime5, Me.txtFee5, Me.txtRate6, Me.txtTime6, Me.txtFee6, Me.txtRate7, Me.txtTime7, Me.txtFee7, Me.txtRate8, Me.txtTime8, Me.txtFee8, Me.txtRate9, Me.txtTime9, Me.txtFee9, Me.txtRate10, Me.txtTime10, Me.txtFee10, Me.txtRate11, Me.txtTime11, Me.txtFee11, Me.txtRate12, Me.txtTime12, Me.txtFee12, Me.txtRate13, Me.txtTime13, Me.txtFee13, Me.txtRate14, Me.txtTime14, Me.txtFee14, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92, Me.Line10, Me.Line98, Me.txtSumTotal, Me.Label60, Me.Label61, Me.Label62, Me.Label63, Me.Label86, Me.Line186, Me.Label87, Me.Line35, Me.Label88, Me.Line209, Me.Line13, Me.Line36, Me.Line183, Me.Line242, Me.Line182, Me.Line15, Me.Line243, Me.lblRemarkText, Me.Label75, Me.Shape21, Me.Shape19, Me.lblApprovalYear2, Me.lblApprovalYear1, Me.lblApprovalMonth2, Me.lblApprovalMonth1, Me.lblApprovalDay2, Me.lblApprovalDay1, Me.Label48, Me.Shape3, Me.imgApprovalYes, Me.Line173, Me.Line174, Me.Label51, Me.Line175, Me.Label76, Me.Label77, Me.Shape9, Me.imgApprovalNo, Me.Label78, Me.Line195, Me.Line196, Me.Line197, Me.Line198, Me.Line199, Me.Label92, Me.Line171, Me.Label97, Me.lblCoverage, Me.lblDentistPostalOffice, Me.Line37})
        Me.Detail.Height = 11.21875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'lblPrevCounty
        '
        Me.lblPrevCounty.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevCounty.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevCounty.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevCounty.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevCounty.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevCounty.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevCounty.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevCounty.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevCounty.Height = 0.1972222!
        Me.lblPrevCounty.HyperLink = Nothing
        Me.lblPrevCounty.Left = 0.2951389!
        Me.lblPrevCounty.Name = "lblPrevCounty"
        Me.lblPrevCounty.Style = "ddo-char-set: 0; font-size: 11.5pt; "
        Me.lblPrevCounty.Text = Nothing
        Me.lblPrevCounty.Top = 2.559028!
        Me.lblPrevCounty.Width = 3.198611!
        '
        'Label91
        '
        Me.Label91.Border.BottomColor = System.Drawing.Color.Black
        Me.Label91.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label91.Border.LeftColor = System.Drawing.Color.Black
        Me.Label91.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label91.Border.RightColor = System.Drawing.Color.Black
        Me.Label91.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label91.Border.TopColor = System.Drawing.Color.Black
        Me.Label91.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label91.Height = 0.7381945!
        Me.Label91.HyperLink = Nothing
        Me.Label91.Left = 0.2458333!
        Me.Label91.Name = "Label91"
        Me.Label91.Style = "background-color: #E0E0E0; font-size: 8pt; "
        Me.Label91.Text = Nothing
        Me.Label91.Top = 4.231945!
        Me.Label91.Width = 6.988194!
        '
        'Shape18
        '
        Me.Shape18.BackColor = System.Drawing.Color.White
        Me.Shape18.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape18.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.RightColor = System.Drawing.Color.Black
        Me.Shape18.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.TopColor = System.Drawing.Color.Black
        Me.Shape18.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Height = 0.1972222!
        Me.Shape18.Left = 6.200695!
        Me.Shape18.Name = "Shape18"
        Me.Shape18.RoundingRadius = 10.0!
        Me.Shape18.Top = 4.379861!
        Me.Shape18.Width = 0.7875!
        '
        'Shape17
        '
        Me.Shape17.BackColor = System.Drawing.Color.White
        Me.Shape17.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape17.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape17.Border.RightColor = System.Drawing.Color.Black
        Me.Shape17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape17.Border.TopColor = System.Drawing.Color.Black
        Me.Shape17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape17.Height = 0.1972222!
        Me.Shape17.Left = 6.200695!
        Me.Shape17.Name = "Shape17"
        Me.Shape17.RoundingRadius = 10.0!
        Me.Shape17.Top = 4.625694!
        Me.Shape17.Width = 0.7875!
        '
        'Label74
        '
        Me.Label74.Border.BottomColor = System.Drawing.Color.Black
        Me.Label74.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label74.Border.LeftColor = System.Drawing.Color.Black
        Me.Label74.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label74.Border.RightColor = System.Drawing.Color.Black
        Me.Label74.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label74.Border.TopColor = System.Drawing.Color.Black
        Me.Label74.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label74.Height = 0.1479167!
        Me.Label74.HyperLink = Nothing
        Me.Label74.Left = 0.2951389!
        Me.Label74.Name = "Label74"
        Me.Label74.Style = "font-size: 8pt; "
        Me.Label74.Text = "Pasientens tidligere bokommune"
        Me.Label74.Top = 2.411111!
        Me.Label74.Width = 2.067361!
        '
        'Label71
        '
        Me.Label71.Border.BottomColor = System.Drawing.Color.Black
        Me.Label71.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label71.Border.LeftColor = System.Drawing.Color.Black
        Me.Label71.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label71.Border.RightColor = System.Drawing.Color.Black
        Me.Label71.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label71.Border.TopColor = System.Drawing.Color.Black
        Me.Label71.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label71.Height = 0.2458333!
        Me.Label71.HyperLink = Nothing
        Me.Label71.Left = 0.2458333!
        Me.Label71.Name = "Label71"
        Me.Label71.Style = "background-color: #E0E0E0; font-size: 8pt; "
        Me.Label71.Text = "Jeg er innforstått med at regning for behandling i henhold til vedtaket må spesif" & _
            "iseres etter «Takster for honorarberegning og oppgjør m.v.»."
        Me.Label71.Top = 10.28542!
        Me.Label71.Width = 6.988194!
        '
        'Label31
        '
        Me.Label31.Border.BottomColor = System.Drawing.Color.Black
        Me.Label31.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Border.LeftColor = System.Drawing.Color.Black
        Me.Label31.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Border.RightColor = System.Drawing.Color.Black
        Me.Label31.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Border.TopColor = System.Drawing.Color.Black
        Me.Label31.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label31.Height = 0.1479167!
        Me.Label31.HyperLink = Nothing
        Me.Label31.Left = 5.4625!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "font-size: 8pt; "
        Me.Label31.Text = "Personnr. (11 siffer)"
        Me.Label31.Top = 1.427083!
        Me.Label31.Width = 1.131944!
        '
        'Label29
        '
        Me.Label29.Border.BottomColor = System.Drawing.Color.Black
        Me.Label29.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.LeftColor = System.Drawing.Color.Black
        Me.Label29.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.RightColor = System.Drawing.Color.Black
        Me.Label29.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Border.TopColor = System.Drawing.Color.Black
        Me.Label29.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label29.Height = 0.1479167!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 0.2951389!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-size: 8pt; "
        Me.Label29.Text = "Etternavn, fornavn"
        Me.Label29.Top = 1.427083!
        Me.Label29.Width = 1.771528!
        '
        'lblDentistTel
        '
        Me.lblDentistTel.Border.BottomColor = System.Drawing.Color.Black
        Me.lblDentistTel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistTel.Border.LeftColor = System.Drawing.Color.Black
        Me.lblDentistTel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistTel.Border.RightColor = System.Drawing.Color.Black
        Me.lblDentistTel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistTel.Border.TopColor = System.Drawing.Color.Black
        Me.lblDentistTel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistTel.Height = 0.1479167!
        Me.lblDentistTel.HyperLink = Nothing
        Me.lblDentistTel.Left = 6.34!
        Me.lblDentistTel.Name = "lblDentistTel"
        Me.lblDentistTel.Style = "ddo-char-set: 0; font-size: 8.5pt; "
        Me.lblDentistTel.Text = Nothing
        Me.lblDentistTel.Top = 10.67913!
        Me.lblDentistTel.Width = 0.85!
        '
        'lblCounty
        '
        Me.lblCounty.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCounty.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCounty.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Border.RightColor = System.Drawing.Color.Black
        Me.lblCounty.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Border.TopColor = System.Drawing.Color.Black
        Me.lblCounty.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCounty.Height = 0.1965278!
        Me.lblCounty.HyperLink = Nothing
        Me.lblCounty.Left = 5.4625!
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Style = "ddo-char-set: 0; font-size: 11.5pt; "
        Me.lblCounty.Text = Nothing
        Me.lblCounty.Top = 1.919444!
        Me.lblCounty.Width = 1.722222!
        '
        'lblSSN
        '
        Me.lblSSN.Border.BottomColor = System.Drawing.Color.Black
        Me.lblSSN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.LeftColor = System.Drawing.Color.Black
        Me.lblSSN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.RightColor = System.Drawing.Color.Black
        Me.lblSSN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.TopColor = System.Drawing.Color.Black
        Me.lblSSN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Height = 0.1965278!
        Me.lblSSN.HyperLink = Nothing
        Me.lblSSN.Left = 5.4625!
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Style = "ddo-char-set: 0; font-size: 11.5pt; "
        Me.lblSSN.Text = Nothing
        Me.lblSSN.Top = 1.575!
        Me.lblSSN.Width = 1.722222!
        '
        'lblPrevDentistName
        '
        Me.lblPrevDentistName.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPrevDentistName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevDentistName.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPrevDentistName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevDentistName.Border.RightColor = System.Drawing.Color.Black
        Me.lblPrevDentistName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevDentistName.Border.TopColor = System.Drawing.Color.Black
        Me.lblPrevDentistName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPrevDentistName.Height = 0.1972222!
        Me.lblPrevDentistName.HyperLink = Nothing
        Me.lblPrevDentistName.Left = 3.592361!
        Me.lblPrevDentistName.Name = "lblPrevDentistName"
        Me.lblPrevDentistName.Style = "ddo-char-set: 0; font-size: 11.5pt; "
        Me.lblPrevDentistName.Text = Nothing
        Me.lblPrevDentistName.Top = 2.559028!
        Me.lblPrevDentistName.Width = 3.592361!
        '
        'lblName
        '
        Me.lblName.Border.BottomColor = System.Drawing.Color.Black
        Me.lblName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.LeftColor = System.Drawing.Color.Black
        Me.lblName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.RightColor = System.Drawing.Color.Black
        Me.lblName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Border.TopColor = System.Drawing.Color.Black
        Me.lblName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblName.Height = 0.1965278!
        Me.lblName.HyperLink = Nothing
        Me.lblName.Left = 0.2951389!
        Me.lblName.MultiLine = False
        Me.lblName.Name = "lblName"
        Me.lblName.Style = "ddo-char-set: 0; font-size: 11.5pt; "
        Me.lblName.Text = Nothing
        Me.lblName.Top = 1.575!
        Me.lblName.Width = 5.06875!
        '
        'Label17
        '
        Me.Label17.Border.BottomColor = System.Drawing.Color.Black
        Me.Label17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.LeftColor = System.Drawing.Color.Black
        Me.Label17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.RightColor = System.Drawing.Color.Black
        Me.Label17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.TopColor = System.Drawing.Color.Black
        Me.Label17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Height = 0.1770833!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.2458333!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8pt; "
        Me.Label17.Text = "NAV 05-06.16 Bokmål Fastsatt 06.2003 Endret 08.2004"
        Me.Label17.Top = 11.04167!
        Me.Label17.Width = 3.494444!
        '
        'Line145
        '
        Me.Line145.Border.BottomColor = System.Drawing.Color.Black
        Me.Line145.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Border.LeftColor = System.Drawing.Color.Black
        Me.Line145.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Border.RightColor = System.Drawing.Color.Black
        Me.Line145.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Border.TopColor = System.Drawing.Color.Black
        Me.Line145.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Height = 0.688889!
        Me.Line145.Left = 5.413195!
        Me.Line145.LineWeight = 1.0!
        Me.Line145.Name = "Line145"
        Me.Line145.Top = 1.427083!
        Me.Line145.Width = 0.0!
        Me.Line145.X1 = 5.413195!
        Me.Line145.X2 = 5.413195!
        Me.Line145.Y1 = 1.427083!
        Me.Line145.Y2 = 2.115972!
        '
        'Label19
        '
        Me.Label19.Border.BottomColor = System.Drawing.Color.Black
        Me.Label19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.LeftColor = System.Drawing.Color.Black
        Me.Label19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.RightColor = System.Drawing.Color.Black
        Me.Label19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.TopColor = System.Drawing.Color.Black
        Me.Label19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Height = 0.2951389!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.2458333!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "ddo-char-set: 0; font-weight: bold; font-size: 18pt; "
        Me.Label19.Text = "FOLKETRYGDEN"
        Me.Label19.Top = 0.4923611!
        Me.Label19.Width = 2.165278!
        '
        'Label20
        '
        Me.Label20.Border.BottomColor = System.Drawing.Color.Black
        Me.Label20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.LeftColor = System.Drawing.Color.Black
        Me.Label20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.RightColor = System.Drawing.Color.Black
        Me.Label20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.TopColor = System.Drawing.Color.Black
        Me.Label20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Height = 0.2465278!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 4.724306!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "ddo-char-set: 0; font-weight: bold; font-size: 12pt; "
        Me.Label20.Text = "Regning tannbehandling"
        Me.Label20.Top = 0.4861111!
        Me.Label20.Width = 2.460417!
        '
        'Label23
        '
        Me.Label23.Border.BottomColor = System.Drawing.Color.Black
        Me.Label23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.LeftColor = System.Drawing.Color.Black
        Me.Label23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.RightColor = System.Drawing.Color.Black
        Me.Label23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.TopColor = System.Drawing.Color.Black
        Me.Label23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Height = 0.1479167!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 3.445139!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "ddo-char-set: 0; font-size: 8.5pt; "
        Me.Label23.Text = "Tannlegens underskrift og stempel (navn, adresse og telefonnummer)"
        Me.Label23.Top = 10.53125!
        Me.Label23.Width = 3.690972!
        '
        'Line155
        '
        Me.Line155.Border.BottomColor = System.Drawing.Color.Black
        Me.Line155.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Border.LeftColor = System.Drawing.Color.Black
        Me.Line155.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Border.RightColor = System.Drawing.Color.Black
        Me.Line155.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Border.TopColor = System.Drawing.Color.Black
        Me.Line155.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Height = 0.688889!
        Me.Line155.Left = 0.2458333!
        Me.Line155.LineWeight = 1.0!
        Me.Line155.Name = "Line155"
        Me.Line155.Top = 1.427083!
        Me.Line155.Width = 0.0!
        Me.Line155.X1 = 0.2458333!
        Me.Line155.X2 = 0.2458333!
        Me.Line155.Y1 = 1.427083!
        Me.Line155.Y2 = 2.115972!
        '
        'Line156
        '
        Me.Line156.Border.BottomColor = System.Drawing.Color.Black
        Me.Line156.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Border.LeftColor = System.Drawing.Color.Black
        Me.Line156.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Border.RightColor = System.Drawing.Color.Black
        Me.Line156.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Border.TopColor = System.Drawing.Color.Black
        Me.Line156.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Height = 0.688889!
        Me.Line156.Left = 7.234028!
        Me.Line156.LineWeight = 1.0!
        Me.Line156.Name = "Line156"
        Me.Line156.Top = 1.427083!
        Me.Line156.Width = 0.0!
        Me.Line156.X1 = 7.234028!
        Me.Line156.X2 = 7.234028!
        Me.Line156.Y1 = 1.427083!
        Me.Line156.Y2 = 2.115972!
        '
        'Label28
        '
        Me.Label28.Border.BottomColor = System.Drawing.Color.Black
        Me.Label28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.LeftColor = System.Drawing.Color.Black
        Me.Label28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.RightColor = System.Drawing.Color.Black
        Me.Label28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.TopColor = System.Drawing.Color.Black
        Me.Label28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Height = 0.1965278!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 0.2458333!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "ddo-char-set: 0; font-weight: bold; "
        Me.Label28.Text = "1 Personopplysninger"
        Me.Label28.Top = 1.230556!
        Me.Label28.Width = 6.938889!
        '
        'Label32
        '
        Me.Label32.Border.BottomColor = System.Drawing.Color.Black
        Me.Label32.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.LeftColor = System.Drawing.Color.Black
        Me.Label32.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.RightColor = System.Drawing.Color.Black
        Me.Label32.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.TopColor = System.Drawing.Color.Black
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
    End Sub

End Class
End Namespace
