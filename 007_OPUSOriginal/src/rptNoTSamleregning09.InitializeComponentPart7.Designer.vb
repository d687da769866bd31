Partial Public Class rptNoTSamleregning09

#Region " Designer Generated Code "

Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTSamleregning09))

        'lblCorr24
        '
        Me.lblCorr24.Text = Nothing
        Me.lblCorr24.Top = 8.582677!
        Me.lblCorr24.Width = 0.9055555!

        'lblCorr25
        '
        Me.lblCorr25.Border.BottomColor = System.Drawing.Color.Black
        Me.lblCorr25.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr25.Border.LeftColor = System.Drawing.Color.Black
        Me.lblCorr25.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr25.Border.RightColor = System.Drawing.Color.Black
        Me.lblCorr25.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr25.Border.TopColor = System.Drawing.Color.Black
        Me.lblCorr25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblCorr25.Height = 0.2604167!
        Me.lblCorr25.HyperLink = Nothing
        Me.lblCorr25.Left = 3.897638!
        Me.lblCorr25.Name = "lblCorr25"
        Me.lblCorr25.Style = "text-align: right; font-size: 11.5pt; vertical-align: middle; "
        Me.lblCorr25.Text = Nothing
        Me.lblCorr25.Top = 8.897638!
        Me.lblCorr25.Width = 0.9055555!

        'Picture1
        '
        Me.Picture1.Border.BottomColor = System.Drawing.Color.Black
        Me.Picture1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Border.LeftColor = System.Drawing.Color.Black
        Me.Picture1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Border.RightColor = System.Drawing.Color.Black
        Me.Picture1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Border.TopColor = System.Drawing.Color.Black
        Me.Picture1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Height = 0.375!
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"), System.IO.Stream)
        Me.Picture1.Left = 0.375!
        Me.Picture1.LineWeight = 0!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.Picture1.Top = 0.0625!
        Me.Picture1.Width = 1.3125!

        'rptNoTSamleregning09
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.003472222!
        Me.PageSettings.Margins.Left = 0.3472222!
        Me.PageSettings.Margins.Right = 0.003472222!
        Me.PageSettings.Margins.Top = 0.4!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 7.5!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; f" & _
                    "ont-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        CType(Me.Label217, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSumAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label194, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label173, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label169, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label170, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label168, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label167, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderRemarks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label160, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderSignatureDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label162, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRejectedCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label129, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label144, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label145, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderPostCodeOffice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label147, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAttachmentCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label149, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label150, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label151, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label153, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label154, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRejectedAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label156, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label157, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label158, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label164, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label166, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProviderTaxMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label174, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label175, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label177, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label178, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label179, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label180, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label181, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label182, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label183, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label184, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label185, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label187, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label188, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label190, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label152, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label195, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label197, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDentistName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHPRdata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHPR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label198, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label199, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label201, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label203, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label208, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label209, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label210, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label214, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCorr25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

End Class
