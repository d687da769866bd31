Partial Public Class rptFiKelaSV126
    Inherits DataDynamics.ActiveReports.ActiveReport

	Private Sub InitializeComponentPart5()
        Me.txtVisitText3.Text = Nothing
        Me.txtVisitText3.Top = 7.54252!
        Me.txtVisitText3.Width = 2.065748!
        Me.txtVisitMeasure3.CanGrow = False
        Me.txtVisitMeasure3.Height = 0.1805556!
        Me.txtVisitMeasure3.Left = 2.529922!
        Me.txtVisitMeasure3.Name = "txtVisitMeasure3"
        Me.txtVisitMeasure3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.txtVisitMeasure3.Text = Nothing
        Me.txtVisitMeasure3.Top = 7.532284!
        Me.txtVisitMeasure3.Width = 0.7200787!
        Me.txtVisitPrice3.CanGrow = False
        Me.txtVisitPrice3.Height = 0.1805556!
        Me.txtVisitPrice3.Left = 6.282!
        Me.txtVisitPrice3.Name = "txtVisitPrice3"
        Me.txtVisitPrice3.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitPrice3.Text = Nothing
        Me.txtVisitPrice3.Top = 7.54204!
        Me.txtVisitPrice3.Width = 0.6859999!
        Me.txtVisitCompensation3.CanGrow = False
        Me.txtVisitCompensation3.Height = 0.1805556!
        Me.txtVisitCompensation3.Left = 7.031291!
        Me.txtVisitCompensation3.Name = "txtVisitCompensation3"
        Me.txtVisitCompensation3.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtVisitCompensation3.Text = Nothing
        Me.txtVisitCompensation3.Top = 7.542055!
        Me.txtVisitCompensation3.Width = 0.817709!
        Me.Line155.Height = 0!
        Me.Line155.Left = 1.730315!
        Me.Line155.LineWeight = 1.0!
        Me.Line155.Name = "Line155"
        Me.Line155.Top = 7.283465!
        Me.Line155.Width = 6.062992!
        Me.Line155.X1 = 1.730315!
        Me.Line155.X2 = 7.793307!
        Me.Line155.Y1 = 7.283465!
        Me.Line155.Y2 = 7.283465!
        Me.Line156.Height = 0!
        Me.Line156.Left = 1.730315!
        Me.Line156.LineWeight = 1.0!
        Me.Line156.Name = "Line156"
        Me.Line156.Top = 7.08819!
        Me.Line156.Width = 6.062992!
        Me.Line156.X1 = 1.730315!
        Me.Line156.X2 = 7.793307!
        Me.Line156.Y1 = 7.08819!
        Me.Line156.Y2 = 7.08819!
        Me.Line157.Height = 0!
        Me.Line157.Left = 1.730315!
        Me.Line157.LineWeight = 1.0!
        Me.Line157.Name = "Line157"
        Me.Line157.Top = 7.519685!
        Me.Line157.Width = 6.062992!
        Me.Line157.X1 = 1.730315!
        Me.Line157.X2 = 7.793307!
        Me.Line157.Y1 = 7.519685!
        Me.Line157.Y2 = 7.519685!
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
        Me.lblAttach2.Height = 0.1874056!
        Me.lblAttach2.HyperLink = Nothing
        Me.lblAttach2.Left = 5.124804!
        Me.lblAttach2.Name = "lblAttach2"
        Me.lblAttach2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblAttach2.Text = "kpl"
        Me.lblAttach2.Top = 14.29291!
        Me.lblAttach2.Width = 0.3055115!
        Me.Line118.Height = 0!
        Me.Line118.Left = 4.391733!
        Me.Line118.LineWeight = 1.0!
        Me.Line118.Name = "Line118"
        Me.Line118.Top = 14.47953!
        Me.Line118.Width = 0.7330709!
        Me.Line118.X1 = 4.391733!
        Me.Line118.X2 = 5.124804!
        Me.Line118.Y1 = 14.47953!
        Me.Line118.Y2 = 14.47953!
        Me.lblAttach.Height = 0.1874056!
        Me.lblAttach.HyperLink = Nothing
        Me.lblAttach.Left = 3.858268!
        Me.lblAttach.Name = "lblAttach"
        Me.lblAttach.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.lblAttach.Text = "Liitteet"
        Me.lblAttach.Top = 14.29212!
        Me.lblAttach.Width = 0.5334644!
        Me.Label27.Height = 0.1562986!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 4.0!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.Label27.Text = "Sähköpostiosoite"
        Me.Label27.Top = 16.07953!
        Me.Label27.Width = 2.1875!
        Me.Field1.Height = 0.1783447!
        Me.Field1.Left = 4.0!
        Me.Field1.Name = "Field1"
        Me.Field1.Style = "vertical-align: bottom; ddo-char-set: 0"
        Me.Field1.Text = Nothing
        Me.Field1.Top = 16.23583!
        Me.Field1.Width = 2.198819!
        Me.lblURL.Height = 0.156!
        Me.lblURL.HyperLink = Nothing
        Me.lblURL.Left = 3.622047!
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Style = "font-size: 8pt"
        Me.lblURL.Text = "www.kela.fi"
        Me.lblURL.Top = 22.71339!
        Me.lblURL.Width = 1.146!
        Me.Label1.Height = 0.1562014!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.4374017!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.Label1.Text = "HAKUAIKA          6 kuukautta maksun suorittamisesta."
        Me.Label1.Top = 14.99803!
        Me.Label1.Width = 6.812599!
        Me.lblBIC.Height = 0.1875!
        Me.lblBIC.HyperLink = Nothing
        Me.lblBIC.Left = 1.299213!
        Me.lblBIC.Name = "lblBIC"
        Me.lblBIC.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblBIC.Text = "BIC-pankkitunniste"
        Me.lblBIC.Top = 16.7315!
        Me.lblBIC.Width = 3.3125!
        Me.Barcode1.Direction = DataDynamics.ActiveReports.BarCodeDirection.BottomToTop
        Me.Barcode1.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode1.Height = 2.3333!
        Me.Barcode1.Left = 0.278!
        Me.Barcode1.Name = "Barcode1"
        Me.Barcode1.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_A
        Me.Barcode1.Text = "SV 126 SIVU 1"
        Me.Barcode1.Top = 9.083!
        Me.Barcode1.Width = 0.3937!
        Me.Barcode2.Direction = DataDynamics.ActiveReports.BarCodeDirection.BottomToTop
        Me.Barcode2.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode2.Height = 2.3333!
        Me.Barcode2.Left = 7.6111!
        Me.Barcode2.Name = "Barcode2"
        Me.Barcode2.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_A
        Me.Barcode2.Text = "SV 126 SIVU 2"
        Me.Barcode2.Top = 20.69311!
        Me.Barcode2.Width = 0.3937!
        Me.Line44.Height = 0!
        Me.Line44.Left = 1.732283!
        Me.Line44.LineWeight = 1.0!
        Me.Line44.Name = "Line44"
        Me.Line44.Top = 7.992126!
        Me.Line44.Width = 5.196851!
        Me.Line44.X1 = 1.732283!
        Me.Line44.X2 = 6.929134!
        Me.Line44.Y1 = 7.992126!
        Me.Line44.Y2 = 7.992126!
        Me.Line3.Height = 0!
        Me.Line3.Left = 0.9448819!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 2.401575!
        Me.Line3.Width = 6.889764!
        Me.Line3.X1 = 0.9448819!
        Me.Line3.X2 = 7.834646!
        Me.Line3.Y1 = 2.401575!
        Me.Line3.Y2 = 2.401575!
        Me.Label2.Height = 0.4599361!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 2.519685!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-family: Arial Narrow; font-size: 8.25pt; ddo-char-set: 0"
        Me.Label2.Text = "Suun ja hampaiden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tutkimus kerran joka" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "toinen kalentervuosi"
        Me.Label2.Top = 1.93219!
        Me.Label2.Width = 1.25315!
        Me.Label3.Height = 0.4599361!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.984253!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-family: Arial Narrow; font-size: 8.25pt; ddo-char-set: 0"
        Me.Label3.Text = "Terveydentilan vuoksi tarve suun ja" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "hampaiden tutkimukseen kerran" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "kalenterivuodessa"
        Me.Label3.Top = 1.914758!
        Me.Label3.Width = 2.006299!
        Me.Line1.Height = 1.144409E-05!
        Me.Line1.Left = 1.299213!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 16.73149!
        Me.Line1.Width = 5.950787!
        Me.Line1.X1 = 1.299213!
        Me.Line1.X2 = 7.25!
        Me.Line1.Y1 = 16.7315!
        Me.Line1.Y2 = 16.73149!
        Me.Line128.Height = 0!
        Me.Line128.Left = 0.433071!
        Me.Line128.LineWeight = 1.0!
        Me.Line128.Name = "Line128"
        Me.Line128.Top = 16.41417!
        Me.Line128.Width = 6.816929!
        Me.Line128.X1 = 0.433071!
        Me.Line128.X2 = 7.25!
        Me.Line128.Y1 = 16.41417!
        Me.Line128.Y2 = 16.41417!
        Me.Line126.Height = 0!
        Me.Line126.Left = 1.374902!
        Me.Line126.LineWeight = 1.0!
        Me.Line126.Name = "Line126"
        Me.Line126.Top = 16.07953!
        Me.Line126.Width = 5.875099!
        Me.Line126.X1 = 1.374902!
        Me.Line126.X2 = 7.250001!
        Me.Line126.Y1 = 16.07953!
        Me.Line126.Y2 = 16.07953!
        Me.Line147.Height = 0!
        Me.Line147.Left = 1.299213!
        Me.Line147.LineWeight = 1.0!
        Me.Line147.Name = "Line147"
        Me.Line147.Top = 18.97323!
        Me.Line147.Width = 5.950787!
        Me.Line147.X1 = 1.299213!
        Me.Line147.X2 = 7.25!
        Me.Line147.Y1 = 18.97323!
        Me.Line147.Y2 = 18.97323!
        Me.Line35.Height = 0!
        Me.Line35.Left = 0.944882!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 6.812599!
        Me.Line35.Width = 6.850393!
        Me.Line35.X1 = 0.944882!
        Me.Line35.X2 = 7.795275!
        Me.Line35.Y1 = 6.812599!
        Me.Line35.Y2 = 6.812599!
        Me.lblPatName.Height = 0.1248045!
        Me.lblPatName.HyperLink = Nothing
        Me.lblPatName.Left = 1.299213!
        Me.lblPatName.Name = "lblPatName"
        Me.lblPatName.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblPatName.Text = "Sukunimi ja etunimet"
        Me.lblPatName.Top = 15.15433!
        Me.lblPatName.Width = 5.875099!
        Me.Line119.Height = 0!
        Me.Line119.Left = 0.433071!
        Me.Line119.LineWeight = 3.0!
        Me.Line119.Name = "Line119"
        Me.Line119.Top = 15.15433!
        Me.Line119.Width = 6.816929!
        Me.Line119.X1 = 0.433071!
        Me.Line119.X2 = 7.25!
        Me.Line119.Y1 = 15.15433!
        Me.Line119.Y2 = 15.15433!
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0!
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 8.070867!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: norma" & _
                    "l; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-sty" & _
                    "le: italic", "Hea" & _
                    "ding2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.PictureExaminationEverySecondYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureExaminationEachYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitPrice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitCompensation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateCity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatAssure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCityDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalCostLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateCity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDivergent3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDivergent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDivergent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOrd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExaminationKelacodeLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExaminationDayTitleLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateOrdUS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUSCost2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OtherPlaceTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateOrdUS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOtherInformation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OtherPaymentsLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RefundTotalLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgItsAbout1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTreatment3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTextUs1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgFrontveteran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNamePat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DayOfBirthTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTreatment1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FrontveteranTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTreatment2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OperationSectionTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpecialistInitialsLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OperationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TeethTitleTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompensationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviantTimeTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDivergent2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDivergent3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExaminationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblItsAbout1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SignatureTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DentistSignatureTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTreatment4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateUS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPersNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Signature1Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PatientPartLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateUS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTextUs2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasureUS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasureUS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUSCost1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUSCompensation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumCompensation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExcess, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.txtInitial1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMeasure15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInitial16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTeeth16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrice16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompensation16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUSOtherPlace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmployer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitleP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfoPat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCostsTraffic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblYes3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHospital, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBank, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAuthority, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAuthorityText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderCityDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderPatSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTreatment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDiagnose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCompUS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDentist2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDivergent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitDate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitInitial1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitTeeth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitMeasure1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitInitial2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitTeeth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitText2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitMeasure2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitPrice2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitCompensation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitInitial3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitTeeth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitText3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitMeasure3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitPrice3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitCompensation3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAttach2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAttach, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblURL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBIC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
