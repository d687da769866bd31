''' <summary>
''' Prints an invoice built from the stored payment rows for one id, one detail line per row, with a
''' giro slip in the page footer. ReportStart opens a forward-only recordset and resets the shared
''' total FaktSum and the flag bRptEnd. Detail_Format then reads one row per call, adds its amount
''' to FaktSum and sets bRptEnd after the last row; when prnFaktId is negative it prints a single
''' on-account line instead. PageFooter_Format uses bRptEnd, FaktSum and the header labels to fill
''' the slip, and SwitchForm decides which slip controls are shown. Header values such as
''' FakturaDato, Fakturanr and Pasientnr are not set in this class; the footer copies whatever text
''' they hold. ReportEnd closes the recordset.
''' </summary>
Public Class rptDelFaktura
    Inherits DataDynamics.ActiveReports.ActiveReport

    Dim i As Int32
    ''' <summary>
    ''' Holds the payment rows for the current run. ReportStart opens it, Detail_Format moves it
    ''' forward one row per call, and ReportEnd and the QueryClose handler close it.
    ''' </summary>
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Becomes True once the last detail line is done, or at once for an empty recordset or after
    ''' the single on-account line. PageFooter_Format shows the slip only then, so every page before
    ''' the last one gets a hidden slip.
    ''' </summary>
    Dim bRptEnd As Boolean
    ''' <summary>
    ''' The caller sets these before the run. Either one suppresses the giro slip.
    ''' </summary>
    Public bHideInvoice, bMainInvoice As Boolean


    ''' <summary>
    ''' Placed in the page footer beside the slip's name fields. No text is set for it in this
    ''' class, and SwitchForm does not toggle it.
    ''' </summary>
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label

    Public Sub New()
        MyBase.New()

        'This call is required by the ActiveReports Designer
        InitializeComponent()

        ' These run after InitializeComponent, so they override the designer margins.
        Me.PageSettings.Margins.Left = 0.7
        ' With Left 0.7 and Right 0.15748031, the printable width on the 8.27 paper is about 7.41,
        ' so the 7.235416 PrintWidth still fits. Widening the side margins by more than about 0.18
        ' in total would squeeze it.
        Me.PageSettings.Margins.Top = 0.7
        Me.PageSettings.Margins.Right = 0.15748031
        Me.PageSettings.Margins.Bottom = 0.835
    End Sub

