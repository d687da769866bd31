Partial Public Class rptNoTRegningOrto
     Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.txtSumMinutes = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtPrice14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMaterial14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtCount14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtMinutes14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime3 = New DataDynamics.ActiveReports.TextBox()
        Me.Label118 = New DataDynamics.ActiveReports.Label()
        Me.Label119 = New DataDynamics.ActiveReports.Label()
        Me.Label120 = New DataDynamics.ActiveReports.Label()
        Me.Label117 = New DataDynamics.ActiveReports.Label()
        Me.Shape24 = New DataDynamics.ActiveReports.Shape()
        Me.Label75 = New DataDynamics.ActiveReports.Label()
        Me.Shape21 = New DataDynamics.ActiveReports.Shape()
        Me.Shape22 = New DataDynamics.ActiveReports.Shape()
        Me.Shape23 = New DataDynamics.ActiveReports.Shape()
        Me.Shape19 = New DataDynamics.ActiveReports.Shape()
        Me.Shape20 = New DataDynamics.ActiveReports.Shape()
        Me.Label91 = New DataDynamics.ActiveReports.Label()
        Me.Shape18 = New DataDynamics.ActiveReports.Shape()
        Me.Shape17 = New DataDynamics.ActiveReports.Shape()
        Me.lblApprovalYear2 = New DataDynamics.ActiveReports.Label()
        Me.lblApprovalYear1 = New DataDynamics.ActiveReports.Label()
        Me.lblApprovalMonth2 = New DataDynamics.ActiveReports.Label()
        Me.lblApprovalMonth1 = New DataDynamics.ActiveReports.Label()
        Me.lblApprovalDay2 = New DataDynamics.ActiveReports.Label()
        Me.lblApprovalDay1 = New DataDynamics.ActiveReports.Label()
        Me.Label74 = New DataDynamics.ActiveReports.Label()
        Me.Shape8 = New DataDynamics.ActiveReports.Shape()
        Me.Shape7 = New DataDynamics.ActiveReports.Shape()
        Me.Shape6 = New DataDynamics.ActiveReports.Shape()
        Me.Label71 = New DataDynamics.ActiveReports.Label()
        Me.Label31 = New DataDynamics.ActiveReports.Label()
        Me.Label29 = New DataDynamics.ActiveReports.Label()
        Me.Label48 = New DataDynamics.ActiveReports.Label()
        Me.lblDentistTel = New DataDynamics.ActiveReports.Label()
        Me.lblCounty = New DataDynamics.ActiveReports.Label()
        Me.lblSSN = New DataDynamics.ActiveReports.Label()
        Me.lblPrevDentistName = New DataDynamics.ActiveReports.Label()
        Me.EntryDateTextLabel = New DataDynamics.ActiveReports.Label()
        Me.MaterialTextLabel = New DataDynamics.ActiveReports.Label()
        Me.TextLabel = New DataDynamics.ActiveReports.Label()
        Me.KelaCodeTextLabel = New DataDynamics.ActiveReports.Label()
        Me.LabTextLabel = New DataDynamics.ActiveReports.Label()
        Me.FeeTextLabel = New DataDynamics.ActiveReports.Label()
        Me.Shape3 = New DataDynamics.ActiveReports.Shape()
        Me.Label54 = New DataDynamics.ActiveReports.Label()
        Me.imgApprovalYes = New DataDynamics.ActiveReports.Picture()
        Me.txtTime4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText1 = New DataDynamics.ActiveReports.TextBox()
        Me.lblName = New DataDynamics.ActiveReports.Label()
        Me.Line50 = New DataDynamics.ActiveReports.Line()
        Me.txtPercentCoverage = New DataDynamics.ActiveReports.TextBox()
        Me.txtSumFee = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDate13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee6 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee7 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee8 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee9 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee10 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee11 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee12 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee13 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRate14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtText14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtTime14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLab14 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFee14 = New DataDynamics.ActiveReports.TextBox()
        Me.Line80 = New DataDynamics.ActiveReports.Line()
        Me.Line81 = New DataDynamics.ActiveReports.Line()
        Me.Line83 = New DataDynamics.ActiveReports.Line()
        Me.Line84 = New DataDynamics.ActiveReports.Line()
        Me.Line85 = New DataDynamics.ActiveReports.Line()
        Me.Line86 = New DataDynamics.ActiveReports.Line()
        Me.Line87 = New DataDynamics.ActiveReports.Line()
        Me.Line88 = New DataDynamics.ActiveReports.Line()
        Me.Line89 = New DataDynamics.ActiveReports.Line()
        Me.Line90 = New DataDynamics.ActiveReports.Line()
        Me.Line91 = New DataDynamics.ActiveReports.Line()
        Me.Line92 = New DataDynamics.ActiveReports.Line()
        Me.Line10 = New DataDynamics.ActiveReports.Line()
        Me.Line16 = New DataDynamics.ActiveReports.Line()
        Me.Line98 = New DataDynamics.ActiveReports.Line()
        Me.Line14 = New DataDynamics.ActiveReports.Line()
        Me.Label17 = New DataDynamics.ActiveReports.Label()
        Me.Line145 = New DataDynamics.ActiveReports.Line()
        Me.Label19 = New DataDynamics.ActiveReports.Label()
        Me.Label20 = New DataDynamics.ActiveReports.Label()
        Me.Label23 = New DataDynamics.ActiveReports.Label()
        Me.Line155 = New DataDynamics.ActiveReports.Line()
        Me.Line156 = New DataDynamics.ActiveReports.Line()
        Me.Label28 = New DataDynamics.ActiveReports.Label()
        Me.Label32 = New DataDynamics.ActiveReports.Label()
        Me.lblAddress = New DataDynamics.ActiveReports.Label()
        Me.Label34 = New DataDynamics.ActiveReports.Label()
        Me.lblDentistName = New DataDynamics.ActiveReports.Label()
        Me.Line163 = New DataDynamics.ActiveReports.Line()
        Me.lblDentistAddress = New DataDynamics.ActiveReports.Label()
        Me.Line168 = New DataDynamics.ActiveReports.Line()
        Me.Line169 = New DataDynamics.ActiveReports.Line()
        Me.Label47 = New DataDynamics.ActiveReports.Label()
        Me.Label49 = New DataDynamics.ActiveReports.Label()
        Me.Line170 = New DataDynamics.ActiveReports.Line()
        Me.Line173 = New DataDynamics.ActiveReports.Line()
        Me.Line174 = New DataDynamics.ActiveReports.Line()
        Me.Label51 = New DataDynamics.ActiveReports.Label()
        Me.Line175 = New DataDynamics.ActiveReports.Line()
        Me.Line177 = New DataDynamics.ActiveReports.Line()
        Me.Label57 = New DataDynamics.ActiveReports.Label()
        Me.txtSumTotal = New DataDynamics.ActiveReports.TextBox()
        Me.Line179 = New DataDynamics.ActiveReports.Line()
        Me.Line180 = New DataDynamics.ActiveReports.Line()
        Me.Line181 = New DataDynamics.ActiveReports.Line()
        Me.Label60 = New DataDynamics.ActiveReports.Label()
        Me.Label61 = New DataDynamics.ActiveReports.Label()
        Me.Label62 = New DataDynamics.ActiveReports.Label()
        Me.Label63 = New DataDynamics.ActiveReports.Label()
        Me.Label64 = New DataDynamics.ActiveReports.Label()
        Me.Label70 = New DataDynamics.ActiveReports.Label()
        Me.Line166 = New DataDynamics.ActiveReports.Line()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.Line158 = New DataDynamics.ActiveReports.Line()
        Me.Line66 = New DataDynamics.ActiveReports.Line()
        Me.Line185 = New DataDynamics.ActiveReports.Line()
        Me.lblDate = New DataDynamics.ActiveReports.Label()
        Me.Label72 = New DataDynamics.ActiveReports.Label()
        Me.lblPrevCounty = New DataDynamics.ActiveReports.Label()
        Me.Label76 = New DataDynamics.ActiveReports.Label()
        Me.Label77 = New DataDynamics.ActiveReports.Label()
        Me.Shape9 = New DataDynamics.ActiveReports.Shape()
        Me.imgApprovalNo = New DataDynamics.ActiveReports.Picture()
        Me.Label78 = New DataDynamics.ActiveReports.Label()
        Me.Label79 = New DataDynamics.ActiveReports.Label()
        Me.Line195 = New DataDynamics.ActiveReports.Line()
        Me.Line196 = New DataDynamics.ActiveReports.Line()
        Me.Line197 = New DataDynamics.ActiveReports.Line()
        Me.Line198 = New DataDynamics.ActiveReports.Line()
        Me.Line199 = New DataDynamics.ActiveReports.Line()
        Me.lblAdditionalApprovalYear2 = New DataDynamics.ActiveReports.Label()
        Me.lblAdditionalApprovalYear1 = New DataDynamics.ActiveReports.Label()
        Me.lblAdditionalApprovalMonth2 = New DataDynamics.ActiveReports.Label()
        Me.lblAdditionalApprovalMonth1 = New DataDynamics.ActiveReports.Label()
        Me.lblAdditionalApprovalDay2 = New DataDynamics.ActiveReports.Label()
        Me.lblAdditionalApprovalDay1 = New DataDynamics.ActiveReports.Label()
        Me.Line204 = New DataDynamics.ActiveReports.Line()
        Me.Line205 = New DataDynamics.ActiveReports.Line()
        Me.Line206 = New DataDynamics.ActiveReports.Line()
        Me.Line207 = New DataDynamics.ActiveReports.Line()
        Me.Line208 = New DataDynamics.ActiveReports.Line()
        Me.Line37 = New DataDynamics.ActiveReports.Line()
        Me.Label86 = New DataDynamics.ActiveReports.Label()
        Me.Line186 = New DataDynamics.ActiveReports.Line()
        Me.Label87 = New DataDynamics.ActiveReports.Label()
        Me.Line35 = New DataDynamics.ActiveReports.Line()
        Me.Label88 = New DataDynamics.ActiveReports.Label()
        Me.Line209 = New DataDynamics.ActiveReports.Line()
        Me.Line210 = New DataDynamics.ActiveReports.Line()
        Me.Label89 = New DataDynamics.ActiveReports.Label()
        Me.Line178 = New DataDynamics.ActiveReports.Line()
        Me.Label90 = New DataDynamics.ActiveReports.Label()
        Me.Line211 = New DataDynamics.ActiveReports.Line()
        Me.Line212 = New DataDynamics.ActiveReports.Line()
        Me.Line213 = New DataDynamics.ActiveReports.Line()
        Me.Line13 = New DataDynamics.ActiveReports.Line()
        Me.Label92 = New DataDynamics.ActiveReports.Label()
        Me.Line171 = New DataDynamics.ActiveReports.Line()
        Me.Label93 = New DataDynamics.ActiveReports.Label()
        Me.Label94 = New DataDynamics.ActiveReports.Label()
        Me.Label95 = New DataDynamics.ActiveReports.Label()
        Me.Label96 = New DataDynamics.ActiveReports.Label()
        Me.Label97 = New DataDynamics.ActiveReports.Label()
        Me.lblCoverage = New DataDynamics.ActiveReports.Label()
        Me.lblApprovalRefund = New DataDynamics.ActiveReports.Label()
        Me.lblAdditionalApprovalRefund = New DataDynamics.ActiveReports.Label()
        Me.Shape10 = New DataDynamics.ActiveReports.Shape()
        Me.Shape11 = New DataDynamics.ActiveReports.Shape()
        Me.Label100 = New DataDynamics.ActiveReports.Label()
        Me.imgPartialClaimYes = New DataDynamics.ActiveReports.Picture()
        Me.Label101 = New DataDynamics.ActiveReports.Label()
        Me.Label102 = New DataDynamics.ActiveReports.Label()
        Me.imgPartialClaimNo = New DataDynamics.ActiveReports.Picture()
        Me.Line214 = New DataDynamics.ActiveReports.Line()
        Me.Label103 = New DataDynamics.ActiveReports.Label()
        Me.Label104 = New DataDynamics.ActiveReports.Label()
        Me.Line36 = New DataDynamics.ActiveReports.Line()
        Me.Label106 = New DataDynamics.ActiveReports.Label()
        Me.lblPartialClaimNumber = New DataDynamics.ActiveReports.Label()
        Me.Label108 = New DataDynamics.ActiveReports.Label()
        Me.lblPrevInvoiceYear2 = New DataDynamics.ActiveReports.Label()
        Me.lblPrevInvoiceYear1 = New DataDynamics.ActiveReports.Label()
        Me.lblPrevInvoiceMonth2 = New DataDynamics.ActiveReports.Label()
        Me.lblPrevInvoiceMonth1 = New DataDynamics.ActiveReports.Label()
        Me.Line238 = New DataDynamics.ActiveReports.Line()
        Me.Line239 = New DataDynamics.ActiveReports.Line()
        Me.Line240 = New DataDynamics.ActiveReports.Line()
        Me.Shape12 = New DataDynamics.ActiveReports.Shape()
        Me.Line183 = New DataDynamics.ActiveReports.Line()
        Me.Line67 = New DataDynamics.ActiveReports.Line()
        Me.Shape13 = New DataDynamics.ActiveReports.Shape()
        Me.imgNoAssistant = New DataDynamics.ActiveReports.Picture()
        Me.Shape14 = New DataDynamics.ActiveReports.Shape()
        Me.imgOneAssistant = New DataDynamics.ActiveReports.Picture()
        Me.Shape15 = New DataDynamics.ActiveReports.Shape()
        Me.imgAdditionalAssistant = New DataDynamics.ActiveReports.Picture()
        Me.Label113 = New DataDynamics.ActiveReports.Label()
        Me.Line242 = New DataDynamics.ActiveReports.Line()
        Me.Line182 = New DataDynamics.ActiveReports.Line()
        Me.Label114 = New DataDynamics.ActiveReports.Label()
        Me.Label115 = New DataDynamics.ActiveReports.Label()
        Me.Label116 = New DataDynamics.ActiveReports.Label()
        Me.Shape16 = New DataDynamics.ActiveReports.Shape()
        Me.lblPrevInvoiceAmount = New DataDynamics.ActiveReports.Label()
        Me.Line15 = New DataDynamics.ActiveReports.Line()
        Me.Line243 = New DataDynamics.ActiveReports.Line()
        Me.Line244 = New DataDynamics.ActiveReports.Line()
        Me.Line246 = New DataDynamics.ActiveReports.Line()
        Me.lblRemarkText = New DataDynamics.ActiveReports.Label()
        Me.Line245 = New DataDynamics.ActiveReports.Line()
        Me.Line12 = New DataDynamics.ActiveReports.Line()
        Me.lblID = New DataDynamics.ActiveReports.Label()
        Me.lblDentistPostalOffice = New DataDynamics.ActiveReports.Label()
        CType(Me.txtSumMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaterial14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label118, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label119, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label120, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label117, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalYear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalYear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalMonth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalMonth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalDay2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalDay1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrevDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaterialTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FeeTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgApprovalYes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.txtLab1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRate14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLab14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFee14, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrevCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgApprovalNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAdditionalApprovalYear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAdditionalApprovalYear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAdditionalApprovalMonth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAdditionalApprovalMonth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAdditionalApprovalDay2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAdditionalApprovalDay1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label86, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label93, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label94, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label97, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCoverage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApprovalRefund, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAdditionalApprovalRefund, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.imgNoAssistant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgOneAssistant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgAdditionalAssistant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label113, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label114, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label115, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label116, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrevInvoiceAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRemarkText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistPostalOffice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Detail.ColumnSpacing = 0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtSumMinutes, Me.txtPrice1, Me.txtPrice2, Me.txtPrice3, Me.txtPrice4, Me.txtPrice5, Me.txtPrice6, Me.txtPrice7, Me.txtPrice8, Me.txtPrice9, Me.txtPrice10, Me.txtPrice11, Me.txtPrice12, Me.txtPrice13, Me.txtPrice14,
            Me.txtMaterial1, Me.txtMaterial2, Me.txtMaterial3, Me.txtMaterial4, Me.txtMaterial5, Me.txtMaterial6, Me.txtMaterial7, Me.txtMaterial8, Me.txtMaterial9, Me.txtMaterial10, Me.txtMaterial11, Me.txtMaterial12, Me.txtMaterial13, Me.txtMaterial14,
            Me.txtCount1, Me.txtCount2, Me.txtCount3, Me.txtCount4, Me.txtCount5, Me.txtCount6, Me.txtCount7, Me.txtCount8, Me.txtCount9, Me.txtCount10, Me.txtCount11, Me.txtCount12, Me.txtCount13, Me.txtCount14,
            Me.txtMinutes3, Me.txtMinutes4, Me.txtMinutes1, Me.txtMinutes2, Me.txtMinutes5, Me.txtMinutes6, Me.txtMinutes7, Me.txtMinutes8, Me.txtMinutes9, Me.txtMinutes10, Me.txtMinutes11, Me.txtMinutes12, Me.txtMinutes13, Me.txtMinutes14,
            Me.txtTime3, Me.Label118, Me.Label119, Me.Label120, Me.Label117, Me.Shape24, Me.Label75, Me.Shape21, Me.Shape22, Me.Shape23, Me.Shape19, Me.Shape20, Me.Label91, Me.Shape18, Me.Shape17,
            Me.lblApprovalYear2, Me.lblApprovalYear1, Me.lblApprovalMonth2, Me.lblApprovalMonth1, Me.lblApprovalDay2, Me.lblApprovalDay1, Me.Label74, Me.Shape8, Me.Shape7, Me.Shape6, Me.Label71, Me.Label31, Me.Label29, Me.Label48,
            Me.lblDentistTel, Me.lblCounty, Me.lblSSN, Me.lblPrevDentistName, Me.EntryDateTextLabel, Me.MaterialTextLabel, Me.TextLabel, Me.KelaCodeTextLabel, Me.LabTextLabel, Me.FeeTextLabel, Me.Shape3, Me.Label54, Me.imgApprovalYes,
            Me.txtTime4, Me.txtText1, Me.lblName, Me.Line50, Me.txtPercentCoverage, Me.txtSumFee, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13,
            Me.txtRate1, Me.txtTime1, Me.txtLab1, Me.txtFee1, Me.txtRate2, Me.txtText2, Me.txtTime2, Me.txtLab2, Me.txtFee2, Me.txtRate3, Me.txtText3, Me.txtLab3, Me.txtFee3, Me.txtRate4, Me.txtText4, Me.txtLab4, Me.txtFee4,
            Me.txtRate5, Me.txtText5, Me.txtTime5, Me.txtLab5, Me.txtFee5, Me.txtRate6, Me.txtText6, Me.txtTime6, Me.txtLab6, Me.txtFee6, Me.txtRate7, Me.txtText7, Me.txtTime7, Me.txtLab7, Me.txtFee7,
            Me.txtRate8, Me.txtText8, Me.txtTime8, Me.txtLab8, Me.txtFee8, Me.txtRate9, Me.txtText9, Me.txtTime9, Me.txtLab9, Me.txtFee9, Me.txtRate10, Me.txtText10, Me.txtTime10, Me.txtLab10, Me.txtFee10,
            Me.txtRate11, Me.txtText11, Me.txtTime11, Me.txtLab11, Me.txtFee11, Me.txtRate12, Me.txtText12, Me.txtTime12, Me.txtLab12, Me.txtFee12, Me.txtRate13, Me.txtText13, Me.txtTime13, Me.txtLab13, Me.txtFee13,
            Me.txtRate14, Me.txtText14, Me.txtTime14, Me.txtLab14, Me.txtFee14, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92,
            Me.Line10, Me.Line16, Me.Line98, Me.Line14, Me.Label17, Me.Line145, Me.Label19, Me.Label20, Me.Label23, Me.Line155, Me.Line156, Me.Label28, Me.Label32, Me.lblAddress, Me.Label34, Me.lblDentistName, Me.Line163, Me.lblDentistAddress,
            Me.Line168, Me.Line169, Me.Label47, Me.Label49, Me.Line170, Me.Line173, Me.Line174, Me.Label51, Me.Line175, Me.Line177, Me.Label57, Me.txtSumTotal, Me.Line179, Me.Line180, Me.Line181,
            Me.Label60, Me.Label61, Me.Label62, Me.Label63, Me.Label64, Me.Label70, Me.Line166, Me.Line2, Me.Line158, Me.Line66, Me.Line185, Me.lblDate, Me.Label72, Me.lblPrevCounty, Me.Label76, Me.Label77, Me.Shape9, Me.imgApprovalNo,
            Me.Label78, Me.Label79, Me.Line195, Me.Line196, Me.Line197, Me.Line198, Me.Line199, Me.lblAdditionalApprovalYear2, Me.lblAdditionalApprovalYear1, Me.lblAdditionalApprovalMonth2, Me.lblAdditionalApprovalMonth1, Me.lblAdditionalApprovalDay2, Me.lblAdditionalApprovalDay1,
            Me.Line204, Me.Line205, Me.Line206, Me.Line207, Me.Line208, Me.Line37, Me.Label86, Me.Line186, Me.Label87, Me.Line35, Me.Label88, Me.Line209, Me.Line210, Me.Label89, Me.Line178, Me.Label90, Me.Line211, Me.Line212, Me.Line213, Me.Line13,
            Me.Label92, Me.Line171, Me.Label93, Me.Label94, Me.Label95, Me.Label96, Me.Label97, Me.lblCoverage, Me.lblApprovalRefund, Me.lblAdditionalApprovalRefund, Me.Shape10, Me.Shape11, Me.Label100, Me.imgPartialClaimYes,
            Me.Label101, Me.Label102, Me.imgPartialClaimNo, Me.Line214, Me.Label103, Me.Label104, Me.Line36, Me.Label106, Me.lblPartialClaimNumber, Me.Label108, Me.lblPrevInvoiceYear2, Me.lblPrevInvoiceYear1, Me.lblPrevInvoiceMonth2, Me.lblPrevInvoiceMonth1,
            Me.Line238, Me.Line239, Me.Line240, Me.Shape12, Me.Line183, Me.Line67, Me.Shape13, Me.imgNoAssistant, Me.Shape14, Me.imgOneAssistant, Me.Shape15, Me.imgAdditionalAssistant, Me.Label113, Me.Line242, Me.Line182,
            Me.Label114, Me.Label115, Me.Label116, Me.Shape16, Me.lblPrevInvoiceAmount, Me.Line15, Me.Line243, Me.Line244, Me.Line246, Me.lblRemarkText, Me.Line245, Me.Line12, Me.lblID, Me.lblDentistPostalOffice})
        Me.Detail.Height = 11.21875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.txtSumMinutes.Border.BottomColor = System.Drawing.Color.Black
        Me.txtSumMinutes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumMinutes.Border.LeftColor = System.Drawing.Color.Black
        Me.txtSumMinutes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumMinutes.Border.RightColor = System.Drawing.Color.Black
        Me.txtSumMinutes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumMinutes.Border.TopColor = System.Drawing.Color.Black
        Me.txtSumMinutes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumMinutes.CanGrow = False
        Me.txtSumMinutes.Height = 0.25!
        Me.txtSumMinutes.Left = 3.885417!
        Me.txtSumMinutes.Name = "txtSumMinutes"
        Me.txtSumMinutes.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtSumMinutes.Text = Nothing
        Me.txtSumMinutes.Top = 8.614583!
        Me.txtSumMinutes.Width = 0.5416667!
        Me.txtPrice1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice1.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice1.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice1.CanGrow = False
        Me.txtPrice1.Height = 0.1972222!
        Me.txtPrice1.Left = 4.478472!
        Me.txtPrice1.Name = "txtPrice1"
        Me.txtPrice1.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice1.Text = Nothing
        Me.txtPrice1.Top = 5.85625!
        Me.txtPrice1.Width = 0.5409722!
        Me.txtPrice2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice2.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice2.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice2.CanGrow = False
        Me.txtPrice2.Height = 0.1979167!
        Me.txtPrice2.Left = 4.479167!
        Me.txtPrice2.Name = "txtPrice2"
        Me.txtPrice2.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice2.Text = Nothing
        Me.txtPrice2.Top = 6.052083!
        Me.txtPrice2.Width = 0.5416667!
        Me.txtPrice3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice3.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice3.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice3.CanGrow = False
        Me.txtPrice3.Height = 0.1979167!
        Me.txtPrice3.Left = 4.479167!
        Me.txtPrice3.Name = "txtPrice3"
        Me.txtPrice3.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice3.Text = Nothing
        Me.txtPrice3.Top = 6.25!
        Me.txtPrice3.Width = 0.5416667!
        Me.txtPrice4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice4.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice4.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice4.CanGrow = False
        Me.txtPrice4.Height = 0.1979167!
        Me.txtPrice4.Left = 4.479167!
        Me.txtPrice4.Name = "txtPrice4"
        Me.txtPrice4.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice4.Text = Nothing
        Me.txtPrice4.Top = 6.447917!
        Me.txtPrice4.Width = 0.5416667!
        Me.txtPrice5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice5.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice5.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice5.CanGrow = False
        Me.txtPrice5.Height = 0.1979167!
        Me.txtPrice5.Left = 4.479167!
        Me.txtPrice5.Name = "txtPrice5"
        Me.txtPrice5.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice5.Text = Nothing
        Me.txtPrice5.Top = 6.645833!
        Me.txtPrice5.Width = 0.5416667!
        Me.txtPrice6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice6.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice6.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice6.CanGrow = False
        Me.txtPrice6.Height = 0.1979167!
        Me.txtPrice6.Left = 4.479167!
        Me.txtPrice6.Name = "txtPrice6"
        Me.txtPrice6.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice6.Text = Nothing
        Me.txtPrice6.Top = 6.84375!
        Me.txtPrice6.Width = 0.5416667!
        Me.txtPrice7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice7.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice7.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice7.CanGrow = False
        Me.txtPrice7.Height = 0.1979167!
        Me.txtPrice7.Left = 4.479167!
        Me.txtPrice7.Name = "txtPrice7"
        Me.txtPrice7.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice7.Text = Nothing
        Me.txtPrice7.Top = 7.041667!
        Me.txtPrice7.Width = 0.5416667!
        Me.txtPrice8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice8.Border.RightColor = System.Drawing.Color.Black
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
        InitializeComponentPart9()
        InitializeComponentPart10()
        InitializeComponentPart11()
    End Sub
End Class
