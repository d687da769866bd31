Option Strict Off
Option Explicit On

Partial Public Class rptFiKelaSV126
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFiKelaSV126))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PictureExaminationEverySecondYear = New DataDynamics.ActiveReports.Picture
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.PictureExaminationEachYear = New DataDynamics.ActiveReports.Picture
        Me.Shape4 = New DataDynamics.ActiveReports.Shape
        Me.txtVisitPrice1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitCompensation1 = New DataDynamics.ActiveReports.TextBox
        Me.txtAddress = New DataDynamics.ActiveReports.TextBox
        Me.txtProviderAddress = New DataDynamics.ActiveReports.TextBox
        Me.txtDateCity1 = New DataDynamics.ActiveReports.TextBox
        Me.txtName = New DataDynamics.ActiveReports.Label
        Me.lblPatAssure = New DataDynamics.ActiveReports.Label
        Me.lblCityDate = New DataDynamics.ActiveReports.Label
        Me.lblAddress = New DataDynamics.ActiveReports.Label
        Me.lblMunicipality = New DataDynamics.ActiveReports.Label
        Me.txtMunicipality = New DataDynamics.ActiveReports.TextBox
        Me.txtProviderZipCode = New DataDynamics.ActiveReports.TextBox
        Me.txtProviderCity = New DataDynamics.ActiveReports.TextBox
        Me.TotalCostLabel = New DataDynamics.ActiveReports.Label
        Me.txtDate16 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure16 = New DataDynamics.ActiveReports.TextBox
        Me.txtDateCity2 = New DataDynamics.ActiveReports.TextBox
        Me.txtProviderBirthDate = New DataDynamics.ActiveReports.TextBox
        Me.lblProviderAddress = New DataDynamics.ActiveReports.Label
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.imgDivergent3 = New DataDynamics.ActiveReports.Picture
        Me.imgDivergent2 = New DataDynamics.ActiveReports.Picture
        Me.imgDivergent1 = New DataDynamics.ActiveReports.Picture
        Me.Shape11 = New DataDynamics.ActiveReports.Shape
        Me.lblCost = New DataDynamics.ActiveReports.Label
        Me.lblOrd = New DataDynamics.ActiveReports.Label
        Me.lblUS = New DataDynamics.ActiveReports.Label
        Me.ExaminationKelacodeLabel = New DataDynamics.ActiveReports.Label
        Me.ExaminationDayTitleLabel = New DataDynamics.ActiveReports.Label
        Me.txtDateOrdUS2 = New DataDynamics.ActiveReports.TextBox
        Me.txtUSCost2 = New DataDynamics.ActiveReports.TextBox
        Me.OtherPlaceTextLabel = New DataDynamics.ActiveReports.Label
        Me.txtDateOrdUS1 = New DataDynamics.ActiveReports.TextBox
        Me.txtOtherInformation = New DataDynamics.ActiveReports.TextBox
        Me.OtherPaymentsLabel = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.RefundTotalLabel = New DataDynamics.ActiveReports.Label
        Me.txtSumCost = New DataDynamics.ActiveReports.TextBox
        Me.txtPatName = New DataDynamics.ActiveReports.TextBox
        Me.imgItsAbout1 = New DataDynamics.ActiveReports.Picture
        Me.imgTreatment3 = New DataDynamics.ActiveReports.Picture
        Me.Shape2 = New DataDynamics.ActiveReports.Shape
        Me.Shape6 = New DataDynamics.ActiveReports.Shape
        Me.Line49 = New DataDynamics.ActiveReports.Line
        Me.Line47 = New DataDynamics.ActiveReports.Line
        Me.Line152 = New DataDynamics.ActiveReports.Line
        Me.Shape10 = New DataDynamics.ActiveReports.Shape
        Me.Shape9 = New DataDynamics.ActiveReports.Shape
        Me.txtTextUs1 = New DataDynamics.ActiveReports.TextBox
        Me.imgFrontveteran = New DataDynamics.ActiveReports.Picture
        Me.Line54 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.txtMeasure4 = New DataDynamics.ActiveReports.TextBox
        Me.txtText1 = New DataDynamics.ActiveReports.TextBox
        Me.lblNamePat = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.DayOfBirthTextLabel = New DataDynamics.ActiveReports.Label
        Me.lblTreatment1 = New DataDynamics.ActiveReports.Label
        Me.FrontveteranTextLabel = New DataDynamics.ActiveReports.Label
        Me.lblTreatment2 = New DataDynamics.ActiveReports.Label
        Me.OperationSectionTextLabel = New DataDynamics.ActiveReports.Label
        Me.EntryDateTextLabel = New DataDynamics.ActiveReports.Label
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.SpecialistInitialsLabel = New DataDynamics.ActiveReports.Label
        Me.OperationTextLabel = New DataDynamics.ActiveReports.Label
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.KelaCodeTextLabel = New DataDynamics.ActiveReports.Label
        Me.TeethTitleTextLabel = New DataDynamics.ActiveReports.Label
        Me.CostTextLabel = New DataDynamics.ActiveReports.Label
        Me.CompensationTextLabel = New DataDynamics.ActiveReports.Label
        Me.DeviantTimeTextLabel = New DataDynamics.ActiveReports.Label
        Me.lblDivergent2 = New DataDynamics.ActiveReports.Label
        Me.lblDivergent3 = New DataDynamics.ActiveReports.Label
        Me.ExaminationTextLabel = New DataDynamics.ActiveReports.Label
        Me.lblItsAbout1 = New DataDynamics.ActiveReports.Label
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.Line52 = New DataDynamics.ActiveReports.Line
        Me.Line55 = New DataDynamics.ActiveReports.Line
        Me.SignatureTextLabel = New DataDynamics.ActiveReports.Label
        Me.LineThick2 = New DataDynamics.ActiveReports.Line
        Me.DentistSignatureTextLabel = New DataDynamics.ActiveReports.Label
        Me.Line65 = New DataDynamics.ActiveReports.Line
        Me.imgTreatment4 = New DataDynamics.ActiveReports.Picture
        Me.txtDateUS1 = New DataDynamics.ActiveReports.TextBox
        Me.txtPersNumber = New DataDynamics.ActiveReports.TextBox
        Me.Line66 = New DataDynamics.ActiveReports.Line
        Me.Line67 = New DataDynamics.ActiveReports.Line
        Me.LineThick4 = New DataDynamics.ActiveReports.Line
        Me.LineThick1 = New DataDynamics.ActiveReports.Line
        Me.LineThick3 = New DataDynamics.ActiveReports.Line
        Me.Signature1Label = New DataDynamics.ActiveReports.Label
        Me.PatientPartLabel = New DataDynamics.ActiveReports.Label
        Me.txtDateUS2 = New DataDynamics.ActiveReports.TextBox
        Me.txtTextUs2 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasureUS1 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasureUS2 = New DataDynamics.ActiveReports.TextBox
        Me.txtUSCost1 = New DataDynamics.ActiveReports.TextBox
        Me.txtUSCompensation = New DataDynamics.ActiveReports.TextBox
        Me.txtSumCompensation = New DataDynamics.ActiveReports.TextBox
        Me.txtExcess = New DataDynamics.ActiveReports.TextBox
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
        Me.txtInitial1 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth1 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure1 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice1 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation1 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial2 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth2 = New DataDynamics.ActiveReports.TextBox
        Me.txtText2 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure2 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice2 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation2 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial3 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth3 = New DataDynamics.ActiveReports.TextBox
        Me.txtText3 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure3 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice3 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation3 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial4 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth4 = New DataDynamics.ActiveReports.TextBox
        Me.txtText4 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice4 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation4 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial5 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth5 = New DataDynamics.ActiveReports.TextBox
        Me.txtText5 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure5 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice5 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation5 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial6 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth6 = New DataDynamics.ActiveReports.TextBox
        Me.txtText6 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure6 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice6 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation6 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial7 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth7 = New DataDynamics.ActiveReports.TextBox
        Me.txtText7 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure7 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice7 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation7 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial8 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth8 = New DataDynamics.ActiveReports.TextBox
        Me.txtText8 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure8 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice8 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation8 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial9 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth9 = New DataDynamics.ActiveReports.TextBox
        Me.txtText9 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure9 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice9 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation9 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial10 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth10 = New DataDynamics.ActiveReports.TextBox
        Me.txtText10 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure10 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice10 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation10 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial11 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth11 = New DataDynamics.ActiveReports.TextBox
        Me.txtText11 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure11 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice11 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation11 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial12 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth12 = New DataDynamics.ActiveReports.TextBox
        Me.txtText12 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure12 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice12 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation12 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial13 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth13 = New DataDynamics.ActiveReports.TextBox
        Me.txtText13 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure13 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice13 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation13 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial14 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth14 = New DataDynamics.ActiveReports.TextBox
        Me.txtText14 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure14 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice14 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation14 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial15 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth15 = New DataDynamics.ActiveReports.TextBox
        Me.txtText15 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure15 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice15 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation15 = New DataDynamics.ActiveReports.TextBox
        Me.txtInitial16 = New DataDynamics.ActiveReports.TextBox
        Me.txtTeeth16 = New DataDynamics.ActiveReports.TextBox
        Me.txtText16 = New DataDynamics.ActiveReports.TextBox
        Me.txtPrice16 = New DataDynamics.ActiveReports.TextBox
        Me.txtCompensation16 = New DataDynamics.ActiveReports.TextBox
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
        Me.Line94 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line98 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line73 = New DataDynamics.ActiveReports.Line
        Me.Line45 = New DataDynamics.ActiveReports.Line
        Me.Line48 = New DataDynamics.ActiveReports.Line
        Me.txtUSOtherPlace = New DataDynamics.ActiveReports.TextBox
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.txtEmployer = New DataDynamics.ActiveReports.TextBox
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Shape19 = New DataDynamics.ActiveReports.Shape
        Me.Shape18 = New DataDynamics.ActiveReports.Shape
        Me.PageBreak1 = New DataDynamics.ActiveReports.PageBreak
        Me.lblTitleP2 = New DataDynamics.ActiveReports.Label
        Me.lblInfoPat = New DataDynamics.ActiveReports.Label
        Me.lblBirthDate = New DataDynamics.ActiveReports.Label
        Me.txtBirthDate = New DataDynamics.ActiveReports.TextBox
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
        Me.lblSign = New DataDynamics.ActiveReports.Label
        Me.lblAuthority = New DataDynamics.ActiveReports.Label
        Me.lblAuthorityText = New DataDynamics.ActiveReports.Label
        Me.lblProviderName = New DataDynamics.ActiveReports.Label
        Me.txtProviderName = New DataDynamics.ActiveReports.TextBox
        Me.lblProviderBirthDate = New DataDynamics.ActiveReports.Label
        Me.lblProviderZipCode = New DataDynamics.ActiveReports.Label
        Me.lblProviderCity = New DataDynamics.ActiveReports.Label
        Me.lblProviderCityDate = New DataDynamics.ActiveReports.Label
        Me.lblProviderPatSign = New DataDynamics.ActiveReports.Label
        Me.Line120 = New DataDynamics.ActiveReports.Line
        Me.Line125 = New DataDynamics.ActiveReports.Line
        Me.Line127 = New DataDynamics.ActiveReports.Line
        Me.Line129 = New DataDynamics.ActiveReports.Line
        Me.Line131 = New DataDynamics.ActiveReports.Line
        Me.Line132 = New DataDynamics.ActiveReports.Line
        Me.Line133 = New DataDynamics.ActiveReports.Line
        Me.Line134 = New DataDynamics.ActiveReports.Line
        Me.Line135 = New DataDynamics.ActiveReports.Line
        Me.Line137 = New DataDynamics.ActiveReports.Line
        Me.Line138 = New DataDynamics.ActiveReports.Line
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.lblTitle1 = New DataDynamics.ActiveReports.Label
        Me.Shape24 = New DataDynamics.ActiveReports.Shape
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.LabelPageNumber = New DataDynamics.ActiveReports.Label
        Me.lblTreatment = New DataDynamics.ActiveReports.Label
        Me.lblDiagnose = New DataDynamics.ActiveReports.Label
        Me.lblCompUS = New DataDynamics.ActiveReports.Label
        Me.Line153 = New DataDynamics.ActiveReports.Line
        Me.txtDentist2 = New DataDynamics.ActiveReports.TextBox
        Me.lblDivergent1 = New DataDynamics.ActiveReports.Label
        Me.txtVisitDate1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitDate2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitDate3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitInitial1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitTeeth1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitText1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitMeasure1 = New DataDynamics.ActiveReports.TextBox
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
        Me.Line163 = New DataDynamics.ActiveReports.Line
        Me.lblAttach2 = New DataDynamics.ActiveReports.Label
        Me.Line118 = New DataDynamics.ActiveReports.Line
        Me.lblAttach = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Field1 = New DataDynamics.ActiveReports.TextBox
        Me.lblURL = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.lblBIC = New DataDynamics.ActiveReports.Label
        Me.Barcode1 = New DataDynamics.ActiveReports.Barcode
        Me.Barcode2 = New DataDynamics.ActiveReports.Barcode
        Me.Line44 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line128 = New DataDynamics.ActiveReports.Line
        Me.Line126 = New DataDynamics.ActiveReports.Line
        Me.Line147 = New DataDynamics.ActiveReports.Line
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.lblPatName = New DataDynamics.ActiveReports.Label
        Me.Line119 = New DataDynamics.ActiveReports.Line
        CType(Me.PictureExaminationEverySecondYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureExaminationEachYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitCompensation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateCity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatAssure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCityDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalCostLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateCity2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDivergent3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDivergent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDivergent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOrd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExaminationKelacodeLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExaminationDayTitleLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateOrdUS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUSCost2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OtherPlaceTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateOrdUS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OtherPaymentsLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RefundTotalLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgItsAbout1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTreatment3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTextUs1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgFrontveteran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNamePat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DayOfBirthTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTreatment1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FrontveteranTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTreatment2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OperationSectionTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SpecialistInitialsLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OperationTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TeethTitleTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompensationTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviantTimeTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDivergent2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDivergent3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExaminationTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblItsAbout1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SignatureTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DentistSignatureTextLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTreatment4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateUS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPersNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Signature1Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PatientPartLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDateUS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTextUs2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasureUS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasureUS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUSCost1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUSCompensation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumCompensation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExcess, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.txtInitial1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMeasure15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInitial16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTeeth16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrice16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompensation16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUSOtherPlace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmployer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitleP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfoPat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAuthority, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAuthorityText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviderName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderCityDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProviderPatSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTreatment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDiagnose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCompUS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDentist2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDivergent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitDate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitDate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitInitial1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitTeeth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitText1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitMeasure1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.lblAttach2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAttach, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblURL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBIC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.CanGrow = False
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.PictureExaminationEverySecondYear, Me.Shape1, Me.PictureExaminationEachYear, Me.Shape4, Me.txtVisitPrice1, Me.txtVisitCompensation1, Me.txtAddress, Me.txtProviderAddress, Me.txtDateCity1, Me.txtName, Me.lblPatAssure, Me.lblCityDate, Me.lblAddress, Me.lblMunicipality, Me.txtMunicipality, Me.txtProviderZipCode, Me.txtProviderCity, Me.TotalCostLabel, Me.txtDate16, Me.txtMeasure16, Me.txtDateCity2, Me.txtProviderBirthDate, Me.lblProviderAddress, Me.TextBox1, Me.imgDivergent3, Me.imgDivergent2, Me.imgDivergent1, Me.Shape11, Me.lblCost, Me.lblOrd, Me.lblUS, Me.ExaminationKelacodeLabel, Me.ExaminationDayTitleLabel, Me.txtDateOrdUS2, Me.txtUSCost2, Me.OtherPlaceTextLabel, Me.txtDateOrdUS1, Me.txtOtherInformation, Me.OtherPaymentsLabel, Me.Label15, Me.RefundTotalLabel, Me.txtSumCost, Me.txtPatName, Me.imgItsAbout1, Me.imgTreatment3, Me.Shape2, Me.Shape6, Me.Line49, Me.Line47, Me.Line152, Me.Shape10, Me.Shape9, Me.txtTextUs1, Me.imgFrontveteran, Me.Line54, Me.Line15, Me.Shape3, Me.txtMeasure4, Me.txtText1, Me.lblNamePat, Me.Label29, Me.Label28, Me.Label30, Me.Label31, Me.Label24, Me.Label26, Me.DayOfBirthTextLabel, Me.lblTreatment1, Me.FrontveteranTextLabel, Me.lblTreatment2, Me.OperationSectionTextLabel, Me.EntryDateTextLabel, Me.Line11, Me.Line12, Me.SpecialistInitialsLabel, Me.OperationTextLabel, Me.Line13, Me.KelaCodeTextLabel, Me.TeethTitleTextLabel, Me.CostTextLabel, Me.CompensationTextLabel, Me.DeviantTimeTextLabel, Me.lblDivergent2, Me.lblDivergent3, Me.ExaminationTextLabel, Me.lblItsAbout1, Me.Line50, Me.Line52, Me.Line55, Me.SignatureTextLabel, Me.LineThick2, Me.DentistSignatureTextLabel, Me.Line65, Me.imgTreatment4, Me.txtDateUS1, Me.txtPersNumber, Me.Line66, Me.Line67, Me.LineThick4, Me.LineThick1, Me.LineThick3, Me.Signature1Label, Me.PatientPartLabel, Me.txtDateUS2, Me.txtTextUs2, Me.txtMeasureUS1, Me.txtMeasureUS2, Me.txtUSCost1, Me.txtUSCompensation, Me.txtSumCompensation, Me.txtExcess, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13, Me.txtDate15, Me.txtInitial1, Me.txtTeeth1, Me.txtMeasure1, Me.txtPrice1, Me.txtCompensation1, Me.txtInitial2, Me.txtTeeth2, Me.txtText2, Me.txtMeasure2, Me.txtPrice2, Me.txtCompensation2, Me.txtInitial3, Me.txtTeeth3, Me.txtText3, Me.txtMeasure3, Me.txtPrice3, Me.txtCompensation3, Me.txtInitial4, Me.txtTeeth4, Me.txtText4, Me.txtPrice4, Me.txtCompensation4, Me.txtInitial5, Me.txtTeeth5, Me.txtText5, Me.txtMeasure5, Me.txtPrice5, Me.txtCompensation5, Me.txtInitial6, Me.txtTeeth6, Me.txtText6, Me.txtMeasure6, Me.txtPrice6, Me.txtCompensation6, Me.txtInitial7, Me.txtTeeth7, Me.txtText7, Me.txtMeasure7, Me.txtPrice7, Me.txtCompensation7, Me.txtInitial8, Me.txtTeeth8, Me.txtText8, Me.txtMeasure8, Me.txtPrice8, Me.txtCompensation8, Me.txtInitial9, Me.txtTeeth9, Me.txtText9, Me.txtMeasure9, Me.txtPrice9, Me.txtCompensation9, Me.txtInitial10, Me.txtTeeth10, Me.txtText10, Me.txtMeasure10, Me.txtPrice10, Me.txtCompensation10, Me.txtInitial11, Me.txtTeeth11, Me.txtText11, Me.txtMeasure11, Me.txtPrice11, Me.txtCompensation11, Me.txtInitial12, Me.txtTeeth12, Me.txtText12, Me.txtMeasure12, Me.txtPrice12, Me.txtCompensation12, Me.txtInitial13, Me.txtTeeth13, Me.txtText13, Me.txtMeasure13, Me.txtPrice13, Me.txtCompensation13, Me.txtInitial14, Me.txtTeeth14, Me.txtText14, Me.txtMeasure14, Me.txtPrice14, Me.txtCompensation14, Me.txtInitial15, Me.txtTeeth15, Me.txtText15, Me.txtMeasure15, Me.txtPrice15, Me.txtCompensation15, Me.txtInitial16, Me.txtTeeth16, Me.txtText16, Me.txtPrice16, Me.txtCompensation16, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92, Me.Line93, Me.Line94, Me.Line10, Me.Line16, Me.Line98, Me.Line2, Me.Line7, Me.Line14, Me.Line73, Me.Line45, Me.Line48, Me.txtUSOtherPlace, Me.Line8, Me.txtEmployer, Me.Label16, Me.Label17, Me.Shape19, Me.Shape18, Me.PageBreak1, Me.lblTitleP2, Me.lblInfoPat, Me.lblBirthDate, Me.txtBirthDate, Me.lblTel, Me.txtTel, Me.lblZipCode, Me.txtZipCode, Me.lblCity, Me.txtCity, Me.lblCostsTraffic, Me.lblYes3, Me.lblNo3, Me.lblHospital, Me.lblPayAddress, Me.lblBank, Me.lblSign, Me.lblAuthority, Me.lblAuthorityText, Me.lblProviderName, Me.txtProviderName, Me.lblProviderBirthDate, Me.lblProviderZipCode, Me.lblProviderCity, Me.lblProviderCityDate, Me.lblProviderPatSign, Me.Line120, Me.Line125, Me.Line127, Me.Line129, Me.Line131, Me.Line132, Me.Line133, Me.Line134, Me.Line135, Me.Line137, Me.Line138, Me.Label18, Me.lblTitle1, Me.Shape24, Me.Label20, Me.Label21, Me.LabelPageNumber, Me.lblTreatment, Me.lblDiagnose, Me.lblCompUS, Me.Line153, Me.txtDentist2, Me.lblDivergent1, Me.txtVisitDate1, Me.txtVisitDate2, Me.txtVisitDate3, Me.txtVisitInitial1, Me.txtVisitTeeth1, Me.txtVisitText1, Me.txtVisitMeasure1, Me.txtVisitInitial2, Me.txtVisitTeeth2, Me.txtVisitText2, Me.txtVisitMeasure2, Me.txtVisitPrice2, Me.txtVisitCompensation2, Me.txtVisitInitial3, Me.txtVisitTeeth3, Me.txtVisitText3, Me.txtVisitMeasure3, Me.txtVisitPrice3, Me.txtVisitCompensation3, Me.Line155, Me.Line156, Me.Line157, Me.Line159, Me.Line160, Me.Line161, Me.Line162, Me.Line163, Me.lblAttach2, Me.Line118, Me.lblAttach, Me.Label27, Me.Field1, Me.lblURL, Me.Label1, Me.lblBIC, Me.Barcode1, Me.Barcode2, Me.Line44, Me.Line3, Me.Label2, Me.Label3, Me.Line1, Me.Line128, Me.Line126, Me.Line147, Me.Line35, Me.lblPatName, Me.Line119})
        Me.Detail.Height = 23.22835!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        Me.Detail.NewPage = DataDynamics.ActiveReports.NewPage.After
        '
        'PictureExaminationEverySecondYear
        '
        Me.PictureExaminationEverySecondYear.Height = 0.1736111!
        Me.PictureExaminationEverySecondYear.HyperLink = Nothing
        Me.PictureExaminationEverySecondYear.ImageData = CType(resources.GetObject("PictureExaminationEverySecondYear.ImageData"), System.IO.Stream)
        Me.PictureExaminationEverySecondYear.Left = 2.304724!
        Me.PictureExaminationEverySecondYear.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PictureExaminationEverySecondYear.LineWeight = 1.0!
        Me.PictureExaminationEverySecondYear.Name = "PictureExaminationEverySecondYear"
        Me.PictureExaminationEverySecondYear.Top = 2.041314!
        Me.PictureExaminationEverySecondYear.Visible = False
        Me.PictureExaminationEverySecondYear.Width = 0.1736111!
        '
        'Shape1
        '
        Me.Shape1.Height = 0.1736111!
        Me.Shape1.Left = 2.304724!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 2.039764!
        Me.Shape1.Width = 0.1736111!
        '
        'PictureExaminationEachYear
        '
        Me.PictureExaminationEachYear.Height = 0.1736111!
        Me.PictureExaminationEachYear.HyperLink = Nothing
        Me.PictureExaminationEachYear.ImageData = CType(resources.GetObject("PictureExaminationEachYear.ImageData"), System.IO.Stream)
        Me.PictureExaminationEachYear.Left = 3.759055!
        Me.PictureExaminationEachYear.LineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PictureExaminationEachYear.LineWeight = 1.0!
        Me.PictureExaminationEachYear.Name = "PictureExaminationEachYear"
        Me.PictureExaminationEachYear.Top = 2.041339!
        Me.PictureExaminationEachYear.Visible = False
        Me.PictureExaminationEachYear.Width = 0.1736111!
        '
        'Shape4
        '
        Me.Shape4.Height = 0.1736111!
        Me.Shape4.Left = 3.759055!
        Me.Shape4.Name = "Shape4"
        Me.Shape4.RoundingRadius = 9.999999!
        Me.Shape4.Top = 2.041339!
        Me.Shape4.Width = 0.1736111!
        '
        'txtVisitPrice1
        '
        Me.txtVisitPrice1.CanGrow = False
        Me.txtVisitPrice1.Height = 0.1805556!
        Me.txtVisitPrice1.Left = 6.282!
        Me.txtVisitPrice1.Name = "txtVisitPrice1"
        Me.txtVisitPrice1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitPrice1.Text = Nothing
        Me.txtVisitPrice1.Top = 7.082985!
        Me.txtVisitPrice1.Width = 0.6859999!
        '
        'txtVisitCompensation1
        '
        Me.txtVisitCompensation1.CanGrow = False
        Me.txtVisitCompensation1.Height = 0.1805556!
        Me.txtVisitCompensation1.Left = 7.031291!
        Me.txtVisitCompensation1.Name = "txtVisitCompensation1"
        Me.txtVisitCompensation1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitCompensation1.Text = Nothing
        Me.txtVisitCompensation1.Top = 7.083!
        Me.txtVisitCompensation1.Width = 0.817709!
        '
        'txtAddress
        '
        Me.txtAddress.Height = 0.1875!
        Me.txtAddress.Left = 1.299213!
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtAddress.Text = Nothing
        Me.txtAddress.Top = 15.55512!
        Me.txtAddress.Width = 3.75!
        '
        'txtProviderAddress
        '
        Me.txtProviderAddress.Height = 0.1870079!
        Me.txtProviderAddress.Left = 1.299213!
        Me.txtProviderAddress.Name = "txtProviderAddress"
        Me.txtProviderAddress.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtProviderAddress.Text = Nothing
        Me.txtProviderAddress.Top = 19.7311!
        Me.txtProviderAddress.Width = 5.950394!
        '
        'txtDateCity1
        '
        Me.txtDateCity1.Height = 0.375!
        Me.txtDateCity1.Left = 1.299213!
        Me.txtDateCity1.Name = "txtDateCity1"
        Me.txtDateCity1.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtDateCity1.Text = Nothing
        Me.txtDateCity1.Top = 17.88937!
        Me.txtDateCity1.Width = 1.875!
        '
        'txtName
        '
        Me.txtName.Height = 0.2677168!
        Me.txtName.HyperLink = Nothing
        Me.txtName.Left = 0.9448591!
        Me.txtName.Name = "txtName"
        Me.txtName.Style = "font-size: 11.5pt; ddo-char-set: 0"
        Me.txtName.Text = Nothing
        Me.txtName.Top = 1.606299!
        Me.txtName.Width = 4.134028!
        '
        'lblPatAssure
        '
        Me.lblPatAssure.Height = 0.1873989!
        Me.lblPatAssure.HyperLink = Nothing
        Me.lblPatAssure.Left = 1.299213!
        Me.lblPatAssure.Name = "lblPatAssure"
        Me.lblPatAssure.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPatAssure.Text = "Vakuutan antamani tiedot oikeiksi."
        Me.lblPatAssure.Top = 17.63465!
        Me.lblPatAssure.Width = 5.6875!
        '
        'lblCityDate
        '
        Me.lblCityDate.Height = 0.1771622!
        Me.lblCityDate.HyperLink = Nothing
        Me.lblCityDate.Left = 1.299213!
        Me.lblCityDate.Name = "lblCityDate"
        Me.lblCityDate.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblCityDate.Text = "Paikka ja aika"
        Me.lblCityDate.Top = 17.76339!
        Me.lblCityDate.Width = 1.875!
        '
        'lblAddress
        '
        Me.lblAddress.Height = 0.1875!
        Me.lblAddress.HyperLink = Nothing
        Me.lblAddress.Left = 1.299213!
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblAddress.Text = "Lähiosoite"
        Me.lblAddress.Top = 15.42992!
        Me.lblAddress.Width = 3.75!
        '
        'lblMunicipality
        '
        Me.lblMunicipality.Height = 0.1875!
        Me.lblMunicipality.HyperLink = Nothing
        Me.lblMunicipality.Left = 5.187402!
        Me.lblMunicipality.Name = "lblMunicipality"
        Me.lblMunicipality.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblMunicipality.Text = "Vakinainen asuinkunta"
        Me.lblMunicipality.Top = 15.42992!
        Me.lblMunicipality.Width = 2.062599!
        '
        'txtMunicipality
        '
        Me.txtMunicipality.Height = 0.1875!
        Me.txtMunicipality.Left = 5.187402!
        Me.txtMunicipality.Name = "txtMunicipality"
        Me.txtMunicipality.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtMunicipality.Text = Nothing
        Me.txtMunicipality.Top = 15.55512!
        Me.txtMunicipality.Width = 2.062599!
        '
        'txtProviderZipCode
        '
        Me.txtProviderZipCode.Height = 0.1874027!
        Me.txtProviderZipCode.Left = 1.299213!
        Me.txtProviderZipCode.Name = "txtProviderZipCode"
        Me.txtProviderZipCode.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.txtProviderZipCode.Text = Nothing
        Me.txtProviderZipCode.Top = 20.04567!
        Me.txtProviderZipCode.Width = 1.75!
        '
        'txtProviderCity
        '
        Me.txtProviderCity.Height = 0.1874027!
        Me.txtProviderCity.Left = 3.173229!
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
End Class
