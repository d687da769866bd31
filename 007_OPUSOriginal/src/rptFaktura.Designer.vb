Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Partial Public Class rptFaktura
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()

        '
        'Dette kallet er påkrevd av Designer.
        '
        Me.InitializeComponent()

        '
        'Følgende initialisering av rapportoppsettet er lagt til som en feilretting for 'DD01085
        '
        Me.PageSettings.Margins.Left = 0.7F
        Me.PageSettings.Margins.Top = 0.32F
        Me.PageSettings.Margins.Right = 0.0F
        Me.PageSettings.Margins.Bottom = 0.835F

    End Sub

    'Advarsel: følgende prosedyre påkreves av Rapportdesigner.
    'Den kan endres ved hjelp av Rapportdesigner.
    'Ikke endre den ved hjelp av kodeeditoren.
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
    Public lblFakturaDato As DataDynamics.ActiveReports.Label = Nothing
    Public lblFakturanr As DataDynamics.ActiveReports.Label = Nothing
    Public lblForfall As DataDynamics.ActiveReports.Label = Nothing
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
    Public FakturaDato As DataDynamics.ActiveReports.Label = Nothing
    Public Fakturanr As DataDynamics.ActiveReports.Label = Nothing
    Public Forfallsdato As DataDynamics.ActiveReports.Label = Nothing
    Public Pasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public C7 As DataDynamics.ActiveReports.Label = Nothing
    Public Label13 As DataDynamics.ActiveReports.Label = Nothing
    Public Sidenr As DataDynamics.ActiveReports.Label = Nothing
    Public Label1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label2 As DataDynamics.ActiveReports.Label = Nothing
    Public Label3 As DataDynamics.ActiveReports.Label = Nothing
    Public Label4 As DataDynamics.ActiveReports.Label = Nothing
    Public Label5 As DataDynamics.ActiveReports.Label = Nothing
    Public Label6 As DataDynamics.ActiveReports.Label = Nothing
    Public Label7 As DataDynamics.ActiveReports.Label = Nothing
    Public Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public Label14 As DataDynamics.ActiveReports.Label = Nothing
    Public DDato As DataDynamics.ActiveReports.Label = Nothing
    Public DTann As DataDynamics.ActiveReports.Label = Nothing
    Public DFlate As DataDynamics.ActiveReports.Label = Nothing
    Public DTakst As DataDynamics.ActiveReports.Label = Nothing
    Public DMin As DataDynamics.ActiveReports.Label = Nothing
    Public DBelop As DataDynamics.ActiveReports.Label = Nothing
    Public Dbesk As DataDynamics.ActiveReports.TextBox = Nothing
    Public DT As DataDynamics.ActiveReports.Label = Nothing
    Public DTotal As DataDynamics.ActiveReports.Label = Nothing
    Public Label8 As DataDynamics.ActiveReports.Label = Nothing
    Public NTH As DataDynamics.ActiveReports.TextBox = Nothing
    Public Tekst As DataDynamics.ActiveReports.TextBox = Nothing
    Public DRef As DataDynamics.ActiveReports.Label = Nothing
    Public Label16 As DataDynamics.ActiveReports.Label = Nothing
    Public DPas As DataDynamics.ActiveReports.Label = Nothing
    Public Label18 As DataDynamics.ActiveReports.Label = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public GBelop As DataDynamics.ActiveReports.Label = Nothing
    Public gKonto As DataDynamics.ActiveReports.Label = Nothing
    Public g1 As DataDynamics.ActiveReports.Label = Nothing
    Public G2 As DataDynamics.ActiveReports.Label = Nothing
    Public G3 As DataDynamics.ActiveReports.Label = Nothing
    Public GNavn As DataDynamics.ActiveReports.Label = Nothing
    Public GAdr1 As DataDynamics.ActiveReports.Label = Nothing
    Public GAdr2 As DataDynamics.ActiveReports.Label = Nothing
    Public GPost As DataDynamics.ActiveReports.Label = Nothing
    Public GSted As DataDynamics.ActiveReports.Label = Nothing
    Public GBelop1 As DataDynamics.ActiveReports.Label = Nothing
    Public GForfallsdato As DataDynamics.ActiveReports.Label = Nothing
    Public Label9 As DataDynamics.ActiveReports.Label = Nothing
    Public Label10 As DataDynamics.ActiveReports.Label = Nothing
    Public Label11 As DataDynamics.ActiveReports.Label = Nothing
    Public Label12 As DataDynamics.ActiveReports.Label = Nothing
    Public gFakturaDato As DataDynamics.ActiveReports.Label = Nothing
    Public gFakturanr As DataDynamics.ActiveReports.Label = Nothing
    Public gForfall As DataDynamics.ActiveReports.Label = Nothing
    Public gPasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public gOre As DataDynamics.ActiveReports.Label = Nothing
    Public G4 As DataDynamics.ActiveReports.Label = Nothing
    Public mKonto As DataDynamics.ActiveReports.Label = Nothing
    Public txtOCR As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblAmountModulus As DataDynamics.ActiveReports.Label = Nothing
    Public GBelop2 As DataDynamics.ActiveReports.Label = Nothing
    Public gOre2 As DataDynamics.ActiveReports.Label = Nothing
    Public gKonto2 As DataDynamics.ActiveReports.Label = Nothing
    Public txtOCRHeader As DataDynamics.ActiveReports.Label
    Public lblOCRHeader As DataDynamics.ActiveReports.Label
    Public txtAccountNr As DataDynamics.ActiveReports.Label
    Public lblAccountNr As DataDynamics.ActiveReports.Label
    Public WithEvents txtGuardian As DataDynamics.ActiveReports.Label
    Private WithEvents lblVatRate As DataDynamics.ActiveReports.Label
    Private WithEvents lblNettoPrice As DataDynamics.ActiveReports.Label
    Private WithEvents Label15 As DataDynamics.ActiveReports.Label
    Private WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents lblSInfo As DataDynamics.ActiveReports.Label
    Private WithEvents lblSAmount As DataDynamics.ActiveReports.Label
    Private WithEvents lblSVat As DataDynamics.ActiveReports.Label
    Private WithEvents lblSTotal As DataDynamics.ActiveReports.Label
    Private WithEvents lblVat15 As DataDynamics.ActiveReports.Label
    Private WithEvents lblAmount15 As DataDynamics.ActiveReports.Label
    Private WithEvents lblInfo15 As DataDynamics.ActiveReports.Label
    Private WithEvents lblVat25 As DataDynamics.ActiveReports.Label
    Private WithEvents lblAmount25 As DataDynamics.ActiveReports.Label
    Private WithEvents lblInfo25 As DataDynamics.ActiveReports.Label
    Private WithEvents lblInfo0 As DataDynamics.ActiveReports.Label
    Private WithEvents lblAmount0 As DataDynamics.ActiveReports.Label
    Private WithEvents lblVat0 As DataDynamics.ActiveReports.Label
    Private WithEvents lblHVat As DataDynamics.ActiveReports.Label
    Private WithEvents lblHAmount As DataDynamics.ActiveReports.Label
    Private WithEvents lblHInfo As DataDynamics.ActiveReports.Label
    Private WithEvents lblHTotal As DataDynamics.ActiveReports.Label
    Private WithEvents lblTotal15 As DataDynamics.ActiveReports.Label
    Private WithEvents lblTotal25 As DataDynamics.ActiveReports.Label
    Private WithEvents lblTotal0 As DataDynamics.ActiveReports.Label
    Private WithEvents lnH As DataDynamics.ActiveReports.Line
    Private WithEvents lnS As DataDynamics.ActiveReports.Line
    Private WithEvents lblVatInfoText As DataDynamics.ActiveReports.Label

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptFaktura))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.DDato = New DataDynamics.ActiveReports.Label
        Me.DTann = New DataDynamics.ActiveReports.Label
        Me.DFlate = New DataDynamics.ActiveReports.Label
        Me.DTakst = New DataDynamics.ActiveReports.Label
        Me.DMin = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
        Me.Dbesk = New DataDynamics.ActiveReports.TextBox
        Me.DT = New DataDynamics.ActiveReports.Label
        Me.lblVatRate = New DataDynamics.ActiveReports.Label
        Me.lblNettoPrice = New DataDynamics.ActiveReports.Label
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblFakturaDato = New DataDynamics.ActiveReports.Label
        Me.lblFakturanr = New DataDynamics.ActiveReports.Label
        Me.lblForfall = New DataDynamics.ActiveReports.Label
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
        Me.FakturaDato = New DataDynamics.ActiveReports.Label
        Me.Fakturanr = New DataDynamics.ActiveReports.Label
        Me.Forfallsdato = New DataDynamics.ActiveReports.Label
        Me.Pasientnr = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Sidenr = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.txtOCRHeader = New DataDynamics.ActiveReports.Label
        Me.lblOCRHeader = New DataDynamics.ActiveReports.Label
        Me.txtAccountNr = New DataDynamics.ActiveReports.Label
        Me.lblAccountNr = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.gKonto2 = New DataDynamics.ActiveReports.Label
        Me.GBelop = New DataDynamics.ActiveReports.Label
        Me.gKonto = New DataDynamics.ActiveReports.Label
        Me.GBelop2 = New DataDynamics.ActiveReports.Label
        Me.gOre = New DataDynamics.ActiveReports.Label
        Me.gOre2 = New DataDynamics.ActiveReports.Label
        Me.txtOCR = New DataDynamics.ActiveReports.TextBox
        Me.lblAmountModulus = New DataDynamics.ActiveReports.Label
        Me.g1 = New DataDynamics.ActiveReports.Label
        Me.G2 = New DataDynamics.ActiveReports.Label
        Me.G3 = New DataDynamics.ActiveReports.Label
        Me.GNavn = New DataDynamics.ActiveReports.Label
        Me.GAdr1 = New DataDynamics.ActiveReports.Label
        Me.GAdr2 = New DataDynamics.ActiveReports.Label
        Me.GPost = New DataDynamics.ActiveReports.Label
        Me.GSted = New DataDynamics.ActiveReports.Label
        Me.GBelop1 = New DataDynamics.ActiveReports.Label
        Me.GForfallsdato = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.gFakturaDato = New DataDynamics.ActiveReports.Label
        Me.gFakturanr = New DataDynamics.ActiveReports.Label
        Me.gForfall = New DataDynamics.ActiveReports.Label
        Me.gPasientnr = New DataDynamics.ActiveReports.Label
        Me.G4 = New DataDynamics.ActiveReports.Label
        Me.mKonto = New DataDynamics.ActiveReports.Label
        Me.txtGuardian = New DataDynamics.ActiveReports.Label
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.lblSInfo = New DataDynamics.ActiveReports.Label
        Me.lblSAmount = New DataDynamics.ActiveReports.Label
        Me.lblSVat = New DataDynamics.ActiveReports.Label
        Me.lblSTotal = New DataDynamics.ActiveReports.Label
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.NTH = New DataDynamics.ActiveReports.TextBox
        Me.Tekst = New DataDynamics.ActiveReports.TextBox
        Me.DRef = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.DPas = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.C7 = New DataDynamics.ActiveReports.Label
        Me.lblVat15 = New DataDynamics.ActiveReports.Label
        Me.lblAmount15 = New DataDynamics.ActiveReports.Label
        Me.lblInfo15 = New DataDynamics.ActiveReports.Label
        Me.lblVat25 = New DataDynamics.ActiveReports.Label
        Me.lblAmount25 = New DataDynamics.ActiveReports.Label
        Me.lblInfo25 = New DataDynamics.ActiveReports.Label
        Me.lblInfo0 = New DataDynamics.ActiveReports.Label
        Me.lblAmount0 = New DataDynamics.ActiveReports.Label
        Me.lblVat0 = New DataDynamics.ActiveReports.Label
        Me.lblHVat = New DataDynamics.ActiveReports.Label
        Me.lblHAmount = New DataDynamics.ActiveReports.Label
        Me.lblHInfo = New DataDynamics.ActiveReports.Label
        Me.lblHTotal = New DataDynamics.ActiveReports.Label
        Me.lblTotal15 = New DataDynamics.ActiveReports.Label
        Me.lblTotal25 = New DataDynamics.ActiveReports.Label
        Me.lblTotal0 = New DataDynamics.ActiveReports.Label
        Me.lnH = New DataDynamics.ActiveReports.Line
        Me.lnS = New DataDynamics.ActiveReports.Line
        Me.lblVatInfoText = New DataDynamics.ActiveReports.Label
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTann, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DFlate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTakst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dbesk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVatRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNettoPrice, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOCRHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOCRHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAccountNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gOre2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOCR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmountModulus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.G2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.G3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GForfallsdato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gFakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gFakturanr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gForfall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.G4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGuardian, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSVat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DPas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVat15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfo15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVat25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfo25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfo0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVat0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHVat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotal15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotal25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotal0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVatInfoText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DDato, Me.DTann, Me.DFlate, Me.DTakst, Me.DMin, Me.DBelop, Me.Dbesk, Me.DT, Me.lblVatRate, Me.lblNettoPrice})
        Me.Detail.Height = 0.1979167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'DDato
        '
        Me.DDato.Height = 0.188!
        Me.DDato.HyperLink = Nothing
        Me.DDato.Left = 0.0625!
        Me.DDato.Name = "DDato"
        Me.DDato.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.DDato.Text = Nothing
        Me.DDato.Top = 0.0!
        Me.DDato.Width = 0.625!
        '
        'DTann
        '
        Me.DTann.Height = 0.188!
        Me.DTann.HyperLink = Nothing
        Me.DTann.Left = 0.7020833!
        Me.DTann.Name = "DTann"
        Me.DTann.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.DTann.Text = Nothing
        Me.DTann.Top = 0.0!
        Me.DTann.Width = 0.492!
        '
        'DFlate
        '
        Me.DFlate.Height = 0.1875!
        Me.DFlate.HyperLink = Nothing
        Me.DFlate.Left = 1.25!
        Me.DFlate.Name = "DFlate"
        Me.DFlate.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.DFlate.Text = Nothing
        Me.DFlate.Top = 0.0!
        Me.DFlate.Width = 0.5!
        '
        'DTakst
        '
        Me.DTakst.Height = 0.1875!
        Me.DTakst.HyperLink = Nothing
        Me.DTakst.Left = 1.75!
        Me.DTakst.Name = "DTakst"
        Me.DTakst.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.DTakst.Text = Nothing
        Me.DTakst.Top = 0.0!
        Me.DTakst.Width = 0.4375!
        '
        'DMin
        '
        Me.DMin.Height = 0.188!
        Me.DMin.HyperLink = Nothing
        Me.DMin.Left = 2.344445!
        Me.DMin.Name = "DMin"
        Me.DMin.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.DMin.Text = Nothing
        Me.DMin.Top = 0.0!
        Me.DMin.Width = 0.343!
        '
        'DBelop
        '
        Me.DBelop.Height = 0.1875!
        Me.DBelop.HyperLink = Nothing
        Me.DBelop.Left = 6.438!
        Me.DBelop.Name = "DBelop"
        Me.DBelop.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.DBelop.Text = Nothing
        Me.DBelop.Top = 0.0!
        Me.DBelop.Width = 0.6254992!
        '
        'Dbesk
        '
        Me.Dbesk.Height = 0.1875!
        Me.Dbesk.Left = 2.74!
        Me.Dbesk.Name = "Dbesk"
        Me.Dbesk.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Dbesk.Text = Nothing
        Me.Dbesk.Top = 0.0!
        Me.Dbesk.Width = 2.322001!
        '
        'DT
        '
        Me.DT.Height = 0.1875!
        Me.DT.HyperLink = Nothing
        Me.DT.Left = 2.1875!
        Me.DT.Name = "DT"
        Me.DT.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.DT.Text = Nothing
        Me.DT.Top = 0.0!
        Me.DT.Width = 0.125!
        '
        'lblVatRate
        '
        Me.lblVatRate.Height = 0.1875!
        Me.lblVatRate.HyperLink = Nothing
        Me.lblVatRate.Left = 5.835001!
        Me.lblVatRate.Name = "lblVatRate"
        Me.lblVatRate.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblVatRate.Text = Nothing
        Me.lblVatRate.Top = 0.0!
        Me.lblVatRate.Width = 0.5404992!
        '
        'lblNettoPrice
        '
        Me.lblNettoPrice.Height = 0.1875!
        Me.lblNettoPrice.HyperLink = Nothing
        Me.lblNettoPrice.Left = 5.125!
        Me.lblNettoPrice.Name = "lblNettoPrice"
        Me.lblNettoPrice.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblNettoPrice.Text = Nothing
        Me.lblNettoPrice.Top = 0.0!
        Me.lblNettoPrice.Width = 0.6249999!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblFakturaDato, Me.lblFakturanr, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.FakturaDato, Me.Fakturanr, Me.Forfallsdato, Me.Pasientnr, Me.C6, Me.Label13, Me.Sidenr, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Line3, Me.Label14, Me.C7, Me.txtOCRHeader, Me.lblOCRHeader, Me.txtAccountNr, Me.lblAccountNr, Me.Label15, Me.Label17})
        Me.PageHeader.Height = 2.75!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.29!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 4.94!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-size: 18pt; ddo-char-set: 0"
        Me.lblHeader.Text = "Faktura"
        Me.lblHeader.Top = 0.062!
        Me.lblHeader.Width = 1.5!
        '
        'lblFakturaDato
        '
        Me.lblFakturaDato.Height = 0.1875!
        Me.lblFakturaDato.HyperLink = Nothing
        Me.lblFakturaDato.Left = 4.94!
        Me.lblFakturaDato.Name = "lblFakturaDato"
        Me.lblFakturaDato.Style = "ddo-char-set: 0"
        Me.lblFakturaDato.Text = "Fakturadato:"
        Me.lblFakturaDato.Top = 0.5825!
        Me.lblFakturaDato.Width = 0.958!
        '
        'lblFakturanr
        '
        Me.lblFakturanr.Height = 0.1875!
        Me.lblFakturanr.HyperLink = Nothing
        Me.lblFakturanr.Left = 4.94!
        Me.lblFakturanr.Name = "lblFakturanr"
        Me.lblFakturanr.Style = "ddo-char-set: 0"
        Me.lblFakturanr.Text = "Fakturanr.:"
        Me.lblFakturanr.Top = 0.77!
        Me.lblFakturanr.Width = 0.958!
        '
        'lblForfall
        '
        Me.lblForfall.Height = 0.1875!
        Me.lblForfall.HyperLink = Nothing
        Me.lblForfall.Left = 4.94!
        Me.lblForfall.Name = "lblForfall"
        Me.lblForfall.Style = "ddo-char-set: 0"
        Me.lblForfall.Text = "Forfallsdato:"
        Me.lblForfall.Top = 0.9575!
        Me.lblForfall.Width = 0.958!
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Height = 0.1875!
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Left = 4.94!
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Style = "ddo-char-set: 0"
        Me.lblPasientnr.Text = "Pasientnr.:"
        Me.lblPasientnr.Top = 1.145!
        Me.lblPasientnr.Width = 0.958!
        '
        'PNavn
        '
        Me.PNavn.Height = 0.1875!
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Left = 0.0625!
        Me.PNavn.MultiLine = False
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Style = "ddo-char-set: 0"
        Me.PNavn.Text = Nothing
        Me.PNavn.Top = 1.526!
        Me.PNavn.Width = 4.875!
        '
        'PAdr1
        '
        Me.PAdr1.Height = 0.1875!
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Left = 0.0625!
        Me.PAdr1.MultiLine = False
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Style = "ddo-char-set: 0"
        Me.PAdr1.Text = Nothing
        Me.PAdr1.Top = 1.7135!
        Me.PAdr1.Width = 4.875!
        '
        'PAdr2
        '
        Me.PAdr2.Height = 0.1875!
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Left = 0.0625!
        Me.PAdr2.MultiLine = False
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Style = "ddo-char-set: 0"
        Me.PAdr2.Text = Nothing
        Me.PAdr2.Top = 1.901!
        Me.PAdr2.Width = 4.875!
        '
        'PPost
        '
        Me.PPost.Height = 0.1875!
        Me.PPost.HyperLink = Nothing
        Me.PPost.Left = 0.0625!
        Me.PPost.MultiLine = False
        Me.PPost.Name = "PPost"
        Me.PPost.Style = "ddo-char-set: 0"
        Me.PPost.Text = Nothing
        Me.PPost.Top = 2.0885!
        Me.PPost.Width = 0.625!
        '
        'PSted
        '
        Me.PSted.Height = 0.1875!
        Me.PSted.HyperLink = Nothing
        Me.PSted.Left = 0.6875!
        Me.PSted.MultiLine = False
        Me.PSted.Name = "PSted"
        Me.PSted.Style = "ddo-char-set: 0"
        Me.PSted.Text = Nothing
        Me.PSted.Top = 2.0885!
        Me.PSted.Width = 4.25!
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
        Me.C1.MultiLine = False
        Me.C1.Name = "C1"
        Me.C1.Style = "ddo-char-set: 0"
        Me.C1.Text = Nothing
        Me.C1.Top = 0.0625!
        Me.C1.Width = 3.9375!
        '
        'C2
        '
        Me.C2.Height = 0.1875!
        Me.C2.HyperLink = Nothing
        Me.C2.Left = 1.0!
        Me.C2.MultiLine = False
        Me.C2.Name = "C2"
        Me.C2.Style = "ddo-char-set: 0"
        Me.C2.Text = Nothing
        Me.C2.Top = 0.25!
        Me.C2.Width = 3.9375!
        '
        'C3
        '
        Me.C3.Height = 0.1875!
        Me.C3.HyperLink = Nothing
        Me.C3.Left = 1.0!
        Me.C3.MultiLine = False
        Me.C3.Name = "C3"
        Me.C3.Style = "ddo-char-set: 0"
        Me.C3.Text = Nothing
        Me.C3.Top = 0.4375!
        Me.C3.Width = 3.9375!
        '
        'C4
        '
        Me.C4.Height = 0.1875!
        Me.C4.HyperLink = Nothing
        Me.C4.Left = 1.0!
        Me.C4.MultiLine = False
        Me.C4.Name = "C4"
        Me.C4.Style = "ddo-char-set: 0"
        Me.C4.Text = Nothing
        Me.C4.Top = 0.625!
        Me.C4.Width = 3.9375!
        '
        'C5
        '
        Me.C5.Height = 0.1875!
        Me.C5.HyperLink = Nothing
        Me.C5.Left = 1.0!
        Me.C5.MultiLine = False
        Me.C5.Name = "C5"
        Me.C5.Style = "ddo-char-set: 0"
        Me.C5.Text = Nothing
        Me.C5.Top = 0.8125!
        Me.C5.Width = 3.9375!
        '
        'FakturaDato
        '
        Me.FakturaDato.Height = 0.1875!
        Me.FakturaDato.HyperLink = Nothing
        Me.FakturaDato.Left = 5.898!
        Me.FakturaDato.Name = "FakturaDato"
        Me.FakturaDato.Style = "ddo-char-set: 0"
        Me.FakturaDato.Text = Nothing
        Me.FakturaDato.Top = 0.5825!
        Me.FakturaDato.Width = 1.164!
        '
        'Fakturanr
        '
        Me.Fakturanr.Height = 0.1875!
        Me.Fakturanr.HyperLink = Nothing
        Me.Fakturanr.Left = 5.898!
        Me.Fakturanr.Name = "Fakturanr"
        Me.Fakturanr.Style = "ddo-char-set: 0"
        Me.Fakturanr.Text = Nothing
        Me.Fakturanr.Top = 0.77!
        Me.Fakturanr.Width = 1.164!
        '
        'Forfallsdato
        '
        Me.Forfallsdato.Height = 0.1875!
        Me.Forfallsdato.HyperLink = Nothing
        Me.Forfallsdato.Left = 5.898!
        Me.Forfallsdato.Name = "Forfallsdato"
        Me.Forfallsdato.Style = "ddo-char-set: 0"
        Me.Forfallsdato.Text = Nothing
        Me.Forfallsdato.Top = 0.9575!
        Me.Forfallsdato.Width = 1.164!
        '
        'Pasientnr
        '
        Me.Pasientnr.Height = 0.1875!
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Left = 5.898!
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Style = "ddo-char-set: 0"
        Me.Pasientnr.Text = Nothing
        Me.Pasientnr.Top = 1.145!
        Me.Pasientnr.Width = 1.164!
        '
        'C6
        '
        Me.C6.Height = 0.1875!
        Me.C6.HyperLink = Nothing
        Me.C6.Left = 1.0!
        Me.C6.MultiLine = False
        Me.C6.Name = "C6"
        Me.C6.Style = "ddo-char-set: 0"
        Me.C6.Text = Nothing
        Me.C6.Top = 1.0!
        Me.C6.Width = 3.9375!
        '
        'Label13
        '
        Me.Label13.Height = 0.1875!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 4.94!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "ddo-char-set: 0"
        Me.Label13.Text = "Side:"
        Me.Label13.Top = 0.395!
        Me.Label13.Width = 0.958!
        '
        'Sidenr
        '
        Me.Sidenr.Height = 0.1875!
        Me.Sidenr.HyperLink = Nothing
        Me.Sidenr.Left = 5.898!
        Me.Sidenr.Name = "Sidenr"
        Me.Sidenr.Style = "ddo-char-set: 0"
        Me.Sidenr.Text = Nothing
        Me.Sidenr.Top = 0.395!
        Me.Sidenr.Width = 1.164!
        '
        'Label1
        '
        Me.Label1.Height = 0.1875!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.0625!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label1.Text = "Dato"
        Me.Label1.Top = 2.5!
        Me.Label1.Width = 0.5!
        '
        'Label2
        '
        Me.Label2.Height = 0.188!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.7020833!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label2.Text = "Tann"
        Me.Label2.Top = 2.5!
        Me.Label2.Width = 0.492!
        '
        'Label3
        '
        Me.Label3.Height = 0.1875!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.25!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label3.Text = "Flate"
        Me.Label3.Top = 2.5!
        Me.Label3.Width = 0.5!
        '
        'Label4
        '
        Me.Label4.Height = 0.1875!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 1.8125!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label4.Text = "Takst"
        Me.Label4.Top = 2.5!
        Me.Label4.Width = 0.35!
        '
        'Label5
        '
        Me.Label5.Height = 0.188!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 2.34375!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label5.Text = "Min"
        Me.Label5.Top = 2.5!
        Me.Label5.Width = 0.343!
        '
        'Label6
        '
        Me.Label6.Height = 0.1875!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 2.74!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label6.Text = "Beskrivelse"
        Me.Label6.Top = 2.5!
        Me.Label6.Width = 2.322!
        '
        'Label7
        '
        Me.Label7.Height = 0.1875!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.4375!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.Label7.Text = "Beløp"
        Me.Label7.Top = 2.5!
        Me.Label7.Width = 0.625!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.0625!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 2.7!
        Me.Line3.Width = 7.0!
        Me.Line3.X1 = 0.0625!
        Me.Line3.X2 = 7.0625!
        Me.Line3.Y1 = 2.7!
        Me.Line3.Y2 = 2.7!
        '
        'Label14
        '
        Me.Label14.Height = 0.1875!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 2.1875!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8.5pt; text-align: center; ddo-char-set: 0"
        Me.Label14.Text = "T"
        Me.Label14.Top = 2.5!
        Me.Label14.Width = 0.125!
        '
        'txtOCRHeader
        '
        Me.txtOCRHeader.Height = 0.1875!
        Me.txtOCRHeader.HyperLink = Nothing
        Me.txtOCRHeader.Left = 5.898!
        Me.txtOCRHeader.Name = "txtOCRHeader"
        Me.txtOCRHeader.Style = "ddo-char-set: 0"
        Me.txtOCRHeader.Text = Nothing
        Me.txtOCRHeader.Top = 1.5255!
        Me.txtOCRHeader.Visible = False
        Me.txtOCRHeader.Width = 1.164!
        '
        'lblOCRHeader
        '
        Me.lblOCRHeader.Height = 0.1875!
        Me.lblOCRHeader.HyperLink = Nothing
        Me.lblOCRHeader.Left = 4.94!
        Me.lblOCRHeader.Name = "lblOCRHeader"
        Me.lblOCRHeader.Style = "ddo-char-set: 0"
        Me.lblOCRHeader.Text = "KID nummer:"
        Me.lblOCRHeader.Top = 1.5255!
        Me.lblOCRHeader.Visible = False
        Me.lblOCRHeader.Width = 0.9580021!
        '
        'txtAccountNr
        '
        Me.txtAccountNr.Height = 0.1875!
        Me.txtAccountNr.HyperLink = Nothing
        Me.txtAccountNr.Left = 5.898!
        Me.txtAccountNr.Name = "txtAccountNr"
        Me.txtAccountNr.Style = "ddo-char-set: 0"
        Me.txtAccountNr.Text = Nothing
        Me.txtAccountNr.Top = 1.3375!
        Me.txtAccountNr.Visible = False
        Me.txtAccountNr.Width = 1.164!
        '
        'lblAccountNr
        '
        Me.lblAccountNr.Height = 0.1875!
        Me.lblAccountNr.HyperLink = Nothing
        Me.lblAccountNr.Left = 4.94!
        Me.lblAccountNr.Name = "lblAccountNr"
        Me.lblAccountNr.Style = "ddo-char-set: 0"
        Me.lblAccountNr.Text = "Kontonummer:"
        Me.lblAccountNr.Top = 1.3375!
        Me.lblAccountNr.Visible = False
        Me.lblAccountNr.Width = 0.9580021!
        '
        'Label15
        '
        Me.Label15.Height = 0.1875!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 5.835001!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 8.5pt; text-align: left; ddo-char-set: 0"
        Me.Label15.Text = "Mva %"
        Me.Label15.Top = 2.5!
        Me.Label15.Width = 0.54!
        '
        'Label17
        '
        Me.Label17.Height = 0.1875!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 5.125!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8.5pt; text-align: left; ddo-char-set: 0"
        Me.Label17.Text = "Nettobeløp"
        Me.Label17.Top = 2.5!
        Me.Label17.Width = 0.625!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.gKonto2, Me.GBelop, Me.gKonto, Me.GBelop2, Me.gOre, Me.gOre2, Me.txtOCR, Me.lblAmountModulus, Me.g1, Me.G2, Me.G3, Me.GNavn, Me.GAdr1, Me.GAdr2, Me.GPost, Me.GSted, Me.GBelop1, Me.GForfallsdato, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.gFakturaDato, Me.gFakturanr, Me.gForfall, Me.gPasientnr, Me.G4, Me.mKonto, Me.txtGuardian})
        Me.PageFooter.Height = 4.291667!
        Me.PageFooter.Name = "PageFooter"
        '
        'gKonto2
        '
        Me.gKonto2.Height = 0.188!
        Me.gKonto2.HyperLink = Nothing
        Me.gKonto2.Left = 4.364583!
        Me.gKonto2.Name = "gKonto2"
        Me.gKonto2.Style = "font-family: OCR-B-10 BT; font-size: 12pt; ddo-char-set: 2"
        Me.gKonto2.Text = Nothing
        Me.gKonto2.Top = 4.09375!
        Me.gKonto2.Width = 2.406417!
        '
        'GBelop
        '
        Me.GBelop.Height = 0.1875!
        Me.GBelop.HyperLink = Nothing
        Me.GBelop.Left = 2.302083!
        Me.GBelop.Name = "GBelop"
        Me.GBelop.Style = "font-family: OCR-B-10 BT; font-size: 12pt; text-align: right; ddo-char-set: 2"
        Me.GBelop.Text = Nothing
        Me.GBelop.Top = 4.09375!
        Me.GBelop.Width = 0.90625!
        '
        'gKonto
        '
        Me.gKonto.Height = 0.1875!
        Me.gKonto.HyperLink = Nothing
        Me.gKonto.Left = 4.364583!
        Me.gKonto.Name = "gKonto"
        Me.gKonto.Style = "font-family: OCR-B-10 BT; font-size: 12pt; ddo-char-set: 2"
        Me.gKonto.Text = Nothing
        Me.gKonto.Top = 4.09375!
        Me.gKonto.Width = 2.406417!
        '
        'GBelop2
        '
        Me.GBelop2.Height = 0.188!
        Me.GBelop2.HyperLink = Nothing
        Me.GBelop2.Left = 2.291667!
        Me.GBelop2.Name = "GBelop2"
        Me.GBelop2.Style = "font-family: OCR-B-10 BT; font-size: 12pt; text-align: right; ddo-char-set: 2"
        Me.GBelop2.Text = Nothing
        Me.GBelop2.Top = 4.09375!
        Me.GBelop2.Width = 0.917!
        '
        'gOre
        '
        Me.gOre.Height = 0.1875!
        Me.gOre.HyperLink = Nothing
        Me.gOre.Left = 3.375!
        Me.gOre.Name = "gOre"
        Me.gOre.Style = "font-family: OCR-B-10 BT; font-size: 12pt; text-align: center; ddo-char-set: 2"
        Me.gOre.Text = Nothing
        Me.gOre.Top = 4.09375!
        Me.gOre.Width = 0.25!
        '
        'gOre2
        '
        Me.gOre2.Height = 0.188!
        Me.gOre2.HyperLink = Nothing
        Me.gOre2.Left = 3.375!
        Me.gOre2.Name = "gOre2"
        Me.gOre2.Style = "font-family: OCR-B-10 BT; font-size: 12pt; text-align: center; ddo-char-set: 2"
        Me.gOre2.Text = Nothing
        Me.gOre2.Top = 4.09375!
        Me.gOre2.Width = 0.25!
        '
        'txtOCR
        '
        Me.txtOCR.Height = 0.188!
        Me.txtOCR.Left = 0.0!
        Me.txtOCR.Name = "txtOCR"
        Me.txtOCR.Style = "font-family: OCR-B-10 BT; font-size: 12pt; text-align: right; ddo-char-set: 2"
        Me.txtOCR.Text = Nothing
        Me.txtOCR.Top = 4.09375!
        Me.txtOCR.Visible = False
        Me.txtOCR.Width = 2.167!
        '
        'lblAmountModulus
        '
        Me.lblAmountModulus.Height = 0.188!
        Me.lblAmountModulus.HyperLink = Nothing
        Me.lblAmountModulus.Left = 3.8125!
        Me.lblAmountModulus.Name = "lblAmountModulus"
        Me.lblAmountModulus.Style = "font-family: OCR-B-10 BT; font-size: 12pt; text-align: center; ddo-char-set: 2"
        Me.lblAmountModulus.Text = Nothing
        Me.lblAmountModulus.Top = 4.09375!
        Me.lblAmountModulus.Width = 0.25!
        '
        'g1
        '
        Me.g1.Height = 0.1875!
        Me.g1.HyperLink = Nothing
        Me.g1.Left = 4.0!
        Me.g1.MultiLine = False
        Me.g1.Name = "g1"
        Me.g1.Style = "ddo-char-set: 0"
        Me.g1.Text = Nothing
        Me.g1.Top = 2.532!
        Me.g1.Width = 3.0625!
        '
        'G2
        '
        Me.G2.Height = 0.1875!
        Me.G2.HyperLink = Nothing
        Me.G2.Left = 4.0!
        Me.G2.MultiLine = False
        Me.G2.Name = "G2"
        Me.G2.Style = "ddo-char-set: 0"
        Me.G2.Text = Nothing
        Me.G2.Top = 2.7195!
        Me.G2.Width = 3.0625!
        '
        'G3
        '
        Me.G3.Height = 0.1875!
        Me.G3.HyperLink = Nothing
        Me.G3.Left = 4.0!
        Me.G3.MultiLine = False
        Me.G3.Name = "G3"
        Me.G3.Style = "ddo-char-set: 0"
        Me.G3.Text = Nothing
        Me.G3.Top = 2.907!
        Me.G3.Width = 3.0625!
        '
        'GNavn
        '
        Me.GNavn.Height = 0.2!
        Me.GNavn.HyperLink = Nothing
        Me.GNavn.Left = 0.062!
        Me.GNavn.MultiLine = False
        Me.GNavn.Name = "GNavn"
        Me.GNavn.Style = "ddo-char-set: 0"
        Me.GNavn.Text = Nothing
        Me.GNavn.Top = 2.7195!
        Me.GNavn.Width = 3.520833!
        '
        'GAdr1
        '
        Me.GAdr1.Height = 0.2!
        Me.GAdr1.HyperLink = Nothing
        Me.GAdr1.Left = 0.062!
        Me.GAdr1.MultiLine = False
        Me.GAdr1.Name = "GAdr1"
        Me.GAdr1.Style = "ddo-char-set: 0"
        Me.GAdr1.Text = Nothing
        Me.GAdr1.Top = 2.9195!
        Me.GAdr1.Width = 3.520833!
        '
        'GAdr2
        '
        Me.GAdr2.Height = 0.2!
        Me.GAdr2.HyperLink = Nothing
        Me.GAdr2.Left = 0.062!
        Me.GAdr2.MultiLine = False
        Me.GAdr2.Name = "GAdr2"
        Me.GAdr2.Style = "ddo-char-set: 0"
        Me.GAdr2.Text = Nothing
        Me.GAdr2.Top = 3.1195!
        Me.GAdr2.Width = 3.520833!
        '
        'GPost
        '
        Me.GPost.Height = 0.2!
        Me.GPost.HyperLink = Nothing
        Me.GPost.Left = 0.062!
        Me.GPost.Name = "GPost"
        Me.GPost.Style = "ddo-char-set: 0"
        Me.GPost.Text = Nothing
        Me.GPost.Top = 3.3195!
        Me.GPost.Width = 0.625!
        '
        'GSted
        '
        Me.GSted.Height = 0.2!
        Me.GSted.HyperLink = Nothing
        Me.GSted.Left = 0.687!
        Me.GSted.MultiLine = False
        Me.GSted.Name = "GSted"
        Me.GSted.Style = "ddo-char-set: 0"
        Me.GSted.Text = Nothing
        Me.GSted.Top = 3.3195!
        Me.GSted.Width = 2.895833!
        '
        'GBelop1
        '
        Me.GBelop1.Height = 0.1875!
        Me.GBelop1.HyperLink = Nothing
        Me.GBelop1.Left = 2.6875!
        Me.GBelop1.Name = "GBelop1"
        Me.GBelop1.Style = "text-align: right; ddo-char-set: 0"
        Me.GBelop1.Text = Nothing
        Me.GBelop1.Top = 0.75!
        Me.GBelop1.Width = 1.0!
        '
        'GForfallsdato
        '
        Me.GForfallsdato.Height = 0.1875!
        Me.GForfallsdato.HyperLink = Nothing
        Me.GForfallsdato.Left = 5.958333!
        Me.GForfallsdato.Name = "GForfallsdato"
        Me.GForfallsdato.Style = "text-align: center; ddo-char-set: 0"
        Me.GForfallsdato.Text = Nothing
        Me.GForfallsdato.Top = 1.1875!
        Me.GForfallsdato.Width = 0.8125!
        '
        'Label9
        '
        Me.Label9.Height = 0.1875!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 0.0625!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "ddo-char-set: 0"
        Me.Label9.Text = "Fakturadato:"
        Me.Label9.Top = 1.4375!
        Me.Label9.Visible = False
        Me.Label9.Width = 1.111111!
        '
        'Label10
        '
        Me.Label10.Height = 0.1875!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.0625!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "ddo-char-set: 0"
        Me.Label10.Text = "Fakturanr.:"
        Me.Label10.Top = 1.625!
        Me.Label10.Visible = False
        Me.Label10.Width = 1.111111!
        '
        'Label11
        '
        Me.Label11.Height = 0.1875!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 0.0625!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "ddo-char-set: 0"
        Me.Label11.Text = "Forfallsdato:"
        Me.Label11.Top = 1.8125!
        Me.Label11.Visible = False
        Me.Label11.Width = 1.111111!
        '
        'Label12
        '
        Me.Label12.Height = 0.1875!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 0.0625!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "ddo-char-set: 0"
        Me.Label12.Text = "Pasientnr.:"
        Me.Label12.Top = 2.0!
        Me.Label12.Visible = False
        Me.Label12.Width = 1.111111!
        '
        'gFakturaDato
        '
        Me.gFakturaDato.Height = 0.1875!
        Me.gFakturaDato.HyperLink = Nothing
        Me.gFakturaDato.Left = 1.1875!
        Me.gFakturaDato.Name = "gFakturaDato"
        Me.gFakturaDato.Style = "ddo-char-set: 0"
        Me.gFakturaDato.Text = Nothing
        Me.gFakturaDato.Top = 1.447917!
        Me.gFakturaDato.Width = 0.8125!
        '
        'gFakturanr
        '
        Me.gFakturanr.Height = 0.1875!
        Me.gFakturanr.HyperLink = Nothing
        Me.gFakturanr.Left = 1.1875!
        Me.gFakturanr.Name = "gFakturanr"
        Me.gFakturanr.Style = "ddo-char-set: 0"
        Me.gFakturanr.Text = Nothing
        Me.gFakturanr.Top = 1.635417!
        Me.gFakturanr.Width = 0.8125!
        '
        'gForfall
        '
        Me.gForfall.Height = 0.1875!
        Me.gForfall.HyperLink = Nothing
        Me.gForfall.Left = 1.1875!
        Me.gForfall.Name = "gForfall"
        Me.gForfall.Style = "ddo-char-set: 0"
        Me.gForfall.Text = Nothing
        Me.gForfall.Top = 1.822917!
        Me.gForfall.Width = 0.8125!
        '
        'gPasientnr
        '
        Me.gPasientnr.Height = 0.1875!
        Me.gPasientnr.HyperLink = Nothing
        Me.gPasientnr.Left = 1.1875!
        Me.gPasientnr.Name = "gPasientnr"
        Me.gPasientnr.Style = "ddo-char-set: 0"
        Me.gPasientnr.Text = Nothing
        Me.gPasientnr.Top = 2.010417!
        Me.gPasientnr.Width = 0.8125!
        '
        'G4
        '
        Me.G4.Height = 0.1875!
        Me.G4.HyperLink = Nothing
        Me.G4.Left = 4.0!
        Me.G4.MultiLine = False
        Me.G4.Name = "G4"
        Me.G4.Style = "ddo-char-set: 0"
        Me.G4.Text = Nothing
        Me.G4.Top = 3.0945!
        Me.G4.Width = 3.0625!
        '
        'mKonto
        '
        Me.mKonto.Height = 0.1875!
        Me.mKonto.HyperLink = Nothing
        Me.mKonto.Left = 0.0625!
        Me.mKonto.Name = "mKonto"
        Me.mKonto.Style = "ddo-char-set: 0"
        Me.mKonto.Text = Nothing
        Me.mKonto.Top = 0.75!
        Me.mKonto.Width = 1.125!
        '
        'txtGuardian
        '
        Me.txtGuardian.Height = 0.2!
        Me.txtGuardian.HyperLink = Nothing
        Me.txtGuardian.Left = 0.062!
        Me.txtGuardian.MultiLine = False
        Me.txtGuardian.Name = "txtGuardian"
        Me.txtGuardian.Style = "ddo-char-set: 0"
        Me.txtGuardian.Text = Nothing
        Me.txtGuardian.Top = 2.5195!
        Me.txtGuardian.Width = 3.520833!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.Visible = False
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblSInfo, Me.lblSAmount, Me.lblSVat, Me.lblSTotal, Me.DTotal, Me.Label8, Me.NTH, Me.Tekst, Me.DRef, Me.Label16, Me.DPas, Me.Label18, Me.Line2, Me.lblVat15, Me.lblAmount15, Me.lblInfo15, Me.lblVat25, Me.lblAmount25, Me.lblInfo25, Me.lblInfo0, Me.lblAmount0, Me.lblVat0, Me.lblHVat, Me.lblHAmount, Me.lblHInfo, Me.lblHTotal, Me.lblTotal15, Me.lblTotal25, Me.lblTotal0, Me.lnH, Me.lnS, Me.lblVatInfoText})
        Me.GroupFooter1.Height = 1.861583!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblSInfo
        '
        Me.lblSInfo.Height = 0.188!
        Me.lblSInfo.HyperLink = Nothing
        Me.lblSInfo.Left = 0.125!
        Me.lblSInfo.Name = "lblSInfo"
        Me.lblSInfo.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblSInfo.Text = "Sum"
        Me.lblSInfo.Top = 0.875!
        Me.lblSInfo.Width = 0.5!
        '
        'lblSAmount
        '
        Me.lblSAmount.Height = 0.1875!
        Me.lblSAmount.HyperLink = Nothing
        Me.lblSAmount.Left = 0.675!
        Me.lblSAmount.Name = "lblSAmount"
        Me.lblSAmount.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblSAmount.Text = ""
        Me.lblSAmount.Top = 0.875!
        Me.lblSAmount.Width = 0.675!
        '
        'lblSVat
        '
        Me.lblSVat.Height = 0.1875!
        Me.lblSVat.HyperLink = Nothing
        Me.lblSVat.Left = 1.415!
        Me.lblSVat.Name = "lblSVat"
        Me.lblSVat.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblSVat.Text = ""
        Me.lblSVat.Top = 0.8750001!
        Me.lblSVat.Width = 0.625!
        '
        'lblSTotal
        '
        Me.lblSTotal.Height = 0.1875!
        Me.lblSTotal.HyperLink = Nothing
        Me.lblSTotal.Left = 2.115!
        Me.lblSTotal.Name = "lblSTotal"
        Me.lblSTotal.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblSTotal.Text = ""
        Me.lblSTotal.Top = 0.874!
        Me.lblSTotal.Width = 0.812!
        '
        'DTotal
        '
        Me.DTotal.Height = 0.1875!
        Me.DTotal.HyperLink = Nothing
        Me.DTotal.Left = 6.333333!
        Me.DTotal.Name = "DTotal"
        Me.DTotal.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.DTotal.Text = Nothing
        Me.DTotal.Top = 0.125!
        Me.DTotal.Width = 0.7291667!
        '
        'Label8
        '
        Me.Label8.Height = 0.1875!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 5.729167!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.Label8.Text = "Totalt kr."
        Me.Label8.Top = 0.125!
        Me.Label8.Width = 0.625!
        '
        'NTH
        '
        Me.NTH.Height = 0.1875!
        Me.NTH.Left = 0.125!
        Me.NTH.Name = "NTH"
        Me.NTH.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.NTH.Text = Nothing
        Me.NTH.Top = 1.167!
        Me.NTH.Width = 5.375!
        '
        'Tekst
        '
        Me.Tekst.Height = 0.1875!
        Me.Tekst.Left = 0.125!
        Me.Tekst.Name = "Tekst"
        Me.Tekst.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Tekst.Text = Nothing
        Me.Tekst.Top = 1.48!
        Me.Tekst.Width = 5.375!
        '
        'DRef
        '
        Me.DRef.Height = 0.1875!
        Me.DRef.HyperLink = Nothing
        Me.DRef.Left = 6.333333!
        Me.DRef.Name = "DRef"
        Me.DRef.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.DRef.Text = Nothing
        Me.DRef.Top = 1.167!
        Me.DRef.Visible = False
        Me.DRef.Width = 0.7291667!
        '
        'Label16
        '
        Me.Label16.Height = 0.1875!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 5.729167!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.Label16.Text = "Ref. kr."
        Me.Label16.Top = 1.167!
        Me.Label16.Visible = False
        Me.Label16.Width = 0.625!
        '
        'DPas
        '
        Me.DPas.Height = 0.1875!
        Me.DPas.HyperLink = Nothing
        Me.DPas.Left = 6.311333!
        Me.DPas.Name = "DPas"
        Me.DPas.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.DPas.Text = Nothing
        Me.DPas.Top = 1.4795!
        Me.DPas.Visible = False
        Me.DPas.Width = 0.7291667!
        '
        'Label18
        '
        Me.Label18.Height = 0.1875!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 5.707167!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.Label18.Text = "Pas. kr."
        Me.Label18.Top = 1.4795!
        Me.Label18.Visible = False
        Me.Label18.Width = 0.625!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 5.75!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0625!
        Me.Line2.Width = 1.3125!
        Me.Line2.X1 = 5.75!
        Me.Line2.X2 = 7.0625!
        Me.Line2.Y1 = 0.0625!
        Me.Line2.Y2 = 0.0625!
        '
        'C7
        '
        Me.C7.Height = 0.1875!
        Me.C7.HyperLink = Nothing
        Me.C7.Left = 1.0!
        Me.C7.MultiLine = False
        Me.C7.Name = "C7"
        Me.C7.Style = "ddo-char-set: 0"
        Me.C7.Text = Nothing
        Me.C7.Top = 1.187!
        Me.C7.Width = 3.9375!
        '
        'lblVat15
        '
        Me.lblVat15.Height = 0.1875!
        Me.lblVat15.HyperLink = Nothing
        Me.lblVat15.Left = 1.415!
        Me.lblVat15.Name = "lblVat15"
        Me.lblVat15.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblVat15.Text = ""
        Me.lblVat15.Top = 0.312!
        Me.lblVat15.Width = 0.625!
        '
        'lblAmount15
        '
        Me.lblAmount15.Height = 0.1875!
        Me.lblAmount15.HyperLink = Nothing
        Me.lblAmount15.Left = 0.675!
        Me.lblAmount15.Name = "lblAmount15"
        Me.lblAmount15.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblAmount15.Text = ""
        Me.lblAmount15.Top = 0.312!
        Me.lblAmount15.Width = 0.675!
        '
        'lblInfo15
        '
        Me.lblInfo15.Height = 0.188!
        Me.lblInfo15.HyperLink = Nothing
        Me.lblInfo15.Left = 0.125!
        Me.lblInfo15.Name = "lblInfo15"
        Me.lblInfo15.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblInfo15.Text = "15%"
        Me.lblInfo15.Top = 0.312!
        Me.lblInfo15.Width = 0.5!
        '
        'lblVat25
        '
        Me.lblVat25.Height = 0.1875!
        Me.lblVat25.HyperLink = Nothing
        Me.lblVat25.Left = 1.415!
        Me.lblVat25.Name = "lblVat25"
        Me.lblVat25.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblVat25.Text = ""
        Me.lblVat25.Top = 0.499!
        Me.lblVat25.Width = 0.625!
        '
        'lblAmount25
        '
        Me.lblAmount25.Height = 0.1875!
        Me.lblAmount25.HyperLink = Nothing
        Me.lblAmount25.Left = 0.675!
        Me.lblAmount25.Name = "lblAmount25"
        Me.lblAmount25.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblAmount25.Text = ""
        Me.lblAmount25.Top = 0.499!
        Me.lblAmount25.Width = 0.675!
        '
        'lblInfo25
        '
        Me.lblInfo25.Height = 0.188!
        Me.lblInfo25.HyperLink = Nothing
        Me.lblInfo25.Left = 0.125!
        Me.lblInfo25.Name = "lblInfo25"
        Me.lblInfo25.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblInfo25.Text = "25%"
        Me.lblInfo25.Top = 0.499!
        Me.lblInfo25.Width = 0.5!
        '
        'lblInfo0
        '
        Me.lblInfo0.Height = 0.188!
        Me.lblInfo0.HyperLink = Nothing
        Me.lblInfo0.Left = 0.125!
        Me.lblInfo0.Name = "lblInfo0"
        Me.lblInfo0.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblInfo0.Text = "*Unntatt"
        Me.lblInfo0.Top = 0.686!
        Me.lblInfo0.Width = 0.5!
        '
        'lblAmount0
        '
        Me.lblAmount0.Height = 0.1875!
        Me.lblAmount0.HyperLink = Nothing
        Me.lblAmount0.Left = 0.675!
        Me.lblAmount0.Name = "lblAmount0"
        Me.lblAmount0.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblAmount0.Text = ""
        Me.lblAmount0.Top = 0.686!
        Me.lblAmount0.Width = 0.675!
        '
        'lblVat0
        '
        Me.lblVat0.Height = 0.1875!
        Me.lblVat0.HyperLink = Nothing
        Me.lblVat0.Left = 1.415!
        Me.lblVat0.Name = "lblVat0"
        Me.lblVat0.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblVat0.Text = ""
        Me.lblVat0.Top = 0.686!
        Me.lblVat0.Width = 0.625!
        '
        'lblHVat
        '
        Me.lblHVat.Height = 0.1875!
        Me.lblHVat.HyperLink = Nothing
        Me.lblHVat.Left = 1.415!
        Me.lblHVat.Name = "lblHVat"
        Me.lblHVat.Style = "font-size: 8.5pt; text-align: left; ddo-char-set: 0"
        Me.lblHVat.Text = "Mva beløp"
        Me.lblHVat.Top = 0.125!
        Me.lblHVat.Width = 0.625!
        '
        'lblHAmount
        '
        Me.lblHAmount.Height = 0.1875!
        Me.lblHAmount.HyperLink = Nothing
        Me.lblHAmount.Left = 0.675!
        Me.lblHAmount.Name = "lblHAmount"
        Me.lblHAmount.Style = "font-size: 8.5pt; text-align: left; ddo-char-set: 0"
        Me.lblHAmount.Text = "Grunnlag"
        Me.lblHAmount.Top = 0.125!
        Me.lblHAmount.Width = 0.675!
        '
        'lblHInfo
        '
        Me.lblHInfo.Height = 0.188!
        Me.lblHInfo.HyperLink = Nothing
        Me.lblHInfo.Left = 0.125!
        Me.lblHInfo.Name = "lblHInfo"
        Me.lblHInfo.Style = "font-size: 8.5pt; text-align: left; ddo-char-set: 0"
        Me.lblHInfo.Text = "Mva %"
        Me.lblHInfo.Top = 0.125!
        Me.lblHInfo.Width = 0.5!
        '
        'lblHTotal
        '
        Me.lblHTotal.Height = 0.1875!
        Me.lblHTotal.HyperLink = Nothing
        Me.lblHTotal.Left = 2.115!
        Me.lblHTotal.Name = "lblHTotal"
        Me.lblHTotal.Style = "font-size: 8.5pt; text-align: left; ddo-char-set: 0"
        Me.lblHTotal.Text = "Totalt inkl. mva"
        Me.lblHTotal.Top = 0.124!
        Me.lblHTotal.Width = 0.812!
        '
        'lblTotal15
        '
        Me.lblTotal15.Height = 0.1875!
        Me.lblTotal15.HyperLink = Nothing
        Me.lblTotal15.Left = 2.115!
        Me.lblTotal15.Name = "lblTotal15"
        Me.lblTotal15.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblTotal15.Text = ""
        Me.lblTotal15.Top = 0.311!
        Me.lblTotal15.Width = 0.812!
        '
        'lblTotal25
        '
        Me.lblTotal25.Height = 0.1875!
        Me.lblTotal25.HyperLink = Nothing
        Me.lblTotal25.Left = 2.115!
        Me.lblTotal25.Name = "lblTotal25"
        Me.lblTotal25.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblTotal25.Text = ""
        Me.lblTotal25.Top = 0.498!
        Me.lblTotal25.Width = 0.812!
        '
        'lblTotal0
        '
        Me.lblTotal0.Height = 0.1875!
        Me.lblTotal0.HyperLink = Nothing
        Me.lblTotal0.Left = 2.115!
        Me.lblTotal0.Name = "lblTotal0"
        Me.lblTotal0.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.lblTotal0.Text = ""
        Me.lblTotal0.Top = 0.6850001!
        Me.lblTotal0.Width = 0.812!
        '
        'lnH
        '
        Me.lnH.Height = 0.001000017!
        Me.lnH.Left = 0.125!
        Me.lnH.LineWeight = 1.0!
        Me.lnH.Name = "lnH"
        Me.lnH.Top = 0.311!
        Me.lnH.Width = 2.802!
        Me.lnH.X1 = 0.125!
        Me.lnH.X2 = 2.927!
        Me.lnH.Y1 = 0.311!
        Me.lnH.Y2 = 0.312!
        '
        'lnS
        '
        Me.lnS.Height = 0.001000047!
        Me.lnS.Left = 0.125!
        Me.lnS.LineWeight = 1.0!
        Me.lnS.Name = "lnS"
        Me.lnS.Top = 0.872!
        Me.lnS.Width = 2.802999!
        Me.lnS.X1 = 0.125!
        Me.lnS.X2 = 2.927999!
        Me.lnS.Y1 = 0.872!
        Me.lnS.Y2 = 0.873!
        '
        'lblVatInfoText
        '
        Me.lblVatInfoText.Height = 0.372!
        Me.lblVatInfoText.HyperLink = Nothing
        Me.lblVatInfoText.Left = 3.312!
        Me.lblVatInfoText.Name = "lblVatInfoText"
        Me.lblVatInfoText.Style = "font-size: 8.5pt; text-align: left; ddo-char-set: 0"
        Me.lblVatInfoText.Text = "* Denne mva.spes. må ses i sammenheng med mva. per fakturalinje som fremgår av u" & _
            "nderfakturaen til de respektive pasientene over.  "
        Me.lblVatInfoText.Top = 0.5!
        Me.lblVatInfoText.Visible = False
        Me.lblVatInfoText.Width = 3.75!
        '
        'rptFaktura
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0!
        Me.PageSettings.Margins.Left = 0.1968504!
        Me.PageSettings.Margins.Right = 0.1574803!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.1!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTann, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DFlate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTakst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dbesk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVatRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNettoPrice, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOCRHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOCRHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAccountNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gOre2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOCR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmountModulus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.G2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.G3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GAdr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GAdr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GSted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GForfallsdato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gFakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gFakturanr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gForfall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.G4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGuardian, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSVat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DPas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVat15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfo15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVat25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfo25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfo0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVat0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHVat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotal15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotal25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotal0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVatInfoText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