#Region " ActiveReports Designer generated code "

    ''' <summary>
    ''' InitializeComponent adds the sections in the order PageHeader, GroupHeader1, Detail,
    ''' GroupFooter1, PageFooter. GroupHeader1 has zero height and holds no controls.
    ''' </summary>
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
    ''' <summary>
    ''' The designer hides lblTermin, while Termin is visible with no text. Neither one is changed
    ''' in this class.
    ''' </summary>
    Public lblTermin As DataDynamics.ActiveReports.Label = Nothing
    Public Termin As DataDynamics.ActiveReports.Label = Nothing
    Public Label7 As DataDynamics.ActiveReports.Label = Nothing
    Public Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public Label14 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Right-aligned at left 6.458333 with width 0.7291667, so its right edge at 7.1875 lines up
    ''' with DTotal and with the ends of Line2 and Line3.
    ''' </summary>
    Public DBelop As DataDynamics.ActiveReports.Label = Nothing
    Public DTotal As DataDynamics.ActiveReports.Label = Nothing
    Public Label8 As DataDynamics.ActiveReports.Label = Nothing
    Public NTH As DataDynamics.ActiveReports.TextBox = Nothing
    Public Tekst As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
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
    Public G4 As DataDynamics.ActiveReports.Label = Nothing
    Public mKonto As DataDynamics.ActiveReports.Label = Nothing
    Public glblTermin As DataDynamics.ActiveReports.Label = Nothing
    Public gTermin As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' GBelop, gOre, gKonto, txtOCR and lblAmountModulus make up the OCR amount line. GBelop2 (left
    ''' 2.260417), gOre2 and gKonto2 overlap them at top 4.09375 for the plain slip.
    ''' </summary>
    Public GBelop As DataDynamics.ActiveReports.Label = Nothing
    Public gKonto As DataDynamics.ActiveReports.Label = Nothing
    Public gOre As DataDynamics.ActiveReports.Label = Nothing
    Public txtOCR As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblAmountModulus As DataDynamics.ActiveReports.Label = Nothing
    Public GBelop2 As DataDynamics.ActiveReports.Label = Nothing
    Public gKonto2 As DataDynamics.ActiveReports.Label = Nothing
    Public gOre2 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The designer hides these four header controls, and they are never made visible in this
    ''' class.
    ''' </summary>
    Public lblOCRHeader As DataDynamics.ActiveReports.Label
    Public txtOCRHeader As DataDynamics.ActiveReports.Label
    Public lblAccountNr As DataDynamics.ActiveReports.Label
    Public txtAccountNr As DataDynamics.ActiveReports.Label

    '''NOTE: The following procedure is required by the ActiveReports Designer
    '''It can be modified using the ActiveReports Designer.  Do not modify it 
    '''using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptDelFaktura))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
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
        Me.lblTermin = New DataDynamics.ActiveReports.Label
        Me.Termin = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.lblAccountNr = New DataDynamics.ActiveReports.Label
        Me.txtAccountNr = New DataDynamics.ActiveReports.Label
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.gKonto2 = New DataDynamics.ActiveReports.Label
        Me.GBelop = New DataDynamics.ActiveReports.Label
        Me.GBelop2 = New DataDynamics.ActiveReports.Label
        Me.gKonto = New DataDynamics.ActiveReports.Label
        Me.gOre = New DataDynamics.ActiveReports.Label
        Me.gOre2 = New DataDynamics.ActiveReports.Label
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
        Me.glblTermin = New DataDynamics.ActiveReports.Label
        Me.gTermin = New DataDynamics.ActiveReports.Label
        Me.txtOCR = New DataDynamics.ActiveReports.TextBox
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.NTH = New DataDynamics.ActiveReports.TextBox
        Me.Tekst = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lblOCRHeader = New DataDynamics.ActiveReports.Label
        Me.txtOCRHeader = New DataDynamics.ActiveReports.Label
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Termin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOCRHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOCRHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAccountNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gOre2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.glblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOCR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label14, Me.DBelop})
        Me.Detail.Height = 0.1979167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Label14
        '
        Me.Label14.Height = 0.1965278!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.1743056!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label14.Text = "Tannbehandling"
        Me.Label14.Top = 0.0!
        Me.Label14.Width = 5.06875!
        '
        'DBelop
        '
        Me.DBelop.Height = 0.1965278!
        Me.DBelop.HyperLink = Nothing
        Me.DBelop.Left = 6.458333!
        Me.DBelop.Name = "DBelop"
        Me.DBelop.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.DBelop.Text = Nothing
        Me.DBelop.Top = 0.0!
        Me.DBelop.Width = 0.7291667!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblFakturaDato, Me.lblFakturanr, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.FakturaDato, Me.Fakturanr, Me.Forfallsdato, Me.Pasientnr, Me.C6, Me.lblTermin, Me.Termin, Me.Label7, Me.Line3, Me.lblOCRHeader, Me.txtOCRHeader, Me.lblAccountNr, Me.txtAccountNr})
        Me.PageHeader.Height = 2.625!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.25!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 5.065!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-size: 18pt; ddo-char-set: 0"
        Me.lblHeader.Text = "Faktura"
        Me.lblHeader.Top = 0.062!
        Me.lblHeader.Width = 2.0!
        '
        'lblFakturaDato
        '
        Me.lblFakturaDato.Height = 0.1875!
        Me.lblFakturaDato.HyperLink = Nothing
        Me.lblFakturaDato.Left = 5.065!
        Me.lblFakturaDato.Name = "lblFakturaDato"
        Me.lblFakturaDato.Style = "ddo-char-set: 0"
        Me.lblFakturaDato.Text = "Fakturadato:"
        Me.lblFakturaDato.Top = 0.562!
        Me.lblFakturaDato.Width = 0.958!
        '
        'lblFakturanr
        '
        Me.lblFakturanr.Height = 0.1875!
        Me.lblFakturanr.HyperLink = Nothing
        Me.lblFakturanr.Left = 5.065!
        Me.lblFakturanr.Name = "lblFakturanr"
        Me.lblFakturanr.Style = "ddo-char-set: 0"
        Me.lblFakturanr.Text = "Fakturanr.:"
        Me.lblFakturanr.Top = 0.749!
        Me.lblFakturanr.Width = 0.958!
        '
        'lblForfall
        '
        Me.lblForfall.Height = 0.1875!
        Me.lblForfall.HyperLink = Nothing
        Me.lblForfall.Left = 5.065!
        Me.lblForfall.Name = "lblForfall"
        Me.lblForfall.Style = "ddo-char-set: 0"
        Me.lblForfall.Text = "Forfallsdato:"
        Me.lblForfall.Top = 0.937!
        Me.lblForfall.Width = 0.958!
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Height = 0.1875!
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Left = 5.065!
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Style = "ddo-char-set: 0"
        Me.lblPasientnr.Text = "Pasientnr.:"
        Me.lblPasientnr.Top = 1.124!
        Me.lblPasientnr.Width = 0.958!
        '
        'PNavn
        '
        Me.PNavn.Height = 0.1875!
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Left = 0.1875!
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Style = "ddo-char-set: 0"
        Me.PNavn.Text = Nothing
        Me.PNavn.Top = 1.4375!
        Me.PNavn.Width = 2.625!
        '
        'PAdr1
        '
        Me.PAdr1.Height = 0.1875!
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Left = 0.1875!
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Style = "ddo-char-set: 0"
        Me.PAdr1.Text = Nothing
        Me.PAdr1.Top = 1.625!
        Me.PAdr1.Width = 2.625!
        '
        'PAdr2
        '
        Me.PAdr2.Height = 0.1875!
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Left = 0.1875!
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Style = "ddo-char-set: 0"
        Me.PAdr2.Text = Nothing
        Me.PAdr2.Top = 1.8125!
        Me.PAdr2.Width = 2.625!
        '
        'PPost
        '
        Me.PPost.Height = 0.1875!
        Me.PPost.HyperLink = Nothing
        Me.PPost.Left = 0.1875!
        Me.PPost.Name = "PPost"
        Me.PPost.Style = "ddo-char-set: 0"
        Me.PPost.Text = Nothing
        Me.PPost.Top = 2.0!
        Me.PPost.Width = 0.625!
        '
        'PSted
        '
        Me.PSted.Height = 0.1875!
        Me.PSted.HyperLink = Nothing
        Me.PSted.Left = 0.8125!
        Me.PSted.Name = "PSted"
        Me.PSted.Style = "ddo-char-set: 0"
        Me.PSted.Text = Nothing
        Me.PSted.Top = 2.0!
        Me.PSted.Width = 2.0!
        '
        'Logo
        '
        Me.Logo.Height = 0.9375!
        Me.Logo.HyperLink = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.Left = 0.1875!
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
        Me.C1.Left = 1.125!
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
        Me.C2.Left = 1.125!
        Me.C2.Name = "C2"
        Me.C2.Style = "ddo-char-set: 0"
        Me.C2.Text = Nothing
        Me.C2.Top = 0.25!
        Me.C2.Width = 3.937!
        '
        'C3
        '
        Me.C3.Height = 0.1875!
        Me.C3.HyperLink = Nothing
        Me.C3.Left = 1.125!
        Me.C3.Name = "C3"
        Me.C3.Style = "ddo-char-set: 0"
        Me.C3.Text = Nothing
        Me.C3.Top = 0.4375!
        Me.C3.Width = 3.937!
        '
        'C4
        '
        Me.C4.Height = 0.1875!
        Me.C4.HyperLink = Nothing
        Me.C4.Left = 1.125!
        Me.C4.Name = "C4"
        Me.C4.Style = "ddo-char-set: 0"
        Me.C4.Text = Nothing
        Me.C4.Top = 0.625!
        Me.C4.Width = 3.937!
        '
        'C5
        '
        Me.C5.Height = 0.1875!
        Me.C5.HyperLink = Nothing
        Me.C5.Left = 1.125!
        Me.C5.Name = "C5"
        Me.C5.Style = "ddo-char-set: 0"
        Me.C5.Text = Nothing
        Me.C5.Top = 0.8125!
        Me.C5.Width = 3.937!
        '
        'FakturaDato
        '
        Me.FakturaDato.Height = 0.188!
        Me.FakturaDato.HyperLink = Nothing
        Me.FakturaDato.Left = 6.023!
        Me.FakturaDato.Name = "FakturaDato"
        Me.FakturaDato.Style = "ddo-char-set: 0"
        Me.FakturaDato.Text = Nothing
        Me.FakturaDato.Top = 0.562!
        Me.FakturaDato.Width = 1.164!
        '
        'Fakturanr
        '
        Me.Fakturanr.Height = 0.188!
        Me.Fakturanr.HyperLink = Nothing
        Me.Fakturanr.Left = 6.023!
        Me.Fakturanr.Name = "Fakturanr"
        Me.Fakturanr.Style = "ddo-char-set: 0"
        Me.Fakturanr.Text = Nothing
        Me.Fakturanr.Top = 0.749!
        Me.Fakturanr.Width = 1.164!
        '
        'Forfallsdato
        '
        Me.Forfallsdato.Height = 0.188!
        Me.Forfallsdato.HyperLink = Nothing
        Me.Forfallsdato.Left = 6.023!
        Me.Forfallsdato.Name = "Forfallsdato"
        Me.Forfallsdato.Style = "ddo-char-set: 0"
        Me.Forfallsdato.Text = Nothing
        Me.Forfallsdato.Top = 0.937!
        Me.Forfallsdato.Width = 1.164!
        '
        'Pasientnr
        '
        Me.Pasientnr.Height = 0.188!
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Left = 6.023!
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Style = "ddo-char-set: 0"
        Me.Pasientnr.Text = Nothing
        Me.Pasientnr.Top = 1.124!
        Me.Pasientnr.Width = 1.164!
        '
        'C6
        '
        Me.C6.Height = 0.1875!
        Me.C6.HyperLink = Nothing
        Me.C6.Left = 1.125!
        Me.C6.Name = "C6"
        Me.C6.Style = "ddo-char-set: 0"
        Me.C6.Text = Nothing
        Me.C6.Top = 1.0!
        Me.C6.Width = 3.937!
        '
        'lblTermin
        '
        Me.lblTermin.Height = 0.1875!
        Me.lblTermin.HyperLink = Nothing
        Me.lblTermin.Left = 5.065!
        Me.lblTermin.Name = "lblTermin"
        Me.lblTermin.Style = "ddo-char-set: 0"
        Me.lblTermin.Text = "Termin:"
        Me.lblTermin.Top = 0.374!
        Me.lblTermin.Visible = False
        Me.lblTermin.Width = 0.958!
        '
        'Termin
        '
        Me.Termin.Height = 0.1875!
        Me.Termin.HyperLink = Nothing
        Me.Termin.Left = 6.023!
        Me.Termin.Name = "Termin"
        Me.Termin.Style = "ddo-char-set: 0"
        Me.Termin.Text = Nothing
        Me.Termin.Top = 0.374!
        Me.Termin.Width = 1.164!
        '
        'Label7
        '
        Me.Label7.Height = 0.1875!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.5625!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.Label7.Text = "Beløp"
        Me.Label7.Top = 2.375!
        Me.Label7.Width = 0.625!
        '
        'Line3
        '
        Me.Line3.Height = 0.0!
        Me.Line3.Left = 0.1875!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 2.5625!
        Me.Line3.Width = 7.0!
        Me.Line3.X1 = 0.1875!
        Me.Line3.X2 = 7.1875!
        Me.Line3.Y1 = 2.5625!
        Me.Line3.Y2 = 2.5625!
        '
        'lblOCRHeader
        '
        Me.lblOCRHeader.Height = 0.1875!
        Me.lblOCRHeader.HyperLink = Nothing
        Me.lblOCRHeader.Left = 5.065!
        Me.lblOCRHeader.Name = "lblOCRHeader"
        Me.lblOCRHeader.Style = "ddo-char-set: 0"
        Me.lblOCRHeader.Text = "KID nummer:"
        Me.lblOCRHeader.Top = 1.501!
        Me.lblOCRHeader.Visible = False
        Me.lblOCRHeader.Width = 0.9580021!
        '
        'txtOCRHeader
        '
        Me.txtOCRHeader.Height = 0.188!
        Me.txtOCRHeader.HyperLink = Nothing
        Me.txtOCRHeader.Left = 6.023!
        Me.txtOCRHeader.Name = "txtOCRHeader"
        Me.txtOCRHeader.Style = "ddo-char-set: 0"
        Me.txtOCRHeader.Text = Nothing
        Me.txtOCRHeader.Top = 1.501!
        Me.txtOCRHeader.Visible = False
        Me.txtOCRHeader.Width = 1.164!
        '
        'lblAccountNr
        '
        Me.lblAccountNr.Height = 0.1875!
        Me.lblAccountNr.HyperLink = Nothing
        Me.lblAccountNr.Left = 5.065!
        Me.lblAccountNr.Name = "lblAccountNr"
        Me.lblAccountNr.Style = "ddo-char-set: 0"
        Me.lblAccountNr.Text = "Kontonummer:"
        Me.lblAccountNr.Top = 1.313!
        Me.lblAccountNr.Visible = False
        Me.lblAccountNr.Width = 0.9580021!
        '
        'txtAccountNr
        '
        Me.txtAccountNr.Height = 0.188!
        Me.txtAccountNr.HyperLink = Nothing
        Me.txtAccountNr.Left = 6.023!
        Me.txtAccountNr.Name = "txtAccountNr"
        Me.txtAccountNr.Style = "ddo-char-set: 0"
        Me.txtAccountNr.Text = Nothing
        Me.txtAccountNr.Top = 1.313!
        Me.txtAccountNr.Visible = False
        Me.txtAccountNr.Width = 1.164!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.gKonto2, Me.GBelop, Me.GBelop2, Me.gKonto, Me.gOre, Me.gOre2, Me.lblAmountModulus, Me.g1, Me.G2, Me.G3, Me.GNavn, Me.GAdr1, Me.GAdr2, Me.GPost, Me.GSted, Me.GBelop1, Me.GForfallsdato, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.gFakturaDato, Me.gFakturanr, Me.gForfall, Me.gPasientnr, Me.G4, Me.mKonto, Me.glblTermin, Me.gTermin, Me.txtOCR, Me.Label1})
        Me.PageFooter.Height = 4.290972!
        Me.PageFooter.Name = "PageFooter"
        '
        'gKonto2
        '
        Me.gKonto2.Height = 0.1875!
        Me.gKonto2.HyperLink = Nothing
        Me.gKonto2.Left = 4.34375!
        Me.gKonto2.Name = "gKonto2"
        Me.gKonto2.Style = "font-family: OCR-B-10 BT; font-size: 12pt; ddo-char-set: 2"
        Me.gKonto2.Text = Nothing
        Me.gKonto2.Top = 4.09375!
        Me.gKonto2.Width = 2.21825!
        '
        'GBelop
        '
        Me.GBelop.Height = 0.1875!
        Me.GBelop.HyperLink = Nothing
        Me.GBelop.Left = 2.239583!
        Me.GBelop.Name = "GBelop"
        Me.GBelop.Style = "font-family: OCR-B-10 BT; font-size: 12pt; text-align: right; ddo-char-set: 2"
        Me.GBelop.Text = Nothing
        Me.GBelop.Top = 4.09375!
        Me.GBelop.Width = 0.96875!
        '
        'GBelop2
        '
        Me.GBelop2.Height = 0.1875!
        Me.GBelop2.HyperLink = Nothing
        Me.GBelop2.Left = 2.260417!
        Me.GBelop2.Name = "GBelop2"
        Me.GBelop2.Style = "font-family: OCR-B-10 BT; font-size: 12pt; text-align: right; ddo-char-set: 2"
        Me.GBelop2.Text = Nothing
        Me.GBelop2.Top = 4.09375!
        Me.GBelop2.Width = 0.9479167!
        '
        'gKonto
        '
        Me.gKonto.Height = 0.1875!
        Me.gKonto.HyperLink = Nothing
        Me.gKonto.Left = 4.34375!
        Me.gKonto.Name = "gKonto"
        Me.gKonto.Style = "font-family: OCR-B-10 BT; font-size: 12pt; ddo-char-set: 2"
        Me.gKonto.Text = Nothing
        Me.gKonto.Top = 4.09375!
        Me.gKonto.Width = 2.21825!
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
        Me.gOre2.Height = 0.1875!
        Me.gOre2.HyperLink = Nothing
        Me.gOre2.Left = 3.375!
        Me.gOre2.Name = "gOre2"
        Me.gOre2.Style = "font-family: OCR-B-10 BT; font-size: 12pt; text-align: center; ddo-char-set: 2"
        Me.gOre2.Text = Nothing
        Me.gOre2.Top = 4.09375!
        Me.gOre2.Width = 0.25!
        '
        'lblAmountModulus
        '
        Me.lblAmountModulus.Height = 0.1875!
        Me.lblAmountModulus.HyperLink = Nothing
        Me.lblAmountModulus.Left = 3.833333!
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
        Me.g1.Name = "g1"
        Me.g1.Style = "ddo-char-set: 0"
        Me.g1.Text = Nothing
        Me.g1.Top = 2.5!
        Me.g1.Width = 2.9375!
        '
        'G2
        '
        Me.G2.Height = 0.1875!
        Me.G2.HyperLink = Nothing
        Me.G2.Left = 4.0!
        Me.G2.Name = "G2"
        Me.G2.Style = "ddo-char-set: 0"
        Me.G2.Text = Nothing
        Me.G2.Top = 2.6875!
        Me.G2.Width = 2.9375!
        '
        'G3
        '
        Me.G3.Height = 0.1875!
        Me.G3.HyperLink = Nothing
        Me.G3.Left = 4.0!
        Me.G3.Name = "G3"
        Me.G3.Style = "ddo-char-set: 0"
        Me.G3.Text = Nothing
        Me.G3.Top = 2.875!
        Me.G3.Width = 2.9375!
        '
        'GNavn
        '
        Me.GNavn.Height = 0.1875!
        Me.GNavn.HyperLink = Nothing
        Me.GNavn.Left = 0.062!
        Me.GNavn.Name = "GNavn"
        Me.GNavn.Style = "ddo-char-set: 0"
        Me.GNavn.Text = Nothing
        Me.GNavn.Top = 2.687!
        Me.GNavn.Width = 2.9375!
        '
        'GAdr1
        '
        Me.GAdr1.Height = 0.1875!
        Me.GAdr1.HyperLink = Nothing
        Me.GAdr1.Left = 0.062!
        Me.GAdr1.Name = "GAdr1"
        Me.GAdr1.Style = "ddo-char-set: 0"
        Me.GAdr1.Text = Nothing
        Me.GAdr1.Top = 2.8745!
        Me.GAdr1.Width = 2.9375!
        '
        'GAdr2
        '
        Me.GAdr2.Height = 0.1875!
        Me.GAdr2.HyperLink = Nothing
        Me.GAdr2.Left = 0.062!
        Me.GAdr2.Name = "GAdr2"
        Me.GAdr2.Style = "ddo-char-set: 0"
        Me.GAdr2.Text = Nothing
        Me.GAdr2.Top = 3.062!
        Me.GAdr2.Width = 2.9375!
        '
        'GPost
        '
        Me.GPost.Height = 0.1875!
        Me.GPost.HyperLink = Nothing
        Me.GPost.Left = 0.062!
        Me.GPost.Name = "GPost"
        Me.GPost.Style = "ddo-char-set: 0"
        Me.GPost.Text = Nothing
        Me.GPost.Top = 3.2495!
        Me.GPost.Width = 0.625!
        '
        'GSted
        '
        Me.GSted.Height = 0.1875!
        Me.GSted.HyperLink = Nothing
        Me.GSted.Left = 0.687!
        Me.GSted.Name = "GSted"
        Me.GSted.Style = "ddo-char-set: 0"
        Me.GSted.Text = Nothing
        Me.GSted.Top = 3.2495!
        Me.GSted.Width = 2.3125!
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
        Me.GForfallsdato.Left = 6.0!
        Me.GForfallsdato.Name = "GForfallsdato"
        Me.GForfallsdato.Style = "text-align: center; ddo-char-set: 0"
        Me.GForfallsdato.Text = Nothing
        Me.GForfallsdato.Top = 1.197917!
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
        Me.Label12.Width = 1.111111!
        '
        'gFakturaDato
        '
        Me.gFakturaDato.Height = 0.1875!
        Me.gFakturaDato.HyperLink = Nothing
        Me.gFakturaDato.Left = 1.177083!
        Me.gFakturaDato.Name = "gFakturaDato"
        Me.gFakturaDato.Style = "ddo-char-set: 0"
        Me.gFakturaDato.Text = Nothing
        Me.gFakturaDato.Top = 1.4375!
        Me.gFakturaDato.Width = 0.8125!
        '
        'gFakturanr
        '
        Me.gFakturanr.Height = 0.1875!
        Me.gFakturanr.HyperLink = Nothing
        Me.gFakturanr.Left = 1.177083!
        Me.gFakturanr.Name = "gFakturanr"
        Me.gFakturanr.Style = "ddo-char-set: 0"
        Me.gFakturanr.Text = Nothing
        Me.gFakturanr.Top = 1.625!
        Me.gFakturanr.Width = 0.8125!
        '
        'gForfall
        '
        Me.gForfall.Height = 0.1875!
        Me.gForfall.HyperLink = Nothing
        Me.gForfall.Left = 1.177083!
        Me.gForfall.Name = "gForfall"
        Me.gForfall.Style = "ddo-char-set: 0"
        Me.gForfall.Text = Nothing
        Me.gForfall.Top = 1.8125!
        Me.gForfall.Width = 0.8125!
        '
        'gPasientnr
        '
        Me.gPasientnr.Height = 0.1875!
        Me.gPasientnr.HyperLink = Nothing
        Me.gPasientnr.Left = 1.177083!
        Me.gPasientnr.Name = "gPasientnr"
        Me.gPasientnr.Style = "ddo-char-set: 0"
        Me.gPasientnr.Text = Nothing
        Me.gPasientnr.Top = 2.0!
        Me.gPasientnr.Width = 0.8125!
        '
        'G4
        '
        Me.G4.Height = 0.1875!
        Me.G4.HyperLink = Nothing
        Me.G4.Left = 4.0!
        Me.G4.Name = "G4"
        Me.G4.Style = "ddo-char-set: 0"
        Me.G4.Text = Nothing
        Me.G4.Top = 3.0625!
        Me.G4.Width = 2.9375!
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
        'glblTermin
        '
        Me.glblTermin.Height = 0.1875!
        Me.glblTermin.HyperLink = Nothing
        Me.glblTermin.Left = 0.0625!
        Me.glblTermin.Name = "glblTermin"
        Me.glblTermin.Style = "ddo-char-set: 0"
        Me.glblTermin.Text = "Termin:"
        Me.glblTermin.Top = 1.25!
        Me.glblTermin.Visible = False
        Me.glblTermin.Width = 1.111111!
        '
        'gTermin
        '
        Me.gTermin.Height = 0.1875!
        Me.gTermin.HyperLink = Nothing
        Me.gTermin.Left = 1.177083!
        Me.gTermin.Name = "gTermin"
        Me.gTermin.Style = "ddo-char-set: 0"
        Me.gTermin.Text = Nothing
        Me.gTermin.Top = 1.25!
        Me.gTermin.Visible = False
        Me.gTermin.Width = 0.8125!
        '
        'txtOCR
        '
        Me.txtOCR.Height = 0.1875!
        Me.txtOCR.Left = 0.02083333!
        Me.txtOCR.Name = "txtOCR"
        Me.txtOCR.Style = "font-family: OCR-B-10 BT; font-size: 12pt; text-align: right; ddo-char-set: 2"
        Me.txtOCR.Text = Nothing
        Me.txtOCR.Top = 4.09375!
        Me.txtOCR.Visible = False
        Me.txtOCR.Width = 2.166667!
        '
        'Label1
        '
        Me.Label1.Height = 0.1875!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.062!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "ddo-char-set: 0"
        Me.Label1.Text = Nothing
        Me.Label1.Top = 2.4995!
        Me.Label1.Width = 2.9375!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Label8, Me.NTH, Me.Tekst, Me.Line2})
        Me.GroupFooter1.Height = 0.8125!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'DTotal
        '
        Me.DTotal.Height = 0.1875!
        Me.DTotal.HyperLink = Nothing
        Me.DTotal.Left = 6.458333!
        Me.DTotal.Name = "DTotal"
        Me.DTotal.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.DTotal.Text = Nothing
        Me.DTotal.Top = 0.125!
        Me.DTotal.Width = 0.7291667!
        '
        'Label8
        '
        Me.Label8.Height = 0.1472222!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 5.833333!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label8.Text = "Totalt kr."
        Me.Label8.Top = 0.1479167!
        Me.Label8.Width = 0.5909723!
        '
        'NTH
        '
        Me.NTH.Height = 0.1875!
        Me.NTH.Left = 0.25!
        Me.NTH.Name = "NTH"
        Me.NTH.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.NTH.Text = Nothing
        Me.NTH.Top = 0.25!
        Me.NTH.Width = 5.375!
        '
        'Tekst
        '
        Me.Tekst.Height = 0.1875!
        Me.Tekst.Left = 0.25!
        Me.Tekst.Name = "Tekst"
        Me.Tekst.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Tekst.Text = Nothing
        Me.Tekst.Top = 0.5625!
        Me.Tekst.Width = 5.375!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 5.875!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0625!
        Me.Line2.Width = 1.3125!
        Me.Line2.X1 = 5.875!
        Me.Line2.X2 = 7.1875!
        Me.Line2.Y1 = 0.0625!
        Me.Line2.Y2 = 0.0625!
        '
        'rptDelFaktura
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.1968504!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.235416!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Termin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOCRHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOCRHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAccountNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gOre2, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.glblTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOCR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' Clears both flags so the next run shows the slip unless the caller sets them again.
    ''' </summary>
    Private Sub ActiveReport_QueryClose(ByVal Cancel As Integer, ByVal CloseMode As Integer)
        ' Errors are ignored, so an rs that is Nothing or already closed does not stop the two
        ' flags from being cleared below.
        On Error Resume Next
        ' Any nonzero State converts to True, so this closes the recordset in any open state.
        If rs.State Then rs.Close()
        rs = Nothing
        bHideInvoice = False
        bMainInvoice = False
    End Sub

    Private Sub rptDelFaktura_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        ' The Nothing check comes first, and Close is called only on an open recordset, because
        ' ADO raises an error when Close is called on a closed one.
        If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
        rs = Nothing
    End Sub

    Private Sub rptDelFaktura_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Opens every payment line for the id. FaktSum and bRptEnd are reset so each run starts
        ' from zero.
        rs = New ADODB.RecordsetClass
        'BETALING%
        rs.Open("SELECT PID, Bel, RestBel, NoX, Type FROM Betaling WHERE ID=" & prnDelFaktID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
        'BETALING% 
        FaktSum = 0
        bRptEnd = False

    End Sub

    ''' <summary>
    ''' Each call prints at most one line. It reads the current row, moves rs forward itself with
    ''' MoveNext, and sets LayoutAction so the section is printed and the layout moves on.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Any failing line is skipped, so a bad patient lookup leaves the default "Tannbehandling"
        ' text in place.
        On Error Resume Next
        ' tPas is only assigned into objPas, so both names refer to the same object.
        Dim objPas, tPas As OPUS.Data.Main.ICustomerSimple

        tPas = UpgradeSupport.PasVelgSimple(CInt(rs.Fields("PID").Value)).DataSimple
        objPas = tPas
        ' The instalment wording replaces the default text only when this test is nonzero. The
        ' birth date comes from the selected patient when it has an ActorID, otherwise from
        ' objPasRS.
        If UpgradeSupport.objPasRS.JType And UpgradeSupport.WkrPrint.KjOrt Then
            'LYTT PAS;
            If objPas.ActorID Then
                If IsDate(objPas.BirthDate) Then
                    ' While the test holds, this text is written on every row, so all lines of the
                    ' invoice carry the same wording.
                    Me.Label14.Text = "Termininnbetaling for kjeveortopedisk behandling etter avtale, pasient, f.: " & Format(objPas.BirthDate, "Short Date")
                Else
                    Me.Label14.Text = "Termininnbetaling for kjeveortopedisk behandling etter avtale."
                End If
            ElseIf IsDate(UpgradeSupport.objPasRS.PasFDato) Then
                Me.Label14.Text = "Termininnbetaling for kjeveortopedisk behandling etter avtale, pasient, f.: " & Format(UpgradeSupport.objPasRS.PasFDato, "Short Date")
            Else
                Me.Label14.Text = "Termininnbetaling for kjeveortopedisk behandling etter avtale."
            End If
        End If

        ' A negative prnFaktId marks an on-account invoice. The payment recordset is not read in
        ' that case.
        If prnFaktId < 0 Then 'Akontofaktura;
            If Not bRptEnd Then
                ' The on-account amount is printed with its sign flipped, so an AKontoBelop of
                ' -500 prints as 500.00. bRptEnd stops this single line from printing again.
                Me.DBelop.Text = Format(-1 * AKontoBelop, "#,##0.00")
                ' An on-account run has only one line, so the total is that line's amount.
                Me.DTotal.Text = Me.DBelop.Text
                LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                bRptEnd = True
            End If
        Else
            'Else Vanlig faktura
            If Not rs.EOF Then
                Dim sBelWhat As String = "Bel"
                ' The Bel column is the default. An original invoice uses RestBel for Type 1 or 3,
                ' and a reminder always uses RestBel.
                If _isOriginal Then ' Faktura
                    ' Example: on an original invoice, a row with Type 2, Bel 800 and RestBel 300
                    ' prints 800.00, while the same row with Type 3 prints 300.00.
                    Select Case CInt(rs.Fields("Type").Value)
                        Case 1, 3
                            sBelWhat = "RestBel"
                    End Select
                Else 'Purring
                    sBelWhat = "RestBel"
                End If
                ' The #,##0.00 format groups thousands, so 1234.5 prints as 1,234.50, with
                ' separators taken from the machine's culture.
                Me.DBelop.Text = Format(rs.Fields(sBelWhat).Value, "#,##0.00")
                ' A DBNull amount prints blank and is left out of the total.
                If Not IsDBNull(rs.Fields(sBelWhat).Value) Then FaktSum = FaktSum + rs.Fields(sBelWhat).Value
                'MULTI;
                If DataKonv.IkkeNullTall(rs.Fields("NoX").Value) Then
                    ' The Termin fields stay visible once any row has a nonzero NoX.
                    Me.glblTermin.Visible = True
                    Me.gTermin.Visible = True
                    ' gTermin keeps the NoX of the last row that passed this test. Later rows that
                    ' fail the test leave it unchanged.
                    Me.gTermin.Text = DataKonv.IkkeNullTall(rs.Fields("NoX").Value)
                End If
                'MULTI;
                rs.MoveNext()
                ' DTotal holds the running total after each row, so the group footer shows the
                ' full sum.
                Me.DTotal.Text = Format(FaktSum, "#,##0.00")
                LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
                ' bRptEnd is set on the last row, so the page footer fills the slip only once all
                ' lines are printed.
                If rs.EOF Then
                    bRptEnd = True
                End If
            Else
                ' An empty recordset reaches this line on the first call. The slip then prints
                ' with FaktSum 0, so GBelop1 shows 0.00.
                bRptEnd = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs for every page. Because bRptEnd turns True only in Detail_Format's final call, only the
    ''' footer formatted after that shows the slip, and earlier pages call SwitchForm(False).
    ''' </summary>
    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        ' Any failing line is skipped, so a control keeps whatever text it already had.
        On Error Resume Next
        ' The slip is filled only after the last line, and only when the caller set neither
        ' bHideInvoice nor bMainInvoice. Otherwise it is hidden.
        If bRptEnd And Not bHideInvoice And Not bMainInvoice Then
            ' SwitchForm runs before any slip text is written. It reads gTermin.Text, which
            ' Detail_Format has already filled by this point.
            SwitchForm(True)
            ' A prnFaktId of zero matches neither branch, so the slip is shown with whatever text
            ' its fields already hold.
            If prnFaktId > 0 Then 'Normal Faktura
                ' The slip copies the header labels, so those labels must hold their values before
                ' the page footer is formatted.
                Me.gFakturaDato.Text = Me.FakturaDato.Text
                Me.gForfall.Text = Me.Forfallsdato.Text
                Me.gFakturanr.Text = Me.Fakturanr.Text
                Me.gPasientnr.Text = Me.Pasientnr.Text
                Me.GBelop1.Text = Format(FaktSum, "#,##0.00")
                ' OCR
                If UpgradeSupport.WkrPrint.UseOCR Then
                    ' Kroner part of the slip amount: format without group separators, then drop
                    ' the last three characters (separator and two øre digits). Example: 1234.5
                    ' gives "1234.50", which becomes "1234"; -150.25 gives "-150".
                    Me.GBelop.Text = Left$(Format(FaktSum, "###0.00"), Len(Format(FaktSum, "###0.00")) - 3)
                    ' Øre are the last two digits of the formatted total, so 1234.5 gives "50".
                    Me.gOre.Text = Microsoft.VisualBasic.Right$(Format(FaktSum, "#,##0.00"), 2)
                    ' MakeNCheckOCR receives the total converted with CStr, not the slip's
                    ' formatted text. Its digits can therefore differ from what GBelop and gOre
                    ' show.
                    Me.lblAmountModulus.Text = MakeNCheckOCR(CStr(FaktSum))
                Else
                    ' Without OCR, the same kroner and øre split goes to the plain-slip fields,
                    ' which SwitchForm has just made visible.
                    Me.GBelop2.Text = Left$(Format(FaktSum, "###0.00"), Len(Format(FaktSum, "###0.00")) - 3)
                    Me.gOre2.Text = Microsoft.VisualBasic.Right$(Format(FaktSum, "#,##0.00"), 2)
                End If
            ElseIf prnFaktId < 0 Then ' AKONTO
                ' An on-account invoice has no invoice number on the slip.
                Me.gFakturanr.Visible = False
                Me.gFakturaDato.Text = Me.FakturaDato.Text
                ' The due date is today plus DgForfall days, so 14 gives two weeks from the print
                ' date.
                Me.gForfall.Text = Format(DateAdd("d", UpgradeSupport.objWkr.DgForfall, Now), "Short Date")
                ' Example: an AKontoBelop of -1250.75 gives kroner "1250", øre "75" and GBelop1
                ' "1,250.75". The OCR fields are never filled here, which matches SwitchForm
                ' showing only the plain set for on-account invoices.
                Me.GBelop2.Text = Left$(Format(-1 * AKontoBelop, "###0.00"), Len(Format(-1 * AKontoBelop, "###0.00")) - 3)
                Me.gOre2.Text = Microsoft.VisualBasic.Right$(Format(-1 * AKontoBelop, "#,##0.00"), 2)
                Me.GBelop1.Text = Format(-1 * AKontoBelop, "#,##0.00")
            End If
            ' A negative kroner amount switches the header to the credit note text.
            If Val(Me.GBelop.Text) < 0 Or Val(Me.GBelop2.Text) < 0 Then
                ' Val of an empty field is 0, so a set that was never filled cannot trigger this
                ' swap. Only the set written above can.
                lblHeader.Text = ProjectResources.rpt_CreditInoivce_Text
            End If
        Else
            ' Its a subreport!
            SwitchForm(False)
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the whole giro slip. When shown, it also chooses between the OCR and the
    ''' plain amount fields.
    ''' </summary>
    Private Sub SwitchForm(ByVal bShowInvoice As Boolean)
        'Toggle Visibility of form labels;
        g1.Visible = bShowInvoice
        G2.Visible = bShowInvoice
        G3.Visible = bShowInvoice
        G4.Visible = bShowInvoice
        GNavn.Visible = bShowInvoice
        GAdr1.Visible = bShowInvoice
        GAdr2.Visible = bShowInvoice
        GPost.Visible = bShowInvoice
        GSted.Visible = bShowInvoice
        Label12.Visible = bShowInvoice
        gPasientnr.Visible = bShowInvoice
        Label11.Visible = bShowInvoice
        gForfall.Visible = bShowInvoice
        Label10.Visible = bShowInvoice
        gFakturanr.Visible = bShowInvoice
        Label9.Visible = bShowInvoice
        gFakturaDato.Visible = bShowInvoice
        ' Visibility is worked out again from the text. A run where no row gave gTermin a value
        ' keeps the Termin pair hidden on the slip.
        glblTermin.Visible = bShowInvoice And Len(gTermin.Text) > 0
        gTermin.Visible = bShowInvoice And Len(gTermin.Text) > 0
        mKonto.Visible = bShowInvoice
        GBelop1.Visible = bShowInvoice
        GForfallsdato.Visible = bShowInvoice
        ' Returns before the OCR-or-plain choice, so a hidden slip never shows either amount set.
        If Not bShowInvoice Then ' we want to hide the amount
            GBelop.Visible = bShowInvoice
            gOre.Visible = bShowInvoice
            txtOCR.Visible = bShowInvoice
            gKonto.Visible = bShowInvoice
            lblAmountModulus.Visible = bShowInvoice
            GBelop2.Visible = bShowInvoice
            gOre2.Visible = bShowInvoice
            gKonto2.Visible = bShowInvoice
            Exit Sub
        End If
        ' An on-account invoice always uses the plain slip, even when OCR is enabled. Both slip
        ' sets sit at the same position, so exactly one set may be visible.
        If UpgradeSupport.WkrPrint.UseOCR And prnFaktId > 0 Then 'Normal Faktura
            GBelop.Visible = True
            gOre.Visible = True
            ' txtOCR's text is never set in this class. It is only shown or hidden here.
            txtOCR.Visible = True
            gKonto.Visible = True
            lblAmountModulus.Visible = True
            ' HIDE THE NON OCR
            GBelop2.Visible = False
            gOre2.Visible = False
            gKonto2.Visible = False
        Else
            GBelop.Visible = False
            gOre.Visible = False
            txtOCR.Visible = False
            gKonto.Visible = False
            lblAmountModulus.Visible = False

            GBelop2.Visible = True
            gOre2.Visible = True
            gKonto2.Visible = True
        End If
    End Sub

End Class
