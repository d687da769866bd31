Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class rptNAV080704_2019DInfo
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    '''<summary>
    ''' Clean up any resources being used.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    '<-- Note: The following procedure is required by the ActiveReports Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNAV080704_2019DInfo))
        Dim OleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Label10, Me.Label3, Me.Label2, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.Label18, Me.Label19, Me.Label20, Me.Label21, Me.Label22, Me.Label23, Me.Label24})
        Me.Detail.Height = 9.8925!
        Me.Detail.Name = "Detail"
        '
        'Label1
        '
        Me.Label1.ClassName = "Mini"
        Me.Label1.Height = 0.1709992!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.78!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-family: Arial; font-size: 9pt; ddo-char-set: 0"
        Me.Label1.Text = "NAV 08-07.04 Bokmål Fastsatt 6.88 Endret 0.2019"
        Me.Label1.Top = 9.7!
        Me.Label1.Width = 3.62!
        '
        'Label10
        '
        Me.Label10.Height = 0.2049999!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.78!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label10.Text = "13.2"
        Me.Label10.Top = 0.2360001!
        Me.Label10.Width = 0.322!
        '
        'Label3
        '
        Me.Label3.Height = 0.2361111!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.78!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label3.Text = "Om utfylling av egenerklæring"
        Me.Label3.Top = 0!
        Me.Label3.Width = 4.177001!
        '
        'Label2
        '
        Me.Label2.Height = 0.3820001!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.78!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label2.Text = "         Oppgi første fraværsdag, enten den dagen sykmeldingen gjel" & _
            "der fra eller fra første dag forut hvor det er benyttet egenmelding."
        Me.Label2.Top = 0.2360001!
        Me.Label2.Width = 5.884!
        '
        'Label4
        '
        Me.Label4.Height = 0.3820001!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.78!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label4.Text = "         Dersom du er sykmeldt fra flere arbeidsforhold, må det skrive" & _
            "s ut en sykmelding og leveres en sykepengesøknad for hvert arbeidsforhold."
        Me.Label4.Top = 0.6300005!
        Me.Label4.Width = 5.884!
        '
        'Label5
        '
        Me.Label5.Height = 0.2049999!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.78!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label5.Text = "13.5"
        Me.Label5.Top = 0.6240007!
        Me.Label5.Width = 0.3220001!
        '
        'Label6
        '
        Me.Label6.Height = 0.2361111!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 0.78!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label6.Text = "Hvem skal søknaden sendes til"
        Me.Label6.Top = 1.041001!
        Me.Label6.Width = 4.177001!
        '
        'Label7
        '
        Me.Label7.Height = 0.3820001!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 0.78!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label7.Text = "Betaler arbeidsgiveren din lønn under sykdom, skal du sende søknaden dit. Hvis i" & _
            "kke,            skal du sende søknaden til NAV Arbeid og ytelser i ditt fy" & _
            "lke (se nav.no/sykmeldt for adresse)."
        Me.Label7.Top = 1.287001!
        Me.Label7.Width = 5.884!
        '
        'Label8
        '
        Me.Label8.Height = 0.2050003!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.78!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label8.Text = "Søknad om sykepenger må som hovedregel fremsettes innen tre måneder."
        Me.Label8.Top = 1.947001!
        Me.Label8.Width = 5.884!
        '
        'Label9
        '
        Me.Label9.Height = 0.2361111!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 0.78!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label9.Text = "Frist for å søke"
        Me.Label9.Top = 1.711001!
        Me.Label9.Width = 4.177001!
        '
        'Label11
        '
        Me.Label11.Height = 0.2361111!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 0.78!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label11.Text = "Om sykmelding – Rettigheter og plikter"
        Me.Label11.Top = 2.194001!
        Me.Label11.Width = 4.177001!
        '
        'Label12
        '
        Me.Label12.Height = 0.5279999!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 0.78!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label12.Text = resources.GetString("Label12.Text")
        Me.Label12.Top = 2.440001!
        Me.Label12.Width = 5.884!
        '
        'Label13
        '
        Me.Label13.Height = 0.382!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 0.78!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label13.Text = "Arbeidsgiver har plikt til å tilrettelegge arbeidet så langt det er mulig, og du " & _
            "har plikt til å bidra til å finne løsninger som hindrer unødig sykefravær."
        Me.Label13.Top = 2.970001!
        Me.Label13.Width = 5.884!
        '
        'Label14
        '
        Me.Label14.Height = 0.205!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.78!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label14.Text = "Noen oppfølgingspunkter er lovfestede:"
        Me.Label14.Top = 3.353997!
        Me.Label14.Width = 5.884!
        '
        'Label15
        '
        Me.Label15.Height = 1.0695!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 0.9100001!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label15.Text = resources.GetString("Label15.Text")
        Me.Label15.Top = 3.621992!
        Me.Label15.Width = 5.764!
        '
        'Label16
        '
        Me.Label16.Height = 1.0695!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 1.37!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label16.Text = "4 ukers sykmelding " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "7 ukers sykmelding" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "8 ukers sykmelding " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "6 " & _
            "måneders sykmelding"
        Me.Label16.Top = 3.622991!
        Me.Label16.Width = 1.78!
        '
        'Label17
        '
        Me.Label17.Height = 0.385!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.78!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label17.Text = "Hvis du er sykmeldt uten å ha tilknytning til en arbeidsgiver, er det NAV-kontore" & _
            "t som skal gi veiledning og oppfølging."
        Me.Label17.Top = 4.694983!
        Me.Label17.Width = 5.884001!
        '
        'Label18
        '
        Me.Label18.Height = 0.19!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 0.78!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label18.Text = "Vær også klar over at"
        Me.Label18.Top = 5.123983!
        Me.Label18.Width = 5.884!
        '
        'Label19
        '
        Me.Label19.Height = 0.7050004!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.9100001!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label19.Text = resources.GetString("Label19.Text")
        Me.Label19.Top = 5.311983!
        Me.Label19.Width = 5.764!
        '
        'Label20
        '
        Me.Label20.Height = 0.19!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 0.78!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label20.Text = "Du kan miste retten til sykepenger"
        Me.Label20.Top = 6.078983!
        Me.Label20.Width = 5.884!
        '
        'Label21
        '
        Me.Label21.Height = 1.0695!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 0.9100001!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label21.Text = resources.GetString("Label21.Text")
        Me.Label21.Top = 6.263983!
        Me.Label21.Width = 5.764!
        '
        'Label22
        '
        Me.Label22.Height = 0.19!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.78!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label22.Text = "Klage"
        Me.Label22.Top = 7.396983!
        Me.Label22.Width = 5.884!
        '
        'Label23
        '
        Me.Label23.Height = 0.385!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 0.78!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label23.Text = "Hvis du ønsker å klage på vedtak om sykepenger, må dette skje innen seks uker ett" & _
            "er at du mottok vedtaket (avslaget). Klagen sendes til NAV."
        Me.Label23.Top = 7.582983!
        Me.Label23.Width = 5.884001!
        '
        'Label24
        '
        Me.Label24.Height = 0.205!
        Me.Label24.HyperLink = Nothing
        Me.Label24.Left = 0.78!
        Me.Label24.Name = "Label24"
        Me.Label24.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label24.Text = "For mer informasjon se nav.no/sykemeldt, eller ta kontakt med NAV."
        Me.Label24.Top = 8.174983!
        Me.Label24.Width = 5.884!
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.8!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0!
        Me.PageFooter.Name = "PageFooter"
        '
        'rptNAV080704_2019DInfo
        '
        Me.MasterReport = False
        OleDBDataSource1.ConnectionString = Nothing
        OleDBDataSource1.SQL = Nothing
        Me.DataSource = OleDBDataSource1
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0!
        Me.PageSettings.Margins.Left = 0!
        Me.PageSettings.Margins.Right = 0!
        Me.PageSettings.Margins.Top = 0!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.266666!
        Me.PrintWidth = 8.0!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fo" & _
                    "nt-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bol" & _
                    "d; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fo" & _
                    "nt-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: inherit; fo" & _
                    "nt-size: 8pt; font-size-adjust: inherit; font-stretch: inherit", "Mini", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial Narrow; font-style: inherit; font-variant: inherit; font-weight: inhe" & _
                    "rit; font-size-adjust: inherit; font-stretch: inherit", "Mini Narrow", "Normal"))
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents Label15 As DataDynamics.ActiveReports.Label
    Private WithEvents Label16 As DataDynamics.ActiveReports.Label
    Private WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label20 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents Label23 As DataDynamics.ActiveReports.Label
    Private WithEvents Label24 As DataDynamics.ActiveReports.Label
End Class
