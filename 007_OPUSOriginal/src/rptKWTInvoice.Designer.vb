Public Class rptKWTInvoice
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "ActiveReports Designer generated code"
    Private Detail As DataDynamics.ActiveReports.Detail
    Private Label15 As DataDynamics.ActiveReports.Label
    Private Label16 As DataDynamics.ActiveReports.Label
    Private Label17 As DataDynamics.ActiveReports.Label
    Private Label18 As DataDynamics.ActiveReports.Label
    Private Label19 As DataDynamics.ActiveReports.Label
    Private Label20 As DataDynamics.ActiveReports.Label
    Private Field1 As DataDynamics.ActiveReports.TextBox
    Private Label21 As DataDynamics.ActiveReports.Label
    Private PageHeader As DataDynamics.ActiveReports.PageHeader
    Private lblHeader As DataDynamics.ActiveReports.Label
    Private lblFakturaDato As DataDynamics.ActiveReports.Label
    Private lblFakturanr As DataDynamics.ActiveReports.Label
    Private lblForfall As DataDynamics.ActiveReports.Label
    Private lblPasientnr As DataDynamics.ActiveReports.Label
    Private PNavn As DataDynamics.ActiveReports.Label
    Private PAdr1 As DataDynamics.ActiveReports.Label
    Private PAdr2 As DataDynamics.ActiveReports.Label
    Private PPost As DataDynamics.ActiveReports.Label
    Private PSted As DataDynamics.ActiveReports.Label
    Private Logo As DataDynamics.ActiveReports.Picture
    Private C1 As DataDynamics.ActiveReports.Label
    Private C2 As DataDynamics.ActiveReports.Label
    Private C3 As DataDynamics.ActiveReports.Label
    Private C4 As DataDynamics.ActiveReports.Label
    Private C5 As DataDynamics.ActiveReports.Label
    Private FakturaDato As DataDynamics.ActiveReports.Label
    Private Fakturanr As DataDynamics.ActiveReports.Label
    Private Forfallsdato As DataDynamics.ActiveReports.Label
    Private Pasientnr As DataDynamics.ActiveReports.Label
    Private C6 As DataDynamics.ActiveReports.Label
    Private Label13 As DataDynamics.ActiveReports.Label
    Private Sidenr As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Label7 As DataDynamics.ActiveReports.Label
    Private Line3 As DataDynamics.ActiveReports.Line
    Private Label14 As DataDynamics.ActiveReports.Label
    Private PageFooter As DataDynamics.ActiveReports.PageFooter
    Private GBelop As DataDynamics.ActiveReports.Label
    Private gKonto As DataDynamics.ActiveReports.Label
    Private g1 As DataDynamics.ActiveReports.Label
    Private G2 As DataDynamics.ActiveReports.Label
    Private G3 As DataDynamics.ActiveReports.Label
    Private GNavn As DataDynamics.ActiveReports.Label
    Private GAdr1 As DataDynamics.ActiveReports.Label
    Private GAdr2 As DataDynamics.ActiveReports.Label
    Private GPost As DataDynamics.ActiveReports.Label
    Private GSted As DataDynamics.ActiveReports.Label
    Private GBelop1 As DataDynamics.ActiveReports.Label
    Private GForfallsdato As DataDynamics.ActiveReports.Label
    Private Label9 As DataDynamics.ActiveReports.Label
    Private Label10 As DataDynamics.ActiveReports.Label
    Private Label11 As DataDynamics.ActiveReports.Label
    Private Label12 As DataDynamics.ActiveReports.Label
    Private gFakturaDato As DataDynamics.ActiveReports.Label
    Private gFakturanr As DataDynamics.ActiveReports.Label
    Private gForfall As DataDynamics.ActiveReports.Label
    Private gPasientnr As DataDynamics.ActiveReports.Label
    Private gOre As DataDynamics.ActiveReports.Label
    Private G4 As DataDynamics.ActiveReports.Label
    Private mKonto As DataDynamics.ActiveReports.Label
    Private GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private DDato As DataDynamics.ActiveReports.Label
    Private DTann As DataDynamics.ActiveReports.Label
    Private DFlate As DataDynamics.ActiveReports.Label
    Private DTakst As DataDynamics.ActiveReports.Label
    Private DMin As DataDynamics.ActiveReports.Label
    Private DBelop As DataDynamics.ActiveReports.Label
    Private Dbesk As DataDynamics.ActiveReports.TextBox
    Private DT As DataDynamics.ActiveReports.Label
    Private GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private DTotal As DataDynamics.ActiveReports.Label
    Private Label8 As DataDynamics.ActiveReports.Label
    Private NTH As DataDynamics.ActiveReports.TextBox
    Private Tekst As DataDynamics.ActiveReports.TextBox
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptKWTInvoice))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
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
        Me.DDato = New DataDynamics.ActiveReports.Label
        Me.DTann = New DataDynamics.ActiveReports.Label
        Me.DFlate = New DataDynamics.ActiveReports.Label
        Me.DTakst = New DataDynamics.ActiveReports.Label
        Me.DMin = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
        Me.Dbesk = New DataDynamics.ActiveReports.TextBox
        Me.DT = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Field1 = New DataDynamics.ActiveReports.TextBox
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.NTH = New DataDynamics.ActiveReports.TextBox
        Me.Tekst = New DataDynamics.ActiveReports.TextBox
        Me.GBelop = New DataDynamics.ActiveReports.Label
        Me.gKonto = New DataDynamics.ActiveReports.Label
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
        Me.gOre = New DataDynamics.ActiveReports.Label
        Me.G4 = New DataDynamics.ActiveReports.Label
        Me.mKonto = New DataDynamics.ActiveReports.Label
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
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTann, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DFlate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTakst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dbesk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.G4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label15, Me.Label16, Me.Label17, Me.Label18, Me.Label19, Me.Label20, Me.Field1, Me.Label21})
        Me.Detail.Height = 0.375!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblFakturaDato, Me.lblFakturanr, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.FakturaDato, Me.Fakturanr, Me.Forfallsdato, Me.Pasientnr, Me.C6, Me.Label13, Me.Sidenr, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Line3, Me.Label14})
        Me.PageHeader.Height = 2.583333!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.GBelop, Me.gKonto, Me.g1, Me.G2, Me.G3, Me.GNavn, Me.GAdr1, Me.GAdr2, Me.GPost, Me.GSted, Me.GBelop1, Me.GForfallsdato, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.gFakturaDato, Me.gFakturanr, Me.gForfall, Me.gPasientnr, Me.gOre, Me.G4, Me.mKonto})
        Me.PageFooter.Height = 4.3125!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DDato, Me.DTann, Me.DFlate, Me.DTakst, Me.DMin, Me.DBelop, Me.Dbesk, Me.DT})
        Me.GroupHeader1.Height = 0.2083333!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Label8, Me.NTH, Me.Tekst})
        Me.GroupFooter1.Height = 0.75!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.SizeF(1.5!, 0.25!)
        Me.lblHeader.Text = "Invoice"
        '
        'lblFakturaDato
        '
        Me.lblFakturaDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFakturaDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFakturaDato.HyperLink = Nothing
        Me.lblFakturaDato.Location = CType(resources.GetObject("lblFakturaDato.Location"), System.Drawing.PointF)
        Me.lblFakturaDato.Name = "lblFakturaDato"
        Me.lblFakturaDato.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.lblFakturaDato.Text = "Invoice Date:"
        '
        'lblFakturanr
        '
        Me.lblFakturanr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFakturanr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFakturanr.HyperLink = Nothing
        Me.lblFakturanr.Location = CType(resources.GetObject("lblFakturanr.Location"), System.Drawing.PointF)
        Me.lblFakturanr.Name = "lblFakturanr"
        Me.lblFakturanr.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.lblFakturanr.Text = "Invoice No:"
        '
        'lblForfall
        '
        Me.lblForfall.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForfall.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblForfall.HyperLink = Nothing
        Me.lblForfall.Location = CType(resources.GetObject("lblForfall.Location"), System.Drawing.PointF)
        Me.lblForfall.Name = "lblForfall"
        Me.lblForfall.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.lblForfall.Text = "Due Date:"
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasientnr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Location = CType(resources.GetObject("lblPasientnr.Location"), System.Drawing.PointF)
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.lblPasientnr.Text = "Patient No:"
        '
        'PNavn
        '
        Me.PNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNavn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Location = CType(resources.GetObject("PNavn.Location"), System.Drawing.PointF)
        Me.PNavn.MultiLine = False
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Size = New System.Drawing.SizeF(4.875!, 0.1875!)
        Me.PNavn.Text = Nothing
        '
        'PAdr1
        '
        Me.PAdr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Location = CType(resources.GetObject("PAdr1.Location"), System.Drawing.PointF)
        Me.PAdr1.MultiLine = False
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Size = New System.Drawing.SizeF(4.875!, 0.1875!)
        Me.PAdr1.Text = Nothing
        '
        'PAdr2
        '
        Me.PAdr2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Location = CType(resources.GetObject("PAdr2.Location"), System.Drawing.PointF)
        Me.PAdr2.MultiLine = False
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Size = New System.Drawing.SizeF(4.875!, 0.1875!)
        Me.PAdr2.Text = Nothing
        '
        'PPost
        '
        Me.PPost.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PPost.HyperLink = Nothing
        Me.PPost.Location = CType(resources.GetObject("PPost.Location"), System.Drawing.PointF)
        Me.PPost.MultiLine = False
        Me.PPost.Name = "PPost"
        Me.PPost.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.PPost.Text = Nothing
        '
        'PSted
        '
        Me.PSted.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PSted.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PSted.HyperLink = Nothing
        Me.PSted.Location = CType(resources.GetObject("PSted.Location"), System.Drawing.PointF)
        Me.PSted.MultiLine = False
        Me.PSted.Name = "PSted"
        Me.PSted.Size = New System.Drawing.SizeF(4.25!, 0.1875!)
        Me.PSted.Text = Nothing
        '
        'Logo
        '
        Me.Logo.HyperLink = Nothing
        Me.Logo.Image = Nothing
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Location = CType(resources.GetObject("Logo.Location"), System.Drawing.PointF)
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.SizeF(0.75!, 0.9375!)
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'C1
        '
        Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C1.HyperLink = Nothing
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.MultiLine = False
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C2.HyperLink = Nothing
        Me.C2.Location = CType(resources.GetObject("C2.Location"), System.Drawing.PointF)
        Me.C2.MultiLine = False
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.C2.Text = Nothing
        '
        'C3
        '
        Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C3.HyperLink = Nothing
        Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
        Me.C3.MultiLine = False
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C4.HyperLink = Nothing
        Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
        Me.C4.MultiLine = False
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C5.HyperLink = Nothing
        Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
        Me.C5.MultiLine = False
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.C5.Text = Nothing
        '
        'FakturaDato
        '
        Me.FakturaDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FakturaDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FakturaDato.HyperLink = Nothing
        Me.FakturaDato.Location = CType(resources.GetObject("FakturaDato.Location"), System.Drawing.PointF)
        Me.FakturaDato.Name = "FakturaDato"
        Me.FakturaDato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.FakturaDato.Text = Nothing
        '
        'Fakturanr
        '
        Me.Fakturanr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fakturanr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Fakturanr.HyperLink = Nothing
        Me.Fakturanr.Location = CType(resources.GetObject("Fakturanr.Location"), System.Drawing.PointF)
        Me.Fakturanr.Name = "Fakturanr"
        Me.Fakturanr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Fakturanr.Text = Nothing
        '
        'Forfallsdato
        '
        Me.Forfallsdato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Forfallsdato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Forfallsdato.HyperLink = Nothing
        Me.Forfallsdato.Location = CType(resources.GetObject("Forfallsdato.Location"), System.Drawing.PointF)
        Me.Forfallsdato.Name = "Forfallsdato"
        Me.Forfallsdato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Forfallsdato.Text = Nothing
        '
        'Pasientnr
        '
        Me.Pasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pasientnr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Location = CType(resources.GetObject("Pasientnr.Location"), System.Drawing.PointF)
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Pasientnr.Text = Nothing
        '
        'C6
        '
        Me.C6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C6.HyperLink = Nothing
        Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
        Me.C6.MultiLine = False
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.C6.Text = Nothing
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label13.HyperLink = Nothing
        Me.Label13.Location = CType(resources.GetObject("Label13.Location"), System.Drawing.PointF)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.Label13.Text = "Page:"
        '
        'Sidenr
        '
        Me.Sidenr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sidenr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Sidenr.HyperLink = Nothing
        Me.Sidenr.Location = CType(resources.GetObject("Sidenr.Location"), System.Drawing.PointF)
        Me.Sidenr.Name = "Sidenr"
        Me.Sidenr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Sidenr.Text = Nothing
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.Label1.Text = "Date"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(0.4923611!, 0.1965278!)
        Me.Label2.Text = "Tooth"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.Label3.Text = "Area"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.Label4.Text = "Fare"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.SizeF(0.4895833!, 0.1979167!)
        Me.Label5.Text = "Min"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.HyperLink = Nothing
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.SizeF(3.5!, 0.1875!)
        Me.Label6.Text = "Description"
        '
        'Label7
        '
        Me.Label7.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.HyperLink = Nothing
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.Label7.Text = "Amount"
        '
        'Line3
        '
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.0625!
        Me.Line3.X2 = 7.0625!
        Me.Line3.Y1 = 2.5625!
        Me.Line3.Y2 = 2.5625!
        '
        'Label14
        '
        Me.Label14.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label14.HyperLink = Nothing
        Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.SizeF(0.125!, 0.1875!)
        Me.Label14.Text = "T"
        '
        'DDato
        '
        Me.DDato.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DDato.HyperLink = Nothing
        Me.DDato.Location = CType(resources.GetObject("DDato.Location"), System.Drawing.PointF)
        Me.DDato.Name = "DDato"
        Me.DDato.Size = New System.Drawing.SizeF(0.625!, 0.1979167!)
        Me.DDato.Text = Nothing
        '
        'DTann
        '
        Me.DTann.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTann.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DTann.HyperLink = Nothing
        Me.DTann.Location = CType(resources.GetObject("DTann.Location"), System.Drawing.PointF)
        Me.DTann.Name = "DTann"
        Me.DTann.Size = New System.Drawing.SizeF(0.4923611!, 0.1965278!)
        Me.DTann.Text = Nothing
        '
        'DFlate
        '
        Me.DFlate.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DFlate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DFlate.HyperLink = Nothing
        Me.DFlate.Location = CType(resources.GetObject("DFlate.Location"), System.Drawing.PointF)
        Me.DFlate.Name = "DFlate"
        Me.DFlate.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.DFlate.Text = Nothing
        '
        'DTakst
        '
        Me.DTakst.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.DTakst.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTakst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DTakst.HyperLink = Nothing
        Me.DTakst.Location = CType(resources.GetObject("DTakst.Location"), System.Drawing.PointF)
        Me.DTakst.Name = "DTakst"
        Me.DTakst.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.DTakst.Text = Nothing
        '
        'DMin
        '
        Me.DMin.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DMin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DMin.HyperLink = Nothing
        Me.DMin.Location = CType(resources.GetObject("DMin.Location"), System.Drawing.PointF)
        Me.DMin.Name = "DMin"
        Me.DMin.Size = New System.Drawing.SizeF(0.4916667!, 0.1965278!)
        Me.DMin.Text = Nothing
        '
        'DBelop
        '
        Me.DBelop.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.DBelop.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBelop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DBelop.HyperLink = Nothing
        Me.DBelop.Location = CType(resources.GetObject("DBelop.Location"), System.Drawing.PointF)
        Me.DBelop.Name = "DBelop"
        Me.DBelop.Size = New System.Drawing.SizeF(0.7291667!, 0.1875!)
        Me.DBelop.Text = Nothing
        '
        'Dbesk
        '
        Me.Dbesk.DistinctField = Nothing
        Me.Dbesk.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dbesk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Dbesk.Location = CType(resources.GetObject("Dbesk.Location"), System.Drawing.PointF)
        Me.Dbesk.Name = "Dbesk"
        Me.Dbesk.OutputFormat = Nothing
        Me.Dbesk.Size = New System.Drawing.SizeF(3.5!, 0.1875!)
        Me.Dbesk.Text = Nothing
        '
        'DT
        '
        Me.DT.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.DT.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DT.HyperLink = Nothing
        Me.DT.Location = CType(resources.GetObject("DT.Location"), System.Drawing.PointF)
        Me.DT.Name = "DT"
        Me.DT.Size = New System.Drawing.SizeF(0.125!, 0.1875!)
        Me.DT.Text = Nothing
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label15.HyperLink = Nothing
        Me.Label15.Location = CType(resources.GetObject("Label15.Location"), System.Drawing.PointF)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.SizeF(0.625!, 0.1979167!)
        Me.Label15.Text = Nothing
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label16.HyperLink = Nothing
        Me.Label16.Location = CType(resources.GetObject("Label16.Location"), System.Drawing.PointF)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.SizeF(0.4923611!, 0.1965278!)
        Me.Label16.Text = Nothing
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label17.HyperLink = Nothing
        Me.Label17.Location = CType(resources.GetObject("Label17.Location"), System.Drawing.PointF)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.Label17.Text = Nothing
        '
        'Label18
        '
        Me.Label18.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label18.HyperLink = Nothing
        Me.Label18.Location = CType(resources.GetObject("Label18.Location"), System.Drawing.PointF)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.Label18.Text = Nothing
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label19.HyperLink = Nothing
        Me.Label19.Location = CType(resources.GetObject("Label19.Location"), System.Drawing.PointF)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.SizeF(0.4916667!, 0.1965278!)
        Me.Label19.Text = Nothing
        '
        'Label20
        '
        Me.Label20.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label20.HyperLink = Nothing
        Me.Label20.Location = CType(resources.GetObject("Label20.Location"), System.Drawing.PointF)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.SizeF(0.7291667!, 0.1875!)
        Me.Label20.Text = Nothing
        '
        'Field1
        '
        Me.Field1.DistinctField = Nothing
        Me.Field1.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Field1.Location = CType(resources.GetObject("Field1.Location"), System.Drawing.PointF)
        Me.Field1.Name = "Field1"
        Me.Field1.OutputFormat = Nothing
        Me.Field1.Size = New System.Drawing.SizeF(3.5!, 0.1875!)
        Me.Field1.Text = Nothing
        '
        'Label21
        '
        Me.Label21.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label21.HyperLink = Nothing
        Me.Label21.Location = CType(resources.GetObject("Label21.Location"), System.Drawing.PointF)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.SizeF(0.125!, 0.1875!)
        Me.Label21.Text = Nothing
        '
        'DTotal
        '
        Me.DTotal.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.DTotal.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DTotal.HyperLink = Nothing
        Me.DTotal.Location = CType(resources.GetObject("DTotal.Location"), System.Drawing.PointF)
        Me.DTotal.Name = "DTotal"
        Me.DTotal.Size = New System.Drawing.SizeF(0.7291667!, 0.1875!)
        Me.DTotal.Text = Nothing
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.HyperLink = Nothing
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.Label8.Text = "Total"
        '
        'NTH
        '
        Me.NTH.DistinctField = Nothing
        Me.NTH.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NTH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.NTH.Location = CType(resources.GetObject("NTH.Location"), System.Drawing.PointF)
        Me.NTH.Name = "NTH"
        Me.NTH.OutputFormat = Nothing
        Me.NTH.Size = New System.Drawing.SizeF(5.375!, 0.1875!)
        Me.NTH.Text = Nothing
        '
        'Tekst
        '
        Me.Tekst.DistinctField = Nothing
        Me.Tekst.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tekst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Tekst.Location = CType(resources.GetObject("Tekst.Location"), System.Drawing.PointF)
        Me.Tekst.Name = "Tekst"
        Me.Tekst.OutputFormat = Nothing
        Me.Tekst.Size = New System.Drawing.SizeF(5.375!, 0.1875!)
        Me.Tekst.Text = Nothing
        '
        'GBelop
        '
        Me.GBelop.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.GBelop.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBelop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBelop.HyperLink = Nothing
        Me.GBelop.Location = CType(resources.GetObject("GBelop.Location"), System.Drawing.PointF)
        Me.GBelop.Name = "GBelop"
        Me.GBelop.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.GBelop.Text = Nothing
        '
        'gKonto
        '
        Me.gKonto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gKonto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gKonto.HyperLink = Nothing
        Me.gKonto.Location = CType(resources.GetObject("gKonto.Location"), System.Drawing.PointF)
        Me.gKonto.Name = "gKonto"
        Me.gKonto.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.gKonto.Text = Nothing
        '
        'g1
        '
        Me.g1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.g1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.g1.HyperLink = Nothing
        Me.g1.Location = CType(resources.GetObject("g1.Location"), System.Drawing.PointF)
        Me.g1.MultiLine = False
        Me.g1.Name = "g1"
        Me.g1.Size = New System.Drawing.SizeF(3.0625!, 0.1875!)
        Me.g1.Text = Nothing
        '
        'G2
        '
        Me.G2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.G2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.G2.HyperLink = Nothing
        Me.G2.Location = CType(resources.GetObject("G2.Location"), System.Drawing.PointF)
        Me.G2.MultiLine = False
        Me.G2.Name = "G2"
        Me.G2.Size = New System.Drawing.SizeF(3.0625!, 0.1875!)
        Me.G2.Text = Nothing
        '
        'G3
        '
        Me.G3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.G3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.G3.HyperLink = Nothing
        Me.G3.Location = CType(resources.GetObject("G3.Location"), System.Drawing.PointF)
        Me.G3.MultiLine = False
        Me.G3.Name = "G3"
        Me.G3.Size = New System.Drawing.SizeF(3.0625!, 0.1875!)
        Me.G3.Text = Nothing
        '
        'GNavn
        '
        Me.GNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GNavn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GNavn.HyperLink = Nothing
        Me.GNavn.Location = CType(resources.GetObject("GNavn.Location"), System.Drawing.PointF)
        Me.GNavn.MultiLine = False
        Me.GNavn.Name = "GNavn"
        Me.GNavn.Size = New System.Drawing.SizeF(3.520833!, 0.1875!)
        Me.GNavn.Text = Nothing
        '
        'GAdr1
        '
        Me.GAdr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GAdr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GAdr1.HyperLink = Nothing
        Me.GAdr1.Location = CType(resources.GetObject("GAdr1.Location"), System.Drawing.PointF)
        Me.GAdr1.MultiLine = False
        Me.GAdr1.Name = "GAdr1"
        Me.GAdr1.Size = New System.Drawing.SizeF(3.520833!, 0.1875!)
        Me.GAdr1.Text = Nothing
        '
        'GAdr2
        '
        Me.GAdr2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GAdr2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GAdr2.HyperLink = Nothing
        Me.GAdr2.Location = CType(resources.GetObject("GAdr2.Location"), System.Drawing.PointF)
        Me.GAdr2.MultiLine = False
        Me.GAdr2.Name = "GAdr2"
        Me.GAdr2.Size = New System.Drawing.SizeF(3.520833!, 0.1875!)
        Me.GAdr2.Text = Nothing
        '
        'GPost
        '
        Me.GPost.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GPost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GPost.HyperLink = Nothing
        Me.GPost.Location = CType(resources.GetObject("GPost.Location"), System.Drawing.PointF)
        Me.GPost.Name = "GPost"
        Me.GPost.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.GPost.Text = Nothing
        '
        'GSted
        '
        Me.GSted.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GSted.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GSted.HyperLink = Nothing
        Me.GSted.Location = CType(resources.GetObject("GSted.Location"), System.Drawing.PointF)
        Me.GSted.MultiLine = False
        Me.GSted.Name = "GSted"
        Me.GSted.Size = New System.Drawing.SizeF(2.895833!, 0.1875!)
        Me.GSted.Text = Nothing
        '
        'GBelop1
        '
        Me.GBelop1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.GBelop1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBelop1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GBelop1.HyperLink = Nothing
        Me.GBelop1.Location = CType(resources.GetObject("GBelop1.Location"), System.Drawing.PointF)
        Me.GBelop1.Name = "GBelop1"
        Me.GBelop1.Size = New System.Drawing.SizeF(1.0!, 0.1875!)
        Me.GBelop1.Text = Nothing
        '
        'GForfallsdato
        '
        Me.GForfallsdato.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.GForfallsdato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GForfallsdato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GForfallsdato.HyperLink = Nothing
        Me.GForfallsdato.Location = CType(resources.GetObject("GForfallsdato.Location"), System.Drawing.PointF)
        Me.GForfallsdato.Name = "GForfallsdato"
        Me.GForfallsdato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.GForfallsdato.Text = Nothing
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.HyperLink = Nothing
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.PointF)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.Label9.Text = "Invoice Date:"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.HyperLink = Nothing
        Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.PointF)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.Label10.Text = "Invoice No:"
        Me.Label10.Visible = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.HyperLink = Nothing
        Me.Label11.Location = CType(resources.GetObject("Label11.Location"), System.Drawing.PointF)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.Label11.Text = "Due Date:"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.HyperLink = Nothing
        Me.Label12.Location = CType(resources.GetObject("Label12.Location"), System.Drawing.PointF)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.Label12.Text = "Patient No:"
        Me.Label12.Visible = False
        '
        'gFakturaDato
        '
        Me.gFakturaDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gFakturaDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gFakturaDato.HyperLink = Nothing
        Me.gFakturaDato.Location = CType(resources.GetObject("gFakturaDato.Location"), System.Drawing.PointF)
        Me.gFakturaDato.Name = "gFakturaDato"
        Me.gFakturaDato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.gFakturaDato.Text = Nothing
        '
        'gFakturanr
        '
        Me.gFakturanr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gFakturanr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gFakturanr.HyperLink = Nothing
        Me.gFakturanr.Location = CType(resources.GetObject("gFakturanr.Location"), System.Drawing.PointF)
        Me.gFakturanr.Name = "gFakturanr"
        Me.gFakturanr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.gFakturanr.Text = Nothing
        '
        'gForfall
        '
        Me.gForfall.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gForfall.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gForfall.HyperLink = Nothing
        Me.gForfall.Location = CType(resources.GetObject("gForfall.Location"), System.Drawing.PointF)
        Me.gForfall.Name = "gForfall"
        Me.gForfall.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.gForfall.Text = Nothing
        '
        'gPasientnr
        '
        Me.gPasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gPasientnr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gPasientnr.HyperLink = Nothing
        Me.gPasientnr.Location = CType(resources.GetObject("gPasientnr.Location"), System.Drawing.PointF)
        Me.gPasientnr.Name = "gPasientnr"
        Me.gPasientnr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.gPasientnr.Text = Nothing
        '
        'gOre
        '
        Me.gOre.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.gOre.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gOre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gOre.HyperLink = Nothing
        Me.gOre.Location = CType(resources.GetObject("gOre.Location"), System.Drawing.PointF)
        Me.gOre.Name = "gOre"
        Me.gOre.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.gOre.Text = Nothing
        '
        'G4
        '
        Me.G4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.G4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.G4.HyperLink = Nothing
        Me.G4.Location = CType(resources.GetObject("G4.Location"), System.Drawing.PointF)
        Me.G4.MultiLine = False
        Me.G4.Name = "G4"
        Me.G4.Size = New System.Drawing.SizeF(3.0625!, 0.1875!)
        Me.G4.Text = Nothing
        '
        'mKonto
        '
        Me.mKonto.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mKonto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mKonto.HyperLink = Nothing
        Me.mKonto.Location = CType(resources.GetObject("mKonto.Location"), System.Drawing.PointF)
        Me.mKonto.Name = "mKonto"
        Me.mKonto.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.mKonto.Text = Nothing
        '
        'rptKWTInvoice
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.25!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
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
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTann, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DFlate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTakst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dbesk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.gOre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.G4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mKonto, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region
End Class
