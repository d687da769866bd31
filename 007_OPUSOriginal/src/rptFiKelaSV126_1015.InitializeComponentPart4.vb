Partial Public Class rptFiKelaSV126_1015
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " Windows Form Designer generated code "

  Private Sub InitializeComponentPart4()

    '
    'LabelPageNumber
    '
    Me.LabelPageNumber.Name = "LabelPageNumber"
    Me.LabelPageNumber.Style = "font-size: 8.25pt; font-weight: bold; text-align: right; ddo-char-set: 0"
    Me.LabelPageNumber.Text = "Sivu 1 (1)"
    Me.LabelPageNumber.Top = 11.02047!
    Me.LabelPageNumber.Width = 3.969062!
    '
    'lblTreatment
    '
    Me.lblTreatment.Height = 0.1574803!
    Me.lblTreatment.HyperLink = Nothing
    Me.lblTreatment.Left = 5.990551!
    Me.lblTreatment.Name = "lblTreatment"
    Me.lblTreatment.Style = "font-family: Arial Narrow; font-size: 8.25pt; ddo-char-set: 0"
    Me.lblTreatment.Text = "Poikkeuksellisesti korvattava hoito"
    Me.lblTreatment.Top = 1.874016!
    Me.lblTreatment.Width = 1.84252!
    '
    'lblDiagnose
    '
    Me.lblDiagnose.Height = 0.1875!
    Me.lblDiagnose.HyperLink = Nothing
    Me.lblDiagnose.Left = 0.9374018!
    Me.lblDiagnose.Name = "lblDiagnose"
    Me.lblDiagnose.Style = "font-family: Arial Narrow; font-size: 8.25pt; ddo-char-set: 0"
    Me.lblDiagnose.Text = "Sairauden diagnoosi, myös ICD-koodi"
    Me.lblDiagnose.Top = 2.40748!
    Me.lblDiagnose.Width = 2.291667!
    '
    'lblCompUS
    '
    Me.lblCompUS.Height = 0.4166667!
    Me.lblCompUS.HyperLink = Nothing
    Me.lblCompUS.Left = 7.032001!
    Me.lblCompUS.Name = "lblCompUS"
    Me.lblCompUS.Style = "font-family: Arial Narrow; font-size: 8.25pt"
    Me.lblCompUS.Text = "Tutkimusten korvaukset yhteensä *)"
    Me.lblCompUS.Top = 7.789646!
    Me.lblCompUS.Width = 0.8380005!
    '
    'Line153
    '
    Me.Line153.Height = 0.5511813!
    Me.Line153.Left = 5.393701!
    Me.Line153.LineWeight = 1.0!
    Me.Line153.Name = "Line153"
    Me.Line153.Top = 7.992126!
    Me.Line153.Width = 0.0!
    Me.Line153.X1 = 5.393701!
    Me.Line153.X2 = 5.393701!
    Me.Line153.Y1 = 7.992126!
    Me.Line153.Y2 = 8.543307!
    '
    'txtDentist2
    '
    Me.txtDentist2.CanGrow = False
    Me.txtDentist2.Height = 0.2917153!
    Me.txtDentist2.Left = 1.771654!
    Me.txtDentist2.Name = "txtDentist2"
    Me.txtDentist2.Style = "font-size: 8pt"
    Me.txtDentist2.Text = Nothing
    Me.txtDentist2.Top = 10.5937!
    Me.txtDentist2.Width = 6.072047!
    '
    'lblDivergent1
    '
    Me.lblDivergent1.Height = 0.2777778!
    Me.lblDivergent1.HyperLink = Nothing
    Me.lblDivergent1.Left = 1.979134!
    Me.lblDivergent1.Name = "lblDivergent1"
    Me.lblDivergent1.Style = "font-family: Arial Narrow; font-size: 8.25pt; vertical-align: middle; ddo-char-s" & _
        "et: 1"
    Me.lblDivergent1.Text = "Arkipäivänä klo 21-7"
    Me.lblDivergent1.Top = 6.8126!
    Me.lblDivergent1.Width = 1.520833!
    '
    'txtVisitDate1
    '
    Me.txtVisitDate1.CanGrow = False
    Me.txtVisitDate1.Height = 0.1805556!
    Me.txtVisitDate1.Left = 1.777953!
    Me.txtVisitDate1.Name = "txtVisitDate1"
    Me.txtVisitDate1.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitDate1.Text = Nothing
    Me.txtVisitDate1.Top = 7.083465!
    Me.txtVisitDate1.Width = 0.7417325!
    '
    'txtVisitDate2
    '
    Me.txtVisitDate2.CanGrow = False
    Me.txtVisitDate2.Height = 0.1805556!
    Me.txtVisitDate2.Left = 1.788189!
    Me.txtVisitDate2.Name = "txtVisitDate2"
    Me.txtVisitDate2.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitDate2.Text = Nothing
    Me.txtVisitDate2.Top = 7.315749!
    Me.txtVisitDate2.Width = 0.7417325!
    '
    'txtVisitDate3
    '
    Me.txtVisitDate3.CanGrow = False
    Me.txtVisitDate3.Height = 0.1805556!
    Me.txtVisitDate3.Left = 1.788189!
    Me.txtVisitDate3.Name = "txtVisitDate3"
    Me.txtVisitDate3.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitDate3.Text = Nothing
    Me.txtVisitDate3.Top = 7.532284!
    Me.txtVisitDate3.Width = 0.7417325!
    '
    'txtVisitInitial1
    '
    Me.txtVisitInitial1.CanGrow = False
    Me.txtVisitInitial1.Height = 0.1805556!
    Me.txtVisitInitial1.Left = 5.909843!
    Me.txtVisitInitial1.Name = "txtVisitInitial1"
    Me.txtVisitInitial1.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitInitial1.Text = Nothing
    Me.txtVisitInitial1.Top = 7.083465!
    Me.txtVisitInitial1.Width = 0.3031575!
    '
    'txtVisitTeeth1
    '
    Me.txtVisitTeeth1.CanGrow = False
    Me.txtVisitTeeth1.Height = 0.1805556!
    Me.txtVisitTeeth1.Left = 5.437402!
    Me.txtVisitTeeth1.Name = "txtVisitTeeth1"
    Me.txtVisitTeeth1.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitTeeth1.Text = Nothing
    Me.txtVisitTeeth1.Top = 7.083465!
    Me.txtVisitTeeth1.Width = 0.4062996!
    '
    'txtVisitText1
    '
    Me.txtVisitText1.CanGrow = False
    Me.txtVisitText1.Height = 0.1805556!
    Me.txtVisitText1.Left = 3.309055!
    Me.txtVisitText1.Name = "txtVisitText1"
    Me.txtVisitText1.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitText1.Text = Nothing
    Me.txtVisitText1.Top = 7.083465!
    Me.txtVisitText1.Width = 2.065748!
    '
    'txtVisitMeasure1
    '
    Me.txtVisitMeasure1.CanGrow = False
    Me.txtVisitMeasure1.Height = 0.1805556!
    Me.txtVisitMeasure1.Left = 2.529922!
    Me.txtVisitMeasure1.Name = "txtVisitMeasure1"
    Me.txtVisitMeasure1.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitMeasure1.Text = Nothing
    Me.txtVisitMeasure1.Top = 7.083465!
    Me.txtVisitMeasure1.Width = 0.7200787!
    '
    'txtVisitInitial2
    '
    Me.txtVisitInitial2.CanGrow = False
    Me.txtVisitInitial2.Height = 0.1805556!
    Me.txtVisitInitial2.Left = 5.909843!
    Me.txtVisitInitial2.Name = "txtVisitInitial2"
    Me.txtVisitInitial2.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitInitial2.Text = Nothing
    Me.txtVisitInitial2.Top = 7.315749!
    Me.txtVisitInitial2.Width = 0.3031575!
    '
    'txtVisitTeeth2
    '
    Me.txtVisitTeeth2.CanGrow = False
    Me.txtVisitTeeth2.Height = 0.1805556!
    Me.txtVisitTeeth2.Left = 5.437402!
    Me.txtVisitTeeth2.Name = "txtVisitTeeth2"
    Me.txtVisitTeeth2.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitTeeth2.Text = Nothing
    Me.txtVisitTeeth2.Top = 7.315749!
    Me.txtVisitTeeth2.Width = 0.4062996!
    '
    'txtVisitText2
    '
    Me.txtVisitText2.CanGrow = False
    Me.txtVisitText2.Height = 0.1805556!
    Me.txtVisitText2.Left = 3.309055!
    Me.txtVisitText2.Name = "txtVisitText2"
    Me.txtVisitText2.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitText2.Text = Nothing
    Me.txtVisitText2.Top = 7.315749!
    Me.txtVisitText2.Width = 2.065748!
    '
    'txtVisitMeasure2
    '
    Me.txtVisitMeasure2.CanGrow = False
    Me.txtVisitMeasure2.Height = 0.1805556!
    Me.txtVisitMeasure2.Left = 2.529922!
    Me.txtVisitMeasure2.Name = "txtVisitMeasure2"
    Me.txtVisitMeasure2.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitMeasure2.Text = Nothing
    Me.txtVisitMeasure2.Top = 7.315749!
    Me.txtVisitMeasure2.Width = 0.7200787!
    '
    'txtVisitPrice2
    '
    Me.txtVisitPrice2.CanGrow = False
    Me.txtVisitPrice2.Height = 0.1805556!
    Me.txtVisitPrice2.Left = 6.282!
    Me.txtVisitPrice2.Name = "txtVisitPrice2"
    Me.txtVisitPrice2.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
    Me.txtVisitPrice2.Text = Nothing
    Me.txtVisitPrice2.Top = 7.315269!
    Me.txtVisitPrice2.Width = 0.6859999!
    '
    'txtVisitCompensation2
    '
    Me.txtVisitCompensation2.CanGrow = False
    Me.txtVisitCompensation2.Height = 0.1805556!
    Me.txtVisitCompensation2.Left = 7.031291!
    Me.txtVisitCompensation2.Name = "txtVisitCompensation2"
    Me.txtVisitCompensation2.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
    Me.txtVisitCompensation2.Text = Nothing
    Me.txtVisitCompensation2.Top = 7.315284!
    Me.txtVisitCompensation2.Width = 0.817709!
    '
    'txtVisitInitial3
    '
    Me.txtVisitInitial3.CanGrow = False
    Me.txtVisitInitial3.Height = 0.1805556!
    Me.txtVisitInitial3.Left = 5.909843!
    Me.txtVisitInitial3.Name = "txtVisitInitial3"
    Me.txtVisitInitial3.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitInitial3.Text = Nothing
    Me.txtVisitInitial3.Top = 7.54252!
    Me.txtVisitInitial3.Width = 0.3031575!
    '
    'txtVisitTeeth3
    '
    Me.txtVisitTeeth3.CanGrow = False
    Me.txtVisitTeeth3.Height = 0.1805556!
    Me.txtVisitTeeth3.Left = 5.437402!
    Me.txtVisitTeeth3.Name = "txtVisitTeeth3"
    Me.txtVisitTeeth3.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitTeeth3.Text = Nothing
    Me.txtVisitTeeth3.Top = 7.54252!
    Me.txtVisitTeeth3.Width = 0.4062996!
    '
    'txtVisitText3
    '
    Me.txtVisitText3.CanGrow = False
    Me.txtVisitText3.Height = 0.1805556!
    Me.txtVisitText3.Left = 3.309055!
    Me.txtVisitText3.Name = "txtVisitText3"
    Me.txtVisitText3.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitText3.Text = Nothing
    Me.txtVisitText3.Top = 7.54252!
    Me.txtVisitText3.Width = 2.065748!
    '
    'txtVisitMeasure3
    '
    Me.txtVisitMeasure3.CanGrow = False
    Me.txtVisitMeasure3.Height = 0.1805556!
    Me.txtVisitMeasure3.Left = 2.529922!
    Me.txtVisitMeasure3.Name = "txtVisitMeasure3"
    Me.txtVisitMeasure3.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.txtVisitMeasure3.Text = Nothing
    Me.txtVisitMeasure3.Top = 7.532284!
    Me.txtVisitMeasure3.Width = 0.7200787!
    '
    'txtVisitPrice3
    '
    Me.txtVisitPrice3.CanGrow = False
    Me.txtVisitPrice3.Height = 0.1805556!
    Me.txtVisitPrice3.Left = 6.282!
    Me.txtVisitPrice3.Name = "txtVisitPrice3"
    Me.txtVisitPrice3.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
    Me.txtVisitPrice3.Text = Nothing
    Me.txtVisitPrice3.Top = 7.54204!
    Me.txtVisitPrice3.Width = 0.6859999!
    '
    'txtVisitCompensation3
    '
    Me.txtVisitCompensation3.CanGrow = False
    Me.txtVisitCompensation3.Height = 0.1805556!
    Me.txtVisitCompensation3.Left = 7.031291!
    Me.txtVisitCompensation3.Name = "txtVisitCompensation3"
    Me.txtVisitCompensation3.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
    Me.txtVisitCompensation3.Text = Nothing
    Me.txtVisitCompensation3.Top = 7.542055!
    Me.txtVisitCompensation3.Width = 0.817709!
    '
    'Line155
    '
    Me.Line155.Height = 0.0!
    Me.Line155.Left = 1.730315!
    Me.Line155.LineWeight = 1.0!
    Me.Line155.Name = "Line155"
    Me.Line155.Top = 7.283465!
    Me.Line155.Width = 6.062992!
    Me.Line155.X1 = 1.730315!
    Me.Line155.X2 = 7.793307!
    Me.Line155.Y1 = 7.283465!
    Me.Line155.Y2 = 7.283465!
    '
    'Line156
    '
    Me.Line156.Height = 0.0!
    Me.Line156.Left = 1.730315!
    Me.Line156.LineWeight = 1.0!
    Me.Line156.Name = "Line156"
    Me.Line156.Top = 7.08819!
    Me.Line156.Width = 6.062992!
    Me.Line156.X1 = 1.730315!
    Me.Line156.X2 = 7.793307!
    Me.Line156.Y1 = 7.08819!
    Me.Line156.Y2 = 7.08819!
    '
    'Line157
    '
    Me.Line157.Height = 0.0!
    Me.Line157.Left = 1.730315!
    Me.Line157.LineWeight = 1.0!
    Me.Line157.Name = "Line157"
    Me.Line157.Top = 7.519685!
    Me.Line157.Width = 6.062992!
    Me.Line157.X1 = 1.730315!
    Me.Line157.X2 = 7.793307!
    Me.Line157.Y1 = 7.519685!
    Me.Line157.Y2 = 7.519685!
    '
    'Line159
    '
    Me.Line159.Height = 0.667716!
    Me.Line159.Left = 5.885434!
    Me.Line159.LineWeight = 1.0!
    Me.Line159.Name = "Line159"
    Me.Line159.Top = 7.08819!
    Me.Line159.Width = 6.580353E-05!
    Me.Line159.X1 = 5.885434!
    Me.Line159.X2 = 5.8855!
    Me.Line159.Y1 = 7.08819!
    Me.Line159.Y2 = 7.755906!
    '
    'Line160
    '
    Me.Line160.Height = 0.6653543!
    Me.Line160.Left = 5.393701!
    Me.Line160.LineWeight = 1.0!
    Me.Line160.Name = "Line160"
    Me.Line160.Top = 7.090552!
    Me.Line160.Width = 0.0!
    Me.Line160.X1 = 5.393701!
    Me.Line160.X2 = 5.393701!
    Me.Line160.Y1 = 7.090552!
    Me.Line160.Y2 = 7.755906!
    '
    'Line161
    '
    Me.Line161.Height = 0.6653543!
    Me.Line161.Left = 2.519685!
    Me.Line161.LineWeight = 1.0!
    Me.Line161.Name = "Line161"
    Me.Line161.Top = 7.090552!
    Me.Line161.Width = 0.0!
    Me.Line161.X1 = 2.519685!
    Me.Line161.X2 = 2.519685!
    Me.Line161.Y1 = 7.090552!
    Me.Line161.Y2 = 7.755906!
    '
    'Line162
    '
    Me.Line162.Height = 0.6653543!
    Me.Line162.Left = 3.267717!
    Me.Line162.LineWeight = 1.0!
    Me.Line162.Name = "Line162"
    Me.Line162.Top = 7.090552!
    Me.Line162.Width = 0.0!
    Me.Line162.X1 = 3.267717!
    Me.Line162.X2 = 3.267717!
    Me.Line162.Y1 = 7.090552!
    Me.Line162.Y2 = 7.755906!
    '
    'Line163
    '
    Me.Line163.Height = 0.667716!
    Me.Line163.Left = 6.263!
    Me.Line163.LineWeight = 1.0!
    Me.Line163.Name = "Line163"
    Me.Line163.Top = 7.088!
    Me.Line163.Width = 0.0!
    Me.Line163.X1 = 6.263!
    Me.Line163.X2 = 6.263!
    Me.Line163.Y1 = 7.088!
    Me.Line163.Y2 = 7.755716!
    '
    'Code128ABarcode1
    '
    Me.Code128ABarcode1.Direction = DataDynamics.ActiveReports.BarCodeDirection.BottomToTop
    Me.Code128ABarcode1.Font = New System.Drawing.Font("Courier New", 8.0!)
    Me.Code128ABarcode1.Height = 2.3333!
    Me.Code128ABarcode1.Left = 0.305!
    Me.Code128ABarcode1.Name = "Code128ABarcode1"
    Me.Code128ABarcode1.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_A
    Me.Code128ABarcode1.Text = "SV 126 SIVU 1"
    Me.Code128ABarcode1.Top = 8.864!
    Me.Code128ABarcode1.Width = 0.3937!
    '
    'Line44
    '
    Me.Line44.Height = 0.0!
    Me.Line44.Left = 1.732283!
    Me.Line44.LineWeight = 1.0!
    Me.Line44.Name = "Line44"
    Me.Line44.Top = 7.992126!
    Me.Line44.Width = 5.196851!
    Me.Line44.X1 = 1.732283!
    Me.Line44.X2 = 6.929134!
    Me.Line44.Y1 = 7.992126!
    Me.Line44.Y2 = 7.992126!
    '
    'Line3
    '
    Me.Line3.Height = 0.0!
    Me.Line3.Left = 0.9448819!
    Me.Line3.LineWeight = 1.0!
    Me.Line3.Name = "Line3"
    Me.Line3.Top = 2.401575!
    Me.Line3.Width = 6.889764!
    Me.Line3.X1 = 0.9448819!
    Me.Line3.X2 = 7.834646!
    Me.Line3.Y1 = 2.401575!
    Me.Line3.Y2 = 2.401575!
    '
    'Label2
    '
    Me.Label2.Height = 0.4599361!
    Me.Label2.HyperLink = Nothing
    Me.Label2.Left = 2.519685!
    Me.Label2.Name = "Label2"
    Me.Label2.Style = "font-family: Arial Narrow; font-size: 8.25pt; ddo-char-set: 0"
    Me.Label2.Text = "Suun ja hampaiden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tutkimus kerran joka" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "toinen kalentervuosi"
    Me.Label2.Top = 1.93219!
    Me.Label2.Width = 1.25315!
    '
    'Label3
    '
    Me.Label3.Height = 0.4599361!
    Me.Label3.HyperLink = Nothing
    Me.Label3.Left = 3.984253!
    Me.Label3.Name = "Label3"
    Me.Label3.Style = "font-family: Arial Narrow; font-size: 8.25pt; ddo-char-set: 0"
    Me.Label3.Text = "Terveydentilan vuoksi tarve suun ja" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "hampaiden tutkimukseen kerran" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "kalenterivuodessa"
    Me.Label3.Top = 1.914758!
    Me.Label3.Width = 2.006299!
    '
    'Line35
    '
    Me.Line35.Height = 0.0!
    Me.Line35.Left = 0.944882!
    Me.Line35.LineWeight = 1.0!
    Me.Line35.Name = "Line35"
    Me.Line35.Top = 6.812599!
    Me.Line35.Width = 6.850393!
    Me.Line35.X1 = 0.944882!
    Me.Line35.X2 = 7.795275!
    Me.Line35.Y1 = 6.812599!
    Me.Line35.Y2 = 6.812599!
    '
    'SubReport1
    '
    Me.SubReport1.CloseBorder = False
    Me.SubReport1.Height = 0.197!
    Me.SubReport1.Left = 0!
    Me.SubReport1.Name = "SubReport1"
    Me.SubReport1.Report = Nothing
    Me.SubReport1.ReportName = "SubReport1"
    Me.SubReport1.Top = 11.198!
    Me.SubReport1.Width = 8.26!
    '
    'rptFiKelaSV126_1015
    '
    Me.MasterReport = False
    Me.PageSettings.Margins.Bottom = 0.003472222!
    Me.PageSettings.Margins.Left = 0.0!
    Me.PageSettings.Margins.Right = 0.003472222!
    Me.PageSettings.Margins.Top = 0.0!
    Me.PageSettings.PaperHeight = 11.0!
    Me.PageSettings.PaperWidth = 8.5!
    Me.PrintWidth = 8.26!
    Me.Sections.Add(Me.Detail)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: norm" & _
                "al; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", _
                "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", _
                "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-s" & _
                "ize: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", _
                "Heading3", "Normal"))

    CType(PictureExaminationEverySecondYear, System.ComponentModel.ISupportInitialize).EndInit()
    CType(PictureExaminationEachYear, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitPrice1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitCompensation1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtName, System.ComponentModel.ISupportInitialize).EndInit()
    CType(TotalCostLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(imgDivergent3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(imgDivergent2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(imgDivergent1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblCost, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblOrd, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblUS, System.ComponentModel.ISupportInitialize).EndInit()
    CType(ExaminationKelacodeLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(ExaminationDayTitleLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDateOrdUS2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtUSCost2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(OtherPlaceTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDateOrdUS1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtOtherInformation, System.ComponentModel.ISupportInitialize).EndInit()
    CType(OtherPaymentsLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Label15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(RefundTotalLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtSumCost, System.ComponentModel.ISupportInitialize).EndInit()
    CType(imgItsAbout1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(imgTreatment3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTextUs1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(imgFrontveteran, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblNamePat, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Label24, System.ComponentModel.ISupportInitialize).EndInit()
    CType(DayOfBirthTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblTreatment1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(FrontveteranTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblTreatment2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(OperationSectionTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(EntryDateTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(SpecialistInitialsLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(OperationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(TeethTitleTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(CostTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(CompensationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(DeviantTimeTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblDivergent2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblDivergent3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(ExaminationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblItsAbout1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(SignatureTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(DentistSignatureTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(imgTreatment4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDateUS1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPersNumber, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Signature1Label, System.ComponentModel.ISupportInitialize).EndInit()
    CType(PatientPartLabel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDateUS2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTextUs2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasureUS1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasureUS2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtUSCost1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtUSCompensation, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtSumCompensation, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtExcess, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDate15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtMeasure15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtInitial16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtTeeth16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtText16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtPrice16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtCompensation16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtUSOtherPlace, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtEmployer, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Label17, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblTitle1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Label20, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Label21, System.ComponentModel.ISupportInitialize).EndInit()
    CType(LabelPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblTreatment, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblDiagnose, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblCompUS, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtDentist2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(lblDivergent1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitDate1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitDate2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitDate3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitInitial1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitTeeth1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitText1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitMeasure1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitInitial2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitTeeth2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitText2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitMeasure2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitPrice2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitCompensation2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitInitial3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitTeeth3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitText3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitMeasure3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitPrice3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(txtVisitCompensation3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Label3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
  End Sub

#End Region

End Class
