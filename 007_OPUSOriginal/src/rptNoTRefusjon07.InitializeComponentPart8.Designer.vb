Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Class rptNoTRefusjon07
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon07))
        Me.Line12.Top = 4.8125!
        Me.Line12.Width = 0!
        Me.Line12.X1 = 3.875!
        Me.Line12.X2 = 3.875!
        Me.Line12.Y1 = 4.8125!
        Me.Line12.Y2 = 9.305555!
        Me.Line14.Border.BottomColor = System.Drawing.Color.Black
        Me.Line14.Border.BottomStyle = BorderLineStyle.None
        Me.Line14.Border.LeftColor = System.Drawing.Color.Black
        Me.Line14.Border.LeftStyle = BorderLineStyle.None
        Me.Line14.Border.RightColor = System.Drawing.Color.Black
        Me.Line14.Border.RightStyle = BorderLineStyle.None
        Me.Line14.Border.TopColor = System.Drawing.Color.Black
        Me.Line14.Border.TopStyle = BorderLineStyle.None
        Me.Line14.Height = 5.034722!
        Me.Line14.Left = 4.986111!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 4.8125!
        Me.Line14.Width = 0!
        Me.Line14.X1 = 4.986111!
        Me.Line14.X2 = 4.986111!
        Me.Line14.Y1 = 4.8125!
        Me.Line14.Y2 = 9.847222!
        Me.Line183.Border.BottomColor = System.Drawing.Color.Black
        Me.Line183.Border.BottomStyle = BorderLineStyle.None
        Me.Line183.Border.LeftColor = System.Drawing.Color.Black
        Me.Line183.Border.LeftStyle = BorderLineStyle.None
        Me.Line183.Border.RightColor = System.Drawing.Color.Black
        Me.Line183.Border.RightStyle = BorderLineStyle.None
        Me.Line183.Border.TopColor = System.Drawing.Color.Black
        Me.Line183.Border.TopStyle = BorderLineStyle.None
        Me.Line183.Height = 5.3125!
        Me.Line183.Left = 7.208333!
        Me.Line183.LineWeight = 1.0!
        Me.Line183.Name = "Line183"
        Me.Line183.Top = 4.8125!
        Me.Line183.Width = 0!
        Me.Line183.X1 = 7.208333!
        Me.Line183.X2 = 7.208333!
        Me.Line183.Y1 = 4.8125!
        Me.Line183.Y2 = 10.125!
        Me.Line188.Border.BottomColor = System.Drawing.Color.Black
        Me.Line188.Border.BottomStyle = BorderLineStyle.None
        Me.Line188.Border.LeftColor = System.Drawing.Color.Black
        Me.Line188.Border.LeftStyle = BorderLineStyle.None
        Me.Line188.Border.RightColor = System.Drawing.Color.Black
        Me.Line188.Border.RightStyle = BorderLineStyle.None
        Me.Line188.Border.TopColor = System.Drawing.Color.Black
        Me.Line188.Border.TopStyle = BorderLineStyle.None
        Me.Line188.Height = 0!
        Me.Line188.Left = 0.5416667!
        Me.Line188.LineWeight = 1.0!
        Me.Line188.Name = "Line188"
        Me.Line188.Top = 8.638889!
        Me.Line188.Width = 6.666667!
        Me.Line188.X1 = 0.5416667!
        Me.Line188.X2 = 7.208333!
        Me.Line188.Y1 = 8.638889!
        Me.Line188.Y2 = 8.638889!
        Me.Line189.Border.BottomColor = System.Drawing.Color.Black
        Me.Line189.Border.BottomStyle = BorderLineStyle.None
        Me.Line189.Border.LeftColor = System.Drawing.Color.Black
        Me.Line189.Border.LeftStyle = BorderLineStyle.None
        Me.Line189.Border.RightColor = System.Drawing.Color.Black
        Me.Line189.Border.RightStyle = BorderLineStyle.None
        Me.Line189.Border.TopColor = System.Drawing.Color.Black
        Me.Line189.Border.TopStyle = BorderLineStyle.None
        Me.Line189.Height = 0!
        Me.Line189.Left = 0.5416667!
        Me.Line189.LineWeight = 1.0!
        Me.Line189.Name = "Line189"
        Me.Line189.Top = 8.861111!
        Me.Line189.Width = 6.666667!
        Me.Line189.X1 = 0.5416667!
        Me.Line189.X2 = 7.208333!
        Me.Line189.Y1 = 8.861111!
        Me.Line189.Y2 = 8.861111!
        Me.Line190.Border.BottomColor = System.Drawing.Color.Black
        Me.Line190.Border.BottomStyle = BorderLineStyle.None
        Me.Line190.Border.LeftColor = System.Drawing.Color.Black
        Me.Line190.Border.LeftStyle = BorderLineStyle.None
        Me.Line190.Border.RightColor = System.Drawing.Color.Black
        Me.Line190.Border.RightStyle = BorderLineStyle.None
        Me.Line190.Border.TopColor = System.Drawing.Color.Black
        Me.Line190.Border.TopStyle = BorderLineStyle.None
        Me.Line190.Height = 0!
        Me.Line190.Left = 0.5416667!
        Me.Line190.LineWeight = 1.0!
        Me.Line190.Name = "Line190"
        Me.Line190.Top = 9.083333!
        Me.Line190.Width = 6.666667!
        Me.Line190.X1 = 0.5416667!
        Me.Line190.X2 = 7.208333!
        Me.Line190.Y1 = 9.083333!
        Me.Line190.Y2 = 9.083333!
        Me.Line93.Border.BottomColor = System.Drawing.Color.Black
        Me.Line93.Border.BottomStyle = BorderLineStyle.None
        Me.Line93.Border.LeftColor = System.Drawing.Color.Black
        Me.Line93.Border.LeftStyle = BorderLineStyle.None
        Me.Line93.Border.RightColor = System.Drawing.Color.Black
        Me.Line93.Border.RightStyle = BorderLineStyle.None
        Me.Line93.Border.TopColor = System.Drawing.Color.Black
        Me.Line93.Border.TopStyle = BorderLineStyle.None
        Me.Line93.Height = 0!
        Me.Line93.Left = 0.5416667!
        Me.Line93.LineWeight = 1.0!
        Me.Line93.Name = "Line93"
        Me.Line93.Top = 9.305555!
        Me.Line93.Width = 6.666667!
        Me.Line93.X1 = 0.5416667!
        Me.Line93.X2 = 7.208333!
        Me.Line93.Y1 = 9.305555!
        Me.Line93.Y2 = 9.305555!
        Me.lblTitle1.Border.BottomColor = System.Drawing.Color.Black
        Me.lblTitle1.Border.BottomStyle = BorderLineStyle.None
        Me.lblTitle1.Border.LeftColor = System.Drawing.Color.Black
        Me.lblTitle1.Border.LeftStyle = BorderLineStyle.None
        Me.lblTitle1.Border.RightColor = System.Drawing.Color.Black
        Me.lblTitle1.Border.RightStyle = BorderLineStyle.None
        Me.lblTitle1.Border.TopColor = System.Drawing.Color.Black
        Me.lblTitle1.Border.TopStyle = BorderLineStyle.None
        Me.lblTitle1.Height = 0.8125!
        Me.lblTitle1.HyperLink = Nothing
        Me.lblTitle1.Left = 0.5625!
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.Style = "ddo-char-set: 0; text-align: justify; font-size: 7pt; font-family: Microsoft Sans" &
    " Serif; "
        Me.lblTitle1.Text = resources.GetString("lblTitle1.Text")
        Me.lblTitle1.Top = 0.75!
        Me.lblTitle1.Width = 4.3125!
        Me.Label20.Border.BottomColor = System.Drawing.Color.Black
        Me.Label20.Border.BottomStyle = BorderLineStyle.None
        Me.Label20.Border.LeftColor = System.Drawing.Color.Black
        Me.Label20.Border.LeftStyle = BorderLineStyle.None
        Me.Label20.Border.RightColor = System.Drawing.Color.Black
        Me.Label20.Border.RightStyle = BorderLineStyle.None
        Me.Label20.Border.TopColor = System.Drawing.Color.Black
        Me.Label20.Border.TopStyle = BorderLineStyle.None
        Me.Label20.Height = 0.8125!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 5.125!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "ddo-char-set: 0; font-weight: bold; font-size: 12pt; "
        Me.Label20.Text = "Skjema for tannbehandling    § 5-6 under   " &
    "     Egenandelstak 2 og refusjon periodontittrehabilitering"
        Me.Label20.Top = 0.5!
        Me.Label20.Width = 2.3125!
        Me.Line13.Border.BottomColor = System.Drawing.Color.Black
        Me.Line13.Border.BottomStyle = BorderLineStyle.None
        Me.Line13.Border.LeftColor = System.Drawing.Color.Black
        Me.Line13.Border.LeftStyle = BorderLineStyle.None
        Me.Line13.Border.RightColor = System.Drawing.Color.Black
        Me.Line13.Border.RightStyle = BorderLineStyle.None
        Me.Line13.Border.TopColor = System.Drawing.Color.Black
        Me.Line13.Border.TopStyle = BorderLineStyle.None
        Me.Line13.Height = 4.5!
        Me.Line13.Left = 1.25!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 4.8125!
        Me.Line13.Width = 0!
        Me.Line13.X1 = 1.25!
        Me.Line13.X2 = 1.25!
        Me.Line13.Y1 = 4.8125!
        Me.Line13.Y2 = 9.3125!
        Me.Line16.Border.BottomColor = System.Drawing.Color.Black
        Me.Line16.Border.BottomStyle = BorderLineStyle.None
        Me.Line16.Border.LeftColor = System.Drawing.Color.Black
        Me.Line16.Border.LeftStyle = BorderLineStyle.None
        Me.Line16.Border.RightColor = System.Drawing.Color.Black
        Me.Line16.Border.RightStyle = BorderLineStyle.None
        Me.Line16.Border.TopColor = System.Drawing.Color.Black
        Me.Line16.Border.TopStyle = BorderLineStyle.None
        Me.Line16.Height = 4.5!
        Me.Line16.Left = 3.0!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 4.8125!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 3.0!
        Me.Line16.X2 = 3.0!
        Me.Line16.Y1 = 4.8125!
        Me.Line16.Y2 = 9.3125!
        Me.Line1.Border.BottomColor = System.Drawing.Color.Black
        Me.Line1.Border.BottomStyle = BorderLineStyle.None
        Me.Line1.Border.LeftColor = System.Drawing.Color.Black
        Me.Line1.Border.LeftStyle = BorderLineStyle.None
        Me.Line1.Border.RightColor = System.Drawing.Color.Black
        Me.Line1.Border.RightStyle = BorderLineStyle.None
        Me.Line1.Border.TopColor = System.Drawing.Color.Black
        Me.Line1.Border.TopStyle = BorderLineStyle.None
        Me.Line1.Height = 4.5!
        Me.Line1.Left = 2.0!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 4.8125!
        Me.Line1.Width = 0!
        Me.Line1.X1 = 2.0!
        Me.Line1.X2 = 2.0!
        Me.Line1.Y1 = 4.8125!
        Me.Line1.Y2 = 9.3125!
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0!
        Me.PageSettings.Margins.Left = CType(0.3!, Single)
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0!
        Me.PageSettings.PaperHeight = CType(11.69!, Single)
        Me.PageSettings.PaperWidth = CType(8.27!, Single)
        Me.PrintWidth = 7.489583!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; f" &
    "ont-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.txtTooth19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntryDateTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToothTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KelaCodeTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OperationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistPostOffice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistTel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIssuedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrevDentistName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SpecialistInitialsLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompensationTextLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgNewPatCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDelI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDelII, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumRefund, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumOwnRisk, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.txtRate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIssueDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCopyI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgCopyII, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblICD10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label67, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDiagnosis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label70, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefund19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOwnRisk19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
