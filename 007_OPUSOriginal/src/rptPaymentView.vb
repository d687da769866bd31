Imports C1.Win.C1TrueDBGrid
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
''' <summary>
''' Report that mirrors a C1TrueDBGrid. Setting Grid builds one column of cells, headings and
''' optional footers for each visible grid column. FetchData then walks the grid's rows. Tables
''' wider than 11.8 inches are laid out as two halves printed side by side.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class rptPaymentView
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    ''' <summary>
    ''' Caption strip at the top of the page header. Grid moves it to the top-left, centres it, sets
    ''' its height to 0.2 and widens it to PrintWidth, or to 11.8 for split tables. The heading
    ''' cells are placed just below it.
    ''' </summary>
    Friend WithEvents lblPageHeader As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Holds the logo and the header labels. ReportStart shrinks its designer height of about 2.854
    ''' inches row by row when the lower labels are empty.
    ''' </summary>
    Public WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    ''' <summary>
    ''' Grid gives it one text box per visible grid column plus the column rules, and FetchData
    ''' refills the bound fields for each row.
    ''' </summary>
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' Its designer height is zero. Grid raises it and adds footer labels only when the grid shows
    ''' column footers; otherwise it receives rules only.
    ''' </summary>
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    ''' <summary>
    ''' Right-aligned bold title. Grid widens it so its right edge meets the table's right edge,
    ''' keeping its designer left edge of about 3.70.
    ''' </summary>
    Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' P1–P4 form a left-hand column of labels, 3.11 inches wide, stacked from 1.85 inches down.
    ''' Grid never moves or resizes them, whatever the table width.
    ''' </summary>
    Public P1 As DataDynamics.ActiveReports.Label = Nothing
    Public P2 As DataDynamics.ActiveReports.Label = Nothing
    Public P3 As DataDynamics.ActiveReports.Label = Nothing
    Public P4 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Picture at the top-left corner, scaled with Zoom so the image keeps its proportions inside
    ''' 0.75 by 0.95 inches.
    ''' </summary>
    Public Logo As DataDynamics.ActiveReports.Picture = Nothing
    ''' <summary>
    ''' C1–C8 and lblProvider form a column beside the logo, starting at 0.798 inches. Grid never
    ''' moves or resizes them.
    ''' </summary>
    Public C1 As DataDynamics.ActiveReports.Label = Nothing
    Public C2 As DataDynamics.ActiveReports.Label = Nothing
    Public C3 As DataDynamics.ActiveReports.Label = Nothing
    Public C4 As DataDynamics.ActiveReports.Label = Nothing
    Public C5 As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public C7 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' D1–D6 are right-aligned and stacked from 1.65 inches down. Grid moves each one so its right
    ''' edge meets PrintWidth, or 11.8 in split layout, keeping its designer width of about 2.91.
    ''' </summary>
    Public D1 As DataDynamics.ActiveReports.Label = Nothing
    Public D2 As DataDynamics.ActiveReports.Label = Nothing
    Public D3 As DataDynamics.ActiveReports.Label = Nothing
    Public D4 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' A1, A2 and txtProviders keep their designer left edge of about 3.54 inches. Grid stretches
    ''' their width instead, so they end at the table's right edge.
    ''' </summary>
    Public A1 As DataDynamics.ActiveReports.Label = Nothing
    Public A2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblProvider As DataDynamics.ActiveReports.Label = Nothing
    Public txtProviders As DataDynamics.ActiveReports.TextBox = Nothing
    Public D5 As DataDynamics.ActiveReports.Label = Nothing
    Public D6 As DataDynamics.ActiveReports.Label = Nothing
    Public C8 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Caller text here or in lblPageFooter2 keeps the page footer from collapsing. With
    ''' bShowPageNo set, PageFooter_Format overwrites both labels on every page.
    ''' </summary>
    Public lblPageFooter As DataDynamics.ActiveReports.Label = Nothing
    Public lblPageFooter2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblReportFooter As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Dotted signature line under lblSign, hidden by the designer. lineSign2 and lblSign2 form a
    ''' second pair lower in the report footer. All four are shown only through the write-only
    ''' properties below.
    ''' </summary>
    Private lineSign As DataDynamics.ActiveReports.Line = Nothing
    Private lblSign As DataDynamics.ActiveReports.Label = Nothing
    Private lineSign2 As DataDynamics.ActiveReports.Line = Nothing
    Private lblSign2 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Two full-width text lines under lblReportFooter. Grid never resizes them, and ReportStart's
    ''' footer collapse does not look at them.
    ''' </summary>
    Public txtReportFooter1 As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Heavy 2-point rule at the bottom of the page header, hidden by the designer. ReportStart
    ''' shows it only when bDontShowGrid suppresses all the other rules.
    ''' </summary>
    Private WithEvents arHeaderLine As DataDynamics.ActiveReports.Line
    Public txtReportFooter2 As DataDynamics.ActiveReports.TextBox = Nothing

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Public Sub New()
        MyBase.New()
        ' Zero means the table was not split. ReportStart tests rLeftLastColEnd > 0 to choose the
        ' two-half margins.
        rLeftLastColEnd = 0
        'This call is required by the ActiveReports Designer.
        InitializeComponent()

    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptPaymentView))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.P1 = New DataDynamics.ActiveReports.Label
        Me.P2 = New DataDynamics.ActiveReports.Label
        Me.P3 = New DataDynamics.ActiveReports.Label
        Me.P4 = New DataDynamics.ActiveReports.Label
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.C1 = New DataDynamics.ActiveReports.Label
        Me.C2 = New DataDynamics.ActiveReports.Label
        Me.C3 = New DataDynamics.ActiveReports.Label
        Me.C4 = New DataDynamics.ActiveReports.Label
        Me.C5 = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.C7 = New DataDynamics.ActiveReports.Label
        Me.D1 = New DataDynamics.ActiveReports.Label
        Me.D2 = New DataDynamics.ActiveReports.Label
        Me.D3 = New DataDynamics.ActiveReports.Label
        Me.D4 = New DataDynamics.ActiveReports.Label
        Me.A1 = New DataDynamics.ActiveReports.Label
        Me.A2 = New DataDynamics.ActiveReports.Label
        Me.lblProvider = New DataDynamics.ActiveReports.Label
        Me.txtProviders = New DataDynamics.ActiveReports.TextBox
        Me.D5 = New DataDynamics.ActiveReports.Label
        Me.D6 = New DataDynamics.ActiveReports.Label
        Me.C8 = New DataDynamics.ActiveReports.Label
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.lblReportFooter = New DataDynamics.ActiveReports.Label
        Me.lineSign = New DataDynamics.ActiveReports.Line
        Me.lblSign = New DataDynamics.ActiveReports.Label
        Me.lineSign2 = New DataDynamics.ActiveReports.Line
        Me.lblSign2 = New DataDynamics.ActiveReports.Label
        Me.txtReportFooter1 = New DataDynamics.ActiveReports.TextBox
        Me.txtReportFooter2 = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.arHeaderLine = New DataDynamics.ActiveReports.Line
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.lblPageFooter = New DataDynamics.ActiveReports.Label
        Me.lblPageFooter2 = New DataDynamics.ActiveReports.Label
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.lblPageHeader = New DataDynamics.ActiveReports.Label
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.A1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.A2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportFooter1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportFooter2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPageFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPageFooter2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPageHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Height = 0.1763889!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.CanGrow = False
        Me.ReportHeader.CanShrink = True
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.P1, Me.P2, Me.P3, Me.P4, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.C7, Me.D1, Me.D2, Me.D3, Me.D4, Me.A1, Me.A2, Me.lblProvider, Me.txtProviders, Me.D5, Me.D6, Me.C8})
        Me.ReportHeader.Height = 2.854167!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'lblHeader
        '
        Me.lblHeader.Border.BottomColor = System.Drawing.Color.Black
        Me.lblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.LeftColor = System.Drawing.Color.Black
        Me.lblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.RightColor = System.Drawing.Color.Black
        Me.lblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.TopColor = System.Drawing.Color.Black
        Me.lblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Height = 0.3152778!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 3.700695!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 14.5pt; "
        Me.lblHeader.Text = Nothing
        Me.lblHeader.Top = 0.0!
        Me.lblHeader.Width = 2.598611!
        '
        'P1
        '
        Me.P1.Border.BottomColor = System.Drawing.Color.Black
        Me.P1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Border.LeftColor = System.Drawing.Color.Black
        Me.P1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Border.RightColor = System.Drawing.Color.Black
        Me.P1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Border.TopColor = System.Drawing.Color.Black
        Me.P1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P1.Height = 0.1965278!
        Me.P1.HyperLink = Nothing
        Me.P1.Left = 0.0!
        Me.P1.Name = "P1"
        Me.P1.Style = "ddo-char-set: 0; "
        Me.P1.Text = Nothing
        Me.P1.Top = 1.850694!
        Me.P1.Width = 3.110417!
        '
        'P2
        '
        Me.P2.Border.BottomColor = System.Drawing.Color.Black
        Me.P2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Border.LeftColor = System.Drawing.Color.Black
        Me.P2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Border.RightColor = System.Drawing.Color.Black
        Me.P2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Border.TopColor = System.Drawing.Color.Black
        Me.P2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P2.Height = 0.1965278!
        Me.P2.HyperLink = Nothing
        Me.P2.Left = 0.0!
        Me.P2.Name = "P2"
        Me.P2.Style = "ddo-char-set: 0; "
        Me.P2.Text = Nothing
        Me.P2.Top = 2.047222!
        Me.P2.Width = 3.110417!
        '
        'P3
        '
        Me.P3.Border.BottomColor = System.Drawing.Color.Black
        Me.P3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Border.LeftColor = System.Drawing.Color.Black
        Me.P3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Border.RightColor = System.Drawing.Color.Black
        Me.P3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Border.TopColor = System.Drawing.Color.Black
        Me.P3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P3.Height = 0.1972222!
        Me.P3.HyperLink = Nothing
        Me.P3.Left = 0.0!
        Me.P3.Name = "P3"
        Me.P3.Style = "ddo-char-set: 0; "
        Me.P3.Text = Nothing
        Me.P3.Top = 2.24375!
        Me.P3.Width = 3.110417!
        '
        'P4
        '
        Me.P4.Border.BottomColor = System.Drawing.Color.Black
        Me.P4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Border.LeftColor = System.Drawing.Color.Black
        Me.P4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Border.RightColor = System.Drawing.Color.Black
        Me.P4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Border.TopColor = System.Drawing.Color.Black
        Me.P4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.P4.Height = 0.1965278!
        Me.P4.HyperLink = Nothing
        Me.P4.Left = 0.0!
        Me.P4.Name = "P4"
        Me.P4.Style = "ddo-char-set: 0; "
        Me.P4.Text = Nothing
        Me.P4.Top = 2.440972!
        Me.P4.Width = 3.110417!
        '
        'Logo
        '
        Me.Logo.Border.BottomColor = System.Drawing.Color.Black
        Me.Logo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.LeftColor = System.Drawing.Color.Black
        Me.Logo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.RightColor = System.Drawing.Color.Black
        Me.Logo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.TopColor = System.Drawing.Color.Black
        Me.Logo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Height = 0.9451389!
        Me.Logo.HyperLink = Nothing
        Me.Logo.Image = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.Left = 0.0!
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Name = "Logo"
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.Logo.Top = 0.0!
        Me.Logo.Width = 0.7479166!
        '
        'C1
        '
        Me.C1.Border.BottomColor = System.Drawing.Color.Black
        Me.C1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.LeftColor = System.Drawing.Color.Black
        Me.C1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.RightColor = System.Drawing.Color.Black
        Me.C1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.TopColor = System.Drawing.Color.Black
        Me.C1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Height = 0.1965278!
        Me.C1.HyperLink = Nothing
        Me.C1.Left = 0.7979167!
        Me.C1.Name = "C1"
        Me.C1.Style = "ddo-char-set: 0; "
        Me.C1.Text = Nothing
        Me.C1.Top = 0.02083333!
        Me.C1.Width = 2.5875!
        '
        'C2
        '
        Me.C2.Border.BottomColor = System.Drawing.Color.Black
        Me.C2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.LeftColor = System.Drawing.Color.Black
        Me.C2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.RightColor = System.Drawing.Color.Black
        Me.C2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.TopColor = System.Drawing.Color.Black
        Me.C2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Height = 0.1972222!
        Me.C2.HyperLink = Nothing
        Me.C2.Left = 0.7979167!
        Me.C2.Name = "C2"
        Me.C2.Style = "ddo-char-set: 0; "
        Me.C2.Text = Nothing
        Me.C2.Top = 0.2173611!
        Me.C2.Width = 2.559028!
        '
        'C3
        '
        Me.C3.Border.BottomColor = System.Drawing.Color.Black
        Me.C3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.LeftColor = System.Drawing.Color.Black
        Me.C3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.RightColor = System.Drawing.Color.Black
        Me.C3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.TopColor = System.Drawing.Color.Black
        Me.C3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Height = 0.1965278!
        Me.C3.HyperLink = Nothing
        Me.C3.Left = 0.7979167!
        Me.C3.Name = "C3"
        Me.C3.Style = "ddo-char-set: 0; "
        Me.C3.Text = Nothing
        Me.C3.Top = 0.4145834!
        Me.C3.Width = 2.559028!
        '
        'C4
        '
        Me.C4.Border.BottomColor = System.Drawing.Color.Black
        Me.C4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.LeftColor = System.Drawing.Color.Black
        Me.C4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.RightColor = System.Drawing.Color.Black
        Me.C4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.TopColor = System.Drawing.Color.Black
        Me.C4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Height = 0.1972222!
        Me.C4.HyperLink = Nothing
        Me.C4.Left = 0.7979167!
        Me.C4.Name = "C4"
        Me.C4.Style = "ddo-char-set: 0; "
        Me.C4.Text = Nothing
        Me.C4.Top = 0.6111112!
        Me.C4.Width = 2.559028!
        '
        'C5
        '
        Me.C5.Border.BottomColor = System.Drawing.Color.Black
        Me.C5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.LeftColor = System.Drawing.Color.Black
        Me.C5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.RightColor = System.Drawing.Color.Black
        Me.C5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.TopColor = System.Drawing.Color.Black
        Me.C5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Height = 0.1965278!
        Me.C5.HyperLink = Nothing
        Me.C5.Left = 0.7979167!
        Me.C5.Name = "C5"
        Me.C5.Style = "ddo-char-set: 0; "
        Me.C5.Text = Nothing
        Me.C5.Top = 0.8083334!
        Me.C5.Width = 2.559028!
        '
        'C6
        '
        Me.C6.Border.BottomColor = System.Drawing.Color.Black
        Me.C6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.LeftColor = System.Drawing.Color.Black
        Me.C6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.RightColor = System.Drawing.Color.Black
        Me.C6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.TopColor = System.Drawing.Color.Black
        Me.C6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Height = 0.1972222!
        Me.C6.HyperLink = Nothing
        Me.C6.Left = 0.7979167!
        Me.C6.Name = "C6"
        Me.C6.Style = "ddo-char-set: 0; "
        Me.C6.Text = Nothing
        Me.C6.Top = 1.015278!
        Me.C6.Width = 2.559028!
        '
        'C7
        '
        Me.C7.Border.BottomColor = System.Drawing.Color.Black
        Me.C7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.LeftColor = System.Drawing.Color.Black
        Me.C7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.RightColor = System.Drawing.Color.Black
        Me.C7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.TopColor = System.Drawing.Color.Black
        Me.C7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Height = 0.1965278!
        Me.C7.HyperLink = Nothing
        Me.C7.Left = 0.7979167!
        Me.C7.Name = "C7"
        Me.C7.Style = "ddo-char-set: 0; "
        Me.C7.Text = Nothing
        Me.C7.Top = 1.2125!
        Me.C7.Width = 2.559028!
        '
        'D1
        '
        Me.D1.Border.BottomColor = System.Drawing.Color.Black
        Me.D1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D1.Border.LeftColor = System.Drawing.Color.Black
        Me.D1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D1.Border.RightColor = System.Drawing.Color.Black
        Me.D1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D1.Border.TopColor = System.Drawing.Color.Black
        Me.D1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D1.Height = 0.1972222!
        Me.D1.HyperLink = Nothing
        Me.D1.Left = 3.386111!
        Me.D1.Name = "D1"
        Me.D1.Style = "ddo-char-set: 0; text-align: right; "
        Me.D1.Text = Nothing
        Me.D1.Top = 1.653472!
        Me.D1.Width = 2.913194!
        '
        'D2
        '
        Me.D2.Border.BottomColor = System.Drawing.Color.Black
        Me.D2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D2.Border.LeftColor = System.Drawing.Color.Black
        Me.D2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D2.Border.RightColor = System.Drawing.Color.Black
        Me.D2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D2.Border.TopColor = System.Drawing.Color.Black
        Me.D2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D2.Height = 0.1965278!
        Me.D2.HyperLink = Nothing
        Me.D2.Left = 3.386111!
        Me.D2.Name = "D2"
        Me.D2.Style = "ddo-char-set: 0; text-align: right; "
        Me.D2.Text = Nothing
        Me.D2.Top = 1.850694!
        Me.D2.Width = 2.913194!
        '
        'D3
        '
        Me.D3.Border.BottomColor = System.Drawing.Color.Black
        Me.D3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D3.Border.LeftColor = System.Drawing.Color.Black
        Me.D3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D3.Border.RightColor = System.Drawing.Color.Black
        Me.D3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D3.Border.TopColor = System.Drawing.Color.Black
        Me.D3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D3.Height = 0.1965278!
        Me.D3.HyperLink = Nothing
        Me.D3.Left = 3.386111!
        Me.D3.Name = "D3"
        Me.D3.Style = "ddo-char-set: 0; text-align: right; "
        Me.D3.Text = Nothing
        Me.D3.Top = 2.047222!
        Me.D3.Width = 2.913194!
        '
        'D4
        '
        Me.D4.Border.BottomColor = System.Drawing.Color.Black
        Me.D4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D4.Border.LeftColor = System.Drawing.Color.Black
        Me.D4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D4.Border.RightColor = System.Drawing.Color.Black
        Me.D4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D4.Border.TopColor = System.Drawing.Color.Black
        Me.D4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D4.Height = 0.1972222!
        Me.D4.HyperLink = Nothing
        Me.D4.Left = 3.386111!
        Me.D4.Name = "D4"
        Me.D4.Style = "ddo-char-set: 0; text-align: right; "
        Me.D4.Text = Nothing
        Me.D4.Top = 2.24375!
        Me.D4.Width = 2.913194!
        '
        'A1
        '
        Me.A1.Border.BottomColor = System.Drawing.Color.Black
        Me.A1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A1.Border.LeftColor = System.Drawing.Color.Black
        Me.A1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A1.Border.RightColor = System.Drawing.Color.Black
        Me.A1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A1.Border.TopColor = System.Drawing.Color.Black
        Me.A1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A1.Height = 0.1965278!
        Me.A1.HyperLink = Nothing
        Me.A1.Left = 3.543056!
        Me.A1.Name = "A1"
        Me.A1.Style = "ddo-char-set: 0; text-align: right; "
        Me.A1.Text = Nothing
        Me.A1.Top = 0.39375!
        Me.A1.Width = 2.75625!
        '
        'A2
        '
        Me.A2.Border.BottomColor = System.Drawing.Color.Black
        Me.A2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A2.Border.LeftColor = System.Drawing.Color.Black
        Me.A2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A2.Border.RightColor = System.Drawing.Color.Black
        Me.A2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A2.Border.TopColor = System.Drawing.Color.Black
        Me.A2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.A2.Height = 0.1972222!
        Me.A2.HyperLink = Nothing
        Me.A2.Left = 3.543056!
        Me.A2.Name = "A2"
        Me.A2.Style = "ddo-char-set: 0; text-align: right; "
        Me.A2.Text = Nothing
        Me.A2.Top = 0.5902778!
        Me.A2.Width = 2.75625!
        '
        'lblProvider
        '
        Me.lblProvider.Border.BottomColor = System.Drawing.Color.Black
        Me.lblProvider.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.LeftColor = System.Drawing.Color.Black
        Me.lblProvider.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.RightColor = System.Drawing.Color.Black
        Me.lblProvider.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Border.TopColor = System.Drawing.Color.Black
        Me.lblProvider.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblProvider.Height = 0.1965278!
        Me.lblProvider.HyperLink = Nothing
        Me.lblProvider.Left = 0.7979167!
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Style = "font-size: 8pt; "
        Me.lblProvider.Text = Nothing
        Me.lblProvider.Top = 1.60625!
        Me.lblProvider.Width = 2.559028!
        '
        'txtProviders
        '
        Me.txtProviders.Border.BottomColor = System.Drawing.Color.Black
        Me.txtProviders.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtProviders.Border.LeftColor = System.Drawing.Color.Black
        Me.txtProviders.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtProviders.Border.RightColor = System.Drawing.Color.Black
        Me.txtProviders.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtProviders.Border.TopColor = System.Drawing.Color.Black
        Me.txtProviders.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtProviders.Height = 0.8263889!
        Me.txtProviders.Left = 3.543056!
        Me.txtProviders.Name = "txtProviders"
        Me.txtProviders.Style = "text-align: right; font-size: 8pt; "
        Me.txtProviders.Text = Nothing
        Me.txtProviders.Top = 0.7875!
        Me.txtProviders.Width = 2.75625!
        '
        'D5
        '
        Me.D5.Border.BottomColor = System.Drawing.Color.Black
        Me.D5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D5.Border.LeftColor = System.Drawing.Color.Black
        Me.D5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D5.Border.RightColor = System.Drawing.Color.Black
        Me.D5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D5.Border.TopColor = System.Drawing.Color.Black
        Me.D5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D5.Height = 0.1965278!
        Me.D5.HyperLink = Nothing
        Me.D5.Left = 3.386111!
        Me.D5.Name = "D5"
        Me.D5.Style = "ddo-char-set: 0; text-align: right; "
        Me.D5.Text = Nothing
        Me.D5.Top = 2.440972!
        Me.D5.Width = 2.913194!
        '
        'D6
        '
        Me.D6.Border.BottomColor = System.Drawing.Color.Black
        Me.D6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D6.Border.LeftColor = System.Drawing.Color.Black
        Me.D6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D6.Border.RightColor = System.Drawing.Color.Black
        Me.D6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D6.Border.TopColor = System.Drawing.Color.Black
        Me.D6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.D6.Height = 0.1972222!
        Me.D6.HyperLink = Nothing
        Me.D6.Left = 3.386111!
        Me.D6.Name = "D6"
        Me.D6.Style = "ddo-char-set: 0; text-align: right; "
        Me.D6.Text = Nothing
        Me.D6.Top = 2.6375!
        Me.D6.Width = 2.913194!
        '
        'C8
        '
        Me.C8.Border.BottomColor = System.Drawing.Color.Black
        Me.C8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Border.LeftColor = System.Drawing.Color.Black
        Me.C8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Border.RightColor = System.Drawing.Color.Black
        Me.C8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Border.TopColor = System.Drawing.Color.Black
        Me.C8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Height = 0.1972222!
        Me.C8.HyperLink = Nothing
        Me.C8.Left = 0.7979167!
        Me.C8.Name = "C8"
        Me.C8.Style = "ddo-char-set: 0; "
        Me.C8.Text = Nothing
        Me.C8.Top = 1.409028!
        Me.C8.Width = 2.559028!
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblReportFooter, Me.lineSign, Me.lblSign, Me.lineSign2, Me.lblSign2, Me.txtReportFooter1, Me.txtReportFooter2})
        Me.ReportFooter.Height = 1.699306!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        '
        'lblReportFooter
        '
        Me.lblReportFooter.Border.BottomColor = System.Drawing.Color.Black
        Me.lblReportFooter.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportFooter.Border.LeftColor = System.Drawing.Color.Black
        Me.lblReportFooter.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportFooter.Border.RightColor = System.Drawing.Color.Black
        Me.lblReportFooter.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportFooter.Border.TopColor = System.Drawing.Color.Black
        Me.lblReportFooter.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportFooter.Height = 0.1965278!
        Me.lblReportFooter.HyperLink = Nothing
        Me.lblReportFooter.Left = 0.125!
        Me.lblReportFooter.Name = "lblReportFooter"
        Me.lblReportFooter.Style = "text-align: center; font-size: 8pt; "
        Me.lblReportFooter.Text = Nothing
        Me.lblReportFooter.Top = 0.0!
        Me.lblReportFooter.Width = 6.200695!
        '
        'lineSign
        '
        Me.lineSign.Border.BottomColor = System.Drawing.Color.Black
        Me.lineSign.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign.Border.LeftColor = System.Drawing.Color.Black
        Me.lineSign.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign.Border.RightColor = System.Drawing.Color.Black
        Me.lineSign.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign.Border.TopColor = System.Drawing.Color.Black
        Me.lineSign.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign.Height = 0.0!
        Me.lineSign.Left = 0.1576389!
        Me.lineSign.LineStyle = DataDynamics.ActiveReports.LineStyle.Dot
        Me.lineSign.LineWeight = 1.0!
        Me.lineSign.Name = "lineSign"
        Me.lineSign.Top = 1.155556!
        Me.lineSign.Visible = False
        Me.lineSign.Width = 3.110416!
        Me.lineSign.X1 = 0.1576389!
        Me.lineSign.X2 = 3.268055!
        Me.lineSign.Y1 = 1.155556!
        Me.lineSign.Y2 = 1.155556!
        '
        'lblSign
        '
        Me.lblSign.Border.BottomColor = System.Drawing.Color.Black
        Me.lblSign.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign.Border.LeftColor = System.Drawing.Color.Black
        Me.lblSign.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign.Border.RightColor = System.Drawing.Color.Black
        Me.lblSign.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign.Border.TopColor = System.Drawing.Color.Black
        Me.lblSign.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign.Height = 0.1965278!
        Me.lblSign.HyperLink = Nothing
        Me.lblSign.Left = 0.1576389!
        Me.lblSign.Name = "lblSign"
        Me.lblSign.Style = "ddo-char-set: 0; "
        Me.lblSign.Text = "Underskrift"
        Me.lblSign.Top = 0.628125!
        Me.lblSign.Visible = False
        Me.lblSign.Width = 1.220139!
        '
        'lineSign2
        '
        Me.lineSign2.Border.BottomColor = System.Drawing.Color.Black
        Me.lineSign2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign2.Border.LeftColor = System.Drawing.Color.Black
        Me.lineSign2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign2.Border.RightColor = System.Drawing.Color.Black
        Me.lineSign2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign2.Border.TopColor = System.Drawing.Color.Black
        Me.lineSign2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSign2.Height = 0.0!
        Me.lineSign2.Left = 0.1576389!
        Me.lineSign2.LineStyle = DataDynamics.ActiveReports.LineStyle.Dot
        Me.lineSign2.LineWeight = 1.0!
        Me.lineSign2.Name = "lineSign2"
        Me.lineSign2.Top = 1.693056!
        Me.lineSign2.Visible = False
        Me.lineSign2.Width = 3.110416!
        Me.lineSign2.X1 = 0.1576389!
        Me.lineSign2.X2 = 3.268055!
        Me.lineSign2.Y1 = 1.693056!
        Me.lineSign2.Y2 = 1.693056!
        '
        'lblSign2
        '
        Me.lblSign2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblSign2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblSign2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign2.Border.RightColor = System.Drawing.Color.Black
        Me.lblSign2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign2.Border.TopColor = System.Drawing.Color.Black
        Me.lblSign2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSign2.Height = 0.1965278!
        Me.lblSign2.HyperLink = Nothing
        Me.lblSign2.Left = 0.1576389!
        Me.lblSign2.Name = "lblSign2"
        Me.lblSign2.Style = "ddo-char-set: 0; "
        Me.lblSign2.Text = "Underskrift"
        Me.lblSign2.Top = 1.43125!
        Me.lblSign2.Visible = False
        Me.lblSign2.Width = 1.220139!
        '
        'txtReportFooter1
        '
        Me.txtReportFooter1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtReportFooter1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtReportFooter1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter1.Border.RightColor = System.Drawing.Color.Black
        Me.txtReportFooter1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter1.Border.TopColor = System.Drawing.Color.Black
        Me.txtReportFooter1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter1.Height = 0.1875!
        Me.txtReportFooter1.Left = 0.125!
        Me.txtReportFooter1.Name = "txtReportFooter1"
        Me.txtReportFooter1.Style = "ddo-char-set: 0; "
        Me.txtReportFooter1.Text = Nothing
        Me.txtReportFooter1.Top = 0.1875!
        Me.txtReportFooter1.Width = 6.1875!
        '
        'txtReportFooter2
        '
        Me.txtReportFooter2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtReportFooter2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtReportFooter2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter2.Border.RightColor = System.Drawing.Color.Black
        Me.txtReportFooter2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter2.Border.TopColor = System.Drawing.Color.Black
        Me.txtReportFooter2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtReportFooter2.CanShrink = True
        Me.txtReportFooter2.Height = 0.1875!
        Me.txtReportFooter2.Left = 0.125!
        Me.txtReportFooter2.Name = "txtReportFooter2"
        Me.txtReportFooter2.Style = "ddo-char-set: 0; "
        Me.txtReportFooter2.Text = Nothing
        Me.txtReportFooter2.Top = 0.375!
        Me.txtReportFooter2.Width = 6.1875!
        '
        'PageHeader
        '
        Me.PageHeader.CanGrow = False
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.arHeaderLine, Me.lblPageHeader})
        Me.PageHeader.Height = 0.4576389!
        Me.PageHeader.Name = "PageHeader"
        '
        'arHeaderLine
        '
        Me.arHeaderLine.Border.BottomColor = System.Drawing.Color.Black
        Me.arHeaderLine.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arHeaderLine.Border.LeftColor = System.Drawing.Color.Black
        Me.arHeaderLine.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arHeaderLine.Border.RightColor = System.Drawing.Color.Black
        Me.arHeaderLine.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arHeaderLine.Border.TopColor = System.Drawing.Color.Black
        Me.arHeaderLine.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arHeaderLine.Height = 0.0!
        Me.arHeaderLine.Left = 0.0!
        Me.arHeaderLine.LineWeight = 2.0!
        Me.arHeaderLine.Name = "arHeaderLine"
        Me.arHeaderLine.Top = 0.4375!
        Me.arHeaderLine.Visible = False
        Me.arHeaderLine.Width = 6.375!
        Me.arHeaderLine.X1 = 0.0!
        Me.arHeaderLine.X2 = 6.375!
        Me.arHeaderLine.Y1 = 0.4375!
        Me.arHeaderLine.Y2 = 0.4375!
        '
        'PageFooter
        '
        Me.PageFooter.CanGrow = False
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPageFooter, Me.lblPageFooter2})
        Me.PageFooter.Height = 0.4583333!
        Me.PageFooter.Name = "PageFooter"
        '
        'lblPageFooter
        '
        Me.lblPageFooter.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPageFooter.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPageFooter.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter.Border.RightColor = System.Drawing.Color.Black
        Me.lblPageFooter.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter.Border.TopColor = System.Drawing.Color.Black
        Me.lblPageFooter.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter.Height = 0.1965278!
        Me.lblPageFooter.HyperLink = Nothing
        Me.lblPageFooter.Left = 0.1180556!
        Me.lblPageFooter.Name = "lblPageFooter"
        Me.lblPageFooter.Style = "text-align: center; font-size: 8pt; "
        Me.lblPageFooter.Text = Nothing
        Me.lblPageFooter.Top = 0.03958333!
        Me.lblPageFooter.Width = 6.18125!
        '
        'lblPageFooter2
        '
        Me.lblPageFooter2.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPageFooter2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter2.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPageFooter2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter2.Border.RightColor = System.Drawing.Color.Black
        Me.lblPageFooter2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter2.Border.TopColor = System.Drawing.Color.Black
        Me.lblPageFooter2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageFooter2.Height = 0.1972222!
        Me.lblPageFooter2.HyperLink = Nothing
        Me.lblPageFooter2.Left = 0.1180556!
        Me.lblPageFooter2.Name = "lblPageFooter2"
        Me.lblPageFooter2.Style = "text-align: center; font-size: 8pt; "
        Me.lblPageFooter2.Text = Nothing
        Me.lblPageFooter2.Top = 0.2361111!
        Me.lblPageFooter2.Width = 6.220833!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblPageHeader
        '
        Me.lblPageHeader.Border.BottomColor = System.Drawing.Color.Black
        Me.lblPageHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageHeader.Border.LeftColor = System.Drawing.Color.Black
        Me.lblPageHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageHeader.Border.RightColor = System.Drawing.Color.Black
        Me.lblPageHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageHeader.Border.TopColor = System.Drawing.Color.Black
        Me.lblPageHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPageHeader.Height = 0.1979167!
        Me.lblPageHeader.HyperLink = Nothing
        Me.lblPageHeader.Left = 0.1875!
        Me.lblPageHeader.Name = "lblPageHeader"
        Me.lblPageHeader.Style = ""
        Me.lblPageHeader.Text = ""
        Me.lblPageHeader.Top = 0.125!
        Me.lblPageHeader.Width = 1.0!
        '
        'rptPaymentView
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" & _
                    "-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: itali" & _
                    "c; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.A1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.A2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSign2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportFooter1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportFooter2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageFooter2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub


    ''' <summary>
    ''' Divides by 128, so a grid width of 256 becomes 2.0 and RowHeight 20 gives (20 + 5) / 128 ≈
    ''' 0.195.
    ''' </summary>
    Private Function ToInch(ByVal inVal As Integer) As Single
        ' VB's / is floating-point division, so the fraction is kept (100 gives 0.78125). The
        ' Double result is then narrowed to Single on return.
        ToInch = inVal / 128
    End Function


    ''' <summary>
    ''' Only lblSign's visibility counts when ReportStart decides whether to collapse the report
    ''' footer.
    ''' </summary>
    Public WriteOnly Property lblSignVisible() As Boolean
        Set(ByVal Value As Boolean)
            lblSign.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Shows or hides the dotted line drawn below lblSign at about 1.16 inches.
    ''' </summary>
    Public WriteOnly Property lineSignVisible() As Boolean
        Set(ByVal Value As Boolean)
            lineSign.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Second signature label, at 1.43 inches. Translate sets its text together with lblSign's.
    ''' </summary>
    Public WriteOnly Property lblSign2Visible() As Boolean
        Set(ByVal Value As Boolean)
            lblSign2.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Dotted line under lblSign2, at the bottom edge of the report footer.
    ''' </summary>
    Public WriteOnly Property lineSign2Visible() As Boolean
        Set(ByVal Value As Boolean)
            lineSign2.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the report runs. ReportStart, FetchData and the margin logic all rely on
    ''' PrintWidth, rLeftLastColEnd and m_grid, which are set here.
    ''' </summary>
    Public WriteOnly Property Grid()
        Set(ByVal Value)
            ' Untyped, so every member use below is late bound. tempItem holds first the detail
            ' text box and then the heading label of the same column; tempItem2 holds the footer
            ' label.
            Dim tempItem
            Dim tempItem2
            ' Running left edge of the next column, in inches. It starts at 0, and after the loop
            ' it is the right edge of the last column.
            Dim ColCaption As Single
            ' Stays True until a column has triggered the split.
            Dim f As Boolean = True
            ' Forced to True, so the caption block below always runs and the page header always
            ' grows by the caption height.
            Me.bShowTableCaption = True
            If Me.bShowTableCaption Then
                ' The page header grows by the designer height of lblPageHeader (about 0.198)
                ' before that label is resized to 0.2. All heading and footer heights below are
                ' derived from this PageHeader height.
                Me.PageHeader.Height = Me.PageHeader.Height + Me.lblPageHeader.Height 'For page - and table caption
                Me.lblPageHeader.Left = 0
                Me.lblPageHeader.Top = 0.03
                Me.lblPageHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                Me.lblPageHeader.Height = 0.2
            End If

            ' Value is untyped, so assigning it to the C1TrueDBGrid field converts at run time and
            ' throws if it is not a grid.
            m_grid = Value
            ' FetchData reads the grid's current row, so fetching must start from the first row.
            m_grid.MoveFirst()

            ' Every cell and rule height in Detail is measured from this value, so it must be set
            ' before the loop.
            Me.Detail.Height = ToInch(m_grid.RowHeight + 5)
            Dim dt As DataTable = m_grid.DataSource
            ' Only split 0 is read, in its display order; any other splits are ignored.
            For Each col As C1DisplayColumn In m_grid.Splits(0).DisplayColumns
                ' Hidden and zero-width columns get no cell, heading, footer or rules, and they do
                ' not move ColCaption, so their visible neighbours close up.
                If col.Visible And col.Width <> 0 Then
                    ' Left rule of this column. Lines drawn while ColCaption is still the column's
                    ' left edge.
                    setLine(ColCaption, ColCaption, 0, Me.Detail.Height, Me.Detail)

                    tempItem = New DataDynamics.ActiveReports.TextBox
                    tempItem.Name = col.DataColumn.DataField
                    Me.Detail.Controls.Add(tempItem)
                    ' The 0.001 offset keeps the text just right of the column's left rule.
                    tempItem.Left = ColCaption + 0.001
                    ' Top 0.025 combined with height minus 0.05 leaves an equal 0.025 gap above
                    ' and below the text.
                    tempItem.Top = 0.025
                    tempItem.Height = Detail.Height - 0.05
                    tempItem.Width = ToInch(col.Width + 0.141)
                    ' FetchData uses this tag to find the grid column to read. Lines carry no tag,
                    ' which is how Detail_BeforePrint tells them apart from cells.
                    tempItem.Tag = m_grid.Splits(0).DisplayColumns.IndexOf(col)
                    ' Lets a long value grow into a taller cell instead of being clipped.
                    tempItem.CanGrow = True

                    ' Maps the grid's cell alignment; any value not listed prints left-aligned.
                    Select Case col.Style.HorizontalAlignment
                        Case AlignHorzEnum.Near
                            tempItem.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                        Case AlignHorzEnum.Far
                            tempItem.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                        Case AlignHorzEnum.Center
                            tempItem.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                        Case AlignHorzEnum.Justify
                            tempItem.Alignment = DataDynamics.ActiveReports.TextAlignment.Justify
                        Case Else
                            tempItem.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                    End Select
                    ' Cells use the grid's font, not the column's own style font. The price-list
                    ' case below replaces it with a bold copy.
                    tempItem.Font = m_grid.Font

                    Dim padding As PaddingEx
                    padding = New PaddingEx(1)
                    tempItem.Padding = padding

                    ' Price list only: the first column is bold. FetchData also prints its value
                    ' just once for each run of equal values.
                    If Me.m_grid.Parent.Name = "frmPrintPrisListe" And m_grid.Splits(0).DisplayColumns.IndexOf(col) = 0 Then
                        tempItem.Font = New Font(m_grid.Font, FontStyle.Bold)
                    End If

                    ' The field is keyed by DataField. FetchData fills it through
                    ' Fields.Item(part.Name).
                    Me.Fields.Add(tempItem.Name)
                    tempItem.DataField = tempItem.Name

                    ' Without column footers, GroupFooter1 keeps its zero height and receives only
                    ' the rule added at the end of each pass.
                    If m_grid.ColumnFooters Then
                        ' Reassigned for every column, always to the same value PageHeader.Height
                        ' - 0.05.
                        Me.GroupFooter1.Height = Me.PageHeader.Height - 0.05
                        tempItem2 = New DataDynamics.ActiveReports.Label
                        Me.GroupFooter1.Controls.Add(tempItem2)
                        ' Unlike the detail cell, the footer label starts exactly on the rule,
                        ' with no 0.001 offset.
                        tempItem2.Left = ColCaption
                        tempItem2.Top = 0.03
                        tempItem2.Alignment = tempItem.Alignment
                        tempItem2.Height = Me.PageHeader.Height - 0.05
                        tempItem2.Width = ToInch(col.Width + 0.14)
                        tempItem2.Text = col.DataColumn.FooterText
                        ' Footer text borrows the column's heading font, made bold.
                        tempItem2.Font = New Font(col.HeadingStyle.Font, FontStyle.Bold)

                        ' Left rule of the footer cell first, then a rule along the footer's
                        ' bottom edge under this column.
                        setLine(ColCaption, ColCaption, 0, Me.GroupFooter1.Height, Me.GroupFooter1)
                        setLine(tempItem2.Left, tempItem2.Left + tempItem2.Width, Me.GroupFooter1.Height, Me.GroupFooter1.Height, Me.GroupFooter1)
                    End If

                    ' Heading cell for the same column, placed in the page header under the
                    ' caption strip.
                    tempItem = New DataDynamics.ActiveReports.Label
                    Me.PageHeader.Controls.Add(tempItem)
                    tempItem.Left = ColCaption
                    ' With the caption height now 0.2, the heading starts at 0.23.
                    tempItem.Top = Me.lblPageHeader.Height + 0.03
                    ' Vertical rule from the bottom of the page header up to the top of the
                    ' heading cell.
                    setLine(ColCaption, ColCaption, Me.PageHeader.Height, tempItem.Top, Me.PageHeader)
                    ' Heading alignment follows the column's HeadingStyle, which may differ from
                    ' the cell alignment chosen above.
                    Select Case col.HeadingStyle.HorizontalAlignment
                        Case AlignHorzEnum.Near
                            tempItem.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                        Case AlignHorzEnum.Far
                            tempItem.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                        Case AlignHorzEnum.Center
                            tempItem.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                        Case AlignHorzEnum.Justify
                            tempItem.Alignment = DataDynamics.ActiveReports.TextAlignment.Justify
                        Case Else
                            tempItem.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                    End Select
                    ' Example: the page header is 0.4576 + 0.1979 = 0.6556 after the caption was
                    ' added, so the heading is 0.6556 - 0.2 - 0.05 ≈ 0.406 inches tall.
                    tempItem.Height = Me.PageHeader.Height - Me.lblPageHeader.Height - 0.05
                    tempItem.Width = ToInch(col.Width + 0.14)
                    ' The caption comes from the data column, not from the display column.
                    tempItem.Text = col.DataColumn.Caption
                    tempItem.Font = New Font(col.HeadingStyle.Font, FontStyle.Bold)

                    ' True when twice this column's width no longer fits before 11.8. Only the
                    ' first such column (f) triggers a split, so a table is split at most once.
                    If ColCaption + ToInch(col.Width + 0.141) * 2 > PAGEWIDTH_LSCAPE Then
                        If f = True Then
                            ' Example: ColCaption 10.5 and width 1.0 give 12.5 > 11.8, so the left
                            ' half ends at 11.5. ColCaption becomes 10.8, and after the addition
                            ' below it is 11.8. The next column therefore starts the right half
                            ' exactly at 11.8, while this column stays where it was placed.
                            rLeftLastColEnd = ColCaption + ToInch(col.Width + 0.141)
                            ' Right-hand rules of the left half, at rLeftLastColEnd, in both the
                            ' detail row and the header.
                            setLine(rLeftLastColEnd, rLeftLastColEnd, 0, Me.Detail.Height, Me.Detail)
                            setLine(rLeftLastColEnd, rLeftLastColEnd, 0, Me.PageHeader.Height, Me.PageHeader)
                            ColCaption = PAGEWIDTH_LSCAPE - ToInch(col.Width + 0.141) 'Fortsett ut til høyre margin med satt kolonnebredde
                            ' Later columns that also fail the test are simply placed further
                            ' along the right half.
                            f = False
                        End If
                    End If
                    ColCaption = ColCaption + ToInch(col.Width + 0.141)
                    ' PrintWidth tracks the rightmost column edge plus 0.006. It decides both the
                    ' two-half layout and the centred margins.
                    If ColCaption > PrintWidth Then
                        ' PrintWidth is inherited from the ActiveReport base class, so this sets
                        ' the report's own print width as well.
                        PrintWidth = ColCaption + 0.006
                    End If
                    ' Bottom rule of GroupFooter1 under this column, added whether or not footers
                    ' are on.
                    setLine(ColCaption - ToInch(col.Width + 0.141), ColCaption, Me.GroupFooter1.Height, Me.GroupFooter1.Height, Me.GroupFooter1)
                End If
            Next

            ' Split layout: rules are drawn separately over 0..rLeftLastColEnd and over
            ' 11.8..PrintWidth, so the gap between the halves stays unruled. Header fields are
            ' anchored to 11.8 so they stay on the left half.
            If Me.PrintWidth > PAGEWIDTH_LSCAPE Then 'Printhead ikke i senter av A4 liggende. Da legges linjene selv for å styre dette.
                ' Each horizontal rule is drawn twice, once per half: at the top of the header, at
                ' the bottom of the header, under the caption strip, and at the bottom of each
                ' detail row.
                setLine(0, rLeftLastColEnd, 0.004, 0.004, Me.PageHeader)
                setLine(PAGEWIDTH_LSCAPE, Me.PrintWidth, 0.004, 0.004, Me.PageHeader)

                setLine(0, rLeftLastColEnd, Me.PageHeader.Height - 0.004, Me.PageHeader.Height - 0.004, Me.PageHeader)
                setLine(PAGEWIDTH_LSCAPE, Me.PrintWidth, Me.PageHeader.Height - 0.004, Me.PageHeader.Height - 0.004, Me.PageHeader)

                setLine(0, rLeftLastColEnd, Me.lblPageHeader.Height, Me.lblPageHeader.Height, Me.PageHeader)
                setLine(PAGEWIDTH_LSCAPE, Me.PrintWidth, Me.lblPageHeader.Height, Me.lblPageHeader.Height, Me.PageHeader)

                setLine(0, rLeftLastColEnd, Me.Detail.Height - 0.004, Me.Detail.Height - 0.004, Me.Detail)
                setLine(PAGEWIDTH_LSCAPE, Me.PrintWidth, Me.Detail.Height - 0.004, Me.Detail.Height - 0.004, Me.Detail)

                ' Left outer rule of the header.
                setLine(0, 0, 0, Me.PageHeader.Height, Me.PageHeader) 'Vertikal til venstre margin

                ' Header-only rule at 11.8, where the right half begins. Detail rows get their
                ' rule at this point from the left rule of the first right-half column.
                setLine(PAGEWIDTH_LSCAPE, PAGEWIDTH_LSCAPE, 0, Me.PageHeader.Height, Me.PageHeader) 'Vertikal til høyre margin

                'Sizing av felter som ikke styres av grid
                lblPageHeader.Width = PAGEWIDTH_LSCAPE
                ' Header labels are fitted to the left half. D1–D6 are moved so their right edge
                ' sits at 11.8, and lblHeader, A1, A2 and txtProviders are widened to end there.
                lblHeader.Width = PAGEWIDTH_LSCAPE - lblHeader.Left
                D1.Left = PAGEWIDTH_LSCAPE - D1.Width
                D2.Left = PAGEWIDTH_LSCAPE - D2.Width
                D3.Left = PAGEWIDTH_LSCAPE - D3.Width
                D4.Left = PAGEWIDTH_LSCAPE - D4.Width
                D5.Left = PAGEWIDTH_LSCAPE - D5.Width
                D6.Left = PAGEWIDTH_LSCAPE - D6.Width
                A1.Width = PAGEWIDTH_LSCAPE - A1.Left
                A2.Width = PAGEWIDTH_LSCAPE - A2.Left
                txtProviders.Width = PAGEWIDTH_LSCAPE - txtProviders.Left

                ' Page and report footer texts span the left half.
                lblPageFooter.Width = PAGEWIDTH_LSCAPE
                lblPageFooter2.Width = PrintWidth - PAGEWIDTH_LSCAPE
                lblPageFooter2.Width = PAGEWIDTH_LSCAPE
                ' The second page-number label moves onto the right half, level with the first.
                lblPageFooter2.Left = PAGEWIDTH_LSCAPE
                ' Gets the same Top as lblPageFooter instead of sitting on a second row.
                lblPageFooter2.Top = lblPageFooter.Top
                lblReportFooter.Width = PAGEWIDTH_LSCAPE

            Else 'Kjøres portrait eller landscape, men ikke noe mer enn A4-brede. Print er limt inn i dataset således at A4-siden er breddestyrer

                ' Draws the same four horizontal rules as the split case, but once, across 0 to
                ' PrintWidth.
                setLine(0, PrintWidth, 0.004, 0.004, Me.PageHeader) 'Linje over kolonneheader og over detailline
                setLine(0, PrintWidth, Me.PageHeader.Height - 0.004, Me.PageHeader.Height - 0.004, Me.PageHeader) 'Linje under kolonneheader og over detailline
                setLine(0, PrintWidth, Me.lblPageHeader.Height, Me.lblPageHeader.Height, Me.PageHeader)
                setLine(0, PrintWidth, Me.Detail.Height - 0.004, Me.Detail.Height - 0.004, Me.Detail) 'Linje under detailline

                ' Left outer rule of the header; the matching right rule is added after the If.
                setLine(0, 0, 0, Me.PageHeader.Height, Me.PageHeader) 'Vertikal til venstre margin
                lblPageHeader.Width = Me.PrintWidth
                lblHeader.Width = PrintWidth - lblHeader.Left
                ' Example: PrintWidth 6.4 and a D1 width of 2.913 put D1's left edge at 3.487.
                D1.Left = PrintWidth - D1.Width
                D2.Left = PrintWidth - D2.Width
                D3.Left = PrintWidth - D3.Width
                D4.Left = PrintWidth - D4.Width
                D5.Left = PrintWidth - D5.Width
                D6.Left = PrintWidth - D6.Width
                A1.Width = PrintWidth - A1.Left
                A2.Width = PrintWidth - A2.Left
                txtProviders.Width = PrintWidth - txtProviders.Left

                lblPageFooter.Width = PrintWidth
                ' Narrow layout: PageFooter_Format still fills this label, but it stays hidden.
                lblPageFooter2.Visible = False
                lblReportFooter.Width = PrintWidth

            End If


            ' Closing rules at the right edge of the last column.
            setLine(ColCaption, ColCaption, 0, Me.GroupFooter1.Height, Me.GroupFooter1) 'Vertikal til høyre margin
            setLine(ColCaption, ColCaption, 0, Me.PageHeader.Height, Me.PageHeader) 'Vertikal til høyre margin
            setLine(ColCaption, ColCaption, 0, Me.Detail.Height, Me.Detail) 'Vertikal til høyre margin

        End Set
    End Property

    ''' <summary>
    ''' Supplies unbound data, so the report raises this once per record. Each call copies the
    ''' grid's current row into the fields that Grid created and then advances the grid, so Grid,
    ''' with its MoveFirst, must have run first.
    ''' </summary>
    Public Sub rptPaymentView_FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs) Handles MyBase.FetchData
        ' A Static local lives as long as this report instance. It counts rows already advanced
        ' and is never reset.
        Static bv As Long
        ' Without a grid there are no fields to fill, and the method returns without touching
        ' eArgs.
        If (m_grid Is Nothing) Then Exit Sub

        ' Any error, including reading past the last row, ends the report as end of data. A
        ' failing read therefore cuts the output short without an error.
        On Error GoTo ingen_flere_rader_eller_feil

        ' Walks every Detail control, lines included.
        For Each part As Object In Me.Detail.Controls
            ' Only column cells have a tag. Lines are skipped.
            If Not part.Tag Is Nothing Then
                If (part.Tag.ToString = "") Then Continue For

                If Me.m_grid.Parent.Name = "frmPrintPrisListe" And part.Tag = "0" Then
                    ' strCategoryText keeps the last value printed, so repeated values print
                    ' blank.
                    If m_grid.Splits(0).DisplayColumns(CInt(part.Tag)).DataColumn.Text <> Me.strCategoryText Then
                        Me.strCategoryText = m_grid.Splits(0).DisplayColumns(CInt(part.Tag)).DataColumn.Text
                        Me.Fields.Item(part.Name).Value = Me.strCategoryText
                    Else
                        Me.Fields.Item(part.Name).Value = ""
                    End If
                Else
                    ' Reads the column's formatted Text for the grid's current row.
                    Me.Fields.Item(part.Name).Value = Me.m_grid.Splits(0).DisplayColumns(CInt(part.Tag)).DataColumn.Text
                End If
            End If
        Next

        ' Shading toggles once per fetched record, so rows alternate between WhiteSmoke and
        ' transparent.
        If (bAlternate) Then
            ' Any colour other than WhiteSmoke switches to WhiteSmoke, so the first record is
            ' shaded unless Detail already starts as WhiteSmoke.
            If (Me.Detail.BackColor = Color.WhiteSmoke) Then
                Me.Detail.BackColor = Color.Transparent
            Else
                Me.Detail.BackColor = Color.WhiteSmoke
            End If
        End If

        ' Example with RowCount 2: calls 1 and 2 return rows 0 and 1 with EOF False, and call 3
        ' returns EOF True. With an empty grid the first call already ends the data, so no detail
        ' rows print.
        If m_grid.RowCount > bv Then
            ' The row read above is already copied into the fields, so moving now sets up the next
            ' call.
            m_grid.MoveNext()
            bv = bv + 1
            eArgs.EOF = False  ' False = record is avaliable, a record is loaded non False = no more record
        Else
            eArgs.EOF = True
        End If
