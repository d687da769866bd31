Partial Public Class rptFDoctorCertificate
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFDoctorCertificate))
        Me.Field10.CanGrow = false
        Me.Field10.Height = 0.15625!
        Me.Field10.Left = 3.895833!
        Me.Field10.Name = "Field10"
        Me.Field10.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field10.Text = Nothing
        Me.Field10.Top = 7.673611!
        Me.Field10.Width = 3.21875!
        Me.Field11.Border.BottomColor = System.Drawing.Color.Black
        Me.Field11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field11.Border.LeftColor = System.Drawing.Color.Black
        Me.Field11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field11.Border.RightColor = System.Drawing.Color.Black
        Me.Field11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field11.Border.TopColor = System.Drawing.Color.Black
        Me.Field11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field11.CanGrow = false
        Me.Field11.Height = 0.15625!
        Me.Field11.Left = 3.895833!
        Me.Field11.Name = "Field11"
        Me.Field11.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field11.Text = Nothing
        Me.Field11.Top = 7.989583!
        Me.Field11.Width = 3.21875!
        Me.Field12.Border.BottomColor = System.Drawing.Color.Black
        Me.Field12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field12.Border.LeftColor = System.Drawing.Color.Black
        Me.Field12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field12.Border.RightColor = System.Drawing.Color.Black
        Me.Field12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field12.Border.TopColor = System.Drawing.Color.Black
        Me.Field12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field12.CanGrow = false
        Me.Field12.Height = 0.15625!
        Me.Field12.Left = 3.895833!
        Me.Field12.Name = "Field12"
        Me.Field12.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field12.Text = Nothing
        Me.Field12.Top = 8.465278!
        Me.Field12.Width = 3.21875!
        Me.Field13.Border.BottomColor = System.Drawing.Color.Black
        Me.Field13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field13.Border.LeftColor = System.Drawing.Color.Black
        Me.Field13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field13.Border.RightColor = System.Drawing.Color.Black
        Me.Field13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field13.Border.TopColor = System.Drawing.Color.Black
        Me.Field13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field13.CanGrow = false
        Me.Field13.Height = 0.3472222!
        Me.Field13.Left = 3.75!
        Me.Field13.Name = "Field13"
        Me.Field13.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field13.Text = Nothing
        Me.Field13.Top = 9.128472!
        Me.Field13.Width = 3.402778!
        Me.Field14.Border.BottomColor = System.Drawing.Color.Black
        Me.Field14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field14.Border.LeftColor = System.Drawing.Color.Black
        Me.Field14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field14.Border.RightColor = System.Drawing.Color.Black
        Me.Field14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field14.Border.TopColor = System.Drawing.Color.Black
        Me.Field14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field14.CanGrow = false
        Me.Field14.Height = 0.2951389!
        Me.Field14.Left = 3.75!
        Me.Field14.Name = "Field14"
        Me.Field14.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field14.Text = Nothing
        Me.Field14.Top = 9.524306!
        Me.Field14.Width = 3.402778!
        Me.Field15.Border.BottomColor = System.Drawing.Color.Black
        Me.Field15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field15.Border.LeftColor = System.Drawing.Color.Black
        Me.Field15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field15.Border.RightColor = System.Drawing.Color.Black
        Me.Field15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field15.Border.TopColor = System.Drawing.Color.Black
        Me.Field15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field15.CanGrow = false
        Me.Field15.Height = 1.3125!
        Me.Field15.Left = 3.75!
        Me.Field15.Name = "Field15"
        Me.Field15.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field15.Text = Nothing
        Me.Field15.Top = 9.888889!
        Me.Field15.Width = 3.402778!
        Me.Field18.Border.BottomColor = System.Drawing.Color.Black
        Me.Field18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field18.Border.LeftColor = System.Drawing.Color.Black
        Me.Field18.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field18.Border.RightColor = System.Drawing.Color.Black
        Me.Field18.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field18.Border.TopColor = System.Drawing.Color.Black
        Me.Field18.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field18.CanGrow = false
        Me.Field18.Height = 0.15625!
        Me.Field18.Left = 4.552083!
        Me.Field18.Name = "Field18"
        Me.Field18.Style = "font-size: 8pt; "
        Me.Field18.Text = "förutsatt anlitande av"
        Me.Field18.Top = 1.802083!
        Me.Field18.Width = 1.229167!
        Me.Field22.Border.BottomColor = System.Drawing.Color.Black
        Me.Field22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field22.Border.LeftColor = System.Drawing.Color.Black
        Me.Field22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field22.Border.RightColor = System.Drawing.Color.Black
        Me.Field22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field22.Border.TopColor = System.Drawing.Color.Black
        Me.Field22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field22.CanGrow = false
        Me.Field22.Height = 0.15625!
        Me.Field22.Left = 0.2569444!
        Me.Field22.Name = "Field22"
        Me.Field22.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field22.Text = Nothing
        Me.Field22.Top = 8.954861!
        Me.Field22.Width = 3.298611!
        Me.Field23.Border.BottomColor = System.Drawing.Color.Black
        Me.Field23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field23.Border.LeftColor = System.Drawing.Color.Black
        Me.Field23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field23.Border.RightColor = System.Drawing.Color.Black
        Me.Field23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field23.Border.TopColor = System.Drawing.Color.Black
        Me.Field23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field23.CanGrow = false
        Me.Field23.Height = 0.15625!
        Me.Field23.Left = 0.2569444!
        Me.Field23.Name = "Field23"
        Me.Field23.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field23.Text = Nothing
        Me.Field23.Top = 9.267361!
        Me.Field23.Width = 3.298611!
        Me.Field24.Border.BottomColor = System.Drawing.Color.Black
        Me.Field24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field24.Border.LeftColor = System.Drawing.Color.Black
        Me.Field24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field24.Border.RightColor = System.Drawing.Color.Black
        Me.Field24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field24.Border.TopColor = System.Drawing.Color.Black
        Me.Field24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field24.CanGrow = false
        Me.Field24.Height = 0.15625!
        Me.Field24.Left = 0.2569444!
        Me.Field24.Name = "Field24"
        Me.Field24.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field24.Text = Nothing
        Me.Field24.Top = 9.583333!
        Me.Field24.Width = 3.298611!
        Me.Field25.Border.BottomColor = System.Drawing.Color.Black
        Me.Field25.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field25.Border.LeftColor = System.Drawing.Color.Black
        Me.Field25.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field25.Border.RightColor = System.Drawing.Color.Black
        Me.Field25.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field25.Border.TopColor = System.Drawing.Color.Black
        Me.Field25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field25.CanGrow = false
        Me.Field25.Height = 0.15625!
        Me.Field25.Left = 3.96875!
        Me.Field25.Name = "Field25"
        Me.Field25.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field25.Text = Nothing
        Me.Field25.Top = 7.534722!
        Me.Field25.Width = 3.125!
        Me.Field26.Border.BottomColor = System.Drawing.Color.Black
        Me.Field26.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field26.Border.LeftColor = System.Drawing.Color.Black
        Me.Field26.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field26.Border.RightColor = System.Drawing.Color.Black
        Me.Field26.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field26.Border.TopColor = System.Drawing.Color.Black
        Me.Field26.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field26.CanGrow = false
        Me.Field26.Height = 0.15625!
        Me.Field26.Left = 3.96875!
        Me.Field26.Name = "Field26"
        Me.Field26.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field26.Text = Nothing
        Me.Field26.Top = 7.829861!
        Me.Field26.Width = 3.125!
        Me.Field27.Border.BottomColor = System.Drawing.Color.Black
        Me.Field27.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field27.Border.LeftColor = System.Drawing.Color.Black
        Me.Field27.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field27.Border.RightColor = System.Drawing.Color.Black
        Me.Field27.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field27.Border.TopColor = System.Drawing.Color.Black
        Me.Field27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field27.CanGrow = false
        Me.Field27.Height = 0.3229167!
        Me.Field27.Left = 3.96875!
        Me.Field27.Name = "Field27"
        Me.Field27.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field27.Text = Nothing
        Me.Field27.Top = 8.145833!
        Me.Field27.Width = 3.125!
        Me.Field28.Border.BottomColor = System.Drawing.Color.Black
        Me.Field28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field28.Border.LeftColor = System.Drawing.Color.Black
        Me.Field28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field28.Border.RightColor = System.Drawing.Color.Black
        Me.Field28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field28.Border.TopColor = System.Drawing.Color.Black
        Me.Field28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Field28.CanGrow = false
        Me.Field28.Height = 0.4340278!
        Me.Field28.Left = 3.96875!
        Me.Field28.Name = "Field28"
        Me.Field28.Style = "ddo-char-set: 0; font-size: 9pt; "
        Me.Field28.Text = Nothing
        Me.Field28.Top = 8.625!
        Me.Field28.Width = 3.125!
        Me.RichTextBox1.AutoReplaceFields = true
        Me.RichTextBox1.BackColor = System.Drawing.Color.Transparent
        Me.RichTextBox1.Border.BottomColor = System.Drawing.Color.Black
        Me.RichTextBox1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.RichTextBox1.Border.LeftColor = System.Drawing.Color.Black
        Me.RichTextBox1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.RichTextBox1.Border.RightColor = System.Drawing.Color.Black
        Me.RichTextBox1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.RichTextBox1.Border.TopColor = System.Drawing.Color.Black
        Me.RichTextBox1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.RichTextBox1.Font = New System.Drawing.Font("Arial", 10!)
        Me.RichTextBox1.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox1.Height = 0.1875!
        Me.RichTextBox1.Left = 0!
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.RTF = resources.GetString("RichTextBox1.RTF")
        Me.RichTextBox1.Top = 4.375!
        Me.RichTextBox1.Width = 6.875!
        Me.RichTextBox2.AutoReplaceFields = true
        Me.RichTextBox2.BackColor = System.Drawing.Color.Transparent
        Me.RichTextBox2.Border.BottomColor = System.Drawing.Color.Black
        Me.RichTextBox2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.RichTextBox2.Border.LeftColor = System.Drawing.Color.Black
        Me.RichTextBox2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.RichTextBox2.Border.RightColor = System.Drawing.Color.Black
        Me.RichTextBox2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.RichTextBox2.Border.TopColor = System.Drawing.Color.Black
        Me.RichTextBox2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.RichTextBox2.Font = New System.Drawing.Font("Arial", 10!)
        Me.RichTextBox2.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox2.Height = 0.1875!
        Me.RichTextBox2.Left = 4.5625!
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.RTF = resources.GetString("RichTextBox2.RTF")
        Me.RichTextBox2.Top = 1.625!
        Me.RichTextBox2.Width = 1.25!
        Me.MasterReport = false
        Me.PageSettings.Margins.Bottom = 0!
        Me.PageSettings.Margins.Left = 0!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.177083!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma"& _ 
                    "l; font-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita"& _ 
                    "lic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.txtRehabRecommended, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRehabReferred, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRehabInvestigation, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtRehabNoNeed, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCompanionTurnNo, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCompanionReturnNo, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCompanionTurnYes, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtConcern1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtVehicleAmbulanceReturn, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtVehicleOtherReturn, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtVehicleGeneralReturn, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtVehicleTaxiReturn, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtConcern2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtCompanionReturnYes, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtVehicleOtherTurn, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtVehicleAmbulanceTurn, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtVehicleTaxiTurn, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtVehicleGeneralTurn, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblWorkingCapicityDate, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCompanion1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblYes10, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblConcern2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblConcern3, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblNotes, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblTitle2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblTitle3, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtSSN, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtWork, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblWork, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblEmployeer, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtEmployeer, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtDisablement, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDisablement, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtIllnessTypeDay, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtIllnessTypeMonth, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtIllnessTypeYear, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDot2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblVehicle1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDestination, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblReturn, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblVehicle2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblVehicle3, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblVehicle4, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblVehicle5, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblYes1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblYes2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblYes3, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblYes4, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblYes5, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblYes6, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblYes7, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblYes8, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtWorkingCapicity, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblWorkingCapicity, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtWorkingCapicityTime, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblWorkingCapicityTime, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblConcern1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCompanion2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblNo1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblNo2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblYes9, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblRehab, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtWorkCapacityDay, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtWorkCapacityMonth, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtWorkCapacityYear, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblRehab1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblRehab2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblRehab3, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblRehab4, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtSign1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblSign1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtSign2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblSign2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblInfo1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblFooter, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field2, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field3, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field4, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field5, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field6, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field7, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field8, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field9, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field10, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field11, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field12, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field13, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field14, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field15, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field18, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field22, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field23, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field24, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field25, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field26, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field27, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Field28, System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit
    End Sub
End Class
