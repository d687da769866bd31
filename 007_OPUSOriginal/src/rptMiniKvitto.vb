Option Strict Off
Option Explicit On
Imports OPUS.BusinessLogic

''' <summary>
''' Receipt for one payment. Caller sets Spes and the header text boxes C1 to C7 and P1 to P4 before
''' running; totals build up in fields while Detail_Format walks rs.
''' </summary>
Public Class rptMiniKvitto
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Reset to zero in ReportStart; no other shown code reads or writes it.
    ''' </summary>
    Dim i As Integer
    ''' <summary>
    ''' This is the only data source walked. ReportStart opens it, Detail_Format advances it with
    ''' MoveNext, and ReportEnd closes it.
    ''' </summary>
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Set once Detail_Format has handled the last row or finds rs already at EOF.
    ''' GroupFooter1_Format lays out its optional rows only while this is True.
    ''' </summary>
    Dim RptEnd As Boolean
    Dim AdelSum, HKArvode, TotalSum As Double
    Dim TVRDelSum As Double
    ''' <summary>
    ''' Sum of nonzero FKHon values from normal rows, printed in lblRefpris. It is not among the
    ''' totals reset in ReportStart.
    ''' </summary>
    Dim RefPris As Double
    Dim FKArvode As Double
    ''' <summary>
    ''' ATB, STB and STE sum RefHon, RefTB and FKHon1 over Kode 32001 rows. FKArvode sums FkHon2
    ''' from those rows when all three are zero or less. None of the four is reset in ReportStart,
    ''' so each starts from the value the instance already holds.
    ''' </summary>
    Dim ATB As Double
    Dim STB As Double
    Dim STE As Double
    ''' <summary>
    ''' Sum of Hon over Kode 2600 rows. It enters the subsidy formula, and a nonzero value makes
    ''' GroupFooter1_Format show the rounding row.
    ''' </summary>
    Dim rounding As Double
    ''' <summary>
    ''' bDelbet and bBetFakt are set only in the fallback path of ReportStart, when no rows exist
    ''' under prnFaktId. They choose negated amounts and which fee and subsidy labels are filled.
    ''' </summary>
    Dim bDelbet As Boolean
    Dim bBetFakt As Boolean
    ''' <summary>
    ''' Hon of the current journal row. The printed patient fee is this value times -1, so a
    ''' positive Hon prints as a negative fee.
    ''' </summary>
    Dim Kvittoarvode As Double
    Dim dtmPrintingDate As Date
    ''' <summary>
    ''' Read by Detail_Format on every call. It must be set before the report runs.
    ''' </summary>
    Public Spes As Boolean
    ''' <summary>
    ''' Decided once in ReportStart from the journal date. GroupFooter1_Format uses it to reveal
    ''' Label8 and lblSTE and to push the later rows down.
    ''' </summary>
    Dim _showSTE As Boolean
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public Label1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label2 As DataDynamics.ActiveReports.Label = Nothing
    Public Label3 As DataDynamics.ActiveReports.Label = Nothing
    Public C1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C4 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C5 As DataDynamics.ActiveReports.TextBox = Nothing
    Public C6 As DataDynamics.ActiveReports.TextBox = Nothing
    Public P1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblNo As DataDynamics.ActiveReports.Label = Nothing
    Public lblDes As DataDynamics.ActiveReports.Label = Nothing
    Public lblFee As DataDynamics.ActiveReports.Label = Nothing
    Public KvittoNr As DataDynamics.ActiveReports.TextBox = Nothing
    Public PasNr As DataDynamics.ActiveReports.TextBox = Nothing
    Public Dato As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line4 As DataDynamics.ActiveReports.Line = Nothing
    Public lKopia As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
    Public C7 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label4 As DataDynamics.ActiveReports.Label = Nothing
    Public dTaxa As DataDynamics.ActiveReports.TextBox = Nothing
    Public dTekst As DataDynamics.ActiveReports.TextBox = Nothing
    Public dArvode As DataDynamics.ActiveReports.TextBox = Nothing
    Public DTotal As DataDynamics.ActiveReports.Label = Nothing
    Public Label13 As DataDynamics.ActiveReports.Label = Nothing
    Public Label14 As DataDynamics.ActiveReports.Label = Nothing
    Public lblFKArvode As DataDynamics.ActiveReports.Label = Nothing
    Public lblPatAvg As DataDynamics.ActiveReports.Label = Nothing
    Public Label17 As DataDynamics.ActiveReports.Label = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public lineSign As DataDynamics.ActiveReports.Line = Nothing
    Friend WithEvents txtRefpris As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblRefpris As DataDynamics.ActiveReports.Label
    Friend WithEvents Label6 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblATBtot As DataDynamics.ActiveReports.Label
    Public WithEvents P2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents P3 As DataDynamics.ActiveReports.TextBox
    Public WithEvents P4 As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtTerminalReceipt As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblRoundAmount As DataDynamics.ActiveReports.Label
    Private WithEvents lblRoundAmountText As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents lblSTB As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents lblSTE As DataDynamics.ActiveReports.Label
    Public lblSign As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Margins set after InitializeComponent win over the 0.5 values set there. That leaves the
    ''' 2.736 in print width on a narrow strip.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '
        ' Required for ActiveReports Designer support
        '
        InitializeComponent()

        ' Runs after InitializeComponent, so these narrow margins replace the 0.5 set there.
        Me.PageSettings.Margins.Left = 0.14
        Me.PageSettings.Margins.Right = 0.14
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptMiniKvitto))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.dTaxa = New DataDynamics.ActiveReports.TextBox
        Me.dTekst = New DataDynamics.ActiveReports.TextBox
        Me.dArvode = New DataDynamics.ActiveReports.TextBox
        Me.txtRefpris = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.C1 = New DataDynamics.ActiveReports.TextBox
        Me.C2 = New DataDynamics.ActiveReports.TextBox
        Me.C3 = New DataDynamics.ActiveReports.TextBox
        Me.C4 = New DataDynamics.ActiveReports.TextBox
        Me.C5 = New DataDynamics.ActiveReports.TextBox
        Me.C6 = New DataDynamics.ActiveReports.TextBox
        Me.P1 = New DataDynamics.ActiveReports.TextBox
        Me.lblNo = New DataDynamics.ActiveReports.Label
        Me.lblDes = New DataDynamics.ActiveReports.Label
        Me.lblFee = New DataDynamics.ActiveReports.Label
        Me.KvittoNr = New DataDynamics.ActiveReports.TextBox
        Me.PasNr = New DataDynamics.ActiveReports.TextBox
        Me.Dato = New DataDynamics.ActiveReports.TextBox
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.lKopia = New DataDynamics.ActiveReports.TextBox
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.C7 = New DataDynamics.ActiveReports.TextBox
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.P2 = New DataDynamics.ActiveReports.TextBox
        Me.P3 = New DataDynamics.ActiveReports.TextBox
        Me.P4 = New DataDynamics.ActiveReports.TextBox
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.lblFKArvode = New DataDynamics.ActiveReports.Label
        Me.lblPatAvg = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lineSign = New DataDynamics.ActiveReports.Line
        Me.lblSign = New DataDynamics.ActiveReports.Label
        Me.lblRefpris = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.lblATBtot = New DataDynamics.ActiveReports.Label
        Me.txtTerminalReceipt = New DataDynamics.ActiveReports.TextBox
        Me.lblRoundAmount = New DataDynamics.ActiveReports.Label
        Me.lblRoundAmountText = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.lblSTB = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.lblSTE = New DataDynamics.ActiveReports.Label
        CType(Me.dTaxa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dArvode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefpris, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.lblNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lKopia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFKArvode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRefpris, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblATBtot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTerminalReceipt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRoundAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRoundAmountText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSTE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dTaxa, Me.dTekst, Me.dArvode, Me.txtRefpris})
        Me.Detail.Height = 0.1666667!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'dTaxa
        '
        Me.dTaxa.Height = 0.1479167!
        Me.dTaxa.Left = 0.0!
        Me.dTaxa.Name = "dTaxa"
        Me.dTaxa.Style = "font-size: 8pt; text-align: center"
        Me.dTaxa.Text = Nothing
        Me.dTaxa.Top = 0.0!
        Me.dTaxa.Width = 0.2519685!
        '
        'dTekst
        '
        Me.dTekst.Height = 0.1479167!
        Me.dTekst.Left = 0.2716535!
        Me.dTekst.Name = "dTekst"
        Me.dTekst.Style = "font-size: 8pt"
        Me.dTekst.Text = Nothing
        Me.dTekst.Top = 0.0!
        Me.dTekst.Width = 1.295139!
        '
        'dArvode
        '
        Me.dArvode.Height = 0.1479167!
        Me.dArvode.Left = 2.15!
        Me.dArvode.Name = "dArvode"
        Me.dArvode.Style = "font-size: 8pt; text-align: right"
        Me.dArvode.Text = Nothing
        Me.dArvode.Top = 0.0!
        Me.dArvode.Width = 0.5650001!
        '
        'txtRefpris
        '
        Me.txtRefpris.Height = 0.1479167!
        Me.txtRefpris.Left = 1.535!
        Me.txtRefpris.Name = "txtRefpris"
        Me.txtRefpris.Style = "font-size: 8pt; text-align: right"
        Me.txtRefpris.Text = Nothing
        Me.txtRefpris.Top = 0.0!
        Me.txtRefpris.Width = 0.5541668!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Label2, Me.Label3, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.P1, Me.lblNo, Me.lblDes, Me.lblFee, Me.KvittoNr, Me.PasNr, Me.Dato, Me.Line4, Me.lKopia, Me.lblHeader, Me.C7, Me.Label4, Me.Label5, Me.P2, Me.P3, Me.P4})
        Me.PageHeader.Height = 2.720139!
        Me.PageHeader.Name = "PageHeader"
        '
        'Label1
        '
        Me.Label1.Height = 0.1479167!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 1.206944!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.Label1.Text = "Kvitto Nr:"
        Me.Label1.Top = 0.0!
        Me.Label1.Width = 0.7381945!
        '
        'Label2
        '
        Me.Label2.Height = 0.1472222!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.206944!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.Label2.Text = "Patient Nr:"
        Me.Label2.Top = 0.1479167!
        Me.Label2.Width = 0.7381945!
        '
        'Label3
        '
        Me.Label3.Height = 0.1479167!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.206944!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.Label3.Text = "Datum:"
        Me.Label3.Top = 0.2951389!
        Me.Label3.Width = 0.7381945!
        '
        'C1
        '
        Me.C1.Height = 0.1972222!
        Me.C1.Left = 0.0!
        Me.C1.Name = "C1"
        Me.C1.Style = "font-weight: bold; ddo-char-set: 0"
        Me.C1.Text = Nothing
        Me.C1.Top = 1.384722!
        Me.C1.Width = 2.732284!
        '
        'C2
        '
        Me.C2.Height = 0.1479167!
        Me.C2.Left = 0.0!
        Me.C2.Name = "C2"
        Me.C2.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C2.Text = Nothing
        Me.C2.Top = 1.581944!
        Me.C2.Width = 2.732284!
        '
        'C3
        '
        Me.C3.Height = 0.1472222!
        Me.C3.Left = 0.0!
        Me.C3.Name = "C3"
        Me.C3.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C3.Text = Nothing
        Me.C3.Top = 1.729861!
        Me.C3.Width = 2.732284!
        '
        'C4
        '
        Me.C4.Height = 0.1479167!
        Me.C4.Left = 0.0!
        Me.C4.Name = "C4"
        Me.C4.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C4.Text = Nothing
        Me.C4.Top = 1.877083!
        Me.C4.Width = 2.732284!
        '
        'C5
        '
        Me.C5.Height = 0.1472222!
        Me.C5.Left = 0.0!
        Me.C5.Name = "C5"
        Me.C5.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C5.Text = Nothing
        Me.C5.Top = 2.025!
        Me.C5.Width = 2.732284!
        '
        'C6
        '
        Me.C6.Height = 0.1479167!
        Me.C6.Left = 0.0!
        Me.C6.Name = "C6"
        Me.C6.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C6.Text = Nothing
        Me.C6.Top = 2.172222!
        Me.C6.Width = 2.732284!
        '
        'P1
        '
        Me.P1.Height = 0.1479167!
        Me.P1.Left = 0.0!
        Me.P1.Name = "P1"
        Me.P1.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.P1.Text = Nothing
        Me.P1.Top = 0.6395833!
        Me.P1.Width = 2.732284!
        '
        'lblNo
        '
        Me.lblNo.Height = 0.1479167!
        Me.lblNo.HyperLink = Nothing
        Me.lblNo.Left = 0.0!
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Style = "font-size: 8pt; text-align: left"
        Me.lblNo.Text = "Åtg"
        Me.lblNo.Top = 2.566!
        Me.lblNo.Width = 0.2506945!
        '
        'lblDes
        '
        Me.lblDes.Height = 0.1479167!
        Me.lblDes.HyperLink = Nothing
        Me.lblDes.Left = 0.272!
        Me.lblDes.Name = "lblDes"
        Me.lblDes.Style = "font-size: 8pt"
        Me.lblDes.Text = "Beskrivning"
        Me.lblDes.Top = 2.566!
        Me.lblDes.Width = 1.232639!
        '
        'lblFee
        '
        Me.lblFee.Height = 0.1479167!
        Me.lblFee.HyperLink = Nothing
        Me.lblFee.Left = 2.098!
        Me.lblFee.Name = "lblFee"
        Me.lblFee.Style = "font-size: 8pt; text-align: right"
        Me.lblFee.Text = "Behandl pris"
        Me.lblFee.Top = 2.566!
        Me.lblFee.Width = 0.65!
        '
        'KvittoNr
        '
        Me.KvittoNr.Height = 0.1479167!
        Me.KvittoNr.Left = 1.965972!
        Me.KvittoNr.Name = "KvittoNr"
        Me.KvittoNr.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.KvittoNr.Text = Nothing
        Me.KvittoNr.Top = 0.0!
        Me.KvittoNr.Width = 0.7381945!
        '
        'PasNr
        '
        Me.PasNr.Height = 0.1472222!
        Me.PasNr.Left = 1.965972!
        Me.PasNr.Name = "PasNr"
        Me.PasNr.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.PasNr.Text = Nothing
        Me.PasNr.Top = 0.1479167!
        Me.PasNr.Width = 0.7381945!
        '
        'Dato
        '
        Me.Dato.Height = 0.1479167!
        Me.Dato.Left = 1.965972!
        Me.Dato.Name = "Dato"
        Me.Dato.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.Dato.Text = Nothing
        Me.Dato.Top = 0.2951389!
        Me.Dato.Width = 0.7381945!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 0.0!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 2.71!
        Me.Line4.Width = 2.75625!
        Me.Line4.X1 = 0.0!
        Me.Line4.X2 = 2.75625!
        Me.Line4.Y1 = 2.71!
        Me.Line4.Y2 = 2.71!
        '
        'lKopia
        '
        Me.lKopia.Height = 0.1972222!
        Me.lKopia.Left = 0.0!
        Me.lKopia.Name = "lKopia"
        Me.lKopia.Style = "font-weight: bold; ddo-char-set: 0"
        Me.lKopia.Text = "KOPIA"
        Me.lKopia.Top = 0.3444445!
        Me.lKopia.Visible = False
        Me.lKopia.Width = 0.7875!
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.1965278!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 0.0!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-weight: bold; vertical-align: middle; ddo-char-set: 0"
        Me.lblHeader.Text = "Kontantfaktura"
        Me.lblHeader.Top = 0.0!
        Me.lblHeader.Width = 1.131944!
        '
        'C7
        '
        Me.C7.Height = 0.1479167!
        Me.C7.Left = 0.0!
        Me.C7.Name = "C7"
        Me.C7.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C7.Text = Nothing
        Me.C7.Top = 2.320139!
        Me.C7.Width = 2.732284!
        '
        'Label4
        '
        Me.Label4.Height = 0.1479167!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.0!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.Label4.Text = "Kontant/Kort"
        Me.Label4.Top = 0.1965278!
        Me.Label4.Width = 0.8861111!
        '
        'Label5
        '
        Me.Label5.Height = 0.1479167!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 1.525!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Ref pris"
        Me.Label5.Top = 2.566!
        Me.Label5.Width = 0.5645835!
        '
        'P2
        '
        Me.P2.Height = 0.1479167!
        Me.P2.Left = 0.0!
        Me.P2.Name = "P2"
        Me.P2.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.P2.Text = Nothing
        Me.P2.Top = 0.788!
        Me.P2.Width = 2.732284!
        '
        'P3
        '
        Me.P3.Height = 0.1479167!
        Me.P3.Left = 0.0!
        Me.P3.Name = "P3"
        Me.P3.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.P3.Text = Nothing
        Me.P3.Top = 0.936!
        Me.P3.Width = 2.732284!
        '
        'P4
        '
        Me.P4.Height = 0.1472222!
        Me.P4.Left = 0.0!
        Me.P4.Name = "P4"
        Me.P4.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.P4.Text = Nothing
        Me.P4.Top = 1.184!
        Me.P4.Width = 2.732284!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Label13, Me.Label14, Me.lblFKArvode, Me.lblPatAvg, Me.Label17, Me.Line2, Me.lineSign, Me.lblSign, Me.lblRefpris, Me.Label6, Me.lblATBtot, Me.txtTerminalReceipt, Me.lblRoundAmount, Me.lblRoundAmountText, Me.Label7, Me.lblSTB, Me.Label8, Me.lblSTE})
        Me.GroupFooter1.Height = 2.510416!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'DTotal
        '
        Me.DTotal.Height = 0.1472222!
        Me.DTotal.HyperLink = Nothing
        Me.DTotal.Left = 2.12!
        Me.DTotal.Name = "DTotal"
        Me.DTotal.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.DTotal.Text = Nothing
        Me.DTotal.Top = 0.039!
        Me.DTotal.Width = 0.6!
        '
        'Label13
        '
        Me.Label13.Height = 0.1472222!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 0.176!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-size: 8.5pt; font-weight: bold; text-align: left; ddo-char-set: 0"
        Me.Label13.Text = "Summa:"
        Me.Label13.Top = 0.039!
        Me.Label13.Width = 0.797222!
        '
        'Label14
        '
        Me.Label14.Height = 0.1479167!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.176!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8.5pt; font-weight: normal; text-align: left; ddo-char-set: 0"
        Me.Label14.Text = "Statligt tandvårdsstöd:"
        Me.Label14.Top = 0.503!
        Me.Label14.Width = 1.568!
        '
        'lblFKArvode
        '
        Me.lblFKArvode.Height = 0.1479167!
        Me.lblFKArvode.HyperLink = Nothing
        Me.lblFKArvode.Left = 2.15!
        Me.lblFKArvode.Name = "lblFKArvode"
        Me.lblFKArvode.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.lblFKArvode.Text = Nothing
        Me.lblFKArvode.Top = 0.503!
        Me.lblFKArvode.Width = 0.5645838!
        '
        'lblPatAvg
        '
        Me.lblPatAvg.Height = 0.148!
        Me.lblPatAvg.HyperLink = Nothing
        Me.lblPatAvg.Left = 2.12!
        Me.lblPatAvg.Name = "lblPatAvg"
        Me.lblPatAvg.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblPatAvg.Text = ""
        Me.lblPatAvg.Top = 0.947!
        Me.lblPatAvg.Width = 0.6!
        '
        'Label17
        '
        Me.Label17.Height = 0.148!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.176!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8.5pt; font-weight: bold; text-align: left; ddo-char-set: 0"
        Me.Label17.Text = "Patientavgift:"
        Me.Label17.Top = 0.947!
        Me.Label17.Width = 1.328!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.0!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 2.777778!
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 2.777778!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.0!
        '
        'lineSign
        '
        Me.lineSign.Height = 0.0!
        Me.lineSign.Left = 0.362!
        Me.lineSign.LineWeight = 1.0!
        Me.lineSign.Name = "lineSign"
        Me.lineSign.Top = 1.318!
        Me.lineSign.Visible = False
        Me.lineSign.Width = 1.968504!
        Me.lineSign.X1 = 0.362!
        Me.lineSign.X2 = 2.330504!
        Me.lineSign.Y1 = 1.318!
        Me.lineSign.Y2 = 1.318!
        '
        'lblSign
        '
        Me.lblSign.Height = 0.1899014!
        Me.lblSign.HyperLink = Nothing
        Me.lblSign.Left = 0.362!
        Me.lblSign.Name = "lblSign"
        Me.lblSign.Style = "font-size: 8.25pt; ddo-char-set: 0"
        Me.lblSign.Text = "Sign. patient"
        Me.lblSign.Top = 1.375!
        Me.lblSign.Visible = False
        Me.lblSign.Width = 1.968504!
        '
        'lblRefpris
        '
        Me.lblRefpris.Height = 0.1472222!
        Me.lblRefpris.HyperLink = Nothing
        Me.lblRefpris.Left = 1.525!
        Me.lblRefpris.Name = "lblRefpris"
        Me.lblRefpris.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblRefpris.Text = Nothing
        Me.lblRefpris.Top = 0.039!
        Me.lblRefpris.Width = 0.5750001!
        '
        'Label6
        '
        Me.Label6.Height = 0.1479167!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 0.1756945!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8.5pt; font-weight: normal; text-align: left; ddo-char-set: 0"
        Me.Label6.Text = "Allmänt tandvårdsbidrag:"
        Me.Label6.Top = 0.2069445!
        Me.Label6.Width = 1.568306!
        '
        'lblATBtot
        '
        Me.lblATBtot.Height = 0.1479167!
        Me.lblATBtot.HyperLink = Nothing
        Me.lblATBtot.Left = 2.15!
        Me.lblATBtot.Name = "lblATBtot"
        Me.lblATBtot.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.lblATBtot.Text = Nothing
        Me.lblATBtot.Top = 0.2069445!
        Me.lblATBtot.Width = 0.5645838!
        '
        'txtTerminalReceipt
        '
        Me.txtTerminalReceipt.CanShrink = True
        Me.txtTerminalReceipt.Height = 0.4895833!
        Me.txtTerminalReceipt.Left = 0.0!
        Me.txtTerminalReceipt.Name = "txtTerminalReceipt"
        Me.txtTerminalReceipt.Style = "font-size: 7.5pt"
        Me.txtTerminalReceipt.Text = Nothing
        Me.txtTerminalReceipt.Top = 1.601!
        Me.txtTerminalReceipt.Width = 2.704!
        '
        'lblRoundAmount
        '
        Me.lblRoundAmount.Height = 0.1479167!
        Me.lblRoundAmount.HyperLink = Nothing
        Me.lblRoundAmount.Left = 0.176!
        Me.lblRoundAmount.Name = "lblRoundAmount"
        Me.lblRoundAmount.Style = "font-size: 8.5pt; font-weight: bold; text-align: left; ddo-char-set: 0"
        Me.lblRoundAmount.Text = "Öresavrundning:"
        Me.lblRoundAmount.Top = 0.799!
        Me.lblRoundAmount.Visible = False
        Me.lblRoundAmount.Width = 1.328472!
        '
        'lblRoundAmountText
        '
        Me.lblRoundAmountText.Height = 0.148!
        Me.lblRoundAmountText.HyperLink = Nothing
        Me.lblRoundAmountText.Left = 2.15!
        Me.lblRoundAmountText.Name = "lblRoundAmountText"
        Me.lblRoundAmountText.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblRoundAmountText.Text = Nothing
        Me.lblRoundAmountText.Top = 0.799!
        Me.lblRoundAmountText.Visible = False
        Me.lblRoundAmountText.Width = 0.565!
        '
        'Label7
        '
        Me.Label7.Height = 0.1479167!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 0.176!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8.5pt; font-weight: normal; text-align: left; ddo-char-set: 0"
        Me.Label7.Text = "Särskilt tandvårdsbidrag:"
        Me.Label7.Top = 0.355!
        Me.Label7.Width = 1.568!
        '
        'lblSTB
        '
        Me.lblSTB.Height = 0.1479167!
        Me.lblSTB.HyperLink = Nothing
        Me.lblSTB.Left = 2.150306!
        Me.lblSTB.Name = "lblSTB"
        Me.lblSTB.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.lblSTB.Text = Nothing
        Me.lblSTB.Top = 0.355!
        Me.lblSTB.Width = 0.5645838!
        '
        'Label8
        '
        Me.Label8.Height = 0.1479167!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 0.176!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8.5pt; font-weight: normal; text-align: left; ddo-char-set: 0"
        Me.Label8.Text = "Särskild tandvårdsersättning:"
        Me.Label8.Top = 0.651!
        Me.Label8.Visible = False
        Me.Label8.Width = 1.568!
        '
        'lblSTE
        '
        Me.lblSTE.Height = 0.1479167!
        Me.lblSTE.HyperLink = Nothing
        Me.lblSTE.Left = 2.15!
        Me.lblSTE.Name = "lblSTE"
        Me.lblSTE.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.lblSTE.Text = Nothing
        Me.lblSTE.Top = 0.651!
        Me.lblSTE.Visible = False
        Me.lblSTE.Width = 0.5645838!
        '
        'rptMiniKvitto
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 2.73622!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: no" & _
                    "rmal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.dTaxa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dArvode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefpris, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.lblNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lKopia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFKArvode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRefpris, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblATBtot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTerminalReceipt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRoundAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRoundAmountText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSTE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Runs once before any section formats. It loads the fee and date, fills rs, resets the
    ''' running totals and compacts the header. C3 to C7 must already hold their text, because the
    ''' compaction reads them here.
    ''' </summary>
    Private Sub rptMiniKvitto_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        rs = New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        bDelbet = False
        ' Hon of the current journal row becomes Kvittoarvode; the patient fee prints as
        ' Kvittoarvode * -1. Dato sets the printed date and whether the STE row is shown.
        rs.Open("Select Hon,Dato From Journal Where  ID=" & MainOpus.objJr.rs.Fields("ID").Value, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' Hon and Dato are converted directly. This method has no error handler, so a DBNull in
        ' either raises out of ReportStart.
        Kvittoarvode = rs.Fields("Hon").Value
        dtmPrintingDate = CDate(rs.Fields("Dato").Value)
        rs.Close()

        ' Stays empty unless the language setting is Swedish. In that case the queries below carry
        ' no rounding clause.
        Dim qry4 As String = ""

        ' Used only as a test for whether any journal row is tied to prnFaktId for this patient.
        ' Both branches close it and reopen with the final query.
        rs.Open("Select * From Journal Where  BetID=" & modFaktura.prnFaktId & " AND PID = " & UpgradeSupport.GLBPID & " Order By Dato", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' Disconnects the client-side recordset; its rows stay readable until ReportEnd closes it.
        rs.ActiveConnection = Nothing
        ' No rows under prnFaktId: fall back to the current row alone. A null FaktID sets bDelbet,
        ' otherwise bBetFakt, and either flag makes line amounts print negated.
        If rs.EOF Then
            rs.Close()


            ' Swedish only: also pull Kode 2600 rounding rows that share the current row's FaktID
            ' for this patient.
            If UpgradeSupport.OpusLang = 1 Then 'Swedish
                qry4 = " or (Kode = 2600 and Not FaktID is null and FaktID = (SELECT FaktID from Journal WHERE ID = " & MainOpus.objJr.rs.Fields("ID").Value & ") AND PID = " & UpgradeSupport.GLBPID & ") "
            End If

            ' Selects the current journal row, plus its Kode 2600 rounding rows when qry4 is set.
            rs.Open("Select * From Journal Where  ID=" & MainOpus.objJr.rs.Fields("ID").Value & qry4, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            ' Read from the first row of the reopened set. That row decides the sign mode for the
            ' whole receipt.
            If IsDBNull(rs.Fields("FaktID").Value) Then
                bDelbet = True
            Else
                bBetFakt = True
            End If

        Else
            rs.Close()

            If UpgradeSupport.OpusLang = 1 Then 'Swedish
                qry4 = " or (Kode = 2600 and Not FaktID is null and FaktID = (SELECT FaktID from Journal WHERE ID = " & MainOpus.objJr.rs.Fields("ID").Value & ") AND PID = " & UpgradeSupport.GLBPID & ") "
            End If

            ' The brackets keep the OR'd rounding clause apart from the BetID and PID pair.
            rs.Open("Select * From Journal Where  (BetID=" & modFaktura.prnFaktId & " AND PID = " & UpgradeSupport.GLBPID & " ) " & qry4 & " Order By Dato", UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        End If

        ' Short Date follows the current culture's date format.
        Dato.Text = Format(dtmPrintingDate, "Short Date")

        ' Only these running totals and the labels below are cleared here.
        FaktSum = 0
        AdelSum = 0
        HKArvode = 0
        TotalSum = 0
        TVRDelSum = 0

        ' With Option Strict Off the number becomes the text "0". A label that no branch reformats
        ' therefore prints "0" rather than "0.00".
        lblFKArvode.Text = 0
        lblATBtot.Text = 0
        lblSTE.Text = 0
        lblPatAvg.Text = 0
        rounding = 0
        i = 0

        ' Cleared so that GroupFooter1_Format does nothing until Detail_Format reaches the end.
        RptEnd = False

        ' Each empty address line shifts the column headings and rule up by one C7.Height step;
        ' the calls add up.
        If C7.Text = "" Then ResizePageHeader()

        ' Only C3 to C7 are tested; C1 and C2 always keep their space. Example: C6 and C7 empty
        ' give two shifts of 0.1479. The headings move from 2.566 to about 2.270, and the header
        ' shrinks from 2.720 to about 2.424.
        If C6.Text = "" Then ResizePageHeader()
        If C5.Text = "" Then ResizePageHeader()
        If C4.Text = "" Then ResizePageHeader()
        If C3.Text = "" Then ResizePageHeader()

        ' Whether the STE row shows depends only on the journal date, not on the STE amount.
        _showSTE = OPUS.BusinessLogic.Helpers.SioValidatorHelper.ShowSTEOnReceipt(dtmPrintingDate.Date)
    End Sub

    ''' <summary>
    ''' Closes rs only if it is still open, then drops the reference, so a run that fails before
    ''' opening it does not raise here.
    ''' </summary>
    Private Sub rptMiniKvitto_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        rs = Nothing
    End Sub


    ''' <summary>
    ''' Formats one Detail pass. The method reads rs itself instead of bound fields and sets
    ''' LayoutAction to tell ActiveReports whether to print this pass and whether to advance. Totals
    ''' build up across calls, so the labels written on the last call are the ones shown.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

        ' Any failing statement below is skipped, so a row whose field read fails leaves that
        ' total unchanged.
        On Error Resume Next

        ' Spes prints one detail line per journal row; otherwise every row is folded into a single
        ' "Tandvårdskostnader" line.
        If (Not rs.EOF) And Spes Then
            ' These rows add to the subsidy totals and print no treatment line.
            If (DataKonv.IkkeNull(rs.Fields("Kode").Value) = 32001) _
                                                    AndAlso _
            (DataKonv.IkkeNull(rs.Fields("InsuranceSystem").Value) = "200807") Then


                ' A subsidy row counts toward ATB, STB and STE when any of RefHon, RefTB or FKHon1
                ' is positive. Otherwise only its FkHon2 is added, to FKArvode.
                If (DataKonv.IkkeNullTall(rs.Fields("RefHon").Value) > 0) OrElse (DataKonv.IkkeNullTall(rs.Fields("RefTB").Value) > 0) _
                    OrElse (DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value) > 0) Then

                    ATB = ATB + rs.Fields("RefHon").Value
                    STB += rs.Fields("RefTB").Value
                    STE += rs.Fields("FKHon1").Value
                Else
                    FKArvode += DataKonv.IkkeNullTall(rs.Fields("FkHon2").Value)
                End If

                rs.MoveNext()

                If rs.EOF Then
                    ' State subsidy = TotalSum + Kvittoarvode - ATB - STB - STE + rounding.
                    ' Example: 1000 + (-300) - 150 - 0 - 0 + 0 = 550.00, with a patient fee of
                    ' 300.00.
                    lblFKArvode.Text = Format(TotalSum + Kvittoarvode - ATB - STB - STE + rounding, "#,##0.00")
                    lblATBtot.Text = Format(ATB, "#,##0.00")
                    lblSTB.Text = Format(STB, "#,##0.00")
                    lblSTE.Text = Format(STE, "#,##0.00")

                    ' Marks the end only when the subsidy row is the last row. If a normal row
                    ' follows, that row's own EOF check sets RptEnd instead.
                    RptEnd = True
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.PrintSection
                Else
                    Me.LayoutAction = CType(8, DataDynamics.ActiveReports.LayoutAction)
                End If

            ElseIf (DataKonv.IkkeNull(rs.Fields("Kode").Value) = 2600) Then
                ' Handle rounding line

                lblRoundAmountText.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
                ' lblRoundAmountText keeps only the latest row's Hon, while rounding sums all of
                ' them. Example: rows of 0.30 then -0.10 print -0.10 but add 0.20.
                rounding += rs.Fields("Hon").Value
                ' Recomputed here so that the rounding amount reaches the printed state subsidy
                ' even when no normal row follows.
                lblFKArvode.Text = Format(TotalSum + Kvittoarvode - ATB - STB - STE + rounding, "#,##0.00")
                lblPatAvg.Text = Format(Kvittoarvode * (-1), "#,##0.00")

                lblSTE.Text = Format(STE, "#,##0.00")

                rs.MoveNext()

                If rs.EOF Then
                    'End of records
                    RptEnd = True
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.PrintSection
                Else
                    Me.LayoutAction = CType(8, DataDynamics.ActiveReports.LayoutAction)
                End If

            Else 'Normal
                ' UtskTekst, when present, replaces Tekst on the receipt.
                If IsDBNull(rs.Fields("UtskTekst").Value) Then
                    dTekst.Text = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
                Else
                    dTekst.Text = rs.Fields("UtskTekst").Value
                End If

                ' A null or zero FKHon leaves the Ref pris cell blank and RefPris unchanged.
                If DataKonv.IkkeNullTall(rs.Fields("FKHon").Value) <> 0 Then
                    RefPris += rs.Fields("FKHon").Value
                    txtRefpris.Text = Format(rs.Fields("FKHon").Value, "#,##0.00")
                Else
                    txtRefpris.Text = ""
                End If

                ' Negated before summing so DTotal agrees with the printed lines.
                If bDelbet Or bBetFakt Then
                    ' Example: Hon 450 prints as -450.00, and TotalSum drops by 450.
                    dArvode.Text = Format(rs.Fields("Hon").Value * -1, "#,##0.00")

                    TotalSum += rs.Fields("Hon").Value * -1
                Else
                    dArvode.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
                    TotalSum += rs.Fields("Hon").Value
                End If

                ' The treatment code goes in the narrow left column.
                dTaxa.Text = DataKonv.IkkeNull(rs.Fields("TakstID").Value)
                ' Rewritten on every normal row, so after the last one it holds the full running
                ' sum.
                DTotal.Text = Format(TotalSum, "#,##0.00")
                lblRefpris.Text = Format(RefPris, "#,##0.00")

                ' With bDelbet or bBetFakt the subsidy labels keep their last values and only the
                ' fee is refreshed.
                If bDelbet Or bBetFakt Then
                    lblPatAvg.Text = Format(Kvittoarvode * (-1), "#,##0.00")
                Else
                    ' Without either flag, every subsidy label is refreshed on each normal row, so
                    ' the last row leaves the final figures.
                    lblFKArvode.Text = Format(TotalSum + Kvittoarvode - ATB - STB - STE + rounding, "#,##0.00")
                    lblPatAvg.Text = Format(Kvittoarvode * (-1), "#,##0.00")
                    lblATBtot.Text = Format(ATB, "#,##0.00")
                    lblSTB.Text = Format(STB, "#,##0.00")
                    lblSTE.Text = Format(STE, "#,##0.00")
                End If

                rs.MoveNext()

                If rs.EOF Then
                    ' The last row also prints its section. RptEnd then lets the footer position
                    ' its rows.
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                    RptEnd = True
                Else
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                End If

            End If
        ElseIf (Not rs.EOF) And (Not Spes) Then

            ' Consumes the whole recordset in one Format call. The next call finds EOF and takes
            ' the final Else, which sets RptEnd.
            Do While Not rs.EOF
                If (DataKonv.IkkeNull(rs.Fields("Kode").Value) = 32001) _
                                        AndAlso _
                (DataKonv.IkkeNull(rs.Fields("InsuranceSystem").Value) = "200807") Then

                    If (DataKonv.IkkeNull(rs.Fields("RefHon").Value) > 0) _
                        OrElse (DataKonv.IkkeNull(rs.Fields("RefTB").Value) > 0) _
                        OrElse (DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value) > 0) Then

                        ATB = ATB + rs.Fields("RefHon").Value
                        STB += rs.Fields("RefTB").Value
                        STE += DataKonv.IkkeNullTall(rs.Fields("FKHon1").Value)
                    Else
                        FKArvode = FKArvode + rs.Fields("FkHon2").Value
                    End If


                ElseIf (DataKonv.IkkeNull(rs.Fields("Kode").Value) = 2600) Then
                    lblRoundAmountText.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
                    rounding += rs.Fields("Hon").Value

                Else 'Normal
                    ' Hon is summed as stored even under bDelbet or bBetFakt. The sign is applied
                    ' only when the totals are printed.
                    TotalSum += rs.Fields("Hon").Value
                    ' Added with no zero or null check, unlike the Spes branch.
                    RefPris += rs.Fields("FKHon").Value
                End If

                rs.MoveNext()
            Loop
            ' The single summary line carries no treatment code, and its amount is the total
            ' written to dArvode below.
            dTekst.Text = "Tandvårdskostnader"


            lblRefpris.Text = Format(RefPris, "#,##0.00")

            lblATBtot.Text = Format(ATB, "#,##0.00")
            lblSTB.Text = Format(STB, "#,##0.00")
            lblSTE.Text = Format(STE, "#,##0.00")

            ' The sign flips only for display; TotalSum itself stays unflipped.
            If bBetFakt Or bDelbet Then
                DTotal.Text = Format(TotalSum * -1, "#,##0.00")
                dArvode.Text = Format(TotalSum * -1, "#,##0.00")
            Else
                DTotal.Text = Format(TotalSum, "#,##0.00")
                dArvode.Text = Format(TotalSum, "#,##0.00")
            End If

            ' For bDelbet the fee comes from TotalSum, not from Kvittoarvode.
            If bDelbet Then
                ' Example: TotalSum 800 gives a fee of -800.00, whatever Kvittoarvode holds.
                lblPatAvg.Text = Format(TotalSum * (-1), "#,##0.00")
            ElseIf bBetFakt Then
                ' For bBetFakt the subsidy amounts are hidden; their captions stay.
                lblFKArvode.Visible = False
                lblATBtot.Visible = False
                lblSTB.Visible = False
                lblSTE.Visible = False
                lblPatAvg.Text = Format(Kvittoarvode * (-1), "#,##0.00")
            Else 'If betalat beloop ar minus stalls det ut nedan
                ' Same formula as the Spes branch. Example: 1000 + (-300) - 150 = 550.00 with no
                ' STB, STE or rounding.
                lblFKArvode.Text = Format(TotalSum + Kvittoarvode - ATB - STB - STE + rounding, "#,##0.00")
                lblPatAvg.Text = Format(Kvittoarvode * (-1), "#,##0.00")
                lblATBtot.Text = Format(ATB, "#,##0.00")
                lblSTB.Text = Format(STB, "#,##0.00")
                lblSTE.Text = Format(STE, "#,##0.00")
            End If
            ' The whole set has already been consumed. The next call sees EOF and falls into the
            ' final branch.
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord

        Else

            'End of records
            RptEnd = True
            ' Reached when rs is already at EOF: after the non-Spes loop, after a last row in Spes
            ' mode, or when the query returned no rows.
            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.PrintSection
        End If


    End Sub

    ''' <summary>
    ''' Moves the headings and rule up by x and shrinks the header by the same x, keeping their
    ''' spacing.
    ''' </summary>
    Private Sub ResizePageHeader()
        ' The step is always C7's height, about 0.1479 in, whichever address line is empty.
        Dim x As Single
        x = C7.Height
        lblFee.Top = lblFee.Top - x
        lblNo.Top = lblNo.Top - x
        lblDes.Top = lblDes.Top - x
        Line4.Y1 = Line4.Y1 - x
        ' Y2 is copied from the new Y1 so that the rule stays horizontal.
        Line4.Y2 = Line4.Y1
        ' Shrinking by the same step keeps the gap between the rule and the first detail line.
        Me.PageHeader.Height = PageHeader.Height - x
    End Sub

    ''' <summary>
    ''' Places the optional STE, rounding, fee and signature rows after all totals are known. The
    ''' positions are computed from lblFKArvode downward, not taken from the designer.
    ''' </summary>
    Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format

        ' Footer rows are placed only after Detail_Format has reached the last record.
        If RptEnd Then


            ' Optional rows stack below lblFKArvode, and each shown one adds 0.148 in. Example:
            ' 0.503 + 0.148 = 0.651 for STE, then 0.799 for rounding, then 0.947 for
            ' Patientavgift.
            Dim CurrentSum As Single = lblFKArvode.Location.Y + lblFKArvode.Height
            ' Starts at zero. With STE hidden and no rounding, Patientavgift moves up to
            ' lblFKArvode's bottom, about 0.651.
            Dim Separator As Single

            If _showSTE Then
                Label8.Visible = True
                lblSTE.Visible = True
                Separator = 0.148F
            End If

            'Handle rounding line
            If rounding = 0 Then
                'Inget, hoppa ut
            Else
                ' With STE hidden, the rounding row moves up into STE's 0.651 slot.
                lblRoundAmountText.Location = New System.Drawing.PointF(lblRoundAmountText.Location.X, CurrentSum + Separator)
                lblRoundAmount.Location = New System.Drawing.PointF(lblRoundAmount.Location.X, CurrentSum + Separator)
                lblRoundAmountText.Visible = True
                lblRoundAmount.Visible = True
                ' Each shown row adds one step, so Patientavgift always lands below the last
                ' visible optional row.
                Separator += 0.148
            End If

            CurrentSum += Separator
            Label17.Location = New System.Drawing.PointF(Label17.Location.X, CurrentSum)
            lblPatAvg.Location = New System.Drawing.PointF(lblPatAvg.Location.X, CurrentSum)

            ' A negative fee means Kvittoarvode was positive; the signature line then goes 0.4 in
            ' below the fee.
            If CLng(lblPatAvg.Text) < 0 Then
                ' The gap leaves room to sign between the fee and the signature rule.
                CurrentSum += 0.4
                lineSign.Location = New System.Drawing.PointF(lineSign.Location.X, CurrentSum)
                lblSign.Location = New System.Drawing.PointF(lblSign.Location.X, CurrentSum)
                lineSign.Visible = True
                lblSign.Visible = True

            End If
        End If

    End Sub
End Class
