<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptTOKassaDagbokReciept
    Inherits DataDynamics.ActiveReports.ActiveReport

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptTOKassaDagbokReciept))
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.lblDate = New DataDynamics.ActiveReports.Label
        Me.lblAccount = New DataDynamics.ActiveReports.Label
        Me.lblDescription = New DataDynamics.ActiveReports.Label
        Me.lblKredit = New DataDynamics.ActiveReports.Label
        Me.lblDebet = New DataDynamics.ActiveReports.Label
        Me.lblTransmittedtoCash = New DataDynamics.ActiveReports.Label
        Me.lblName = New DataDynamics.ActiveReports.Label
        Me.Namn = New DataDynamics.ActiveReports.TextBox
        Me.lblOrgnr = New DataDynamics.ActiveReports.Label
        Me.KstAnsvar = New DataDynamics.ActiveReports.TextBox
        Me.lblPrintOutDate = New DataDynamics.ActiveReports.Label
        Me.txtDatum = New DataDynamics.ActiveReports.TextBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.dKonto = New DataDynamics.ActiveReports.TextBox
        Me.dText = New DataDynamics.ActiveReports.TextBox
        Me.dBeloppminus = New DataDynamics.ActiveReports.TextBox
        Me.dBeloppplus = New DataDynamics.ActiveReports.TextBox
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.txtPageNumber = New DataDynamics.ActiveReports.TextBox
        Me.txtPageCount = New DataDynamics.ActiveReports.TextBox
        Me.lblPage = New DataDynamics.ActiveReports.Label
        Me.lblPageof = New DataDynamics.ActiveReports.Label
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.lblSum = New DataDynamics.ActiveReports.Label
        Me.dTotalMinus = New DataDynamics.ActiveReports.TextBox
        Me.dTotalPlus = New DataDynamics.ActiveReports.TextBox
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.dDatum = New DataDynamics.ActiveReports.TextBox
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.lblPartSum = New DataDynamics.ActiveReports.Label
        Me.dTestGrupp = New DataDynamics.ActiveReports.TextBox
        Me.dGruppminus = New DataDynamics.ActiveReports.TextBox
        Me.gfBeloppplus = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKredit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDebet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTransmittedtoCash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Namn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOrgnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KstAnsvar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintOutDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBeloppminus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBeloppplus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPageof, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTotalMinus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTotalPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPartSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTestGrupp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dGruppminus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gfBeloppplus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblDate, Me.lblAccount, Me.lblDescription, Me.lblKredit, Me.lblDebet, Me.lblTransmittedtoCash, Me.lblName, Me.Namn, Me.lblOrgnr, Me.KstAnsvar, Me.lblPrintOutDate, Me.txtDatum, Me.Line1})
        Me.PageHeader.Height = 2.052!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblDate
        '
        Me.lblDate.Height = 0.1875!
        Me.lblDate.HyperLink = Nothing
        Me.lblDate.Left = 0.125!
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblDate.Text = "Datum"
        Me.lblDate.Top = 1.813!
        Me.lblDate.Width = 0.625!
        '
        'lblAccount
        '
        Me.lblAccount.Height = 0.1875!
        Me.lblAccount.HyperLink = Nothing
        Me.lblAccount.Left = 3.188!
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblAccount.Text = "Konto"
        Me.lblAccount.Top = 1.813!
        Me.lblAccount.Width = 0.5620003!
        '
        'lblDescription
        '
        Me.lblDescription.Height = 0.1875!
        Me.lblDescription.HyperLink = Nothing
        Me.lblDescription.Left = 1.313!
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblDescription.Text = "Beskrivning"
        Me.lblDescription.Top = 1.813!
        Me.lblDescription.Width = 0.6875!
        '
        'lblKredit
        '
        Me.lblKredit.Height = 0.188!
        Me.lblKredit.HyperLink = Nothing
        Me.lblKredit.Left = 4.875!
        Me.lblKredit.Name = "lblKredit"
        Me.lblKredit.RightToLeft = True
        Me.lblKredit.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblKredit.Text = "Kredit"
        Me.lblKredit.Top = 1.813!
        Me.lblKredit.Width = 0.9380002!
        '
        'lblDebet
        '
        Me.lblDebet.Height = 0.188!
        Me.lblDebet.HyperLink = Nothing
        Me.lblDebet.Left = 3.813!
        Me.lblDebet.Name = "lblDebet"
        Me.lblDebet.RightToLeft = True
        Me.lblDebet.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblDebet.Text = "Debet"
        Me.lblDebet.Top = 1.813!
        Me.lblDebet.Width = 0.9370003!
        '
        'lblTransmittedtoCash
        '
        Me.lblTransmittedtoCash.Height = 0.2951389!
        Me.lblTransmittedtoCash.HyperLink = Nothing
        Me.lblTransmittedtoCash.Left = 0.125!
        Me.lblTransmittedtoCash.Name = "lblTransmittedtoCash"
        Me.lblTransmittedtoCash.Style = "font-size: 16pt; font-weight: bold"
        Me.lblTransmittedtoCash.Text = "Transaktioner kassadagbok"
        Me.lblTransmittedtoCash.Top = 0.0!
        Me.lblTransmittedtoCash.Width = 3.114!
        '
        'lblName
        '
        Me.lblName.Height = 0.2430556!
        Me.lblName.HyperLink = Nothing
        Me.lblName.Left = 3.322!
        Me.lblName.Name = "lblName"
        Me.lblName.Style = "font-size: 9pt; font-weight: bold"
        Me.lblName.Text = "Namn:"
        Me.lblName.Top = 0.052!
        Me.lblName.Visible = False
        Me.lblName.Width = 0.7875!
        '
        'Namn
        '
        Me.Namn.Height = 0.5100001!
        Me.Namn.Left = 4.172!
        Me.Namn.Name = "Namn"
        Me.Namn.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Namn.Text = Nothing
        Me.Namn.Top = 0.052!
        Me.Namn.Visible = False
        Me.Namn.Width = 1.95!
        '
        'lblOrgnr
        '
        Me.lblOrgnr.Height = 0.2430556!
        Me.lblOrgnr.HyperLink = Nothing
        Me.lblOrgnr.Left = 3.027!
        Me.lblOrgnr.Name = "lblOrgnr"
        Me.lblOrgnr.Style = "font-size: 9pt; font-weight: bold"
        Me.lblOrgnr.Text = "Organisasjonsnr:"
        Me.lblOrgnr.Top = 0.623!
        Me.lblOrgnr.Visible = False
        Me.lblOrgnr.Width = 1.082639!
        '
        'KstAnsvar
        '
        Me.KstAnsvar.Height = 0.25!
        Me.KstAnsvar.Left = 4.172!
        Me.KstAnsvar.Name = "KstAnsvar"
        Me.KstAnsvar.Style = "font-size: 8.5pt"
        Me.KstAnsvar.Text = Nothing
        Me.KstAnsvar.Top = 0.623!
        Me.KstAnsvar.Visible = False
        Me.KstAnsvar.Width = 1.95!
        '
        'lblPrintOutDate
        '
        Me.lblPrintOutDate.Height = 0.2430556!
        Me.lblPrintOutDate.HyperLink = Nothing
        Me.lblPrintOutDate.Left = 3.125!
        Me.lblPrintOutDate.Name = "lblPrintOutDate"
        Me.lblPrintOutDate.Style = "font-size: 9pt; font-weight: bold"
        Me.lblPrintOutDate.Text = "Utskriftsdatum:"
        Me.lblPrintOutDate.Top = 0.936!
        Me.lblPrintOutDate.Visible = False
        Me.lblPrintOutDate.Width = 0.9847222!
        '
        'txtDatum
        '
        Me.txtDatum.Height = 0.25!
        Me.txtDatum.Left = 4.162!
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtDatum.Text = Nothing
        Me.txtDatum.Top = 0.936!
        Me.txtDatum.Visible = False
        Me.txtDatum.Width = 1.95!
        '
        'Line1
        '
        Me.Line1.Height = 0.0009999275!
        Me.Line1.Left = 0.125!
        Me.Line1.LineWeight = 2.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 2.0!
        Me.Line1.Width = 5.685!
        Me.Line1.X1 = 0.125!
        Me.Line1.X2 = 5.81!
        Me.Line1.Y1 = 2.0!
        Me.Line1.Y2 = 2.001!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dKonto, Me.dText, Me.dBeloppminus, Me.dBeloppplus})
        Me.Detail1.Height = 0.333!
        Me.Detail1.Name = "Detail1"
        '
        'dKonto
        '
        Me.dKonto.Height = 0.1875!
        Me.dKonto.Left = 3.188!
        Me.dKonto.Name = "dKonto"
        Me.dKonto.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.dKonto.Text = Nothing
        Me.dKonto.Top = 0.063!
        Me.dKonto.Width = 0.5625!
        '
        'dText
        '
        Me.dText.Height = 0.1875!
        Me.dText.Left = 1.313!
        Me.dText.Name = "dText"
        Me.dText.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.dText.Text = Nothing
        Me.dText.Top = 0.063!
        Me.dText.Width = 1.75!
        '
        'dBeloppminus
        '
        Me.dBeloppminus.Height = 0.1875!
        Me.dBeloppminus.Left = 4.875!
        Me.dBeloppminus.Name = "dBeloppminus"
        Me.dBeloppminus.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.dBeloppminus.Text = Nothing
        Me.dBeloppminus.Top = 0.063!
        Me.dBeloppminus.Width = 0.9350004!
        '
        'dBeloppplus
        '
        Me.dBeloppplus.Height = 0.1875!
        Me.dBeloppplus.Left = 3.813!
        Me.dBeloppplus.Name = "dBeloppplus"
        Me.dBeloppplus.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.dBeloppplus.Text = Nothing
        Me.dBeloppplus.Top = 0.063!
        Me.dBeloppplus.Width = 0.9370003!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtPageNumber, Me.txtPageCount, Me.lblPage, Me.lblPageof})
        Me.PageFooter.Height = 0.292!
        Me.PageFooter.Name = "PageFooter"
        '
        'txtPageNumber
        '
        Me.txtPageNumber.Height = 0.1875!
        Me.txtPageNumber.Left = 5.188!
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtPageNumber.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.txtPageNumber.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.txtPageNumber.Text = Nothing
        Me.txtPageNumber.Top = 0.063!
        Me.txtPageNumber.Width = 0.3472222!
        '
        'txtPageCount
        '
        Me.txtPageCount.Height = 0.1875!
        Me.txtPageCount.Left = 5.875!
        Me.txtPageCount.Name = "txtPageCount"
        Me.txtPageCount.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtPageCount.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.txtPageCount.Text = Nothing
        Me.txtPageCount.Top = 0.063!
        Me.txtPageCount.Width = 0.3472222!
        '
        'lblPage
        '
        Me.lblPage.Height = 0.1875!
        Me.lblPage.HyperLink = Nothing
        Me.lblPage.Left = 4.75!
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblPage.Text = "Sida"
        Me.lblPage.Top = 0.063!
        Me.lblPage.Width = 0.375!
        '
        'lblPageof
        '
        Me.lblPageof.Height = 0.1875!
        Me.lblPageof.HyperLink = Nothing
        Me.lblPageof.Left = 5.625!
        Me.lblPageof.Name = "lblPageof"
        Me.lblPageof.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.lblPageof.Text = "av"
        Me.lblPageof.Top = 0.063!
        Me.lblPageof.Width = 0.1875!
        '
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.0!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblSum, Me.dTotalMinus, Me.dTotalPlus, Me.Line5})
        Me.ReportFooter.Height = 0.438!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'lblSum
        '
        Me.lblSum.Height = 0.1875!
        Me.lblSum.HyperLink = Nothing
        Me.lblSum.Left = 2.375!
        Me.lblSum.Name = "lblSum"
        Me.lblSum.Style = "font-size: 8.5pt; font-weight: bold"
        Me.lblSum.Text = "Summa:"
        Me.lblSum.Top = 0.125!
        Me.lblSum.Width = 0.5625!
        '
        'dTotalMinus
        '
        Me.dTotalMinus.Height = 0.1875!
        Me.dTotalMinus.Left = 4.938!
        Me.dTotalMinus.Name = "dTotalMinus"
        Me.dTotalMinus.Style = "font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.dTotalMinus.Text = Nothing
        Me.dTotalMinus.Top = 0.125!
        Me.dTotalMinus.Width = 0.8720002!
        '
        'dTotalPlus
        '
        Me.dTotalPlus.Height = 0.1875!
        Me.dTotalPlus.Left = 3.875!
        Me.dTotalPlus.Name = "dTotalPlus"
        Me.dTotalPlus.Style = "font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.dTotalPlus.Text = Nothing
        Me.dTotalPlus.Top = 0.125!
        Me.dTotalPlus.Width = 0.875!
        '
        'Line5
        '
        Me.Line5.Height = 0.0!
        Me.Line5.Left = 2.38!
        Me.Line5.LineWeight = 4.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.13!
        Me.Line5.Width = 3.43!
        Me.Line5.X1 = 2.38!
        Me.Line5.X2 = 5.81!
        Me.Line5.Y1 = 0.13!
        Me.Line5.Y2 = 0.13!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dDatum})
        Me.GroupHeader1.Height = 0.25!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'dDatum
        '
        Me.dDatum.Height = 0.1875!
        Me.dDatum.Left = 0.125!
        Me.dDatum.Name = "dDatum"
        Me.dDatum.Style = "font-size: 8.5pt; font-weight: bold"
        Me.dDatum.Text = Nothing
        Me.dDatum.Top = 0.0!
        Me.dDatum.Width = 0.6666667!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPartSum, Me.dTestGrupp, Me.dGruppminus, Me.gfBeloppplus, Me.Line2})
        Me.GroupFooter1.Height = 0.438!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblPartSum
        '
        Me.lblPartSum.Height = 0.1875!
        Me.lblPartSum.HyperLink = Nothing
        Me.lblPartSum.Left = 2.313!
        Me.lblPartSum.Name = "lblPartSum"
        Me.lblPartSum.Style = "font-size: 8.5pt; font-weight: bold"
        Me.lblPartSum.Text = "Delsumma"
        Me.lblPartSum.Top = 0.125!
        Me.lblPartSum.Width = 0.75!
        '
        'dTestGrupp
        '
        Me.dTestGrupp.Height = 0.1875!
        Me.dTestGrupp.Left = 3.813!
        Me.dTestGrupp.Name = "dTestGrupp"
        Me.dTestGrupp.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.dTestGrupp.Text = Nothing
        Me.dTestGrupp.Top = 0.125!
        Me.dTestGrupp.Width = 0.9370003!
        '
        'dGruppminus
        '
        Me.dGruppminus.Height = 0.1875!
        Me.dGruppminus.Left = 4.875!
        Me.dGruppminus.Name = "dGruppminus"
        Me.dGruppminus.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.dGruppminus.Text = Nothing
        Me.dGruppminus.Top = 0.125!
        Me.dGruppminus.Width = 0.9380002!
        '
        'gfBeloppplus
        '
        Me.gfBeloppplus.Height = 0.1875!
        Me.gfBeloppplus.Left = 3.188!
        Me.gfBeloppplus.Name = "gfBeloppplus"
        Me.gfBeloppplus.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.gfBeloppplus.SummaryGroup = "GroupHeader1"
        Me.gfBeloppplus.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.gfBeloppplus.Text = Nothing
        Me.gfBeloppplus.Top = 0.125!
        Me.gfBeloppplus.Visible = False
        Me.gfBeloppplus.Width = 0.5620003!
        '
        'Line2
        '
        Me.Line2.Height = 0.001000106!
        Me.Line2.Left = 2.313!
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.3109999!
        Me.Line2.Width = 3.502003!
        Me.Line2.X1 = 2.313!
        Me.Line2.X2 = 5.815003!
        Me.Line2.Y1 = 0.312!
        Me.Line2.Y2 = 0.3109999!
        '
        'rptTOKassaDagbokReciept
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 6.20525!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" & _
                    "-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "He" & _
                    "ading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKredit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDebet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTransmittedtoCash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Namn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOrgnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KstAnsvar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintOutDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDatum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBeloppminus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBeloppplus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageof, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTotalMinus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTotalPlus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPartSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTestGrupp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dGruppminus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gfBeloppplus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents lblDate As DataDynamics.ActiveReports.Label
    Private WithEvents lblAccount As DataDynamics.ActiveReports.Label
    Private WithEvents lblDescription As DataDynamics.ActiveReports.Label
    Private WithEvents lblKredit As DataDynamics.ActiveReports.Label
    Private WithEvents lblDebet As DataDynamics.ActiveReports.Label
    Private WithEvents lblTransmittedtoCash As DataDynamics.ActiveReports.Label
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents dDatum As DataDynamics.ActiveReports.TextBox
    Private WithEvents dKonto As DataDynamics.ActiveReports.TextBox
    Private WithEvents dText As DataDynamics.ActiveReports.TextBox
    Private WithEvents dBeloppminus As DataDynamics.ActiveReports.TextBox
    Private WithEvents dBeloppplus As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblPartSum As DataDynamics.ActiveReports.Label
    Private WithEvents dTestGrupp As DataDynamics.ActiveReports.TextBox
    Private WithEvents dGruppminus As DataDynamics.ActiveReports.TextBox
    Private WithEvents gfBeloppplus As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPageNumber As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPageCount As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblPage As DataDynamics.ActiveReports.Label
    Private WithEvents lblPageof As DataDynamics.ActiveReports.Label
    Private WithEvents lblSum As DataDynamics.ActiveReports.Label
    Private WithEvents dTotalMinus As DataDynamics.ActiveReports.TextBox
    Private WithEvents dTotalPlus As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line5 As DataDynamics.ActiveReports.Line
    Private WithEvents lblName As DataDynamics.ActiveReports.Label
    Private WithEvents Namn As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblOrgnr As DataDynamics.ActiveReports.Label
    Private WithEvents KstAnsvar As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblPrintOutDate As DataDynamics.ActiveReports.Label
    Private WithEvents txtDatum As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
End Class
