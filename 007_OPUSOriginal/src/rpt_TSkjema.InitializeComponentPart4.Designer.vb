Partial Public Class rpt_TSkjema
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rpt_TSkjema))
    Dim SqlDBDataSource1 As DataDynamics.ActiveReports.DataSources.SqlDBDataSource = New DataDynamics.ActiveReports.DataSources.SqlDBDataSource()
    Me.CheckBox33.Width = 1.377953!
    Me.CheckBox34.DataField = "chkPStent"
    Me.CheckBox34.Height = 0.1979167!
    Me.CheckBox34.Left = 14.96063!
    Me.CheckBox34.Name = "CheckBox34"
    Me.CheckBox34.Style = "font-size: 8pt"
    Me.CheckBox34.Text = "CheckBox2"
    Me.CheckBox34.Top = 1.771654!
    Me.CheckBox34.Width = 1.377953!
    Me.CheckBox51.DataField = "chkPMyk"
    Me.CheckBox51.Height = 0.1979167!
    Me.CheckBox51.Left = 14.96063!
    Me.CheckBox51.Name = "CheckBox51"
    Me.CheckBox51.Style = "font-size: 8pt"
    Me.CheckBox51.Text = "CheckBox2"
    Me.CheckBox51.Top = 1.968504!
    Me.CheckBox51.Width = 1.377953!
    Me.CheckBox35.DataField = "chkIMod"
    Me.CheckBox35.Height = 0.1979167!
    Me.CheckBox35.Left = 16.43701!
    Me.CheckBox35.Name = "CheckBox35"
    Me.CheckBox35.Style = "font-size: 8pt"
    Me.CheckBox35.Text = "CheckBox2"
    Me.CheckBox35.Top = 1.181102!
    Me.CheckBox35.Width = 1.377953!
    Me.CheckBox36.DataField = "chkIStent"
    Me.CheckBox36.Height = 0.1979167!
    Me.CheckBox36.Left = 16.43701!
    Me.CheckBox36.Name = "CheckBox36"
    Me.CheckBox36.Style = "font-size: 8pt"
    Me.CheckBox36.Text = "CheckBox2"
    Me.CheckBox36.Top = 1.377953!
    Me.CheckBox36.Width = 1.377953!
    Me.CheckBox37.DataField = "chkIImpl"
    Me.CheckBox37.Height = 0.1979167!
    Me.CheckBox37.Left = 16.43701!
    Me.CheckBox37.Name = "CheckBox37"
    Me.CheckBox37.Style = "font-size: 8pt"
    Me.CheckBox37.Text = "CheckBox2"
    Me.CheckBox37.Top = 1.574803!
    Me.CheckBox37.Width = 1.377953!
    Me.CheckBox38.DataField = "chkIFix"
    Me.CheckBox38.Height = 0.1979167!
    Me.CheckBox38.Left = 16.43701!
    Me.CheckBox38.Name = "CheckBox38"
    Me.CheckBox38.Style = "font-size: 8pt"
    Me.CheckBox38.Text = "CheckBox2"
    Me.CheckBox38.Top = 1.771654!
    Me.CheckBox38.Width = 1.377953!
    Me.CheckBox39.DataField = "chkIDist"
    Me.CheckBox39.Height = 0.1979167!
    Me.CheckBox39.Left = 16.43701!
    Me.CheckBox39.Name = "CheckBox39"
    Me.CheckBox39.Style = "font-size: 8pt"
    Me.CheckBox39.Text = "CheckBox2"
    Me.CheckBox39.Top = 1.968504!
    Me.CheckBox39.Width = 1.377953!
    Me.CheckBox40.DataField = "chkIPors"
    Me.CheckBox40.Height = 0.1979167!
    Me.CheckBox40.Left = 16.43701!
    Me.CheckBox40.Name = "CheckBox40"
    Me.CheckBox40.Style = "font-size: 8pt"
    Me.CheckBox40.Text = "CheckBox2"
    Me.CheckBox40.Top = 2.165354!
    Me.CheckBox40.Width = 1.377953!
    Me.CheckBox19.DataField = "chkPMod"
    Me.CheckBox19.Height = 0.1979167!
    Me.CheckBox19.Left = 12.00787!
    Me.CheckBox19.Name = "CheckBox19"
    Me.CheckBox19.Style = "font-size: 8pt"
    Me.CheckBox19.Text = "CheckBox2"
    Me.CheckBox19.Top = 1.181102!
    Me.CheckBox19.Width = 1.377953!
    Me.CheckBox42.DataField = "chkIEntanns"
    Me.CheckBox42.Height = 0.1979167!
    Me.CheckBox42.Left = 18.01181!
    Me.CheckBox42.Name = "CheckBox42"
    Me.CheckBox42.Style = "font-size: 8pt"
    Me.CheckBox42.Text = "CheckBox2"
    Me.CheckBox42.Top = 1.377953!
    Me.CheckBox42.Width = 1.377953!
    Me.CheckBox43.DataField = "chkITemp"
    Me.CheckBox43.Height = 0.1979167!
    Me.CheckBox43.Left = 18.01181!
    Me.CheckBox43.Name = "CheckBox43"
    Me.CheckBox43.Style = "font-size: 8pt"
    Me.CheckBox43.Text = "CheckBox2"
    Me.CheckBox43.Top = 1.574803!
    Me.CheckBox43.Width = 1.377953!
    Me.CheckBox44.DataField = "chkITitan"
    Me.CheckBox44.Height = 0.1979167!
    Me.CheckBox44.Left = 18.01181!
    Me.CheckBox44.Name = "CheckBox44"
    Me.CheckBox44.Style = "font-size: 8pt"
    Me.CheckBox44.Text = "CheckBox2"
    Me.CheckBox44.Top = 1.771654!
    Me.CheckBox44.Width = 1.377953!
    Me.CheckBox45.DataField = "chkIGull"
    Me.CheckBox45.Height = 0.1979167!
    Me.CheckBox45.Left = 18.01181!
    Me.CheckBox45.Name = "CheckBox45"
    Me.CheckBox45.Style = "font-size: 8pt"
    Me.CheckBox45.Text = "CheckBox2"
    Me.CheckBox45.Top = 1.968504!
    Me.CheckBox45.Width = 1.377953!
    Me.CheckBox46.DataField = "chkISingle"
    Me.CheckBox46.Height = 0.1979167!
    Me.CheckBox46.Left = 19.38976!
    Me.CheckBox46.Name = "CheckBox46"
    Me.CheckBox46.Style = "font-size: 8pt"
    Me.CheckBox46.Text = "CheckBox2"
    Me.CheckBox46.Top = 1.181102!
    Me.CheckBox46.Width = 1.377953!
    Me.CheckBox47.DataField = "chkIBro"
    Me.CheckBox47.Height = 0.1979167!
    Me.CheckBox47.Left = 19.38976!
    Me.CheckBox47.Name = "CheckBox47"
    Me.CheckBox47.Style = "font-size: 8pt"
    Me.CheckBox47.Text = "CheckBox2"
    Me.CheckBox47.Top = 1.377953!
    Me.CheckBox47.Width = 1.377953!
    Me.CheckBox48.DataField = "chkIAvtagbar"
    Me.CheckBox48.Height = 0.1979167!
    Me.CheckBox48.Left = 19.38976!
    Me.CheckBox48.Name = "CheckBox48"
    Me.CheckBox48.Style = "font-size: 8pt"
    Me.CheckBox48.Text = "CheckBox2"
    Me.CheckBox48.Top = 1.574803!
    Me.CheckBox48.Width = 1.377953!
    Me.CheckBox49.DataField = "chkISement"
    Me.CheckBox49.Height = 0.1979167!
    Me.CheckBox49.Left = 19.38976!
    Me.CheckBox49.Name = "CheckBox49"
    Me.CheckBox49.Style = "font-size: 8pt"
    Me.CheckBox49.Text = "CheckBox2"
    Me.CheckBox49.Top = 1.771654!
    Me.CheckBox49.Width = 1.377953!
    Me.CheckBox41.DataField = "chkIAcryl"
    Me.CheckBox41.Height = 0.1979167!
    Me.CheckBox41.Left = 18.01181!
    Me.CheckBox41.Name = "CheckBox41"
    Me.CheckBox41.Style = "font-size: 8pt"
    Me.CheckBox41.Text = "CheckBox2"
    Me.CheckBox41.Top = 1.181102!
    Me.CheckBox41.Width = 1.377953!
    Me.TextBox1.DataField = "PasNr"
    Me.TextBox1.Height = 0.1979167!
    Me.TextBox1.Left = 3.2!
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Style = "font-size: 8.25pt; ddo-char-set: 0"
    Me.TextBox1.Text = Nothing
    Me.TextBox1.Top = 1.5!
    Me.TextBox1.Visible = False
    Me.TextBox1.Width = 1.0!
    Me.TextBox2.DataField = "PasNavn"
    Me.TextBox2.Height = 0.1979167!
    Me.TextBox2.Left = 3.2!
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.Style = "font-size: 8.25pt; ddo-char-set: 0"
    Me.TextBox2.Text = Nothing
    Me.TextBox2.Top = 1.718!
    Me.TextBox2.Visible = False
    Me.TextBox2.Width = 1.0!
    Me.lblPasMobile.Height = 0.15!
    Me.lblPasMobile.HyperLink = Nothing
    Me.lblPasMobile.Left = 2.165!
    Me.lblPasMobile.Name = "lblPasMobile"
    Me.lblPasMobile.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
    Me.lblPasMobile.Text = "Mobile"
    Me.lblPasMobile.Top = 2.576!
    Me.lblPasMobile.Width = 1.438!
    Me.lblPatPhone.Height = 0.15!
    Me.lblPatPhone.HyperLink = Nothing
    Me.lblPatPhone.Left = 0.07900024!
    Me.lblPatPhone.Name = "lblPatPhone"
    Me.lblPatPhone.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0"
    Me.lblPatPhone.Text = "Phone"
    Me.lblPatPhone.Top = 2.576!
    Me.lblPatPhone.Width = 0.91!
    Me.txtPasTelMobile.Height = 0.15!
    Me.txtPasTelMobile.Left = 3.603!
    Me.txtPasTelMobile.Name = "txtPasTelMobile"
    Me.txtPasTelMobile.Style = "font-size: 8pt"
    Me.txtPasTelMobile.Text = Nothing
    Me.txtPasTelMobile.Top = 2.576!
    Me.txtPasTelMobile.Width = 1.476!
    Me.txtPasTel.Height = 0.15!
    Me.txtPasTel.Left = 1.014!
    Me.txtPasTel.Name = "txtPasTel"
    Me.txtPasTel.Style = "font-size: 8pt"
    Me.txtPasTel.Text = Nothing
    Me.txtPasTel.Top = 2.576!
    Me.txtPasTel.Width = 1.112!
    Me.Label56.Height = 0.1979167!
    Me.Label56.HyperLink = Nothing
    Me.Label56.Left = 8.169291!
    Me.Label56.Name = "Label56"
    Me.Label56.Style = "font-size: 8pt"
    Me.Label56.Text = "Feste"
    Me.Label56.Top = 4.232284!
    Me.Label56.Width = 0.6875!
    Me.chkZirkoniumKrone.DataField = "chkZirkoniumKrone"
    Me.chkZirkoniumKrone.Height = 0.1666667!
    Me.chkZirkoniumKrone.Left = 7.776!
    Me.chkZirkoniumKrone.Name = "chkZirkoniumKrone"
    Me.chkZirkoniumKrone.Style = "font-size: 8pt"
    Me.chkZirkoniumKrone.Text = "Zirkonium krone"
    Me.chkZirkoniumKrone.Top = 2.55!
    Me.chkZirkoniumKrone.Width = 2.364583!
    Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape6, Me.lblWorkDoneBy, Me.lblApprovedBy, Me.lblExpAndSign, Me.lblExplanation, Me.lineTechSignature, Me.lineDentSignature})
    Me.ReportFooter.Height = 1.134433!
    Me.ReportFooter.KeepTogether = True
    Me.ReportFooter.Name = "ReportFooter"
    Me.Shape6.Height = 1.093!
    Me.Shape6.Left = 5.282!
    Me.Shape6.Name = "Shape6"
    Me.Shape6.RoundingRadius = 9.999999!
    Me.Shape6.Top = 0!
    Me.Shape6.Width = 5.26!
    Me.lblWorkDoneBy.Height = 0.1968504!
    Me.lblWorkDoneBy.HyperLink = Nothing
    Me.lblWorkDoneBy.Left = 5.352!
    Me.lblWorkDoneBy.Name = "lblWorkDoneBy"
    Me.lblWorkDoneBy.Style = "font-size: 8pt; font-weight: bold"
    Me.lblWorkDoneBy.Text = "Work done by"
    Me.lblWorkDoneBy.Top = 0.896!
    Me.lblWorkDoneBy.Width = 2.424!
    Me.lblApprovedBy.Height = 0.197!
    Me.lblApprovedBy.HyperLink = Nothing
    Me.lblApprovedBy.Left = 8.048!
    Me.lblApprovedBy.Name = "lblApprovedBy"
    Me.lblApprovedBy.Style = "font-size: 8pt; font-weight: bold"
    Me.lblApprovedBy.Text = "Approved by"
    Me.lblApprovedBy.Top = 0.896!
    Me.lblApprovedBy.Width = 2.424!
    Me.lblExpAndSign.Height = 0.1968504!
    Me.lblExpAndSign.HyperLink = Nothing
    Me.lblExpAndSign.Left = 5.352!
    Me.lblExpAndSign.Name = "lblExpAndSign"
    Me.lblExpAndSign.Style = "font-size: 8pt; font-weight: bold"
    Me.lblExpAndSign.Text = "Description and signature"
    Me.lblExpAndSign.Top = 0!
    Me.lblExpAndSign.Width = 2.086614!
    Me.lblExplanation.Height = 0.28!
    Me.lblExplanation.HyperLink = Nothing
    Me.lblExplanation.Left = 5.354!
    Me.lblExplanation.Name = "lblExplanation"
    Me.lblExplanation.Style = "font-size: 8pt; font-weight: normal"
    Me.lblExplanation.Text = "We assure that the product meets the relevant requirements of the law (1993:584) " & _
        "concerning medical devices as well as the appendix 1 and 8 in Medical Products A" & _
        "gency's regulations (LVFS 2003:11)"
    Me.lblExplanation.Top = 0.197!
    Me.lblExplanation.Width = 5.118!
    Me.lineTechSignature.Height = 0!
    Me.lineTechSignature.Left = 5.354!
    Me.lineTechSignature.LineStyle = DataDynamics.ActiveReports.LineStyle.Dot
    Me.lineTechSignature.LineWeight = 1.0!
    Me.lineTechSignature.Name = "lineTechSignature"
    Me.lineTechSignature.Top = 0.896!
    Me.lineTechSignature.Visible = False
    Me.lineTechSignature.Width = 2.422!
    Me.lineTechSignature.X1 = 5.354!
    Me.lineTechSignature.X2 = 7.776!
    Me.lineTechSignature.Y1 = 0.896!
    Me.lineTechSignature.Y2 = 0.896!
    Me.lineDentSignature.Height = 0!
    Me.lineDentSignature.Left = 8.048!
    Me.lineDentSignature.LineStyle = DataDynamics.ActiveReports.LineStyle.Dot
    Me.lineDentSignature.LineWeight = 1.0!
    Me.lineDentSignature.Name = "lineDentSignature"
    Me.lineDentSignature.Top = 0.896!
    Me.lineDentSignature.Visible = False
    Me.lineDentSignature.Width = 2.424!
    Me.lineDentSignature.X1 = 8.048!
    Me.lineDentSignature.X2 = 10.472!
    Me.lineDentSignature.Y1 = 0.896!
    Me.lineDentSignature.Y2 = 0.896!
    Me.PageHeader.CanGrow = False
    Me.PageHeader.Height = 0!
    Me.PageHeader.Name = "PageHeader"
    Me.PageHeader.Visible = False
    Me.PageFooter.CanGrow = False
    Me.PageFooter.Height = 0!
    Me.PageFooter.Name = "PageFooter"
    Me.PageFooter.Visible = False
    Me.MasterReport = False
    SqlDBDataSource1.ConnectionString = "Provider=SQLOLEDB.1;Persist Security Info=False;User ID=sa;Initial Catalog=OpusD" & _
        "ental;Data Source=XP-SERVER"
    SqlDBDataSource1.SQL = resources.GetString("SqlDBDataSource1.SQL")
    Me.DataSource = SqlDBDataSource1
    Me.PageSettings.Margins.Bottom = 0.5!
    Me.PageSettings.Margins.Left = 0.5!
    Me.PageSettings.Margins.Right = 0.5!
    Me.PageSettings.Margins.Top = 0.5!
    Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
    Me.PageSettings.PaperHeight = 11.69!
    Me.PageSettings.PaperWidth = 8.27!
    Me.PrintWidth = 10.56133!
    Me.Sections.Add(Me.ReportHeader)
    Me.Sections.Add(Me.PageHeader)
    Me.Sections.Add(Me.Detail)
    Me.Sections.Add(Me.PageFooter)
    Me.Sections.Add(Me.ReportFooter)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: nor" & _
                "mal; font-size: 10pt; color: Black", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                "lic", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
    CType(Me.Label58, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label51, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label52, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAntRontgen, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAntAvtrykk, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkDesinfisert, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtData, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHeadline, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label65, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label62, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label66, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label61, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label64, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label60, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label69, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtFirma, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAdr1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtAdr2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPost, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPoststedsnavn, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label53, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPasnavn, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPasFDato, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtFerdig, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label70, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtUt, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtProvet, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Field2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox18, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMetallkantB, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtMetallkantL, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label67, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label68, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label59, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann2_1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann2_2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann2_3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann2_4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label63, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann1_1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann1_2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann1_3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann1_4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann18, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann17, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox17, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann21, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann22, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann23, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann24, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann25, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann26, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann27, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann28, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl32, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann48, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl31, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann47, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl30, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann46, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl29, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann45, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl28, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann44, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl27, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann43, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl26, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann42, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl25, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann41, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl24, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann31, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl23, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann32, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl22, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann33, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl21, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann34, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl20, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann35, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl19, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann36, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl18, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann37, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lbl17, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tann38, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F18, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F17, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F21, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F22, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F23, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F24, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F25, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F26, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F27, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F28, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F31, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F32, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F33, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F34, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F35, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F36, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F37, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F38, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F48, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F47, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F46, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F45, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F44, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F43, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F42, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.F41, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K18, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K17, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K21, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K22, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K23, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K24, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K25, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K26, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K27, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K28, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K48, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K47, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K46, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K45, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K44, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K43, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K42, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K41, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K31, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K32, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K33, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K34, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K35, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K36, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K37, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.K38, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtJobbNr, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Picture4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Picture5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Picture6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Picture7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Picture8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Picture9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label57, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I18, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I17, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I15, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I21, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I22, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I23, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I24, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I25, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I26, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I27, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I28, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I31, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I32, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I33, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I34, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I35, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I36, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I37, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I38, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I48, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I47, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I46, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I45, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I44, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I43, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I42, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.I41, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox50, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox20, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox21, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox22, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox23, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox24, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox25, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox26, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox27, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox28, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox29, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox30, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox31, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox32, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox33, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox34, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox51, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox35, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox36, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox37, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox38, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox39, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox40, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox19, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox42, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox43, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox44, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox45, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox46, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox47, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox48, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox49, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.CheckBox41, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblPasMobile, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblPatPhone, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPasTelMobile, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPasTel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label56, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkZirkoniumKrone, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblWorkDoneBy, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblApprovedBy, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblExpAndSign, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblExplanation, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub
End Class
