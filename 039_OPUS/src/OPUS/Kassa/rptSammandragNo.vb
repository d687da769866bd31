Imports ADODB
Namespace OPUS.Kassa
''' <summary>
''' Report of daily summed transactions per account. ReportStart builds the query and bindings.
''' Detail_Format puts each summed amount into a debit or credit column and adds it to the day and
''' grand totals. The group footer prints the day totals and clears them after printing. ReportEnd
''' writes the final grand totals.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Public Class rptSammandragNo
    Inherits DataDynamics.ActiveReports.ActiveReport

	''' <summary>
	''' Set both dates before the report runs. Only their day part reaches the query.
	''' </summary>
	Public sDatumFrom As Date
	''' <summary>
	''' The range check is inclusive at both ends, so setting sDatumFrom and sDatumTom to the same
	''' day reports that single day.
	''' </summary>
	Public sDatumTom As Date

	''' <summary>
	''' EndReport is set False in ReportStart and read only in GroupHeader1_Format, where it makes
	''' that handler return early.
	''' </summary>
	Dim EndReport As Boolean
	''' <summary>
	''' Grand totals for the whole run. ReportStart clears them, Detail_Format adds to them, and
	''' GroupFooter1_Format and ReportEnd print them.
	''' </summary>
	Dim nSummaPlus, nSummaMinus As Double
	''' <summary>
	''' Totals for the current date only. Detail_Format adds to them and GroupFooter1_AfterPrint
	''' clears them once each day's footer has printed.
	''' </summary>
	Dim nDelsummaPlus, nDelsummaMinus As Double
	Dim rdoRS As Recordset

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim OleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSammandragNo))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.dKonto = New DataDynamics.ActiveReports.TextBox
        Me.dText = New DataDynamics.ActiveReports.TextBox
        Me.dBeloppminus = New DataDynamics.ActiveReports.TextBox
        Me.dBeloppplus = New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.lblSumma = New DataDynamics.ActiveReports.Label
        Me.dTotalMinus = New DataDynamics.ActiveReports.TextBox
        Me.dTotalPlus = New DataDynamics.ActiveReports.TextBox
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.lblSammandrag = New DataDynamics.ActiveReports.Label
        Me.lblKstAnsvar = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.KstAnsvar = New DataDynamics.ActiveReports.TextBox
        Me.Namn = New DataDynamics.ActiveReports.TextBox
        Me.Datumfrom = New DataDynamics.ActiveReports.TextBox
        Me.Datumtom = New DataDynamics.ActiveReports.TextBox
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.txtDatum = New DataDynamics.ActiveReports.TextBox
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.txtPageNumber = New DataDynamics.ActiveReports.TextBox
        Me.txtPageCount = New DataDynamics.ActiveReports.TextBox
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.dDatum = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.dTestGrupp = New DataDynamics.ActiveReports.TextBox
        Me.dGruppminus = New DataDynamics.ActiveReports.TextBox
        Me.gfBeloppplus = New DataDynamics.ActiveReports.TextBox
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        CType(Me.dKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBeloppminus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBeloppplus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSumma, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTotalMinus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTotalPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSammandrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKstAnsvar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KstAnsvar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Namn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Datumfrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Datumtom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTestGrupp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dGruppminus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gfBeloppplus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dKonto, Me.dText, Me.dBeloppminus, Me.dBeloppplus})
        Me.Detail.Height = 0.3333333!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'dKonto
        '
        Me.dKonto.Height = 0.1875!
        Me.dKonto.Left = 3.1875!
        Me.dKonto.Name = "dKonto"
        Me.dKonto.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.dKonto.Text = Nothing
        Me.dKonto.Top = 0.0625!
        Me.dKonto.Width = 0.5625!
        '
        'dText
        '
        Me.dText.Height = 0.1875!
        Me.dText.Left = 1.3125!
        Me.dText.Name = "dText"
        Me.dText.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.dText.Text = Nothing
        Me.dText.Top = 0.0625!
        Me.dText.Width = 1.75!
        '
        'dBeloppminus
        '
        Me.dBeloppminus.Height = 0.1875!
        Me.dBeloppminus.Left = 4.875!
        Me.dBeloppminus.Name = "dBeloppminus"
        Me.dBeloppminus.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.dBeloppminus.Text = Nothing
        Me.dBeloppminus.Top = 0.0625!
        Me.dBeloppminus.Width = 0.875!
        '
        'dBeloppplus
        '
        Me.dBeloppplus.Height = 0.1875!
        Me.dBeloppplus.Left = 3.8125!
        Me.dBeloppplus.Name = "dBeloppplus"
        Me.dBeloppplus.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.dBeloppplus.Text = Nothing
        Me.dBeloppplus.Top = 0.0625!
        Me.dBeloppplus.Width = 0.875!
        '
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.0!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblSumma, Me.dTotalMinus, Me.dTotalPlus, Me.Line5})
        Me.ReportFooter.Height = 0.4375!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        '
        'lblSumma
        '
        Me.lblSumma.Height = 0.1875!
        Me.lblSumma.HyperLink = Nothing
        Me.lblSumma.Left = 2.375!
        Me.lblSumma.Name = "lblSumma"
        Me.lblSumma.Style = "font-size: 8.5pt; font-weight: bold"
        Me.lblSumma.Text = "Summa:"
        Me.lblSumma.Top = 0.125!
        Me.lblSumma.Width = 0.5625!
        '
        'dTotalMinus
        '
        Me.dTotalMinus.Height = 0.1875!
        Me.dTotalMinus.Left = 4.9375!
        Me.dTotalMinus.Name = "dTotalMinus"
        Me.dTotalMinus.Style = "font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.dTotalMinus.Text = Nothing
        Me.dTotalMinus.Top = 0.125!
        Me.dTotalMinus.Width = 0.875!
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
        Me.Line5.Left = 2.375!
        Me.Line5.LineWeight = 4.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.125!
        Me.Line5.Width = 3.4375!
        Me.Line5.X1 = 2.375!
        Me.Line5.X2 = 5.8125!
        Me.Line5.Y1 = 0.125!
        Me.Line5.Y2 = 0.125!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblSammandrag, Me.lblKstAnsvar, Me.Label3, Me.Label4, Me.Label5, Me.KstAnsvar, Me.Namn, Me.Datumfrom, Me.Datumtom, Me.Label6, Me.txtDatum, Me.Label15, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Line1})
        Me.PageHeader.Height = 2.052083!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblSammandrag
        '
        Me.lblSammandrag.Height = 0.2951389!
        Me.lblSammandrag.HyperLink = Nothing
        Me.lblSammandrag.Left = 0.09861111!
        Me.lblSammandrag.Name = "lblSammandrag"
        Me.lblSammandrag.Style = "font-size: 16pt; font-weight: bold"
        Me.lblSammandrag.Text = "Sammandrag Transaktioner"
        Me.lblSammandrag.Top = 0.0!
        Me.lblSammandrag.Width = 3.088389!
        '
        'lblKstAnsvar
        '
        Me.lblKstAnsvar.Height = 0.2430556!
        Me.lblKstAnsvar.HyperLink = Nothing
        Me.lblKstAnsvar.Left = 3.187!
        Me.lblKstAnsvar.Name = "lblKstAnsvar"
        Me.lblKstAnsvar.Style = "font-size: 9pt; font-weight: bold"
        Me.lblKstAnsvar.Text = "Organisasjonsnr:"
        Me.lblKstAnsvar.Top = 0.628!
        Me.lblKstAnsvar.Width = 1.082639!
        '
        'Label3
        '
        Me.Label3.Height = 0.2430556!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.187!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 9pt; font-weight: bold"
        Me.Label3.Text = "Namn:"
        Me.Label3.Top = 0.125!
        Me.Label3.Width = 0.7875!
        '
        'Label4
        '
        Me.Label4.Height = 0.2430556!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.187!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 9pt; font-weight: bold"
        Me.Label4.Text = "Datum from:"
        Me.Label4.Top = 1.128!
        Me.Label4.Width = 0.9354166!
        '
        'Label5
        '
        Me.Label5.Height = 0.2430556!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.187!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 9pt; font-weight: bold"
        Me.Label5.Text = "Datum tom:"
        Me.Label5.Top = 1.378!
        Me.Label5.Width = 0.9354166!
        '
        'KstAnsvar
        '
        Me.KstAnsvar.Height = 0.25!
        Me.KstAnsvar.Left = 4.27!
        Me.KstAnsvar.Name = "KstAnsvar"
        Me.KstAnsvar.Style = "font-size: 8.5pt"
        Me.KstAnsvar.Text = Nothing
        Me.KstAnsvar.Top = 0.635!
        Me.KstAnsvar.Width = 2.48!
        '
        'Namn
        '
        Me.Namn.Height = 0.5100001!
        Me.Namn.Left = 4.27!
        Me.Namn.Name = "Namn"
        Me.Namn.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Namn.Text = Nothing
        Me.Namn.Top = 0.125!
        Me.Namn.Width = 1.95!
        '
        'Datumfrom
        '
        Me.Datumfrom.Height = 0.25!
        Me.Datumfrom.Left = 4.27!
        Me.Datumfrom.Name = "Datumfrom"
        Me.Datumfrom.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Datumfrom.Text = Nothing
        Me.Datumfrom.Top = 1.135!
        Me.Datumfrom.Width = 2.48!
        '
        'Datumtom
        '
        Me.Datumtom.Height = 0.25!
        Me.Datumtom.Left = 4.27!
        Me.Datumtom.Name = "Datumtom"
        Me.Datumtom.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Datumtom.Text = Nothing
        Me.Datumtom.Top = 1.385!
        Me.Datumtom.Width = 2.48!
        '
        'Label6
        '
        Me.Label6.Height = 0.2430556!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 3.187!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 9pt; font-weight: bold"
        Me.Label6.Text = "Utskriftsdatum:"
        Me.Label6.Top = 0.878!
        Me.Label6.Width = 0.9847222!
        '
        'txtDatum
        '
        Me.txtDatum.Height = 0.25!
        Me.txtDatum.Left = 4.27!
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtDatum.Text = Nothing
        Me.txtDatum.Top = 0.885!
        Me.txtDatum.Width = 2.48!
        '
        'Label15
        '
        Me.Label15.Height = 0.1875!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 0.125!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label15.Text = "Datum"
        Me.Label15.Top = 1.8125!
        Me.Label15.Width = 0.625!
        '
        'Label8
        '
        Me.Label8.Height = 0.1875!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 3.1875!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label8.Text = "Konto"
        Me.Label8.Top = 1.8125!
        Me.Label8.Width = 0.5!
        '
        'Label9
        '
        Me.Label9.Height = 0.1875!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 1.3125!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label9.Text = "Beskrivning"
        Me.Label9.Top = 1.8125!
        Me.Label9.Width = 0.6875!
        '
        'Label10
        '
        Me.Label10.Height = 0.188!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 4.875!
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = True
        Me.Label10.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label10.Text = "Kredit"
        Me.Label10.Top = 1.8125!
        Me.Label10.Width = 0.875!
        '
        'Label11
        '
        Me.Label11.Height = 0.188!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 3.8125!
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = True
        Me.Label11.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label11.Text = "Debet"
        Me.Label11.Top = 1.8125!
        Me.Label11.Width = 0.875!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.0625!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 2.239583!
        Me.Line1.Width = 6.6875!
        Me.Line1.X1 = 0.0625!
        Me.Line1.X2 = 6.75!
        Me.Line1.Y1 = 2.239583!
        Me.Line1.Y2 = 2.239583!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtPageNumber, Me.txtPageCount, Me.Label14, Me.Label16})
        Me.PageFooter.Height = 0.2916667!
        Me.PageFooter.Name = "PageFooter"
        '
        'txtPageNumber
        '
        Me.txtPageNumber.Height = 0.1875!
        Me.txtPageNumber.Left = 5.1875!
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtPageNumber.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.txtPageNumber.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        Me.txtPageNumber.Text = Nothing
        Me.txtPageNumber.Top = 0.0625!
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
        Me.txtPageCount.Top = 0.0625!
        Me.txtPageCount.Width = 0.3472222!
        '
        'Label14
        '
        Me.Label14.Height = 0.1875!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 4.75!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label14.Text = "Sida"
        Me.Label14.Top = 0.0625!
        Me.Label14.Width = 0.375!
        '
        'Label16
        '
        Me.Label16.Height = 0.1875!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 5.625!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Label16.Text = "av"
        Me.Label16.Top = 0.0625!
        Me.Label16.Width = 0.1875!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dDatum, Me.Line2})
        Me.GroupHeader1.Height = 0.25!
        Me.GroupHeader1.KeepTogether = True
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
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.125!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 6.680555!
        Me.Line2.X1 = 0.125!
        Me.Line2.X2 = 6.805555!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.0!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label12, Me.dTestGrupp, Me.dGruppminus, Me.gfBeloppplus, Me.Line3, Me.Line4})
        Me.GroupFooter1.Height = 0.4375!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Label12
        '
        Me.Label12.Height = 0.1875!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 2.3125!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label12.Text = "Delsumma"
        Me.Label12.Top = 0.125!
        Me.Label12.Width = 0.75!
        '
        'dTestGrupp
        '
        Me.dTestGrupp.Height = 0.1875!
        Me.dTestGrupp.Left = 3.8125!
        Me.dTestGrupp.Name = "dTestGrupp"
        Me.dTestGrupp.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.dTestGrupp.Text = Nothing
        Me.dTestGrupp.Top = 0.125!
        Me.dTestGrupp.Width = 0.875!
        '
        'dGruppminus
        '
        Me.dGruppminus.Height = 0.1875!
        Me.dGruppminus.Left = 4.875!
        Me.dGruppminus.Name = "dGruppminus"
        Me.dGruppminus.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.dGruppminus.Text = Nothing
        Me.dGruppminus.Top = 0.125!
        Me.dGruppminus.Width = 0.875!
        '
        'gfBeloppplus
        '
        Me.gfBeloppplus.Height = 0.1875!
        Me.gfBeloppplus.Left = 3.1875!
        Me.gfBeloppplus.Name = "gfBeloppplus"
        Me.gfBeloppplus.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.gfBeloppplus.SummaryGroup = "GroupHeader1"
        Me.gfBeloppplus.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.gfBeloppplus.Text = Nothing
        Me.gfBeloppplus.Top = 0.125!
        Me.gfBeloppplus.Visible = False
        Me.gfBeloppplus.Width = 0.5!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 3.8125!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.125!
        Me.Line3.Width = 0.875!
        Me.Line3.X1 = 3.8125!
        Me.Line3.X2 = 4.6875!
        Me.Line3.Y1 = 0.125!
        Me.Line3.Y2 = 0.125!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 4.875!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.125!
        Me.Line4.Width = 0.875!
        Me.Line4.X1 = 4.875!
        Me.Line4.X2 = 5.75!
        Me.Line4.Y1 = 0.125!
        Me.Line4.Y2 = 0.125!
        '
        'OleDBDataSource1
        '
        OleDBDataSource1.ConnectionString = Nothing
        OleDBDataSource1.SQL = Nothing
        Me.DataSource = OleDBDataSource1
        '
        'rptSammandragNo
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.25!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; f" & _
                    "ont-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bol" & _
                    "d; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; f" & _
                    "ont-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(My.Resources.ProjectResources.str121, "Heading4", "Normal"))
        CType(Me.dKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBeloppminus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBeloppplus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSumma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTotalMinus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTotalPlus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSammandrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKstAnsvar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KstAnsvar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Namn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Datumfrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Datumtom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDatum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTestGrupp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dGruppminus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gfBeloppplus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach the Format and AfterPrint handlers to
    ''' Detail, GroupHeader1 and GroupFooter1.
    ''' </summary>
    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents dKonto As DataDynamics.ActiveReports.TextBox
    Friend WithEvents dText As DataDynamics.ActiveReports.TextBox
    Friend WithEvents dBeloppminus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents dBeloppplus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Friend WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Friend WithEvents lblSumma As DataDynamics.ActiveReports.Label
    Friend WithEvents dTotalMinus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents dTotalPlus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents lblSammandrag As DataDynamics.ActiveReports.Label
    Friend WithEvents lblKstAnsvar As DataDynamics.ActiveReports.Label
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents KstAnsvar As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Namn As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Datumfrom As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Datumtom As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label6 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtDatum As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label15 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents txtPageNumber As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtPageCount As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label14 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label16 As DataDynamics.ActiveReports.Label
    Friend WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents dDatum As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
    Friend WithEvents dTestGrupp As DataDynamics.ActiveReports.TextBox
    Friend WithEvents dGruppminus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents gfBeloppplus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line

	''' <summary>
	''' After the last row this writes the grand totals again, so the report footer shows the final
	''' sums whatever the last group footer wrote.
	''' </summary>
	Private Sub rptSammandragNo_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd

		' The format groups digits in threes with spaces and always shows two decimals, so 1234.5
		' reads as 1 234.50.
		dTotalPlus.Text = Format(nSummaPlus, "### ### ### ##0.00")
		dTotalMinus.Text = Format(-nSummaMinus, "### ### ### ##0.00")
		
	End Sub

	''' <summary>
	''' Runs before any row is read. Because the query and bindings are built here, sDatumFrom and
	''' sDatumTom must already be set.
	''' </summary>
	Private Sub rptSammandragNo_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
		Dim SqlSum As String
		Dim ds As DataDynamics.ActiveReports.DataSources.OleDBDataSource
		ds = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
		Translate()

		' This half takes transactions whose Account_InternNo matches an account, with the account
		' name joined from that row.
		SqlSum = "SELECT transreg.datum, transreg.kontoid, Account.AccountName, SUM(belopp) AS sbelopp"
		SqlSum = SqlSum & " FROM transreg INNER JOIN Account ON transreg.Account_InternNo = Account.InternNo WHERE "
		' The time parts of both dates are replaced, so the range runs from the first day's start
		' to the last day's end, inclusive.
		SqlSum = SqlSum & "datum  >= '" & Format(sDatumFrom, "yyyy-MM-dd 00:00:00") & "' "
		SqlSum = SqlSum & "AND datum  <= '" & Format(sDatumTom, "yyyy-MM-dd 23:59:59") & "' "
		SqlSum = SqlSum & "AND Business_Id = " & gsBusiness_ID
		SqlSum = SqlSum & " AND kod NOT IN (3001, 3002, 11001) AND [Accounting_ID] = " & OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID
		SqlSum = SqlSum & " AND TransReg.Kod != 11001"
		' Rows whose joined account has no AccountOwner drop out of this half.
		SqlSum = SqlSum & " AND AccountOwner IS NOT NULL"
		' Both halves skip rows with KontoID 0.
		SqlSum = SqlSum & " AND TransReg.KontoID <> 0"
		' The detail line shows one summed amount per date, account number and name, not single
		' transactions.
		SqlSum = SqlSum & " GROUP BY datum, transreg.kontoID, Account.AccountName"
		SqlSum = SqlSum & " UNION ALL "

		' This half covers only rows with a null Account_InternNo. The first half's inner join
		' needs a match on it, so UNION ALL never counts a transaction twice.
		SqlSum = SqlSum & "SELECT TransReg.Datum, TransReg.KontoId, Account1.AccountName, SUM(Belopp) AS Sbelopp FROM TransReg LEFT JOIN "
		' This gives one row per ExternNo, and MIN picks a single name, so the LEFT JOIN cannot
		' duplicate transactions. Transactions with no matching account are kept and get an empty
		' name.
		SqlSum = SqlSum & "(SELECT DISTINCT ExternNo, MIN(AccountName) AS AccountName FROM Account WHERE Accounting_ID = " & OPUS.Global.OpusGlobal.Instance().ActiveBusiness.BLID
		SqlSum = SqlSum & " AND AccountOwner IS NOT NULL GROUP BY ExternNo) AS Account1 ON TransReg.KontoId = Account1.ExternNo "
		SqlSum = SqlSum & "WHERE TransReg.Account_InternNo IS NULL AND "
		SqlSum = SqlSum & "Datum  >= '" & Format(sDatumFrom, "yyyy-MM-dd 00:00:00") & "' "
		SqlSum = SqlSum & "AND Datum  <= '" & Format(sDatumTom, "yyyy-MM-dd 23:59:59") & "' "
		SqlSum = SqlSum & "AND Business_Id = " & gsBusiness_ID
		SqlSum = SqlSum & " AND Kod NOT IN (3001, 3002, 11001) "
		SqlSum = SqlSum & " AND TransReg.Kod != 11001"
		SqlSum = SqlSum & " AND TransReg.KontoID <> 0"
		' Unmatched transactions group under a null name, so their amounts for one date and
		' account still form a single row.
		SqlSum = SqlSum & " GROUP BY Datum, TransReg.KontoID, Account1.AccountName"
		' The grouping on datum starts a new subtotal each time the value changes, so the rows
		' must stay sorted by date first.
		SqlSum = SqlSum & " ORDER BY Datum, KontoID, AccountName"

		' The designer's source has no connection string or SQL. Without this replacement the
		' report would have no rows.
		ds.ConnectionString = ConnOpus.ConnectionString
		ds.SQL = SqlSum
		Me.DataSource = ds
		Me.dBeloppplus.DataField = "sBelopp"
		Me.dBeloppminus.DataField = "sBelopp"
		' These bindings are set here after the data source is replaced, so the designer's
		' bindings are not used.
		Me.GroupHeader1.DataField = "datum"
		Me.dDatum.DataField = "datum"
		' Dates print as two-digit day, two-digit month and four-digit year, separated by dots.
		Me.dDatum.OutputFormat = "dd.MM.yyyy"
		Me.dKonto.DataField = "kontoid"
		Me.dText.DataField = "AccountName"

		' The hidden gfBeloppplus subtotal box is zeroed here and again after each day's footer
		' prints.
		Me.gfBeloppplus.Value = 0
		' The totals are cleared here so that running the report again does not carry over earlier
		' sums.
		nSummaPlus = 0
		nSummaMinus = 0
		nDelsummaPlus = 0
		nDelsummaMinus = 0
		EndReport = False
		
	End Sub

	''' <summary>
	''' Runs once per summed row, before the row is laid out, and rewrites the bound amount as text
	''' in one of the two columns.
	''' </summary>
	Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
		' A statement that throws is skipped and the next one runs, so an error on one row does
		' not stop the report.
		On Error Resume Next
		
		' Both amount boxes are bound to the same sBelopp column, so the sign picks the column.
		' Zero and positive amounts go to debit, negative ones to credit. Rows 100, -40 and 25
		' give a debit subtotal of 125.00 and a credit subtotal of 40.00.
		If Me.dBeloppplus.Value >= 0 Then
			' The box's text is replaced by the formatted amount, and the raw value stays in Value
			' for the sums.
			Me.dBeloppplus.Text = Format(Me.dBeloppplus.Value, "### ### ### ##0.00")
			nDelsummaPlus = nDelsummaPlus + Me.dBeloppplus.Value
			nSummaPlus = nSummaPlus + Me.dBeloppplus.Value
			' The credit box is cleared so each row shows its amount in only one column.
			Me.dBeloppminus.Text = ""
		Else
			' A negative amount is negated for display, so -40 prints as 40.00 under credit.
			Me.dBeloppminus.Text = Format(-Me.dBeloppplus.Value, "### ### ### ##0.00")
			' Credit sums are kept negative and only negated when printed. Any new code that reads
			' these fields must allow for that.
			nDelsummaMinus = nDelsummaMinus + Me.dBeloppplus.Value
			nSummaMinus = nSummaMinus + Me.dBeloppplus.Value
			Me.dBeloppplus.Text = ""
	
		End If
	End Sub

	Private Sub GroupFooter1_AfterPrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooter1.AfterPrint
		
		' This runs after the day's footer has printed its subtotals, so each new date starts from
		' zero. Moving the reset to Format would blank the printed figures.
		gfBeloppplus.Value = 0
		nDelsummaMinus = 0
		nDelsummaPlus = 0
		
	End Sub

	''' <summary>
	''' Runs when a date's group ends, before its footer prints, so the day totals still hold every
	''' row of that date.
	''' </summary>
	Private Sub GroupFooter1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
		
		dTestGrupp.Text = Format(nDelsummaPlus, "### ### ### ##0.00")
		' The negative credit sum is negated here, so the subtotal prints as a positive figure.
		dGruppminus.Text = Format(-nDelsummaMinus, "### ### ### ##0.00")
		
		' The footer gets the running grand totals at each day's end. ReportEnd writes them again
		' after the last row.
		dTotalPlus.Text = Format(nSummaPlus, "### ### ### ##0.00")
		dTotalMinus.Text = Format(-nSummaMinus, "### ### ### ##0.00")
		
	End Sub

	''' <summary>
	''' Returns at once when EndReport is set; otherwise the header shows its bound date unchanged.
	''' </summary>
	Private Sub GroupHeader1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeader1.Format
		
		If EndReport Then Exit Sub
		
	End Sub

	''' <summary>
	''' Called first in ReportStart, so every label gets its resource text before any section is
	''' formatted.
	''' </summary>
	Private Sub Translate()
		
		lblSammandrag.Text = LoadResString(387)
		' The text comes from resources, so the colon is added here rather than taken from the
		' designer text.
		lblKstAnsvar.Text = LoadResString(132) & ":"
		' Each header caption gets a colon after it, while the column headings below print their
		' resource text bare.
		Label3.Text = LoadResString(194) & ":"
		Label4.Text = LoadResString(367) & ":"
		Label5.Text = LoadResString(276) & ":"
		Label6.Text = LoadResString(549) & ":"
		Label15.Text = LoadResString(9)
		Label8.Text = LoadResString(553)
		Label9.Text = LoadResString(1546)
		Label10.Text = LoadResString(554)
		Label11.Text = LoadResString(583)

		' Label12 captions the day subtotal. Label14 and Label16 sit before the page number and
		' before the page count in the page footer.
		Label12.Text = LoadResString(636)
		Label14.Text = LoadResString(1468)
		Label16.Text = LoadResString(1467)
		lblSumma.Text = LoadResString(56) & ":"
		
	End Sub
End Class
End Namespace
