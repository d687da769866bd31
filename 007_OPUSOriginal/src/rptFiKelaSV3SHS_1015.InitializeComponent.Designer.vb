Partial Public Class rptFiKelaSV3SHS_1015
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFiKelaSV3SHS_1015))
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
        Me.txtEmployer = New DataDynamics.ActiveReports.TextBox
        Me.lblKelaAcceptedForm = New DataDynamics.ActiveReports.Label
        Me.lblPageNumber = New DataDynamics.ActiveReports.Label
        Me.txtDentist2 = New DataDynamics.ActiveReports.TextBox
        Me.lblDivergent1 = New DataDynamics.ActiveReports.Label
        Me.txtVisitDate1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitDate2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitDate3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitTeeth1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitText1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitMeasure1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitPrice1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitCompensation1 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitTeeth2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitText2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitMeasure2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitPrice2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitCompensation2 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitTeeth3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitText3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitMeasure3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitPrice3 = New DataDynamics.ActiveReports.TextBox
        Me.txtVisitCompensation3 = New DataDynamics.ActiveReports.TextBox
        Me.Line155 = New DataDynamics.ActiveReports.Line
        Me.Line156 = New DataDynamics.ActiveReports.Line
        Me.Line157 = New DataDynamics.ActiveReports.Line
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
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.lblFillOnDirectCompensation = New DataDynamics.ActiveReports.Label
        Me.Code128ABarcode1 = New DataDynamics.ActiveReports.Barcode
        Me.lblDeductable = New DataDynamics.ActiveReports.Label
        Me.txtDeductable = New DataDynamics.ActiveReports.TextBox
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.SubReport1 = New DataDynamics.ActiveReports.SubReport
        CType(Me.txtMeasure4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMouthHygienist, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.lblPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDentist2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDivergent1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitDate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitDate3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitTeeth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitText1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitMeasure1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitPrice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitCompensation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitTeeth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitText2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitMeasure2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitPrice2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVisitCompensation2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.lblFillOnDirectCompensation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDeductable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDeductable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line152, Me.Shape10, Me.Shape11, Me.Shape9, Me.Line54, Me.Line15, Me.txtMeasure4, Me.txtText1, Me.lblMouthHygienist, Me.lblEntryDate, Me.lblOperation, Me.Line13, Me.lblKelaCode, Me.lblTeethTitle, Me.lblCost, Me.lblDeviantTime, Me.lblDivergent2, Me.lblDivergent3, Me.Line50, Me.Line52, Me.Line55, Me.lblOtherInfo, Me.lblSignature, Me.lblDentistSignature, Me.Line65, Me.imgDivergent2, Me.imgDivergent3, Me.imgDivergent1, Me.Line67, Me.lblSignature1, Me.txtDate1, Me.txtDate2, Me.txtDate3, Me.txtDate4, Me.txtDate5, Me.txtDate6, Me.txtDate7, Me.txtDate14, Me.txtDate8, Me.txtDate9, Me.txtDate10, Me.txtDate11, Me.txtDate12, Me.txtDate13, Me.txtDate15, Me.txtTeeth1, Me.txtMeasure1, Me.txtPrice1, Me.txtTeeth2, Me.txtText2, Me.txtMeasure2, Me.txtPrice2, Me.txtTeeth3, Me.txtText3, Me.txtMeasure3, Me.txtPrice3, Me.txtTeeth4, Me.txtText4, Me.txtPrice4, Me.txtTeeth5, Me.txtText5, Me.txtMeasure5, Me.txtPrice5, Me.txtTeeth6, Me.txtText6, Me.txtMeasure6, Me.txtPrice6, Me.txtTeeth7, Me.txtText7, Me.txtMeasure7, Me.txtPrice7, Me.txtTeeth8, Me.txtText8, Me.txtMeasure8, Me.txtPrice8, Me.txtTeeth9, Me.txtText9, Me.txtMeasure9, Me.txtPrice9, Me.txtTeeth10, Me.txtText10, Me.txtMeasure10, Me.txtPrice10, Me.txtTeeth11, Me.txtText11, Me.txtMeasure11, Me.txtPrice11, Me.txtTeeth12, Me.txtText12, Me.txtMeasure12, Me.txtPrice12, Me.txtTeeth13, Me.txtText13, Me.txtMeasure13, Me.txtPrice13, Me.txtTeeth14, Me.txtText14, Me.txtMeasure14, Me.txtPrice14, Me.txtTeeth15, Me.txtText15, Me.txtMeasure15, Me.txtPrice15, Me.Line80, Me.Line81, Me.Line83, Me.Line84, Me.Line85, Me.Line86, Me.Line87, Me.Line88, Me.Line89, Me.Line90, Me.Line91, Me.Line92, Me.Line93, Me.Line10, Me.Line16, Me.Line98, Me.Line14, Me.txtOtherInformation, Me.Line35, Me.txtEmployer, Me.lblKelaAcceptedForm, Me.lblPageNumber, Me.txtDentist2, Me.lblDivergent1, Me.txtVisitDate1, Me.txtVisitDate2, Me.txtVisitDate3, Me.txtVisitTeeth1, Me.txtVisitText1, Me.txtVisitMeasure1, Me.txtVisitPrice1, Me.txtVisitCompensation1, Me.txtVisitTeeth2, Me.txtVisitText2, Me.txtVisitMeasure2, Me.txtVisitPrice2, Me.txtVisitCompensation2, Me.txtVisitTeeth3, Me.txtVisitText3, Me.txtVisitMeasure3, Me.txtVisitPrice3, Me.txtVisitCompensation3, Me.Line155, Me.Line156, Me.Line157, Me.Line160, Me.Line161, Me.Line162, Me.picKELA, Me.picFPA, Me.lblPatientName, Me.txtName, Me.lblPersonalNumber, Me.txtPersNumber, Me.ShapePersNo, Me.Line2, Me.lblDentistID, Me.Line1, Me.lblCostsTotal, Me.txtTotalExpenses, Me.lblDentistName, Me.lblDecisionDate, Me.lblDecisionTimes, Me.txtDentistNumber, Me.txtDecisionDentistName, Me.txtDecisionDate, Me.txtTreatmentTimes, Me.Shape1, Me.lblFrontVeteran, Me.imgFrontVeteran, Me.txtTopHeader1, Me.txtTopHeader2, Me.Line4, Me.lblCompensation, Me.txtCompensation1, Me.txtCompensation2, Me.txtCompensation3, Me.txtCompensation4, Me.txtCompensation5, Me.txtCompensation6, Me.txtCompensation7, Me.txtCompensation8, Me.txtCompensation9, Me.txtCompensation10, Me.txtCompensation11, Me.txtCompensation12, Me.txtCompensation13, Me.txtCompensation14, Me.txtCompensation15, Me.Line5, Me.RefundTotalLabel, Me.txtSumCompensation, Me.Line6, Me.lblFillOnDirectCompensation, Me.Code128ABarcode1, Me.lblDeductable, Me.txtDeductable, Me.Line3, Me.Line7, Me.Line8, Me.SubReport1})
        Me.Detail.Height = 11.535!
        Me.Detail.Name = "Detail"
        '
        'Line152
        '
        Me.Line152.Height = 0.7542238!
        Me.Line152.Left = 6.705!
        Me.Line152.LineWeight = 1.0!
        Me.Line152.Name = "Line152"
        Me.Line152.Top = 8.116776!
        Me.Line152.Width = 0!
        Me.Line152.X1 = 6.705!
        Me.Line152.X2 = 6.705!
        Me.Line152.Y1 = 8.116776!
        Me.Line152.Y2 = 8.871!
        '
        'Shape10
        '
        Me.Shape10.Height = 0.1736111!
        Me.Shape10.Left = 2.537!
        Me.Shape10.Name = "Shape10"
        Me.Shape10.RoundingRadius = 9.999999!
        Me.Shape10.Top = 7.883!
        Me.Shape10.Width = 0.1736111!
        '
        'Shape11
        '
        Me.Shape11.Height = 0.1736111!
        Me.Shape11.Left = 0.95!
        Me.Shape11.Name = "Shape11"
        Me.Shape11.RoundingRadius = 9.999999!
        Me.Shape11.Top = 7.882474!
        Me.Shape11.Width = 0.1736111!
        '
        'Shape9
        '
        Me.Shape9.Height = 0.1736111!
        Me.Shape9.Left = 4.487!
        Me.Shape9.Name = "Shape9"
        Me.Shape9.RoundingRadius = 9.999999!
        Me.Shape9.Top = 7.883!
        Me.Shape9.Width = 0.1736111!
        '
        'Line54
        '
        Me.Line54.Height = 0.0002775192!
        Me.Line54.Left = 0.937!
        Me.Line54.LineWeight = 3.0!
        Me.Line54.Name = "Line54"
        Me.Line54.Top = 9.440722!
        Me.Line54.Width = 6.738!
        Me.Line54.X1 = 0.937!
        Me.Line54.X2 = 7.675!
        Me.Line54.Y1 = 9.440722!
        Me.Line54.Y2 = 9.441!
        '
        'Line15
        '
        Me.Line15.Height = 3.907584!
        Me.Line15.Left = 5.845!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 3.7!
        Me.Line15.Width = 0.004000187!
        Me.Line15.X1 = 5.849!
        Me.Line15.X2 = 5.845!
        Me.Line15.Y1 = 3.7!
        Me.Line15.Y2 = 7.607584!
        '
        'txtMeasure4
        '
        Me.txtMeasure4.CanGrow = False
        Me.txtMeasure4.Height = 0.1805556!
        Me.txtMeasure4.Left = 1.919!
        Me.txtMeasure4.Name = "txtMeasure4"
        Me.txtMeasure4.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure4.Text = Nothing
        Me.txtMeasure4.Top = 4.695!
        Me.txtMeasure4.Width = 0.7916667!
        '
        'txtText1
        '
        Me.txtText1.CanGrow = False
        Me.txtText1.Height = 0.1805556!
        Me.txtText1.Left = 2.78!
        Me.txtText1.Name = "txtText1"
        Me.txtText1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText1.Text = Nothing
        Me.txtText1.Top = 3.965222!
        Me.txtText1.Width = 2.434!
        '
        'lblMouthHygienist
        '
        Me.lblMouthHygienist.Height = 0.8570001!
        Me.lblMouthHygienist.HyperLink = Nothing
        Me.lblMouthHygienist.Left = 0.937!
        Me.lblMouthHygienist.Name = "lblMouthHygienist"
        Me.lblMouthHygienist.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblMouthHygienist.Text = "Suuhygienisti" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ja palvelujen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tuot" & _
            "taja"
        Me.lblMouthHygienist.Top = 9.441!
        Me.lblMouthHygienist.Width = 0.802!
        '
        'lblEntryDate
        '
        Me.lblEntryDate.Height = 0.1972222!
        Me.lblEntryDate.HyperLink = Nothing
        Me.lblEntryDate.Left = 0.9980001!
        Me.lblEntryDate.Name = "lblEntryDate"
        Me.lblEntryDate.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblEntryDate.Text = "Käyntipäivä"
        Me.lblEntryDate.Top = 3.705!
        Me.lblEntryDate.Width = 0.854!
        '
        'lblOperation
        '
        Me.lblOperation.Height = 0.1979167!
        Me.lblOperation.HyperLink = Nothing
        Me.lblOperation.Left = 2.78!
        Me.lblOperation.Name = "lblOperation"
        Me.lblOperation.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblOperation.Text = "Toimenpide"
        Me.lblOperation.Top = 3.705!
        Me.lblOperation.Width = 1.572917!
        '
        'Line13
        '
        Me.Line13.Height = 3.906584!
        Me.Line13.Left = 1.852!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 3.701!
        Me.Line13.Width = 0!
        Me.Line13.X1 = 1.852!
        Me.Line13.X2 = 1.852!
        Me.Line13.Y1 = 3.701!
        Me.Line13.Y2 = 7.607584!
        '
        'lblKelaCode
        '
        Me.lblKelaCode.Height = 0.1979167!
        Me.lblKelaCode.HyperLink = Nothing
        Me.lblKelaCode.Left = 1.919!
        Me.lblKelaCode.Name = "lblKelaCode"
        Me.lblKelaCode.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblKelaCode.Text = "Koodi"
        Me.lblKelaCode.Top = 3.705!
        Me.lblKelaCode.Width = 0.59375!
        '
        'lblTeethTitle
        '
        Me.lblTeethTitle.Height = 0.1875!
        Me.lblTeethTitle.HyperLink = Nothing
        Me.lblTeethTitle.Left = 5.321001!
        Me.lblTeethTitle.Name = "lblTeethTitle"
        Me.lblTeethTitle.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblTeethTitle.Text = "Hammas"
        Me.lblTeethTitle.Top = 3.705!
        Me.lblTeethTitle.Width = 0.4689999!
        '
        'lblCost
        '
        Me.lblCost.Height = 0.1979167!
        Me.lblCost.HyperLink = Nothing
        Me.lblCost.Left = 5.913001!
        Me.lblCost.Name = "lblCost"
        Me.lblCost.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblCost.Text = "Kustannus"
        Me.lblCost.Top = 3.705!
        Me.lblCost.Width = 0.7465278!
        '
        'lblDeviantTime
        '
        Me.lblDeviantTime.Height = 0.1550002!
        Me.lblDeviantTime.HyperLink = Nothing
        Me.lblDeviantTime.Left = 0.9450001!
        Me.lblDeviantTime.Name = "lblDeviantTime"
        Me.lblDeviantTime.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblDeviantTime.Text = "Poikkeava käyntiaika"
        Me.lblDeviantTime.Top = 7.659!
        Me.lblDeviantTime.Width = 1.614!
        '
        'lblDivergent2
        '
        Me.lblDivergent2.Height = 0.2777778!
        Me.lblDivergent2.HyperLink = Nothing
        Me.lblDivergent2.Left = 2.745!
        Me.lblDivergent2.Name = "lblDivergent2"
        Me.lblDivergent2.Style = "font-size: 8.5pt; vertical-align: bottom; ddo-char-set: 0"
        Me.lblDivergent2.Text = "Lauantaina tai pyhäpäivän aattona klo 18 jälkeen"
        Me.lblDivergent2.Top = 7.838!
        Me.lblDivergent2.Width = 1.626886!
        '
        'lblDivergent3
        '
        Me.lblDivergent3.Height = 0.2152778!
        Me.lblDivergent3.HyperLink = Nothing
        Me.lblDivergent3.Left = 4.713!
        Me.lblDivergent3.Name = "lblDivergent3"
        Me.lblDivergent3.Style = "font-size: 8.5pt; vertical-align: bottom; ddo-char-set: 0"
        Me.lblDivergent3.Text = "Sunnuntaina tai muuna pyhäpäivänä"
        Me.lblDivergent3.Top = 7.842001!
        Me.lblDivergent3.Width = 2.34375!
        '
        'Line50
        '
        Me.Line50.Height = 0.0!
        Me.Line50.Left = 0.2450001!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 9.055861!
        Me.Line50.Width = 0!
        Me.Line50.X1 = 0.2450001!
        Me.Line50.X2 = 0.2450001!
        Me.Line50.Y1 = 9.055861!
        Me.Line50.Y2 = 9.055861!
        '
        'Line52
        '
        Me.Line52.Height = 0.0!
        Me.Line52.Left = 0.937!
        Me.Line52.LineWeight = 3.0!
        Me.Line52.Name = "Line52"
        Me.Line52.Top = 8.871002!
        Me.Line52.Width = 6.738!
        Me.Line52.X1 = 0.937!
        Me.Line52.X2 = 7.675!
        Me.Line52.Y1 = 8.871002!
        Me.Line52.Y2 = 8.871002!
        '
        'Line55
        '
        Me.Line55.Height = 0.0!
        Me.Line55.Left = 0.9370004!
        Me.Line55.LineWeight = 3.0!
        Me.Line55.Name = "Line55"
        Me.Line55.Top = 10.943!
        Me.Line55.Width = 6.728!
        Me.Line55.X1 = 0.9370004!
        Me.Line55.X2 = 7.665!
        Me.Line55.Y1 = 10.943!
        Me.Line55.Y2 = 10.943!
        '
        'lblOtherInfo
        '
        Me.lblOtherInfo.Height = 0.5589988!
        Me.lblOtherInfo.HyperLink = Nothing
        Me.lblOtherInfo.Left = 0.937!
        Me.lblOtherInfo.Name = "lblOtherInfo"
        Me.lblOtherInfo.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblOtherInfo.Text = "Lisätietoja"
        Me.lblOtherInfo.Top = 8.882002!
        Me.lblOtherInfo.Width = 0.8010001!
        '
        'lblSignature
        '
        Me.lblSignature.Height = 0.6450002!
        Me.lblSignature.HyperLink = Nothing
        Me.lblSignature.Left = 0.937!
        Me.lblSignature.Name = "lblSignature"
        Me.lblSignature.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
        Me.lblSignature.Text = "Allekirjoitus"
        Me.lblSignature.Top = 10.298!
        Me.lblSignature.Width = 0.802!
        '
        'lblDentistSignature
        '
        Me.lblDentistSignature.Height = 0.2604167!
        Me.lblDentistSignature.HyperLink = Nothing
        Me.lblDentistSignature.Left = 1.787!
        Me.lblDentistSignature.Name = "lblDentistSignature"
        Me.lblDentistSignature.Style = "font-size: 8pt"
        Me.lblDentistSignature.Text = "Paikka ja aika. Suuhygienistin allekirjoitus tai palvelujen tuottajan edustajan al" & _
            "lekirjoitus ja nimen selvennys"
        Me.lblDentistSignature.Top = 10.298!
        Me.lblDentistSignature.Width = 5.791!
        '
        'Line65
        '
        Me.Line65.Height = 0.0!
        Me.Line65.Left = 0.9450001!
        Me.Line65.LineWeight = 3.0!
        Me.Line65.Name = "Line65"
        Me.Line65.Top = 10.298!
        Me.Line65.Width = 6.73!
        Me.Line65.X1 = 0.9450001!
        Me.Line65.X2 = 7.675!
        Me.Line65.Y1 = 10.298!
        Me.Line65.Y2 = 10.298!
        '
        'imgDivergent2
        '
        Me.imgDivergent2.Height = 0.1736111!
        Me.imgDivergent2.HyperLink = Nothing
        Me.imgDivergent2.ImageData = CType(resources.GetObject("imgDivergent2.ImageData"), System.IO.Stream)
        Me.imgDivergent2.Left = 2.537!
        Me.imgDivergent2.LineColor = System.Drawing.Color.Black
        Me.imgDivergent2.LineWeight = 1.0!
        Me.imgDivergent2.Name = "imgDivergent2"
        Me.imgDivergent2.Top = 7.883!
        Me.imgDivergent2.Visible = False
        Me.imgDivergent2.Width = 0.1736111!
        '
        'imgDivergent3
        '
        Me.imgDivergent3.Height = 0.1736111!
        Me.imgDivergent3.HyperLink = Nothing
        Me.imgDivergent3.ImageData = CType(resources.GetObject("imgDivergent3.ImageData"), System.IO.Stream)
        Me.imgDivergent3.Left = 4.487!
        Me.imgDivergent3.LineColor = System.Drawing.Color.Black
        Me.imgDivergent3.LineWeight = 1.0!
        Me.imgDivergent3.Name = "imgDivergent3"
        Me.imgDivergent3.Top = 7.883!
        Me.imgDivergent3.Visible = False
        Me.imgDivergent3.Width = 0.1736111!
        '
        'imgDivergent1
        '
        Me.imgDivergent1.Height = 0.1736111!
        Me.imgDivergent1.HyperLink = Nothing
        Me.imgDivergent1.ImageData = CType(resources.GetObject("imgDivergent1.ImageData"), System.IO.Stream)
        Me.imgDivergent1.Left = 0.946!
        Me.imgDivergent1.LineColor = System.Drawing.Color.Black
        Me.imgDivergent1.LineWeight = 1.0!
        Me.imgDivergent1.Name = "imgDivergent1"
        Me.imgDivergent1.Top = 7.883473!
        Me.imgDivergent1.Visible = False
        Me.imgDivergent1.Width = 0.1736111!
        '
        'Line67
        '
        Me.Line67.Height = 0.0!
        Me.Line67.Left = 0.9450001!
        Me.Line67.LineWeight = 3.0!
        Me.Line67.Name = "Line67"
        Me.Line67.Top = 3.705!
        Me.Line67.Width = 6.730555!
        Me.Line67.X1 = 0.9450001!
        Me.Line67.X2 = 7.675555!
        Me.Line67.Y1 = 3.705!
        Me.Line67.Y2 = 3.705!
        '
        'lblSignature1
        '
        Me.lblSignature1.Height = 0.4720004!
        Me.lblSignature1.HyperLink = Nothing
        Me.lblSignature1.Left = 1.787!
        Me.lblSignature1.Name = "lblSignature1"
        Me.lblSignature1.Style = "font-size: 8pt"
        Me.lblSignature1.Text = "Suuhygienistin nimi ja rekisteröintinumero; palvelujen tuottajan nimi tai leima, p" & _
            "uhelinnumero"
        Me.lblSignature1.Top = 9.441!
        Me.lblSignature1.Width = 3.993001!
        '
        'txtDate1
        '
        Me.txtDate1.CanGrow = False
        Me.txtDate1.Height = 0.1805556!
        Me.txtDate1.Left = 0.9979445!
        Me.txtDate1.Name = "txtDate1"
        Me.txtDate1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate1.Text = Nothing
        Me.txtDate1.Top = 3.965609!
        Me.txtDate1.Width = 0.6875!
        '
        'txtDate2
        '
        Me.txtDate2.CanGrow = False
        Me.txtDate2.Height = 0.1805556!
        Me.txtDate2.Left = 0.9979445!
        Me.txtDate2.Name = "txtDate2"
        Me.txtDate2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate2.Text = Nothing
        Me.txtDate2.Top = 4.208667!
        Me.txtDate2.Width = 0.6875!
        '
        'txtDate3
        '
        Me.txtDate3.CanGrow = False
        Me.txtDate3.Height = 0.1805556!
        Me.txtDate3.Left = 0.9979445!
        Me.txtDate3.Name = "txtDate3"
        Me.txtDate3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate3.Text = Nothing
        Me.txtDate3.Top = 4.451723!
        Me.txtDate3.Width = 0.6875!
        '
        'txtDate4
        '
        Me.txtDate4.CanGrow = False
        Me.txtDate4.Height = 0.1805556!
        Me.txtDate4.Left = 0.9979445!
        Me.txtDate4.Name = "txtDate4"
        Me.txtDate4.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate4.Text = Nothing
        Me.txtDate4.Top = 4.694777!
        Me.txtDate4.Width = 0.6875!
        '
        'txtDate5
        '
        Me.txtDate5.CanGrow = False
        Me.txtDate5.Height = 0.1805556!
        Me.txtDate5.Left = 0.9979445!
        Me.txtDate5.Name = "txtDate5"
        Me.txtDate5.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate5.Text = Nothing
        Me.txtDate5.Top = 4.937833!
        Me.txtDate5.Width = 0.6875!
        '
        'txtDate6
        '
        Me.txtDate6.CanGrow = False
        Me.txtDate6.Height = 0.1805556!
        Me.txtDate6.Left = 0.9979445!
        Me.txtDate6.Name = "txtDate6"
        Me.txtDate6.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate6.Text = Nothing
        Me.txtDate6.Top = 5.18089!
        Me.txtDate6.Width = 0.6875!
        '
        'txtDate7
        '
        Me.txtDate7.CanGrow = False
        Me.txtDate7.Height = 0.1805556!
        Me.txtDate7.Left = 0.9979445!
        Me.txtDate7.Name = "txtDate7"
        Me.txtDate7.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate7.Text = Nothing
        Me.txtDate7.Top = 5.423943!
        Me.txtDate7.Width = 0.6875!
        '
        'txtDate14
        '
        Me.txtDate14.CanGrow = False
        Me.txtDate14.Height = 0.1805556!
        Me.txtDate14.Left = 0.9979445!
        Me.txtDate14.Name = "txtDate14"
        Me.txtDate14.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate14.Text = Nothing
        Me.txtDate14.Top = 7.125333!
        Me.txtDate14.Width = 0.6875!
        '
        'txtDate8
        '
        Me.txtDate8.CanGrow = False
        Me.txtDate8.Height = 0.1805556!
        Me.txtDate8.Left = 0.9979445!
        Me.txtDate8.Name = "txtDate8"
        Me.txtDate8.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate8.Text = Nothing
        Me.txtDate8.Top = 5.667!
        Me.txtDate8.Width = 0.6875!
        '
        'txtDate9
        '
        Me.txtDate9.CanGrow = False
        Me.txtDate9.Height = 0.1805556!
        Me.txtDate9.Left = 0.9979445!
        Me.txtDate9.Name = "txtDate9"
        Me.txtDate9.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate9.Text = Nothing
        Me.txtDate9.Top = 5.910056!
        Me.txtDate9.Width = 0.6875!
        '
        'txtDate10
        '
        Me.txtDate10.CanGrow = False
        Me.txtDate10.Height = 0.1805556!
        Me.txtDate10.Left = 0.9979445!
        Me.txtDate10.Name = "txtDate10"
        Me.txtDate10.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate10.Text = Nothing
        Me.txtDate10.Top = 6.15311!
        Me.txtDate10.Width = 0.6875!
        '
        'txtDate11
        '
        Me.txtDate11.CanGrow = False
        Me.txtDate11.Height = 0.1805556!
        Me.txtDate11.Left = 0.9979445!
        Me.txtDate11.Name = "txtDate11"
        Me.txtDate11.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate11.Text = Nothing
        Me.txtDate11.Top = 6.396167!
        Me.txtDate11.Width = 0.6875!
        '
        'txtDate12
        '
        Me.txtDate12.CanGrow = False
        Me.txtDate12.Height = 0.1805556!
        Me.txtDate12.Left = 0.9979445!
        Me.txtDate12.Name = "txtDate12"
        Me.txtDate12.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate12.Text = Nothing
        Me.txtDate12.Top = 6.639223!
        Me.txtDate12.Width = 0.6875!
        '
        'txtDate13
        '
        Me.txtDate13.CanGrow = False
        Me.txtDate13.Height = 0.1805556!
        Me.txtDate13.Left = 0.9979445!
        Me.txtDate13.Name = "txtDate13"
        Me.txtDate13.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate13.Text = Nothing
        Me.txtDate13.Top = 6.882277!
        Me.txtDate13.Width = 0.6875!
        '
        'txtDate15
        '
        Me.txtDate15.CanGrow = False
        Me.txtDate15.Height = 0.1805556!
        Me.txtDate15.Left = 0.9979445!
        Me.txtDate15.Name = "txtDate15"
        Me.txtDate15.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtDate15.Text = Nothing
        Me.txtDate15.Top = 7.36839!
        Me.txtDate15.Width = 0.6875!
        '
        'txtTeeth1
        '
        Me.txtTeeth1.CanGrow = False
        Me.txtTeeth1.Height = 0.1875!
        Me.txtTeeth1.Left = 5.321001!
        Me.txtTeeth1.Name = "txtTeeth1"
        Me.txtTeeth1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth1.Text = Nothing
        Me.txtTeeth1.Top = 3.979!
        Me.txtTeeth1.Width = 0.4689999!
        '
        'txtMeasure1
        '
        Me.txtMeasure1.CanGrow = False
        Me.txtMeasure1.Height = 0.1805556!
        Me.txtMeasure1.Left = 1.919!
        Me.txtMeasure1.Name = "txtMeasure1"
        Me.txtMeasure1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure1.Text = Nothing
        Me.txtMeasure1.Top = 3.966!
        Me.txtMeasure1.Width = 0.7916667!
        '
        'txtPrice1
        '
        Me.txtPrice1.CanGrow = False
        Me.txtPrice1.Height = 0.1805556!
        Me.txtPrice1.Left = 5.913001!
        Me.txtPrice1.Name = "txtPrice1"
        Me.txtPrice1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice1.Text = Nothing
        Me.txtPrice1.Top = 3.965333!
        Me.txtPrice1.Width = 0.7465278!
        '
        'txtTeeth2
        '
        Me.txtTeeth2.CanGrow = False
        Me.txtTeeth2.Height = 0.1875!
        Me.txtTeeth2.Left = 5.321001!
        Me.txtTeeth2.Name = "txtTeeth2"
        Me.txtTeeth2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth2.Text = Nothing
        Me.txtTeeth2.Top = 4.207999!
        Me.txtTeeth2.Width = 0.4689999!
        '
        'txtText2
        '
        Me.txtText2.CanGrow = False
        Me.txtText2.Height = 0.1805556!
        Me.txtText2.Left = 2.78!
        Me.txtText2.Name = "txtText2"
        Me.txtText2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText2.Text = Nothing
        Me.txtText2.Top = 4.20828!
        Me.txtText2.Width = 2.434!
        '
        'txtMeasure2
        '
        Me.txtMeasure2.CanGrow = False
        Me.txtMeasure2.Height = 0.1805556!
        Me.txtMeasure2.Left = 1.919!
        Me.txtMeasure2.Name = "txtMeasure2"
        Me.txtMeasure2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure2.Text = Nothing
        Me.txtMeasure2.Top = 4.209!
        Me.txtMeasure2.Width = 0.7916667!
        '
        'txtPrice2
        '
        Me.txtPrice2.CanGrow = False
        Me.txtPrice2.Height = 0.1805556!
        Me.txtPrice2.Left = 5.913001!
        Me.txtPrice2.Name = "txtPrice2"
        Me.txtPrice2.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice2.Text = Nothing
        Me.txtPrice2.Top = 4.208388!
        Me.txtPrice2.Width = 0.7465278!
        '
        'txtTeeth3
        '
        Me.txtTeeth3.CanGrow = False
        Me.txtTeeth3.Height = 0.181!
        Me.txtTeeth3.Left = 5.321001!
        Me.txtTeeth3.Name = "txtTeeth3"
        Me.txtTeeth3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth3.Text = Nothing
        Me.txtTeeth3.Top = 4.450998!
        Me.txtTeeth3.Width = 0.4689999!
        '
        'txtText3
        '
        Me.txtText3.CanGrow = False
        Me.txtText3.Height = 0.1805556!
        Me.txtText3.Left = 2.78!
        Me.txtText3.Name = "txtText3"
        Me.txtText3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText3.Text = Nothing
        Me.txtText3.Top = 4.451335!
        Me.txtText3.Width = 2.434!
        '
        'txtMeasure3
        '
        Me.txtMeasure3.CanGrow = False
        Me.txtMeasure3.Height = 0.1805556!
        Me.txtMeasure3.Left = 1.919!
        Me.txtMeasure3.Name = "txtMeasure3"
        Me.txtMeasure3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure3.Text = Nothing
        Me.txtMeasure3.Top = 4.452!
        Me.txtMeasure3.Width = 0.7916667!
        '
        'txtPrice3
        '
        Me.txtPrice3.CanGrow = False
        Me.txtPrice3.Height = 0.1805556!
        Me.txtPrice3.Left = 5.913001!
        Me.txtPrice3.Name = "txtPrice3"
        Me.txtPrice3.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice3.Text = Nothing
        Me.txtPrice3.Top = 4.451444!
        Me.txtPrice3.Width = 0.7465278!
        '
        'txtTeeth4
        '
        Me.txtTeeth4.CanGrow = False
        Me.txtTeeth4.Height = 0.181!
        Me.txtTeeth4.Left = 5.321001!
        Me.txtTeeth4.Name = "txtTeeth4"
        Me.txtTeeth4.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth4.Text = Nothing
        Me.txtTeeth4.Top = 4.693998!
        Me.txtTeeth4.Width = 0.4689999!
        '
        'txtText4
        '
        Me.txtText4.CanGrow = False
        Me.txtText4.Height = 0.1805556!
        Me.txtText4.Left = 2.78!
        Me.txtText4.Name = "txtText4"
        Me.txtText4.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText4.Text = Nothing
        Me.txtText4.Top = 4.69439!
        Me.txtText4.Width = 2.434!
        '
        'txtPrice4
        '
        Me.txtPrice4.CanGrow = False
        Me.txtPrice4.Height = 0.1805556!
        Me.txtPrice4.Left = 5.913001!
        Me.txtPrice4.Name = "txtPrice4"
        Me.txtPrice4.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice4.Text = Nothing
        Me.txtPrice4.Top = 4.694501!
        Me.txtPrice4.Width = 0.7465278!
        '
        'txtTeeth5
        '
        Me.txtTeeth5.CanGrow = False
        Me.txtTeeth5.Height = 0.1800001!
        Me.txtTeeth5.Left = 5.321001!
        Me.txtTeeth5.Name = "txtTeeth5"
        Me.txtTeeth5.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth5.Text = Nothing
        Me.txtTeeth5.Top = 4.937999!
        Me.txtTeeth5.Width = 0.4689999!
        '
        'txtText5
        '
        Me.txtText5.CanGrow = False
        Me.txtText5.Height = 0.1805556!
        Me.txtText5.Left = 2.78!
        Me.txtText5.Name = "txtText5"
        Me.txtText5.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText5.Text = Nothing
        Me.txtText5.Top = 4.937446!
        Me.txtText5.Width = 2.434!
        '
        'txtMeasure5
        '
        Me.txtMeasure5.CanGrow = False
        Me.txtMeasure5.Height = 0.1805556!
        Me.txtMeasure5.Left = 1.919!
        Me.txtMeasure5.Name = "txtMeasure5"
        Me.txtMeasure5.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure5.Text = Nothing
        Me.txtMeasure5.Top = 4.938!
        Me.txtMeasure5.Width = 0.7916667!
        '
        'txtPrice5
        '
        Me.txtPrice5.CanGrow = False
        Me.txtPrice5.Height = 0.1805556!
        Me.txtPrice5.Left = 5.913001!
        Me.txtPrice5.Name = "txtPrice5"
        Me.txtPrice5.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice5.Text = Nothing
        Me.txtPrice5.Top = 4.937553!
        Me.txtPrice5.Width = 0.7465278!
        '
        'txtTeeth6
        '
        Me.txtTeeth6.CanGrow = False
        Me.txtTeeth6.Height = 0.181!
        Me.txtTeeth6.Left = 5.321001!
        Me.txtTeeth6.Name = "txtTeeth6"
        Me.txtTeeth6.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth6.Text = Nothing
        Me.txtTeeth6.Top = 5.179998!
        Me.txtTeeth6.Width = 0.4689999!
        '
        'txtText6
        '
        Me.txtText6.CanGrow = False
        Me.txtText6.Height = 0.1805556!
        Me.txtText6.Left = 2.78!
        Me.txtText6.Name = "txtText6"
        Me.txtText6.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText6.Text = Nothing
        Me.txtText6.Top = 5.180502!
        Me.txtText6.Width = 2.434!
        '
        'txtMeasure6
        '
        Me.txtMeasure6.CanGrow = False
        Me.txtMeasure6.Height = 0.1805556!
        Me.txtMeasure6.Left = 1.919!
        Me.txtMeasure6.Name = "txtMeasure6"
        Me.txtMeasure6.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure6.Text = Nothing
        Me.txtMeasure6.Top = 5.181!
        Me.txtMeasure6.Width = 0.7916667!
        '
        'txtPrice6
        '
        Me.txtPrice6.CanGrow = False
        Me.txtPrice6.Height = 0.1805556!
        Me.txtPrice6.Left = 5.913001!
        Me.txtPrice6.Name = "txtPrice6"
        Me.txtPrice6.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice6.Text = Nothing
        Me.txtPrice6.Top = 5.180611!
        Me.txtPrice6.Width = 0.7465278!
        '
        'txtTeeth7
        '
        Me.txtTeeth7.CanGrow = False
        Me.txtTeeth7.Height = 0.1875!
        Me.txtTeeth7.Left = 5.321001!
        Me.txtTeeth7.Name = "txtTeeth7"
        Me.txtTeeth7.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth7.Text = Nothing
        Me.txtTeeth7.Top = 5.416502!
        Me.txtTeeth7.Width = 0.4689999!
        '
        'txtText7
        '
        Me.txtText7.CanGrow = False
        Me.txtText7.Height = 0.1805556!
        Me.txtText7.Left = 2.78!
        Me.txtText7.Name = "txtText7"
        Me.txtText7.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText7.Text = Nothing
        Me.txtText7.Top = 5.423556!
        Me.txtText7.Width = 2.434!
        '
        'txtMeasure7
        '
        Me.txtMeasure7.CanGrow = False
        Me.txtMeasure7.Height = 0.1805556!
        Me.txtMeasure7.Left = 1.919!
        Me.txtMeasure7.Name = "txtMeasure7"
        Me.txtMeasure7.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure7.Text = Nothing
        Me.txtMeasure7.Top = 5.424!
        Me.txtMeasure7.Width = 0.7916667!
        '
        'txtPrice7
        '
        Me.txtPrice7.CanGrow = False
        Me.txtPrice7.Height = 0.1805556!
        Me.txtPrice7.Left = 5.913001!
        Me.txtPrice7.Name = "txtPrice7"
        Me.txtPrice7.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice7.Text = Nothing
        Me.txtPrice7.Top = 5.423667!
        Me.txtPrice7.Width = 0.7465278!
        '
        'txtTeeth8
        '
        Me.txtTeeth8.CanGrow = False
        Me.txtTeeth8.Height = 0.1809998!
        Me.txtTeeth8.Left = 5.321001!
        Me.txtTeeth8.Name = "txtTeeth8"
        Me.txtTeeth8.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth8.Text = Nothing
        Me.txtTeeth8.Top = 5.665999!
        Me.txtTeeth8.Width = 0.4689999!
        '
        'txtText8
        '
        Me.txtText8.CanGrow = False
        Me.txtText8.Height = 0.1805556!
        Me.txtText8.Left = 2.78!
        Me.txtText8.Name = "txtText8"
        Me.txtText8.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText8.Text = Nothing
        Me.txtText8.Top = 5.666613!
        Me.txtText8.Width = 2.434!
        '
        'txtMeasure8
        '
        Me.txtMeasure8.CanGrow = False
        Me.txtMeasure8.Height = 0.1805556!
        Me.txtMeasure8.Left = 1.919!
        Me.txtMeasure8.Name = "txtMeasure8"
        Me.txtMeasure8.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure8.Text = Nothing
        Me.txtMeasure8.Top = 5.667!
        Me.txtMeasure8.Width = 0.7916667!
        '
        'txtPrice8
        '
        Me.txtPrice8.CanGrow = False
        Me.txtPrice8.Height = 0.1805556!
        Me.txtPrice8.Left = 5.913001!
        Me.txtPrice8.Name = "txtPrice8"
        Me.txtPrice8.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice8.Text = Nothing
        Me.txtPrice8.Top = 5.666721!
        Me.txtPrice8.Width = 0.7465278!
        '
        'txtTeeth9
        '
        Me.txtTeeth9.CanGrow = False
        Me.txtTeeth9.Height = 0.1799998!
        Me.txtTeeth9.Left = 5.321001!
        Me.txtTeeth9.Name = "txtTeeth9"
        Me.txtTeeth9.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth9.Text = Nothing
        Me.txtTeeth9.Top = 5.909999!
        Me.txtTeeth9.Width = 0.4689999!
        '
        'txtText9
        '
        Me.txtText9.CanGrow = False
        Me.txtText9.Height = 0.1805556!
        Me.txtText9.Left = 2.78!
        Me.txtText9.Name = "txtText9"
        Me.txtText9.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText9.Text = Nothing
        Me.txtText9.Top = 5.909668!
        Me.txtText9.Width = 2.434!
        '
        'txtMeasure9
        '
        Me.txtMeasure9.CanGrow = False
        Me.txtMeasure9.Height = 0.1805556!
        Me.txtMeasure9.Left = 1.919!
        Me.txtMeasure9.Name = "txtMeasure9"
        Me.txtMeasure9.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure9.Text = Nothing
        Me.txtMeasure9.Top = 5.91!
        Me.txtMeasure9.Width = 0.7916667!
        '
        'txtPrice9
        '
        Me.txtPrice9.CanGrow = False
        Me.txtPrice9.Height = 0.1805556!
        Me.txtPrice9.Left = 5.913001!
        Me.txtPrice9.Name = "txtPrice9"
        Me.txtPrice9.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice9.Text = Nothing
        Me.txtPrice9.Top = 5.909777!
        Me.txtPrice9.Width = 0.7465278!
        '
        'txtTeeth10
        '
        Me.txtTeeth10.CanGrow = False
        Me.txtTeeth10.Height = 0.1799998!
        Me.txtTeeth10.Left = 5.321001!
        Me.txtTeeth10.Name = "txtTeeth10"
        Me.txtTeeth10.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth10.Text = Nothing
        Me.txtTeeth10.Top = 6.152999!
        Me.txtTeeth10.Width = 0.4689999!
        '
        'txtText10
        '
        Me.txtText10.CanGrow = False
        Me.txtText10.Height = 0.1805556!
        Me.txtText10.Left = 2.78!
        Me.txtText10.Name = "txtText10"
        Me.txtText10.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText10.Text = Nothing
        Me.txtText10.Top = 6.152723!
        Me.txtText10.Width = 2.434!
        '
        'txtMeasure10
        '
        Me.txtMeasure10.CanGrow = False
        Me.txtMeasure10.Height = 0.1805556!
        Me.txtMeasure10.Left = 1.919!
        Me.txtMeasure10.Name = "txtMeasure10"
        Me.txtMeasure10.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure10.Text = Nothing
        Me.txtMeasure10.Top = 6.153!
        Me.txtMeasure10.Width = 0.7916667!
        '
        'txtPrice10
        '
        Me.txtPrice10.CanGrow = False
        Me.txtPrice10.Height = 0.1805556!
        Me.txtPrice10.Left = 5.913001!
        Me.txtPrice10.Name = "txtPrice10"
        Me.txtPrice10.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice10.Text = Nothing
        Me.txtPrice10.Top = 6.152834!
        Me.txtPrice10.Width = 0.7465278!
        '
        'txtTeeth11
        '
        Me.txtTeeth11.CanGrow = False
        Me.txtTeeth11.Height = 0.1799998!
        Me.txtTeeth11.Left = 5.321001!
        Me.txtTeeth11.Name = "txtTeeth11"
        Me.txtTeeth11.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth11.Text = Nothing
        Me.txtTeeth11.Top = 6.396!
        Me.txtTeeth11.Width = 0.4689999!
        '
        'txtText11
        '
        Me.txtText11.CanGrow = False
        Me.txtText11.Height = 0.1805556!
        Me.txtText11.Left = 2.78!
        Me.txtText11.Name = "txtText11"
        Me.txtText11.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText11.Text = Nothing
        Me.txtText11.Top = 6.39578!
        Me.txtText11.Width = 2.434!
        '
        'txtMeasure11
        '
        Me.txtMeasure11.CanGrow = False
        Me.txtMeasure11.Height = 0.1805556!
        Me.txtMeasure11.Left = 1.919!
        Me.txtMeasure11.Name = "txtMeasure11"
        Me.txtMeasure11.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure11.Text = Nothing
        Me.txtMeasure11.Top = 6.396!
        Me.txtMeasure11.Width = 0.7916667!
        '
        'txtPrice11
        '
        Me.txtPrice11.CanGrow = False
        Me.txtPrice11.Height = 0.1805556!
        Me.txtPrice11.Left = 5.913001!
        Me.txtPrice11.Name = "txtPrice11"
        Me.txtPrice11.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice11.Text = Nothing
        Me.txtPrice11.Top = 6.395888!
        Me.txtPrice11.Width = 0.7465278!
        '
        'txtTeeth12
        '
        Me.txtTeeth12.CanGrow = False
        Me.txtTeeth12.Height = 0.1799998!
        Me.txtTeeth12.Left = 5.321001!
        Me.txtTeeth12.Name = "txtTeeth12"
        Me.txtTeeth12.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth12.Text = Nothing
        Me.txtTeeth12.Top = 6.639!
        Me.txtTeeth12.Width = 0.4689999!
        '
        'txtText12
        '
        Me.txtText12.CanGrow = False
        Me.txtText12.Height = 0.1805556!
        Me.txtText12.Left = 2.78!
        Me.txtText12.Name = "txtText12"
        Me.txtText12.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText12.Text = Nothing
        Me.txtText12.Top = 6.638835!
        Me.txtText12.Width = 2.434!
        '
        'txtMeasure12
        '
        Me.txtMeasure12.CanGrow = False
        Me.txtMeasure12.Height = 0.1805556!
        Me.txtMeasure12.Left = 1.919!
        Me.txtMeasure12.Name = "txtMeasure12"
        Me.txtMeasure12.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure12.Text = Nothing
        Me.txtMeasure12.Top = 6.639!
        Me.txtMeasure12.Width = 0.7916667!
        '
        'txtPrice12
        '
        Me.txtPrice12.CanGrow = False
        Me.txtPrice12.Height = 0.1805556!
        Me.txtPrice12.Left = 5.913001!
        Me.txtPrice12.Name = "txtPrice12"
        Me.txtPrice12.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice12.Text = Nothing
        Me.txtPrice12.Top = 6.638944!
        Me.txtPrice12.Width = 0.7465278!
        '
        'txtTeeth13
        '
        Me.txtTeeth13.CanGrow = False
        Me.txtTeeth13.Height = 0.1809998!
        Me.txtTeeth13.Left = 5.325!
        Me.txtTeeth13.Name = "txtTeeth13"
        Me.txtTeeth13.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth13.Text = Nothing
        Me.txtTeeth13.Top = 6.882001!
        Me.txtTeeth13.Width = 0.4649997!
        '
        'txtText13
        '
        Me.txtText13.CanGrow = False
        Me.txtText13.Height = 0.1805556!
        Me.txtText13.Left = 2.78!
        Me.txtText13.Name = "txtText13"
        Me.txtText13.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText13.Text = Nothing
        Me.txtText13.Top = 6.88189!
        Me.txtText13.Width = 2.434!
        '
        'txtMeasure13
        '
        Me.txtMeasure13.CanGrow = False
        Me.txtMeasure13.Height = 0.1805556!
        Me.txtMeasure13.Left = 1.919!
        Me.txtMeasure13.Name = "txtMeasure13"
        Me.txtMeasure13.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure13.Text = Nothing
        Me.txtMeasure13.Top = 6.882!
        Me.txtMeasure13.Width = 0.7916667!
        '
        'txtPrice13
        '
        Me.txtPrice13.CanGrow = False
        Me.txtPrice13.Height = 0.1805556!
        Me.txtPrice13.Left = 5.913001!
        Me.txtPrice13.Name = "txtPrice13"
        Me.txtPrice13.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice13.Text = Nothing
        Me.txtPrice13.Top = 6.882001!
        Me.txtPrice13.Width = 0.7465278!
        '
        'txtTeeth14
        '
        Me.txtTeeth14.CanGrow = False
        Me.txtTeeth14.Height = 0.1809998!
        Me.txtTeeth14.Left = 5.325!
        Me.txtTeeth14.Name = "txtTeeth14"
        Me.txtTeeth14.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth14.Text = Nothing
        Me.txtTeeth14.Top = 7.125001!
        Me.txtTeeth14.Width = 0.4649997!
        '
        'txtText14
        '
        Me.txtText14.CanGrow = False
        Me.txtText14.Height = 0.1805556!
        Me.txtText14.Left = 2.78!
        Me.txtText14.Name = "txtText14"
        Me.txtText14.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText14.Text = Nothing
        Me.txtText14.Top = 7.124946!
        Me.txtText14.Width = 2.434!
        '
        'txtMeasure14
        '
        Me.txtMeasure14.CanGrow = False
        Me.txtMeasure14.Height = 0.1805556!
        Me.txtMeasure14.Left = 1.919!
        Me.txtMeasure14.Name = "txtMeasure14"
        Me.txtMeasure14.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure14.Text = Nothing
        Me.txtMeasure14.Top = 7.125!
        Me.txtMeasure14.Width = 0.7916667!
        '
        'txtPrice14
        '
        Me.txtPrice14.CanGrow = False
        Me.txtPrice14.Height = 0.1805556!
        Me.txtPrice14.Left = 5.913001!
        Me.txtPrice14.Name = "txtPrice14"
        Me.txtPrice14.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice14.Text = Nothing
        Me.txtPrice14.Top = 7.125054!
        Me.txtPrice14.Width = 0.7465278!
        '
        'txtTeeth15
        '
        Me.txtTeeth15.CanGrow = False
        Me.txtTeeth15.Height = 0.1809998!
        Me.txtTeeth15.Left = 5.321001!
        Me.txtTeeth15.Name = "txtTeeth15"
        Me.txtTeeth15.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtTeeth15.Text = Nothing
        Me.txtTeeth15.Top = 7.368001!
        Me.txtTeeth15.Width = 0.4689999!
        '
        'txtText15
        '
        Me.txtText15.CanGrow = False
        Me.txtText15.Height = 0.1805556!
        Me.txtText15.Left = 2.78!
        Me.txtText15.Name = "txtText15"
        Me.txtText15.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtText15.Text = Nothing
        Me.txtText15.Top = 7.368002!
        Me.txtText15.Width = 2.434!
        '
        'txtMeasure15
        '
        Me.txtMeasure15.CanGrow = False
        Me.txtMeasure15.Height = 0.1805556!
        Me.txtMeasure15.Left = 1.919!
        Me.txtMeasure15.Name = "txtMeasure15"
        Me.txtMeasure15.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtMeasure15.Text = Nothing
        Me.txtMeasure15.Top = 7.368001!
        Me.txtMeasure15.Width = 0.7916667!
        '
        'txtPrice15
        '
        Me.txtPrice15.CanGrow = False
        Me.txtPrice15.Height = 0.1805556!
        Me.txtPrice15.Left = 5.913001!
        Me.txtPrice15.Name = "txtPrice15"
        Me.txtPrice15.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtPrice15.Text = Nothing
        Me.txtPrice15.Top = 7.368111!
        Me.txtPrice15.Width = 0.7465278!
        '
        'Line80
        '
        Me.Line80.Height = 0.0!
        Me.Line80.Left = 0.942389!
        Me.Line80.LineWeight = 1.0!
        Me.Line80.Name = "Line80"
        Me.Line80.Top = 4.173942!
        Me.Line80.Width = 6.737611!
        Me.Line80.X1 = 0.942389!
        Me.Line80.X2 = 7.68!
        Me.Line80.Y1 = 4.173942!
        Me.Line80.Y2 = 4.173942!
        '
        'Line81
        '
        Me.Line81.Height = 0.0!
        Me.Line81.Left = 0.942389!
        Me.Line81.LineWeight = 1.0!
        Me.Line81.Name = "Line81"
        Me.Line81.Top = 4.417!
        Me.Line81.Width = 6.732611!
        Me.Line81.X1 = 0.942389!
        Me.Line81.X2 = 7.675!
        Me.Line81.Y1 = 4.417!
        Me.Line81.Y2 = 4.417!
        '
        'Line83
        '
        Me.Line83.Height = 0.0!
        Me.Line83.Left = 0.942389!
        Me.Line83.LineWeight = 1.0!
        Me.Line83.Name = "Line83"
        Me.Line83.Top = 4.660057!
        Me.Line83.Width = 6.732611!
        Me.Line83.X1 = 0.942389!
        Me.Line83.X2 = 7.675!
        Me.Line83.Y1 = 4.660057!
        Me.Line83.Y2 = 4.660057!
        '
        'Line84
        '
        Me.Line84.Height = 0.0!
        Me.Line84.Left = 0.942389!
        Me.Line84.LineWeight = 1.0!
        Me.Line84.Name = "Line84"
        Me.Line84.Top = 5.146167!
        Me.Line84.Width = 6.732611!
        Me.Line84.X1 = 0.942389!
        Me.Line84.X2 = 7.675!
        Me.Line84.Y1 = 5.146167!
        Me.Line84.Y2 = 5.146167!
        '
        'Line85
        '
        Me.Line85.Height = 0.0!
        Me.Line85.Left = 0.942389!
        Me.Line85.LineWeight = 1.0!
        Me.Line85.Name = "Line85"
        Me.Line85.Top = 5.389223!
        Me.Line85.Width = 6.732611!
        Me.Line85.X1 = 0.942389!
        Me.Line85.X2 = 7.675!
        Me.Line85.Y1 = 5.389223!
        Me.Line85.Y2 = 5.389223!
        '
        'Line86
        '
        Me.Line86.Height = 0.0!
        Me.Line86.Left = 0.942389!
        Me.Line86.LineWeight = 1.0!
        Me.Line86.Name = "Line86"
        Me.Line86.Top = 5.632277!
        Me.Line86.Width = 6.732611!
        Me.Line86.X1 = 0.942389!
        Me.Line86.X2 = 7.675!
        Me.Line86.Y1 = 5.632277!
        Me.Line86.Y2 = 5.632277!
        '
        'Line87
        '
        Me.Line87.Height = 0.0!
        Me.Line87.Left = 0.942389!
        Me.Line87.LineWeight = 1.0!
        Me.Line87.Name = "Line87"
        Me.Line87.Top = 5.875333!
        Me.Line87.Width = 6.732611!
        Me.Line87.X1 = 0.942389!
        Me.Line87.X2 = 7.675!
        Me.Line87.Y1 = 5.875333!
        Me.Line87.Y2 = 5.875333!
        '
        'Line88
        '
        Me.Line88.Height = 0.0!
        Me.Line88.Left = 0.942389!
        Me.Line88.LineWeight = 1.0!
        Me.Line88.Name = "Line88"
        Me.Line88.Top = 6.11839!
        Me.Line88.Width = 6.732611!
        Me.Line88.X1 = 0.942389!
        Me.Line88.X2 = 7.675!
        Me.Line88.Y1 = 6.11839!
        Me.Line88.Y2 = 6.11839!
        '
        'Line89
        '
        Me.Line89.Height = 0.0!
        Me.Line89.Left = 0.942389!
        Me.Line89.LineWeight = 1.0!
        Me.Line89.Name = "Line89"
        Me.Line89.Top = 6.361444!
        Me.Line89.Width = 6.732611!
        Me.Line89.X1 = 0.942389!
        Me.Line89.X2 = 7.675!
        Me.Line89.Y1 = 6.361444!
        Me.Line89.Y2 = 6.361444!
        '
        'Line90
        '
        Me.Line90.Height = 0.0!
        Me.Line90.Left = 0.942389!
        Me.Line90.LineWeight = 1.0!
        Me.Line90.Name = "Line90"
        Me.Line90.Top = 6.6045!
        Me.Line90.Width = 6.732611!
        Me.Line90.X1 = 0.942389!
        Me.Line90.X2 = 7.675!
        Me.Line90.Y1 = 6.6045!
        Me.Line90.Y2 = 6.6045!
        '
        'Line91
        '
        Me.Line91.Height = 0.0!
        Me.Line91.Left = 0.9446112!
        Me.Line91.LineWeight = 1.0!
        Me.Line91.Name = "Line91"
        Me.Line91.Top = 6.854972!
        Me.Line91.Width = 6.730389!
        Me.Line91.X1 = 0.9446112!
        Me.Line91.X2 = 7.675!
        Me.Line91.Y1 = 6.854972!
        Me.Line91.Y2 = 6.854972!
        '
        'Line92
        '
        Me.Line92.Height = 0.0!
        Me.Line92.Left = 0.942389!
        Me.Line92.LineWeight = 1.0!
        Me.Line92.Name = "Line92"
        Me.Line92.Top = 7.09061!
        Me.Line92.Width = 6.732611!
        Me.Line92.X1 = 0.942389!
        Me.Line92.X2 = 7.675!
        Me.Line92.Y1 = 7.09061!
        Me.Line92.Y2 = 7.09061!
        '
        'Line93
        '
        Me.Line93.Height = 0.0!
        Me.Line93.Left = 0.942389!
        Me.Line93.LineWeight = 1.0!
        Me.Line93.Name = "Line93"
        Me.Line93.Top = 7.333667!
        Me.Line93.Width = 6.732611!
        Me.Line93.X1 = 0.942389!
        Me.Line93.X2 = 7.675!
        Me.Line93.Y1 = 7.333667!
        Me.Line93.Y2 = 7.333667!
        '
        'Line10
        '
        Me.Line10.Height = 0.0!
        Me.Line10.Left = 0.942389!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 3.930889!
        Me.Line10.Width = 6.737611!
        Me.Line10.X1 = 0.942389!
        Me.Line10.X2 = 7.68!
        Me.Line10.Y1 = 3.930889!
        Me.Line10.Y2 = 3.930889!
        '
        'Line16
        '
        Me.Line16.Height = 3.906583!
        Me.Line16.Left = 2.745!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 3.701001!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 2.745!
        Me.Line16.X2 = 2.745!
        Me.Line16.Y1 = 3.701001!
        Me.Line16.Y2 = 7.607584!
        '
        'Line98
        '
        Me.Line98.Height = 0.0!
        Me.Line98.Left = 0.942389!
        Me.Line98.LineWeight = 1.0!
        Me.Line98.Name = "Line98"
        Me.Line98.Top = 4.90311!
        Me.Line98.Width = 6.732611!
        Me.Line98.X1 = 0.942389!
        Me.Line98.X2 = 7.675!
        Me.Line98.Y1 = 4.90311!
        Me.Line98.Y2 = 4.90311!
        '
        'Line14
        '
        Me.Line14.Height = 3.906584!
        Me.Line14.Left = 5.27!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 3.701!
        Me.Line14.Width = 0!
        Me.Line14.X1 = 5.27!
        Me.Line14.X2 = 5.27!
        Me.Line14.Y1 = 3.701!
        Me.Line14.Y2 = 7.607584!
        '
        'txtOtherInformation
        '
        Me.txtOtherInformation.CanGrow = False
        Me.txtOtherInformation.Height = 0.5580003!
        Me.txtOtherInformation.Left = 1.787!
        Me.txtOtherInformation.Name = "txtOtherInformation"
        Me.txtOtherInformation.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtOtherInformation.Text = Nothing
        Me.txtOtherInformation.Top = 8.882999!
        Me.txtOtherInformation.Width = 3.993!
        '
        'Line35
        '
        Me.Line35.Height = 0.0!
        Me.Line35.Left = 0.9393331!
        Me.Line35.LineWeight = 3.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 7.607971!
        Me.Line35.Width = 6.735667!
        Me.Line35.X1 = 0.9393331!
        Me.Line35.X2 = 7.675!
        Me.Line35.Y1 = 7.607971!
        Me.Line35.Y2 = 7.607971!
        '
        'txtEmployer
        '
        Me.txtEmployer.Height = 0.3854167!
        Me.txtEmployer.Left = 1.787!
        Me.txtEmployer.Name = "txtEmployer"
        Me.txtEmployer.Style = "font-size: 8pt"
        Me.txtEmployer.Text = Nothing
        Me.txtEmployer.Top = 9.913!
        Me.txtEmployer.Width = 5.791!
        '
        'lblKelaAcceptedForm
        '
        Me.lblKelaAcceptedForm.Height = 0.1875!
        Me.lblKelaAcceptedForm.HyperLink = Nothing
        Me.lblKelaAcceptedForm.Left = 0.9270003!
        Me.lblKelaAcceptedForm.Name = "lblKelaAcceptedForm"
        Me.lblKelaAcceptedForm.Style = "font-size: 8pt"
        Me.lblKelaAcceptedForm.Text = "SV 3SHS 10.15 Kelan hyväksymä lomake XXXX"
        Me.lblKelaAcceptedForm.Top = 10.943!
        Me.lblKelaAcceptedForm.Width = 2.75!
        '
        'lblPageNumber
        '
        Me.lblPageNumber.Height = 0.188!
        Me.lblPageNumber.HyperLink = Nothing
        Me.lblPageNumber.Left = 5.269001!
        Me.lblPageNumber.Name = "lblPageNumber"
        Me.lblPageNumber.Style = "font-size: 8.25pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblPageNumber.Text = "Sivu 1(1)"
        Me.lblPageNumber.Top = 10.943!
        Me.lblPageNumber.Width = 2.396!
        '
        'txtDentist2
        '
        Me.txtDentist2.CanGrow = False
        Me.txtDentist2.Height = 0.385!
        Me.txtDentist2.Left = 1.787!
        Me.txtDentist2.Name = "txtDentist2"
        Me.txtDentist2.Style = "font-size: 8pt"
        Me.txtDentist2.Text = Nothing
        Me.txtDentist2.Top = 10.558!
        Me.txtDentist2.Width = 5.790999!
        '
        'lblDivergent1
        '
        Me.lblDivergent1.Height = 0.2152778!
        Me.lblDivergent1.HyperLink = Nothing
        Me.lblDivergent1.Left = 1.163!
        Me.lblDivergent1.Name = "lblDivergent1"
        Me.lblDivergent1.Style = "font-size: 8.5pt; vertical-align: bottom; ddo-char-set: 0"
        Me.lblDivergent1.Text = "Arkipäivänä klo 21-7"
        Me.lblDivergent1.Top = 7.841474!
        Me.lblDivergent1.Width = 1.232806!
        '
        'txtVisitDate1
        '
        Me.txtVisitDate1.CanGrow = False
        Me.txtVisitDate1.Height = 0.1805556!
        Me.txtVisitDate1.Left = 0.9953334!
        Me.txtVisitDate1.Name = "txtVisitDate1"
        Me.txtVisitDate1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitDate1.Text = Nothing
        Me.txtVisitDate1.Top = 8.152168!
        Me.txtVisitDate1.Width = 0.6875!
        '
        'txtVisitDate2
        '
        Me.txtVisitDate2.CanGrow = False
        Me.txtVisitDate2.Height = 0.1805556!
        Me.txtVisitDate2.Left = 0.9953334!
        Me.txtVisitDate2.Name = "txtVisitDate2"
        Me.txtVisitDate2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitDate2.Text = Nothing
        Me.txtVisitDate2.Top = 8.395226!
        Me.txtVisitDate2.Width = 0.6875!
        '
        'txtVisitDate3
        '
        Me.txtVisitDate3.CanGrow = False
        Me.txtVisitDate3.Height = 0.1805556!
        Me.txtVisitDate3.Left = 0.9953334!
        Me.txtVisitDate3.Name = "txtVisitDate3"
        Me.txtVisitDate3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitDate3.Text = Nothing
        Me.txtVisitDate3.Top = 8.673002!
        Me.txtVisitDate3.Width = 0.6875!
        '
        'txtVisitTeeth1
        '
        Me.txtVisitTeeth1.CanGrow = False
        Me.txtVisitTeeth1.Height = 0.181!
        Me.txtVisitTeeth1.Left = 5.321001!
        Me.txtVisitTeeth1.Name = "txtVisitTeeth1"
        Me.txtVisitTeeth1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitTeeth1.Text = Nothing
        Me.txtVisitTeeth1.Top = 8.152!
        Me.txtVisitTeeth1.Width = 0.469!
        '
        'txtVisitText1
        '
        Me.txtVisitText1.CanGrow = False
        Me.txtVisitText1.Height = 0.181!
        Me.txtVisitText1.Left = 2.78!
        Me.txtVisitText1.Name = "txtVisitText1"
        Me.txtVisitText1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitText1.Text = Nothing
        Me.txtVisitText1.Top = 8.152166!
        Me.txtVisitText1.Width = 2.434!
        '
        'txtVisitMeasure1
        '
        Me.txtVisitMeasure1.CanGrow = False
        Me.txtVisitMeasure1.Height = 0.1805556!
        Me.txtVisitMeasure1.Left = 1.919!
        Me.txtVisitMeasure1.Name = "txtVisitMeasure1"
        Me.txtVisitMeasure1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitMeasure1.Text = Nothing
        Me.txtVisitMeasure1.Top = 8.152!
        Me.txtVisitMeasure1.Width = 0.7916667!
        '
        'txtVisitPrice1
        '
        Me.txtVisitPrice1.CanGrow = False
        Me.txtVisitPrice1.Height = 0.1805556!
        Me.txtVisitPrice1.Left = 5.913001!
        Me.txtVisitPrice1.Name = "txtVisitPrice1"
        Me.txtVisitPrice1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitPrice1.Text = Nothing
        Me.txtVisitPrice1.Top = 8.152!
        Me.txtVisitPrice1.Width = 0.7465278!
        '
        'txtVisitCompensation1
        '
        Me.txtVisitCompensation1.CanGrow = False
        Me.txtVisitCompensation1.Height = 0.1805558!
        Me.txtVisitCompensation1.Left = 6.757!
        Me.txtVisitCompensation1.Name = "txtVisitCompensation1"
        Me.txtVisitCompensation1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitCompensation1.Text = Nothing
        Me.txtVisitCompensation1.Top = 8.152!
        Me.txtVisitCompensation1.Width = 0.8680553!
        '
        'txtVisitTeeth2
        '
        Me.txtVisitTeeth2.CanGrow = False
        Me.txtVisitTeeth2.Height = 0.181!
        Me.txtVisitTeeth2.Left = 5.321001!
        Me.txtVisitTeeth2.Name = "txtVisitTeeth2"
        Me.txtVisitTeeth2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitTeeth2.Text = Nothing
        Me.txtVisitTeeth2.Top = 8.395!
        Me.txtVisitTeeth2.Width = 0.469!
        '
        'txtVisitText2
        '
        Me.txtVisitText2.CanGrow = False
        Me.txtVisitText2.Height = 0.181!
        Me.txtVisitText2.Left = 2.78!
        Me.txtVisitText2.Name = "txtVisitText2"
        Me.txtVisitText2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitText2.Text = Nothing
        Me.txtVisitText2.Top = 8.395224!
        Me.txtVisitText2.Width = 2.434!
        '
        'txtVisitMeasure2
        '
        Me.txtVisitMeasure2.CanGrow = False
        Me.txtVisitMeasure2.Height = 0.1805556!
        Me.txtVisitMeasure2.Left = 1.919!
        Me.txtVisitMeasure2.Name = "txtVisitMeasure2"
        Me.txtVisitMeasure2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitMeasure2.Text = Nothing
        Me.txtVisitMeasure2.Top = 8.395!
        Me.txtVisitMeasure2.Width = 0.7916667!
        '
        'txtVisitPrice2
        '
        Me.txtVisitPrice2.CanGrow = False
        Me.txtVisitPrice2.Height = 0.1805556!
        Me.txtVisitPrice2.Left = 5.913001!
        Me.txtVisitPrice2.Name = "txtVisitPrice2"
        Me.txtVisitPrice2.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitPrice2.Text = Nothing
        Me.txtVisitPrice2.Top = 8.395!
        Me.txtVisitPrice2.Width = 0.7465278!
        '
        'txtVisitCompensation2
        '
        Me.txtVisitCompensation2.CanGrow = False
        Me.txtVisitCompensation2.Height = 0.1805556!
        Me.txtVisitCompensation2.Left = 6.757!
        Me.txtVisitCompensation2.Name = "txtVisitCompensation2"
        Me.txtVisitCompensation2.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitCompensation2.Text = Nothing
        Me.txtVisitCompensation2.Top = 8.395!
        Me.txtVisitCompensation2.Width = 0.8680556!
        '
        'txtVisitTeeth3
        '
        Me.txtVisitTeeth3.CanGrow = False
        Me.txtVisitTeeth3.Height = 0.181!
        Me.txtVisitTeeth3.Left = 5.321001!
        Me.txtVisitTeeth3.Name = "txtVisitTeeth3"
        Me.txtVisitTeeth3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitTeeth3.Text = Nothing
        Me.txtVisitTeeth3.Top = 8.673!
        Me.txtVisitTeeth3.Width = 0.469!
        '
        'txtVisitText3
        '
        Me.txtVisitText3.CanGrow = False
        Me.txtVisitText3.Height = 0.181!
        Me.txtVisitText3.Left = 2.78!
        Me.txtVisitText3.Name = "txtVisitText3"
        Me.txtVisitText3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitText3.Text = Nothing
        Me.txtVisitText3.Top = 8.673!
        Me.txtVisitText3.Width = 2.434!
        '
        'txtVisitMeasure3
        '
        Me.txtVisitMeasure3.CanGrow = False
        Me.txtVisitMeasure3.Height = 0.1805556!
        Me.txtVisitMeasure3.Left = 1.919!
        Me.txtVisitMeasure3.Name = "txtVisitMeasure3"
        Me.txtVisitMeasure3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitMeasure3.Text = Nothing
        Me.txtVisitMeasure3.Top = 8.673!
        Me.txtVisitMeasure3.Width = 0.7916667!
        '
        'txtVisitPrice3
        '
        Me.txtVisitPrice3.CanGrow = False
        Me.txtVisitPrice3.Height = 0.1805556!
        Me.txtVisitPrice3.Left = 5.913001!
        Me.txtVisitPrice3.Name = "txtVisitPrice3"
        Me.txtVisitPrice3.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitPrice3.Text = Nothing
        Me.txtVisitPrice3.Top = 8.673!
        Me.txtVisitPrice3.Width = 0.7465278!
        '
        'txtVisitCompensation3
        '
        Me.txtVisitCompensation3.CanGrow = False
        Me.txtVisitCompensation3.Height = 0.1805558!
        Me.txtVisitCompensation3.Left = 6.757!
        Me.txtVisitCompensation3.Name = "txtVisitCompensation3"
        Me.txtVisitCompensation3.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitCompensation3.Text = Nothing
        Me.txtVisitCompensation3.Top = 8.673!
        Me.txtVisitCompensation3.Width = 0.8680553!
        '
        'Line155
        '
        Me.Line155.Height = 0.0!
        Me.Line155.Left = 0.9397779!
        Me.Line155.LineWeight = 1.0!
        Me.Line155.Name = "Line155"
        Me.Line155.Top = 8.117445!
        Me.Line155.Width = 6.735222!
        Me.Line155.X1 = 0.9397779!
        Me.Line155.X2 = 7.675!
        Me.Line155.Y1 = 8.117445!
        Me.Line155.Y2 = 8.117445!
        '
        'Line156
        '
        Me.Line156.Height = 0.0!
        Me.Line156.Left = 0.9397779!
        Me.Line156.LineWeight = 1.0!
        Me.Line156.Name = "Line156"
        Me.Line156.Top = 8.360502!
        Me.Line156.Width = 6.735222!
        Me.Line156.X1 = 0.9397779!
        Me.Line156.X2 = 7.675!
        Me.Line156.Y1 = 8.360502!
        Me.Line156.Y2 = 8.360502!
        '
        'Line157
        '
        Me.Line157.Height = 0.0!
        Me.Line157.Left = 0.9397779!
        Me.Line157.LineWeight = 1.0!
        Me.Line157.Name = "Line157"
        Me.Line157.Top = 8.603558!
        Me.Line157.Width = 6.735222!
        Me.Line157.X1 = 0.9397779!
        Me.Line157.X2 = 7.675!
        Me.Line157.Y1 = 8.603558!
        Me.Line157.Y2 = 8.603558!
        '
        'Line160
        '
        Me.Line160.Height = 0.7534714!
        Me.Line160.Left = 5.275!
        Me.Line160.LineWeight = 1.0!
        Me.Line160.Name = "Line160"
        Me.Line160.Top = 8.117222!
        Me.Line160.Width = 0!
        Me.Line160.X1 = 5.275!
        Me.Line160.X2 = 5.275!
        Me.Line160.Y1 = 8.117222!
        Me.Line160.Y2 = 8.870693!
        '
        'Line161
        '
        Me.Line161.Height = 0.7534714!
        Me.Line161.Left = 1.852!
        Me.Line161.LineWeight = 1.0!
        Me.Line161.Name = "Line161"
        Me.Line161.Top = 8.117001!
        Me.Line161.Width = 0!
        Me.Line161.X1 = 1.852!
        Me.Line161.X2 = 1.852!
        Me.Line161.Y1 = 8.117001!
        Me.Line161.Y2 = 8.870472!
        '
        'Line162
        '
        Me.Line162.Height = 0.7534714!
        Me.Line162.Left = 2.745!
        Me.Line162.LineWeight = 1.0!
        Me.Line162.Name = "Line162"
        Me.Line162.Top = 8.117001!
        Me.Line162.Width = 0!
        Me.Line162.X1 = 2.745!
        Me.Line162.X2 = 2.745!
        Me.Line162.Y1 = 8.117001!
        Me.Line162.Y2 = 8.870472!
        '
        'picKELA
        '
        Me.picKELA.Height = 0.5625!
        Me.picKELA.ImageData = CType(resources.GetObject("picKELA.ImageData"), System.IO.Stream)
        Me.picKELA.Left = 0.919!
        Me.picKELA.Name = "picKELA"
        Me.picKELA.Top = 0.63!
        Me.picKELA.Width = 1.0625!
        '
        'picFPA
        '
        Me.picFPA.Height = 0.5625!
        Me.picFPA.ImageData = CType(resources.GetObject("picFPA.ImageData"), System.IO.Stream)
        Me.picFPA.Left = 0.919!
        Me.picFPA.Name = "picFPA"
        Me.picFPA.Top = 0.63!
        Me.picFPA.Visible = False
        Me.picFPA.Width = 1.0!
        '
        'lblPatientName
        '
        Me.lblPatientName.Height = 0.1875!
        Me.lblPatientName.HyperLink = Nothing
        Me.lblPatientName.Left = 0.9450001!
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Style = "font-size: 8pt"
        Me.lblPatientName.Text = "Potilaan nimi"
        Me.lblPatientName.Top = 2.254!
        Me.lblPatientName.Width = 2.0625!
        '
        'txtName
        '
        Me.txtName.Height = 0.25!
        Me.txtName.HyperLink = Nothing
        Me.txtName.Left = 0.9450001!
        Me.txtName.Name = "txtName"
        Me.txtName.Style = "font-size: 11.5pt; ddo-char-set: 0"
        Me.txtName.Text = Nothing
        Me.txtName.Top = 2.442!
        Me.txtName.Width = 4.267!
        '
        'lblPersonalNumber
        '
        Me.lblPersonalNumber.Height = 0.25!
        Me.lblPersonalNumber.HyperLink = Nothing
        Me.lblPersonalNumber.Left = 5.862!
        Me.lblPersonalNumber.Name = "lblPersonalNumber"
        Me.lblPersonalNumber.Style = "font-size: 8pt"
        Me.lblPersonalNumber.Text = "Henkilötunnus"
        Me.lblPersonalNumber.Top = 2.254!
        Me.lblPersonalNumber.Width = 1.25!
        '
        'txtPersNumber
        '
        Me.txtPersNumber.CanGrow = False
        Me.txtPersNumber.Height = 0.1875!
        Me.txtPersNumber.Left = 5.9245!
        Me.txtPersNumber.Name = "txtPersNumber"
        Me.txtPersNumber.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtPersNumber.Text = Nothing
        Me.txtPersNumber.Top = 2.504!
        Me.txtPersNumber.Width = 1.75!
        '
        'ShapePersNo
        '
        Me.ShapePersNo.Height = 0.3125!
        Me.ShapePersNo.Left = 5.862!
        Me.ShapePersNo.LineStyle = DataDynamics.ActiveReports.LineStyle.Transparent
        Me.ShapePersNo.Name = "ShapePersNo"
        Me.ShapePersNo.RoundingRadius = 9.999999!
        Me.ShapePersNo.Top = 2.4415!
        Me.ShapePersNo.Width = 1.875!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.9450001!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 2.692!
        Me.Line2.Width = 6.735!
        Me.Line2.X1 = 0.9450001!
        Me.Line2.X2 = 7.68!
        Me.Line2.Y1 = 2.692!
        Me.Line2.Y2 = 2.692!
        '
        'lblDentistID
        '
        Me.lblDentistID.Height = 0.4130001!
        Me.lblDentistID.HyperLink = Nothing
        Me.lblDentistID.Left = 0.9450001!
        Me.lblDentistID.Name = "lblDentistID"
        Me.lblDentistID.Style = "font-size: 8pt"
        Me.lblDentistID.Text = "Määräyksen antaneen hammas-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "lääkärin yksilöintitunnus"
        Me.lblDentistID.Top = 3.012!
        Me.lblDentistID.Width = 1.687!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.9450001!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 3.012!
        Me.Line1.Width = 6.73!
        Me.Line1.X1 = 0.9450001!
        Me.Line1.X2 = 7.675!
        Me.Line1.Y1 = 3.012!
        Me.Line1.Y2 = 3.012!
        '
        'lblCostsTotal
        '
        Me.lblCostsTotal.Height = 0.265!
        Me.lblCostsTotal.HyperLink = Nothing
        Me.lblCostsTotal.Left = 5.863!
        Me.lblCostsTotal.Name = "lblCostsTotal"
        Me.lblCostsTotal.Style = "font-size: 8pt"
        Me.lblCostsTotal.Text = "Kustannukset yhteensä"
        Me.lblCostsTotal.Top = 8.882999!
        Me.lblCostsTotal.Width = 0.747!
        '
        'txtTotalExpenses
        '
        Me.txtTotalExpenses.CanGrow = False
        Me.txtTotalExpenses.Height = 0.197!
        Me.txtTotalExpenses.Left = 5.849!
        Me.txtTotalExpenses.Name = "txtTotalExpenses"
        Me.txtTotalExpenses.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtTotalExpenses.Text = Nothing
        Me.txtTotalExpenses.Top = 9.194!
        Me.txtTotalExpenses.Width = 0.747!
        '
        'lblDentistName
        '
        Me.lblDentistName.Height = 0.4130001!
        Me.lblDentistName.HyperLink = Nothing
        Me.lblDentistName.Left = 2.632!
        Me.lblDentistName.Name = "lblDentistName"
        Me.lblDentistName.Style = "font-size: 8pt; text-align: left"
        Me.lblDentistName.Text = "Määräyksen antanneen hammaslääkärin nimi"
        Me.lblDentistName.Top = 3.012!
        Me.lblDentistName.Width = 2.722!
        '
        'lblDecisionDate
        '
        Me.lblDecisionDate.Height = 0.4130001!
        Me.lblDecisionDate.HyperLink = Nothing
        Me.lblDecisionDate.Left = 5.354001!
        Me.lblDecisionDate.Name = "lblDecisionDate"
        Me.lblDecisionDate.Style = "font-size: 8pt"
        Me.lblDecisionDate.Text = "Määräyspäivä"
        Me.lblDecisionDate.Top = 3.012!
        Me.lblDecisionDate.Width = 1.160001!
        '
        'lblDecisionTimes
        '
        Me.lblDecisionTimes.Height = 0.4130001!
        Me.lblDecisionTimes.HyperLink = Nothing
        Me.lblDecisionTimes.Left = 6.514001!
        Me.lblDecisionTimes.Name = "lblDecisionTimes"
        Me.lblDecisionTimes.Style = "font-size: 8pt"
        Me.lblDecisionTimes.Text = "Määrätyt hoitokerrat," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "lkm"
        Me.lblDecisionTimes.Top = 3.012!
        Me.lblDecisionTimes.Width = 1.170999!
        '
        'txtDentistNumber
        '
        Me.txtDentistNumber.Height = 0.28125!
        Me.txtDentistNumber.Left = 0.9450001!
        Me.txtDentistNumber.Name = "txtDentistNumber"
        Me.txtDentistNumber.Style = "text-justify: auto"
        Me.txtDentistNumber.Text = Nothing
        Me.txtDentistNumber.Top = 3.419!
        Me.txtDentistNumber.Width = 1.687!
        '
        'txtDecisionDentistName
        '
        Me.txtDecisionDentistName.Height = 0.28125!
        Me.txtDecisionDentistName.Left = 2.632!
        Me.txtDecisionDentistName.Name = "txtDecisionDentistName"
        Me.txtDecisionDentistName.Style = "text-justify: auto"
        Me.txtDecisionDentistName.Text = Nothing
        Me.txtDecisionDentistName.Top = 3.425!
        Me.txtDecisionDentistName.Width = 2.722!
        '
        'txtDecisionDate
        '
        Me.txtDecisionDate.Height = 0.28125!
        Me.txtDecisionDate.Left = 5.354001!
        Me.txtDecisionDate.Name = "txtDecisionDate"
        Me.txtDecisionDate.Style = "text-justify: auto"
        Me.txtDecisionDate.Text = Nothing
        Me.txtDecisionDate.Top = 3.425!
        Me.txtDecisionDate.Width = 1.16!
        '
        'txtTreatmentTimes
        '
        Me.txtTreatmentTimes.Height = 0.2749998!
        Me.txtTreatmentTimes.Left = 6.515!
        Me.txtTreatmentTimes.Name = "txtTreatmentTimes"
        Me.txtTreatmentTimes.Style = "text-justify: auto"
        Me.txtTreatmentTimes.Text = Nothing
        Me.txtTreatmentTimes.Top = 3.425!
        Me.txtTreatmentTimes.Width = 1.17!
        '
        'Shape1
        '
        Me.Shape1.Height = 0.1736111!
        Me.Shape1.Left = 0.9450001!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 2.754!
        Me.Shape1.Width = 0.1736111!
        '
        'lblFrontVeteran
        '
        Me.lblFrontVeteran.Height = 0.173!
        Me.lblFrontVeteran.HyperLink = Nothing
        Me.lblFrontVeteran.Left = 1.184!
        Me.lblFrontVeteran.Name = "lblFrontVeteran"
        Me.lblFrontVeteran.Style = "font-size: 8.5pt; vertical-align: bottom; ddo-char-set: 0"
        Me.lblFrontVeteran.Text = "Rintamaveteraani tai miinanraivaaja"
        Me.lblFrontVeteran.Top = 2.754!
        Me.lblFrontVeteran.Width = 2.21!
        '
        'imgFrontVeteran
        '
        Me.imgFrontVeteran.Height = 0.1736111!
        Me.imgFrontVeteran.HyperLink = Nothing
        Me.imgFrontVeteran.ImageData = CType(resources.GetObject("imgFrontVeteran.ImageData"), System.IO.Stream)
        Me.imgFrontVeteran.Left = 0.9450001!
        Me.imgFrontVeteran.LineColor = System.Drawing.Color.Black
        Me.imgFrontVeteran.LineWeight = 1.0!
        Me.imgFrontVeteran.Name = "imgFrontVeteran"
        Me.imgFrontVeteran.Top = 2.754!
        Me.imgFrontVeteran.Visible = False
        Me.imgFrontVeteran.Width = 0.1736111!
        '
        'txtTopHeader1
        '
        Me.txtTopHeader1.Height = 0.3960833!
        Me.txtTopHeader1.Left = 3.352!
        Me.txtTopHeader1.Name = "txtTopHeader1"
        Me.txtTopHeader1.Style = "font-size: 11.25pt; font-weight: bold; ddo-char-set: 0"
        Me.txtTopHeader1.Text = "Selvitys suuhygienistin antamasta hoidosta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ja perityistä palkkioista"
        Me.txtTopHeader1.Top = 0.63!
        Me.txtTopHeader1.Width = 3.843!
        '
        'txtTopHeader2
        '
        Me.txtTopHeader2.Height = 0.1979167!
        Me.txtTopHeader2.Left = 3.352!
        Me.txtTopHeader2.Name = "txtTopHeader2"
        Me.txtTopHeader2.Style = "font-size: 11.25pt; ddo-char-set: 0"
        Me.txtTopHeader2.Text = "(Hoidon antaja täyttää)"
        Me.txtTopHeader2.Top = 1.026!
        Me.txtTopHeader2.Width = 2.39925!
        '
        'Line4
        '
        Me.Line4.Height = 3.906584!
        Me.Line4.Left = 6.705!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 3.701!
        Me.Line4.Width = 0!
        Me.Line4.X1 = 6.705!
        Me.Line4.X2 = 6.705!
        Me.Line4.Y1 = 3.701!
        Me.Line4.Y2 = 7.607584!
        '
        'lblCompensation
        '
        Me.lblCompensation.Height = 0.1972222!
        Me.lblCompensation.HyperLink = Nothing
        Me.lblCompensation.Left = 6.757!
        Me.lblCompensation.Name = "lblCompensation"
        Me.lblCompensation.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblCompensation.Text = "Korvaus *)"
        Me.lblCompensation.Top = 3.706!
        Me.lblCompensation.Width = 0.8680556!
        '
        'txtCompensation1
        '
        Me.txtCompensation1.CanGrow = False
        Me.txtCompensation1.Height = 0.1805556!
        Me.txtCompensation1.Left = 6.757!
        Me.txtCompensation1.Name = "txtCompensation1"
        Me.txtCompensation1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation1.Text = Nothing
        Me.txtCompensation1.Top = 3.979!
        Me.txtCompensation1.Width = 0.8680556!
        '
        'txtCompensation2
        '
        Me.txtCompensation2.CanGrow = False
        Me.txtCompensation2.Height = 0.1805556!
        Me.txtCompensation2.Left = 6.757!
        Me.txtCompensation2.Name = "txtCompensation2"
        Me.txtCompensation2.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation2.Text = Nothing
        Me.txtCompensation2.Top = 4.208!
        Me.txtCompensation2.Width = 0.8680556!
        '
        'txtCompensation3
        '
        Me.txtCompensation3.CanGrow = False
        Me.txtCompensation3.Height = 0.1805556!
        Me.txtCompensation3.Left = 6.757!
        Me.txtCompensation3.Name = "txtCompensation3"
        Me.txtCompensation3.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation3.Text = Nothing
        Me.txtCompensation3.Top = 4.451!
        Me.txtCompensation3.Width = 0.8680556!
        '
        'txtCompensation4
        '
        Me.txtCompensation4.CanGrow = False
        Me.txtCompensation4.Height = 0.1805556!
        Me.txtCompensation4.Left = 6.757!
        Me.txtCompensation4.Name = "txtCompensation4"
        Me.txtCompensation4.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation4.Text = Nothing
        Me.txtCompensation4.Top = 4.695!
        Me.txtCompensation4.Width = 0.8680556!
        '
        'txtCompensation5
        '
        Me.txtCompensation5.CanGrow = False
        Me.txtCompensation5.Height = 0.1805556!
        Me.txtCompensation5.Left = 6.757!
        Me.txtCompensation5.Name = "txtCompensation5"
        Me.txtCompensation5.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation5.Text = Nothing
        Me.txtCompensation5.Top = 4.938!
        Me.txtCompensation5.Width = 0.8680556!
        '
        'txtCompensation6
        '
        Me.txtCompensation6.CanGrow = False
        Me.txtCompensation6.Height = 0.1805556!
        Me.txtCompensation6.Left = 6.757!
        Me.txtCompensation6.Name = "txtCompensation6"
        Me.txtCompensation6.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation6.Text = Nothing
        Me.txtCompensation6.Top = 5.181!
        Me.txtCompensation6.Width = 0.8680556!
        '
        'txtCompensation7
        '
        Me.txtCompensation7.CanGrow = False
        Me.txtCompensation7.Height = 0.1805556!
        Me.txtCompensation7.Left = 6.757!
        Me.txtCompensation7.Name = "txtCompensation7"
        Me.txtCompensation7.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation7.Text = Nothing
        Me.txtCompensation7.Top = 5.424!
        Me.txtCompensation7.Width = 0.8680556!
        '
        'txtCompensation8
        '
        Me.txtCompensation8.CanGrow = False
        Me.txtCompensation8.Height = 0.1805556!
        Me.txtCompensation8.Left = 6.757!
        Me.txtCompensation8.Name = "txtCompensation8"
        Me.txtCompensation8.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation8.Text = Nothing
        Me.txtCompensation8.Top = 5.666!
        Me.txtCompensation8.Width = 0.8680556!
        '
        'txtCompensation9
        '
        Me.txtCompensation9.CanGrow = False
        Me.txtCompensation9.Height = 0.1805556!
        Me.txtCompensation9.Left = 6.757!
        Me.txtCompensation9.Name = "txtCompensation9"
        Me.txtCompensation9.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation9.Text = Nothing
        Me.txtCompensation9.Top = 5.91!
        Me.txtCompensation9.Width = 0.8680556!
        '
        'txtCompensation10
        '
        Me.txtCompensation10.CanGrow = False
        Me.txtCompensation10.Height = 0.1805556!
        Me.txtCompensation10.Left = 6.757!
        Me.txtCompensation10.Name = "txtCompensation10"
        Me.txtCompensation10.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation10.Text = Nothing
        Me.txtCompensation10.Top = 6.152!
        Me.txtCompensation10.Width = 0.8680556!
        '
        'txtCompensation11
        '
        Me.txtCompensation11.CanGrow = False
        Me.txtCompensation11.Height = 0.1805556!
        Me.txtCompensation11.Left = 6.757!
        Me.txtCompensation11.Name = "txtCompensation11"
        Me.txtCompensation11.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation11.Text = Nothing
        Me.txtCompensation11.Top = 6.395001!
        Me.txtCompensation11.Width = 0.8680556!
        '
        'txtCompensation12
        '
        Me.txtCompensation12.CanGrow = False
        Me.txtCompensation12.Height = 0.1805556!
        Me.txtCompensation12.Left = 6.757!
        Me.txtCompensation12.Name = "txtCompensation12"
        Me.txtCompensation12.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation12.Text = Nothing
        Me.txtCompensation12.Top = 6.638!
        Me.txtCompensation12.Width = 0.8680556!
        '
        'txtCompensation13
        '
        Me.txtCompensation13.CanGrow = False
        Me.txtCompensation13.Height = 0.1805556!
        Me.txtCompensation13.Left = 6.757!
        Me.txtCompensation13.Name = "txtCompensation13"
        Me.txtCompensation13.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation13.Text = Nothing
        Me.txtCompensation13.Top = 6.882001!
        Me.txtCompensation13.Width = 0.8680556!
        '
        'txtCompensation14
        '
        Me.txtCompensation14.CanGrow = False
        Me.txtCompensation14.Height = 0.1805556!
        Me.txtCompensation14.Left = 6.757!
        Me.txtCompensation14.Name = "txtCompensation14"
        Me.txtCompensation14.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation14.Text = Nothing
        Me.txtCompensation14.Top = 7.125001!
        Me.txtCompensation14.Width = 0.8680556!
        '
        'txtCompensation15
        '
        Me.txtCompensation15.CanGrow = False
        Me.txtCompensation15.Height = 0.1805556!
        Me.txtCompensation15.Left = 6.757!
        Me.txtCompensation15.Name = "txtCompensation15"
        Me.txtCompensation15.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation15.Text = Nothing
        Me.txtCompensation15.Top = 7.368001!
        Me.txtCompensation15.Width = 0.8680556!
        '
        'Line5
        '
        Me.Line5.Height = 0.7542267!
        Me.Line5.Left = 5.844722!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 8.128!
        Me.Line5.Width = 0.0002779961!
        Me.Line5.X1 = 5.845!
        Me.Line5.X2 = 5.844722!
        Me.Line5.Y1 = 8.128!
        Me.Line5.Y2 = 8.882227!
        '
        'RefundTotalLabel
        '
        Me.RefundTotalLabel.Height = 0.266!
        Me.RefundTotalLabel.HyperLink = Nothing
        Me.RefundTotalLabel.Left = 6.757!
        Me.RefundTotalLabel.Name = "RefundTotalLabel"
        Me.RefundTotalLabel.Style = "font-size: 8pt"
        Me.RefundTotalLabel.Text = "Korvaukset yhteensä *)"
        Me.RefundTotalLabel.Top = 8.883!
        Me.RefundTotalLabel.Width = 0.868!
        '
        'txtSumCompensation
        '
        Me.txtSumCompensation.CanGrow = False
        Me.txtSumCompensation.Height = 0.197!
        Me.txtSumCompensation.Left = 6.757!
        Me.txtSumCompensation.Name = "txtSumCompensation"
        Me.txtSumCompensation.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtSumCompensation.Text = Nothing
        Me.txtSumCompensation.Top = 9.194!
        Me.txtSumCompensation.Width = 0.868!
        '
        'Line6
        '
        Me.Line6.Height = 0.0!
        Me.Line6.Left = 0.9450001!
        Me.Line6.LineWeight = 3.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 2.254!
        Me.Line6.Width = 6.735!
        Me.Line6.X1 = 0.9450001!
        Me.Line6.X2 = 7.68!
        Me.Line6.Y1 = 2.254!
        Me.Line6.Y2 = 2.254!
        '
        'lblFillOnDirectCompensation
        '
        Me.lblFillOnDirectCompensation.Height = 0.1875!
        Me.lblFillOnDirectCompensation.HyperLink = Nothing
        Me.lblFillOnDirectCompensation.Left = 0.95!
        Me.lblFillOnDirectCompensation.Name = "lblFillOnDirectCompensation"
        Me.lblFillOnDirectCompensation.Style = "font-size: 8pt"
        Me.lblFillOnDirectCompensation.Text = "*) Täytä suorakorvausmenettelyssä."
        Me.lblFillOnDirectCompensation.Top = 2.065!
        Me.lblFillOnDirectCompensation.Width = 2.0625!
        '
        'Code128ABarcode1
        '
        Me.Code128ABarcode1.Direction = DataDynamics.ActiveReports.BarCodeDirection.BottomToTop
        Me.Code128ABarcode1.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Code128ABarcode1.Height = 2.3333!
        Me.Code128ABarcode1.Left = 0.305!
        Me.Code128ABarcode1.Name = "Code128ABarcode1"
        Me.Code128ABarcode1.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128auto
        Me.Code128ABarcode1.Text = "SV 3SHS SIVU 1"
        Me.Code128ABarcode1.Top = 8.864!
        Me.Code128ABarcode1.Width = 0.3937!
        '
        'lblDeductable
        '
        Me.lblDeductable.Height = 0.3600008!
        Me.lblDeductable.HyperLink = Nothing
        Me.lblDeductable.Left = 5.859!
        Me.lblDeductable.Name = "lblDeductable"
        Me.lblDeductable.Style = "font-size: 8pt"
        Me.lblDeductable.Text = "Omavastuu- " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "osuus *)"
        Me.lblDeductable.Top = 9.496!
        Me.lblDeductable.Width = 0.898!
        '
        'txtDeductable
        '
        Me.txtDeductable.CanGrow = False
        Me.txtDeductable.Height = 0.197!
        Me.txtDeductable.Left = 6.757!
        Me.txtDeductable.Name = "txtDeductable"
        Me.txtDeductable.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtDeductable.Text = Nothing
        Me.txtDeductable.Top = 9.659!
        Me.txtDeductable.Width = 0.8680002!
        '
        'Line3
        '
        Me.Line3.Height = 0.0002784729!
        Me.Line3.Left = 5.845!
        Me.Line3.LineWeight = 3.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 9.913!
        Me.Line3.Width = 1.83!
        Me.Line3.X1 = 5.845!
        Me.Line3.X2 = 7.675!
        Me.Line3.Y1 = 9.913!
        Me.Line3.Y2 = 9.913279!
        '
        'Line7
        '
        Me.Line7.Height = 1.043221!
        Me.Line7.Left = 5.844!
        Me.Line7.LineWeight = 3.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 8.870001!
        Me.Line7.Width = 0.000723362!
        Me.Line7.X1 = 5.844!
        Me.Line7.X2 = 5.844723!
        Me.Line7.Y1 = 8.870001!
        Me.Line7.Y2 = 9.913221!
        '
        'Line8
        '
        Me.Line8.Height = 0.5699997!
        Me.Line8.Left = 6.661278!
        Me.Line8.LineWeight = 3.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 8.871!
        Me.Line8.Width = 0.002000332!
        Me.Line8.X1 = 6.661278!
        Me.Line8.X2 = 6.663278!
        Me.Line8.Y1 = 8.871!
        Me.Line8.Y2 = 9.441!
        '
        'SubReport1
        '
        Me.SubReport1.CloseBorder = False
        Me.SubReport1.Height = 0.197!
        Me.SubReport1.Left = 0.305!
        Me.SubReport1.Name = "SubReport1"
        Me.SubReport1.Report = Nothing
        Me.SubReport1.ReportName = "SubReport1"
        Me.SubReport1.Top = 11.198!
        Me.SubReport1.Width = 7.544!
        '
        'rptFiKelaSV3SHS_1015
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 8.070867!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: i" & _
                    "talic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtMeasure4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMouthHygienist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEntryDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOperation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKelaCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTeethTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDeviantTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDivergent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDivergent3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOtherInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSignature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistSignature, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDivergent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDivergent3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDivergent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSignature1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherInformation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmployer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKelaAcceptedForm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDentist2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDivergent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitDate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitTeeth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitMeasure1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitPrice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitCompensation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitTeeth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitText2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitMeasure2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitPrice2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitCompensation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitTeeth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitText3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitMeasure3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitPrice3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitCompensation3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKELA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFPA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPersonalNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPersNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCostsTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalExpenses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDecisionDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDecisionTimes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDentistNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDecisionDentistName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDecisionDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTreatmentTimes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFrontVeteran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFrontVeteran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTopHeader1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTopHeader2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCompensation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RefundTotalLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumCompensation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFillOnDirectCompensation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDeductable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDeductable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
