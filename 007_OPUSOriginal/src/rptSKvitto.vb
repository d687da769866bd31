Imports Opus.DataAccess
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports OpusGlobal.Services
Imports OPUS.Global.GalbemexLink
Imports OPUS.Global.GalbemexLink.Constraints

Imports OPUS.UI.Main
Imports OPUS.UI.General
Imports OPUS.UI.General.Repositories

Imports OPUS.Extension
Imports System.ComponentModel


''' <summary>
''' Prints a cash receipt for one payment by walking an ADO recordset by hand instead of binding
''' data to the report. ReportStart reads the fee and date of the row selected in MainOpus.objJr,
''' opens the payment's rows or falls back to that selected row, and zeroes the shared totals.
''' Detail_Format then consumes the rows, either one per call or all in one call depending on Spes,
''' steering the engine through LayoutAction and writing running totals into the footer labels.
''' GroupFooter1_Format restacks the footer rows once RptEnd is set, and ReportEnd closes the
''' recordset.
''' </summary>
Public Class rptSKvitto
	Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReports Designer generated code "

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' These run after InitializeComponent and override its 0.5 in margins for left, top
		' and bottom. The right margin stays at 0.5.
		Me.PageSettings.Margins.Left = 0.6!
		Me.PageSettings.Margins.Top = 0.2!
		Me.PageSettings.Margins.Bottom = 0.2!
	End Sub

	''' <summary>
	''' GroupHeader1 has zero height and no controls, while GroupFooter1 holds the totals and
	''' signature; the Sections.Add order in InitializeComponent puts that footer after the detail
	''' rows.
	''' </summary>
	Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
	Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
	Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
	Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
	Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing

	'NOTE: The following procedure is required by the ActiveReports Designer
	'It can be modified using the ActiveReports Designer.
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptSKvitto))
		Me.Detail = New DataDynamics.ActiveReports.Detail
		Me.dDato = New DataDynamics.ActiveReports.TextBox
		Me.dTd = New DataDynamics.ActiveReports.TextBox
		Me.dYta = New DataDynamics.ActiveReports.TextBox
		Me.dTaxa = New DataDynamics.ActiveReports.TextBox
		Me.dMin = New DataDynamics.ActiveReports.TextBox
		Me.dArvode = New DataDynamics.ActiveReports.TextBox
		Me.txtFKErs = New DataDynamics.ActiveReports.TextBox
		Me.txtPatavg = New DataDynamics.ActiveReports.TextBox
		Me.txtRefpris = New DataDynamics.ActiveReports.TextBox
		Me.dTekst = New DataDynamics.ActiveReports.TextBox
		Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
		Me.lblHeader = New DataDynamics.ActiveReports.Label
		Me.Label1 = New DataDynamics.ActiveReports.Label
		Me.Label2 = New DataDynamics.ActiveReports.Label
		Me.Label3 = New DataDynamics.ActiveReports.Label
		Me.Line1 = New DataDynamics.ActiveReports.Line
		Me.C1 = New DataDynamics.ActiveReports.TextBox
		Me.C2 = New DataDynamics.ActiveReports.TextBox
		Me.C3 = New DataDynamics.ActiveReports.TextBox
		Me.C4 = New DataDynamics.ActiveReports.TextBox
		Me.C5 = New DataDynamics.ActiveReports.TextBox
		Me.C6 = New DataDynamics.ActiveReports.TextBox
		Me.P1 = New DataDynamics.ActiveReports.TextBox
		Me.P2 = New DataDynamics.ActiveReports.TextBox
		Me.P3 = New DataDynamics.ActiveReports.TextBox
		Me.P4 = New DataDynamics.ActiveReports.TextBox
		Me.Label5 = New DataDynamics.ActiveReports.Label
		Me.Label6 = New DataDynamics.ActiveReports.Label
		Me.Label7 = New DataDynamics.ActiveReports.Label
		Me.Label8 = New DataDynamics.ActiveReports.Label
		Me.Label10 = New DataDynamics.ActiveReports.Label
		Me.Label11 = New DataDynamics.ActiveReports.Label
		Me.Label12 = New DataDynamics.ActiveReports.Label
		Me.KvittoNr = New DataDynamics.ActiveReports.TextBox
		Me.PasNr = New DataDynamics.ActiveReports.TextBox
		Me.Dato = New DataDynamics.ActiveReports.TextBox
		Me.Line4 = New DataDynamics.ActiveReports.Line
		Me.lKopia = New DataDynamics.ActiveReports.TextBox
		Me.C7 = New DataDynamics.ActiveReports.TextBox
		Me.Logo = New DataDynamics.ActiveReports.Picture
		Me.C8 = New DataDynamics.ActiveReports.TextBox
		Me.Label16 = New DataDynamics.ActiveReports.Label
		Me.Label18 = New DataDynamics.ActiveReports.Label
		Me.Label15 = New DataDynamics.ActiveReports.Label
		Me.Label4 = New DataDynamics.ActiveReports.Label
		Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
		Me.txtCompany = New DataDynamics.ActiveReports.TextBox
		Me.Line3 = New DataDynamics.ActiveReports.Line
		Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
		Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
		Me.DTotal = New DataDynamics.ActiveReports.Label
		Me.Label13 = New DataDynamics.ActiveReports.Label
		Me.Line2 = New DataDynamics.ActiveReports.Line
		Me.Label14 = New DataDynamics.ActiveReports.Label
		Me.lblFKArvode = New DataDynamics.ActiveReports.Label
		Me.lblPatAvg = New DataDynamics.ActiveReports.Label
		Me.Label17 = New DataDynamics.ActiveReports.Label
		Me.lineSign = New DataDynamics.ActiveReports.Line
		Me.lblSign = New DataDynamics.ActiveReports.Label
		Me.Label9 = New DataDynamics.ActiveReports.Label
		Me.lblATB = New DataDynamics.ActiveReports.Label
		Me.Label19 = New DataDynamics.ActiveReports.Label
		Me.Label20 = New DataDynamics.ActiveReports.Label
		Me.txtTerminalReceipt = New DataDynamics.ActiveReports.TextBox
		Me.Label21 = New DataDynamics.ActiveReports.Label
		Me.lblSTB = New DataDynamics.ActiveReports.Label
		Me.Label22 = New DataDynamics.ActiveReports.Label
		Me.lblSTE = New DataDynamics.ActiveReports.Label
		CType(Me.dDato, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dTd, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dYta, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dTaxa, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dMin, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dArvode, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtFKErs, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtPatavg, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtRefpris, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dTekst, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PasNr, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lKopia, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.C8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFKArvode, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblSign, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblATB, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtTerminalReceipt, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblSTB, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblSTE, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Detail
		'
		Me.Detail.ColumnSpacing = 0.0!
		Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dDato, Me.dTd, Me.dYta, Me.dTaxa, Me.dMin, Me.dArvode, Me.txtFKErs, Me.txtPatavg, Me.txtRefpris, Me.dTekst})
		Me.Detail.Height = 0.21875!
		Me.Detail.KeepTogether = True
		Me.Detail.Name = "Detail"
		'
		'dDato
		'
		Me.dDato.Height = 0.1965278!
		Me.dDato.Left = 0.0!
		Me.dDato.Name = "dDato"
		Me.dDato.Style = "font-size: 8pt"
		Me.dDato.Text = Nothing
		Me.dDato.Top = 0.0!
		Me.dDato.Width = 0.8368056!
		'
		'dTd
		'
		Me.dTd.Height = 0.1965278!
		Me.dTd.Left = 0.9347222!
		Me.dTd.Name = "dTd"
		Me.dTd.Style = "font-size: 8pt"
		Me.dTd.Text = Nothing
		Me.dTd.Top = 0.0!
		Me.dTd.Width = 0.2465278!
		'
		'dYta
		'
		Me.dYta.Height = 0.1965278!
		Me.dYta.Left = 1.230556!
		Me.dYta.Name = "dYta"
		Me.dYta.Style = "font-size: 8pt"
		Me.dYta.Text = Nothing
		Me.dYta.Top = 0.0!
		Me.dYta.Width = 0.2951389!
		'
		'dTaxa
		'
		Me.dTaxa.Height = 0.1965278!
		Me.dTaxa.Left = 1.624306!
		Me.dTaxa.Name = "dTaxa"
		Me.dTaxa.Style = "font-size: 8pt; text-align: center"
		Me.dTaxa.Text = Nothing
		Me.dTaxa.Top = 0.0!
		Me.dTaxa.Width = 0.3444445!
		'
		'dMin
		'
		Me.dMin.Height = 0.1979167!
		Me.dMin.Left = 2.052083!
		Me.dMin.Name = "dMin"
		Me.dMin.Style = "font-size: 8pt"
		Me.dMin.Text = Nothing
		Me.dMin.Top = 0.0!
		Me.dMin.Width = 0.2395833!
		'
		'dArvode
		'
		Me.dArvode.Height = 0.1979167!
		Me.dArvode.Left = 6.25!
		Me.dArvode.Name = "dArvode"
		Me.dArvode.Style = "font-size: 8pt; text-align: right"
		Me.dArvode.Text = Nothing
		Me.dArvode.Top = 0.0!
		Me.dArvode.Width = 0.6875!
		'
		'txtFKErs
		'
		Me.txtFKErs.Height = 0.1979167!
		Me.txtFKErs.Left = 4.760417!
		Me.txtFKErs.Name = "txtFKErs"
		Me.txtFKErs.Style = "font-size: 8pt; text-align: right"
		Me.txtFKErs.Text = Nothing
		Me.txtFKErs.Top = 0.0!
		Me.txtFKErs.Visible = False
		Me.txtFKErs.Width = 0.6875!
		'
		'txtPatavg
		'
		Me.txtPatavg.Height = 0.1979167!
		Me.txtPatavg.Left = 4.1875!
		Me.txtPatavg.Name = "txtPatavg"
		Me.txtPatavg.Style = "font-size: 8pt; text-align: right"
		Me.txtPatavg.Text = Nothing
		Me.txtPatavg.Top = 0.0!
		Me.txtPatavg.Visible = False
		Me.txtPatavg.Width = 0.6875!
		'
		'txtRefpris
		'
		Me.txtRefpris.Height = 0.1979167!
		Me.txtRefpris.Left = 5.458333!
		Me.txtRefpris.Name = "txtRefpris"
		Me.txtRefpris.Style = "font-size: 8pt; text-align: right"
		Me.txtRefpris.Text = Nothing
		Me.txtRefpris.Top = 0.0!
		Me.txtRefpris.Width = 0.6875!
		'
		'dTekst
		'
		Me.dTekst.Height = 0.1979167!
		Me.dTekst.Left = 2.364583!
		Me.dTekst.Name = "dTekst"
		Me.dTekst.Style = "font-size: 8pt"
		Me.dTekst.Text = Nothing
		Me.dTekst.Top = 0.0!
		Me.dTekst.Width = 2.84375!
		'
		'PageHeader
		'
		Me.PageHeader.CanShrink = True
		Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.Label1, Me.Label2, Me.Label3, Me.Line1, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.P1, Me.P2, Me.P3, Me.P4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label10, Me.Label11, Me.Label12, Me.KvittoNr, Me.PasNr, Me.Dato, Me.Line4, Me.lKopia, Me.C7, Me.Logo, Me.C8, Me.Label16, Me.Label18, Me.Label15, Me.Label4})
		Me.PageHeader.Height = 2.577083!
		Me.PageHeader.Name = "PageHeader"
		'
		'lblHeader
		'
		Me.lblHeader.Height = 0.2458333!
		Me.lblHeader.HyperLink = Nothing
		Me.lblHeader.Left = 4.921528!
		Me.lblHeader.Name = "lblHeader"
		Me.lblHeader.Style = "font-size: 16pt; font-weight: bold; ddo-char-set: 0"
		Me.lblHeader.Text = "Kontantfaktura"
		Me.lblHeader.Top = 0.0!
		Me.lblHeader.Width = 2.017361!
		'
		'Label1
		'
		Me.Label1.Height = 0.1965278!
		Me.Label1.HyperLink = Nothing
		Me.Label1.Left = 4.921528!
		Me.Label1.Name = "Label1"
		Me.Label1.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
		Me.Label1.Text = "Kvitto Nr:"
		Me.Label1.Top = 0.39375!
		Me.Label1.Width = 1.033333!
		'
		'Label2
		'
		Me.Label2.Height = 0.1972222!
		Me.Label2.HyperLink = Nothing
		Me.Label2.Left = 4.921528!
		Me.Label2.Name = "Label2"
		Me.Label2.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
		Me.Label2.Text = "Patient Nr:"
		Me.Label2.Top = 0.5902778!
		Me.Label2.Width = 1.033333!
		'
		'Label3
		'
		Me.Label3.Height = 0.1979167!
		Me.Label3.HyperLink = Nothing
		Me.Label3.Left = 4.916667!
		Me.Label3.Name = "Label3"
		Me.Label3.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
		Me.Label3.Text = "Datum:"
		Me.Label3.Top = 0.7916667!
		Me.Label3.Width = 1.03125!
		'
		'Line1
		'
		Me.Line1.Height = 0.0!
		Me.Line1.Left = 0.0!
		Me.Line1.LineWeight = 1.0!
		Me.Line1.Name = "Line1"
		Me.Line1.Top = 2.525695!
		Me.Line1.Width = 6.944445!
		Me.Line1.X1 = 0.0!
		Me.Line1.X2 = 6.944445!
		Me.Line1.Y1 = 2.525695!
		Me.Line1.Y2 = 2.525695!
		'
		'C1
		'
		Me.C1.Height = 0.1965278!
		Me.C1.Left = 0.8680556!
		Me.C1.Name = "C1"
		Me.C1.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.C1.Text = Nothing
		Me.C1.Top = 0.0!
		Me.C1.Width = 3.125!
		'
		'C2
		'
		Me.C2.Height = 0.1972222!
		Me.C2.Left = 0.8680556!
		Me.C2.Name = "C2"
		Me.C2.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.C2.Text = Nothing
		Me.C2.Top = 0.1965278!
		Me.C2.Width = 3.125!
		'
		'C3
		'
		Me.C3.Height = 0.1965278!
		Me.C3.Left = 0.8680556!
		Me.C3.Name = "C3"
		Me.C3.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.C3.Text = Nothing
		Me.C3.Top = 0.39375!
		Me.C3.Width = 3.125!
		'
		'C4
		'
		Me.C4.Height = 0.1979167!
		Me.C4.Left = 0.8680556!
		Me.C4.Name = "C4"
		Me.C4.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.C4.Text = Nothing
		Me.C4.Top = 0.5729167!
		Me.C4.Width = 3.125!
		'
		'C5
		'
		Me.C5.Height = 0.1979167!
		Me.C5.Left = 0.8680556!
		Me.C5.Name = "C5"
		Me.C5.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.C5.Text = Nothing
		Me.C5.Top = 0.7708333!
		Me.C5.Width = 3.125!
		'
		'C6
		'
		Me.C6.Height = 0.1972222!
		Me.C6.Left = 0.8680556!
		Me.C6.Name = "C6"
		Me.C6.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.C6.Text = Nothing
		Me.C6.Top = 0.9659722!
		Me.C6.Width = 3.125!
		'
		'P1
		'
		Me.P1.Height = 0.1972222!
		Me.P1.Left = 0.0!
		Me.P1.Name = "P1"
		Me.P1.Style = "font-weight: bold; ddo-char-set: 0"
		Me.P1.Text = Nothing
		Me.P1.Top = 1.606944!
		Me.P1.Width = 3.936805!
		'
		'P2
		'
		Me.P2.Height = 0.1666667!
		Me.P2.Left = 0.0!
		Me.P2.Name = "P2"
		Me.P2.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.P2.Text = Nothing
		Me.P2.Top = 1.802083!
		Me.P2.Width = 3.9375!
		'
		'P3
		'
		Me.P3.Height = 0.1666667!
		Me.P3.Left = 0.0!
		Me.P3.Name = "P3"
		Me.P3.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.P3.Text = Nothing
		Me.P3.Top = 1.96875!
		Me.P3.Width = 3.9375!
		'
		'P4
		'
		Me.P4.Height = 0.1666667!
		Me.P4.Left = 0.0!
		Me.P4.Name = "P4"
		Me.P4.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.P4.Text = Nothing
		Me.P4.Top = 2.135417!
		Me.P4.Width = 3.9375!
		'
		'Label5
		'
		Me.Label5.Height = 0.1458333!
		Me.Label5.HyperLink = Nothing
		Me.Label5.Left = 0.0!
		Me.Label5.Name = "Label5"
		Me.Label5.Style = "font-size: 8pt; font-weight: bold"
		Me.Label5.Text = "Datum"
		Me.Label5.Top = 2.354167!
		Me.Label5.Width = 0.8854167!
		'
		'Label6
		'
		Me.Label6.Height = 0.1458333!
		Me.Label6.HyperLink = Nothing
		Me.Label6.Left = 0.9375!
		Me.Label6.Name = "Label6"
		Me.Label6.Style = "font-size: 8pt; font-weight: bold"
		Me.Label6.Text = "Td"
		Me.Label6.Top = 2.354167!
		Me.Label6.Width = 0.25!
		'
		'Label7
		'
		Me.Label7.Height = 0.1458333!
		Me.Label7.HyperLink = Nothing
		Me.Label7.Left = 1.28125!
		Me.Label7.Name = "Label7"
		Me.Label7.Style = "font-size: 8pt; font-weight: bold"
		Me.Label7.Text = "Yta"
		Me.Label7.Top = 2.354167!
		Me.Label7.Width = 0.2916667!
		'
		'Label8
		'
		Me.Label8.Height = 0.1458333!
		Me.Label8.HyperLink = Nothing
		Me.Label8.Left = 1.625!
		Me.Label8.Name = "Label8"
		Me.Label8.Style = "font-size: 8pt; font-weight: bold; text-align: center"
		Me.Label8.Text = "Åtg Nr"
		Me.Label8.Top = 2.354167!
		Me.Label8.Width = 0.3958333!
		'
		'Label10
		'
		Me.Label10.Height = 0.1458333!
		Me.Label10.HyperLink = Nothing
		Me.Label10.Left = 2.052083!
		Me.Label10.Name = "Label10"
		Me.Label10.Style = "font-size: 8pt; font-weight: bold"
		Me.Label10.Text = "Min"
		Me.Label10.Top = 2.354167!
		Me.Label10.Width = 0.25!
		'
		'Label11
		'
		Me.Label11.Height = 0.1458333!
		Me.Label11.HyperLink = Nothing
		Me.Label11.Left = 2.364583!
		Me.Label11.Name = "Label11"
		Me.Label11.Style = "font-size: 8pt; font-weight: bold"
		Me.Label11.Text = "Beskrivning"
		Me.Label11.Top = 2.354167!
		Me.Label11.Width = 1.177083!
		'
		'Label12
		'
		Me.Label12.Height = 0.1458333!
		Me.Label12.HyperLink = Nothing
		Me.Label12.Left = 6.25!
		Me.Label12.Name = "Label12"
		Me.Label12.Style = "font-size: 8pt; font-weight: bold; text-align: right"
		Me.Label12.Text = "Behandl pris"
		Me.Label12.Top = 2.354167!
		Me.Label12.Width = 0.71!
		'
		'KvittoNr
		'
		Me.KvittoNr.Height = 0.1965278!
		Me.KvittoNr.Left = 6.004167!
		Me.KvittoNr.Name = "KvittoNr"
		Me.KvittoNr.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.KvittoNr.Text = Nothing
		Me.KvittoNr.Top = 0.39375!
		Me.KvittoNr.Width = 0.9347222!
		'
		'PasNr
		'
		Me.PasNr.Height = 0.1972222!
		Me.PasNr.Left = 6.004167!
		Me.PasNr.Name = "PasNr"
		Me.PasNr.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.PasNr.Text = Nothing
		Me.PasNr.Top = 0.5902778!
		Me.PasNr.Width = 0.9347222!
		'
		'Dato
		'
		Me.Dato.Height = 0.1979167!
		Me.Dato.Left = 6.0!
		Me.Dato.Name = "Dato"
		Me.Dato.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.Dato.Text = Nothing
		Me.Dato.Top = 0.7916667!
		Me.Dato.Width = 0.9375!
		'
		'Line4
		'
		Me.Line4.Height = 0.0!
		Me.Line4.Left = 0.0!
		Me.Line4.LineWeight = 1.0!
		Me.Line4.Name = "Line4"
		Me.Line4.Top = 1.578472!
		Me.Line4.Width = 6.944445!
		Me.Line4.X1 = 0.0!
		Me.Line4.X2 = 6.944445!
		Me.Line4.Y1 = 1.578472!
		Me.Line4.Y2 = 1.578472!
		'
		'lKopia
		'
		Me.lKopia.Height = 0.2458333!
		Me.lKopia.Left = 4.084722!
		Me.lKopia.Name = "lKopia"
		Me.lKopia.Style = "font-size: 14.5pt; font-weight: bold; ddo-char-set: 0"
		Me.lKopia.Text = "KOPIA"
		Me.lKopia.Top = 0.0!
		Me.lKopia.Visible = False
		Me.lKopia.Width = 0.7875!
		'
		'C7
		'
		Me.C7.Height = 0.1965278!
		Me.C7.Left = 0.8680556!
		Me.C7.Name = "C7"
		Me.C7.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.C7.Text = Nothing
		Me.C7.Top = 1.163194!
		Me.C7.Width = 3.125!
		'
		'Logo
		'
		Me.Logo.Height = 0.9375!
		Me.Logo.HyperLink = Nothing
		Me.Logo.ImageData = Nothing
		Me.Logo.Left = 0.0625!
		Me.Logo.LineColor = System.Drawing.Color.Black
		Me.Logo.LineWeight = 1.0!
		Me.Logo.Name = "Logo"
		Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
		Me.Logo.Top = 0.0625!
		Me.Logo.Width = 0.75!
		'
		'C8
		'
		Me.C8.Height = 0.1965278!
		Me.C8.Left = 0.8645833!
		Me.C8.Name = "C8"
		Me.C8.Style = "font-size: 9pt; ddo-char-set: 0"
		Me.C8.Text = Nothing
		Me.C8.Top = 1.354167!
		Me.C8.Width = 3.125!
		'
		'Label16
		'
		Me.Label16.Height = 0.1458333!
		Me.Label16.HyperLink = Nothing
		Me.Label16.Left = 4.729167!
		Me.Label16.Name = "Label16"
		Me.Label16.Style = "font-size: 8pt; font-weight: bold; text-align: right"
		Me.Label16.Text = "Tandv stöd"
		Me.Label16.Top = 2.354167!
		Me.Label16.Visible = False
		Me.Label16.Width = 0.6889764!
		'
		'Label18
		'
		Me.Label18.Height = 0.1458333!
		Me.Label18.HyperLink = Nothing
		Me.Label18.Left = 4.126313!
		Me.Label18.Name = "Label18"
		Me.Label18.Style = "font-size: 8pt; font-weight: bold; text-align: right"
		Me.Label18.Text = "Patientavg"
		Me.Label18.Top = 2.354167!
		Me.Label18.Visible = False
		Me.Label18.Width = 0.6889764!
		'
		'Label15
		'
		Me.Label15.Height = 0.1458333!
		Me.Label15.HyperLink = Nothing
		Me.Label15.Left = 5.448901!
		Me.Label15.Name = "Label15"
		Me.Label15.Style = "font-size: 8pt; font-weight: bold; text-align: right"
		Me.Label15.Text = "Ref pris"
		Me.Label15.Top = 2.354167!
		Me.Label15.Width = 0.6889764!
		'
		'Label4
		'
		Me.Label4.Height = 0.2312501!
		Me.Label4.HyperLink = Nothing
		Me.Label4.Left = 4.911111!
		Me.Label4.Name = "Label4"
		Me.Label4.Style = "font-weight: bold; ddo-char-set: 0"
		Me.Label4.Text = "Kontant/Kort"
		Me.Label4.Top = 1.043749!
		Me.Label4.Width = 1.694444!
		'
		'PageFooter
		'
		Me.PageFooter.CanShrink = True
		Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtCompany, Me.Line3})
		Me.PageFooter.Height = 0.4270833!
		Me.PageFooter.Name = "PageFooter"
		'
		'txtCompany
		'
		Me.txtCompany.Height = 0.1875!
		Me.txtCompany.Left = 0.0!
		Me.txtCompany.Name = "txtCompany"
		Me.txtCompany.Style = "font-size: 8.5pt; ddo-char-set: 0"
		Me.txtCompany.Text = Nothing
		Me.txtCompany.Top = 0.02083333!
		Me.txtCompany.Width = 6.916667!
		'
		'Line3
		'
		Me.Line3.Height = 0.0!
		Me.Line3.Left = 0.0!
		Me.Line3.LineWeight = 1.0!
		Me.Line3.Name = "Line3"
		Me.Line3.Top = 0.01558367!
		Me.Line3.Width = 6.944882!
		Me.Line3.X1 = 0.0!
		Me.Line3.X2 = 6.944882!
		Me.Line3.Y1 = 0.01558367!
		Me.Line3.Y2 = 0.01558367!
		'
		'GroupHeader1
		'
		Me.GroupHeader1.Height = 0.0!
		Me.GroupHeader1.KeepTogether = True
		Me.GroupHeader1.Name = "GroupHeader1"
		'
		'GroupFooter1
		'
		Me.GroupFooter1.CanShrink = True
		Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Label13, Me.Line2, Me.Label14, Me.lblFKArvode, Me.lblPatAvg, Me.Label17, Me.lineSign, Me.lblSign, Me.Label9, Me.lblATB, Me.Label19, Me.Label20, Me.txtTerminalReceipt, Me.Label21, Me.lblSTB, Me.Label22, Me.lblSTE})
		Me.GroupFooter1.Height = 1.974666!
		Me.GroupFooter1.KeepTogether = True
		Me.GroupFooter1.Name = "GroupFooter1"
		'
		'DTotal
		'
		Me.DTotal.Height = 0.1979167!
		Me.DTotal.HyperLink = Nothing
		Me.DTotal.Left = 6.25!
		Me.DTotal.Name = "DTotal"
		Me.DTotal.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.DTotal.Text = Nothing
		Me.DTotal.Top = 0.1145833!
		Me.DTotal.Width = 0.6875!
		'
		'Label13
		'
		Me.Label13.Height = 0.1979167!
		Me.Label13.HyperLink = Nothing
		Me.Label13.Left = 4.854167!
		Me.Label13.Name = "Label13"
		Me.Label13.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.Label13.Text = "Totalsumma:"
		Me.Label13.Top = 0.1145833!
		Me.Label13.Width = 1.375!
		'
		'Line2
		'
		Me.Line2.Height = 0.0!
		Me.Line2.Left = 0.0!
		Me.Line2.LineWeight = 1.0!
		Me.Line2.Name = "Line2"
		Me.Line2.Top = 0.03125!
		Me.Line2.Width = 6.944445!
		Me.Line2.X1 = 0.0!
		Me.Line2.X2 = 6.944445!
		Me.Line2.Y1 = 0.03125!
		Me.Line2.Y2 = 0.03125!
		'
		'Label14
		'
		Me.Label14.Height = 0.1972222!
		Me.Label14.HyperLink = Nothing
		Me.Label14.Left = 4.849307!
		Me.Label14.Name = "Label14"
		Me.Label14.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
		Me.Label14.Text = "Statligt tandvårdsstöd:"
		Me.Label14.Top = 0.7076944!
		Me.Label14.Width = 1.377778!
		'
		'lblFKArvode
		'
		Me.lblFKArvode.Height = 0.1979167!
		Me.lblFKArvode.HyperLink = Nothing
		Me.lblFKArvode.Left = 6.25!
		Me.lblFKArvode.Name = "lblFKArvode"
		Me.lblFKArvode.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
		Me.lblFKArvode.Text = Nothing
		Me.lblFKArvode.Top = 0.707!
		Me.lblFKArvode.Width = 0.6875!
		'
		'lblPatAvg
		'
		Me.lblPatAvg.Height = 0.1979167!
		Me.lblPatAvg.HyperLink = Nothing
		Me.lblPatAvg.Left = 6.25!
		Me.lblPatAvg.Name = "lblPatAvg"
		Me.lblPatAvg.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.lblPatAvg.Text = Nothing
		Me.lblPatAvg.Top = 1.306!
		Me.lblPatAvg.Width = 0.6875!
		'
		'Label17
		'
		Me.Label17.Height = 0.1965278!
		Me.Label17.HyperLink = Nothing
		Me.Label17.Left = 4.854!
		Me.Label17.Name = "Label17"
		Me.Label17.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.Label17.Text = "Patientavgift:"
		Me.Label17.Top = 1.306!
		Me.Label17.Width = 1.377778!
		'
		'lineSign
		'
		Me.lineSign.Height = 0.0!
		Me.lineSign.Left = 4.854!
		Me.lineSign.LineWeight = 1.0!
		Me.lineSign.Name = "lineSign"
		Me.lineSign.Top = 1.727!
		Me.lineSign.Visible = False
		Me.lineSign.Width = 2.09375!
		Me.lineSign.X1 = 4.854!
		Me.lineSign.X2 = 6.94775!
		Me.lineSign.Y1 = 1.727!
		Me.lineSign.Y2 = 1.727!
		'
		'lblSign
		'
		Me.lblSign.Height = 0.1458333!
		Me.lblSign.HyperLink = Nothing
		Me.lblSign.Left = 4.843583!
		Me.lblSign.Name = "lblSign"
		Me.lblSign.Style = "font-size: 8pt"
		Me.lblSign.Text = "Sign. patient"
		Me.lblSign.Top = 1.75825!
		Me.lblSign.Visible = False
		Me.lblSign.Width = 2.09375!
		'
		'Label9
		'
		Me.Label9.Height = 0.1979167!
		Me.Label9.HyperLink = Nothing
		Me.Label9.Left = 4.187!
		Me.Label9.Name = "Label9"
		Me.Label9.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
		Me.Label9.Text = "Allmänt tandvårdsbidrag:"
		Me.Label9.Top = 0.3125!
		Me.Label9.Width = 2.042167!
		'
		'lblATB
		'
		Me.lblATB.Height = 0.1979167!
		Me.lblATB.HyperLink = Nothing
		Me.lblATB.Left = 6.25!
		Me.lblATB.Name = "lblATB"
		Me.lblATB.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
		Me.lblATB.Text = Nothing
		Me.lblATB.Top = 0.3125!
		Me.lblATB.Width = 0.6875!
		'
		'Label19
		'
		Me.Label19.Height = 0.1965278!
		Me.Label19.HyperLink = Nothing
		Me.Label19.Left = 4.854!
		Me.Label19.Name = "Label19"
		Me.Label19.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.Label19.Text = "Öresavrundning:"
		Me.Label19.Top = 1.106!
		Me.Label19.Visible = False
		Me.Label19.Width = 1.377778!
		'
		'Label20
		'
		Me.Label20.Height = 0.1979167!
		Me.Label20.HyperLink = Nothing
		Me.Label20.Left = 6.25!
		Me.Label20.Name = "Label20"
		Me.Label20.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
		Me.Label20.Text = Nothing
		Me.Label20.Top = 1.105!
		Me.Label20.Visible = False
		Me.Label20.Width = 0.6875!
		'
		'txtTerminalReceipt
		'
		Me.txtTerminalReceipt.CanShrink = True
		Me.txtTerminalReceipt.Height = 1.51!
		Me.txtTerminalReceipt.Left = 0.0!
		Me.txtTerminalReceipt.Name = "txtTerminalReceipt"
		Me.txtTerminalReceipt.Style = "font-family: Courier New; font-size: 6pt; text-align: left; ddo-char-set: 0"
		Me.txtTerminalReceipt.Text = Nothing
		Me.txtTerminalReceipt.Top = 0.115!
		Me.txtTerminalReceipt.Width = 2.0!
		'
		'Label21
		'
		Me.Label21.Height = 0.1979167!
		Me.Label21.HyperLink = Nothing
		Me.Label21.Left = 4.187!
		Me.Label21.Name = "Label21"
		Me.Label21.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
		Me.Label21.Text = "Särskilt tandvårdsbidrag:"
		Me.Label21.Top = 0.5100001!
		Me.Label21.Width = 2.042!
		'
		'lblSTB
		'
		Me.lblSTB.Height = 0.1979167!
		Me.lblSTB.HyperLink = Nothing
		Me.lblSTB.Left = 6.249834!
		Me.lblSTB.Name = "lblSTB"
		Me.lblSTB.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
		Me.lblSTB.Text = Nothing
		Me.lblSTB.Top = 0.5100001!
		Me.lblSTB.Width = 0.6875!
		'
		'Label22
		'
		Me.Label22.Height = 0.1972222!
		Me.Label22.HyperLink = Nothing
		Me.Label22.Left = 4.187!
		Me.Label22.Name = "Label22"
		Me.Label22.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
		Me.Label22.Text = "Särskild tandvårdsersättning:"
		Me.Label22.Top = 0.9070001!
		Me.Label22.Visible = False
		Me.Label22.Width = 2.039778!
		'
		'lblSTE
		'
		Me.lblSTE.Height = 0.1979167!
		Me.lblSTE.HyperLink = Nothing
		Me.lblSTE.Left = 6.25!
		Me.lblSTE.Name = "lblSTE"
		Me.lblSTE.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
		Me.lblSTE.Text = Nothing
		Me.lblSTE.Top = 0.9070001!
		Me.lblSTE.Visible = False
		Me.lblSTE.Width = 0.6875!
		'
		'rptSKvitto
		'
		Me.MasterReport = False
		Me.PageSettings.Margins.Bottom = 0.5!
		Me.PageSettings.Margins.Left = 0.5!
		Me.PageSettings.Margins.Right = 0.5!
		Me.PageSettings.Margins.Top = 0.5!
		Me.PageSettings.PaperHeight = 11.69!
		Me.PageSettings.PaperWidth = 8.27!
		Me.PrintWidth = 6.976132!
		Me.Sections.Add(Me.PageHeader)
		Me.Sections.Add(Me.GroupHeader1)
		Me.Sections.Add(Me.Detail)
		Me.Sections.Add(Me.GroupFooter1)
		Me.Sections.Add(Me.PageFooter)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
				"al; font-size: 10pt; color: Black", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
				"lic", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.dDato, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dTd, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dYta, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dTaxa, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dMin, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dArvode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtFKErs, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtPatavg, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtRefpris, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dTekst, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PasNr, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lKopia, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.C8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFKArvode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblSign, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblATB, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtTerminalReceipt, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblSTB, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblSTE, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
