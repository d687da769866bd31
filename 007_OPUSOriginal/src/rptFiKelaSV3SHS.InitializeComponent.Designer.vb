Partial Public Class rptFiKelaSV3SHS
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFiKelaSV3SHS))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Line152 = New DataDynamics.ActiveReports.Line
        Me.Shape10 = New DataDynamics.ActiveReports.Shape
        Me.Shape11 = New DataDynamics.ActiveReports.Shape
        Me.Shape9 = New DataDynamics.ActiveReports.Shape
        Me.Line54 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.txtMeasure4 = New DataDynamics.ActiveReports.TextBox
        Me.txtText1 = New DataDynamics.ActiveReports.TextBox
        Me.lblMouthHygienist = New DataDynamics.ActiveReports.Label
        Me.lblOperationSection = New DataDynamics.ActiveReports.Label
        Me.lblEntryDate = New DataDynamics.ActiveReports.Label
        Me.lblOperation = New DataDynamics.ActiveReports.Label
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.lblKelaCode = New DataDynamics.ActiveReports.Label
        Me.lblTeethTitle = New DataDynamics.ActiveReports.Label
        Me.lblCost = New DataDynamics.ActiveReports.Label
        Me.lblDeviantTime = New DataDynamics.ActiveReports.Label
        Me.lblDivergent2 = New DataDynamics.ActiveReports.Label
        Me.lblDivergent3 = New DataDynamics.ActiveReports.Label
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.Line52 = New DataDynamics.ActiveReports.Line
        Me.Line55 = New DataDynamics.ActiveReports.Line
        Me.lblOtherInfo = New DataDynamics.ActiveReports.Label
        Me.lblSignature = New DataDynamics.ActiveReports.Label
        Me.lblDentistSignature = New DataDynamics.ActiveReports.Label
        Me.Line65 = New DataDynamics.ActiveReports.Line
        Me.imgDivergent2 = New DataDynamics.ActiveReports.Picture
        Me.imgDivergent3 = New DataDynamics.ActiveReports.Picture
        Me.imgDivergent1 = New DataDynamics.ActiveReports.Picture
        Me.Line67 = New DataDynamics.ActiveReports.Line
        Me.lblSignature1 = New DataDynamics.ActiveReports.Label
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
        Me.txtDate15 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth1 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure1 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice1 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth2 = New DataDynamics.ActiveReports.TextBox
        Me.txtText2 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure2 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice2 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth3 = New DataDynamics.ActiveReports.TextBox
        Me.txtText3 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure3 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice3 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth4 = New DataDynamics.ActiveReports.TextBox
        Me.txtText4 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice4 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth5 = New DataDynamics.ActiveReports.TextBox
        Me.txtText5 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure5 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice5 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth6 = New DataDynamics.ActiveReports.TextBox
        Me.txtText6 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure6 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice6 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth7 = New DataDynamics.ActiveReports.TextBox
        Me.txtText7 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure7 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice7 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth8 = New DataDynamics.ActiveReports.TextBox
        Me.txtText8 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure8 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice8 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth9 = New DataDynamics.ActiveReports.TextBox
        Me.txtText9 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure9 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice9 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth10 = New DataDynamics.ActiveReports.TextBox
        Me.txtText10 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure10 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice10 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth11 = New DataDynamics.ActiveReports.TextBox
        Me.txtText11 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure11 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice11 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth12 = New DataDynamics.ActiveReports.TextBox
        Me.txtText12 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure12 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice12 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth13 = New DataDynamics.ActiveReports.TextBox
        Me.txtText13 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure13 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice13 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth14 = New DataDynamics.ActiveReports.TextBox
        Me.txtText14 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure14 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice14 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth15 = New DataDynamics.ActiveReports.TextBox
        Me.txtText15 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure15 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice15 = New DataDynamics.ActiveReports.TextBox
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
        Me.Line93 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line98 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.txtOtherInformation = New DataDynamics.ActiveReports.TextBox
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.txtEmployer = New DataDynamics.ActiveReports.TextBox
        Me.lblKelaAcceptedForm = New DataDynamics.ActiveReports.Label
        Me.lblTurnPage = New DataDynamics.ActiveReports.Label
        Me.txtDentist2 = New DataDynamics.ActiveReports.TextBox
        Me.lblDivergent1 = New DataDynamics.ActiveReports.Label
        Me.txtVisitDate1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitDate2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitDate3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitInitial1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitTeeth1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitText1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitMeasure1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitPrice1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitCompensation1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitInitial2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitTeeth2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitText2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitMeasure2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitPrice2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitCompensation2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitInitial3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitTeeth3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitText3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitMeasure3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitPrice3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitCompensation3 = New DataDynamics.ActiveReports.TextBox
        Me.Line155 = New DataDynamics.ActiveReports.Line
        Me.Line156 = New DataDynamics.ActiveReports.Line
        Me.Line157 = New DataDynamics.ActiveReports.Line
        Me.Line159 = New DataDynamics.ActiveReports.Line
        Me.Line160 = New DataDynamics.ActiveReports.Line
        Me.Line161 = New DataDynamics.ActiveReports.Line
        Me.Line162 = New DataDynamics.ActiveReports.Line
        Me.picKELA = New DataDynamics.ActiveReports.Picture
        Me.picFPA = New DataDynamics.ActiveReports.Picture
        Me.lblPatientName = New DataDynamics.ActiveReports.Label
        Me.txtName = New DataDynamics.ActiveReports.Label
        Me.lblPersonalNumber = New DataDynamics.ActiveReports.Label
        Me.txtPersNumber = New DataDynamics.ActiveReports.TextBox
        Me.ShapePersNo = New DataDynamics.ActiveReports.Shape
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lblDentistID = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.txtSection1 = New DataDynamics.ActiveReports.TextBox
        Me.PageBreak1 = New DataDynamics.ActiveReports.PageBreak
        Me.txtPatName = New DataDynamics.ActiveReports.TextBox
        Me.lblSignatureP2 = New DataDynamics.ActiveReports.Label
        Me.lblPayerOtherThanKela = New DataDynamics.ActiveReports.Label
        Me.lblProviderEmployee = New DataDynamics.ActiveReports.Label
        Me.lblProviderNameAndPhone = New DataDynamics.ActiveReports.Label
        Me.lblSickExpenses = New DataDynamics.ActiveReports.Label
        Me.Shape19 = New DataDynamics.ActiveReports.Shape
        Me.Shape18 = New DataDynamics.ActiveReports.Shape
        Me.lblTitleP2 = New DataDynamics.ActiveReports.Label
        Me.lblInfoPat = New DataDynamics.ActiveReports.Label
        Me.lblPatName = New DataDynamics.ActiveReports.Label
        Me.lblBirthDate = New DataDynamics.ActiveReports.Label
        Me.txtBirthDate = New DataDynamics.ActiveReports.TextBox
        Me.lblMunicipality = New DataDynamics.ActiveReports.Label
        Me.txtMunicipality = New DataDynamics.ActiveReports.TextBox
        Me.lblAddress = New DataDynamics.ActiveReports.Label
        Me.txtAddress = New DataDynamics.ActiveReports.TextBox
        Me.lblTel = New DataDynamics.ActiveReports.Label
        Me.txtTel = New DataDynamics.ActiveReports.TextBox
        Me.lblZipCode = New DataDynamics.ActiveReports.Label
        Me.txtZipCode = New DataDynamics.ActiveReports.TextBox
        Me.lblCity = New DataDynamics.ActiveReports.Label
        Me.txtCity = New DataDynamics.ActiveReports.TextBox
        Me.lblCostsTraffic = New DataDynamics.ActiveReports.Label
        Me.lblYes3 = New DataDynamics.ActiveReports.Label
        Me.lblNo3 = New DataDynamics.ActiveReports.Label
        Me.lblHospital = New DataDynamics.ActiveReports.Label
        Me.lblPayAddress = New DataDynamics.ActiveReports.Label
        Me.lblBank = New DataDynamics.ActiveReports.Label
        Me.lblPatAssure = New DataDynamics.ActiveReports.Label
        Me.lblCityDate = New DataDynamics.ActiveReports.Label
        Me.lblSign = New DataDynamics.ActiveReports.Label
        Me.lblAuthority = New DataDynamics.ActiveReports.Label
        Me.lblAuthorityText = New DataDynamics.ActiveReports.Label
        Me.lblProviderName = New DataDynamics.ActiveReports.Label
        Me.txtProviderName = New DataDynamics.ActiveReports.TextBox
        Me.lblProviderBirthDate = New DataDynamics.ActiveReports.Label
        Me.txtProviderBirthDate = New DataDynamics.ActiveReports.TextBox
        Me.txtProviderAddress = New DataDynamics.ActiveReports.TextBox
        Me.lblProviderZipCode = New DataDynamics.ActiveReports.Label
        Me.txtProviderZipCode = New DataDynamics.ActiveReports.TextBox
        Me.lblProviderCity = New DataDynamics.ActiveReports.Label
        Me.txtProviderCity = New DataDynamics.ActiveReports.TextBox
        Me.lblProviderCityDate = New DataDynamics.ActiveReports.Label
        Me.lblProviderPatSign = New DataDynamics.ActiveReports.Label
        Me.Line119 = New DataDynamics.ActiveReports.Line
        Me.Line120 = New DataDynamics.ActiveReports.Line
        Me.Line125 = New DataDynamics.ActiveReports.Line
        Me.Line126 = New DataDynamics.ActiveReports.Line
        Me.Line127 = New DataDynamics.ActiveReports.Line
        Me.Line128 = New DataDynamics.ActiveReports.Line
        Me.Line129 = New DataDynamics.ActiveReports.Line
        Me.Line131 = New DataDynamics.ActiveReports.Line
        Me.Line132 = New DataDynamics.ActiveReports.Line
        Me.Line133 = New DataDynamics.ActiveReports.Line
        Me.Line134 = New DataDynamics.ActiveReports.Line
        Me.Line135 = New DataDynamics.ActiveReports.Line
        Me.Line137 = New DataDynamics.ActiveReports.Line
        Me.Line138 = New DataDynamics.ActiveReports.Line
        Me.lblKelaAcceptedFormP2 = New DataDynamics.ActiveReports.Label
        Me.Line147 = New DataDynamics.ActiveReports.Line
        Me.lblProviderAddress = New DataDynamics.ActiveReports.Label
        Me.txtDateCity2 = New DataDynamics.ActiveReports.TextBox
        Me.txtDateCity1 = New DataDynamics.ActiveReports.TextBox
        Me.lblAttach2 = New DataDynamics.ActiveReports.Label
        Me.Line118 = New DataDynamics.ActiveReports.Line
        Me.lblAttach = New DataDynamics.ActiveReports.Label
        Me.lblEmail = New DataDynamics.ActiveReports.Label
        Me.txtEmail = New DataDynamics.ActiveReports.TextBox
        Me.lblURL = New DataDynamics.ActiveReports.Label
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.lblApplyTime = New DataDynamics.ActiveReports.Label
        Me.txtFooterText = New DataDynamics.ActiveReports.TextBox
        Me.picKELA2 = New DataDynamics.ActiveReports.Picture
        Me.picFPA2 = New DataDynamics.ActiveReports.Picture
        Me.lblBIC = New DataDynamics.ActiveReports.Label
        Me.lblCostsTotal = New DataDynamics.ActiveReports.Label
        Me.txtTotalExpenses = New DataDynamics.ActiveReports.TextBox
        Me.lblDentistName = New DataDynamics.ActiveReports.Label
        Me.lblDecisionDate = New DataDynamics.ActiveReports.Label
        Me.lblDecisionTimes = New DataDynamics.ActiveReports.Label
        Me.txtDentistNumber = New DataDynamics.ActiveReports.TextBox
        Me.txtDecisionDentistName = New DataDynamics.ActiveReports.TextBox
        Me.txtDecisionDate = New DataDynamics.ActiveReports.TextBox
        Me.txtTreatmentTimes = New DataDynamics.ActiveReports.TextBox
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.lblFrontVeteran = New DataDynamics.ActiveReports.Label
        Me.imgFrontVeteran = New DataDynamics.ActiveReports.Picture
        Me.txtTopHeader1 = New DataDynamics.ActiveReports.TextBox
        Me.txtTopHeader2 = New DataDynamics.ActiveReports.TextBox
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.lblCompensation = New DataDynamics.ActiveReports.Label
        Me.txtCompensation1 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation2 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation3 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation4 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation5 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation6 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation7 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation8 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation9 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation10 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation11 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation12 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation13 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation14 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation15 = New DataDynamics.ActiveReports.TextBox
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.RefundTotalLabel = New DataDynamics.ActiveReports.Label
        Me.txtSumCompensation = New DataDynamics.ActiveReports.TextBox
        Me.Label1 = New DataDynamics.ActiveReports.Label
        CType(Me.txtMeasure4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMouthHygienist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOperationSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEntryDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOperation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKelaCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTeethTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDeviantTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDivergent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDivergent3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOtherInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDivergent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDivergent3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDivergent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSignature1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.txtDate15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmployer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKelaAcceptedForm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTurnPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDentist2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDivergent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitDate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitDate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitInitial1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitTeeth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitText1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitMeasure1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitCompensation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitInitial2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitTeeth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitText2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitMeasure2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitPrice2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitCompensation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitInitial3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitTeeth3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitText3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitMeasure3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitPrice3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitCompensation3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKELA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFPA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPersonalNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPersNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSignatureP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayerOtherThanKela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderEmployee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderNameAndPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSickExpenses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitleP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfoPat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCostsTraffic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHospital, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPayAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBank, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatAssure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCityDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAuthority, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAuthorityText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderCityDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderPatSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKelaAcceptedFormP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateCity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateCity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAttach2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAttach, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblURL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblApplyTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFooterText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKELA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFPA2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBIC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCostsTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalExpenses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDecisionDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDecisionTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDentistNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDecisionDentistName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDecisionDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTreatmentTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFrontVeteran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFrontVeteran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTopHeader1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTopHeader2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCompensation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RefundTotalLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumCompensation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        'Detail
        Me.Detail.CanGrow = False
        Me.Detail.ColumnSpacing = 0
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line152, Me.Shape10, Me.Shape11, Me.Shape9, Me.Line54, Me.Line15, Me.txtMeasure4, Me.txtText1, Me.lblMouthHygienist, Me.lblOperationSection, Me.lblEntryDate, Me.lblOperation, Me.Line13, Me.lblKelaCode, Me.lblTeethTitle, Me.lblCost, Me.lblDeviantTime, Me.lblDivergent2, Me.lblDivergent3, Me.Line50, Me.Line52, Me.Line55, Me.lblOtherInfo, Me.lblSignature, Me.lblDentistSignature, Me.Line65, Me.imgDivergent2, Me.imgDivergent3, Me.imgDivergent1, Me.Line67, Me.lblSignature1, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13, Me.txtDate15, Me.txtTeeth1, Me.txtMeasure1, Me.txtPrice1, Me.txtTeeth2, Me.txtText2, Me.txtMeasure2, Me.txtPrice2, Me.txtTeeth3, Me.txtText3, Me.txtMeasure3, Me.txtPrice3, Me.txtTeeth4, Me.txtText4, Me.txtPrice4, Me.txtTeeth5, Me.txtText5, Me.txtMeasure5, Me.txtPrice5, Me.txtTeeth6, Me.txtText6, Me.txtMeasure6, Me.txtPrice6, Me.txtTeeth7, Me.txtText7, Me.txtMeasure7, Me.txtPrice7, Me.txtTeeth8, Me.txtText8, Me.txtMeasure8, Me.txtPrice8, Me.txtTeeth9, Me.txtText9, Me.txtMeasure9, Me.txtPrice9, Me.txtTeeth10, Me.txtText10, Me.txtMeasure10, Me.txtPrice10, Me.txtTeeth11, Me.txtText11, Me.txtMeasure11, Me.txtPrice11, Me.txtTeeth12, Me.txtText12, Me.txtMeasure12, Me.txtPrice12, Me.txtTeeth13, Me.txtText13, Me.txtMeasure13, Me.txtPrice13, Me.txtTeeth14, Me.txtText14, Me.txtMeasure14, Me.txtPrice14, Me.txtTeeth15, Me.txtText15, Me.txtMeasure15, Me.txtPrice15, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92, Me.Line93, Me.Line10, Me.Line16, Me.Line98, Me.Line14, Me.txtOtherInformation, Me.Line35, Me.Line8, Me.txtEmployer, Me.lblKelaAcceptedForm, Me.lblTurnPage, Me.txtDentist2, Me.lblDivergent1, Me.txtVisitDate1, Me.txtVisitDate2, Me.txtVisitDate3, Me.txtVisitInitial1, Me.txtVisitTeeth1, Me.txtVisitText1, Me.txtVisitMeasure1, Me.txtVisitPrice1, Me.txtVisitCompensation1, Me.txtVisitInitial2, Me.txtVisitTeeth2, Me.txtVisitText2, Me.txtVisitMeasure2, Me.txtVisitPrice2, Me.txtVisitCompensation2, Me.txtVisitInitial3, Me.txtVisitTeeth3, Me.txtVisitText3, Me.txtVisitMeasure3, Me.txtVisitPrice3, Me.txtVisitCompensation3, Me.Line155, Me.Line156, Me.Line157, Me.Line159, Me.Line160, Me.Line161, Me.Line162, Me.picKELA, Me.picFPA, Me.lblPatientName, Me.txtName, Me.lblPersonalNumber, Me.txtPersNumber, Me.ShapePersNo, Me.Line2, Me.lblDentistID, Me.Line1, Me.txtSection1, Me.PageBreak1, Me.txtPatName, Me.lblSignatureP2, Me.lblPayerOtherThanKela, Me.lblProviderEmployee, Me.lblProviderNameAndPhone, Me.lblSickExpenses, Me.Shape19, Me.Shape18, Me.lblTitleP2, Me.lblInfoPat, Me.lblPatName, Me.lblBirthDate, Me.txtBirthDate, Me.lblMunicipality, Me.txtMunicipality, Me.lblAddress, Me.txtAddress, Me.lblTel, Me.txtTel, Me.lblZipCode, Me.txtZipCode, Me.lblCity, Me.txtCity, Me.lblCostsTraffic, Me.lblYes3, Me.lblNo3, Me.lblHospital, Me.lblPayAddress, Me.lblBank, Me.lblPatAssure, Me.lblCityDate, Me.lblSign, Me.lblAuthority, Me.lblAuthorityText, Me.lblProviderName, Me.txtProviderName, Me.lblProviderBirthDate, Me.txtProviderBirthDate, Me.txtProviderAddress, Me.lblProviderZipCode, Me.txtProviderZipCode, Me.lblProviderCity, Me.txtProviderCity, Me.lblProviderCityDate, Me.lblProviderPatSign, Me.Line119, Me.Line120, Me.Line125, Me.Line126, Me.Line127, Me.Line128, Me.Line129, Me.Line131, Me.Line132, Me.Line133, Me.Line134, Me.Line135, Me.Line137, Me.Line138, Me.lblKelaAcceptedFormP2, Me.Line147, Me.lblProviderAddress, Me.txtDateCity2, Me.txtDateCity1, Me.lblAttach2, Me.Line118, Me.lblAttach, Me.lblEmail, Me.txtEmail, Me.lblURL, Me.Line3, Me.lblApplyTime, Me.txtFooterText, Me.picKELA2, Me.picFPA2, Me.lblBIC, Me.lblCostsTotal, Me.txtTotalExpenses, Me.lblDentistName, Me.lblDecisionDate, Me.lblDecisionTimes, Me.txtDentistNumber, Me.txtDecisionDentistName, Me.txtDecisionDate, Me.txtTreatmentTimes, Me.Shape1, Me.lblFrontVeteran, Me.imgFrontVeteran, Me.txtTopHeader1, Me.txtTopHeader2, Me.Line4, Me.lblCompensation, Me.txtCompensation1, Me.txtCompensation2, Me.txtCompensation3, Me.txtCompensation4, Me.txtCompensation5, Me.txtCompensation6, Me.txtCompensation7, Me.txtCompensation8, Me.txtCompensation9, Me.txtCompensation10, Me.txtCompensation11, Me.txtCompensation12, Me.txtCompensation13, Me.txtCompensation14, Me.txtCompensation15, Me.Line5, Me.RefundTotalLabel, Me.txtSumCompensation, Me.Label1})
        Me.Detail.Height = 22.29166!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.After
        'Line152
        Me.Line152.Height = 1.414001!
        Me.Line152.Left = 6.458!
        Me.Line152.LineWeight = 1.0!
        Me.Line152.Name = "Line152"
        Me.Line152.Top = 7.936!
        Me.Line152.Width = 0.0!
        Me.Line152.X1 = 6.458!
        Me.Line152.X2 = 6.458!
        Me.Line152.Y1 = 7.936!
        Me.Line152.Y2 = 9.35!
        'Shape10
        Me.Shape10.Height = 0.1736111!
        Me.Shape10.Left = 2.5!
        Me.Shape10.Name = "Shape10"
        Me.Shape10.RoundingRadius = 9.999999!
        Me.Shape10.Top = 7.762528!
        Me.Shape10.Width = 0.1736111!
        'Shape11
        Me.Shape11.Height = 0.1736111!
        Me.Shape11.Left = 0.913!
        Me.Shape11.Name = "Shape11"
        Me.Shape11.RoundingRadius = 9.999999!
        Me.Shape11.Top = 7.762002!
        Me.Shape11.Width = 0.1736111!
        'Shape9
        Me.Shape9.Height = 0.1736111!
        Me.Shape9.Left = 4.45!
        Me.Shape9.Name = "Shape9"
        Me.Shape9.RoundingRadius = 9.999999!
        Me.Shape9.Top = 7.762528!
        Me.Shape9.Width = 0.1736111!
        'Line54
        Me.Line54.Height = 0.0002784729!
        Me.Line54.Left = 0.0!
        Me.Line54.LineWeight = 1.0!
        Me.Line54.Name = "Line54"
        Me.Line54.Top = 9.349722!
        Me.Line54.Width = 7.440001!
        Me.Line54.X1 = 0.0!
        Me.Line54.X2 = 7.440001!
        Me.Line54.Y1 = 9.349722!
        Me.Line54.Y2 = 9.35!
        'Line15
        Me.Line15.Height = 3.907584!
        Me.Line15.Left = 5.6!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 3.699!
        Me.Line15.Width = 0.004000187!
        Me.Line15.X1 = 5.604!
        Me.Line15.X2 = 5.6!
        Me.Line15.Y1 = 3.699!
        Me.Line15.Y2 = 7.606584!
        'txtMeasure4
        Me.txtMeasure4.CanGrow = False
        Me.txtMeasure4.Height = 0.1805556!
        Me.txtMeasure4.Left = 1.701667!
        Me.txtMeasure4.Name = "txtMeasure4"
        Me.txtMeasure4.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure4.Text = Nothing
        Me.txtMeasure4.Top = 4.69339!
        Me.txtMeasure4.Width = 0.7916667!
        'txtText1
        Me.txtText1.CanGrow = False
        Me.txtText1.Height = 0.1805556!
        Me.txtText1.Left = 2.535!
        Me.txtText1.Name = "txtText1"
        Me.txtText1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText1.Text = Nothing
        Me.txtText1.Top = 3.964222!
        Me.txtText1.Width = 2.434!
        'lblMouthHygienist
        Me.lblMouthHygienist.Height = 0.55!
        Me.lblMouthHygienist.HyperLink = Nothing
        Me.lblMouthHygienist.Left = 0.0!
        Me.lblMouthHygienist.Name = "lblMouthHygienist"
        Me.lblMouthHygienist.Style = "font-size: 8pt"
        Me.lblMouthHygienist.Text = "SUUHYGIENISTI" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "JA PALVELUJEN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "TUOTTAJA"
        Me.lblMouthHygienist.Top = 9.440001!
        Me.lblMouthHygienist.Width = 0.9030001!
        'lblOperationSection
        Me.lblOperationSection.Height = 0.374193!
        Me.lblOperationSection.HyperLink = Nothing
        Me.lblOperationSection.Left = 0.03500022!
        Me.lblOperationSection.Name = "lblOperationSection"
        Me.lblOperationSection.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.lblOperationSection.Text = "TOIMEN- PITEET"
        Me.lblOperationSection.Top = 3.703807!
        Me.lblOperationSection.Width = 0.7291667!
        'lblEntryDate
        Me.lblEntryDate.Height = 0.1972222!
        Me.lblEntryDate.HyperLink = Nothing
        Me.lblEntryDate.Left = 0.9586113!
        Me.lblEntryDate.Name = "lblEntryDate"
        Me.lblEntryDate.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblEntryDate.Text = "Käyntipäivä"
        Me.lblEntryDate.Top = 3.755891!
        Me.lblEntryDate.Width = 0.7!
        'lblOperation
        Me.lblOperation.Height = 0.1979167!
        Me.lblOperation.HyperLink = Nothing
        Me.lblOperation.Left = 2.535!
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblOperation.Text = "Toimenpide"
        Me.lblOperation.Top = 3.755891!
        Me.lblOperation.Width = 1.572917!
        'Line13
        Me.Line13.Height = 3.906583!
        Me.Line13.Left = 1.666667!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 3.700001!
        Me.Line13.Width = 0.0!
        Me.Line13.X1 = 1.666667!
        Me.Line13.X2 = 1.666667!
        Me.Line13.Y1 = 3.700001!
        Me.Line13.Y2 = 7.606584!
        'lblKelaCode
        Me.lblKelaCode.Height = 0.1979167!
        Me.lblKelaCode.HyperLink = Nothing
        Me.lblKelaCode.Left = 1.701667!
        Me.lblKelaCode.Name = "lblKelaCode"
        Me.lblKelaCode.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblKelaCode.Text = "Koodi"
        Me.lblKelaCode.Top = 3.755891!
        Me.lblKelaCode.Width = 0.59375!
        'lblTeethTitle
        Me.lblTeethTitle.Height = 0.1875!
        Me.lblTeethTitle.HyperLink = Nothing
        Me.lblTeethTitle.Left = 5.076!
        Me.lblTeethTitle.Name = "lblTeethTitle"
        Me.lblTeethTitle.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblTeethTitle.Text = "Hammas"
        Me.lblTeethTitle.Top = 3.704!
        Me.lblTeethTitle.Width = 0.4689999!
        'lblCost
        Me.lblCost.Height = 0.1979167!
        Me.lblCost.HyperLink = Nothing
        Me.lblCost.Left = 5.668!
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblCost.Text = "Kustannus"
        Me.lblCost.Top = 3.704!
        Me.lblCost.Width = 0.7465278!
        'lblDeviantTime
        Me.lblDeviantTime.Height = 0.4923611!
        Me.lblDeviantTime.HyperLink = Nothing
        Me.lblDeviantTime.Left = 0.0!
        Me.lblDeviantTime.Name = "lblDeviantTime"
        Me.lblDeviantTime.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.lblDeviantTime.Text = "POIKKEAVA KÄYNTIAIKA"
        Me.lblDeviantTime.Top = 7.693389!
        Me.lblDeviantTime.Width = 0.7875!
        'lblDivergent2
        Me.lblDivergent2.Height = 0.2777778!
        Me.lblDivergent2.HyperLink = Nothing
        Me.lblDivergent2.Left = 2.674!
        Me.lblDivergent2.Name = "lblDivergent2"
        Me.lblDivergent2.Style = "font-size: 8.5pt; vertical-align: bottom; ddo-char-set: 0"
        Me.lblDivergent2.Text = "Lauantaina tai pyhäpäivän aattona klo 18:n jälkeen"
        Me.lblDivergent2.Top = 7.682528!
        Me.lblDivergent2.Width = 1.626886!
        'lblDivergent3
        Me.lblDivergent3.Height = 0.2152778!
        Me.lblDivergent3.HyperLink = Nothing
        Me.lblDivergent3.Left = 4.624!
        Me.lblDivergent3.Name = "lblDivergent3"
        Me.lblDivergent3.Style = "font-size: 8.5pt; vertical-align: bottom; ddo-char-set: 0"
        Me.lblDivergent3.Text = "Sunnuntaina tai muuna pyhäpäivänä"
        Me.lblDivergent3.Top = 7.720529!
        Me.lblDivergent3.Width = 2.34375!
        'Line50
        Me.Line50.Height = 0.0!
        Me.Line50.Left = 0.0!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 9.054861!
        Me.Line50.Width = 0.0!
        Me.Line50.X1 = 0.0!
        Me.Line50.X2 = 0.0!
        Me.Line50.Y1 = 9.054861!
        Me.Line50.Y2 = 9.054861!
        'Line52
        Me.Line52.Height = 0.0!
        Me.Line52.Left = 0.01!
        Me.Line52.LineWeight = 1.0!
        Me.Line52.Name = "Line52"
        Me.Line52.Top = 8.690001!
        Me.Line52.Width = 7.42!
        Me.Line52.X1 = 0.01!
        Me.Line52.X2 = 7.43!
        Me.Line52.Y1 = 8.690001!
        Me.Line52.Y2 = 8.690001!
        'Line55
        Me.Line55.Height = 0.0!
        Me.Line55.Left = 0.0!
        Me.Line55.LineWeight = 1.0!
        Me.Line55.Name = "Line55"
        Me.Line55.Top = 10.91319!
        Me.Line55.Width = 7.430555!
        Me.Line55.X1 = 7.430555!
        Me.Line55.X2 = 0.0!
        Me.Line55.Y1 = 10.91319!
        Me.Line55.Y2 = 10.91319!
        'lblOtherInfo
        Me.lblOtherInfo.Height = 0.5416667!
        Me.lblOtherInfo.HyperLink = Nothing
        Me.lblOtherInfo.Left = 0.01041667!
        Me.lblOtherInfo.Name = "lblOtherInfo"
        Me.lblOtherInfo.Style = "font-size: 8pt"
        Me.lblOtherInfo.Text = "LISÄTIETOJA"
        Me.lblOtherInfo.Top = 8.752501!
        Me.lblOtherInfo.Width = 0.8541667!
        'lblSignature
        Me.lblSignature.Height = 0.4923611!
        Me.lblSignature.HyperLink = Nothing
        Me.lblSignature.Left = 0.02083333!
        Me.lblSignature.Name = "lblSignature"
        Me.lblSignature.Style = "font-size: 8pt"
        Me.lblSignature.Text = "ALLEKIRJOITUS"
        Me.lblSignature.Top = 10.09!
        Me.lblSignature.Width = 0.8961667!
        'lblDentistSignature
        Me.lblDentistSignature.Height = 0.2604167!
        Me.lblDentistSignature.HyperLink = Nothing
        Me.lblDentistSignature.Left = 0.9375!
        Me.lblDentistSignature.Name = "lblDentistSignature"
        Me.lblDentistSignature.Style = "font-size: 8pt"
        Me.lblDentistSignature.Text = "Paikka ja aika. Suuhygienistin allekirjoitus tai palvelujen tuottajan edustajan all" & _
            "ekirjoitus ja nimen selvennys"
        Me.lblDentistSignature.Top = 10.10667!
        Me.lblDentistSignature.Width = 6.364501!
        'Line65
        Me.Line65.Height = 0.0!
        Me.Line65.Left = 0.0!
        Me.Line65.LineWeight = 1.0!
        Me.Line65.Name = "Line65"
        Me.Line65.Top = 10.06292!
        Me.Line65.Width = 7.43!
        Me.Line65.X1 = 7.43!
        Me.Line65.X2 = 0.0!
        Me.Line65.Y1 = 10.06292!
        Me.Line65.Y2 = 10.06292!
        'imgDivergent2
        Me.imgDivergent2.Height = 0.1736111!
        Me.imgDivergent2.HyperLink = Nothing
        Me.imgDivergent2.ImageData = CType(resources.GetObject("imgDivergent2.ImageData"), System.IO.Stream)
        Me.imgDivergent2.Left = 2.5!
        Me.imgDivergent2.LineColor = System.Drawing.Color.Black
        Me.imgDivergent2.LineWeight = 1.0!
        Me.imgDivergent2.Name = "imgDivergent2"
        Me.imgDivergent2.Top = 7.762528!
        Me.imgDivergent2.Visible = False
        Me.imgDivergent2.Width = 0.1736111!
        'imgDivergent3
        Me.imgDivergent3.Height = 0.1736111!
        Me.imgDivergent3.HyperLink = Nothing
        Me.imgDivergent3.ImageData = CType(resources.GetObject("imgDivergent3.ImageData"), System.IO.Stream)
        Me.imgDivergent3.Left = 4.45!
        Me.imgDivergent3.LineColor = System.Drawing.Color.Black
        Me.imgDivergent3.LineWeight = 1.0!
        Me.imgDivergent3.Name = "imgDivergent3"
        Me.imgDivergent3.Top = 7.762528!
        Me.imgDivergent3.Visible = False
        Me.imgDivergent3.Width = 0.1736111!
        'imgDivergent1
        Me.imgDivergent1.Height = 0.1736111!
        Me.imgDivergent1.HyperLink = Nothing
        Me.imgDivergent1.ImageData = CType(resources.GetObject("imgDivergent1.ImageData"), System.IO.Stream)
        Me.imgDivergent1.Left = 0.909!
        Me.imgDivergent1.LineColor = System.Drawing.Color.Black
        Me.imgDivergent1.LineWeight = 1.0!
        Me.imgDivergent1.Name = "imgDivergent1"
        Me.imgDivergent1.Top = 7.763!
        Me.imgDivergent1.Visible = False
        Me.imgDivergent1.Width = 0.1736111!
        'Line67
        Me.Line67.Height = 0.0!
        Me.Line67.Left = 0.0!
        Me.Line67.LineWeight = 1.0!
        Me.Line67.Name = "Line67"
        Me.Line67.Top = 3.704!
        Me.Line67.Width = 7.430555!
        Me.Line67.X1 = 0.0!
        Me.Line67.X2 = 7.430555!
        Me.Line67.Y1 = 3.704!
        Me.Line67.Y2 = 3.704!
        'lblSignature1
        Me.lblSignature1.Height = 0.1965278!
        Me.lblSignature1.HyperLink = Nothing
        Me.lblSignature1.Left = 0.9375!
        Me.lblSignature1.Name = "lblSignature1"
        Me.lblSignature1.Style = "font-size: 8pt; vertical-align: middle"
        Me.lblSignature1.Text = "Suuhygienistin nimi ja rekisteröintinumero, palvelujen tuottajan nimi tai leima, p" & _
            "uhelinnumero"
        Me.lblSignature1.Top = 9.405277!
        Me.lblSignature1.Width = 6.364917!
        'txtDate1
        Me.txtDate1.CanGrow = False
        Me.txtDate1.Height = 0.1805556!
        Me.txtDate1.Left = 0.9586113!
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate1.Text = Nothing
        Me.txtDate1.Top = 3.964222!
        Me.txtDate1.Width = 0.6875!
        'txtDate2
        Me.txtDate2.CanGrow = False
        Me.txtDate2.Height = 0.1805556!
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
