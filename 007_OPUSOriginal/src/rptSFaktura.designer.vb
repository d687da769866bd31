Imports System.ComponentModel

Partial Public Class rptSFaktura
       Inherits DataDynamics.ActiveReports.ActiveReport

       'NOTE: The following procedure is required by the ActiveReports Designer
       'It can be modified using the ActiveReports Designer.
       'Do not modify it using the code editor.
       Private Sub InitializeComponent()
           Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSFaktura))
           Me.Detail = New DataDynamics.ActiveReports.Detail()
           Me.DDato = New DataDynamics.ActiveReports.Label()
           Me.DTann = New DataDynamics.ActiveReports.Label()
           Me.DFlate = New DataDynamics.ActiveReports.Label()
           Me.DTakst = New DataDynamics.ActiveReports.Label()
           Me.DMin = New DataDynamics.ActiveReports.Label()
           Me.txtRefpris = New DataDynamics.ActiveReports.TextBox()
           Me.txtPatavg = New DataDynamics.ActiveReports.TextBox()
           Me.txtFKArvode = New DataDynamics.ActiveReports.TextBox()
           Me.txtDBelop = New DataDynamics.ActiveReports.TextBox()
           Me.Dbesk = New DataDynamics.ActiveReports.TextBox()
           Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader()
           Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter()
           Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
           Me.Label12 = New DataDynamics.ActiveReports.Label()
           Me.Label11 = New DataDynamics.ActiveReports.Label()
           Me.Label10 = New DataDynamics.ActiveReports.Label()
           Me.Label7 = New DataDynamics.ActiveReports.Label()
           Me.lblHeader = New DataDynamics.ActiveReports.Label()
           Me.lblFakturaDato = New DataDynamics.ActiveReports.Label()
           Me.lblFakturanr = New DataDynamics.ActiveReports.Label()
           Me.lblForfall = New DataDynamics.ActiveReports.Label()
           Me.lblPasientnr = New DataDynamics.ActiveReports.Label()
           Me.PNavn = New DataDynamics.ActiveReports.Label()
           Me.PAdr1 = New DataDynamics.ActiveReports.Label()
           Me.PAdr2 = New DataDynamics.ActiveReports.Label()
           Me.PPost = New DataDynamics.ActiveReports.Label()
           Me.PSted = New DataDynamics.ActiveReports.Label()
           Me.Logo = New DataDynamics.ActiveReports.Picture()
           Me.C1 = New DataDynamics.ActiveReports.Label()
           Me.C2 = New DataDynamics.ActiveReports.Label()
           Me.C3 = New DataDynamics.ActiveReports.Label()
           Me.C4 = New DataDynamics.ActiveReports.Label()
           Me.C5 = New DataDynamics.ActiveReports.Label()
           Me.FakturaDato = New DataDynamics.ActiveReports.Label()
           Me.Fakturanr = New DataDynamics.ActiveReports.Label()
           Me.Pasientnr = New DataDynamics.ActiveReports.Label()
           Me.C6 = New DataDynamics.ActiveReports.Label()
           Me.Label13 = New DataDynamics.ActiveReports.Label()
           Me.Sidenr = New DataDynamics.ActiveReports.Label()
           Me.Label1 = New DataDynamics.ActiveReports.Label()
           Me.Label2 = New DataDynamics.ActiveReports.Label()
           Me.Label3 = New DataDynamics.ActiveReports.Label()
           Me.Label4 = New DataDynamics.ActiveReports.Label()
           Me.Label5 = New DataDynamics.ActiveReports.Label()
           Me.Label6 = New DataDynamics.ActiveReports.Label()
           Me.Line3 = New DataDynamics.ActiveReports.Line()
           Me.lKopia = New DataDynamics.ActiveReports.TextBox()
           Me.C7 = New DataDynamics.ActiveReports.Label()
           Me.lblSSN = New DataDynamics.ActiveReports.Label()
           Me.lblSSNData = New DataDynamics.ActiveReports.Label()
           Me.C8 = New DataDynamics.ActiveReports.Label()
           Me.Forfallsdato = New DataDynamics.ActiveReports.Label()
           Me.rtxtInternal = New DataDynamics.ActiveReports.RichTextBox()
           Me.logoInternal = New DataDynamics.ActiveReports.Picture()
           Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
           Me.SubReportGiro = New DataDynamics.ActiveReports.SubReport()
           Me.txtCompany = New DataDynamics.ActiveReports.TextBox()
           Me.Line1 = New DataDynamics.ActiveReports.Line()
           Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
           Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
           Me.DTotal = New DataDynamics.ActiveReports.Label()
           Me.Label8 = New DataDynamics.ActiveReports.Label()
           Me.Line2 = New DataDynamics.ActiveReports.Line()
           Me.Tekst = New DataDynamics.ActiveReports.TextBox()
           Me.Label14 = New DataDynamics.ActiveReports.Label()
           Me.lblFKArvode = New DataDynamics.ActiveReports.Label()
           Me.lblPatAvg = New DataDynamics.ActiveReports.Label()
           Me.Label17 = New DataDynamics.ActiveReports.Label()
           Me.Line4 = New DataDynamics.ActiveReports.Line()
           Me.pTannlege = New DataDynamics.ActiveReports.TextBox()
           Me.Label9 = New DataDynamics.ActiveReports.Label()
           Me.lblATB = New DataDynamics.ActiveReports.Label()
           Me.Label15 = New DataDynamics.ActiveReports.Label()
           Me.lblSTB = New DataDynamics.ActiveReports.Label()
           Me.Label16 = New DataDynamics.ActiveReports.Label()
           Me.lblSTE = New DataDynamics.ActiveReports.Label()
           CType(Me.DDato, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.DTann, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.DFlate, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.DTakst, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.DMin, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtRefpris, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtPatavg, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtFKArvode, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtDBelop, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Dbesk, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblFakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblFakturanr, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblForfall, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.PNavn, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.PPost, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.PSted, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.FakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Fakturanr, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lKopia, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblSSNData, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.C8, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.logoInternal, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblFKArvode, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.pTannlege, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblATB, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblSTB, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me.lblSTE, System.ComponentModel.ISupportInitialize).BeginInit()
           CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
           '
           'Detail
           '
           Me.Detail.ColumnSpacing = 0.0!
           Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DDato, Me.DTann, Me.DFlate, Me.DTakst, Me.DMin, Me.txtRefpris, Me.txtPatavg, Me.txtFKArvode, Me.txtDBelop, Me.Dbesk})
           Me.Detail.Height = 0.2083333!
           Me.Detail.KeepTogether = True
           Me.Detail.Name = "Detail"
           '
           'DDato
           '
           Me.DDato.Height = 0.1875!
           Me.DDato.HyperLink = Nothing
           Me.DDato.Left = 0.40625!
           Me.DDato.Name = "DDato"
           Me.DDato.Style = "font-size: 8.5pt; ddo-char-set: 0"
           Me.DDato.Text = ""
           Me.DDato.Top = 0.0!
           Me.DDato.Width = 0.6456693!
           '
           'DTann
           '
           Me.DTann.Height = 0.1875!
           Me.DTann.HyperLink = Nothing
           Me.DTann.Left = 1.104166!
           Me.DTann.Name = "DTann"
           Me.DTann.Style = "font-size: 8.5pt; ddo-char-set: 0"
           Me.DTann.Text = Nothing
           Me.DTann.Top = 0.0!
           Me.DTann.Width = 0.4375!
           '
           'DFlate
           '
           Me.DFlate.Height = 0.1875!
           Me.DFlate.HyperLink = Nothing
           Me.DFlate.Left = 1.604166!
           Me.DFlate.Name = "DFlate"
           Me.DFlate.Style = "font-size: 8.5pt; ddo-char-set: 0"
           Me.DFlate.Text = Nothing
           Me.DFlate.Top = 0.0!
           Me.DFlate.Width = 0.4375!
           '
           'DTakst
           '
           Me.DTakst.Height = 0.1875!
           Me.DTakst.HyperLink = Nothing
           Me.DTakst.Left = 2.104166!
           Me.DTakst.Name = "DTakst"
           Me.DTakst.Style = "font-size: 8.5pt; ddo-char-set: 0"
           Me.DTakst.Text = Nothing
           Me.DTakst.Top = 0.0!
           Me.DTakst.Width = 0.5!
           '
           'DMin
           '
           Me.DMin.Height = 0.1875!
           Me.DMin.HyperLink = Nothing
           Me.DMin.Left = 2.677083!
           Me.DMin.Name = "DMin"
           Me.DMin.Style = "font-size: 8.5pt; ddo-char-set: 0"
           Me.DMin.Text = Nothing
           Me.DMin.Top = 0.0!
           Me.DMin.Width = 0.3125!
           '
           'txtRefpris
           '
           Me.txtRefpris.Height = 0.1979167!
           Me.txtRefpris.Left = 6.5!
           Me.txtRefpris.Name = "txtRefpris"
           Me.txtRefpris.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
           Me.txtRefpris.Text = Nothing
           Me.txtRefpris.Top = 0.0!
           Me.txtRefpris.Width = 0.625!
           '
           'txtPatavg
           '
           Me.txtPatavg.Height = 0.1979167!
           Me.txtPatavg.Left = 5.375!
           Me.txtPatavg.Name = "txtPatavg"
           Me.txtPatavg.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
           Me.txtPatavg.Text = Nothing
           Me.txtPatavg.Top = 0.0!
           Me.txtPatavg.Visible = False
           Me.txtPatavg.Width = 0.625!
           '
           'txtFKArvode
           '
           Me.txtFKArvode.Height = 0.1979167!
           Me.txtFKArvode.Left = 5.90625!
           Me.txtFKArvode.Name = "txtFKArvode"
           Me.txtFKArvode.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
           Me.txtFKArvode.Text = Nothing
           Me.txtFKArvode.Top = 0.0!
           Me.txtFKArvode.Visible = False
           Me.txtFKArvode.Width = 0.625!
           '
           'txtDBelop
           '
           Me.txtDBelop.Height = 0.1979167!
           Me.txtDBelop.Left = 7.28125!
           Me.txtDBelop.Name = "txtDBelop"
           Me.txtDBelop.Style = "font-size: 8.25pt; text-align: right; ddo-char-set: 0"
           Me.txtDBelop.Text = Nothing
           Me.txtDBelop.Top = 0.0!
           Me.txtDBelop.Width = 0.625!
           '
           'Dbesk
           '
           Me.Dbesk.Height = 0.1875!
           Me.Dbesk.Left = 3.114583!
           Me.Dbesk.Name = "Dbesk"
           Me.Dbesk.Style = "font-size: 8.5pt; ddo-char-set: 0"
           Me.Dbesk.Text = Nothing
           Me.Dbesk.Top = 0.0!
           Me.Dbesk.Width = 3.177082!
           '
           'ReportHeader
           '
           Me.ReportHeader.Height = 0.0!
           Me.ReportHeader.Name = "ReportHeader"
           '
           'ReportFooter
           '
           Me.ReportFooter.CanShrink = True
           Me.ReportFooter.Height = 0.0!
           Me.ReportFooter.KeepTogether = True
           Me.ReportFooter.Name = "ReportFooter"
           '
           'PageHeader
           '
           Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label12, Me.Label11, Me.Label10, Me.Label7, Me.lblHeader, Me.lblFakturaDato, Me.lblFakturanr, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.FakturaDato, Me.Fakturanr, Me.Pasientnr, Me.C6, Me.Label13, Me.Sidenr, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Line3, Me.lKopia, Me.C7, Me.lblSSN, Me.lblSSNData, Me.C8, Me.Forfallsdato, Me.rtxtInternal, Me.logoInternal})
           Me.PageHeader.Height = 2.855643!
           Me.PageHeader.Name = "PageHeader"
           '
           'Label12
           '
           Me.Label12.Height = 0.1889764!
           Me.Label12.HyperLink = Nothing
           Me.Label12.Left = 6.425608!
           Me.Label12.Name = "Label12"
           Me.Label12.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
           Me.Label12.Text = "Ref pris"
           Me.Label12.Top = 2.645833!
           Me.Label12.Width = 0.6889764!
           '
           'Label11
           '
           Me.Label11.Height = 0.1889764!
           Me.Label11.HyperLink = Nothing
           Me.Label11.Left = 5.706858!
           Me.Label11.Name = "Label11"
           Me.Label11.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
           Me.Label11.Text = "Tandv stöd"
           Me.Label11.Top = 2.625!
           Me.Label11.Visible = False
           Me.Label11.Width = 0.6889764!
           '
           'Label10
           '
           Me.Label10.Height = 0.1889764!
           Me.Label10.HyperLink = Nothing
           Me.Label10.Left = 4.988107!
           Me.Label10.Name = "Label10"
           Me.Label10.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
           Me.Label10.Text = "Patientavg"
           Me.Label10.Top = 2.614583!
           Me.Label10.Visible = False
           Me.Label10.Width = 0.6889764!
           '
           'Label7
           '
           Me.Label7.Height = 0.1889764!
           Me.Label7.HyperLink = Nothing
           Me.Label7.Left = 7.239583!
           Me.Label7.Name = "Label7"
           Me.Label7.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
           Me.Label7.Text = "Behandl pris"
           Me.Label7.Top = 2.645833!
           Me.Label7.Width = 0.75!
           '
           'lblHeader
           '
           Me.lblHeader.Height = 0.25!
           Me.lblHeader.HyperLink = Nothing
           Me.lblHeader.Left = 5.364583!
           Me.lblHeader.Name = "lblHeader"
           Me.lblHeader.Style = "font-size: 18pt; font-weight: bold; ddo-char-set: 0"
           Me.lblHeader.Text = "Faktura"
           Me.lblHeader.Top = 0.0625!
           Me.lblHeader.Width = 2.0!
           '
           'lblFakturaDato
           '
           Me.lblFakturaDato.Height = 0.1875!
           Me.lblFakturaDato.HyperLink = Nothing
           Me.lblFakturaDato.Left = 5.364583!
           Me.lblFakturaDato.Name = "lblFakturaDato"
           Me.lblFakturaDato.Style = "ddo-char-set: 0"
           Me.lblFakturaDato.Text = "Fakturadatum:"
           Me.lblFakturaDato.Top = 0.5625!
           Me.lblFakturaDato.Width = 0.9375!
           '
           'lblFakturanr
           '
           Me.lblFakturanr.Height = 0.1875!
           Me.lblFakturanr.HyperLink = Nothing
           Me.lblFakturanr.Left = 5.364583!
           Me.lblFakturanr.Name = "lblFakturanr"
           Me.lblFakturanr.Style = "ddo-char-set: 0"
           Me.lblFakturanr.Text = "Faktura Nr:"
           Me.lblFakturanr.Top = 0.75!
           Me.lblFakturanr.Width = 0.875!
           '
           'lblForfall
           '
           Me.lblForfall.Height = 0.1875!
           Me.lblForfall.HyperLink = Nothing
           Me.lblForfall.Left = 5.364583!
           Me.lblForfall.Name = "lblForfall"
           Me.lblForfall.Style = "ddo-char-set: 0"
           Me.lblForfall.Text = "Förfallodatum:"
           Me.lblForfall.Top = 0.9375!
           Me.lblForfall.Width = 0.96875!
           '
           'lblPasientnr
           '
           Me.lblPasientnr.Height = 0.1875!
           Me.lblPasientnr.HyperLink = Nothing
           Me.lblPasientnr.Left = 5.364583!
           Me.lblPasientnr.Name = "lblPasientnr"
           Me.lblPasientnr.Style = "ddo-char-set: 0"
           Me.lblPasientnr.Text = "Patient Nr:"
           Me.lblPasientnr.Top = 1.125!
           Me.lblPasientnr.Width = 0.875!
           '
           'PNavn
           '
           Me.PNavn.Height = 0.1875!
           Me.PNavn.HyperLink = Nothing
           Me.PNavn.Left = 0.3854167!
           Me.PNavn.MultiLine = False
           Me.PNavn.Name = "PNavn"
           Me.PNavn.Style = "ddo-char-set: 0"
           Me.PNavn.Text = Nothing
           Me.PNavn.Top = 1.572917!
           Me.PNavn.Width = 4.604167!
           '
           'PAdr1
           '
           Me.PAdr1.Height = 0.1875!
           Me.PAdr1.HyperLink = Nothing
           Me.PAdr1.Left = 0.3854167!
           Me.PAdr1.MultiLine = False
           Me.PAdr1.Name = "PAdr1"
           Me.PAdr1.Style = "ddo-char-set: 0"
           Me.PAdr1.Text = Nothing
           Me.PAdr1.Top = 1.760417!
           Me.PAdr1.Width = 4.59375!
           '
           'PAdr2
           '
           Me.PAdr2.Height = 0.1875!
           Me.PAdr2.HyperLink = Nothing
           Me.PAdr2.Left = 0.3854167!
           Me.PAdr2.MultiLine = False
           Me.PAdr2.Name = "PAdr2"
           Me.PAdr2.Style = "ddo-char-set: 0"
           Me.PAdr2.Text = Nothing
           Me.PAdr2.Top = 1.947917!
           Me.PAdr2.Width = 4.5625!
           '
           'PPost
           '
           Me.PPost.Height = 0.1875!
           Me.PPost.HyperLink = Nothing
           Me.PPost.Left = 0.3854167!
           Me.PPost.Name = "PPost"
           Me.PPost.Style = "ddo-char-set: 0"
           Me.PPost.Text = Nothing
           Me.PPost.Top = 2.135417!
           Me.PPost.Width = 0.625!
           '
           'PSted
           '
           Me.PSted.Height = 0.1875!
           Me.PSted.HyperLink = Nothing
           Me.PSted.Left = 1.020833!
           Me.PSted.MultiLine = False
           Me.PSted.Name = "PSted"
           Me.PSted.Style = "ddo-char-set: 0"
           Me.PSted.Text = Nothing
           Me.PSted.Top = 2.135417!
           Me.PSted.Width = 3.510417!
           '
           'Logo
           '
           Me.Logo.Height = 0.9375!
           Me.Logo.HyperLink = Nothing
           Me.Logo.ImageData = Nothing
           Me.Logo.Left = 0.4270833!
           Me.Logo.LineColor = System.Drawing.Color.Black
           Me.Logo.LineWeight = 1.0!
           Me.Logo.Name = "Logo"
           Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
           Me.Logo.Top = 0.0625!
           Me.Logo.Width = 0.75!
           '
           'C1
           '
           Me.C1.Height = 0.1875!
           Me.C1.HyperLink = Nothing
           Me.C1.Left = 1.364583!
           Me.C1.Name = "C1"
           Me.C1.Style = "font-size: 9pt; ddo-char-set: 0"
           Me.C1.Text = Nothing
           Me.C1.Top = 0.0625!
           Me.C1.Width = 2.625!
           '
           'C2
           '
           Me.C2.Height = 0.1875!
           Me.C2.HyperLink = Nothing
           Me.C2.Left = 1.364583!
           Me.C2.Name = "C2"
           Me.C2.Style = "font-size: 9pt; ddo-char-set: 0"
           Me.C2.Text = Nothing
           Me.C2.Top = 0.25!
           Me.C2.Width = 2.625!
           '
           'C3
           '
           Me.C3.Height = 0.1875!
           Me.C3.HyperLink = Nothing
           Me.C3.Left = 1.364583!
           Me.C3.Name = "C3"
           Me.C3.Style = "font-size: 9pt; ddo-char-set: 0"
           Me.C3.Text = Nothing
           Me.C3.Top = 0.4375!
           Me.C3.Width = 2.625!
           '
           'C4
           '
           Me.C4.Height = 0.1875!
           Me.C4.HyperLink = Nothing
           Me.C4.Left = 1.364583!
           Me.C4.Name = "C4"
           Me.C4.Style = "font-size: 9pt; ddo-char-set: 0"
           Me.C4.Text = Nothing
           Me.C4.Top = 0.625!
           Me.C4.Width = 2.625!
           '
           'C5
           '
           Me.C5.Height = 0.1875!
           Me.C5.HyperLink = Nothing
           Me.C5.Left = 1.364583!
           Me.C5.Name = "C5"
           Me.C5.Style = "font-size: 9pt; ddo-char-set: 0"
           Me.C5.Text = Nothing
           Me.C5.Top = 0.8125!
           Me.C5.Width = 2.625!
           '
           'FakturaDato
           '
           Me.FakturaDato.Height = 0.1875!
           Me.FakturaDato.HyperLink = Nothing
           Me.FakturaDato.Left = 6.364583!
           Me.FakturaDato.Name = "FakturaDato"
           Me.FakturaDato.Style = "ddo-char-set: 0"
           Me.FakturaDato.Text = Nothing
           Me.FakturaDato.Top = 0.5625!
           Me.FakturaDato.Width = 0.8125!
           '
           'Fakturanr
           '
           Me.Fakturanr.Height = 0.1875!
           Me.Fakturanr.HyperLink = Nothing
           Me.Fakturanr.Left = 6.364583!
           Me.Fakturanr.Name = "Fakturanr"
           Me.Fakturanr.Style = "ddo-char-set: 0"
           Me.Fakturanr.Text = Nothing
           Me.Fakturanr.Top = 0.75!
           Me.Fakturanr.Width = 0.8125!
           '
           'Pasientnr
           '
           Me.Pasientnr.Height = 0.1875!
           Me.Pasientnr.HyperLink = Nothing
           Me.Pasientnr.Left = 6.364583!
           Me.Pasientnr.Name = "Pasientnr"
           Me.Pasientnr.Style = "ddo-char-set: 0"
           Me.Pasientnr.Text = Nothing
           Me.Pasientnr.Top = 1.125!
           Me.Pasientnr.Width = 0.8125!
           '
           'C6
           '
           Me.C6.Height = 0.1875!
           Me.C6.HyperLink = Nothing
           Me.C6.Left = 1.364583!
           Me.C6.Name = "C6"
           Me.C6.Style = "font-size: 9pt; ddo-char-set: 0"
           Me.C6.Text = Nothing
           Me.C6.Top = 1.0!
           Me.C6.Width = 2.625!
           '
           'Label13
           '
           Me.Label13.Height = 0.1875!
           Me.Label13.HyperLink = Nothing
           Me.Label13.Left = 5.364583!
           Me.Label13.Name = "Label13"
           Me.Label13.Style = "ddo-char-set: 0"
           Me.Label13.Text = "Sida:"
           Me.Label13.Top = 0.375!
           Me.Label13.Width = 0.875!
           '
           'Sidenr
           '
           Me.Sidenr.Height = 0.1875!
           Me.Sidenr.HyperLink = Nothing
           Me.Sidenr.Left = 6.364583!
           Me.Sidenr.Name = "Sidenr"
           Me.Sidenr.Style = "ddo-char-set: 0"
           Me.Sidenr.Text = Nothing
           Me.Sidenr.Top = 0.375!
           Me.Sidenr.Width = 0.8125!
           '
           'Label1
           '
           Me.Label1.Height = 0.1875!
           Me.Label1.HyperLink = Nothing
           Me.Label1.Left = 0.375!
           Me.Label1.Name = "Label1"
           Me.Label1.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
           Me.Label1.Text = "Datum"
           Me.Label1.Top = 2.625!
           Me.Label1.Width = 0.6875!
           '
           'Label2
           '
           Me.Label2.Height = 0.1875!
           Me.Label2.HyperLink = Nothing
           Me.Label2.Left = 1.083333!
           Me.Label2.Name = "Label2"
           Me.Label2.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
           Me.Label2.Text = "Tand"
           Me.Label2.Top = 2.645833!
           Me.Label2.Width = 0.5!
           '
           'Label3
           '
           Me.Label3.Height = 0.1875!
           Me.Label3.HyperLink = Nothing
           Me.Label3.Left = 1.583333!
           Me.Label3.Name = "Label3"
           Me.Label3.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
           Me.Label3.Text = "Yta"
           Me.Label3.Top = 2.645833!
           Me.Label3.Width = 0.4375!
           '
           'Label4
           '
           Me.Label4.Height = 0.1875!
           Me.Label4.HyperLink = Nothing
           Me.Label4.Left = 2.083333!
           Me.Label4.Name = "Label4"
           Me.Label4.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
           Me.Label4.Text = "Åtg Nr"
           Me.Label4.Top = 2.645833!
           Me.Label4.Width = 0.5!
           '
           'Label5
           '
           Me.Label5.Height = 0.1875!
           Me.Label5.HyperLink = Nothing
           Me.Label5.Left = 2.645833!
           Me.Label5.Name = "Label5"
           Me.Label5.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
           Me.Label5.Text = "Min"
           Me.Label5.Top = 2.645833!
           Me.Label5.Width = 0.3125!
           '
           'Label6
           '
           Me.Label6.Height = 0.1875!
           Me.Label6.HyperLink = Nothing
           Me.Label6.Left = 3.083333!
           Me.Label6.Name = "Label6"
           Me.Label6.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
           Me.Label6.Text = "Beskrivning"
           Me.Label6.Top = 2.645833!
           Me.Label6.Width = 1.375!
           '
           'Line3
           '
           Me.Line3.Height = 0.001312971!
           Me.Line3.Left = 0.3958333!
           Me.Line3.LineWeight = 1.0!
           Me.Line3.Name = "Line3"
           Me.Line3.Top = 2.833333!
           Me.Line3.Width = 7.576608!
           Me.Line3.X1 = 0.3958333!
           Me.Line3.X2 = 7.972441!
           Me.Line3.Y1 = 2.833333!
           Me.Line3.Y2 = 2.834646!
           '
           'lKopia
           '
           Me.lKopia.Height = 0.25!
           Me.lKopia.Left = 3.989583!
           Me.lKopia.Name = "lKopia"
           Me.lKopia.Style = "font-size: 14.5pt; font-weight: bold; text-align: center; ddo-char-set: 0"
           Me.lKopia.Text = "KOPIA"
           Me.lKopia.Top = 0.0625!
           Me.lKopia.Visible = False
           Me.lKopia.Width = 1.375!
           '
           'C7
           '
           Me.C7.Height = 0.1875!
           Me.C7.HyperLink = Nothing
           Me.C7.Left = 1.364583!
           Me.C7.Name = "C7"
           Me.C7.Style = "font-size: 9pt; ddo-char-set: 0"
           Me.C7.Text = Nothing
           Me.C7.Top = 1.1875!
           Me.C7.Width = 2.625!
           '
           'lblSSN
           '
           Me.lblSSN.Height = 0.1875!
           Me.lblSSN.HyperLink = Nothing
           Me.lblSSN.Left = 5.364583!
           Me.lblSSN.Name = "lblSSN"
           Me.lblSSN.Style = "ddo-char-set: 0"
           Me.lblSSN.Text = "Pers Nr:"
           Me.lblSSN.Top = 1.3125!
           Me.lblSSN.Visible = False
           Me.lblSSN.Width = 0.875!
           '
           'lblSSNData
           '
           Me.lblSSNData.Height = 0.1875!
           Me.lblSSNData.HyperLink = Nothing
           Me.lblSSNData.Left = 6.36875!
           Me.lblSSNData.Name = "lblSSNData"
           Me.lblSSNData.Style = "ddo-char-set: 0"
           Me.lblSSNData.Text = Nothing
           Me.lblSSNData.Top = 1.3125!
           Me.lblSSNData.Visible = False
           Me.lblSSNData.Width = 1.111111!
           '
           'C8
           '
           Me.C8.Height = 0.1875!
           Me.C8.HyperLink = Nothing
           Me.C8.Left = 1.364583!
           Me.C8.Name = "C8"
           Me.C8.Style = "font-size: 9pt; ddo-char-set: 0"
           Me.C8.Text = Nothing
           Me.C8.Top = 1.375!
           Me.C8.Width = 2.625!
           '
           'Forfallsdato
           '
           Me.Forfallsdato.Height = 0.1875!
           Me.Forfallsdato.HyperLink = Nothing
           Me.Forfallsdato.Left = 6.364583!
           Me.Forfallsdato.Name = "Forfallsdato"
           Me.Forfallsdato.Style = "ddo-char-set: 0"
           Me.Forfallsdato.Text = Nothing
           Me.Forfallsdato.Top = 0.9375!
           Me.Forfallsdato.Width = 0.8125!
           '
           'rtxtInternal
           '
           Me.rtxtInternal.AutoReplaceFields = True
           Me.rtxtInternal.Font = New System.Drawing.Font("Arial", 10.0!)
           Me.rtxtInternal.Height = 0.8541667!
           Me.rtxtInternal.Left = 0.7916667!
           Me.rtxtInternal.Name = "rtxtInternal"
           Me.rtxtInternal.RTF = resources.GetString("rtxtInternal.RTF")
           Me.rtxtInternal.Top = 0.5208333!
           Me.rtxtInternal.Visible = False
           Me.rtxtInternal.Width = 3.270833!
           '
           'logoInternal
           '
           Me.logoInternal.Height = 0.4375!
           Me.logoInternal.ImageData = CType(resources.GetObject("logoInternal.ImageData"), System.IO.Stream)
           Me.logoInternal.Left = 0.4166667!
           Me.logoInternal.Name = "logoInternal"
           Me.logoInternal.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
           Me.logoInternal.Top = 0.05208333!
           Me.logoInternal.Visible = False
           Me.logoInternal.Width = 2.583333!
           '
           'PageFooter
           '
           Me.PageFooter.CanShrink = True
           Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.SubReportGiro, Me.txtCompany, Me.Line1})
           Me.PageFooter.Height = 4.228346!
           Me.PageFooter.Name = "PageFooter"
           '
           'SubReportGiro
           '
           Me.SubReportGiro.CloseBorder = False
           Me.SubReportGiro.Height = 3.484252!
           Me.SubReportGiro.Left = 0.01041667!
           Me.SubReportGiro.Name = "SubReportGiro"
           Me.SubReportGiro.Report = Nothing
           Me.SubReportGiro.ReportName = "SubReport1"
           Me.SubReportGiro.Top = 0.6574803!
           Me.SubReportGiro.Width = 8.020833!
           '
           'txtCompany
           '
           Me.txtCompany.Height = 0.1875!
           Me.txtCompany.Left = 0.4791667!
           Me.txtCompany.Name = "txtCompany"
           Me.txtCompany.Style = "font-size: 8.5pt; ddo-char-set: 0"
           Me.txtCompany.Text = Nothing
           Me.txtCompany.Top = 0.02083333!
           Me.txtCompany.Width = 7.354167!
           '
           'Line1
           '
           Me.Line1.Height = 0.0!
           Me.Line1.Left = 0.4270833!
           Me.Line1.LineWeight = 1.0!
           Me.Line1.Name = "Line1"
           Me.Line1.Top = 0.0!
           Me.Line1.Width = 7.545358!
           Me.Line1.X1 = 0.4270833!
           Me.Line1.X2 = 7.972441!
           Me.Line1.Y1 = 0.0!
           Me.Line1.Y2 = 0.0!
           '
           'GroupHeader1
           '
           Me.GroupHeader1.Height = 0.0!
           Me.GroupHeader1.KeepTogether = True
           Me.GroupHeader1.Name = "GroupHeader1"
           '
           'GroupFooter1
           '
           Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Label8, Me.Line2, Me.Tekst, Me.Label14, Me.lblFKArvode, Me.lblPatAvg, Me.Label17, Me.Line4, Me.pTannlege, Me.Label9, Me.lblATB, Me.Label15, Me.lblSTB, Me.Label16, Me.lblSTE})
           Me.GroupFooter1.Height = 1.333333!
           Me.GroupFooter1.KeepTogether = True
           Me.GroupFooter1.Name = "GroupFooter1"
           '
           'DTotal
           '
           Me.DTotal.Height = 0.1875!
           Me.DTotal.HyperLink = Nothing
           Me.DTotal.Left = 7.270833!
           Me.DTotal.Name = "DTotal"
           Me.DTotal.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
           Me.DTotal.Text = Nothing
           Me.DTotal.Top = 0.125!
           Me.DTotal.Width = 0.625!
           '
           'Label8
           '
           Me.Label8.Height = 0.1875!
           Me.Label8.HyperLink = Nothing
           Me.Label8.Left = 5.833333!
           Me.Label8.Name = "Label8"
           Me.Label8.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
           Me.Label8.Text = "Totalsumma:"
           Me.Label8.Top = 0.125!
           Me.Label8.Width = 1.375!
           '
           'Line2
           '
           Me.Line2.Height = 0.0!
           Me.Line2.Left = 0.4270833!
           Me.Line2.LineWeight = 1.0!
           Me.Line2.Name = "Line2"
           Me.Line2.Top = 0.09375!
           Me.Line2.Width = 7.545358!
           Me.Line2.X1 = 0.4270833!
           Me.Line2.X2 = 7.972441!
           Me.Line2.Y1 = 0.09375!
           Me.Line2.Y2 = 0.09375!
           '
           'Tekst
           '
           Me.Tekst.Height = 0.1875!
           Me.Tekst.Left = 0.479!
           Me.Tekst.Name = "Tekst"
           Me.Tekst.Style = "font-size: 8.5pt; ddo-char-set: 0"
           Me.Tekst.Text = Nothing
           Me.Tekst.Top = 1.065!
           Me.Tekst.Width = 5.354!
           '
           'Label14
           '
           Me.Label14.Height = 0.1875!
           Me.Label14.HyperLink = Nothing
           Me.Label14.Left = 5.833!
           Me.Label14.Name = "Label14"
           Me.Label14.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
           Me.Label14.Text = "Statligt tandvårdsstöd:"
           Me.Label14.Top = 0.689!
           Me.Label14.Width = 1.375!
           '
           'lblFKArvode
           '
           Me.lblFKArvode.Height = 0.1875!
           Me.lblFKArvode.HyperLink = Nothing
           Me.lblFKArvode.Left = 7.271!
           Me.lblFKArvode.Name = "lblFKArvode"
           Me.lblFKArvode.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
           Me.lblFKArvode.Text = Nothing
           Me.lblFKArvode.Top = 0.689!
           Me.lblFKArvode.Width = 0.625!
           '
           'lblPatAvg
           '
           Me.lblPatAvg.Height = 0.1875!
           Me.lblPatAvg.HyperLink = Nothing
           Me.lblPatAvg.Left = 7.271!
           Me.lblPatAvg.Name = "lblPatAvg"
           Me.lblPatAvg.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
           Me.lblPatAvg.Text = Nothing
           Me.lblPatAvg.Top = 1.065!
           Me.lblPatAvg.Width = 0.625!
           '
           'Label17
           '
           Me.Label17.Height = 0.1875!
           Me.Label17.HyperLink = Nothing
           Me.Label17.Left = 5.833!
           Me.Label17.Name = "Label17"
           Me.Label17.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
           Me.Label17.Text = "Patientavgift:"
           Me.Label17.Top = 1.065!
           Me.Label17.Width = 1.375!
           '
           'Line4
           '
           Me.Line4.Height = 0.0!
           Me.Line4.Left = 2.489583!
           Me.Line4.LineWeight = 1.0!
           Me.Line4.Name = "Line4"
           Me.Line4.Top = 0.6979167!
           Me.Line4.Visible = False
           Me.Line4.Width = 2.125!
           Me.Line4.X1 = 2.489583!
           Me.Line4.X2 = 4.614583!
           Me.Line4.Y1 = 0.6979167!
           Me.Line4.Y2 = 0.6979167!
           '
           'pTannlege
           '
           Me.pTannlege.Height = 0.1875!
           Me.pTannlege.Left = 2.489583!
           Me.pTannlege.Name = "pTannlege"
           Me.pTannlege.Style = "font-size: 8pt; text-align: center"
           Me.pTannlege.Text = Nothing
           Me.pTannlege.Top = 0.7604167!
           Me.pTannlege.Visible = False
           Me.pTannlege.Width = 2.125!
           '
           'Label9
           '
           Me.Label9.Height = 0.1875!
           Me.Label9.HyperLink = Nothing
           Me.Label9.Left = 5.833333!
           Me.Label9.Name = "Label9"
           Me.Label9.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
           Me.Label9.Text = "Allmänt tandvårdsbidrag:"
           Me.Label9.Top = 0.3125!
           Me.Label9.Width = 1.375!
           '
           'lblATB
           '
           Me.lblATB.Height = 0.1875!
           Me.lblATB.HyperLink = Nothing
           Me.lblATB.Left = 7.271!
           Me.lblATB.Name = "lblATB"
           Me.lblATB.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
           Me.lblATB.Text = Nothing
           Me.lblATB.Top = 0.313!
           Me.lblATB.Width = 0.625!
           '
           'Label15
           '
           Me.Label15.Height = 0.1875!
           Me.Label15.HyperLink = Nothing
           Me.Label15.Left = 5.833!
           Me.Label15.Name = "Label15"
           Me.Label15.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
           Me.Label15.Text = "Särskilt tandvårdsbidrag:"
           Me.Label15.Top = 0.501!
           Me.Label15.Width = 1.375!
           '
           'lblSTB
           '
           Me.lblSTB.Height = 0.1875!
           Me.lblSTB.HyperLink = Nothing
           Me.lblSTB.Left = 7.271!
           Me.lblSTB.Name = "lblSTB"
           Me.lblSTB.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
           Me.lblSTB.Text = Nothing
           Me.lblSTB.Top = 0.501!
           Me.lblSTB.Width = 0.625!
           '
           'Label16
           '
           Me.Label16.Height = 0.1875!
           Me.Label16.HyperLink = Nothing
           Me.Label16.Left = 5.592!
           Me.Label16.Name = "Label16"
           Me.Label16.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
           Me.Label16.Text = "Särskild tandvårdsersättning:"
           Me.Label16.Top = 0.877!
           Me.Label16.Visible = False
           Me.Label16.Width = 1.616!
           '
           'lblSTE
           '
           Me.lblSTE.Height = 0.1875!
           Me.lblSTE.HyperLink = Nothing
           Me.lblSTE.Left = 7.271!
           Me.lblSTE.Name = "lblSTE"
           Me.lblSTE.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
           Me.lblSTE.Text = Nothing
           Me.lblSTE.Top = 0.877!
           Me.lblSTE.Visible = False
           Me.lblSTE.Width = 0.625!
           '
           'rptSFaktura
           '
           Me.MasterReport = False
           Me.PageSettings.Margins.Bottom = 0.0!
           Me.PageSettings.Margins.Left = 0.5!
           Me.PageSettings.Margins.Right = 0.5!
           Me.PageSettings.Margins.Top = 0.5!
           Me.PageSettings.PaperHeight = 11.69!
           Me.PageSettings.PaperWidth = 8.27!
           Me.PrintWidth = 8.03125!
           Me.Sections.Add(Me.ReportHeader)
           Me.Sections.Add(Me.PageHeader)
           Me.Sections.Add(Me.GroupHeader1)
           Me.Sections.Add(Me.Detail)
           Me.Sections.Add(Me.GroupFooter1)
           Me.Sections.Add(Me.PageFooter)
           Me.Sections.Add(Me.ReportFooter)
           Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-" &
           "size: 10pt; color: Black", "Normal"))
           Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
           Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
           Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
           CType(Me.DDato, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.DTann, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.DFlate, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.DTakst, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.DMin, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.txtRefpris, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.txtPatavg, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.txtFKArvode, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.txtDBelop, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Dbesk, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblFakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblFakturanr, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblForfall, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.PNavn, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.PPost, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.PSted, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.FakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Fakturanr, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lKopia, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblSSNData, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.C8, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.logoInternal, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblFKArvode, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.pTannlege, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblATB, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblSTB, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me.lblSTE, System.ComponentModel.ISupportInitialize).EndInit()
           CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

       End Sub

       Public WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
       Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
       Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
       Public WithEvents Detail As DataDynamics.ActiveReports.Detail
       Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
       Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
       Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
       Public lblHeader As DataDynamics.ActiveReports.Label
       Public lblFakturaDato As DataDynamics.ActiveReports.Label
       Public lblFakturanr As DataDynamics.ActiveReports.Label
       Public lblForfall As DataDynamics.ActiveReports.Label
       Public lblPasientnr As DataDynamics.ActiveReports.Label
       Public PNavn As DataDynamics.ActiveReports.Label
       Public PAdr1 As DataDynamics.ActiveReports.Label
       Public PAdr2 As DataDynamics.ActiveReports.Label
       Public PPost As DataDynamics.ActiveReports.Label
       Public PSted As DataDynamics.ActiveReports.Label
       Public Logo As DataDynamics.ActiveReports.Picture
       Public C1 As DataDynamics.ActiveReports.Label
       Public C2 As DataDynamics.ActiveReports.Label
       Public C3 As DataDynamics.ActiveReports.Label
       Public C4 As DataDynamics.ActiveReports.Label
       Public C5 As DataDynamics.ActiveReports.Label
       Public FakturaDato As DataDynamics.ActiveReports.Label
       Public Fakturanr As DataDynamics.ActiveReports.Label
       Public Forfallsdato As DataDynamics.ActiveReports.Label
       Public Pasientnr As DataDynamics.ActiveReports.Label
       Public C6 As DataDynamics.ActiveReports.Label
       Public Label13 As DataDynamics.ActiveReports.Label
       Public Sidenr As DataDynamics.ActiveReports.Label
       Public Label1 As DataDynamics.ActiveReports.Label
       Public Label2 As DataDynamics.ActiveReports.Label
       Public Label3 As DataDynamics.ActiveReports.Label
       Public Label4 As DataDynamics.ActiveReports.Label
       Public Label5 As DataDynamics.ActiveReports.Label
       Public Label6 As DataDynamics.ActiveReports.Label
       Public Label7 As DataDynamics.ActiveReports.Label
       Public Line3 As DataDynamics.ActiveReports.Line
       Public lKopia As DataDynamics.ActiveReports.TextBox
       Public C7 As DataDynamics.ActiveReports.Label
       Public lblSSN As DataDynamics.ActiveReports.Label
       Public lblSSNData As DataDynamics.ActiveReports.Label
       Public C8 As DataDynamics.ActiveReports.Label
       Public DDato As DataDynamics.ActiveReports.Label
       Public DTann As DataDynamics.ActiveReports.Label
       Public DFlate As DataDynamics.ActiveReports.Label
       Public DTakst As DataDynamics.ActiveReports.Label
       Public DMin As DataDynamics.ActiveReports.Label
       Public Dbesk As DataDynamics.ActiveReports.TextBox
       Public DTotal As DataDynamics.ActiveReports.Label
       Public Label8 As DataDynamics.ActiveReports.Label
       Public Line2 As DataDynamics.ActiveReports.Line
       Public Tekst As DataDynamics.ActiveReports.TextBox
       Public Label14 As DataDynamics.ActiveReports.Label
       Public lblFKArvode As DataDynamics.ActiveReports.Label
       Public lblPatAvg As DataDynamics.ActiveReports.Label
       Public Label17 As DataDynamics.ActiveReports.Label
       Public Line4 As DataDynamics.ActiveReports.Line
       Public pTannlege As DataDynamics.ActiveReports.TextBox
       Public txtCompany As DataDynamics.ActiveReports.TextBox
       Friend WithEvents rtxtInternal As DataDynamics.ActiveReports.RichTextBox
       Friend WithEvents logoInternal As DataDynamics.ActiveReports.Picture
       Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
       Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
       Friend WithEvents lblATB As DataDynamics.ActiveReports.Label
       Friend WithEvents lblSTB As DataDynamics.ActiveReports.Label
       Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
       Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
       Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
       Friend WithEvents txtRefpris As DataDynamics.ActiveReports.TextBox
       Friend WithEvents txtPatavg As DataDynamics.ActiveReports.TextBox
       Friend WithEvents txtFKArvode As DataDynamics.ActiveReports.TextBox
       Friend WithEvents txtDBelop As DataDynamics.ActiveReports.TextBox
       Private WithEvents Label15 As DataDynamics.ActiveReports.Label
       Private WithEvents Label16 As DataDynamics.ActiveReports.Label
       Private WithEvents lblSTE As DataDynamics.ActiveReports.Label
       Friend WithEvents SubReportGiro As DataDynamics.ActiveReports.SubReport
   End Class