#End Region

	''' <summary>
	''' The Cancel and CloseMode arguments are never read, so ReportEnd can pass zeros.
	''' </summary>
	Private Sub ActiveReport_QueryClose(ByVal Cancel As Integer, ByVal CloseMode As Integer)
		' State 0 means the recordset is closed, so only an open one is closed here.
		If rs.State <> 0 Then
			rs.Close()
		End If
		' Clearing the field drops the reference even when the recordset was already closed.
		rs = Nothing
	End Sub

	''' <summary>
	''' This runs after every section has rendered, so the recordset is no longer needed by
	''' Detail_Format or the footer.
	''' </summary>
	Private Sub rptSKvitto_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportEnd
		ActiveReport_QueryClose(0, 0)
	End Sub

	Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
	Public Label1 As DataDynamics.ActiveReports.Label = Nothing
	Public Label2 As DataDynamics.ActiveReports.Label = Nothing
	Public Label3 As DataDynamics.ActiveReports.Label = Nothing
	Public Label4 As DataDynamics.ActiveReports.Label = Nothing
	Public Line1 As DataDynamics.ActiveReports.Line = Nothing
	Public C1 As DataDynamics.ActiveReports.TextBox = Nothing
	Public C2 As DataDynamics.ActiveReports.TextBox = Nothing
	Public C3 As DataDynamics.ActiveReports.TextBox = Nothing
	Public C4 As DataDynamics.ActiveReports.TextBox = Nothing
	Public C5 As DataDynamics.ActiveReports.TextBox = Nothing
	Public C6 As DataDynamics.ActiveReports.TextBox = Nothing
	Public P1 As DataDynamics.ActiveReports.TextBox = Nothing
	Public P2 As DataDynamics.ActiveReports.TextBox = Nothing
	Public P3 As DataDynamics.ActiveReports.TextBox = Nothing
	Public P4 As DataDynamics.ActiveReports.TextBox = Nothing
	Public Label5 As DataDynamics.ActiveReports.Label = Nothing
	Public Label6 As DataDynamics.ActiveReports.Label = Nothing
	Public Label7 As DataDynamics.ActiveReports.Label = Nothing
	Public Label8 As DataDynamics.ActiveReports.Label = Nothing
	Public Label10 As DataDynamics.ActiveReports.Label = Nothing
	Public Label11 As DataDynamics.ActiveReports.Label = Nothing
	Public Label12 As DataDynamics.ActiveReports.Label = Nothing
	Public KvittoNr As DataDynamics.ActiveReports.TextBox = Nothing
	Public PasNr As DataDynamics.ActiveReports.TextBox = Nothing
	Public Dato As DataDynamics.ActiveReports.TextBox = Nothing
	Public Line4 As DataDynamics.ActiveReports.Line = Nothing
	Public lKopia As DataDynamics.ActiveReports.TextBox = Nothing
	Public C7 As DataDynamics.ActiveReports.TextBox = Nothing
	Public Logo As DataDynamics.ActiveReports.Picture = Nothing
	Public C8 As DataDynamics.ActiveReports.TextBox = Nothing
	Public dDato As DataDynamics.ActiveReports.TextBox = Nothing
	Public dTd As DataDynamics.ActiveReports.TextBox = Nothing
	Public dYta As DataDynamics.ActiveReports.TextBox = Nothing
	Public dTaxa As DataDynamics.ActiveReports.TextBox = Nothing
	Public dMin As DataDynamics.ActiveReports.TextBox = Nothing
	Public dTekst As DataDynamics.ActiveReports.TextBox = Nothing
	Public dArvode As DataDynamics.ActiveReports.TextBox = Nothing
	Public DTotal As DataDynamics.ActiveReports.Label = Nothing
	Public Label13 As DataDynamics.ActiveReports.Label = Nothing
	Public Line2 As DataDynamics.ActiveReports.Line = Nothing
	Public Label14 As DataDynamics.ActiveReports.Label = Nothing
	Public lblFKArvode As DataDynamics.ActiveReports.Label = Nothing
	Public lblPatAvg As DataDynamics.ActiveReports.Label = Nothing
	Public Label17 As DataDynamics.ActiveReports.Label = Nothing
	Public lineSign As DataDynamics.ActiveReports.Line = Nothing
	Public lblSign As DataDynamics.ActiveReports.Label = Nothing
	Public WithEvents Line3 As DataDynamics.ActiveReports.Line
	Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
	Friend WithEvents lblATB As DataDynamics.ActiveReports.Label
	Friend WithEvents Label15 As DataDynamics.ActiveReports.Label
	Friend WithEvents Label16 As DataDynamics.ActiveReports.Label
	Friend WithEvents Label18 As DataDynamics.ActiveReports.Label
	Friend WithEvents txtFKErs As DataDynamics.ActiveReports.TextBox
	Friend WithEvents txtPatavg As DataDynamics.ActiveReports.TextBox
	Friend WithEvents txtRefpris As DataDynamics.ActiveReports.TextBox
	Public WithEvents Label19 As DataDynamics.ActiveReports.Label
	Public WithEvents Label20 As DataDynamics.ActiveReports.Label
	Public WithEvents txtTerminalReceipt As DataDynamics.ActiveReports.TextBox
	Private WithEvents Label21 As DataDynamics.ActiveReports.Label
	Private WithEvents lblSTB As DataDynamics.ActiveReports.Label
	Private WithEvents Label22 As DataDynamics.ActiveReports.Label
	Private WithEvents lblSTE As DataDynamics.ActiveReports.Label
	Public txtCompany As DataDynamics.ActiveReports.TextBox = Nothing
	Private i As Integer
	''' <summary>
	''' The one recordset shared by all events: ReportStart opens it, Detail_Format advances it, and
	''' QueryClose closes it.
	''' </summary>
	Dim rs As ADODB.Recordset
	''' <summary>
	''' Set once the last row has been read or no row was left. GroupFooter1_Format repositions the
	''' footer rows only when it is True.
	''' </summary>
	Dim RptEnd As Boolean
	''' <summary>
	''' TotalSum sums the Hon of treatment rows, and rounding sums the Hon of code 2600 rows. Both
	''' feed the state subsidy formula TotalSum + Kvittoarvode - ATB - STB - STE + rounding.
	''' </summary>
	Private AdelSum, HKArvode, TotalSum, TVRDelSum, rounding As Double
	''' <summary>
	''' These are set only in the fallback path of ReportStart, when no row carries the payment ID,
	''' and they switch amounts to their negated form.
	''' </summary>
	Dim bDelbet, bBetFakt As Boolean
	''' <summary>
	''' Kvittoarvode is the Hon of the selected journal row and prints negated as the patient fee.
	''' ATB, STB and STE sum RefHon, RefTB and FKHon1 of the code 32001 rows.
	''' </summary>
	Dim Kvittoarvode, ATB, STB, STE As Double
	''' <summary>
	''' Sums FkHon2 from code 32001 rows whose RefHon, RefTB and FKHon1 are all zero or less.
	''' </summary>
	Dim FKArvode As Double
	''' <summary>
	''' The selected row's date prints in the header and on the summary line, and it decides whether
	''' the STE row is shown.
	''' </summary>
	Dim dtmPrintingDate As Date
	''' <summary>
	''' Filled once in ReportStart and passed with each row ID to
	''' Svensk.CalculateTotalHighCostAmount.
	''' </summary>
	Private _dsRecordsHighCost As DataSet
	Dim _showSTE As Boolean

	''' <summary>
	''' Must be set by the caller before the report runs. True prints one line per treatment, and
	''' False prints a single summary line.
	''' </summary>
	Public Spes As Boolean


	''' <summary>
	''' Every accumulator and footer label is reset here, so the same instance starts each run from
	''' zero.
	''' </summary>
	Private Sub rptSKvitto_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

		bDelbet = False

		rs = New ADODB.Recordset


		rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
		' The receipt fee and printing date come from the selected journal row, not from the
		' rows listed below.
		rs.Open("Select Hon,Dato From Journal Where  ID=" & MainOpus.objJr.rs.Fields("ID").Value, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
		Kvittoarvode = rs.Fields("Hon").Value
		dtmPrintingDate = rs.Fields("Dato").Value
		' The same recordset object is reused for the row query, so it is closed first.
		rs.Close()

		' These are the receipt's rows for this payment and patient, in date order.
		rs.Open("SELECT ID, Tann,Dato,TidsDebTid,kode,RefHon, RefTB,FKHon1,FkHon2,FL1,FL2,FL3,FL4,FL5,UtskTekst,Tekst,Hon, FKHon,TakstID,Takst,InsuranceSystem, Kode, MaterialText FROM Journal WHERE BetID=" & prnFaktId & " AND PID = " & GLBPID & " Order By Dato", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
		' The client-side cursor keeps the rows readable after the recordset is detached from
		' the connection.
		rs.ActiveConnection = Nothing
		' If no row carries this payment ID, only the selected row is printed. In Swedish mode
		' the rounding rows with the same FaktID and PID are included too.
		If rs.EOF Then
			' The empty result is closed so the object can be reopened on the fallback query.
			rs.Close()
			Dim strFilter As String = ""
			If UpgradeSupport.OpusLang = 1 Then
				strFilter = " or (Kode = 2600 and Not FaktID is null and FaktID = (SELECT FaktID from Journal WHERE ID = " & MainOpus.objJr.rs.Fields("ID").Value & ") AND PID = (SELECT PID from Journal WHERE ID = " & MainOpus.objJr.rs.Fields("ID").Value & ")) "
			End If


			' Only the FaktID of the row the recordset is positioned on after opening decides the
			' flags below, even when rounding rows are returned too.
			rs.Open("Select ID, FaktID,Tann,Dato,TidsDebTid,FL1,FL2,FL3,FL4,FL5,UtskTekst,Tekst,Hon, FKHon,TakstID,Takst, InsuranceSystem, Kode, MaterialText From Journal Where  ID=" & MainOpus.objJr.rs.Fields("ID").Value & strFilter, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
			' Both flags make amounts print negated. A null FaktID marks bDelbet, a set one
			' marks bBetFakt.
			If IsDBNull(rs.Fields("FaktID").Value) Then
				bDelbet = True
			Else
				bBetFakt = True
			End If
		End If

		' The high-cost data is fetched once per report and looked up by row ID for each
		' treatment.
		_dsRecordsHighCost = OPUS.Global.OpusGlobal.Instance().DentalWebService.GetPatientRecordsTVR2008ForHighCostCalculateAmount(GLBPID, Nothing)

		' Short Date follows the machine's regional settings.
		Dato.Text = Format(dtmPrintingDate, "Short Date")


		FaktSum = 0
		AdelSum = 0

		HKArvode = 0
		TotalSum = 0

		TVRDelSum = 0
		ATB = 0
		STB = 0
		STE = 0
		FKArvode = 0
		' Totals start at 0 so the footer shows zeros when there are no subsidy rows, and the
		' patient fee text always parses.
		lblFKArvode.Text = 0
		lblATB.Text = 0
		lblSTB.Text = 0
		lblSTE.Text = 0
		lblPatAvg.Text = 0
		i = 0

		rounding = 0
		' Starts False so a footer formatted before the rows run out is not restacked.
		RptEnd = False
		' Whether the STE row shows depends on the printing date.
		_showSTE = OPUS.BusinessLogic.Helpers.SioValidatorHelper.ShowSTEOnReceipt(dtmPrintingDate.Date)
	End Sub
	''' <summary>
	''' The engine calls this for each detail section. Because the recordset is advanced here and
	''' not by the engine, LayoutAction tells the engine whether to lay out this section and whether
	''' to ask for another. Three kinds of row are handled: subsidy rows (code 32001 under 200807),
	''' rounding rows (code 2600) and treatment rows.
	''' </summary>
	Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
		' A failing statement is skipped, so a label can keep the text from an earlier row.
		On Error Resume Next
		' This is reset to zero on every call, so the += below holds only the current row's
		' amount.
		Dim FKErs As Decimal
		' Spes = True prints one detail line per journal row. Spes = False reads every row in
		' a single call and prints one summary line.
		If Not (rs.EOF) And Spes = True Then
			' Code 32001 rows under system 200807 carry subsidy amounts, not treatments. They
			' add to ATB, STB and STE and print no price line of their own.
			If IkkeNull(rs.Fields("Kode").Value) = 32001 AndAlso IkkeNull(rs.Fields("InsuranceSystem").Value) = "200807" Then
				' If Kod, Kod is null then Below don't show that code when exist ref pris.
				' That start when kod was introduced and one of (refhon,reftb, FKHon1)
				If IkkeNullTall(rs.Fields("RefHon").Value) > 0 Or IkkeNullTall(rs.Fields("RefTB").Value) > 0 Or IkkeNullTall(rs.Fields("FKHon1").Value) > 0 Then
					' For example, two subsidy rows with RefHon 150 and 100 give ATB 250. Each row
					' adds to the totals, and the labels are rewritten, so the last write stands.
					ATB = ATB + IkkeNullTall(rs.Fields("RefHon").Value)
					STB = STB + IkkeNullTall(rs.Fields("RefTB").Value)
					STE = STE + IkkeNullTall(rs.Fields("FKHon1").Value)
					lblATB.Text = Format(ATB, "#,##0.00")
					lblSTB.Text = Format(STB, "#,##0.00")
					lblSTE.Text = Format(STE, "#,##0.00")
					' For example, TotalSum 1000 + Kvittoarvode 200 - ATB 150 - STB 50 - STE 0
					' + rounding 0.40 = 1000.40.
					lblFKArvode.Text = Format(TotalSum + Kvittoarvode - ATB - STB - STE + rounding, "#,##0.00")

				Else
					' kod and ref price will never enter here
					FKArvode = FKArvode + IkkeNullTall(rs.Fields("FkHon2").Value)
				End If
				' On negated receipts only the patient fee is rewritten here, so the subsidy
				' labels keep the values set just above.
				If bDelbet = True Or bBetFakt = True Then
					lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")
				Else
					lblFKArvode.Text = Format(TotalSum + Kvittoarvode - ATB - STB - STE + rounding, "#,##0.00")
					lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")


					lblATB.Text = Format(ATB, "#,##0.00")
					lblSTB.Text = Format(STB, "#,##0.00")
					lblSTE.Text = Format(STE, "#,##0.00")
				End If

				rs.MoveNext()
				' RptEnd is set here too, so a receipt whose last row is a subsidy row still gets
				' its footer restacked.
				If rs.EOF Then
					RptEnd = True
					Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.PrintSection

				Else
					Me.LayoutAction = CType(8, DataDynamics.ActiveReports.LayoutAction)
				End If
			ElseIf IkkeNull(rs.Fields("Kode").Value) = 2600 Then
				' Avrundning
				Label20.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
				' Rounding can come from several 2600 rows and is summed. Label20 shows only
				' the last row's amount.
				rounding += rs.Fields("Hon").Value
				' The state subsidy amount is recomputed at once so it includes the rounding added
				' just above.
				lblFKArvode.Text = Format(TotalSum + Kvittoarvode - ATB - STB - STE + rounding, "#,##0.00")
				lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")
				rs.MoveNext()
				If rs.EOF Then
					RptEnd = True
					Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.PrintSection

				Else
					Me.LayoutAction = CType(8, DataDynamics.ActiveReports.LayoutAction)
				End If
			Else
				' A treatment row fills every detail text box, so no value from an earlier row is
				' carried over into this line.
				dTd.Text = JOURNAL1.GetToothName(IkkeNullTall(rs.Fields("Tann").Value))
				dDato.Text = Format(rs.Fields("Dato").Value, "Short Date")
				dMin.Text = IkkeNull(rs.Fields("TidsDebTid").Value)
				dYta.Text = JOURNAL1.Flater(IkkeNullTall(rs.Fields("Tann").Value), IkkeNullBool(rs.Fields("FL1").Value), IkkeNullBool(rs.Fields("FL2").Value), IkkeNullBool(rs.Fields("FL3").Value), IkkeNullBool(rs.Fields("FL4").Value), IkkeNullBool(rs.Fields("FL5").Value), 0, 0)
				' UtskTekst wins over Tekst whenever it is not null, even when it is empty.
				If IsDBNull(rs.Fields("UtskTekst").Value) Then
					dTekst.Text = IkkeNull(rs.Fields("Tekst").Value)
				Else
					dTekst.Text = rs.Fields("UtskTekst").Value
				End If


				' Material text goes on its own line under the description.
				If IkkeNull(rs.Fields("MaterialText").Value).ToString <> "" Then
					dTekst.Text = dTekst.Text & Environment.NewLine & rs.Fields("MaterialText").Value
				End If


				If Not (IsDBNull(rs.Fields("Hon").Value)) Then
					If bDelbet = True Or bBetFakt = True Then
						' On payback receipts both the printed price and TotalSum are negated.
						dArvode.Text = Format((rs.Fields("Hon").Value * -1), "#,##0.00")
						' TotalSum is negated along with the price, so DTotal and the state
						' subsidy formula both use the negative total.
						TotalSum += (rs.Fields("Hon").Value * -1)
					Else
						dArvode.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
						TotalSum += rs.Fields("Hon").Value
					End If
				Else
					' A null Hon clears the price and adds nothing to TotalSum.
					dArvode.Text = ""
				End If

				' Here InsuranceSystem is compared as a number, while the subsidy test above
				' compares it with the string "200807".
				If IkkeNullTall(rs.Fields("InsuranceSystem").Value) = 200807 Then
					If (Not IsDBNull(rs.Fields("FKHon").Value)) Then
						If bDelbet = True Or bBetFakt = True Then
							txtRefpris.Text = Format(rs.Fields("FKHon").Value * -1, "#,##0.00")
						Else
							txtRefpris.Text = Format(rs.Fields("FKHon").Value, "#,##0.00")
						End If
					Else
						txtRefpris.Text = ""
					End If

					' The high-cost amount is computed only for system 200807 rows.
					FKErs += Svensk.CalculateTotalHighCostAmount(_dsRecordsHighCost, IkkeNullTall(rs.Fields("ID").Value))
					' A zero result leaves the column blank rather than printing 0,00.
					If FKErs <> 0 Then
						txtFKErs.Text = Format(FKErs, "#,##0.00")
					Else
						txtFKErs.Text = ""
					End If

					If Not (IsDBNull(rs.Fields("Hon").Value)) Then
						If FKErs <> 0 Then
							' This uses Hon before negation. For example, Hon 800 - 300 = 500.
							txtPatavg.Text = Format(rs.Fields("Hon").Value - FKErs, "#,##0.00")
						Else
							' Without a high-cost amount, the patient part repeats the printed
							' price, negated if it was.
							txtPatavg.Text = dArvode.Text
						End If
					Else
						' With a null Hon, dArvode.Text was just set to "", so the patient part
						' prints blank.
						txtPatavg.Text = dArvode.Text
					End If
				Else
					txtRefpris.Text = ""
					txtFKErs.Text = ""
					txtPatavg.Text = ""
				End If


				' The treatment code prints in the column headed Åtg Nr.
				dTaxa.Text = IkkeNull(rs.Fields("TakstID").Value)

				' DTotal is rewritten on every treatment row, so it holds the full sum by the time
				' the group footer prints.
				DTotal.Text = Format(TotalSum, "#,##0.00")

				' As in the subsidy branch, negated receipts keep lblFKArvode and the subsidy
				' labels at the values they already hold.
				If bDelbet = True Or bBetFakt = True Then
					lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")
				Else
					lblFKArvode.Text = Format(TotalSum + Kvittoarvode - ATB - STB - STE + rounding, "#,##0.00")
					lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")


					lblATB.Text = Format(ATB, "#,##0.00")
					lblSTB.Text = Format(STB, "#,##0.00")
					lblSTE.Text = Format(STE, "#,##0.00")
				End If

				' The recordset is advanced before LayoutAction is chosen, so the EOF test below
				' looks at whether another row exists.
				rs.MoveNext()
				If rs.EOF Then
					' On the last treatment row, PrintSection is added so that row still
					' prints.
					Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection

					RptEnd = True

				Else
					' More rows remain, so the engine lays out this line and calls Detail_Format
					' again for the next row.
					Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord

				End If
			End If


		ElseIf Not (rs.EOF) And Spes = False Then
			' Every row is read in this one call. Treatment, subsidy and rounding rows go only
			' into the totals, and none of them prints a line of its own.
			Do While Not rs.EOF
				If (IkkeNull(rs.Fields("Kode").Value) = 32001 AndAlso IkkeNull(rs.Fields("InsuranceSystem").Value) = "200807") Then
					If (IkkeNull(rs.Fields("RefHon").Value) > 0) Or (IkkeNull(rs.Fields("RefTB").Value) > 0) Or (IkkeNullTall(rs.Fields("FKHon1").Value) > 0) Then


						ATB = ATB + rs.Fields("RefHon").Value
						STB = STB + rs.Fields("RefTB").Value
						STE = STE + IkkeNullTall(rs.Fields("FKHon1").Value)
					Else
						FKArvode = FKArvode + rs.Fields("FkHon2").Value
					End If
				ElseIf IkkeNull(rs.Fields("Kode").Value) = 2600 Then
					Label20.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
					rounding += rs.Fields("Hon").Value
				Else
					' In summary mode TotalSum is never negated while it is summed. Negation is
					' applied only to the printed total below.
					TotalSum += IkkeNullTall(rs.Fields("Hon").Value)
				End If

				rs.MoveNext()
			Loop
			' The summary line uses the printing date and a fixed description, not the date or
			' text of any row.
			dDato.Text = Format(dtmPrintingDate, "Short Date")
			dTekst.Text = "Tandvårdskostnader"
			' In summary mode only bBetFakt negates the printed total.
			If bBetFakt = True Then
				DTotal.Text = Format(TotalSum * -1, "#,##0.00")
				dArvode.Text = Format(TotalSum * -1, "#,##0.00")
			Else
				DTotal.Text = Format(TotalSum, "#,##0.00")
				dArvode.Text = Format(TotalSum, "#,##0.00")
			End If

			' For example, treatments of 300 and 200 give TotalSum 500, and the patient fee prints
			' as -500,00.
			If bDelbet = True Then
				' For bDelbet, the patient fee comes from the summed treatments and not from
				' Kvittoarvode.
				lblPatAvg.Text = Format(TotalSum * -1, "#,##0.00")
			ElseIf bBetFakt = True Then
				' For bBetFakt the state subsidy amount is hidden, not recalculated.
				lblFKArvode.Visible = False
				lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")
			Else
				lblFKArvode.Text = Format(TotalSum + Kvittoarvode - ATB - STB - STE + rounding, "#,##0.00")
				lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")


				lblATB.Text = Format(ATB, "#,##0.00")
				lblSTB.Text = Format(STB, "#,##0.00")
				lblSTE.Text = Format(STE, "#,##0.00")
			End If

			' The loop above always ends at EOF, so this branch is the one taken after a summary
			' pass.
			If rs.EOF Then
				Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection

				RptEnd = True

			Else
				Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord

			End If
		Else
			' Reached when the recordset is already at EOF on entry. LayoutAction is left
			' unchanged, and only RptEnd is set.
			RptEnd = True
		End If
	End Sub

	''' <summary>
	''' All positions are in inches, the same unit as the designer values. Labels that start hidden
	''' in the designer are made visible only when their row applies.
	''' </summary>
	Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
		' set the location and visibility of the various labels at the bottom of the 
		' receipt based on the values of the above labels.
		Dim intIncrement As Single

		' RptEnd is set only once the recordset is used up, so the rows are repositioned only
		' for the final footer.
		If RptEnd Then
			Dim sngStart As Single
			' Rows below the state subsidy are stacked from its bottom edge: 0.707 + 0.198 =
			' 0.905 in. With STE and rounding both shown, rounding sits at 1.103 and the
			' patient fee at 1.301, which matches the designer layout.
			sngStart = lblFKArvode.Location.Y + lblFKArvode.Height
			' When STE is not shown, Label22 and lblSTE stay hidden as set in the designer, and
			' intIncrement stays at its default of zero.
			If _showSTE = True Then
				Label22.Visible = True
				lblSTE.Visible = True
				' 0.198 in is one label row. Without STE, the rounding row moves up into the
				' STE slot.
				intIncrement = 198 / 1000.0R
			End If

			' For example, rounding without STE puts Label19 at 0.905 and pushes the patient fee
			' to 1.103.
			If rounding <> 0.0 Then
				Label19.Location = New PointF(Label19.Location.X, sngStart + intIncrement)
				' The rounding amount is aligned to the patient fee column.
				Label20.Location = New PointF(lblPatAvg.Location.X, sngStart + intIncrement)
				Label19.Visible = True
				Label20.Visible = True
				' After this line, intIncrement counts one row for each optional row shown: 0,
				' 0.198 or 0.396.
				intIncrement = intIncrement + (198 / 1000.0)
			End If

			' With neither STE nor rounding shown, the patient fee row moves up to 0.905,
			' directly under the state subsidy.
			sngStart = sngStart + intIncrement

			' Label17 and lblPatAvg keep their X positions and move only vertically.
			Label17.Location = New PointF(Label17.Location.X, sngStart)
			lblPatAvg.Location = New PointF(lblPatAvg.Location.X, sngStart)


			' The signature line appears only when the patient fee text is negative. That text
			' holds Kvittoarvode * -1 or TotalSum * -1, so a positive amount prints a
			' signature line. For example, Hon 250 gives "-250,00".
			If CLng(lblPatAvg.Text) < 0 Then
				' The signature line is drawn 0.5 in below the top of the patient fee row.
				sngStart = sngStart + (50 / 100.0)
				' For example, with the patient fee row at 1.301, the signature line and its
				' caption move to 1.801.
				lineSign.Location = New PointF(lineSign.Location.X, sngStart)
				lblSign.Location = New PointF(lblSign.Location.X, sngStart)
				lineSign.Visible = True
				lblSign.Visible = True
			End If
		End If
	End Sub

End Class
