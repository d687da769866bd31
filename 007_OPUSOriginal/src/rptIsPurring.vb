Imports DataDynamics.ActiveReports 
Public Class rptIsPurring

    Inherits ActiveReport

    ''' <summary>
    ''' Opened in ReportStart and closed in ReportEnd. Detail_Format reads the current row and then
    ''' advances it by one row on each call.
    ''' </summary>
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Lower bound on Journal.Id for the query, looked up from the invoice's own journal entry
    ''' before the recordset is opened.
    ''' </summary>
    Dim JournalFaktId As Long
    ''' <summary>
    ''' Set to False at the start of every Detail_Format call and set to True once a row's amount
    ''' has been taken from Hon or FaktHon.
    ''' </summary>
    Dim BOK As Boolean
    ''' <summary>
    ''' Must be assigned before the report runs, because ReportStart uses it both for the journal id
    ''' lookup and for the recordset query.
    ''' </summary>
    Public tmpADOCon As ADODB.Connection
    ''' <summary>
    ''' Must be assigned before the report runs. It supplies the text and fee for the extra row that
    ''' Detail_Format adds after the last journal row.
    ''' </summary>
    Friend objReminderItem As clsReminderItem

    ''' <summary>
    ''' The margins below run after InitializeComponent, so they override the designer values set
    ''' there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Bottom assures total amount on this reminder starts at the same line as text on next page
        Me.PageSettings.Margins.Left = 0.7
        ' These values replace the designer's 0.5 margins. With a left margin of 0.7 and a print
        ' width of about 7.11, the content ends near 7.81, inside the 8.27 paper width, so the
        ' right margin can be 0.
        Me.PageSettings.Margins.Top = 0.7
        Me.PageSettings.Margins.Right = 0
        Me.PageSettings.Margins.Bottom = 0.835
    End Sub

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    ''' <summary>
    ''' Declared WithEvents so that Detail_Format can attach to its Format event through Handles.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
    Public lblFakturaDato As DataDynamics.ActiveReports.Label = Nothing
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
    Public Forfallsdato As DataDynamics.ActiveReports.Label = Nothing
    Public Pasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public Label1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label6 As DataDynamics.ActiveReports.Label = Nothing
    Public Label7 As DataDynamics.ActiveReports.Label = Nothing
    Public Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public DDato As DataDynamics.ActiveReports.Label = Nothing
    Public DBesk As DataDynamics.ActiveReports.Label = Nothing
    Public DBelop As DataDynamics.ActiveReports.Label = Nothing
    Public DTotal As DataDynamics.ActiveReports.Label = Nothing
    Public Label8 As DataDynamics.ActiveReports.Label = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing
    Public Tekst As DataDynamics.ActiveReports.TextBox = Nothing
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
    Public Label11 As DataDynamics.ActiveReports.Label = Nothing
    Public Label12 As DataDynamics.ActiveReports.Label = Nothing
    Public gFakturaDato As DataDynamics.ActiveReports.Label = Nothing
    Public gForfall As DataDynamics.ActiveReports.Label = Nothing
    Public gPasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public G4 As DataDynamics.ActiveReports.Label = Nothing
    Public Label13 As DataDynamics.ActiveReports.Label = Nothing
    Public gFakturanr As DataDynamics.ActiveReports.Label = Nothing
    Public mKonto As DataDynamics.ActiveReports.Label = Nothing
    Public GBelop As DataDynamics.ActiveReports.Label = Nothing
    Public gKonto As DataDynamics.ActiveReports.Label = Nothing
    Public gOre As DataDynamics.ActiveReports.Label = Nothing
    Public txtOCR As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Written only when OCR output is enabled. It holds the check digit built from the total.
    ''' </summary>
    Public lblAmountModulus As DataDynamics.ActiveReports.Label = Nothing
    Public GBelop2 As DataDynamics.ActiveReports.Label = Nothing
    Public gKonto2 As DataDynamics.ActiveReports.Label = Nothing
    Public gOre2 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' True once the fee row has been laid out. ReportStart clears it so each run gets exactly one
    ''' fee row.
    ''' </summary>
    Private RptEnd As Boolean

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptIsPurring))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.DDato = New DataDynamics.ActiveReports.Label
        Me.DBesk = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblFakturaDato = New DataDynamics.ActiveReports.Label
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
        Me.Forfallsdato = New DataDynamics.ActiveReports.Label
        Me.Pasientnr = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.gOre2 = New DataDynamics.ActiveReports.Label
        Me.gKonto2 = New DataDynamics.ActiveReports.Label
        Me.GBelop = New DataDynamics.ActiveReports.Label
        Me.gOre = New DataDynamics.ActiveReports.Label
        Me.lblAmountModulus = New DataDynamics.ActiveReports.Label
        Me.gKonto = New DataDynamics.ActiveReports.Label
        Me.GBelop2 = New DataDynamics.ActiveReports.Label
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
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.gFakturaDato = New DataDynamics.ActiveReports.Label
        Me.gForfall = New DataDynamics.ActiveReports.Label
        Me.gPasientnr = New DataDynamics.ActiveReports.Label
        Me.G4 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.gFakturanr = New DataDynamics.ActiveReports.Label
        Me.mKonto = New DataDynamics.ActiveReports.Label
        Me.txtOCR = New DataDynamics.ActiveReports.TextBox
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Tekst = New DataDynamics.ActiveReports.TextBox
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBesk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gOre2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmountModulus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gFakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gForfall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.G4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gFakturanr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOCR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DDato, Me.DBesk, Me.DBelop})
        Me.Detail.Height = 0.1875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'DDato
        '
        Me.DDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DDato.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DDato.HyperLink = Nothing
        Me.DDato.Location = CType(resources.GetObject("DDato.Location"), System.Drawing.PointF)
        Me.DDato.Name = "DDato"
        Me.DDato.Size = New System.Drawing.SizeF(0.6875!, 0.1875!)
        Me.DDato.Text = Nothing
        '
        'DBesk
        '
        Me.DBesk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DBesk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DBesk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DBesk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DBesk.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBesk.HyperLink = Nothing
        Me.DBesk.Location = CType(resources.GetObject("DBesk.Location"), System.Drawing.PointF)
        Me.DBesk.Name = "DBesk"
        Me.DBesk.Size = New System.Drawing.SizeF(5.625!, 0.1875!)
        Me.DBesk.Text = Nothing
        '
        'DBelop
        '
        Me.DBelop.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.DBelop.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DBelop.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DBelop.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DBelop.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DBelop.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBelop.HyperLink = Nothing
        Me.DBelop.Location = CType(resources.GetObject("DBelop.Location"), System.Drawing.PointF)
        Me.DBelop.Name = "DBelop"
        Me.DBelop.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.DBelop.Text = Nothing
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblFakturaDato, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.FakturaDato, Me.Forfallsdato, Me.Pasientnr, Me.C6})
        Me.PageHeader.Height = 2.25!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblHeader
        '
        Me.lblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.SizeF(2.0625!, 0.3125!)
        Me.lblHeader.Text = "Greiðsluinnheimta"
        '
        'lblFakturaDato
        '
        Me.lblFakturaDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFakturaDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFakturaDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFakturaDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFakturaDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFakturaDato.HyperLink = Nothing
        Me.lblFakturaDato.Location = CType(resources.GetObject("lblFakturaDato.Location"), System.Drawing.PointF)
        Me.lblFakturaDato.Name = "lblFakturaDato"
        Me.lblFakturaDato.Size = New System.Drawing.SizeF(1.111111!, 0.1875!)
        Me.lblFakturaDato.Text = "Dags.:"
        '
        'lblForfall
        '
        Me.lblForfall.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblForfall.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblForfall.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblForfall.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblForfall.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForfall.HyperLink = Nothing
        Me.lblForfall.Location = CType(resources.GetObject("lblForfall.Location"), System.Drawing.PointF)
        Me.lblForfall.Name = "lblForfall"
        Me.lblForfall.Size = New System.Drawing.SizeF(1.111111!, 0.1875!)
        Me.lblForfall.Text = "Eindagi:"
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Location = CType(resources.GetObject("lblPasientnr.Location"), System.Drawing.PointF)
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Size = New System.Drawing.SizeF(1.111111!, 0.1875!)
        Me.lblPasientnr.Text = "Sjúk. nr.:"
        '
        'PNavn
        '
        Me.PNavn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Location = CType(resources.GetObject("PNavn.Location"), System.Drawing.PointF)
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.PNavn.Text = Nothing
        '
        'PAdr1
        '
        Me.PAdr1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Location = CType(resources.GetObject("PAdr1.Location"), System.Drawing.PointF)
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.PAdr1.Text = Nothing
        '
        'PAdr2
        '
        Me.PAdr2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PAdr2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Location = CType(resources.GetObject("PAdr2.Location"), System.Drawing.PointF)
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.PAdr2.Text = Nothing
        '
        'PPost
        '
        Me.PPost.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PPost.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPost.HyperLink = Nothing
        Me.PPost.Location = CType(resources.GetObject("PPost.Location"), System.Drawing.PointF)
        Me.PPost.Name = "PPost"
        Me.PPost.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.PPost.Text = Nothing
        '
        'PSted
        '
        Me.PSted.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PSted.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PSted.HyperLink = Nothing
        Me.PSted.Location = CType(resources.GetObject("PSted.Location"), System.Drawing.PointF)
        Me.PSted.Name = "PSted"
        Me.PSted.Size = New System.Drawing.SizeF(2.0!, 0.1875!)
        Me.PSted.Text = Nothing
        '
        'Logo
        '
        Me.Logo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Logo.HyperLink = Nothing
        Me.Logo.Image = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Location = CType(resources.GetObject("Logo.Location"), System.Drawing.PointF)
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.SizeF(0.75!, 0.9375!)
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'C1
        '
        Me.C1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.HyperLink = Nothing
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C2.HyperLink = Nothing
        Me.C2.Location = CType(resources.GetObject("C2.Location"), System.Drawing.PointF)
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C2.Text = Nothing
        '
        'C3
        '
        Me.C3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.HyperLink = Nothing
        Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.HyperLink = Nothing
        Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.HyperLink = Nothing
        Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C5.Text = Nothing
        '
        'FakturaDato
        '
        Me.FakturaDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FakturaDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FakturaDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FakturaDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FakturaDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FakturaDato.HyperLink = Nothing
        Me.FakturaDato.Location = CType(resources.GetObject("FakturaDato.Location"), System.Drawing.PointF)
        Me.FakturaDato.Name = "FakturaDato"
        Me.FakturaDato.Size = New System.Drawing.SizeF(0.8368056!, 0.1875!)
        Me.FakturaDato.Text = Nothing
        '
        'Forfallsdato
        '
        Me.Forfallsdato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Forfallsdato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Forfallsdato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Forfallsdato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Forfallsdato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Forfallsdato.HyperLink = Nothing
        Me.Forfallsdato.Location = CType(resources.GetObject("Forfallsdato.Location"), System.Drawing.PointF)
        Me.Forfallsdato.Name = "Forfallsdato"
        Me.Forfallsdato.Size = New System.Drawing.SizeF(0.8368056!, 0.1965278!)
        Me.Forfallsdato.Text = Nothing
        '
        'Pasientnr
        '
        Me.Pasientnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Location = CType(resources.GetObject("Pasientnr.Location"), System.Drawing.PointF)
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Size = New System.Drawing.SizeF(0.8368056!, 0.1965278!)
        Me.Pasientnr.Text = Nothing
        '
        'C6
        '
        Me.C6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.HyperLink = Nothing
        Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C6.Text = Nothing
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.gOre2, Me.gKonto2, Me.GBelop, Me.gOre, Me.lblAmountModulus, Me.gKonto, Me.GBelop2, Me.g1, Me.G2, Me.G3, Me.GNavn, Me.GAdr1, Me.GAdr2, Me.GPost, Me.GSted, Me.GBelop1, Me.GForfallsdato, Me.Label9, Me.Label11, Me.Label12, Me.gFakturaDato, Me.gForfall, Me.gPasientnr, Me.G4, Me.Label13, Me.gFakturanr, Me.mKonto, Me.txtOCR})
        Me.PageFooter.Height = 3.875!
        Me.PageFooter.Name = "PageFooter"
        '
        'gOre2
        '
        Me.gOre2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.gOre2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gOre2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gOre2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gOre2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gOre2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.gOre2.HyperLink = Nothing
        Me.gOre2.Location = CType(resources.GetObject("gOre2.Location"), System.Drawing.PointF)
        Me.gOre2.Name = "gOre2"
        Me.gOre2.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.gOre2.Text = Nothing
        '
        'gKonto2
        '
        Me.gKonto2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.gKonto2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.gKonto2.HyperLink = Nothing
        Me.gKonto2.Location = CType(resources.GetObject("gKonto2.Location"), System.Drawing.PointF)
        Me.gKonto2.Name = "gKonto2"
        Me.gKonto2.Size = New System.Drawing.SizeF(1.388889!, 0.1875!)
        Me.gKonto2.Text = Nothing
        '
        'GBelop
        '
        Me.GBelop.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.GBelop.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.GBelop.HyperLink = Nothing
        Me.GBelop.Location = CType(resources.GetObject("GBelop.Location"), System.Drawing.PointF)
        Me.GBelop.Name = "GBelop"
        Me.GBelop.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.GBelop.Text = Nothing
        '
        'gOre
        '
        Me.gOre.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.gOre.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gOre.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gOre.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gOre.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gOre.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.gOre.HyperLink = Nothing
        Me.gOre.Location = CType(resources.GetObject("gOre.Location"), System.Drawing.PointF)
        Me.gOre.Name = "gOre"
        Me.gOre.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.gOre.Text = Nothing
        '
        'lblAmountModulus
        '
        Me.lblAmountModulus.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblAmountModulus.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmountModulus.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmountModulus.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmountModulus.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAmountModulus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblAmountModulus.HyperLink = Nothing
        Me.lblAmountModulus.Location = CType(resources.GetObject("lblAmountModulus.Location"), System.Drawing.PointF)
        Me.lblAmountModulus.Name = "lblAmountModulus"
        Me.lblAmountModulus.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.lblAmountModulus.Text = Nothing
        '
        'gKonto
        '
        Me.gKonto.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.gKonto.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.gKonto.HyperLink = Nothing
        Me.gKonto.Location = CType(resources.GetObject("gKonto.Location"), System.Drawing.PointF)
        Me.gKonto.Name = "gKonto"
        Me.gKonto.Size = New System.Drawing.SizeF(1.388889!, 0.1875!)
        Me.gKonto.Text = Nothing
        '
        'GBelop2
        '
        Me.GBelop2.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.GBelop2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.GBelop2.HyperLink = Nothing
        Me.GBelop2.Location = CType(resources.GetObject("GBelop2.Location"), System.Drawing.PointF)
        Me.GBelop2.Name = "GBelop2"
        Me.GBelop2.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.GBelop2.Text = Nothing
        '
        'g1
        '
        Me.g1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.g1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.g1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.g1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.g1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.g1.HyperLink = Nothing
        Me.g1.Location = CType(resources.GetObject("g1.Location"), System.Drawing.PointF)
        Me.g1.Name = "g1"
        Me.g1.Size = New System.Drawing.SizeF(3.0625!, 0.1875!)
        Me.g1.Text = Nothing
        '
        'G2
        '
        Me.G2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.G2.HyperLink = Nothing
        Me.G2.Location = CType(resources.GetObject("G2.Location"), System.Drawing.PointF)
        Me.G2.Name = "G2"
        Me.G2.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.G2.Text = Nothing
        '
        'G3
        '
        Me.G3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.G3.HyperLink = Nothing
        Me.G3.Location = CType(resources.GetObject("G3.Location"), System.Drawing.PointF)
        Me.G3.Name = "G3"
        Me.G3.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.G3.Text = Nothing
        '
        'GNavn
        '
        Me.GNavn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GNavn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GNavn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GNavn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GNavn.HyperLink = Nothing
        Me.GNavn.Location = CType(resources.GetObject("GNavn.Location"), System.Drawing.PointF)
        Me.GNavn.Name = "GNavn"
        Me.GNavn.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.GNavn.Text = Nothing
        '
        'GAdr1
        '
        Me.GAdr1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GAdr1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GAdr1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GAdr1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GAdr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GAdr1.HyperLink = Nothing
        Me.GAdr1.Location = CType(resources.GetObject("GAdr1.Location"), System.Drawing.PointF)
        Me.GAdr1.Name = "GAdr1"
        Me.GAdr1.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.GAdr1.Text = Nothing
        '
        'GAdr2
        '
        Me.GAdr2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GAdr2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GAdr2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GAdr2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GAdr2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GAdr2.HyperLink = Nothing
        Me.GAdr2.Location = CType(resources.GetObject("GAdr2.Location"), System.Drawing.PointF)
        Me.GAdr2.Name = "GAdr2"
        Me.GAdr2.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.GAdr2.Text = Nothing
        '
        'GPost
        '
        Me.GPost.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GPost.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GPost.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GPost.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GPost.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GPost.HyperLink = Nothing
        Me.GPost.Location = CType(resources.GetObject("GPost.Location"), System.Drawing.PointF)
        Me.GPost.Name = "GPost"
        Me.GPost.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.GPost.Text = Nothing
        '
        'GSted
        '
        Me.GSted.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GSted.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GSted.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GSted.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GSted.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GSted.HyperLink = Nothing
        Me.GSted.Location = CType(resources.GetObject("GSted.Location"), System.Drawing.PointF)
        Me.GSted.Name = "GSted"
        Me.GSted.Size = New System.Drawing.SizeF(2.0!, 0.1875!)
        Me.GSted.Text = Nothing
        '
        'GBelop1
        '
        Me.GBelop1.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.GBelop1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBelop1.HyperLink = Nothing
        Me.GBelop1.Location = CType(resources.GetObject("GBelop1.Location"), System.Drawing.PointF)
        Me.GBelop1.Name = "GBelop1"
        Me.GBelop1.Size = New System.Drawing.SizeF(1.0!, 0.1875!)
        Me.GBelop1.Text = Nothing
        '
        'GForfallsdato
        '
        Me.GForfallsdato.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.GForfallsdato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GForfallsdato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GForfallsdato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GForfallsdato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GForfallsdato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GForfallsdato.HyperLink = Nothing
        Me.GForfallsdato.Location = CType(resources.GetObject("GForfallsdato.Location"), System.Drawing.PointF)
        Me.GForfallsdato.Name = "GForfallsdato"
        Me.GForfallsdato.Size = New System.Drawing.SizeF(0.9375!, 0.1875!)
        Me.GForfallsdato.Text = Nothing
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.HyperLink = Nothing
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.PointF)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.SizeF(1.111111!, 0.1875!)
        Me.Label9.Text = "Dags.:"
        '
        'Label11
        '
        Me.Label11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.HyperLink = Nothing
        Me.Label11.Location = CType(resources.GetObject("Label11.Location"), System.Drawing.PointF)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.SizeF(1.111111!, 0.1875!)
        Me.Label11.Text = "Eindagi:"
        '
        'Label12
        '
        Me.Label12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label12.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.HyperLink = Nothing
        Me.Label12.Location = CType(resources.GetObject("Label12.Location"), System.Drawing.PointF)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.SizeF(1.111111!, 0.1875!)
        Me.Label12.Text = "Sjúk. nr.:"
        '
        'gFakturaDato
        '
        Me.gFakturaDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturaDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturaDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturaDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturaDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gFakturaDato.HyperLink = Nothing
        Me.gFakturaDato.Location = CType(resources.GetObject("gFakturaDato.Location"), System.Drawing.PointF)
        Me.gFakturaDato.Name = "gFakturaDato"
        Me.gFakturaDato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.gFakturaDato.Text = Nothing
        '
        'gForfall
        '
        Me.gForfall.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gForfall.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gForfall.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gForfall.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gForfall.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gForfall.HyperLink = Nothing
        Me.gForfall.Location = CType(resources.GetObject("gForfall.Location"), System.Drawing.PointF)
        Me.gForfall.Name = "gForfall"
        Me.gForfall.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.gForfall.Text = Nothing
        '
        'gPasientnr
        '
        Me.gPasientnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gPasientnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gPasientnr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gPasientnr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gPasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gPasientnr.HyperLink = Nothing
        Me.gPasientnr.Location = CType(resources.GetObject("gPasientnr.Location"), System.Drawing.PointF)
        Me.gPasientnr.Name = "gPasientnr"
        Me.gPasientnr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.gPasientnr.Text = Nothing
        '
        'G4
        '
        Me.G4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.G4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.G4.HyperLink = Nothing
        Me.G4.Location = CType(resources.GetObject("G4.Location"), System.Drawing.PointF)
        Me.G4.Name = "G4"
        Me.G4.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.G4.Text = Nothing
        '
        'Label13
        '
        Me.Label13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.HyperLink = Nothing
        Me.Label13.Location = CType(resources.GetObject("Label13.Location"), System.Drawing.PointF)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.SizeF(1.111111!, 0.1875!)
        Me.Label13.Text = "Reikningur:"
        '
        'gFakturanr
        '
        Me.gFakturanr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturanr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturanr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturanr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturanr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gFakturanr.HyperLink = Nothing
        Me.gFakturanr.Location = CType(resources.GetObject("gFakturanr.Location"), System.Drawing.PointF)
        Me.gFakturanr.Name = "gFakturanr"
        Me.gFakturanr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.gFakturanr.Text = Nothing
        '
        'mKonto
        '
        Me.mKonto.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.mKonto.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.mKonto.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.mKonto.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.mKonto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mKonto.HyperLink = Nothing
        Me.mKonto.Location = CType(resources.GetObject("mKonto.Location"), System.Drawing.PointF)
        Me.mKonto.Name = "mKonto"
        Me.mKonto.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.mKonto.Text = Nothing
        '
        'txtOCR
        '
        Me.txtOCR.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtOCR.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOCR.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOCR.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOCR.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOCR.DistinctField = Nothing
        Me.txtOCR.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.txtOCR.Location = CType(resources.GetObject("txtOCR.Location"), System.Drawing.PointF)
        Me.txtOCR.Name = "txtOCR"
        Me.txtOCR.OutputFormat = Nothing
        Me.txtOCR.Size = New System.Drawing.SizeF(2.0!, 0.1875!)
        Me.txtOCR.Text = Nothing
        Me.txtOCR.Visible = False
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Label6, Me.Label7, Me.Line3})
        Me.GroupHeader1.Height = 0.3125!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.Label1.Text = "Dags."
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.HyperLink = Nothing
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.SizeF(5.625!, 0.1875!)
        Me.Label6.Text = "Texti"
        '
        'Label7
        '
        Me.Label7.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.HyperLink = Nothing
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.Label7.Text = "Upphæð"
        '
        'Line3
        '
        Me.Line3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.0625!
        Me.Line3.X2 = 7.0625!
        Me.Line3.Y1 = 0.25!
        Me.Line3.Y2 = 0.25!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Label8, Me.Line2, Me.Tekst})
        Me.GroupFooter1.Height = 0.4895833!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'DTotal
        '
        Me.DTotal.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.DTotal.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTotal.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTotal.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTotal.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTotal.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTotal.HyperLink = Nothing
        Me.DTotal.Location = CType(resources.GetObject("DTotal.Location"), System.Drawing.PointF)
        Me.DTotal.Name = "DTotal"
        Me.DTotal.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.DTotal.Text = Nothing
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.HyperLink = Nothing
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.Label8.Text = "Samtals kr."
        '
        'Line2
        '
        Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 5.75!
        Me.Line2.X2 = 7.0625!
        Me.Line2.Y1 = 0.0625!
        Me.Line2.Y2 = 0.0625!
        '
        'Tekst
        '
        Me.Tekst.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Tekst.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Tekst.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Tekst.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Tekst.DistinctField = Nothing
        Me.Tekst.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tekst.Location = CType(resources.GetObject("Tekst.Location"), System.Drawing.PointF)
        Me.Tekst.Name = "Tekst"
        Me.Tekst.OutputFormat = Nothing
        Me.Tekst.Size = New System.Drawing.SizeF(5.375!, 0.1875!)
        Me.Tekst.Text = Nothing
        '
        'rptIsPurring
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.114583!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBesk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gOre2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmountModulus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop2, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gFakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gForfall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.G4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gFakturanr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOCR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Runs once after the report finishes and releases the recordset that ReportStart opened.
    ''' </summary>
    Private Sub rptPurring_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        ' Errors are ignored so ending a report whose recordset never opened does not throw.
        On Error Resume Next
        ' State 0 is closed, so only an open recordset is closed.
        If rs.State <> 0 Then
            rs.Close()
        End If
        rs = Nothing

    End Sub
    Private Sub rptPurring_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Only rows with Id at or above the invoice's own journal row are listed, so earlier
        ' entries on the same FaktID are left out.
        JournalFaktId = FinnFakturaJournalId(prnFaktId, tmpADOCon)
        ' The report has no bound data source. Rows come only from this recordset, which
        ' Detail_Format walks by hand.
        rs = New ADODB.Recordset
        ' The invoice id and the journal id lower bound are concatenated straight into the SQL.
        ' The forward-only, read-only cursor fits the single pass of MoveNext calls, and ordering
        ' by Dato sets the row order on the printout.
        rs.Open("SELECT Dato,Hon,FaktHon,Tekst From Journal WHERE (((Journal.FaktID)=" & prnFaktId & ") AND ((Journal.Kode)=2000 Or (Journal.Kode)=2100 Or (Journal.Kode)=2200 Or (Journal.Kode)=2300 Or (Journal.Kode)=3200 Or (Journal.Kode)=22000 Or (Journal.Kode)=22001) AND ((Journal.Id)>=" & JournalFaktId & ")) Order By Dato;", tmpADOCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' Reset here so a rerun of the report does not add to the previous total.
        FaktSum = 0
        ' Without this reset, a second run would find the flag already set and would print no fee
        ' row.
        RptEnd = False
    End Sub


    ''' <summary>
    ''' Each call lays out one row. Journal rows come first, then one extra row for the reminder fee
    ''' once the recordset hits EOF. The running total is rewritten on every call, so the footer and
    ''' slip show the final sum after the last row.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Any failing statement is skipped and execution continues at the next line, so the rest
        ' of the row and the totals are still written.
        On Error Resume Next

        'Legger inn logikk for å velge Hon som skal vises
        BOK = False
        ' There are three cases. A remaining journal row prints that row, the first call after EOF
        ' prints the fee row, and any later call leaves the row texts unchanged.
        If Not rs.EOF() Then

            ' The Short Date named format follows the current culture's date pattern.
            DDato.Text = Format(rs.Fields("Dato").Value, "Short Date")
            DBesk.Text = rs.Fields("Tekst").Value
            ' Hon takes precedence. FaktHon is used only when Hon is null, and a row with both
            ' null adds nothing to the sum.
            If Not BOK Then
                If Not IsDBNull(rs.Fields("Hon").Value) Then
                    DBelop.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
                    FaktSum = FaktSum + rs.Fields("Hon").Value
                    BOK = True
                End If
            End If
            If Not BOK Then
                If Not IsDBNull(rs.Fields("FaktHon").Value) Then
                    DBelop.Text = Format(rs.Fields("FaktHon").Value, "#,##0.00")
                    FaktSum = FaktSum + rs.Fields("FaktHon").Value
                    BOK = True
                End If
            End If
            ' Clears the amount left over from the previous row when neither amount column has a
            ' value.
            If Not BOK Then DBelop.Text = ""

            ' Both branches leave out NextRecord. The engine therefore stays on its current record
            ' and raises Format again, which lets this handler pull the next recordset row itself.
            If rs.EOF() Then
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            Else
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            End If
            ' Advancing after the read means the next call sees either the following row or EOF,
            ' and EOF leads to the fee branch.
            rs.MoveNext()
        ElseIf Not RptEnd Then

            ' The fee row is dated at print time, not from the journal.
            DDato.Text = Format(Now, "Short Date")
            ' The description comes from the reminder item, not from the journal.
            DBesk.Text = objReminderItem.JournalText
            ' A null fee leaves the amount label unchanged and adds nothing to the total.
            If Not IsDBNull(objReminderItem.Gebyr) Then
                DBelop.Text = Format(objReminderItem.Gebyr, "#,##0.00")
                FaktSum = FaktSum + objReminderItem.Gebyr
            End If
            ' Adding NextRecord lets the engine leave the detail section after this row, which
            ' leads on to the group footer with the final total.
            If rs.EOF() Then
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord Or DataDynamics.ActiveReports.LayoutAction.PrintSection
            Else
                Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout Or DataDynamics.ActiveReports.LayoutAction.NextRecord
            End If
            ' Set so the fee row, and its fee, are added only once even if Format fires again
            ' after EOF.
            RptEnd = True

        End If
        ' Written on every call, so the footer total always equals the sum of all rows laid out so
        ' far.
        DTotal.Text = Format(FaktSum, "#,##0.00")
        ' The slip amount is the same total, shown with thousands grouping.
        GBelop1.Text = Format(FaktSum, "#,##0.00")

        ' With OCR on, GBelop/gOre carry the amount. With it off, GBelop2/gOre2 do, and the other
        ' pair stays empty.
        If UpgradeSupport.WkrPrint.UseOCR Then
            ' The check digit is built from CStr(FaktSum), not the two-decimal format, so 1234.5
            ' is passed as "1234.5".
            lblAmountModulus.Text = MakeNCheckOCR(CStr(FaktSum))
            ' Whole units come from the ungrouped format with the last three characters dropped,
            ' e.g. 1234.5 gives "1234.50" and then "1234". The decimals are the last two
            ' characters, "50".
            GBelop.Text = Left(Format(FaktSum, "###0.00"), Len(Format(FaktSum, "###0.00")) - 3)
            ' Taking the last two characters of the grouped format gives the same decimals as the
            ' ungrouped one. For example, 1234.5 gives "1,234.50" and then "50".
            gOre.Text = Right(Format(FaktSum, "#,##0.00"), 2)
        Else
            ' This uses the same whole and decimal split as the OCR branch, but without a check
            ' digit, and writes it to the other label pair.
            GBelop2.Text = Left(Format(FaktSum, "###0.00"), Len(Format(FaktSum, "###0.00")) - 3)
            gOre2.Text = Right(Format(FaktSum, "#,##0.00"), 2)
        End If

    End Sub
End Class
