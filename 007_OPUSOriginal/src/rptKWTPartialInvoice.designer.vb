Public Class rptKWTPartialInvoice
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
	Private Detail As DataDynamics.ActiveReports.Detail
	Private Label14 As DataDynamics.ActiveReports.Label
	Private DBelop As DataDynamics.ActiveReports.Label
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
	Private lblTermin As DataDynamics.ActiveReports.Label
	Private Termin As DataDynamics.ActiveReports.Label
	Private Label7 As DataDynamics.ActiveReports.Label
	Private Line3 As DataDynamics.ActiveReports.Line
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
	Private glblTermin As DataDynamics.ActiveReports.Label
	Private gTermin As DataDynamics.ActiveReports.Label
	Private GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
	Private GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
	Private DTotal As DataDynamics.ActiveReports.Label
	Private Label8 As DataDynamics.ActiveReports.Label
	Private Line2 As DataDynamics.ActiveReports.Line
	Private NTH As DataDynamics.ActiveReports.TextBox
	Private Tekst As DataDynamics.ActiveReports.TextBox
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptKWTPartialInvoice))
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
        Me.lblTermin = New DataDynamics.ActiveReports.Label
        Me.Termin = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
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
        Me.glblTermin = New DataDynamics.ActiveReports.Label
        Me.gTermin = New DataDynamics.ActiveReports.Label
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
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Termin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.glblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label14, Me.DBelop})
        Me.Detail.Height = 0.1979167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblFakturaDato, Me.lblFakturanr, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.FakturaDato, Me.Fakturanr, Me.Forfallsdato, Me.Pasientnr, Me.C6, Me.lblTermin, Me.Termin, Me.Label7, Me.Line3})
        Me.PageHeader.Height = 2.572917!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.GBelop, Me.gKonto, Me.g1, Me.G2, Me.G3, Me.GNavn, Me.GAdr1, Me.GAdr2, Me.GPost, Me.GSted, Me.GBelop1, Me.GForfallsdato, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.gFakturaDato, Me.gFakturanr, Me.gForfall, Me.gPasientnr, Me.gOre, Me.G4, Me.mKonto, Me.glblTermin, Me.gTermin})
        Me.PageFooter.Height = 4.25!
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
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Label8, Me.Line2, Me.NTH, Me.Tekst})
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
        Me.lblHeader.Size = New System.Drawing.SizeF(2.0!, 0.25!)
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
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.PNavn.Text = Nothing
        '
        'PAdr1
        '
        Me.PAdr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Location = CType(resources.GetObject("PAdr1.Location"), System.Drawing.PointF)
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.PAdr1.Text = Nothing
        '
        'PAdr2
        '
        Me.PAdr2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PAdr2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Location = CType(resources.GetObject("PAdr2.Location"), System.Drawing.PointF)
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.PAdr2.Text = Nothing
        '
        'PPost
        '
        Me.PPost.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PPost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PPost.HyperLink = Nothing
        Me.PPost.Location = CType(resources.GetObject("PPost.Location"), System.Drawing.PointF)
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
        Me.PSted.Name = "PSted"
        Me.PSted.Size = New System.Drawing.SizeF(2.0!, 0.1875!)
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
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C2.Text = Nothing
        '
        'C3
        '
        Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C3.HyperLink = Nothing
        Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C4.HyperLink = Nothing
        Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C5.HyperLink = Nothing
        Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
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
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C6.Text = Nothing
        '
        'lblTermin
        '
        Me.lblTermin.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTermin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTermin.HyperLink = Nothing
        Me.lblTermin.Location = CType(resources.GetObject("lblTermin.Location"), System.Drawing.PointF)
        Me.lblTermin.Name = "lblTermin"
        Me.lblTermin.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.lblTermin.Text = "Term"
        Me.lblTermin.Visible = False
        '
        'Termin
        '
        Me.Termin.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Termin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Termin.HyperLink = Nothing
        Me.Termin.Location = CType(resources.GetObject("Termin.Location"), System.Drawing.PointF)
        Me.Termin.Name = "Termin"
        Me.Termin.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Termin.Text = Nothing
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
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label14.HyperLink = Nothing
        Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.SizeF(5.06875!, 0.1965278!)
        Me.Label14.Text = "Dental Care"
        '
        'DBelop
        '
        Me.DBelop.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.DBelop.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBelop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DBelop.HyperLink = Nothing
        Me.DBelop.Location = CType(resources.GetObject("DBelop.Location"), System.Drawing.PointF)
        Me.DBelop.Name = "DBelop"
        Me.DBelop.Size = New System.Drawing.SizeF(0.7291667!, 0.1965278!)
        Me.DBelop.Text = Nothing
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
        Me.Label8.Size = New System.Drawing.SizeF(0.5909722!, 0.1472222!)
        Me.Label8.Text = "Total"
        '
        'Line2
        '
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 5.75!
        Me.Line2.X2 = 7.0625!
        Me.Line2.Y1 = 0.0625!
        Me.Line2.Y2 = 0.0625!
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
        Me.g1.Name = "g1"
        Me.g1.Size = New System.Drawing.SizeF(2.9375!, 0.1875!)
        Me.g1.Text = Nothing
        '
        'G2
        '
        Me.G2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.G2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.G2.HyperLink = Nothing
        Me.G2.Location = CType(resources.GetObject("G2.Location"), System.Drawing.PointF)
        Me.G2.Name = "G2"
        Me.G2.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.G2.Text = Nothing
        '
        'G3
        '
        Me.G3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.G3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.G3.HyperLink = Nothing
        Me.G3.Location = CType(resources.GetObject("G3.Location"), System.Drawing.PointF)
        Me.G3.Name = "G3"
        Me.G3.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.G3.Text = Nothing
        '
        'GNavn
        '
        Me.GNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GNavn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GNavn.HyperLink = Nothing
        Me.GNavn.Location = CType(resources.GetObject("GNavn.Location"), System.Drawing.PointF)
        Me.GNavn.Name = "GNavn"
        Me.GNavn.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.GNavn.Text = Nothing
        '
        'GAdr1
        '
        Me.GAdr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GAdr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GAdr1.HyperLink = Nothing
        Me.GAdr1.Location = CType(resources.GetObject("GAdr1.Location"), System.Drawing.PointF)
        Me.GAdr1.Name = "GAdr1"
        Me.GAdr1.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.GAdr1.Text = Nothing
        '
        'GAdr2
        '
        Me.GAdr2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GAdr2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GAdr2.HyperLink = Nothing
        Me.GAdr2.Location = CType(resources.GetObject("GAdr2.Location"), System.Drawing.PointF)
        Me.GAdr2.Name = "GAdr2"
        Me.GAdr2.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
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
        Me.GSted.Name = "GSted"
        Me.GSted.Size = New System.Drawing.SizeF(2.0!, 0.1875!)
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
        Me.G4.Name = "G4"
        Me.G4.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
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
        'glblTermin
        '
        Me.glblTermin.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.glblTermin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.glblTermin.HyperLink = Nothing
        Me.glblTermin.Location = CType(resources.GetObject("glblTermin.Location"), System.Drawing.PointF)
        Me.glblTermin.Name = "glblTermin"
        Me.glblTermin.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.glblTermin.Text = "Term:"
        Me.glblTermin.Visible = False
        '
        'gTermin
        '
        Me.gTermin.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gTermin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gTermin.HyperLink = Nothing
        Me.gTermin.Location = CType(resources.GetObject("gTermin.Location"), System.Drawing.PointF)
        Me.gTermin.Name = "gTermin"
        Me.gTermin.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.gTermin.Text = Nothing
        Me.gTermin.Visible = False
        '
        'rptKWTPartialInvoice
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.135417!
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
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Termin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.glblTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gTermin, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