ferdig:
        Exit Sub
' Any run-time error in the loop or in the move lands here.
ingen_flere_rader_eller_feil:
        eArgs.EOF = True
        ' Err.Clear and Resume leave the handler, so the Sub exits through ferdig with EOF set.
        Err.Clear()
        Resume ferdig
    End Sub

#Region "Main-header display"

    ''' <summary>
    ''' Set through the Grid property. Assigning it directly skips the column build and leaves
    ''' Detail without bound cells.
    ''' </summary>
    Public m_grid As C1TrueDBGrid
#End Region

    ''' <summary>
    ''' ReportStart hides the grid. This shows it again once the run ends.
    ''' </summary>
    Public Sub rptPaymentView_ReportEnd(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ReportEnd
        If (m_grid Is Nothing) Then Exit Sub
        m_grid.Visible = True
    End Sub
    Public bDone As Boolean
    ''' <summary>
    ''' Holds the last price-list value printed. It starts empty, so an empty first value also
    ''' prints blank, and nothing here resets it.
    ''' </summary>
    Public strCategoryText As String = ""
    ''' <summary>
    ''' Turns on page numbers in PageFooter_Format and keeps the page footer from collapsing.
    ''' </summary>
    Public bShowPageNo As Boolean
    ''' <summary>
    ''' Makes ReportStart centre the table with margins, on A4 paper only.
    ''' </summary>
    Public bAlignCenter As Boolean
    Public bOrientationLandscape As Boolean
    ''' <summary>
    ''' Suppresses every setLine call. It must be set before Grid, because Grid creates the rules.
    ''' </summary>
    Public bDontShowGrid As Boolean
    ''' <summary>
    ''' Turns on alternate row shading in FetchData.
    ''' </summary>
    Public bAlternate As Boolean
    Public intOffsetinInch As Integer
    Private rLeftLastColEnd As Single
    ''' <summary>
    ''' Split point for wide tables. Columns of the right half start at this position.
    ''' </summary>
    Private Const PAGEWIDTH_LSCAPE As Single = 11.8
    Public bShowTableCaption As Boolean

    ''' <summary>
    ''' Runs after Grid has laid out the report. It collapses empty header and footer areas, hides
    ''' the grid, and sets orientation and margins from PrintWidth and rLeftLastColEnd.
    ''' </summary>
    Public Sub rptPaymentView_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ReportStart
        ' With grid lines off, arHeaderLine is the only rule drawn. This runs even when no grid is
        ' set.
        If Me.bDontShowGrid Then
            ' Sets Visible to True, since this line is only reached when bDontShowGrid is set.
            Me.arHeaderLine.Visible = Me.bDontShowGrid
            Me.arHeaderLine.Width = Me.PrintWidth
        End If
        If (m_grid Is Nothing) Then Exit Sub
        ' Runs before the collapse checks, so lblSign's text is always replaced; only its
        ' visibility matters to those checks.
        Translate()


        ' Header rows collapse from the bottom up. P1–P4 share a row with D2–D5, and D6 and D1 sit
        ' alone. A row is removed only when it and every row below it are empty, and since CanGrow
        ' is off the removed rows are clipped.
        If D6.Text = ("") Then
            ' Example: with D6, P4 and D5 empty but P3 set, two rows are removed: 2.854 - 0.197 -
            ' 0.197 ≈ 2.460 inches.
            Me.ReportHeader.Height = Me.ReportHeader.Height - D6.Height
            If P4.Text = ("") And D5.Text = ("") Then
                Me.ReportHeader.Height = Me.ReportHeader.Height - D5.Height
                If P3.Text = ("") And D4.Text = ("") Then
                    Me.ReportHeader.Height = Me.ReportHeader.Height - P3.Height
                    If P2.Text = ("") And D3.Text = ("") Then
                        Me.ReportHeader.Height = Me.ReportHeader.Height - P2.Height
                        If P1.Text = ("") And D2.Text = ("") Then
                            Me.ReportHeader.Height = Me.ReportHeader.Height - P1.Height
                            If D1.Text = ("") Then
                                Me.ReportHeader.Height = Me.ReportHeader.Height - D1.Height
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Collapses the page footer only when neither label has text and no page numbers are
        ' wanted.
        If lblPageFooter.Text = ("") And lblPageFooter2.Text = ("") And Not Me.bShowPageNo Then
            ' This check runs before PageFooter_Format, so only caller-set text counts here.
            Me.PageFooter.Height = 0
        End If

        ' Checks lblSign only: lblSign2 and the lines do not keep the report footer open.
        If lblReportFooter.Text = ("") And lblSign.Visible = False Then
            Me.ReportFooter.Height = 0
        End If


        ' Hidden while FetchData moves through its rows. ReportEnd shows it again.
        m_grid.Visible = False

        If Me.bOrientationLandscape Then
            ' Orientation is set on the document's printer. The margin rules below use the
            ' landscape widths 11.62 and 11.69.
            Me.Document.Printer.Landscape = True
            If Me.bAlignCenter Then
                ' Margins are centred only on A4 paper. Other sizes keep the designer margins of
                ' zero.
                If Me.Document.Printer.PaperSize.Kind = System.Drawing.Printing.PaperKind.A4 Then
                    ' Under 11.6 the whole table is centred as one block; at 11.6 and above the
                    ' split branch is used.
                    If Me.PrintWidth < 11.6 Then
                        ' Example with PrintWidth 9.0: left (11.62 - 9.0) / 2 - 0.04 = 1.27 and
                        ' right 1.26.
                        Me.PageSettings.Margins.Left = (11.62 - Me.PrintWidth) / 2 - 0.04
                        Me.PageSettings.Margins.Right = (11.62 - Me.PrintWidth) / 2 - 0.05
                    Else 'Skriver ut 2 kolonner per side
                        ' Split table: the left half, up to rLeftLastColEnd, is centred on the
                        ' 11.69-inch A4 long side. Zero or negative results fall back to 0.3.
                        If Me.rLeftLastColEnd > 0 Then
                            ' Example: rLeftLastColEnd 11.5 gives (11.69 - 11.5) / 2 - 0.04 =
                            ' 0.055 on each side.
                            If (11.69 - rLeftLastColEnd) / 2 - 0.04 > 0 Then
                                Me.PageSettings.Margins.Left = (11.69 - rLeftLastColEnd) / 2 - 0.04
                            Else
                                Me.PageSettings.Margins.Left = 0.3
                            End If
                            If (11.69 - rLeftLastColEnd) / 2 - 0.04 > 0 Then
                                Me.PageSettings.Margins.Right = (11.69 - rLeftLastColEnd) / 2 - 0.04
                            Else
                                Me.PageSettings.Margins.Right = 0.3
                            End If

                        Else
                            ' Wide but unsplit tables get no margins at all.
                            Me.PageSettings.Margins.Left = 0
                            Me.PageSettings.Margins.Right = 0
                        End If
                    End If
                End If

            End If
        Else
            ' Portrait also requires A4 before centring; other paper sizes keep the current
            ' margins.
            If Me.bAlignCenter Then
                If Me.Document.Printer.PaperSize.Kind = System.Drawing.Printing.PaperKind.A4 Then

                    ' Portrait example with PrintWidth 6.4: left (8.2 - 6.4) / 2 - 0.04 = 0.86 and
                    ' right 0.85. Too wide a table falls back to 0.3.
                    If (8.2 - Me.PrintWidth) / 2 - 0.04 > 0 Then
                        Me.PageSettings.Margins.Left = (8.2 - Me.PrintWidth) / 2 - 0.04
                    Else
                        Me.PageSettings.Margins.Left = 0.3
                    End If
                    ' Left and right are tested separately because the right margin subtracts 0.05
                    ' rather than 0.04.
                    If (8.2 - Me.PrintWidth) / 2 - 0.05 > 0 Then
                        Me.PageSettings.Margins.Right = (8.2 - Me.PrintWidth) / 2 - 0.05
                    Else
                        Me.PageSettings.Margins.Right = 0.3
                    End If

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The arguments are X1, X2, Y1, Y2 rather than point pairs, so a vertical line passes the same
    ''' X twice. With bDontShowGrid set, no line is added.
    ''' </summary>
    Public Overloads Sub setLine(ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByRef objAR As DataDynamics.ActiveReports.PageHeader)
        If Me.bDontShowGrid = False Then
            Dim objLine As New DataDynamics.ActiveReports.Line
            ' The line is added to the section first and then given its coordinates. Nothing else
            ' is set, so it keeps the default style and weight.
            objAR.Controls.Add(objLine)
            objLine.X1 = X1
            objLine.Y1 = Y1
            objLine.X2 = X2
            objLine.Y2 = Y2
        End If
    End Sub

    ''' <summary>
    ''' The Detail rules made here are the ones Detail_BeforePrint later stretches and moves.
    ''' </summary>
    Public Overloads Sub setLine(ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByRef objAR As DataDynamics.ActiveReports.Detail)
        If Me.bDontShowGrid = False Then
            Dim objLine As New DataDynamics.ActiveReports.Line
            objAR.Controls.Add(objLine)
            objLine.X1 = X1
            objLine.Y1 = Y1
            objLine.X2 = X2
            objLine.Y2 = Y2
        End If
    End Sub

    ''' <summary>
    ''' GroupFooter1 rules are added even while its height is zero.
    ''' </summary>
    Public Overloads Sub setLine(ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByRef objAR As DataDynamics.ActiveReports.GroupFooter)

        If Me.bDontShowGrid = False Then
            Dim objLine As New DataDynamics.ActiveReports.Line
            objAR.Controls.Add(objLine)
            objLine.X1 = X1
            objLine.Y1 = Y1
            objLine.X2 = X2
            objLine.Y2 = Y2
        End If
    End Sub

    ''' <summary>
    ''' Untagged vertical lines are stretched to the current Detail height, and horizontal lines not
    ''' at the top are moved to the bottom edge. A vertical line already at full height is left as
    ''' it is, and the loop goes on to the next line.
    ''' </summary>
    Public Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.BeforePrint
        ' Members are late bound on every control. Any error is skipped and the next statement
        ' runs.
        On Error Resume Next
        Dim objandre
        For Each objandre In Me.Detail.Controls
            ' This comparison is late bound. The text box of display column 0 has tag 0, which
            ' compares equal to Nothing, so the Line type test below is what excludes it.
            If objandre.Tag = Nothing Then
                If TypeOf (objandre) Is DataDynamics.ActiveReports.Line Then
                    If objandre.Y1 <> objandre.Y2 Then
                        ' Only Y2 moves. Rules made by Grid start at 0, so the new length equals
                        ' Detail.Height.
                        If objandre.Y2 - objandre.Y1 <> Me.Detail.Height Then
                            objandre.Y2 = Me.Detail.Height
                        Else
                            Continue For
                        End If
                    Else
                        ' Horizontal rules at the very top stay where they are; all others are
                        ' pinned 0.004 above the bottom edge.
                        If objandre.X1 <> objandre.X2 And objandre.Y1 <> 0 Then
                            objandre.Y2 = Me.Detail.Height - 0.004
                            objandre.Y1 = Me.Detail.Height - 0.004
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Raised for each page footer. The caller's footer text stays unless bShowPageNo is set.
    ''' </summary>
    Public Sub PageFooter_Format(ByVal sender As Object, ByVal e As EventArgs) Handles PageFooter.Format
        If bShowPageNo Then
            ' Split layout: each report page prints two halves, numbered 2n-1 and 2n, so page 3
            ' shows 5 and 6.
            If lblPageFooter2.Visible Then
                ' Each number is prefixed by string resource 1757 and a space.
                lblPageFooter.Text = UpgradeSupport.LoadResString(1757) & " " & CStr((2 * PageNumber - 1))
                lblPageFooter2.Text = UpgradeSupport.LoadResString(1757) & " " & CStr((2 * PageNumber))

            Else
                lblPageFooter.Text = UpgradeSupport.LoadResString(1757) & " " & CStr(PageNumber)
                ' Narrow layout: both labels get the same number, and only lblPageFooter is
                ' visible.
                lblPageFooter2.Text = UpgradeSupport.LoadResString(1757) & " " & CStr(PageNumber)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called from ReportStart, so any signature text set before the run is replaced.
    ''' </summary>
    Sub Translate()
        ' Replaces the designer text of both signature labels with resource 273.
        lblSign.Text = UpgradeSupport.LoadResString(273)
        lblSign2.Text = UpgradeSupport.LoadResString(273)
    End Sub
End Class
