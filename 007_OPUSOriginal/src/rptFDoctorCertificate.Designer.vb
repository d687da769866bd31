Partial Public Class rptFDoctorCertificate
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape15 = New DataDynamics.ActiveReports.Shape
        Me.Shape14 = New DataDynamics.ActiveReports.Shape
        Me.Shape13 = New DataDynamics.ActiveReports.Shape
        Me.Shape12 = New DataDynamics.ActiveReports.Shape
        Me.Shape25 = New DataDynamics.ActiveReports.Shape
        Me.txtRehabRecommended = New DataDynamics.ActiveReports.TextBox
        Me.txtRehabReferred = New DataDynamics.ActiveReports.TextBox
        Me.Shape23 = New DataDynamics.ActiveReports.Shape
        Me.txtRehabInvestigation = New DataDynamics.ActiveReports.TextBox
        Me.txtRehabNoNeed = New DataDynamics.ActiveReports.TextBox
        Me.Shape24 = New DataDynamics.ActiveReports.Shape
        Me.txtCompanionTurnNo = New DataDynamics.ActiveReports.TextBox
        Me.txtCompanionReturnNo = New DataDynamics.ActiveReports.TextBox
        Me.txtCompanionTurnYes = New DataDynamics.ActiveReports.TextBox
        Me.Shape21 = New DataDynamics.ActiveReports.Shape
        Me.txtConcern1 = New DataDynamics.ActiveReports.TextBox
        Me.Shape18 = New DataDynamics.ActiveReports.Shape
        Me.txtVehicleAmbulanceReturn = New DataDynamics.ActiveReports.TextBox
        Me.txtVehicleOtherReturn = New DataDynamics.ActiveReports.TextBox
        Me.txtVehicleGeneralReturn = New DataDynamics.ActiveReports.TextBox
        Me.txtVehicleTaxiReturn = New DataDynamics.ActiveReports.TextBox
        Me.Shape8 = New DataDynamics.ActiveReports.Shape
        Me.Shape9 = New DataDynamics.ActiveReports.Shape
        Me.Shape10 = New DataDynamics.ActiveReports.Shape
        Me.Shape11 = New DataDynamics.ActiveReports.Shape
        Me.Shape22 = New DataDynamics.ActiveReports.Shape
        Me.txtConcern2 = New DataDynamics.ActiveReports.TextBox
        Me.Shape16 = New DataDynamics.ActiveReports.Shape
        Me.Shape20 = New DataDynamics.ActiveReports.Shape
        Me.Shape19 = New DataDynamics.ActiveReports.Shape
        Me.Shape17 = New DataDynamics.ActiveReports.Shape
        Me.txtCompanionReturnYes = New DataDynamics.ActiveReports.TextBox
        Me.txtVehicleOtherTurn = New DataDynamics.ActiveReports.TextBox
        Me.txtVehicleAmbulanceTurn = New DataDynamics.ActiveReports.TextBox
        Me.txtVehicleTaxiTurn = New DataDynamics.ActiveReports.TextBox
        Me.txtVehicleGeneralTurn = New DataDynamics.ActiveReports.TextBox
        Me.lblWorkingCapicityDate = New DataDynamics.ActiveReports.Label
        Me.lblCompanion1 = New DataDynamics.ActiveReports.Label
        Me.lblYes10 = New DataDynamics.ActiveReports.Label
        Me.Line21 = New DataDynamics.ActiveReports.Line
        Me.lblConcern2 = New DataDynamics.ActiveReports.Label
        Me.lblConcern3 = New DataDynamics.ActiveReports.Label
        Me.lblNotes = New DataDynamics.ActiveReports.Label
        Me.txtName = New DataDynamics.ActiveReports.TextBox
        Me.lblTitle = New DataDynamics.ActiveReports.Label
        Me.lblTitle2 = New DataDynamics.ActiveReports.Label
        Me.lblTitle3 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.lblName = New DataDynamics.ActiveReports.Label
        Me.lblSSN = New DataDynamics.ActiveReports.Label
        Me.txtSSN = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.txtAddress = New DataDynamics.ActiveReports.TextBox
        Me.lblAddress = New DataDynamics.ActiveReports.Label
        Me.txtWork = New DataDynamics.ActiveReports.TextBox
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.lblWork = New DataDynamics.ActiveReports.Label
        Me.lblEmployeer = New DataDynamics.ActiveReports.Label
        Me.txtEmployeer = New DataDynamics.ActiveReports.TextBox
        Me.txtDisablement = New DataDynamics.ActiveReports.TextBox
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.lblDisablement = New DataDynamics.ActiveReports.Label
        Me.txtIllnessTypeDay = New DataDynamics.ActiveReports.TextBox
        Me.txtIllnessTypeMonth = New DataDynamics.ActiveReports.TextBox
        Me.txtIllnessTypeYear = New DataDynamics.ActiveReports.TextBox
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.lblDot2 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.lblVehicle1 = New DataDynamics.ActiveReports.Label
        Me.lblDestination = New DataDynamics.ActiveReports.Label
        Me.lblReturn = New DataDynamics.ActiveReports.Label
        Me.lblVehicle2 = New DataDynamics.ActiveReports.Label
        Me.lblVehicle3 = New DataDynamics.ActiveReports.Label
        Me.lblVehicle4 = New DataDynamics.ActiveReports.Label
        Me.lblVehicle5 = New DataDynamics.ActiveReports.Label
        Me.lblYes1 = New DataDynamics.ActiveReports.Label
        Me.lblYes2 = New DataDynamics.ActiveReports.Label
        Me.lblYes3 = New DataDynamics.ActiveReports.Label
        Me.lblYes4 = New DataDynamics.ActiveReports.Label
        Me.lblYes5 = New DataDynamics.ActiveReports.Label
        Me.lblYes6 = New DataDynamics.ActiveReports.Label
        Me.lblYes7 = New DataDynamics.ActiveReports.Label
        Me.lblYes8 = New DataDynamics.ActiveReports.Label
        Me.txtWorkingCapicity = New DataDynamics.ActiveReports.TextBox
        Me.lblWorkingCapicity = New DataDynamics.ActiveReports.Label
        Me.txtWorkingCapicityTime = New DataDynamics.ActiveReports.TextBox
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.lblWorkingCapicityTime = New DataDynamics.ActiveReports.Label
        Me.lblConcern1 = New DataDynamics.ActiveReports.Label
        Me.lblCompanion2 = New DataDynamics.ActiveReports.Label
        Me.lblNo1 = New DataDynamics.ActiveReports.Label
        Me.lblNo2 = New DataDynamics.ActiveReports.Label
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.lblYes9 = New DataDynamics.ActiveReports.Label
        Me.lblRehab = New DataDynamics.ActiveReports.Label
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.txtWorkCapacityDay = New DataDynamics.ActiveReports.TextBox
        Me.txtWorkCapacityMonth = New DataDynamics.ActiveReports.TextBox
        Me.txtWorkCapacityYear = New DataDynamics.ActiveReports.TextBox
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.lblRehab1 = New DataDynamics.ActiveReports.Label
        Me.lblRehab2 = New DataDynamics.ActiveReports.Label
        Me.lblRehab3 = New DataDynamics.ActiveReports.Label
        Me.lblRehab4 = New DataDynamics.ActiveReports.Label
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.txtNotes = New DataDynamics.ActiveReports.TextBox
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.lblSign = New DataDynamics.ActiveReports.Label
        Me.txtSign1 = New DataDynamics.ActiveReports.TextBox
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.lblSign1 = New DataDynamics.ActiveReports.Label
        Me.txtSign2 = New DataDynamics.ActiveReports.TextBox
        Me.Line20 = New DataDynamics.ActiveReports.Line
        Me.lblSign2 = New DataDynamics.ActiveReports.Label
        Me.lblInfo1 = New DataDynamics.ActiveReports.Label
        Me.lblFooter = New DataDynamics.ActiveReports.Label
        Me.lineLeft = New DataDynamics.ActiveReports.Line
        Me.lineRight = New DataDynamics.ActiveReports.Line
        Me.lineVert1 = New DataDynamics.ActiveReports.Line
        Me.lineVert2 = New DataDynamics.ActiveReports.Line
        Me.lineVert3 = New DataDynamics.ActiveReports.Line
        Me.lineVert4 = New DataDynamics.ActiveReports.Line
        Me.lineMed = New DataDynamics.ActiveReports.Line
        Me.lineWork = New DataDynamics.ActiveReports.Line
        Me.Field1 = New DataDynamics.ActiveReports.TextBox
        Me.Field2 = New DataDynamics.ActiveReports.TextBox
        Me.Field3 = New DataDynamics.ActiveReports.TextBox
        Me.Field4 = New DataDynamics.ActiveReports.TextBox
        Me.Field5 = New DataDynamics.ActiveReports.TextBox
        Me.Field6 = New DataDynamics.ActiveReports.TextBox
        Me.Field7 = New DataDynamics.ActiveReports.TextBox
        Me.Field8 = New DataDynamics.ActiveReports.TextBox
        Me.Field9 = New DataDynamics.ActiveReports.TextBox
        Me.Field10 = New DataDynamics.ActiveReports.TextBox
        Me.Field11 = New DataDynamics.ActiveReports.TextBox
        Me.Field12 = New DataDynamics.ActiveReports.TextBox
        Me.Field13 = New DataDynamics.ActiveReports.TextBox
        Me.Field14 = New DataDynamics.ActiveReports.TextBox
        Me.Field15 = New DataDynamics.ActiveReports.TextBox
        Me.Field18 = New DataDynamics.ActiveReports.TextBox
        Me.Field22 = New DataDynamics.ActiveReports.TextBox
        Me.Field23 = New DataDynamics.ActiveReports.TextBox
        Me.Field24 = New DataDynamics.ActiveReports.TextBox
        Me.Field25 = New DataDynamics.ActiveReports.TextBox
        Me.Field26 = New DataDynamics.ActiveReports.TextBox
        Me.Field27 = New DataDynamics.ActiveReports.TextBox
        Me.Field28 = New DataDynamics.ActiveReports.TextBox
        Me.RichTextBox1 = New DataDynamics.ActiveReports.RichTextBox
        Me.RichTextBox2 = New DataDynamics.ActiveReports.RichTextBox
        CType(Me.txtRehabRecommended, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRehabReferred, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRehabInvestigation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRehabNoNeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompanionTurnNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompanionReturnNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompanionTurnYes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtConcern1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVehicleAmbulanceReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVehicleOtherReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVehicleGeneralReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVehicleTaxiReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtConcern2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompanionReturnYes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVehicleOtherTurn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVehicleAmbulanceTurn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVehicleTaxiTurn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVehicleGeneralTurn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkingCapicityDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCompanion1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblConcern2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblConcern3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWork, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWork, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEmployeer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmployeer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDisablement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDisablement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIllnessTypeDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIllnessTypeMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIllnessTypeYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDot2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVehicle1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDestination, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReturn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVehicle2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVehicle3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVehicle4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVehicle5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWorkingCapicity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkingCapicity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWorkingCapicityTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkingCapicityTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblConcern1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCompanion2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblYes9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRehab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWorkCapacityDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWorkCapacityMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWorkCapacityYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRehab1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRehab2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRehab3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRehab4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSign1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSign2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.CanGrow = False
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape15, Me.Shape14, Me.Shape13, Me.Shape12, Me.Shape25, Me.txtRehabRecommended, Me.txtRehabReferred, Me.Shape23, Me.txtRehabInvestigation, Me.txtRehabNoNeed, Me.Shape24, Me.txtCompanionTurnNo, Me.txtCompanionReturnNo, Me.txtCompanionTurnYes, Me.Shape21, Me.txtConcern1, Me.Shape18, Me.txtVehicleAmbulanceReturn, Me.txtVehicleOtherReturn, Me.txtVehicleGeneralReturn, Me.txtVehicleTaxiReturn, Me.Shape8, Me.Shape9, Me.Shape10, Me.Shape11, Me.Shape22, Me.txtConcern2, Me.Shape16, Me.Shape20, Me.Shape19, Me.Shape17, Me.txtCompanionReturnYes, Me.txtVehicleOtherTurn, Me.txtVehicleAmbulanceTurn, Me.txtVehicleTaxiTurn, Me.txtVehicleGeneralTurn, Me.lblWorkingCapicityDate, Me.lblCompanion1, Me.lblYes10, Me.Line21, Me.lblConcern2, Me.lblConcern3, Me.lblNotes, Me.txtName, Me.lblTitle, Me.lblTitle2, Me.lblTitle3, Me.Line1, Me.lblName, Me.lblSSN, Me.txtSSN, Me.Line2, Me.txtAddress, Me.lblAddress, Me.txtWork, Me.Line3, Me.lblWork, Me.lblEmployeer, Me.txtEmployeer, Me.txtDisablement, Me.Line4, Me.lblDisablement, Me.txtIllnessTypeDay, Me.txtIllnessTypeMonth, Me.txtIllnessTypeYear, Me.Line5, Me.Line6, Me.Line7, Me.lblDot2, Me.Label1, Me.lblVehicle1, Me.lblDestination, Me.lblReturn, Me.lblVehicle2, Me.lblVehicle3, Me.lblVehicle4, Me.lblVehicle5, Me.lblYes1, Me.lblYes2, Me.lblYes3, Me.lblYes4, Me.lblYes5, Me.lblYes6, Me.lblYes7, Me.lblYes8, Me.txtWorkingCapicity, Me.lblWorkingCapicity, Me.txtWorkingCapicityTime, Me.Line8, Me.lblWorkingCapicityTime, Me.lblConcern1, Me.lblCompanion2, Me.lblNo1, Me.lblNo2, Me.Line12, Me.lblYes9, Me.lblRehab, Me.Line13, Me.txtWorkCapacityDay, Me.txtWorkCapacityMonth, Me.txtWorkCapacityYear, Me.Line14, Me.Line15, Me.Line16, Me.Label5, Me.Label6, Me.lblRehab1, Me.lblRehab2, Me.lblRehab3, Me.lblRehab4, Me.Line17, Me.txtNotes, Me.Line18, Me.lblSign, Me.txtSign1, Me.Line19, Me.lblSign1, Me.txtSign2, Me.Line20, Me.lblSign2, Me.lblInfo1, Me.lblFooter, Me.lineLeft, Me.lineRight, Me.lineVert1, Me.lineVert2, Me.lineVert3, Me.lineVert4, Me.lineMed, Me.lineWork, Me.Field1, Me.Field2, Me.Field3, Me.Field4, Me.Field5, Me.Field6, Me.Field7, Me.Field8, Me.Field9, Me.Field10, Me.Field11, Me.Field12, Me.Field13, Me.Field14, Me.Field15, Me.Field18, Me.Field22, Me.Field23, Me.Field24, Me.Field25, Me.Field26, Me.Field27, Me.Field28, Me.RichTextBox1, Me.RichTextBox2})
        Me.Detail.Height = 11.46875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Shape15
        '
        Me.Shape15.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape15.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape15.Border.RightColor = System.Drawing.Color.Black
        Me.Shape15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape15.Border.TopColor = System.Drawing.Color.Black
        Me.Shape15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape15.Height = 0.1736111!
        Me.Shape15.Left = 6.625!
        Me.Shape15.Name = "Shape15"
        Me.Shape15.RoundingRadius = 9.999999!
        Me.Shape15.Top = 2.6875!
        Me.Shape15.Width = 0.1736111!
        '
        'Shape14
        '
        Me.Shape14.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape14.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape14.Border.RightColor = System.Drawing.Color.Black
        Me.Shape14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape14.Border.TopColor = System.Drawing.Color.Black
        Me.Shape14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape14.Height = 0.1736111!
        Me.Shape14.Left = 6.625!
        Me.Shape14.Name = "Shape14"
        Me.Shape14.RoundingRadius = 9.999999!
        Me.Shape14.Top = 2.520833!
        Me.Shape14.Width = 0.1736111!
        '
        'Shape13
        '
        Me.Shape13.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape13.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape13.Border.RightColor = System.Drawing.Color.Black
        Me.Shape13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape13.Border.TopColor = System.Drawing.Color.Black
        Me.Shape13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape13.Height = 0.1736111!
        Me.Shape13.Left = 6.625!
        Me.Shape13.Name = "Shape13"
        Me.Shape13.RoundingRadius = 9.999999!
        Me.Shape13.Top = 2.354167!
        Me.Shape13.Width = 0.1736111!
        '
        'Shape12
        '
        Me.Shape12.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape12.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape12.Border.RightColor = System.Drawing.Color.Black
        Me.Shape12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape12.Border.TopColor = System.Drawing.Color.Black
        Me.Shape12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape12.Height = 0.1736111!
        Me.Shape12.Left = 6.625!
        Me.Shape12.Name = "Shape12"
        Me.Shape12.RoundingRadius = 9.999999!
        Me.Shape12.Top = 2.1875!
        Me.Shape12.Width = 0.1736111!
        '
        'Shape25
        '
        Me.Shape25.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape25.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape25.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape25.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape25.Border.RightColor = System.Drawing.Color.Black
        Me.Shape25.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape25.Border.TopColor = System.Drawing.Color.Black
        Me.Shape25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape25.Height = 0.1736111!
        Me.Shape25.Left = 0.0!
        Me.Shape25.Name = "Shape25"
        Me.Shape25.RoundingRadius = 9.999999!
        Me.Shape25.Top = 4.21875!
        Me.Shape25.Width = 0.1736111!
        '
        'txtRehabRecommended
        '
        Me.txtRehabRecommended.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRehabRecommended.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabRecommended.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRehabRecommended.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabRecommended.Border.RightColor = System.Drawing.Color.Black
        Me.txtRehabRecommended.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabRecommended.Border.TopColor = System.Drawing.Color.Black
        Me.txtRehabRecommended.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabRecommended.CanGrow = False
        Me.txtRehabRecommended.Height = 0.1736111!
        Me.txtRehabRecommended.Left = 0.0!
        Me.txtRehabRecommended.Name = "txtRehabRecommended"
        Me.txtRehabRecommended.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtRehabRecommended.Text = "X"
        Me.txtRehabRecommended.Top = 4.21875!
        Me.txtRehabRecommended.Width = 0.1736111!
        '
        'txtRehabReferred
        '
        Me.txtRehabReferred.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRehabReferred.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabReferred.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRehabReferred.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabReferred.Border.RightColor = System.Drawing.Color.Black
        Me.txtRehabReferred.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabReferred.Border.TopColor = System.Drawing.Color.Black
        Me.txtRehabReferred.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabReferred.CanGrow = False
        Me.txtRehabReferred.Height = 0.1736111!
        Me.txtRehabReferred.Left = 2.916667!
        Me.txtRehabReferred.Name = "txtRehabReferred"
        Me.txtRehabReferred.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtRehabReferred.Text = "X"
        Me.txtRehabReferred.Top = 3.854167!
        Me.txtRehabReferred.Width = 0.1736111!
        '
        'Shape23
        '
        Me.Shape23.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape23.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape23.Border.RightColor = System.Drawing.Color.Black
        Me.Shape23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape23.Border.TopColor = System.Drawing.Color.Black
        Me.Shape23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape23.Height = 0.1736111!
        Me.Shape23.Left = 1.145833!
        Me.Shape23.Name = "Shape23"
        Me.Shape23.RoundingRadius = 9.999999!
        Me.Shape23.Top = 3.854167!
        Me.Shape23.Width = 0.1736111!
        '
        'txtRehabInvestigation
        '
        Me.txtRehabInvestigation.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRehabInvestigation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabInvestigation.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRehabInvestigation.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabInvestigation.Border.RightColor = System.Drawing.Color.Black
        Me.txtRehabInvestigation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabInvestigation.Border.TopColor = System.Drawing.Color.Black
        Me.txtRehabInvestigation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabInvestigation.CanGrow = False
        Me.txtRehabInvestigation.Height = 0.1736111!
        Me.txtRehabInvestigation.Left = 1.145833!
        Me.txtRehabInvestigation.Name = "txtRehabInvestigation"
        Me.txtRehabInvestigation.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtRehabInvestigation.Text = "X"
        Me.txtRehabInvestigation.Top = 3.854167!
        Me.txtRehabInvestigation.Width = 0.1736111!
        '
        'txtRehabNoNeed
        '
        Me.txtRehabNoNeed.Border.BottomColor = System.Drawing.Color.Black
        Me.txtRehabNoNeed.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabNoNeed.Border.LeftColor = System.Drawing.Color.Black
        Me.txtRehabNoNeed.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabNoNeed.Border.RightColor = System.Drawing.Color.Black
        Me.txtRehabNoNeed.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabNoNeed.Border.TopColor = System.Drawing.Color.Black
        Me.txtRehabNoNeed.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtRehabNoNeed.CanGrow = False
        Me.txtRehabNoNeed.Height = 0.1736111!
        Me.txtRehabNoNeed.Left = 0.0!
        Me.txtRehabNoNeed.Name = "txtRehabNoNeed"
        Me.txtRehabNoNeed.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtRehabNoNeed.Text = "X"
        Me.txtRehabNoNeed.Top = 3.854167!
        Me.txtRehabNoNeed.Width = 0.1736111!
        '
        'Shape24
        '
        Me.Shape24.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape24.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape24.Border.RightColor = System.Drawing.Color.Black
        Me.Shape24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape24.Border.TopColor = System.Drawing.Color.Black
        Me.Shape24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape24.Height = 0.1736111!
        Me.Shape24.Left = 2.916667!
        Me.Shape24.Name = "Shape24"
        Me.Shape24.RoundingRadius = 9.999999!
        Me.Shape24.Top = 3.854167!
        Me.Shape24.Width = 0.1736111!
        '
        'txtCompanionTurnNo
        '
        Me.txtCompanionTurnNo.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCompanionTurnNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionTurnNo.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCompanionTurnNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionTurnNo.Border.RightColor = System.Drawing.Color.Black
        Me.txtCompanionTurnNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionTurnNo.Border.TopColor = System.Drawing.Color.Black
        Me.txtCompanionTurnNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionTurnNo.CanGrow = False
        Me.txtCompanionTurnNo.Height = 0.1736111!
        Me.txtCompanionTurnNo.Left = 6.0625!
        Me.txtCompanionTurnNo.Name = "txtCompanionTurnNo"
        Me.txtCompanionTurnNo.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtCompanionTurnNo.Text = "X"
        Me.txtCompanionTurnNo.Top = 3.1875!
        Me.txtCompanionTurnNo.Width = 0.1736111!
        '
        'txtCompanionReturnNo
        '
        Me.txtCompanionReturnNo.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCompanionReturnNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionReturnNo.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCompanionReturnNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionReturnNo.Border.RightColor = System.Drawing.Color.Black
        Me.txtCompanionReturnNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionReturnNo.Border.TopColor = System.Drawing.Color.Black
        Me.txtCompanionReturnNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionReturnNo.CanGrow = False
        Me.txtCompanionReturnNo.Height = 0.1736111!
        Me.txtCompanionReturnNo.Left = 6.625!
        Me.txtCompanionReturnNo.Name = "txtCompanionReturnNo"
        Me.txtCompanionReturnNo.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtCompanionReturnNo.Text = "X"
        Me.txtCompanionReturnNo.Top = 3.1875!
        Me.txtCompanionReturnNo.Width = 0.1736111!
        '
        'txtCompanionTurnYes
        '
        Me.txtCompanionTurnYes.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCompanionTurnYes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionTurnYes.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCompanionTurnYes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionTurnYes.Border.RightColor = System.Drawing.Color.Black
        Me.txtCompanionTurnYes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionTurnYes.Border.TopColor = System.Drawing.Color.Black
        Me.txtCompanionTurnYes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompanionTurnYes.CanGrow = False
        Me.txtCompanionTurnYes.Height = 0.1736111!
        Me.txtCompanionTurnYes.Left = 6.0625!
        Me.txtCompanionTurnYes.Name = "txtCompanionTurnYes"
        Me.txtCompanionTurnYes.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtCompanionTurnYes.Text = "X"
        Me.txtCompanionTurnYes.Top = 3.020833!
        Me.txtCompanionTurnYes.Width = 0.1736111!
        '
        'Shape21
        '
        Me.Shape21.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Border.RightColor = System.Drawing.Color.Black
        Me.Shape21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Border.TopColor = System.Drawing.Color.Black
        Me.Shape21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape21.Height = 0.1736111!
        Me.Shape21.Left = 6.625!
        Me.Shape21.Name = "Shape21"
        Me.Shape21.RoundingRadius = 9.999999!
        Me.Shape21.Top = 3.020833!
        Me.Shape21.Width = 0.1736111!
        '
        'txtConcern1
        '
        Me.txtConcern1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtConcern1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtConcern1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtConcern1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtConcern1.Border.RightColor = System.Drawing.Color.Black
        Me.txtConcern1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtConcern1.Border.TopColor = System.Drawing.Color.Black
        Me.txtConcern1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtConcern1.CanGrow = False
        Me.txtConcern1.Height = 0.1736111!
        Me.txtConcern1.Left = 4.496528!
        Me.txtConcern1.Name = "txtConcern1"
        Me.txtConcern1.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtConcern1.Text = "X"
        Me.txtConcern1.Top = 3.506944!
        Me.txtConcern1.Width = 0.1736111!
        '
        'Shape18
        '
        Me.Shape18.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape18.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.RightColor = System.Drawing.Color.Black
        Me.Shape18.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Border.TopColor = System.Drawing.Color.Black
        Me.Shape18.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape18.Height = 0.1736111!
        Me.Shape18.Left = 5.65625!
        Me.Shape18.Name = "Shape18"
        Me.Shape18.RoundingRadius = 9.999999!
        Me.Shape18.Top = 3.506944!
        Me.Shape18.Width = 0.1736111!
        '
        'txtVehicleAmbulanceReturn
        '
        Me.txtVehicleAmbulanceReturn.Border.BottomColor = System.Drawing.Color.Black
        Me.txtVehicleAmbulanceReturn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleAmbulanceReturn.Border.LeftColor = System.Drawing.Color.Black
        Me.txtVehicleAmbulanceReturn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleAmbulanceReturn.Border.RightColor = System.Drawing.Color.Black
        Me.txtVehicleAmbulanceReturn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleAmbulanceReturn.Border.TopColor = System.Drawing.Color.Black
        Me.txtVehicleAmbulanceReturn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleAmbulanceReturn.CanGrow = False
        Me.txtVehicleAmbulanceReturn.Height = 0.1736111!
        Me.txtVehicleAmbulanceReturn.Left = 6.625!
        Me.txtVehicleAmbulanceReturn.Name = "txtVehicleAmbulanceReturn"
        Me.txtVehicleAmbulanceReturn.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtVehicleAmbulanceReturn.Text = "X"
        Me.txtVehicleAmbulanceReturn.Top = 2.520833!
        Me.txtVehicleAmbulanceReturn.Width = 0.1736111!
        '
        'txtVehicleOtherReturn
        '
        Me.txtVehicleOtherReturn.Border.BottomColor = System.Drawing.Color.Black
        Me.txtVehicleOtherReturn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleOtherReturn.Border.LeftColor = System.Drawing.Color.Black
        Me.txtVehicleOtherReturn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleOtherReturn.Border.RightColor = System.Drawing.Color.Black
        Me.txtVehicleOtherReturn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleOtherReturn.Border.TopColor = System.Drawing.Color.Black
        Me.txtVehicleOtherReturn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleOtherReturn.CanGrow = False
        Me.txtVehicleOtherReturn.Height = 0.1736111!
        Me.txtVehicleOtherReturn.Left = 6.625!
        Me.txtVehicleOtherReturn.Name = "txtVehicleOtherReturn"
        Me.txtVehicleOtherReturn.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtVehicleOtherReturn.Text = "X"
        Me.txtVehicleOtherReturn.Top = 2.6875!
        Me.txtVehicleOtherReturn.Width = 0.1736111!
        '
        'txtVehicleGeneralReturn
        '
        Me.txtVehicleGeneralReturn.Border.BottomColor = System.Drawing.Color.Black
        Me.txtVehicleGeneralReturn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleGeneralReturn.Border.LeftColor = System.Drawing.Color.Black
        Me.txtVehicleGeneralReturn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleGeneralReturn.Border.RightColor = System.Drawing.Color.Black
        Me.txtVehicleGeneralReturn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleGeneralReturn.Border.TopColor = System.Drawing.Color.Black
        Me.txtVehicleGeneralReturn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleGeneralReturn.CanGrow = False
        Me.txtVehicleGeneralReturn.Height = 0.1736111!
        Me.txtVehicleGeneralReturn.Left = 6.625!
        Me.txtVehicleGeneralReturn.Name = "txtVehicleGeneralReturn"
        Me.txtVehicleGeneralReturn.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtVehicleGeneralReturn.Text = "X"
        Me.txtVehicleGeneralReturn.Top = 2.1875!
        Me.txtVehicleGeneralReturn.Width = 0.1736111!
        '
        'txtVehicleTaxiReturn
        '
        Me.txtVehicleTaxiReturn.Border.BottomColor = System.Drawing.Color.Black
        Me.txtVehicleTaxiReturn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleTaxiReturn.Border.LeftColor = System.Drawing.Color.Black
        Me.txtVehicleTaxiReturn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleTaxiReturn.Border.RightColor = System.Drawing.Color.Black
        Me.txtVehicleTaxiReturn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleTaxiReturn.Border.TopColor = System.Drawing.Color.Black
        Me.txtVehicleTaxiReturn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtVehicleTaxiReturn.CanGrow = False
        Me.txtVehicleTaxiReturn.Height = 0.1736111!
        Me.txtVehicleTaxiReturn.Left = 6.625!
        Me.txtVehicleTaxiReturn.Name = "txtVehicleTaxiReturn"
        Me.txtVehicleTaxiReturn.Style = "text-align: center; font-weight: bold; font-size: 12pt; vertical-align: middle; " & _
            ""
        Me.txtVehicleTaxiReturn.Text = "X"
        Me.txtVehicleTaxiReturn.Top = 2.354167!
        Me.txtVehicleTaxiReturn.Width = 0.1736111!
        '
        'Shape8
        '
        Me.Shape8.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape8.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape8.Border.RightColor = System.Drawing.Color.Black
        Me.Shape8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape8.Border.TopColor = System.Drawing.Color.Black
        Me.Shape8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape8.Height = 0.1736111!
        Me.Shape8.Left = 6.0625!
        Me.Shape8.Name = "Shape8"
        Me.Shape8.RoundingRadius = 9.999999!
        Me.Shape8.Top = 2.1875!
        Me.Shape8.Width = 0.1736111!
        '
        'Shape9
        '
        Me.Shape9.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Border.RightColor = System.Drawing.Color.Black
        Me.Shape9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Border.TopColor = System.Drawing.Color.Black
        Me.Shape9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape9.Height = 0.1736111!
        Me.Shape9.Left = 6.0625!
        Me.Shape9.Name = "Shape9"
        Me.Shape9.RoundingRadius = 9.999999!
        Me.Shape9.Top = 2.354167!
        Me.Shape9.Width = 0.1736111!
        '
        'Shape10
        '
        Me.Shape10.Border.BottomColor = System.Drawing.Color.Black
        Me.Shape10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Border.LeftColor = System.Drawing.Color.Black
        Me.Shape10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Border.RightColor = System.Drawing.Color.Black
        Me.Shape10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Border.TopColor = System.Drawing.Color.Black
        Me.Shape10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Shape10.Height = 0.1736111!
        Me.Shape10.Left = 6.0625!
        Me.Shape10.Name = "Shape10"
        Me.Shape10.RoundingRadius = 9.999999!
        Me.Shape10.Top = 2.520833!
        Me.Shape10.Width = 0.1736111!
        '
        'Shape11
        '
        Me.Shape11.Border.BottomColor = System.Drawing.Color.Black
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
