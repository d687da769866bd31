''' <summary>
''' Receipt report driven by a recordset held in code. It prints either one row per treatment or one
''' summary row, then an optional refund row, a total and a VAT breakdown.
''' </summary>
Public Class rptMinikvittering
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public Label12 As DataDynamics.ActiveReports.Label
    Public Logo As DataDynamics.ActiveReports.Picture
    Public Label4 As DataDynamics.ActiveReports.Label
    Public Label3 As DataDynamics.ActiveReports.Label
    Public Dato As DataDynamics.ActiveReports.TextBox
    Public C1 As DataDynamics.ActiveReports.TextBox
    Public C2 As DataDynamics.ActiveReports.TextBox
    Public C3 As DataDynamics.ActiveReports.TextBox
    Public C4 As DataDynamics.ActiveReports.TextBox
    Public C5 As DataDynamics.ActiveReports.TextBox
    Public C6 As DataDynamics.ActiveReports.TextBox
    Public Label1 As DataDynamics.ActiveReports.Label
    Public KvittoNr As DataDynamics.ActiveReports.TextBox
    Public fldKortInfo As DataDynamics.ActiveReports.TextBox
    Public P1 As DataDynamics.ActiveReports.TextBox
    Public P2 As DataDynamics.ActiveReports.TextBox
    Public P3 As DataDynamics.ActiveReports.TextBox
    Public P4 As DataDynamics.ActiveReports.TextBox
    Public C7 As DataDynamics.ActiveReports.TextBox
    Public lKopia As DataDynamics.ActiveReports.TextBox
    Public Line7 As DataDynamics.ActiveReports.Line
    Public dArvode As DataDynamics.ActiveReports.TextBox
    Public Line3 As DataDynamics.ActiveReports.Line
    Public lblTannbehandling As DataDynamics.ActiveReports.Label
    Public lblPatAvg As DataDynamics.ActiveReports.Label
    Public Label17 As DataDynamics.ActiveReports.Label
    Public Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents ReportHeader1 As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter
    Private WithEvents lblSTotal As DataDynamics.ActiveReports.Label
    Private WithEvents lblSVat As DataDynamics.ActiveReports.Label
    Private WithEvents lblSAmount As DataDynamics.ActiveReports.Label
    Private WithEvents lblSInfo As DataDynamics.ActiveReports.Label
    Private WithEvents lblHInfo As DataDynamics.ActiveReports.Label
    Private WithEvents lblHAmount As DataDynamics.ActiveReports.Label
    Private WithEvents lblHVat As DataDynamics.ActiveReports.Label
    Private WithEvents lblHTotal As DataDynamics.ActiveReports.Label
    Private WithEvents lblInfo15 As DataDynamics.ActiveReports.Label
    Private WithEvents lblAmount15 As DataDynamics.ActiveReports.Label
    Private WithEvents lblVat15 As DataDynamics.ActiveReports.Label
    Private WithEvents lblTotal15 As DataDynamics.ActiveReports.Label
    Private WithEvents lnH As DataDynamics.ActiveReports.Line
    Private WithEvents lblInfo25 As DataDynamics.ActiveReports.Label
    Private WithEvents lblAmount25 As DataDynamics.ActiveReports.Label
    Private WithEvents lblVat25 As DataDynamics.ActiveReports.Label
    Private WithEvents lblTotal25 As DataDynamics.ActiveReports.Label
    Private WithEvents lblInfo0 As DataDynamics.ActiveReports.Label
    Private WithEvents lblAmount0 As DataDynamics.ActiveReports.Label
    Private WithEvents lblVat0 As DataDynamics.ActiveReports.Label
    Private WithEvents lblTotal0 As DataDynamics.ActiveReports.Label
    Private WithEvents lnS As DataDynamics.ActiveReports.Line
    Private WithEvents lblVatRate As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Public Line5 As DataDynamics.ActiveReports.Line
    Private i As Integer
    ''' <summary>
    ''' One recordset object is reused for every query: ReportStart opens it, Detail_Format and
    ''' GetName read its current row, and ReportFooter1_Format closes it and sets it to Nothing.
    ''' </summary>
    Private rs As ADODB.Recordset
    Private RptEnd As Boolean
    Private AdelSum As Double
    Private HKArvode As Double
    ''' <summary>
    ''' Running sum of row amounts. In itemised refund mode each row is added negated; in summary
    ''' mode rows are always added as they are.
    ''' </summary>
    Private TotalSum As Double
    Private TVRDelSum As Double
    ''' <summary>
    ''' Sum of the non-null FKHon values of the rows. In itemised refund mode each value is negated,
    ''' so its sign picks which refund text the final pass prints.
    ''' </summary>
    Private TkSum As Double
    Private PasSum As Double
    ''' <summary>
    ''' Set when the payment has no rows and the fallback journal entry has a null FaktID.
    ''' </summary>
    Private bDelbet As Boolean
    ''' <summary>
    ''' Set when the fallback journal entry has a FaktID. Unlike bDelbet, ReportStart does not clear
    ''' it first.
    ''' </summary>
    Private bBetFakt As Boolean
    ''' <summary>
    ''' Hon of the journal entry selected through objJr, read once in ReportStart. Summary mode
    ''' prints it negated as the total unless bDelbet is set.
    ''' </summary>
    Private Kvittoarvode As Double
    Private dtmPrintingDate As Date
    Private strPath As String
    ''' <summary>
    ''' When True the header shows CardText. When False, the field's 2.1653 height is taken off the
    ''' computed paper height.
    ''' </summary>
    Public CardOkey As Boolean
    Public CardText As String
    ''' <summary>
    ''' True selects itemised mode, with one Detail pass per row. False, the default until SetSpes
    ''' is called, folds all rows into one line.
    ''' </summary>
    Private Spes As Boolean
    ''' <summary>
    ''' Counts rows formatted in itemised mode.
    ''' </summary>
    Private nuberOfRos As Integer

    ''' <summary>
    ''' Cleared in ReportStart when the VAT block is hidden, so the footer skips filling hidden
    ''' labels.
    ''' </summary>
    Private _showVatSummary As Boolean = True
    ''' <summary>
    ''' Collects amounts per VAT rate from every GetAmountDetails call and from the refund
    ''' subtraction. It is created with the report, and ReportStart does not reset it.
    ''' </summary>
    Private _vatSummary As New ReportVatSummaryNorway

    Sub New()
        MyBase.New()
        InitializeComponent()
        ' Paper width 3.1 minus 2 × 0.14 leaves 2.82, which fits PrintWidth 2.7.
        Me.PageSettings.Margins.Left = 0.14
        Me.PageSettings.Margins.Right = 0.14
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptMinikvittering))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.dArvode = New DataDynamics.ActiveReports.TextBox
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.lblTannbehandling = New DataDynamics.ActiveReports.Label
        Me.lblVatRate = New DataDynamics.ActiveReports.TextBox
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Dato = New DataDynamics.ActiveReports.TextBox
        Me.C1 = New DataDynamics.ActiveReports.TextBox
        Me.C2 = New DataDynamics.ActiveReports.TextBox
        Me.C3 = New DataDynamics.ActiveReports.TextBox
        Me.C4 = New DataDynamics.ActiveReports.TextBox
        Me.C5 = New DataDynamics.ActiveReports.TextBox
        Me.C6 = New DataDynamics.ActiveReports.TextBox
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.KvittoNr = New DataDynamics.ActiveReports.TextBox
        Me.fldKortInfo = New DataDynamics.ActiveReports.TextBox
        Me.P1 = New DataDynamics.ActiveReports.TextBox
        Me.P2 = New DataDynamics.ActiveReports.TextBox
        Me.P3 = New DataDynamics.ActiveReports.TextBox
        Me.P4 = New DataDynamics.ActiveReports.TextBox
        Me.C7 = New DataDynamics.ActiveReports.TextBox
        Me.lKopia = New DataDynamics.ActiveReports.TextBox
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.lblPatAvg = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.ReportHeader1 = New DataDynamics.ActiveReports.ReportHeader
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter
        Me.lblSTotal = New DataDynamics.ActiveReports.Label
        Me.lblSVat = New DataDynamics.ActiveReports.Label
        Me.lblSAmount = New DataDynamics.ActiveReports.Label
        Me.lblSInfo = New DataDynamics.ActiveReports.Label
        Me.lblHInfo = New DataDynamics.ActiveReports.Label
        Me.lblHAmount = New DataDynamics.ActiveReports.Label
        Me.lblHVat = New DataDynamics.ActiveReports.Label
        Me.lblHTotal = New DataDynamics.ActiveReports.Label
        Me.lblInfo15 = New DataDynamics.ActiveReports.Label
        Me.lblAmount15 = New DataDynamics.ActiveReports.Label
        Me.lblVat15 = New DataDynamics.ActiveReports.Label
        Me.lblTotal15 = New DataDynamics.ActiveReports.Label
        Me.lnH = New DataDynamics.ActiveReports.Line
        Me.lblInfo25 = New DataDynamics.ActiveReports.Label
        Me.lblAmount25 = New DataDynamics.ActiveReports.Label
        Me.lblVat25 = New DataDynamics.ActiveReports.Label
        Me.lblTotal25 = New DataDynamics.ActiveReports.Label
        Me.lblInfo0 = New DataDynamics.ActiveReports.Label
        Me.lblAmount0 = New DataDynamics.ActiveReports.Label
        Me.lblVat0 = New DataDynamics.ActiveReports.Label
        Me.lblTotal0 = New DataDynamics.ActiveReports.Label
        Me.lnS = New DataDynamics.ActiveReports.Line
        CType(Me.dArvode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTannbehandling, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVatRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fldKortInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lKopia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSVat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHVat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfo15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVat15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotal15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfo25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVat25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotal25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInfo0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVat0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTotal0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.CanShrink = True
        Me.Detail.ColumnSpacing = 0
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dArvode, Me.Line3, Me.lblTannbehandling, Me.lblVatRate})
        Me.Detail.Height = 0.1979167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'dArvode
        '
        Me.dArvode.Height = 0.1965278!
        Me.dArvode.Left = 1.976389!
        Me.dArvode.Name = "dArvode"
        Me.dArvode.Style = "font-size: 8pt; text-align: right; vertical-align: middle"
        Me.dArvode.Text = Nothing
        Me.dArvode.Top = 0!
        Me.dArvode.Width = 0.6888889!
        '
        'Line3
        '
        Me.Line3.Height = 0!
        Me.Line3.Left = 0!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 0.8861111!
        Me.Line3.Width = 3.002083!
        Me.Line3.X1 = 0!
        Me.Line3.X2 = 3.002083!
        Me.Line3.Y1 = 0.8861111!
        Me.Line3.Y2 = 0.8861111!
        '
        'lblTannbehandling
        '
        Me.lblTannbehandling.Height = 0.1965278!
        Me.lblTannbehandling.HyperLink = Nothing
        Me.lblTannbehandling.Left = 0.04724409!
        Me.lblTannbehandling.Name = "lblTannbehandling"
        Me.lblTannbehandling.Style = "font-size: 8.5pt; vertical-align: middle; white-space: nowrap; ddo-char-set: 0"
        Me.lblTannbehandling.Text = Nothing
        Me.lblTannbehandling.Top = 0!
        Me.lblTannbehandling.Width = 1.401756!
        '
        'lblVatRate
        '
        Me.lblVatRate.Height = 0.1965278!
        Me.lblVatRate.Left = 1.511!
        Me.lblVatRate.Name = "lblVatRate"
        Me.lblVatRate.Style = "font-size: 8pt; text-align: right; vertical-align: middle"
        Me.lblVatRate.Text = Nothing
        Me.lblVatRate.Top = 0!
        Me.lblVatRate.Width = 0.4028889!
        '
        'Label12
        '
        Me.Label12.Height = 0.1972222!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 1.965972!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-size: 8pt; text-align: center; vertical-align: middle"
        Me.Label12.Text = "Beløp"
        Me.Label12.Top = 4.970139!
        Me.Label12.Width = 0.6888889!
        '
        'Logo
        '
        Me.Logo.Height = 0.8854167!
        Me.Logo.HyperLink = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.Left = 0.04652777!
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Name = "Logo"
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.Logo.Top = 0.09861111!
        Me.Logo.Width = 0.6888889!
        '
        'Label4
        '
        Me.Label4.Height = 0.1653543!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0.04652777!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-weight: bold; ddo-char-set: 0"
        Me.Label4.Text = "Kontant/Kort"
        Me.Label4.Top = 2.400695!
        Me.Label4.Width = 0.9347222!
        '
        'Label3
        '
        Me.Label3.Height = 0.1479167!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.04652777!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.Label3.Text = "Dato:"
        Me.Label3.Top = 2.579861!
        Me.Label3.Width = 0.9347222!
        '
        'Dato
        '
        Me.Dato.Height = 0.1479167!
        Me.Dato.Left = 1.079861!
        Me.Dato.Name = "Dato"
        Me.Dato.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.Dato.Text = Nothing
        Me.Dato.Top = 2.579861!
        Me.Dato.Width = 0.9347222!
        '
        'C1
        '
        Me.C1.Height = 0.1965278!
        Me.C1.Left = 0.9319444!
        Me.C1.MultiLine = False
        Me.C1.Name = "C1"
        Me.C1.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C1.Text = Nothing
        Me.C1.Top = 0.09861111!
        Me.C1.Width = 1.772222!
        '
        'C2
        '
        Me.C2.Height = 0.1972222!
        Me.C2.Left = 0.9319444!
        Me.C2.MultiLine = False
        Me.C2.Name = "C2"
        Me.C2.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C2.Text = Nothing
        Me.C2.Top = 0.2951389!
        Me.C2.Width = 1.772222!
        '
        'C3
        '
        Me.C3.Height = 0.1965278!
        Me.C3.Left = 0.9319444!
        Me.C3.MultiLine = False
        Me.C3.Name = "C3"
        Me.C3.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C3.Text = Nothing
        Me.C3.Top = 0.4923611!
        Me.C3.Width = 1.772222!
        '
        'C4
        '
        Me.C4.Height = 0.1972222!
        Me.C4.Left = 0.9319444!
        Me.C4.MultiLine = False
        Me.C4.Name = "C4"
        Me.C4.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C4.Text = Nothing
        Me.C4.Top = 0.6888888!
        Me.C4.Width = 1.772222!
        '
        'C5
        '
        Me.C5.Height = 0.1965278!
        Me.C5.Left = 0.9319444!
        Me.C5.MultiLine = False
        Me.C5.Name = "C5"
        Me.C5.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C5.Text = Nothing
        Me.C5.Top = 0.8861111!
        Me.C5.Width = 1.772222!
        '
        'C6
        '
        Me.C6.Height = 0.1972222!
        Me.C6.Left = 0.9319444!
        Me.C6.MultiLine = False
        Me.C6.Name = "C6"
        Me.C6.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C6.Text = Nothing
        Me.C6.Top = 1.082639!
        Me.C6.Width = 1.772222!
        '
        'Label1
        '
        Me.Label1.Height = 0.1653543!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 1.079861!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.Label1.Text = "Kvitteringsnr:"
        Me.Label1.Top = 2.400695!
        Me.Label1.Width = 0.9527559!
        '
        'KvittoNr
        '
        Me.KvittoNr.Height = 0.1653543!
        Me.KvittoNr.Left = 2.063889!
        Me.KvittoNr.Name = "KvittoNr"
        Me.KvittoNr.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.KvittoNr.Text = Nothing
        Me.KvittoNr.Top = 2.400695!
        Me.KvittoNr.Width = 0.5909723!
        '
        'fldKortInfo
        '
        Me.fldKortInfo.CanShrink = True
        Me.fldKortInfo.Height = 2.165278!
        Me.fldKortInfo.Left = 0.04652777!
        Me.fldKortInfo.Name = "fldKortInfo"
        Me.fldKortInfo.Style = "font-family: Courier New; font-size: 7.5pt; ddo-char-set: 0"
        Me.fldKortInfo.Text = Nothing
        Me.fldKortInfo.Top = 2.75625!
        Me.fldKortInfo.Width = 2.608!
        '
        'P1
        '
        Me.P1.Height = 0.1965278!
        Me.P1.Left = 0.04652777!
        Me.P1.Name = "P1"
        Me.P1.Style = "font-weight: bold; ddo-char-set: 0"
        Me.P1.Text = Nothing
        Me.P1.Top = 1.575!
        Me.P1.Width = 2.608333!
        '
        'P2
        '
        Me.P2.Height = 0.1972222!
        Me.P2.Left = 0.04652777!
        Me.P2.Name = "P2"
        Me.P2.Style = "font-weight: bold; ddo-char-set: 0"
        Me.P2.Text = Nothing
        Me.P2.Top = 1.771528!
        Me.P2.Width = 2.608333!
        '
        'P3
        '
        Me.P3.Height = 0.1965278!
        Me.P3.Left = 0.04652777!
        Me.P3.Name = "P3"
        Me.P3.Style = "font-weight: bold; ddo-char-set: 0"
        Me.P3.Text = Nothing
        Me.P3.Top = 1.96875!
        Me.P3.Width = 2.608333!
        '
        'P4
        '
        Me.P4.Height = 0.1972222!
        Me.P4.Left = 0.04652777!
        Me.P4.Name = "P4"
        Me.P4.Style = "font-weight: bold; ddo-char-set: 0"
        Me.P4.Text = Nothing
        Me.P4.Top = 2.165278!
        Me.P4.Width = 2.608333!
        '
        'C7
        '
        Me.C7.Height = 0.1965278!
        Me.C7.Left = 0.9319444!
        Me.C7.MultiLine = False
        Me.C7.Name = "C7"
        Me.C7.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.C7.Text = Nothing
        Me.C7.Top = 1.279861!
        Me.C7.Width = 1.772222!
        '
        'lKopia
        '
        Me.lKopia.Height = 0.1479167!
        Me.lKopia.Left = 2.063889!
        Me.lKopia.Name = "lKopia"
        Me.lKopia.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lKopia.Text = "KOPI"
        Me.lKopia.Top = 2.579861!
        Me.lKopia.Visible = False
        Me.lKopia.Width = 0.5909723!
        '
        'Line7
        '
        Me.Line7.Height = 0!
        Me.Line7.Left = 0!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 5.167361!
        Me.Line7.Width = 2.804861!
        Me.Line7.X1 = 0!
        Me.Line7.X2 = 2.804861!
        Me.Line7.Y1 = 5.167361!
        Me.Line7.Y2 = 5.167361!
        '
        'lblPatAvg
        '
        Me.lblPatAvg.Height = 0.1965278!
        Me.lblPatAvg.HyperLink = Nothing
        Me.lblPatAvg.Left = 1.965972!
        Me.lblPatAvg.Name = "lblPatAvg"
        Me.lblPatAvg.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; vertical-align: middle; d" & _
            "do-char-set: 0"
        Me.lblPatAvg.Text = Nothing
        Me.lblPatAvg.Top = 0.04930555!
        Me.lblPatAvg.Width = 0.6888889!
        '
        'Label17
        '
        Me.Label17.Height = 0.1965278!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.7354167!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; vertical-align: middle; d" & _
            "do-char-set: 0"
        Me.Label17.Text = "Total:"
        Me.Label17.Top = 0.04930555!
        Me.Label17.Width = 1.230556!
        '
        'Line4
        '
        Me.Line4.Height = 0!
        Me.Line4.Left = 0!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 1.287!
        Me.Line4.Width = 2.732284!
        Me.Line4.X1 = 0!
        Me.Line4.X2 = 2.732284!
        Me.Line4.Y1 = 1.287!
        Me.Line4.Y2 = 1.287!
        '
        'Line5
        '
        Me.Line5.Height = 0!
        Me.Line5.Left = 0!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0!
        Me.Line5.Width = 2.732284!
        Me.Line5.X1 = 0!
        Me.Line5.X2 = 2.732284!
        Me.Line5.Y1 = 0!
        Me.Line5.Y2 = 0!
        '
        'ReportHeader1
        '
        Me.ReportHeader1.CanShrink = True
        Me.ReportHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label12, Me.Logo, Me.Label4, Me.Label3, Me.Dato, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.Label1, Me.KvittoNr, Me.fldKortInfo, Me.P1, Me.P2, Me.P3, Me.P4, Me.C7, Me.lKopia, Me.Line7, Me.Label2})
        Me.ReportHeader1.Height = 5.167361!
        Me.ReportHeader1.Name = "ReportHeader1"
        '
        'Label2
        '
        Me.Label2.Height = 0.1972222!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.511!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt; text-align: center; vertical-align: middle"
        Me.Label2.Text = "Mva %"
        Me.Label2.Top = 4.97!
        Me.Label2.Width = 0.403!
        '
        'ReportFooter1
        '
        Me.ReportFooter1.CanShrink = True
        Me.ReportFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblSTotal, Me.lblSVat, Me.lblSAmount, Me.lblSInfo, Me.lblPatAvg, Me.Label17, Me.Line4, Me.Line5, Me.lblHInfo, Me.lblHAmount, Me.lblHVat, Me.lblHTotal, Me.lblInfo15, Me.lblAmount15, Me.lblVat15, Me.lblTotal15, Me.lnH, Me.lblInfo25, Me.lblAmount25, Me.lblVat25, Me.lblTotal25, Me.lblInfo0, Me.lblAmount0, Me.lblVat0, Me.lblTotal0, Me.lnS})
        Me.ReportFooter1.Height = 1.3!
        Me.ReportFooter1.KeepTogether = True
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'lblSTotal
        '
        Me.lblSTotal.Height = 0.1875!
        Me.lblSTotal.HyperLink = Nothing
        Me.lblSTotal.Left = 1.855!
        Me.lblSTotal.Name = "lblSTotal"
        Me.lblSTotal.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblSTotal.Text = ""
        Me.lblSTotal.Top = 1.1!
        Me.lblSTotal.Width = 0.812!
        '
        'lblSVat
        '
        Me.lblSVat.Height = 0.1875!
        Me.lblSVat.HyperLink = Nothing
        Me.lblSVat.Left = 1.173!
        Me.lblSVat.Name = "lblSVat"
        Me.lblSVat.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblSVat.Text = ""
        Me.lblSVat.Top = 1.101001!
        Me.lblSVat.Width = 0.625!
        '
        'lblSAmount
        '
        Me.lblSAmount.Height = 0.188!
        Me.lblSAmount.HyperLink = Nothing
        Me.lblSAmount.Left = 0.53!
        Me.lblSAmount.Name = "lblSAmount"
        Me.lblSAmount.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblSAmount.Text = ""
        Me.lblSAmount.Top = 1.101!
        Me.lblSAmount.Width = 0.6!
        '
        'lblSInfo
        '
        Me.lblSInfo.Height = 0.188!
        Me.lblSInfo.HyperLink = Nothing
        Me.lblSInfo.Left = 0.04700012!
        Me.lblSInfo.Name = "lblSInfo"
        Me.lblSInfo.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblSInfo.Text = "Sum"
        Me.lblSInfo.Top = 1.101!
        Me.lblSInfo.Width = 0.45!
        '
        'lblHInfo
        '
        Me.lblHInfo.Height = 0.188!
        Me.lblHInfo.HyperLink = Nothing
        Me.lblHInfo.Left = 0.04700012!
        Me.lblHInfo.Name = "lblHInfo"
        Me.lblHInfo.Style = "font-size: 8pt; text-align: left; ddo-char-set: 1"
        Me.lblHInfo.Text = "Mva %"
        Me.lblHInfo.Top = 0.3510001!
        Me.lblHInfo.Width = 0.45!
        '
        'lblHAmount
        '
        Me.lblHAmount.Height = 0.188!
        Me.lblHAmount.HyperLink = Nothing
        Me.lblHAmount.Left = 0.53!
        Me.lblHAmount.Name = "lblHAmount"
        Me.lblHAmount.Style = "font-size: 8pt; text-align: left; ddo-char-set: 1"
        Me.lblHAmount.Text = "Grunnlag"
        Me.lblHAmount.Top = 0.351!
        Me.lblHAmount.Width = 0.6!
        '
        'lblHVat
        '
        Me.lblHVat.Height = 0.1875!
        Me.lblHVat.HyperLink = Nothing
        Me.lblHVat.Left = 1.173!
        Me.lblHVat.Name = "lblHVat"
        Me.lblHVat.Style = "font-size: 8pt; text-align: left; ddo-char-set: 1"
        Me.lblHVat.Text = "Mva beløp"
        Me.lblHVat.Top = 0.3510001!
        Me.lblHVat.Width = 0.625!
        '
        'lblHTotal
        '
        Me.lblHTotal.Height = 0.1875!
        Me.lblHTotal.HyperLink = Nothing
        Me.lblHTotal.Left = 1.855!
        Me.lblHTotal.Name = "lblHTotal"
        Me.lblHTotal.Style = "font-size: 8pt; text-align: left; ddo-char-set: 1"
        Me.lblHTotal.Text = "Totalt inkl. mva"
        Me.lblHTotal.Top = 0.3500001!
        Me.lblHTotal.Width = 0.812!
        '
        'lblInfo15
        '
        Me.lblInfo15.Height = 0.188!
        Me.lblInfo15.HyperLink = Nothing
        Me.lblInfo15.Left = 0.04700012!
        Me.lblInfo15.Name = "lblInfo15"
        Me.lblInfo15.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblInfo15.Text = "15 %"
        Me.lblInfo15.Top = 0.5400001!
        Me.lblInfo15.Width = 0.45!
        '
        'lblAmount15
        '
        Me.lblAmount15.Height = 0.188!
        Me.lblAmount15.HyperLink = Nothing
        Me.lblAmount15.Left = 0.53!
        Me.lblAmount15.Name = "lblAmount15"
        Me.lblAmount15.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblAmount15.Text = ""
        Me.lblAmount15.Top = 0.54!
        Me.lblAmount15.Width = 0.6!
        '
        'lblVat15
        '
        Me.lblVat15.Height = 0.1875!
        Me.lblVat15.HyperLink = Nothing
        Me.lblVat15.Left = 1.173!
        Me.lblVat15.Name = "lblVat15"
        Me.lblVat15.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblVat15.Text = ""
        Me.lblVat15.Top = 0.5400001!
        Me.lblVat15.Width = 0.625!
        '
        'lblTotal15
        '
        Me.lblTotal15.Height = 0.1875!
        Me.lblTotal15.HyperLink = Nothing
        Me.lblTotal15.Left = 1.855!
        Me.lblTotal15.Name = "lblTotal15"
        Me.lblTotal15.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblTotal15.Text = ""
        Me.lblTotal15.Top = 0.5400001!
        Me.lblTotal15.Width = 0.812!
        '
        'lnH
        '
        Me.lnH.Height = 0.001001!
        Me.lnH.Left = 0.04700012!
        Me.lnH.LineWeight = 1.0!
        Me.lnH.Name = "lnH"
        Me.lnH.Top = 0.5410001!
        Me.lnH.Width = 2.616028!
        Me.lnH.X1 = 0.04700012!
        Me.lnH.X2 = 2.663028!
        Me.lnH.Y1 = 0.5420011!
        Me.lnH.Y2 = 0.5410001!
        '
        'lblInfo25
        '
        Me.lblInfo25.Height = 0.188!
        Me.lblInfo25.HyperLink = Nothing
        Me.lblInfo25.Left = 0.04700012!
        Me.lblInfo25.Name = "lblInfo25"
        Me.lblInfo25.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblInfo25.Text = "25 %"
        Me.lblInfo25.Top = 0.7300001!
        Me.lblInfo25.Width = 0.45!
        '
        'lblAmount25
        '
        Me.lblAmount25.Height = 0.188!
        Me.lblAmount25.HyperLink = Nothing
        Me.lblAmount25.Left = 0.53!
        Me.lblAmount25.Name = "lblAmount25"
        Me.lblAmount25.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblAmount25.Text = ""
        Me.lblAmount25.Top = 0.73!
        Me.lblAmount25.Width = 0.6!
        '
        'lblVat25
        '
        Me.lblVat25.Height = 0.1875!
        Me.lblVat25.HyperLink = Nothing
        Me.lblVat25.Left = 1.173!
        Me.lblVat25.Name = "lblVat25"
        Me.lblVat25.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblVat25.Text = ""
        Me.lblVat25.Top = 0.7300001!
        Me.lblVat25.Width = 0.625!
        '
        'lblTotal25
        '
        Me.lblTotal25.Height = 0.1875!
        Me.lblTotal25.HyperLink = Nothing
        Me.lblTotal25.Left = 1.855!
        Me.lblTotal25.Name = "lblTotal25"
        Me.lblTotal25.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblTotal25.Text = ""
        Me.lblTotal25.Top = 0.7300001!
        Me.lblTotal25.Width = 0.812!
        '
        'lblInfo0
        '
        Me.lblInfo0.Height = 0.188!
        Me.lblInfo0.HyperLink = Nothing
        Me.lblInfo0.Left = 0.04700012!
        Me.lblInfo0.Name = "lblInfo0"
        Me.lblInfo0.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblInfo0.Text = "*Unntatt"
        Me.lblInfo0.Top = 0.9200002!
        Me.lblInfo0.Width = 0.45!
        '
        'lblAmount0
        '
        Me.lblAmount0.Height = 0.188!
        Me.lblAmount0.HyperLink = Nothing
        Me.lblAmount0.Left = 0.53!
        Me.lblAmount0.Name = "lblAmount0"
        Me.lblAmount0.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblAmount0.Text = ""
        Me.lblAmount0.Top = 0.92!
        Me.lblAmount0.Width = 0.6!
        '
        'lblVat0
        '
        Me.lblVat0.Height = 0.1875!
        Me.lblVat0.HyperLink = Nothing
        Me.lblVat0.Left = 1.173!
        Me.lblVat0.Name = "lblVat0"
        Me.lblVat0.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblVat0.Text = ""
        Me.lblVat0.Top = 0.9200002!
        Me.lblVat0.Width = 0.625!
        '
        'lblTotal0
        '
        Me.lblTotal0.Height = 0.1875!
        Me.lblTotal0.HyperLink = Nothing
        Me.lblTotal0.Left = 1.855!
        Me.lblTotal0.Name = "lblTotal0"
        Me.lblTotal0.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.lblTotal0.Text = ""
        Me.lblTotal0.Top = 0.9200002!
        Me.lblTotal0.Width = 0.812!
        '
        'lnS
        '
        Me.lnS.Height = 0.001001!
        Me.lnS.Left = 0.04700012!
        Me.lnS.LineWeight = 1.0!
        Me.lnS.Name = "lnS"
        Me.lnS.Top = 1.1!
        Me.lnS.Width = 2.616028!
        Me.lnS.X1 = 0.04700012!
        Me.lnS.X2 = 2.663028!
        Me.lnS.Y1 = 1.1!
        Me.lnS.Y2 = 1.101001!
        '
        'rptMinikvittering
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Bottom = 0.2!
        Me.PageSettings.Margins.Top = 0.2!
        Me.PageSettings.PaperHeight = 5.167!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.Custom
        Me.PageSettings.PaperName = "Custom paper"
        Me.PageSettings.PaperWidth = 3.1!
        Me.PrintWidth = 2.7!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.ReportFooter1)
        CType(Me.dArvode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTannbehandling, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVatRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KvittoNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fldKortInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lKopia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatAvg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSVat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHVat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfo15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVat15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotal15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfo25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVat25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotal25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInfo0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVat0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTotal0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Runs before any section formats. It loads the receipt total, opens the rows to print, picks
    ''' the mode flags, resets totals, trims the footer and sizes the paper from the row count.
    ''' Detail_Format needs rs left on its first row.
    ''' </summary>
    Private Sub rptMinikvittering_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        rs = New ADODB.RecordsetClass
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Only bDelbet is cleared here; bBetFakt keeps any earlier value.
        bDelbet = False
        rs.Open("Select Hon,Dato From Journal Where  ID=" & CLng(objJr.rs.Fields("ID").Value), AdoCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        ' This detaches the recordset after the client cursor has fetched it. The next Open passes
        ' the connection again.
        rs.ActiveConnection = Nothing

        ' Kvittoarvode and dtmPrintingDate come from this first query. The recordset is then
        ' closed so the same object can be reopened for the rows.
        Kvittoarvode = IkkeNullTall(rs.Fields("Hon").Value)
        dtmPrintingDate = rs.Fields("Dato").Value
        ' State 0 is adStateClosed, so Close is only called on an open recordset.
        If rs.State <> 0 Then
            rs.Close()
        End If

        ' Codes 7500 and 7501 are left out. Rows are tied to the payment through BetID and the
        ' current patient, in date order.
        rs.Open("SELECT Tann,Dato,Kode,TidsDebTid,FL1,FL2,FL3,FL4,FL5,UtskTekst,Tekst,Hon,FKHon,FKHon1,TakstID,Takst, MvaSats FROM Journal WHERE Kode NOT IN (7500, 7501) AND BetID=" & prnFaktId & " AND PID = " & GLBPID & " ORDER BY Dato", AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' The row count feeds the paper height computed below.
        Dim nrOfRows As Integer = 0

        ' If the payment has no rows, the single journal entry is used instead. A null FaktID
        ' selects bDelbet, otherwise bBetFakt, and both flip the sign of the amounts.
        If rs.EOF Then
            rs.Close()
            ' This fallback reads the single entry under objJr and adds FaktID to choose the mode.
            ' It still filters out Kode 7500 and 7501.
            rs.Open("SELECT FaktID,Tann,Dato,Kode,TidsDebTid,FL1,FL2,FL3,FL4,FL5,UtskTekst,Tekst,Hon,FKHon,FKHon1,TakstID,Takst, MvaSats FROM Journal WHERE Kode NOT IN (7500, 7501) AND ID=" & CLng(objJr.rs.Fields("ID").Value), AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            If IsDBNull(rs.Fields("FaktID").Value) Then
                bDelbet = True
            Else
                bBetFakt = True
            End If
        End If

        Logo.Image = WkrPrint.LogoType

        ' Counting rows runs the cursor to EOF, so MoveFirst must follow. The client cursor
        ' location set before opening is what lets this forward-only open rewind.
        While Not rs.EOF
            nrOfRows = nrOfRows + 1
            rs.MoveNext()
        End While

        rs.MoveFirst()

        ' Totals start at zero for each run, because Detail_Format only ever adds to them.
        FaktSum = 0
        AdelSum = 0
        TotalSum = 0
        TkSum = 0
        PasSum = 0
        ' The total shows 0 if no Detail pass writes a figure.
        lblPatAvg.Text = 0
        i = 0
        RptEnd = False

        ' Line3 sits at 0.886, below the 0.198 Detail height, and stays hidden for every row.
        Line3.Visible = False

        ' The VAT column and Norwegian summary appear only in itemised mode without a refund.
        ' Otherwise the footer shrinks to end at the Total line, 0.0493 + 0.1965 = 0.2458.
        If Not Spes Or bBetFakt Or bDelbet Then
            ' Hides the Mva % heading in the header and the rate cell in each row.
            Label2.Visible = False
            lblVatRate.Visible = False
            HideVatSummary()

            ' ReportFooter1_Format checks this flag, so the hidden labels are never filled.
            _showVatSummary = False

            ' Line4 moves to the bottom of the Total label, and the footer is cut to that point:
            ' 0.2458 instead of 1.3.
            Dim yPos As Single = Label17.Top + Label17.Height
            Line4.Y1 = yPos
            Line4.Y2 = yPos
            ReportFooter1.Height = yPos
        End If

        ' Paper height is the rows plus both sections plus 0.8. For example, 3 rows with the VAT
        ' summary give 3 × 0.1979 + 5.1674 + 1.3 + 0.8 = 7.861. Without card text it is 5.696.
        Dim height As Single = nrOfRows * Detail.Height + ReportHeader1.Height + ReportFooter1.Height + 0.8

        ' The card text field is 2.1653 high. Taking it off here matches the header shrinking when
        ' the field stays empty.
        If Not CardOkey Then
            height -= fldKortInfo.Height
        End If

        Me.PageSettings.PaperHeight = height

        Me.Document.Printer.PrinterName = ""

    End Sub

    ''' <summary>
    ''' Formats Detail in one of three ways: one row per pass in itemised mode, all rows at once in
    ''' summary mode, or, once rs is at EOF, a final pass that prints the refund row when TkSum is
    ''' nonzero. LayoutAction decides how each pass ends.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' If any statement raises an error, formatting continues with the next statement in this
        ' handler.
        On Error Resume Next

        ' Once the first row is formatted, the paper height computed in ReportStart is replaced by
        ' 30 for the rest of the run.
        Me.PageSettings.PaperHeight = 30

        ' After the footer sets rs to Nothing, a later pass changes nothing in the section.
        If Not rs Is Nothing Then
            ' The "*" stays for a zero rate and marks the row as exempt, matching "*Unntatt" in
            ' the summary.
            lblVatRate.Text = "*"

            If Not rs.EOF And Spes Then
                If bDelbet Then
                    ' With bDelbet the row text is resource 9089 whatever the Kode, the same text
                    ' GetName gives code 2000.
                    lblTannbehandling.Text = LoadResString(9089)
                Else
                    lblTannbehandling.Text = IkkeNull(GetName(rs.Fields("Kode").Value))
                End If

                Dim AmountA As Double
                Dim AmountB As Double
                Dim VatRate As Double
                ' Each call also adds the row to _vatSummary, so every row must pass through here
                ' exactly once or the breakdown counts it twice.
                GetAmountDetails(rs.Fields("Hon").Value, rs.Fields("MvaSats").Value, AmountA, AmountB, VatRate)
                ' A rate of 25 prints as "25%"; a zero rate keeps the "*".
                If (VatRate <> 0) Then lblVatRate.Text = VatRate.ToString & "%"

                If bDelbet Or bBetFakt Then
                    ' In both refund modes, amounts and FKHon are summed negated, so the total
                    ' prints as a negative figure.
                    dArvode.Text = Format((AmountA + AmountB) * -1, "#,##0.00")
                    TotalSum = TotalSum + (AmountA + AmountB) * -1

                    ' Only a non-null FKHon is added to TkSum.
                    If Not IsDBNull(rs.Fields("FKHon").Value) Then
                        TkSum = TkSum + (rs.Fields("FKHon").Value * -1)
                    ElseIf Not IsDBNull(rs.Fields("FKHon1").Value) Then
                    End If
                Else
                    ' In normal mode the row prints amount plus VAT as returned by
                    ' GetAmountDetails. For example, 800 and 200 give 1000 here and in TotalSum.
                    dArvode.Text = Format((AmountA + AmountB), "#,##0.00")
                    TotalSum = TotalSum + AmountA + AmountB

                    If Not IsDBNull(rs.Fields("FKHon").Value) Then
                        TkSum = TkSum + rs.Fields("FKHon").Value
                    ElseIf Not IsDBNull(rs.Fields("FKHon1").Value) Then
                    End If
                End If

                ' Rewritten on every row, so after the last row it holds the full TotalSum unless
                ' the refund pass overwrites it.
                lblPatAvg.Text = Format(TotalSum, "#,##0.00")

                nuberOfRos += 1
                ' GetName has already read this row, so the EOF test below looks at the row after
                ' it.
                rs.MoveNext()

                ' A nonzero TkSum needs one more Detail pass to print the refund row, so
                ' PrintSection is added only when no rows and no refund remain.
                If Not rs.EOF Or TkSum <> 0 Then
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                Else
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                End If

            ElseIf Not rs.EOF And Not Spes Then

                ' This summary mode folds all rows into one line in a single Detail pass.
                Dim AmountA, AmountB, VatRate As Double

                ' Every row is consumed here, so rs ends at EOF and any further pass takes the
                ' final branch.
                While Not rs.EOF
                    ' Each row still goes into _vatSummary one by one, even though only one line
                    ' prints.
                    GetAmountDetails(rs.Fields("Hon").Value, rs.Fields("MvaSats").Value, AmountA, AmountB, VatRate)
                    TotalSum = TotalSum + AmountA + AmountB

                    If Not IsDBNull(rs.Fields("FKHon").Value) Then
                        ' In this mode FKHon is added without negation, whatever the refund flags.
                        TkSum = TkSum + rs.Fields("FKHon").Value
                    ElseIf Not IsDBNull(rs.Fields("FKHon1").Value) Then
                    End If

                    rs.MoveNext()
                End While

                ' Resource 9072 is the same text GetName gives codes 29200 to 29399.
                If WkrPrint.KjOrt Then
                    lblTannbehandling.Text = LoadResString(9072)
                Else
                    lblTannbehandling.Text = LoadResString(9088)
                End If

                ' Only the printed figure is negated. TotalSum stays as summed, which the final
                ' pass uses in TotalSum - TkSum.
                If bBetFakt Or bDelbet Then
                    dArvode.Text = Format(TotalSum * -1, "#,##0.00")
                Else
                    dArvode.Text = Format(TotalSum, "#,##0.00")
                End If

                ' In both the bBetFakt and normal cases, the total comes from the Hon of the
                ' selected journal entry rather than from the summed rows.
                If bDelbet Then
                    ' Only bDelbet uses the summed rows, negated.
                    lblPatAvg.Text = Format(TotalSum * -1, "#,##0.00")
                ElseIf bBetFakt Then
                    lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")
                Else
                    lblPatAvg.Text = Format(Kvittoarvode * -1, "#,##0.00")
                End If

                ' A nonzero TkSum asks for one more Detail pass to print the refund row.
                If TkSum <> 0 Then
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
                Else
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                End If

            Else
                ' This is the final pass. For example, TotalSum 1000 and TkSum 300 print -300.00
                ' on the row and 700.00 as the total. The VAT summary is reduced by the same
                ' refund.
                If TkSum <> 0 Then
                    ' A positive TkSum prints resource 9090 alone. A negative one, as itemised
                    ' refund mode produces from positive FKHon, adds resource 355 in front.
                    If TkSum > 0 Then
                        lblTannbehandling.Text = LoadResString(9090)
                    Else
                        lblTannbehandling.Text = LoadResString(355) & ": " & LoadResString(9090)
                    End If
                    dArvode.Text = Format((TkSum * -1), "#,##0.00")
                    lblPatAvg.Text = Format(TotalSum - TkSum, "#,##0.00")
                    _vatSummary.SubstractRefund(TkSum)
                End If
                ' This tells the footer to close and release the recordset.
                RptEnd = True
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            End If

        End If

    End Sub

    ''' <summary>
    ''' Must be called before the report runs, because ReportStart and Detail_Format read Spes.
    ''' </summary>
    Public Sub SetSpes(ByVal specified As Boolean)
        Spes = specified
    End Sub

    'function returns name of oKode
    Public Function GetName(ByVal oKode As Integer) As String
        ' Known codes map to fixed resource strings, and any other code prints the row's own text.
        ' Adding a case here changes the printed name of every row with that code.
        Select Case oKode
            Case 2000
                GetName = LoadResString(9089)
            Case 2500
                GetName = LoadResString(2862)
            Case 24000
                GetName = LoadResString(9061)
            Case 24200
                GetName = LoadResString(9062)
            Case 24300
                GetName = LoadResString(9063)
            Case 25000
                GetName = LoadResString(9064)
            ' These two codes share resource 9065.
            Case 25500, 29240
                GetName = LoadResString(9065)
            Case 29400
                GetName = LoadResString(9066)
            Case 24400
                GetName = LoadResString(9067)
            Case 28000
                GetName = LoadResString(9068)
            Case 28100
                GetName = LoadResString(9069)
            Case 28200
                GetName = LoadResString(9070)
            Case 27000
                GetName = LoadResString(9071)
            ' 29240 falls in this range but is caught earlier by the 25500 case, because Select
            ' Case takes the first match.
            Case 29200 To 29399
                GetName = LoadResString(9072)
            Case 25200
                GetName = LoadResString(9073)
            Case 24100
                GetName = LoadResString(9074)
            Case 29600
                GetName = LoadResString(9075)
            Case 29700
                GetName = LoadResString(9076)
            Case 29800
                GetName = LoadResString(9077)
            Case 25100
                GetName = LoadResString(9078)
            Case 29850
                GetName = LoadResString(9079)
            Case 26000
                GetName = LoadResString(9080)
            Case 26100
                GetName = LoadResString(9081)
            Case 26300
                GetName = LoadResString(9082)
            Case 26400
                GetName = LoadResString(9083)
            Case 26500
                GetName = LoadResString(9084)
            Case 24500
                GetName = LoadResString(9085)
            Case 26200
                GetName = LoadResString(9086)
            Case 27500
                GetName = LoadResString(9087)
            Case Else
                ' This reads the current recordset row, so rs must still point at the row being
                ' formatted.
                If IsDBNull(rs.Fields("UtskTekst").Value) Then
                    GetName = IkkeNull(rs.Fields("Tekst").Value)
                Else
                    GetName = rs.Fields("UtskTekst").Value.ToString
                End If
        End Select

    End Function

    Private Sub ReportFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportFooter1.Format
        ' This runs after every Detail pass, so the summary already includes all rows and any
        ' refund subtraction.
        If _showVatSummary Then
            UpdateVatSummary()
        End If

        ' Closing here ends use of the recordset after the last row. Detail_Format's check for
        ' Nothing keeps any later pass from reading it.
        If Not rs Is Nothing Then

            If rs.State <> 0 Then
                rs.Close()
            End If

            rs = Nothing

        End If

    End Sub

    ''' <summary>
    ''' CardText must be set before the run, because the header formats before any Detail pass.
    ''' </summary>
    Private Sub ReportHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader1.Format

        ' Without card text the field stays empty, and its height was already subtracted from the
        ' paper.
        If CardOkey Then
            fldKortInfo.Visible = True
            fldKortInfo.Text = CardText
        End If

    End Sub

    ''' <summary>
    ''' Copies the per-rate figures from _vatSummary into the footer labels. The exempt row always
    ''' shows zero VAT, and only the rows for exempt, 15 % and 25 % exist.
    ''' </summary>
    Private Sub UpdateVatSummary()
        lblVat0.Text = FormatAmout(0)
        lblAmount0.Text = FormatAmout(_vatSummary.Amount0)
        lblTotal0.Text = FormatAmout(_vatSummary.TotalAmount0)

        lblVat15.Text = FormatAmout(_vatSummary.Vat15)
        lblAmount15.Text = FormatAmout(_vatSummary.Amount15)
        lblTotal15.Text = FormatAmout(_vatSummary.TotalAmount15)

        lblVat25.Text = FormatAmout(_vatSummary.Vat25)
        lblAmount25.Text = FormatAmout(_vatSummary.Amount25)
        lblTotal25.Text = FormatAmout(_vatSummary.TotalAmount25)

        lblSVat.Text = FormatAmout(_vatSummary.TotalVat)
        lblSAmount.Text = FormatAmout(_vatSummary.TotalAmount)
        lblSTotal.Text = FormatAmout(_vatSummary.Total)
    End Sub

    ''' <summary>
    ''' Hides every label and both lines of the VAT block. ReportStart also cuts the footer height
    ''' after calling this.
    ''' </summary>
    Private Sub HideVatSummary()
        lblHInfo.Visible = False
        lblHVat.Visible = False
        lblHAmount.Visible = False
        lblHTotal.Visible = False

        lblInfo15.Visible = False
        lblVat15.Visible = False
        lblAmount15.Visible = False
        lblTotal15.Visible = False

        lblInfo25.Visible = False
        lblVat25.Visible = False
        lblAmount25.Visible = False
        lblTotal25.Visible = False

        lblInfo0.Visible = False
        lblVat0.Visible = False
        lblAmount0.Visible = False
        lblTotal0.Visible = False

        lblSInfo.Visible = False
        lblSVat.Visible = False
        lblSAmount.Visible = False
        lblSTotal.Visible = False

        lnH.Visible = False
        lnS.Visible = False
    End Sub

    ''' <summary>
    ''' The result is the formatted text with two decimals and group separators.
    ''' </summary>
    Private Function FormatAmout(ByVal amount As Double)
        ' Format follows the current culture. For example, 1234.5 becomes "1 234,50" under
        ' Norwegian settings and "1,234.50" under US English.
        Return Format(amount, "#,##0.00")
    End Function

    ''' <summary>
    ''' A null or unparsable amount or rate counts as zero.
    ''' </summary>
    Private Sub GetAmountDetails(ByVal dbAmount As Object, ByVal dbVatRate As Object, ByRef amount As Double, ByRef vat As Double, ByRef vatRate As Double)
        ' Both outputs start at zero; vat is passed on as received.
        amount = 0
        vatRate = 0
        If Not IsDBNull(dbAmount) Then
            ' The field value is turned into a string and parsed back under the current culture. A
            ' value that fails to parse leaves amount at zero.
            Double.TryParse(dbAmount, amount)
        End If

        If Not IsDBNull(dbVatRate) Then
            Double.TryParse(dbVatRate, vatRate)
        End If

        ' Every call adds to the running VAT summary. Callers print amount plus vat as the row's
        ' figure.
        _vatSummary.AddAmount(amount, vatRate, vat)
    End Sub

End Class
