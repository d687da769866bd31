Partial Public Class rptNoTRegningOrto04
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponentPart7()
        '
        'lblDentistPostalOffice
        '
        Me.lblDentistPostalOffice.Border.BottomColor = System.Drawing.Color.Black
        Me.lblDentistPostalOffice.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistPostalOffice.Border.LeftColor = System.Drawing.Color.Black
        Me.lblDentistPostalOffice.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistPostalOffice.Border.RightColor = System.Drawing.Color.Black
        Me.lblDentistPostalOffice.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistPostalOffice.Border.TopColor = System.Drawing.Color.Black
        Me.lblDentistPostalOffice.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistPostalOffice.Height = 0.1479167!
        Me.lblDentistPostalOffice.HyperLink = Nothing
        Me.lblDentistPostalOffice.Left = 0.2829724!
        Me.lblDentistPostalOffice.Name = "lblDentistPostalOffice"
        Me.lblDentistPostalOffice.Style = "ddo-char-set: 0; font-size: 8.5pt; "
        Me.lblDentistPostalOffice.Text = Nothing
        Me.lblDentistPostalOffice.Top = 10.67913!
        Me.lblDentistPostalOffice.Width = 2.263779!
        '
        'Line37
        '
        Me.Line37.Border.BottomColor = System.Drawing.Color.Black
        Me.Line37.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Border.LeftColor = System.Drawing.Color.Black
        Me.Line37.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Border.RightColor = System.Drawing.Color.Black
        Me.Line37.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Border.TopColor = System.Drawing.Color.Black
        Me.Line37.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Height = 0!
        Me.Line37.Left = 0.2458333!
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 8.809028!
        Me.Line37.Width = 6.988194!
        Me.Line37.X1 = 0.2458333!
        Me.Line37.X2 = 7.234028!
        Me.Line37.Y1 = 8.809028!
        Me.Line37.Y2 = 8.809028!
        '
        'rptNoTRegningOrto04
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.01388889!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.34375!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weigh"& _ 
            "t: normal; font-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style"& _ 
            ": italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.lblPrevCounty,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label91,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label74,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label71,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistTel,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCounty,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSSN,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrevDentistName,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddress,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistName,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistAddress,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label57,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label70,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDate,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label72,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label89,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label90,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label100,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPartialClaimYes,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label101,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label102,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPartialClaimNo,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label103,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label104,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label106,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPartialClaimNumber,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label108,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrevInvoiceYear2,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrevInvoiceYear1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrevInvoiceMonth2,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrevInvoiceMonth1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrevInvoiceAmount,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblID,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime3,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label117,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EntryDateTextLabel,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextLabel,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FeeTextLabel,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label54,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime4,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPercentCoverage,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumFee,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate2,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate3,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate4,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate5,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate6,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate7,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate14,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate8,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate9,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate10,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate11,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate12,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate13,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate2,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime2,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee2,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate3,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee3,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate4,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee4,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate5,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime5,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee5,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate6,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime6,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee6,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate7,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime7,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee7,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate8,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime8,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee8,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate9,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime9,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee9,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate10,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime10,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee10,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate11,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime11,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee11,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate12,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime12,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee12,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate13,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime13,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee13,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRate14,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime14,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFee14,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumTotal,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label60,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label61,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label62,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label63,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label86,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label87,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label88,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRemarkText,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label75,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblApprovalYear2,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblApprovalYear1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblApprovalMonth2,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblApprovalMonth1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblApprovalDay2,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblApprovalDay1,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgApprovalYes,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label51,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label76,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label77,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgApprovalNo,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label78,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label92,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label97,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCoverage,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistPostalOffice,System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
