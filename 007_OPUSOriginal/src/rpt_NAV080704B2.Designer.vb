Imports OPUS.Original
Namespace Global.OPUS.Original
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class rpt_NAV080704B2
    Inherits DataDynamics.ActiveReports.ActiveReport

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rpt_NAV080704B2))
        Dim OleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.Shape2 = New DataDynamics.ActiveReports.Shape
        Me.Shape1 = New DataDynamics.ActiveReports.Shape
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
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
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label69 = New DataDynamics.ActiveReports.Label
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape3, Me.Shape2, Me.Shape1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.Label18, Me.Label19, Me.Label20, Me.Label21, Me.Label6, Me.Label1, Me.Label7, Me.Label69})
        Me.Detail.Height = 11.406!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Shape3
        '
        Me.Shape3.Height = 1.804972!
        Me.Shape3.Left = 0.6!
        Me.Shape3.Name = "Shape3"
        Me.Shape3.RoundingRadius = 9.999999!
        Me.Shape3.Top = 9.317028!
        Me.Shape3.Width = 7.165278!
        '
        'Shape2
        '
        Me.Shape2.Height = 1.180472!
        Me.Shape2.Left = 0.6225278!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 7.863528!
        Me.Shape2.Width = 7.165278!
        '
        'Shape1
        '
        Me.Shape1.Height = 2.166472!
        Me.Shape1.Left = 0.6!
        Me.Shape1.Name = "Shape1"
        Me.Shape1.RoundingRadius = 9.999999!
        Me.Shape1.Top = 4.079!
        Me.Shape1.Width = 7.165278!
        '
        'Label2
        '
        Me.Label2.Height = 0.2361111!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.583!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 12pt; font-weight: bold; ddo-char-set: 1"
        Me.Label2.Text = "Orientering om sykmelding"
        Me.Label2.Top = 0.208!
        Me.Label2.Width = 2.440972!
        '
        'Label3
        '
        Me.Label3.Height = 0.7875!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.583!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label3.Text = resources.GetString("Label3.Text")
        Me.Label3.Top = 0.4441111!
        Me.Label3.Width = 7.204861!
        '
        'Label4
        '
        Me.Label4.Height = 1.265!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.583!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label4.Text = resources.GetString("Label4.Text")
        Me.Label4.Top = 1.421!
        Me.Label4.Width = 7.204861!
        '
        'Label5
        '
        Me.Label5.Height = 0.6298611!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 0.583!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label5.Text = resources.GetString("Label5.Text")
        Me.Label5.Top = 2.842!
        Me.Label5.Width = 7.204861!
        '
        'Label8
        '
        Me.Label8.Height = 0.2361111!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.6!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label8.Text = "NAV kan bidra med veiledning og ulike virkemidler ved behov."
        Me.Label8.Top = 3.78!
        Me.Label8.Width = 7.204861!
        '
        'Label9
        '
        Me.Label9.Height = 0.2368056!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 0.6784722!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label9.Text = "Noen oppfølgingspunkter er lovfestede:"
        Me.Label9.Top = 4.157473!
        Me.Label9.Width = 7.008333!
        '
        'Label10
        '
        Me.Label10.Height = 0.3931941!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 0.6784722!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label10.Text = "• Innen 4 ukers sykmelding: Oppfølgingsplan skal være utarbeidet av arbeidsgiver " & _
            "og deg, og kopi av denne skal sendes til sykemelder."
        Me.Label10.Top = 4.394279!
        Me.Label10.Width = 7.008333!
        '
        'Label11
        '
        Me.Label11.Height = 0.39375!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 0.678!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label11.Text = "• Innen 7 ukers sykmelding: arbeidsgiver skal ha innkalt deg til dialogmøte og ska" & _
            "l sende tilbakemelding om dialogmøte og oppfølgingsplanen til NAV."
        Me.Label11.Top = 4.787472!
        Me.Label11.Width = 7.008333!
        '
        'Label12
        '
        Me.Label12.Height = 0.39375!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 0.678!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label12.Text = "• Ved 8 ukers sykmelding: Etter dette må du være i aktivitet tilknyttet arbeidsgive" & _
            "r, hvis det ikke kan dokumenteres at helsen eller arbeidssitusjonen gjør det mu" & _
            "lig."
        Me.Label12.Top = 5.181472!
        Me.Label12.Width = 7.008333!
        '
        'Label13
        '
        Me.Label13.Height = 0.2361111!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 0.678!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label13.Text = "• Innen 6 måneders sykmelding: NAV innkaller til dialogmøte."
        Me.Label13.Top = 5.575472!
        Me.Label13.Width = 7.008333!
        '
        'Label14
        '
        Me.Label14.Height = 0.2361111!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.583!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label14.Text = "Du kan lese mer om dette på nav.no/raskeretilbake.no og arbeidstilsynet.no."
        Me.Label14.Top = 6.63!
        Me.Label14.Width = 7.204861!
        '
        'Label15
        '
        Me.Label15.Height = 0.39375!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 0.6!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label15.Text = "Hvis du er sykmeldt uten å ha tilknytning til en arbeidsgiver, er det NAV-kontoret " & _
            "som skal gi veiledning og oppfølging."
        Me.Label15.Top = 7.105!
        Me.Label15.Width = 7.204861!
        '
        'Label16
        '
        Me.Label16.Height = 0.2361111!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 0.701!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-family: Microsoft Sans Serif; font-size: 12pt; font-weight: bold; ddo-char-s" & _
            "et: 0"
        Me.Label16.Text = "Vær også klar over at"
        Me.Label16.Top = 7.942!
        Me.Label16.Width = 7.008333!
        '
        'Label17
        '
        Me.Label17.Height = 0.39375!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.701!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-family: Microsoft Sans Serif; font-size: 12pt; ddo-char-set: 0"
        Me.Label17.Text = "• rett til sykepenger forutsetter at du har inntektstap på grunn av egen sykdom. A" & _
            "rbeidsuførhet som skyldes sosiale eller økonomiske problemer, gir ikke rett til s" & _
            "ykepenger."
        Me.Label17.Top = 8.178111!
        Me.Label17.Width = 7.008333!
        '
        'Label18
        '
        Me.Label18.Height = 0.2181379!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 0.701!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-family: Microsoft Sans Serif; font-size: 12pt; ddo-char-set: 0"
        Me.Label18.Text = "• sykepenger utbetales i maksimum 52 uker, også hvis du er pågradert (delvis) syke" & _
            "melding."
        Me.Label18.Top = 8.571862!
        Me.Label18.Width = 7.008333!
        '
        'Label19
        '
        Me.Label19.Height = 0.39375!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.695!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-family: Microsoft Sans Serif; font-size: 12pt; ddo-char-set: 0"
        Me.Label19.Text = "• hvis du uten rimelig grunn nekter å opplyse om egen funksjonsevne eller nekter å" & _
            " ta imot tilbud om behandling og/eller tilrettelegging."
        Me.Label19.Top = 9.588028!
        Me.Label19.Width = 7.008333!
        '
        'Label20
        '
        Me.Label20.Height = 0.3840001!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 0.695!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-family: Microsoft Sans Serif; font-size: 12pt; ddo-char-set: 0"
        Me.Label20.Text = "• hvis du ikke medvirker til utarbeiding og gjennomføring av oppfølgingsplaner ell" & _
            "er ikke deltar i dialogmøter."
        Me.Label20.Top = 9.982027!
        Me.Label20.Width = 7.008333!
        '
        'Label21
        '
        Me.Label21.Height = 0.1972222!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 0.701!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-family: Microsoft Sans Serif; font-size: 12pt; ddo-char-set: 0"
        Me.Label21.Text = "• det gis bare feriepenger for de første 48 sykepengedagene i opptjeningsåret."
        Me.Label21.Top = 8.79!
        Me.Label21.Width = 7.008333!
        '
        'Label6
        '
        Me.Label6.Height = 0.2361111!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 0.678!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 12pt; ddo-char-set: 1"
        Me.Label6.Text = "• Etter 6 måneders sykmelding: NAV kan etter behov innkalle til et nytt dialogmøte" & _
            "."
        Me.Label6.Top = 5.874084!
        Me.Label6.Width = 7.008333!
        '
        'Label1
        '
        Me.Label1.Height = 0.2361111!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.695!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-family: Microsoft Sans Serif; font-size: 12pt; font-weight: bold; ddo-char-s" & _
            "et: 0"
        Me.Label1.Text = "Du kan miste retten til sykepenger"
        Me.Label1.Top = 9.352!
        Me.Label1.Width = 7.008333!
        '
        'Label7
        '
        Me.Label7.Height = 0.6204713!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 0.695!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-family: Microsoft Sans Serif; font-size: 12pt; ddo-char-set: 0"
        Me.Label7.Text = "• hvis du ikke er i aktivitet på arbeidsplassen etter 8 ukers sykemelding og dette" & _
            " ikke skyldes dokumenterte medisinske forhold eller dokumentasjon fra arbeidsgi" & _
            "ver på at tilrettelegging ikke er mulig"
        Me.Label7.Top = 10.42853!
        Me.Label7.Width = 7.008333!
        '
        'Label69
        '
        Me.Label69.Height = 0.1576389!
        Me.Label69.HyperLink = Nothing
        Me.Label69.Left = 0.6!
        Me.Label69.Name = "Label69"
        Me.Label69.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
        Me.Label69.Text = "NAV 08-07.04 Bokmål Fastsatt 6.88 Endret 07.2011 Bakside del B"
        Me.Label69.Top = 11.174!
        Me.Label69.Width = 3.812!
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0!
        Me.PageFooter.Name = "PageFooter"
        '
        'rpt_NAV080704B2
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
        Me.PageSettings.PaperWidth = 8.267716!
        Me.PrintWidth = 8.194!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: " & _
                    "inherit; font-variant: inherit; font-weight: bold; font-size: 16pt; font-size-a" & _
                    "djust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: " & _
                    "italic; font-variant: inherit; font-weight: bold; font-size: 14pt; font-size-ad" & _
                    "just: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: " & _
                    "inherit; font-weight: bold; font-size: 13pt; font-size-adjust: inherit; font-st" & _
                    "retch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label69, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Shape1 As DataDynamics.ActiveReports.Shape
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label13 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label14 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label15 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label16 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label17 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label18 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label19 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label20 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label21 As DataDynamics.ActiveReports.Label
    Friend WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Shape3 As DataDynamics.ActiveReports.Shape
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label69 As DataDynamics.ActiveReports.Label
End Class
End Namespace
