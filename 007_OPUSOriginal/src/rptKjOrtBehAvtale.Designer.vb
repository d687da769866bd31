Partial Public Class rptKjOrtBehAvtale
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
    Public lblFakturaDato As DataDynamics.ActiveReports.Label = Nothing
    Public lblPasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public PNavn As DataDynamics.ActiveReports.Label = Nothing
    Public PAdr1 As DataDynamics.ActiveReports.Label = Nothing
    Public PAdr2 As DataDynamics.ActiveReports.Label = Nothing
    Public PPost As DataDynamics.ActiveReports.Label = Nothing
    Public PSted As DataDynamics.ActiveReports.Label = Nothing
    Public Logo As DataDynamics.ActiveReports.Picture = Nothing
    Public C1 As DataDynamics.ActiveReports.Label = Nothing
    Public C2 As DataDynamics.ActiveReports.Label = Nothing
    Public C3 As DataDynamics.ActiveReports.Label = Nothing
    Public C4 As DataDynamics.ActiveReports.Label = Nothing
    Public C5 As DataDynamics.ActiveReports.Label = Nothing
    Public Dato As DataDynamics.ActiveReports.Label = Nothing
    Public Pasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public Label7 As DataDynamics.ActiveReports.Label = Nothing
    Public Nr As DataDynamics.ActiveReports.Label = Nothing
    Public Label4 As DataDynamics.ActiveReports.Label = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public gHode As DataDynamics.ActiveReports.TextBox = Nothing
    Public dOverskrift As DataDynamics.ActiveReports.TextBox = Nothing
    Public dTekst As DataDynamics.ActiveReports.TextBox = Nothing
    Public Behandlingstid As DataDynamics.ActiveReports.TextBox = Nothing
    Public Honorar As DataDynamics.ActiveReports.TextBox = Nothing
    Public Trygdekassen As DataDynamics.ActiveReports.TextBox = Nothing
    Public gBunn As DataDynamics.ActiveReports.TextBox = Nothing
    Public HonInnbetaling As DataDynamics.ActiveReports.Label = Nothing
    Public TRegning As DataDynamics.ActiveReports.TextBox = Nothing
    Public Sted1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Tannlege As DataDynamics.ActiveReports.TextBox = Nothing
    Public Sted2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Field18 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public Line4 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Termin1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents Termin2 As DataDynamics.ActiveReports.TextBox
    Public Label8 As DataDynamics.ActiveReports.Label = Nothing
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptKjOrtBehAvtale))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.dOverskrift = New DataDynamics.ActiveReports.TextBox
        Me.dTekst = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblFakturaDato = New DataDynamics.ActiveReports.Label
        Me.lblPasientnr = New DataDynamics.ActiveReports.Label
        Me.PNavn = New DataDynamics.ActiveReports.Label
        Me.PAdr1 = New DataDynamics.ActiveReports.Label
        Me.PAdr2 = New DataDynamics.ActiveReports.Label
        Me.PPost = New DataDynamics.ActiveReports.Label
        Me.PSted = New DataDynamics.ActiveReports.Label
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.C1 = New DataDynamics.ActiveReports.Label
        Me.C2 = New DataDynamics.ActiveReports.Label
        Me.C3 = New DataDynamics.ActiveReports.Label
        Me.C4 = New DataDynamics.ActiveReports.Label
        Me.C5 = New DataDynamics.ActiveReports.Label
        Me.Dato = New DataDynamics.ActiveReports.Label
        Me.Pasientnr = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Nr = New DataDynamics.ActiveReports.Label
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.Sted1 = New DataDynamics.ActiveReports.TextBox
        Me.Tannlege = New DataDynamics.ActiveReports.TextBox
        Me.Sted2 = New DataDynamics.ActiveReports.TextBox
        Me.Field18 = New DataDynamics.ActiveReports.TextBox
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.gHode = New DataDynamics.ActiveReports.TextBox
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.Behandlingstid = New DataDynamics.ActiveReports.TextBox
        Me.Honorar = New DataDynamics.ActiveReports.TextBox
        Me.Trygdekassen = New DataDynamics.ActiveReports.TextBox
        Me.gBunn = New DataDynamics.ActiveReports.TextBox
        Me.HonInnbetaling = New DataDynamics.ActiveReports.Label
        Me.TRegning = New DataDynamics.ActiveReports.TextBox
        Me.Termin2 = New DataDynamics.ActiveReports.TextBox
        Me.Termin1 = New DataDynamics.ActiveReports.TextBox
        CType(Me.dOverskrift, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sted1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tannlege, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sted2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gHode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Behandlingstid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Honorar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Trygdekassen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gBunn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HonInnbetaling, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TRegning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Termin2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Termin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dOverskrift, Me.dTekst})
        Me.Detail.Height = 0.2388889!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'dOverskrift
        '
        Me.dOverskrift.CanGrow = False
        Me.dOverskrift.Height = 0.1965278!
        Me.dOverskrift.Left = 0.04930555!
        Me.dOverskrift.Name = "dOverskrift"
        Me.dOverskrift.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.dOverskrift.Text = Nothing
        Me.dOverskrift.Top = 0.0!
        Me.dOverskrift.Width = 1.427083!
        '
        'dTekst
        '
        Me.dTekst.Height = 0.1965278!
        Me.dTekst.Left = 1.624306!
        Me.dTekst.Name = "dTekst"
        Me.dTekst.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.dTekst.Text = Nothing
        Me.dTekst.Top = 0.0!
        Me.dTekst.Width = 5.363889!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblFakturaDato, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.Dato, Me.Pasientnr, Me.C6, Me.Label7, Me.Nr})
        Me.PageHeader.Height = 2.197917!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.5104167!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 4.6875!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-size: 12pt; font-weight: bold; ddo-char-set: 0"
        Me.lblHeader.Text = "Kjeveortopedisk behandling"
        Me.lblHeader.Top = 0.0625!
        Me.lblHeader.Width = 2.229167!
        '
        'lblFakturaDato
        '
        Me.lblFakturaDato.Height = 0.1875!
        Me.lblFakturaDato.HyperLink = Nothing
        Me.lblFakturaDato.Left = 4.6875!
        Me.lblFakturaDato.Name = "lblFakturaDato"
        Me.lblFakturaDato.Style = "ddo-char-set: 0"
        Me.lblFakturaDato.Text = "Dato:"
        Me.lblFakturaDato.Top = 0.9375!
        Me.lblFakturaDato.Width = 0.875!
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Height = 0.1875!
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Left = 4.6875!
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Style = "ddo-char-set: 0"
        Me.lblPasientnr.Text = "Pasientnr.:"
        Me.lblPasientnr.Top = 1.125!
        Me.lblPasientnr.Width = 0.875!
        '
        'PNavn
        '
        Me.PNavn.Height = 0.1968504!
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Left = 0.03937008!
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Style = "ddo-char-set: 0"
        Me.PNavn.Text = Nothing
        Me.PNavn.Top = 1.417323!
        Me.PNavn.Width = 4.251969!
        '
        'PAdr1
        '
        Me.PAdr1.Height = 0.1968504!
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Left = 0.03937008!
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Style = "ddo-char-set: 0"
        Me.PAdr1.Text = Nothing
        Me.PAdr1.Top = 1.614173!
        Me.PAdr1.Width = 4.251969!
        '
        'PAdr2
        '
        Me.PAdr2.Height = 0.1968504!
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Left = 0.03937008!
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Style = "ddo-char-set: 0"
        Me.PAdr2.Text = Nothing
        Me.PAdr2.Top = 1.811024!
        Me.PAdr2.Width = 4.251969!
        '
        'PPost
        '
        Me.PPost.Height = 0.1875!
        Me.PPost.HyperLink = Nothing
        Me.PPost.Left = 0.03937008!
        Me.PPost.Name = "PPost"
        Me.PPost.Style = "ddo-char-set: 0"
        Me.PPost.Text = Nothing
        Me.PPost.Top = 2.007874!
        Me.PPost.Width = 0.625!
        '
        'PSted
        '
        Me.PSted.Height = 0.1875!
        Me.PSted.HyperLink = Nothing
        Me.PSted.Left = 0.6692913!
        Me.PSted.Name = "PSted"
        Me.PSted.Style = "ddo-char-set: 0"
        Me.PSted.Text = Nothing
        Me.PSted.Top = 2.007874!
        Me.PSted.Width = 2.0!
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
        'C1
        '
        Me.C1.Height = 0.1875!
        Me.C1.HyperLink = Nothing
        Me.C1.Left = 1.0!
        Me.C1.Name = "C1"
        Me.C1.Style = "ddo-char-set: 0"
        Me.C1.Text = Nothing
        Me.C1.Top = 0.0625!
        Me.C1.Width = 3.625!
        '
        'C2
        '
        Me.C2.Height = 0.1875!
        Me.C2.HyperLink = Nothing
        Me.C2.Left = 1.0!
        Me.C2.Name = "C2"
        Me.C2.Style = "ddo-char-set: 0"
        Me.C2.Text = Nothing
        Me.C2.Top = 0.25!
        Me.C2.Width = 2.625!
        '
        'C3
        '
        Me.C3.Height = 0.1875!
        Me.C3.HyperLink = Nothing
        Me.C3.Left = 1.0!
        Me.C3.Name = "C3"
        Me.C3.Style = "ddo-char-set: 0"
        Me.C3.Text = Nothing
        Me.C3.Top = 0.4375!
        Me.C3.Width = 2.625!
        '
        'C4
        '
        Me.C4.Height = 0.1875!
        Me.C4.HyperLink = Nothing
        Me.C4.Left = 1.0!
        Me.C4.Name = "C4"
        Me.C4.Style = "ddo-char-set: 0"
        Me.C4.Text = Nothing
        Me.C4.Top = 0.625!
        Me.C4.Width = 2.625!
        '
        'C5
        '
        Me.C5.Height = 0.1875!
        Me.C5.HyperLink = Nothing
        Me.C5.Left = 1.0!
        Me.C5.Name = "C5"
        Me.C5.Style = "ddo-char-set: 0"
        Me.C5.Text = Nothing
        Me.C5.Top = 0.8125!
        Me.C5.Width = 2.625!
        '
        'Dato
        '
        Me.Dato.Height = 0.1875!
        Me.Dato.HyperLink = Nothing
        Me.Dato.Left = 5.625!
        Me.Dato.Name = "Dato"
        Me.Dato.Style = "ddo-char-set: 0"
        Me.Dato.Text = Nothing
        Me.Dato.Top = 0.9375!
        Me.Dato.Width = 0.8125!
        '
        'Pasientnr
        '
        Me.Pasientnr.Height = 0.1875!
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Left = 5.625!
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
        Me.C6.Left = 1.0!
        Me.C6.Name = "C6"
        Me.C6.Style = "ddo-char-set: 0"
        Me.C6.Text = Nothing
        Me.C6.Top = 1.0!
        Me.C6.Width = 2.625!
        '
        'Label7
        '
        Me.Label7.Height = 0.1875!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 4.6875!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "ddo-char-set: 0"
        Me.Label7.Text = "Nr:"
        Me.Label7.Top = 0.75!
        Me.Label7.Width = 0.875!
        '
        'Nr
        '
        Me.Nr.Height = 0.1875!
        Me.Nr.HyperLink = Nothing
        Me.Nr.Left = 5.625!
        Me.Nr.Name = "Nr"
        Me.Nr.Style = "ddo-char-set: 0"
        Me.Nr.Text = Nothing
        Me.Nr.Top = 0.75!
        Me.Nr.Width = 0.8125!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Sted1, Me.Tannlege, Me.Sted2, Me.Field18, Me.Line3, Me.Line4, Me.Label8})
        Me.PageFooter.Height = 1.415972!
        Me.PageFooter.Name = "PageFooter"
        '
        'Sted1
        '
        Me.Sted1.Height = 0.1875!
        Me.Sted1.Left = 0.05208333!
        Me.Sted1.Name = "Sted1"
        Me.Sted1.Style = "ddo-char-set: 0"
        Me.Sted1.Text = Nothing
        Me.Sted1.Top = 0.3645833!
        Me.Sted1.Width = 2.9375!
        '
        'Tannlege
        '
        Me.Tannlege.Height = 0.1875!
        Me.Tannlege.Left = 0.05208333!
        Me.Tannlege.Name = "Tannlege"
        Me.Tannlege.Style = "text-align: center; ddo-char-set: 0"
        Me.Tannlege.Text = Nothing
        Me.Tannlege.Top = 0.9895833!
        Me.Tannlege.Width = 2.9375!
        '
        'Sted2
        '
        Me.Sted2.Height = 0.1875!
        Me.Sted2.Left = 4.052083!
        Me.Sted2.Name = "Sted2"
        Me.Sted2.Style = "ddo-char-set: 0"
        Me.Sted2.Text = Nothing
        Me.Sted2.Top = 0.3645833!
        Me.Sted2.Width = 2.9375!
        '
        'Field18
        '
        Me.Field18.Height = 0.1875!
        Me.Field18.Left = 4.052083!
        Me.Field18.Name = "Field18"
        Me.Field18.Style = "text-align: center; ddo-char-set: 0"
        Me.Field18.Text = "Pasient/foresatte sign."
        Me.Field18.Top = 0.9895833!
        Me.Field18.Width = 2.9375!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.05208333!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.9895833!
        Me.Line3.Width = 2.9375!
        Me.Line3.X1 = 0.05208333!
        Me.Line3.X2 = 2.989583!
        Me.Line3.Y1 = 0.9895833!
        Me.Line3.Y2 = 0.9895833!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 4.052083!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.9895833!
        Me.Line4.Width = 2.9375!
        Me.Line4.X1 = 4.052083!
        Me.Line4.X2 = 6.989583!
        Me.Line4.Y1 = 0.9895833!
        Me.Line4.Y2 = 0.9895833!
        '
        'Label8
        '
        Me.Label8.Height = 0.21875!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.04166667!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "ddo-char-set: 0"
        Me.Label8.Text = "Jeg samtykker i at behandlingen blir gjennomført og godtar betingelsene."
        Me.Label8.Top = 0.09375!
        Me.Label8.Width = 6.895833!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label4, Me.Line2, Me.gHode})
        Me.GroupHeader1.Height = 0.78125!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'Label4
        '
        Me.Label4.Height = 0.2604167!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.0625!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 16pt; font-weight: bold; text-align: center; ddo-char-set: 0"
        Me.Label4.Text = "Kjeveortopedisk behandlingsavtale"
        Me.Label4.Top = 0.0625!
        Me.Label4.Width = 6.9375!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.04930555!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.3388889!
        Me.Line2.Width = 6.938889!
        Me.Line2.X1 = 0.04930555!
        Me.Line2.X2 = 6.988194!
        Me.Line2.Y1 = 0.3388889!
        Me.Line2.Y2 = 0.3388889!
        '
        'gHode
        '
        Me.gHode.Height = 0.1965278!
        Me.gHode.Left = 0.03888889!
        Me.gHode.Name = "gHode"
        Me.gHode.Style = "ddo-char-set: 0"
        Me.gHode.Text = Nothing
        Me.gHode.Top = 0.4506944!
        Me.gHode.Width = 6.938889!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Behandlingstid, Me.Honorar, Me.Trygdekassen, Me.gBunn, Me.HonInnbetaling, Me.Termin1, Me.Termin2, Me.TRegning})
        Me.GroupFooter1.Height = 3.4375!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Behandlingstid
        '
        Me.Behandlingstid.Height = 0.1965278!
        Me.Behandlingstid.Left = 0.04930555!
        Me.Behandlingstid.Name = "Behandlingstid"
        Me.Behandlingstid.Style = "ddo-char-set: 0"
        Me.Behandlingstid.Text = "Behandlingstid: ca. ..... år med aktiv behandling."
        Me.Behandlingstid.Top = 0.0!
        Me.Behandlingstid.Width = 6.938889!
        '
        'Honorar
        '
        Me.Honorar.Height = 0.1972222!
        Me.Honorar.Left = 0.04930555!
        Me.Honorar.Name = "Honorar"
        Me.Honorar.Style = "ddo-char-set: 0"
        Me.Honorar.Text = "Honorar"
        Me.Honorar.Top = 0.1965278!
        Me.Honorar.Width = 6.938889!
        '
        'Trygdekassen
        '
        Me.Trygdekassen.Height = 0.1965278!
        Me.Trygdekassen.Left = 0.04930555!
        Me.Trygdekassen.Name = "Trygdekassen"
        Me.Trygdekassen.Style = "ddo-char-set: 0"
        Me.Trygdekassen.Text = "Trygdekassen dekker ..... % av kr .............."
        Me.Trygdekassen.Top = 0.39375!
        Me.Trygdekassen.Width = 6.938889!
        '
        'gBunn
        '
        Me.gBunn.Height = 0.9354166!
        Me.gBunn.HyperLink = Nothing
        Me.gBunn.Left = 0.04930555!
        Me.gBunn.Name = "gBunn"
        Me.gBunn.Style = "ddo-char-set: 0"
        Me.gBunn.Text = Nothing
        Me.gBunn.Top = 0.7152778!
        Me.gBunn.Width = 6.938889!
        '
        'HonInnbetaling
        '
        Me.HonInnbetaling.Height = 0.1965278!
        Me.HonInnbetaling.HyperLink = Nothing
        Me.HonInnbetaling.Left = 0.04930555!
        Me.HonInnbetaling.Name = "HonInnbetaling"
        Me.HonInnbetaling.Style = "font-weight: bold; ddo-char-set: 0"
        Me.HonInnbetaling.Text = "Honoraret forutsettes innbetalt etter følgende plan:"
        Me.HonInnbetaling.Top = 1.7!
        Me.HonInnbetaling.Width = 6.938889!
        '
        'TRegning
        '
        Me.TRegning.Height = 0.1965278!
        Me.TRegning.Left = 0.04930555!
        Me.TRegning.Name = "TRegning"
        Me.TRegning.Style = "ddo-char-set: 0"
        Me.TRegning.Text = "Tilleggsregning (uten trygderefusjon)"
        Me.TRegning.Top = 3.188889!
        Me.TRegning.Width = 5.954861!
        '
        'Termin2
        '
        Me.Termin2.Height = 0.1972222!
        Me.Termin2.Left = 3.051389!
        Me.Termin2.Name = "Termin2"
        Me.Termin2.Style = "ddo-char-set: 0"
        Me.Termin2.Text = "2. termin"
        Me.Termin2.Top = 1.94375!
        Me.Termin2.Visible = False
        Me.Termin2.Width = 2.952778!
        '
        'Termin1
        '
        Me.Termin1.Height = 0.1972222!
        Me.Termin1.Left = 0.04930555!
        Me.Termin1.Name = "Termin1"
        Me.Termin1.Style = "ddo-char-set: 0"
        Me.Termin1.Text = "1. termin"
        Me.Termin1.Top = 1.945833!
        Me.Termin1.Visible = False
        Me.Termin1.Width = 2.952778!
        '
        'rptKjOrtBehAvtale
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.010417!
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
        CType(Me.dOverskrift, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sted1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tannlege, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sted2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gHode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Behandlingstid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Honorar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Trygdekassen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gBunn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HonInnbetaling, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TRegning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Termin2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Termin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
