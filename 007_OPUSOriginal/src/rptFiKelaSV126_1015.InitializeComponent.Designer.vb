Partial Public Class rptFiKelaSV126_1015
    Inherits DataDynamics.ActiveReports.ActiveReport

    'Note: NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFiKelaSV126_1015))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PictureExaminationEverySecondYear = New DataDynamics.ActiveReports.Picture
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.PictureExaminationEachYear = New DataDynamics.ActiveReports.Picture
        Me.Shape4 = New DataDynamics.ActiveReports.Shape
        Me.txtVisitPrice1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitCompensation1 = New DataDynamics.ActiveReports.TextBox
        Me.txtName = New DataDynamics.ActiveReports.Label
        Me.TotalCostLabel = New DataDynamics.ActiveReports.Label
        Me.txtDate16 = New DataDynamics.ActiveReports.TextBox
        Me.txtMeasure16 = New DataDynamics.ActiveReports.TextBox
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
        Me.Label24 = New DataDynamics.ActiveReports.Label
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
        Me.Label17 = New DataDynamics.ActiveReports.Label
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
        Me.Code128ABarcode1 = New DataDynamics.ActiveReports.Barcode
        Me.Line44 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.SubReport1 = New DataDynamics.ActiveReports.SubReport
        CType(Me.PictureExaminationEverySecondYear,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PictureExaminationEachYear,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitPrice1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitCompensation1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtName,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TotalCostLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate16,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure16,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgDivergent3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgDivergent2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgDivergent1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCost,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblOrd,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblUS,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ExaminationKelacodeLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ExaminationDayTitleLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDateOrdUS2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtUSCost2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.OtherPlaceTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDateOrdUS1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtOtherInformation,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.OtherPaymentsLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label15,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RefundTotalLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtSumCost,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgItsAbout1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTreatment3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTextUs1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgFrontveteran,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblNamePat,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label24,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DayOfBirthTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblTreatment1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.FrontveteranTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblTreatment2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.OperationSectionTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.EntryDateTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SpecialistInitialsLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.OperationTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.KelaCodeTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.TeethTitleTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CostTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CompensationTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DeviantTimeTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblDivergent2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblDivergent3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ExaminationTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblItsAbout1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.SignatureTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DentistSignatureTextLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgTreatment4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDateUS1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPersNumber,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Signature1Label,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PatientPartLabel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDateUS2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTextUs2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasureUS1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasureUS2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtUSCost1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtUSCompensation,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtSumCompensation,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtExcess,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate10,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate11,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate12,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate13,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDate15,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation9,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial10,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth10,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText10,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure10,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice10,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation10,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial11,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth11,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText11,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure11,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice11,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation11,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial12,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth12,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText12,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure12,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice12,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation12,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial13,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth13,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText13,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure13,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice13,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation13,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation14,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial15,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth15,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText15,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtMeasure15,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice15,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation15,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtInitial16,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtTeeth16,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtText16,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtPrice16,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtCompensation16,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtUSOtherPlace,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtEmployer,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label17,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblTitle1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label20,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label21,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.LabelPageNumber,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblTreatment,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblDiagnose,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCompUS,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtDentist2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblDivergent1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitDate1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitDate2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitDate3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitInitial1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitTeeth1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitText1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitMeasure1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitInitial2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitTeeth2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitText2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitMeasure2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitPrice2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitCompensation2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitInitial3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitTeeth3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitText3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitMeasure3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitPrice3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtVisitCompensation3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.PictureExaminationEverySecondYear, Me.Shape1, Me.PictureExaminationEachYear, Me.Shape4, Me.txtVisitPrice1, Me.txtVisitCompensation1, Me.txtName, Me.TotalCostLabel, Me.txtDate16, Me.txtMeasure16, Me.imgDivergent3, Me.imgDivergent2, Me.imgDivergent1, Me.Shape11, Me.lblCost, Me.lblOrd, Me.lblUS, Me.ExaminationKelacodeLabel, Me.ExaminationDayTitleLabel, Me.txtDateOrdUS2, Me.txtUSCost2, Me.OtherPlaceTextLabel, Me.txtDateOrdUS1, Me.txtOtherInformation, Me.OtherPaymentsLabel, Me.Label15, Me.RefundTotalLabel, Me.txtSumCost, Me.imgItsAbout1, Me.imgTreatment3, Me.Shape2, Me.Shape6, Me.Line49, Me.Line47, Me.Line152, Me.Shape10, Me.Shape9, Me.txtTextUs1, Me.imgFrontveteran, Me.Line54, Me.Line15, Me.Shape3, Me.txtMeasure4, Me.txtText1, Me.lblNamePat, Me.Label24, Me.DayOfBirthTextLabel, Me.lblTreatment1, Me.FrontveteranTextLabel, Me.lblTreatment2, Me.OperationSectionTextLabel, Me.EntryDateTextLabel, Me.Line11, Me.Line12, Me.SpecialistInitialsLabel, Me.OperationTextLabel, Me.Line13, Me.KelaCodeTextLabel, Me.TeethTitleTextLabel, Me.CostTextLabel, Me.CompensationTextLabel, Me.DeviantTimeTextLabel, Me.lblDivergent2, Me.lblDivergent3, Me.ExaminationTextLabel, Me.lblItsAbout1, Me.Line50, Me.Line52, Me.Line55, Me.SignatureTextLabel, Me.LineThick2, Me.DentistSignatureTextLabel, Me.Line65, Me.imgTreatment4, Me.txtDateUS1, Me.txtPersNumber, Me.Line66, Me.Line67, Me.LineThick4, Me.LineThick1, Me.LineThick3, Me.Signature1Label, Me.PatientPartLabel, Me.txtDateUS2, Me.txtTextUs2, Me.txtMeasureUS1, Me.txtMeasureUS2, Me.txtUSCost1, Me.txtUSCompensation, Me.txtSumCompensation, Me.txtExcess, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13, Me.txtDate15, Me.txtInitial1, Me.txtTeeth1, Me.txtMeasure1, Me.txtPrice1, Me.txtCompensation1, Me.txtInitial2, Me.txtTeeth2, Me.txtText2, Me.txtMeasure2, Me.txtPrice2, Me.txtCompensation2, Me.txtInitial3, Me.txtTeeth3, Me.txtText3, Me.txtMeasure3, Me.txtPrice3, Me.txtCompensation3, Me.txtInitial4, Me.txtTeeth4, Me.txtText4, Me.txtPrice4, Me.txtCompensation4, Me.txtInitial5, Me.txtTeeth5, Me.txtText5, Me.txtMeasure5, Me.txtPrice5, Me.txtCompensation5, Me.txtInitial6, Me.txtTeeth6, Me.txtText6, Me.txtMeasure6, Me.txtPrice6, Me.txtCompensation6, Me.txtInitial7, Me.txtTeeth7, Me.txtText7, Me.txtMeasure7, Me.txtPrice7, Me.txtCompensation7, Me.txtInitial8, Me.txtTeeth8, Me.txtText8, Me.txtMeasure8, Me.txtPrice8, Me.txtCompensation8, Me.txtInitial9, Me.txtTeeth9, Me.txtText9, Me.txtMeasure9, Me.txtPrice9, Me.txtCompensation9, Me.txtInitial10, Me.txtTeeth10, Me.txtText10, Me.txtMeasure10, Me.txtPrice10, Me.txtCompensation10, Me.txtInitial11, Me.txtTeeth11, Me.txtText11, Me.txtMeasure11, Me.txtPrice11, Me.txtCompensation11, Me.txtInitial12, Me.txtTeeth12, Me.txtText12, Me.txtMeasure12, Me.txtPrice12, Me.txtCompensation12, Me.txtInitial13, Me.txtTeeth13, Me.txtText13, Me.txtMeasure13, Me.txtPrice13, Me.txtCompensation13, Me.txtInitial14, Me.txtTeeth14, Me.txtText14, Me.txtMeasure14, Me.txtPrice14, Me.txtCompensation14, Me.txtInitial15, Me.txtTeeth15, Me.txtText15, Me.txtMeasure15, Me.txtPrice15, Me.txtCompensation15, Me.txtInitial16, Me.txtTeeth16, Me.txtText16, Me.txtPrice16, Me.txtCompensation16, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92, Me.Line93, Me.Line94, Me.Line10, Me.Line16, Me.Line98, Me.Line2, Me.Line7, Me.Line14, Me.Line73, Me.Line45, Me.Line48, Me.txtUSOtherPlace, Me.Line8, Me.txtEmployer, Me.Label17, Me.lblTitle1, Me.Shape24, Me.Label20, Me.Label21, Me.LabelPageNumber, Me.lblTreatment, Me.lblDiagnose, Me.lblCompUS, Me.Line153, Me.txtDentist2, Me.lblDivergent1, Me.txtVisitDate1, Me.txtVisitDate2, Me.txtVisitDate3, Me.txtVisitInitial1, Me.txtVisitTeeth1, Me.txtVisitText1, Me.txtVisitMeasure1, Me.txtVisitInitial2, Me.txtVisitTeeth2, Me.txtVisitText2, Me.txtVisitMeasure2, Me.txtVisitPrice2, Me.txtVisitCompensation2, Me.txtVisitInitial3, Me.txtVisitTeeth3, Me.txtVisitText3, Me.txtVisitMeasure3, Me.txtVisitPrice3, Me.txtVisitCompensation3, Me.Line155, Me.Line156, Me.Line157, Me.Line159, Me.Line160, Me.Line161, Me.Line162, Me.Line163, Me.Code128ABarcode1, Me.Code128ABarcode1, Me.Line44, Me.Line3, Me.Label2, Me.Label3, Me.Line35, Me.SubReport1})
        Me.Detail.Height = 11.535!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PictureExaminationEverySecondYear
        '
        Me.PictureExaminationEverySecondYear.Height = 0.1736111!
        Me.PictureExaminationEverySecondYear.HyperLink = Nothing
        Me.PictureExaminationEverySecondYear.ImageData = CType(resources.GetObject("PictureExaminationEverySecondYear.ImageData"),System.IO.Stream)
        Me.PictureExaminationEverySecondYear.Left = 2.304724!
        Me.PictureExaminationEverySecondYear.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.PictureExaminationEverySecondYear.LineWeight = 1!
        Me.PictureExaminationEverySecondYear.Name = "PictureExaminationEverySecondYear"
        Me.PictureExaminationEverySecondYear.Top = 2.041314!
        Me.PictureExaminationEverySecondYear.Visible = false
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
        Me.PictureExaminationEachYear.ImageData = CType(resources.GetObject("PictureExaminationEachYear.ImageData"),System.IO.Stream)
        Me.PictureExaminationEachYear.Left = 3.759055!
        Me.PictureExaminationEachYear.LineColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.PictureExaminationEachYear.LineWeight = 1!
        Me.PictureExaminationEachYear.Name = "PictureExaminationEachYear"
        Me.PictureExaminationEachYear.Top = 2.041339!
        Me.PictureExaminationEachYear.Visible = false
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
        Me.txtVisitPrice1.CanGrow = false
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
        Me.txtVisitCompensation1.CanGrow = false
        Me.txtVisitCompensation1.Height = 0.1805556!
        Me.txtVisitCompensation1.Left = 7.031291!
        Me.txtVisitCompensation1.Name = "txtVisitCompensation1"
        Me.txtVisitCompensation1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitCompensation1.Text = Nothing
        Me.txtVisitCompensation1.Top = 7.083!
        Me.txtVisitCompensation1.Width = 0.817709!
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
        'TotalCostLabel
        '
        Me.TotalCostLabel.Height = 0.2777778!
        Me.TotalCostLabel.HyperLink = Nothing
        Me.TotalCostLabel.Left = 6.301575!
        Me.TotalCostLabel.Name = "TotalCostLabel"
        Me.TotalCostLabel.Style = "font-family: Arial Narrow; font-size: 8.25pt; ddo-char-set: 0"
        Me.TotalCostLabel.Text = "Kustannukset" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "yhteensä"
        Me.TotalCostLabel.Top = 8.530709!
        Me.TotalCostLabel.Width = 0.680315!
        '
        'txtDate16
        '
        Me.txtDate16.CanGrow = false
        Me.txtDate16.Height = 0.1805556!
        Me.txtDate16.Left = 1.78819!
        Me.txtDate16.Name = "txtDate16"
        Me.txtDate16.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate16.Text = Nothing
        Me.txtDate16.Top = 6.596851!
        Me.txtDate16.Width = 0.7!
        '
        'txtMeasure16
        '
        Me.txtMeasure16.CanGrow = false
        Me.txtMeasure16.Height = 0.1805556!
        Me.txtMeasure16.Left = 2.529922!
        Me.txtMeasure16.Name = "txtMeasure16"
        Me.txtMeasure16.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure16.Text = Nothing
        Me.txtMeasure16.Top = 6.596851!
        Me.txtMeasure16.Width = 0.7200787!
        '
        'imgDivergent3
        '
        Me.imgDivergent3.Height = 0.1736111!
        Me.imgDivergent3.HyperLink = Nothing
        Me.imgDivergent3.ImageData = CType(resources.GetObject("imgDivergent3.ImageData"),System.IO.Stream)
        Me.imgDivergent3.Left = 5.434252!
        Me.imgDivergent3.LineColor = System.Drawing.Color.Black
        Me.imgDivergent3.LineWeight = 1!
        Me.imgDivergent3.Name = "imgDivergent3"
        Me.imgDivergent3.Top = 6.883859!
        Me.imgDivergent3.Visible = false
        Me.imgDivergent3.Width = 0.1736111!
        '
        'imgDivergent2
        '
        Me.imgDivergent2.Height = 0.1736111!
        Me.imgDivergent2.HyperLink = Nothing
        Me.imgDivergent2.ImageData = CType(resources.GetObject("imgDivergent2.ImageData"),System.IO.Stream)
        Me.imgDivergent2.Left = 3.525614!
        Me.imgDivergent2.LineColor = System.Drawing.Color.Black
        Me.imgDivergent2.LineWeight = 1!
        Me.imgDivergent2.Name = "imgDivergent2"
        Me.imgDivergent2.Top = 6.883859!
        Me.imgDivergent2.Visible = false
        Me.imgDivergent2.Width = 0.1736111!
        '
        'imgDivergent1
        '
        Me.imgDivergent1.Height = 0.1736111!
        Me.imgDivergent1.HyperLink = Nothing
        Me.imgDivergent1.ImageData = CType(resources.GetObject("imgDivergent1.ImageData"),System.IO.Stream)
        Me.imgDivergent1.Left = 1.787795!
        Me.imgDivergent1.LineColor = System.Drawing.Color.Black
        Me.imgDivergent1.LineWeight = 1!
        Me.imgDivergent1.Name = "imgDivergent1"
        Me.imgDivergent1.Top = 6.883859!
        Me.imgDivergent1.Visible = false
        Me.imgDivergent1.Width = 0.1736111!
        '
        'Shape11
        '
        Me.Shape11.Height = 0.1736111!
        Me.Shape11.Left = 1.777954!
        Me.Shape11.Name = "Shape11"
        Me.Shape11.RoundingRadius = 9.999999!
        Me.Shape11.Top = 6.873623!
        Me.Shape11.Width = 0.1736111!
        '
        'lblCost
        '
        Me.lblCost.Height = 0.1562838!
        Me.lblCost.HyperLink = Nothing
        Me.lblCost.Left = 6.333417!
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Style = "font-family: Arial Narrow; font-size: 8.25pt"
        Me.lblCost.Text = "Kustannus"
        Me.lblCost.Top = 7.987402!
        Me.lblCost.Width = 0.5449301!
        '
        'lblOrd
        '
        Me.lblOrd.Height = 0.1562838!
        Me.lblOrd.HyperLink = Nothing
        Me.lblOrd.Left = 5.393701!
        Me.lblOrd.Name = "lblOrd"
        Me.lblOrd.Style = "font-size: 8pt"
        Me.lblOrd.Text = "Määräyspäivä"
        Me.lblOrd.Top = 7.987402!
        Me.lblOrd.Width = 0.907874!
        '
        'lblUS
        '
        Me.lblUS.Height = 0.1562838!
        Me.lblUS.HyperLink = Nothing
        Me.lblUS.Left = 3.309055!
        Me.lblUS.Name = "lblUS"
        Me.lblUS.Style = "font-family: Arial Narrow; font-size: 8.25pt"
        Me.lblUS.Text = "Tutkimus"
        Me.lblUS.Top = 7.987402!
        Me.lblUS.Width = 1.082639!
        '
        'ExaminationKelacodeLabel
        '
        Me.ExaminationKelacodeLabel.Height = 0.1562838!
        Me.ExaminationKelacodeLabel.HyperLink = Nothing
        Me.ExaminationKelacodeLabel.Left = 2.529922!
        Me.ExaminationKelacodeLabel.Name = "ExaminationKelacodeLabel"
        Me.ExaminationKelacodeLabel.Style = "font-size: 8pt"
        Me.ExaminationKelacodeLabel.Text = "Koodi"
        Me.ExaminationKelacodeLabel.Top = 7.987402!
        Me.ExaminationKelacodeLabel.Width = 0.7200787!
        '
        'ExaminationDayTitleLabel
        '
        Me.ExaminationDayTitleLabel.Height = 0.1562838!
        Me.ExaminationDayTitleLabel.HyperLink = Nothing
        Me.ExaminationDayTitleLabel.Left = 1.788189!
        Me.ExaminationDayTitleLabel.Name = "ExaminationDayTitleLabel"
        Me.ExaminationDayTitleLabel.Style = "font-size: 8pt"
        Me.ExaminationDayTitleLabel.Text = "Käyntipäivä"
        Me.ExaminationDayTitleLabel.Top = 7.987402!
        Me.ExaminationDayTitleLabel.Width = 0.7417325!
        '
        'txtDateOrdUS2
        '
        Me.txtDateOrdUS2.CanGrow = false
        Me.txtDateOrdUS2.Height = 0.1736111!
        Me.txtDateOrdUS2.Left = 5.393701!
        Me.txtDateOrdUS2.Name = "txtDateOrdUS2"
        Me.txtDateOrdUS2.Style = "font-size: 9pt; vertical-align: middle; ddo-char-set: 0"
        Me.txtDateOrdUS2.Text = Nothing
        Me.txtDateOrdUS2.Top = 8.339765!
        Me.txtDateOrdUS2.Width = 0.907874!
        '
        'txtUSCost2
        '
        Me.txtUSCost2.CanGrow = false
        Me.txtUSCost2.Height = 0.1736111!
        Me.txtUSCost2.Left = 6.336888!
        Me.txtUSCost2.Name = "txtUSCost2"
        Me.txtUSCost2.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtUSCost2.Text = Nothing
        Me.txtUSCost2.Top = 8.339765!
        Me.txtUSCost2.Width = 0.5414592!
        '
        'OtherPlaceTextLabel
        '
        Me.OtherPlaceTextLabel.Height = 0.1479167!
        Me.OtherPlaceTextLabel.HyperLink = Nothing
        Me.OtherPlaceTextLabel.Left = 1.788189!
        Me.OtherPlaceTextLabel.Name = "OtherPlaceTextLabel"
        Me.OtherPlaceTextLabel.Style = "font-family: Arial Narrow; font-size: 8.25pt"
        Me.OtherPlaceTextLabel.Text = "Tutkivan yksikön nimi, kun näyte on lähetetty muualle  tutkittavaksi"
        Me.OtherPlaceTextLabel.Top = 8.539764!
        Me.OtherPlaceTextLabel.Width = 4.472441!
        '
        'txtDateOrdUS1
        '
        Me.txtDateOrdUS1.CanGrow = false
        Me.txtDateOrdUS1.Height = 0.1535433!
        Me.txtDateOrdUS1.Left = 5.393701!
        Me.txtDateOrdUS1.Name = "txtDateOrdUS1"
        Me.txtDateOrdUS1.Style = "font-size: 9pt; vertical-align: middle; ddo-char-set: 0"
        Me.txtDateOrdUS1.Text = Nothing
        Me.txtDateOrdUS1.Top = 8.143308!
        Me.txtDateOrdUS1.Width = 0.907874!
        '
        'txtOtherInformation
        '
        Me.txtOtherInformation.CanGrow = false
        Me.txtOtherInformation.Height = 0.5555556!
        Me.txtOtherInformation.Left = 1.771654!
        Me.txtOtherInformation.Name = "txtOtherInformation"
        Me.txtOtherInformation.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtOtherInformation.Text = Nothing
        Me.txtOtherInformation.Top = 8.904725!
        Me.txtOtherInformation.Width = 4.488976!
        '
        'OtherPaymentsLabel
        '
        Me.OtherPaymentsLabel.Height = 0.5416667!
        Me.OtherPaymentsLabel.HyperLink = Nothing
        Me.OtherPaymentsLabel.Left = 0.944882!
        Me.OtherPaymentsLabel.Name = "OtherPaymentsLabel"
        Me.OtherPaymentsLabel.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 0"
        Me.OtherPaymentsLabel.Text = "Lisätietoja"
        Me.OtherPaymentsLabel.Top = 8.904725!
        Me.OtherPaymentsLabel.Width = 0.77!
        '
        'Label15
        '
        Me.Label15.Height = 1.359701!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 0.9374017!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-family: Calibri; font-size: 8.25pt; ddo-char-set: 0"
        Me.Label15.Text = "1) Erikoishammas- lääkäri merkitsee nimikirjaimensa, kun toimenpide kuuluu hänen "& _
            "erikoisalaansa."
        Me.Label15.Top = 3.156299!
        Me.Label15.Width = 0.7695984!
        '
        'RefundTotalLabel
        '
        Me.RefundTotalLabel.Height = 0.28125!
        Me.RefundTotalLabel.HyperLink = Nothing
        Me.RefundTotalLabel.Left = 6.951182!
        Me.RefundTotalLabel.Name = "RefundTotalLabel"
        Me.RefundTotalLabel.Style = "font-family: Arial Narrow; font-size: 8.25pt"
        Me.RefundTotalLabel.Text = "Korvaukset yhteensä *)"
        Me.RefundTotalLabel.Top = 8.530709!
        Me.RefundTotalLabel.Width = 0.8680556!
        '
        'txtSumCost
        '
        Me.txtSumCost.CanGrow = false
        Me.txtSumCost.Height = 0.1965278!
        Me.txtSumCost.Left = 6.337008!
        Me.txtSumCost.Name = "txtSumCost"
        Me.txtSumCost.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtSumCost.Text = Nothing
        Me.txtSumCost.Top = 8.808662!
        Me.txtSumCost.Width = 0.541339!
        '
        'imgItsAbout1
        '
        Me.imgItsAbout1.Height = 0.1736111!
        Me.imgItsAbout1.HyperLink = Nothing
        Me.imgItsAbout1.ImageData = CType(resources.GetObject("imgItsAbout1.ImageData"),System.IO.Stream)
        Me.imgItsAbout1.Left = 1.771654!
        Me.imgItsAbout1.LineColor = System.Drawing.Color.Black
        Me.imgItsAbout1.LineWeight = 1!
        Me.imgItsAbout1.Name = "imgItsAbout1"
        Me.imgItsAbout1.Top = 7.798032!
        Me.imgItsAbout1.Visible = false
        Me.imgItsAbout1.Width = 0.1736111!
        '
        'imgTreatment3
        '
        Me.imgTreatment3.Height = 0.1736111!
        Me.imgTreatment3.HyperLink = Nothing
        Me.imgTreatment3.ImageData = CType(resources.GetObject("imgTreatment3.ImageData"),System.IO.Stream)
        Me.imgTreatment3.Left = 5.990551!
        Me.imgTreatment3.LineColor = System.Drawing.Color.Black
        Me.imgTreatment3.LineWeight = 1!
        Me.imgTreatment3.Name = "imgTreatment3"
        Me.imgTreatment3.Top = 2.031102!
        Me.imgTreatment3.Visible = false
        Me.imgTreatment3.Width = 0.1736111!
        '
        'Shape2
        '
        Me.Shape2.Height = 0.1736111!
        Me.Shape2.Left = 5.990551!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 2.034853!
        Me.Shape2.Width = 0.1736111!
        '
        'Shape6
        '
        Me.Shape6.Height = 0.1736111!
        Me.Shape6.Left = 1.771654!
        Me.Shape6.Name = "Shape6"
        Me.Shape6.RoundingRadius = 9.999999!
        Me.Shape6.Top = 7.798032!
        Me.Shape6.Width = 0.1736111!
        '
        'Line49
        '
        Me.Line49.Height = 0.5511813!
        Me.Line49.Left = 6.302167!
        Me.Line49.LineWeight = 1!
        Me.InitializeComponentPart2
        Me.InitializeComponentPart3
        Me.InitializeComponentPart4
    End Sub
End Class
