#Region "Imports"

Imports OPUS.UI.GUI
Imports OPUS.UI.GUI.CommonProgressFunctions
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.Kassa
Imports OPUS.UI.GUI.CommonLabelFunctions
Imports OPUS.UI.GUI.CommonValidatingFunctions
Imports Opus.Common
Imports Opus.Common.CodeText

#End Region

Partial Public Class rptFiKelaSV3SHS
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFiKelaSV3SHS))
        Me.picKELA2.Width = 1.063!
        Me.picFPA2.Height = 0.563!
        Me.picFPA2.ImageData = CType(resources.GetObject("picFPA2.ImageData"), System.IO.Stream)
        Me.picFPA2.Left = 0.0625!
        Me.picFPA2.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.picFPA2.Name = "picFPA2"
        Me.picFPA2.Top = 11.419!
        Me.picFPA2.Visible = False
        Me.picFPA2.Width = 1.0!
        Me.lblBIC.Height = 0.1875!
        Me.lblBIC.HyperLink = Nothing
        Me.lblBIC.Left = 0.9375!
        Me.lblBIC.Name = "lblBIC"
        Me.lblBIC.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblBIC.Text = "BIC-pankkitunniste"
        Me.lblBIC.Top = 15.6065!
        Me.lblBIC.Width = 3.3125!
        Me.lblCostsTotal.Height = 0.4923611!
        Me.lblCostsTotal.HyperLink = Nothing
        Me.lblCostsTotal.Left = 5.639!
        Me.lblCostsTotal.Name = "lblCostsTotal"
        Me.lblCostsTotal.Style = "font-size: 8pt"
        Me.lblCostsTotal.Text = "Kustannukset yhteensä"
        Me.lblCostsTotal.Top = 8.738001!
        Me.lblCostsTotal.Width = 0.795!
        Me.txtTotalExpenses.CanGrow = False
        Me.txtTotalExpenses.Height = 0.313!
        Me.txtTotalExpenses.Left = 5.639!
        Me.txtTotalExpenses.Name = "txtTotalExpenses"
        Me.txtTotalExpenses.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtTotalExpenses.Text = Nothing
        Me.txtTotalExpenses.Top = 8.995001!
        Me.txtTotalExpenses.Width = 0.7668889!
        Me.lblDentistName.Height = 0.217!
        Me.lblDentistName.HyperLink = Nothing
        Me.lblDentistName.Left = 2.009!
        Me.lblDentistName.Name = "lblDentistName"
        Me.lblDentistName.Style = "font-size: 8pt; text-align: left"
        Me.lblDentistName.Text = "Määräyksen antanut hammaslääkäri"
        Me.lblDentistName.Top = 3.257!
        Me.lblDentistName.Width = 2.615!
        Me.lblDecisionDate.Height = 0.217!
        Me.lblDecisionDate.HyperLink = Nothing
        Me.lblDecisionDate.Left = 5.167!
        Me.lblDecisionDate.Name = "lblDecisionDate"
        Me.lblDecisionDate.Style = "font-size: 8pt"
        Me.lblDecisionDate.Text = "Määräyspäivä"
        Me.lblDecisionDate.Top = 3.256001!
        Me.lblDecisionDate.Width = 0.9579999!
        Me.lblDecisionTimes.Height = 0.3215001!
        Me.lblDecisionTimes.HyperLink = Nothing
        Me.lblDecisionTimes.Left = 6.256001!
        Me.lblDecisionTimes.Name = "lblDecisionTimes"
        Me.lblDecisionTimes.Style = "font-size: 8pt"
        Me.lblDecisionTimes.Text = "Määrätyt hoitokerrat," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "lkm"
        Me.lblDecisionTimes.Top = 3.257!
        Me.lblDecisionTimes.Width = 1.170999!
        Me.txtDentistNumber.Height = 0.28125!
        Me.txtDentistNumber.Left = 0.448!
        Me.txtDentistNumber.Name = "txtDentistNumber"
        Me.txtDentistNumber.Style = "text-justify: auto"
        Me.txtDentistNumber.Text = Nothing
        Me.txtDentistNumber.Top = 3.419001!
        Me.txtDentistNumber.Width = 0.9583333!
        Me.txtDecisionDentistName.Height = 0.28125!
        Me.txtDecisionDentistName.Left = 2.009!
        Me.txtDecisionDentistName.Name = "txtDecisionDentistName"
        Me.txtDecisionDentistName.Style = "text-justify: auto"
        Me.txtDecisionDentistName.Text = Nothing
        Me.txtDecisionDentistName.Top = 3.423001!
        Me.txtDecisionDentistName.Width = 2.615!
        Me.txtDecisionDate.Height = 0.28125!
        Me.txtDecisionDate.Left = 5.167!
        Me.txtDecisionDate.Name = "txtDecisionDate"
        Me.txtDecisionDate.Style = "text-justify: auto"
        Me.txtDecisionDate.Text = Nothing
        Me.txtDecisionDate.Top = 3.418!
        Me.txtDecisionDate.Width = 0.9829998!
        Me.txtTreatmentTimes.Height = 0.2302508!
        Me.txtTreatmentTimes.Left = 6.319!
        Me.txtTreatmentTimes.Name = "txtTreatmentTimes"
        Me.txtTreatmentTimes.Style = "text-justify: auto"
        Me.txtTreatmentTimes.Text = Nothing
        Me.txtTreatmentTimes.Top = 3.474!
        Me.txtTreatmentTimes.Width = 0.9829998!
        Me.Shape1.Height = 0.1736111!
        Me.Shape1.Left = 5.482472!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 2.930613!
        Me.Shape1.Width = 0.1736111!
        Me.lblFrontVeteran.Height = 0.2777778!
        Me.lblFrontVeteran.HyperLink = Nothing
        Me.lblFrontVeteran.Left = 5.729!
        Me.lblFrontVeteran.Name = "lblFrontVeteran"
        Me.lblFrontVeteran.Style = "font-size: 8.5pt; vertical-align: bottom; ddo-char-set: 0"
        Me.lblFrontVeteran.Text = "Rintamaveteraani /" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "miinanraivaaja"
        Me.lblFrontVeteran.Top = 2.882!
        Me.lblFrontVeteran.Width = 1.683!
        Me.imgFrontVeteran.Height = 0.1736111!
        Me.imgFrontVeteran.HyperLink = Nothing
        Me.imgFrontVeteran.ImageData = CType(resources.GetObject("imgFrontVeteran.ImageData"), System.IO.Stream)
        Me.imgFrontVeteran.Left = 5.481778!
        Me.imgFrontVeteran.LineColor = System.Drawing.Color.Black
        Me.imgFrontVeteran.LineWeight = 1.0!
        Me.imgFrontVeteran.Name = "imgFrontVeteran"
        Me.imgFrontVeteran.Top = 2.930613!
        Me.imgFrontVeteran.Visible = False
        Me.imgFrontVeteran.Width = 0.1736111!
        Me.txtTopHeader1.Height = 0.3960833!
        Me.txtTopHeader1.Left = 3.125!
        Me.txtTopHeader1.Name = "txtTopHeader1"
        Me.txtTopHeader1.Style = "font-size: 11.25pt; font-weight: bold; ddo-char-set: 0"
        Me.txtTopHeader1.Text = "SELVITYS suuhygienistin antamasta hoidosta" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ja perityistä palkkioista"
        Me.txtTopHeader1.Top = 0.07291666!
        Me.txtTopHeader1.Width = 3.843!
        Me.txtTopHeader2.Height = 0.1979167!
        Me.txtTopHeader2.Left = 3.136!
        Me.txtTopHeader2.Name = "txtTopHeader2"
        Me.txtTopHeader2.Style = "font-size: 11.25pt; ddo-char-set: 0"
        Me.txtTopHeader2.Text = "(Hoidon antaja täyttää)"
        Me.txtTopHeader2.Top = 0.469!
        Me.txtTopHeader2.Width = 2.39925!
        Me.Line4.Height = 3.906584!
        Me.Line4.Left = 6.46!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 3.7!
        Me.Line4.Width = 0.0!
        Me.Line4.X1 = 6.46!
        Me.Line4.X2 = 6.46!
        Me.Line4.Y1 = 3.7!
        Me.Line4.Y2 = 7.606584!
        Me.lblCompensation.Height = 0.1972222!
        Me.lblCompensation.HyperLink = Nothing
        Me.lblCompensation.Left = 6.512!
        Me.lblCompensation.Name = "lblCompensation"
        Me.lblCompensation.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblCompensation.Text = "Korvaus 1)"
        Me.lblCompensation.Top = 3.705!
        Me.lblCompensation.Width = 0.8680556!
        Me.txtCompensation1.CanGrow = False
        Me.txtCompensation1.Height = 0.1805556!
        Me.txtCompensation1.Left = 6.512!
        Me.txtCompensation1.Name = "txtCompensation1"
        Me.txtCompensation1.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation1.Text = Nothing
        Me.txtCompensation1.Top = 3.978!
        Me.txtCompensation1.Width = 0.8680556!
        Me.txtCompensation2.CanGrow = False
        Me.txtCompensation2.Height = 0.1805556!
        Me.txtCompensation2.Left = 6.512!
        Me.txtCompensation2.Name = "txtCompensation2"
        Me.txtCompensation2.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation2.Text = Nothing
        Me.txtCompensation2.Top = 4.207!
        Me.txtCompensation2.Width = 0.8680556!
        Me.txtCompensation3.CanGrow = False
        Me.txtCompensation3.Height = 0.1805556!
        Me.txtCompensation3.Left = 6.512!
        Me.txtCompensation3.Name = "txtCompensation3"
        Me.txtCompensation3.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation3.Text = Nothing
        Me.txtCompensation3.Top = 4.45!
        Me.txtCompensation3.Width = 0.8680556!
        Me.txtCompensation4.CanGrow = False
        Me.txtCompensation4.Height = 0.1805556!
        Me.txtCompensation4.Left = 6.512!
        Me.txtCompensation4.Name = "txtCompensation4"
        Me.txtCompensation4.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation4.Text = Nothing
        Me.txtCompensation4.Top = 4.694!
        Me.txtCompensation4.Width = 0.8680556!
        Me.txtCompensation5.CanGrow = False
        Me.txtCompensation5.Height = 0.1805556!
        Me.txtCompensation5.Left = 6.512!
        Me.txtCompensation5.Name = "txtCompensation5"
        Me.txtCompensation5.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation5.Text = Nothing
        Me.txtCompensation5.Top = 4.937!
        Me.txtCompensation5.Width = 0.8680556!
        Me.txtCompensation6.CanGrow = False
        Me.txtCompensation6.Height = 0.1805556!
        Me.txtCompensation6.Left = 6.512!
        Me.txtCompensation6.Name = "txtCompensation6"
        Me.txtCompensation6.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation6.Text = Nothing
        Me.txtCompensation6.Top = 5.18!
        Me.txtCompensation6.Width = 0.8680556!
        Me.txtCompensation7.CanGrow = False
        Me.txtCompensation7.Height = 0.1805556!
        Me.txtCompensation7.Left = 6.512!
        Me.txtCompensation7.Name = "txtCompensation7"
        Me.txtCompensation7.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation7.Text = Nothing
        Me.txtCompensation7.Top = 5.423!
        Me.txtCompensation7.Width = 0.8680556!
        Me.txtCompensation8.CanGrow = False
        Me.txtCompensation8.Height = 0.1805556!
        Me.txtCompensation8.Left = 6.512!
        Me.txtCompensation8.Name = "txtCompensation8"
        Me.txtCompensation8.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation8.Text = Nothing
        Me.txtCompensation8.Top = 5.665!
        Me.txtCompensation8.Width = 0.8680556!
        Me.txtCompensation9.CanGrow = False
        Me.txtCompensation9.Height = 0.1805556!
        Me.txtCompensation9.Left = 6.512!
        Me.txtCompensation9.Name = "txtCompensation9"
        Me.txtCompensation9.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation9.Text = Nothing
        Me.txtCompensation9.Top = 5.909!
        Me.txtCompensation9.Width = 0.8680556!
        Me.txtCompensation10.CanGrow = False
        Me.txtCompensation10.Height = 0.1805556!
        Me.txtCompensation10.Left = 6.512!
        Me.txtCompensation10.Name = "txtCompensation10"
        Me.txtCompensation10.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation10.Text = Nothing
        Me.txtCompensation10.Top = 6.151!
        Me.txtCompensation10.Width = 0.8680556!
        Me.txtCompensation11.CanGrow = False
        Me.txtCompensation11.Height = 0.1805556!
        Me.txtCompensation11.Left = 6.512!
        Me.txtCompensation11.Name = "txtCompensation11"
        Me.txtCompensation11.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation11.Text = Nothing
        Me.txtCompensation11.Top = 6.394001!
        Me.txtCompensation11.Width = 0.8680556!
        Me.txtCompensation12.CanGrow = False
        Me.txtCompensation12.Height = 0.1805556!
        Me.txtCompensation12.Left = 6.512!
        Me.txtCompensation12.Name = "txtCompensation12"
        Me.txtCompensation12.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation12.Text = Nothing
        Me.txtCompensation12.Top = 6.637!
        Me.txtCompensation12.Width = 0.8680556!
        Me.txtCompensation13.CanGrow = False
        Me.txtCompensation13.Height = 0.1805556!
        Me.txtCompensation13.Left = 6.512!
        Me.txtCompensation13.Name = "txtCompensation13"
        Me.txtCompensation13.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation13.Text = Nothing
        Me.txtCompensation13.Top = 6.881001!
        Me.txtCompensation13.Width = 0.8680556!
        Me.txtCompensation14.CanGrow = False
        Me.txtCompensation14.Height = 0.1805556!
        Me.txtCompensation14.Left = 6.512!
        Me.txtCompensation14.Name = "txtCompensation14"
        Me.txtCompensation14.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation14.Text = Nothing
        Me.txtCompensation14.Top = 7.124001!
        Me.txtCompensation14.Width = 0.8680556!
        Me.txtCompensation15.CanGrow = False
        Me.txtCompensation15.Height = 0.1805556!
        Me.txtCompensation15.Left = 6.512!
        Me.txtCompensation15.Name = "txtCompensation15"
        Me.txtCompensation15.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtCompensation15.Text = Nothing
        Me.txtCompensation15.Top = 7.367001!
        Me.txtCompensation15.Width = 0.8680556!
        Me.Line5.Height = 1.414001!
        Me.Line5.Left = 5.604!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 7.936!
        Me.Line5.Width = 0.0!
        Me.Line5.X1 = 5.604!
        Me.Line5.X2 = 5.604!
        Me.Line5.Y1 = 7.936!
        Me.Line5.Y2 = 9.35!
        Me.RefundTotalLabel.Height = 0.28125!
        Me.RefundTotalLabel.HyperLink = Nothing
        Me.RefundTotalLabel.Left = 6.556!
        Me.RefundTotalLabel.Name = "RefundTotalLabel"
        Me.RefundTotalLabel.Style = "font-size: 8pt"
        Me.RefundTotalLabel.Text = "Korvaukset yhteensä"
        Me.RefundTotalLabel.Top = 8.753!
        Me.RefundTotalLabel.Width = 0.7916667!
        Me.txtSumCompensation.CanGrow = False
        Me.txtSumCompensation.Height = 0.1972222!
        Me.txtSumCompensation.Left = 6.556!
        Me.txtSumCompensation.Name = "txtSumCompensation"
        Me.txtSumCompensation.Style = "font-size: 9pt; text-align: right; ddo-char-set: 0"
        Me.txtSumCompensation.Text = Nothing
        Me.txtSumCompensation.Top = 9.082862!
        Me.txtSumCompensation.Width = 0.6888889!
        Me.Label1.Height = 1.927!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label1.Text = "1) Täytetään haettaessa korvausta suorakorvaus-tilityksenä."
        Me.Label1.Top = 4.32!
        Me.Label1.Width = 0.812!
        '
        'rptFiKelaSV3SHS
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.01388889!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.635!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight" & _
                    ": normal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" & _
                    "ic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtMeasure4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMouthHygienist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOperationSection, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.lblTurnPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDentist2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDivergent1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitDate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitInitial1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitTeeth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitMeasure1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitPrice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVisitCompensation1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.picKELA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFPA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPersonalNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPersNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSignatureP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPayerOtherThanKela, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderEmployee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderNameAndPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSickExpenses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitleP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfoPat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.lblPatAssure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCityDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAuthority, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAuthorityText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviderCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderCityDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderPatSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKelaAcceptedFormP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateCity2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDateCity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAttach2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAttach, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblURL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblApplyTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFooterText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKELA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFPA2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBIC, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
