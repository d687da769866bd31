Partial Public Class rptKjOrtTilbakemeld
  Inherits DataDynamics.ActiveReports.ActiveReport

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Public lblHeader As DataDynamics.ActiveReports.Label
  Public lblForfall As DataDynamics.ActiveReports.Label
  Public lblPasientnr As DataDynamics.ActiveReports.Label
  Public PNavn As DataDynamics.ActiveReports.Label
  Public PAdr1 As DataDynamics.ActiveReports.Label
  Public PAdr2 As DataDynamics.ActiveReports.Label
  Public PPost As DataDynamics.ActiveReports.Label
  Public PSted As DataDynamics.ActiveReports.Label
  Public Logo As DataDynamics.ActiveReports.Picture
  Public C1 As DataDynamics.ActiveReports.Label
  Public C2 As DataDynamics.ActiveReports.Label
  Public C3 As DataDynamics.ActiveReports.Label
  Public C4 As DataDynamics.ActiveReports.Label
  Public C5 As DataDynamics.ActiveReports.Label
  Public Dato As DataDynamics.ActiveReports.Label
  Public Pasientnr As DataDynamics.ActiveReports.Label
  Public C6 As DataDynamics.ActiveReports.Label
  Public Label1 As DataDynamics.ActiveReports.Label
  Public Label2 As DataDynamics.ActiveReports.Label
  Public Label3 As DataDynamics.ActiveReports.Label
  Public Telefon As DataDynamics.ActiveReports.Label
  Public Kommune As DataDynamics.ActiveReports.Label
  Public FDato As DataDynamics.ActiveReports.Label
  Public S1 As DataDynamics.ActiveReports.Label
  Public S2 As DataDynamics.ActiveReports.Label
  Public S3 As DataDynamics.ActiveReports.Label
  Public S4 As DataDynamics.ActiveReports.Label
  Public Line1 As DataDynamics.ActiveReports.Line
  Public lblHenvistFra As DataDynamics.ActiveReports.Label
  Public Label14 As DataDynamics.ActiveReports.Label
  Public Tekst As DataDynamics.ActiveReports.TextBox
  Public Line4 As DataDynamics.ActiveReports.Line
  Public fldTekst As DataDynamics.ActiveReports.TextBox
  Public Label12 As DataDynamics.ActiveReports.Label
  Public wrkNavn As DataDynamics.ActiveReports.Label
  Public Line3 As DataDynamics.ActiveReports.Line
  Public Sidenr As DataDynamics.ActiveReports.Label
  Public Label13 As DataDynamics.ActiveReports.Label
  Public Line2 As DataDynamics.ActiveReports.Line
  Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
  Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
  Public WithEvents Detail As DataDynamics.ActiveReports.Detail
  Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
  Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptKjOrtTilbakemeld))
    Me.Detail = New DataDynamics.ActiveReports.Detail
    Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
    Me.lblHeader = New DataDynamics.ActiveReports.Label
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
    Me.Dato = New DataDynamics.ActiveReports.Label
    Me.Pasientnr = New DataDynamics.ActiveReports.Label
    Me.C6 = New DataDynamics.ActiveReports.Label
    Me.Label1 = New DataDynamics.ActiveReports.Label
    Me.Label2 = New DataDynamics.ActiveReports.Label
    Me.Label3 = New DataDynamics.ActiveReports.Label
    Me.Telefon = New DataDynamics.ActiveReports.Label
    Me.Kommune = New DataDynamics.ActiveReports.Label
    Me.FDato = New DataDynamics.ActiveReports.Label
    Me.S1 = New DataDynamics.ActiveReports.Label
    Me.S2 = New DataDynamics.ActiveReports.Label
    Me.S3 = New DataDynamics.ActiveReports.Label
    Me.S4 = New DataDynamics.ActiveReports.Label
    Me.Line1 = New DataDynamics.ActiveReports.Line
    Me.lblHenvistFra = New DataDynamics.ActiveReports.Label
    Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
    Me.Sidenr = New DataDynamics.ActiveReports.Label
    Me.Label13 = New DataDynamics.ActiveReports.Label
    Me.Line2 = New DataDynamics.ActiveReports.Line
    Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
    Me.Label14 = New DataDynamics.ActiveReports.Label
    Me.Tekst = New DataDynamics.ActiveReports.TextBox
    Me.Line4 = New DataDynamics.ActiveReports.Line
    Me.fldTekst = New DataDynamics.ActiveReports.TextBox
    Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
    Me.Label12 = New DataDynamics.ActiveReports.Label
    Me.wrkNavn = New DataDynamics.ActiveReports.Label
    Me.Line3 = New DataDynamics.ActiveReports.Line
    CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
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
    CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Telefon, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Kommune, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FDato, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.S1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.S2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.S3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.S4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblHenvistFra, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.fldTekst, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.wrkNavn, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Detail
    '
    Me.Detail.ColumnSpacing = 0.0!
    Me.Detail.Height = 0.0!
    Me.Detail.KeepTogether = True
    Me.Detail.Name = "Detail"
    '
    'PageHeader
    '
    Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.Dato, Me.Pasientnr, Me.C6, Me.Label1, Me.Label2, Me.Label3, Me.Telefon, Me.Kommune, Me.FDato, Me.S1, Me.S2, Me.S3, Me.S4, Me.Line1, Me.lblHenvistFra})
    Me.PageHeader.Height = 2.395139!
    Me.PageHeader.Name = "PageHeader"
    '
    'lblHeader
    '
    Me.lblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblHeader.HyperLink = Nothing
    Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
    Me.lblHeader.Name = "lblHeader"
    Me.lblHeader.Size = New System.Drawing.SizeF(2.0625!, 0.5!)
    Me.lblHeader.Text = "Kjeveortopedisk tilbakemelding"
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
    Me.lblForfall.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
    Me.lblForfall.Text = "Dato:"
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
    Me.lblPasientnr.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
    Me.lblPasientnr.Text = "Pasientnr.:"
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
    Me.C1.Size = New System.Drawing.SizeF(3.3125!, 0.1875!)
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
    'Dato
    '
    Me.Dato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Dato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Dato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Dato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Dato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Dato.HyperLink = Nothing
    Me.Dato.Location = CType(resources.GetObject("Dato.Location"), System.Drawing.PointF)
    Me.Dato.Name = "Dato"
    Me.Dato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
    Me.Dato.Text = Nothing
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
    Me.Pasientnr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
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
    'Label1
    '
    Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.HyperLink = Nothing
    Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
    Me.Label1.Text = "Telefon:"
    '
    'Label2
    '
    Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.HyperLink = Nothing
    Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.SizeF(1.25!, 0.1875!)
    Me.Label2.Text = "Bostedskommune:"
    '
    'Label3
    '
    Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.HyperLink = Nothing
    Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
    Me.Label3.Text = "Fødselsdato:"
    '
    'Telefon
    '
    Me.Telefon.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Telefon.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Telefon.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Telefon.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Telefon.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Telefon.HyperLink = Nothing
    Me.Telefon.Location = CType(resources.GetObject("Telefon.Location"), System.Drawing.PointF)
    Me.Telefon.Name = "Telefon"
    Me.Telefon.Size = New System.Drawing.SizeF(1.375!, 0.1875!)
    Me.Telefon.Text = Nothing
    '
    'Kommune
    '
    Me.Kommune.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Kommune.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Kommune.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Kommune.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Kommune.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Kommune.HyperLink = Nothing
    Me.Kommune.Location = CType(resources.GetObject("Kommune.Location"), System.Drawing.PointF)
    Me.Kommune.Name = "Kommune"
    Me.Kommune.Size = New System.Drawing.SizeF(1.375!, 0.1875!)
    Me.Kommune.Text = Nothing
    '
    'FDato
    '
    Me.FDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.FDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.FDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.FDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.FDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FDato.HyperLink = Nothing
    Me.FDato.Location = CType(resources.GetObject("FDato.Location"), System.Drawing.PointF)
    Me.FDato.Name = "FDato"
    Me.FDato.Size = New System.Drawing.SizeF(1.375!, 0.1875!)
    Me.FDato.Text = Nothing
    '
    'S1
    '
    Me.S1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.S1.HyperLink = Nothing
    Me.S1.Location = CType(resources.GetObject("S1.Location"), System.Drawing.PointF)
    Me.S1.Name = "S1"
    Me.S1.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
    Me.S1.Text = Nothing
    '
    'S2
    '
    Me.S2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.S2.HyperLink = Nothing
    Me.S2.Location = CType(resources.GetObject("S2.Location"), System.Drawing.PointF)
    Me.S2.Name = "S2"
    Me.S2.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
    Me.S2.Text = Nothing
    '
    'S3
    '
    Me.S3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.S3.HyperLink = Nothing
    Me.S3.Location = CType(resources.GetObject("S3.Location"), System.Drawing.PointF)
    Me.S3.Name = "S3"
    Me.S3.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
    Me.S3.Text = Nothing
    '
    'S4
    '
    Me.S4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.S4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.S4.HyperLink = Nothing
    Me.S4.Location = CType(resources.GetObject("S4.Location"), System.Drawing.PointF)
    Me.S4.Name = "S4"
    Me.S4.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
    Me.S4.Text = Nothing
    '
    'Line1
    '
    Me.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line1.LineWeight = 1.0!
    Me.Line1.Name = "Line1"
    Me.Line1.X1 = 0.0625!
    Me.Line1.X2 = 7.0!
    Me.Line1.Y1 = 2.3125!
    Me.Line1.Y2 = 2.3125!
    '
    'lblHenvistFra
    '
    Me.lblHenvistFra.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lblHenvistFra.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lblHenvistFra.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lblHenvistFra.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.lblHenvistFra.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblHenvistFra.HyperLink = Nothing
    Me.lblHenvistFra.Location = CType(resources.GetObject("lblHenvistFra.Location"), System.Drawing.PointF)
    Me.lblHenvistFra.Name = "lblHenvistFra"
    Me.lblHenvistFra.Size = New System.Drawing.SizeF(3.125984!, 0.1574804!)
    Me.lblHenvistFra.Text = Nothing
    '
    'PageFooter
    '
    Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Sidenr, Me.Label13, Me.Line2})
    Me.PageFooter.Height = 0.5416667!
    Me.PageFooter.Name = "PageFooter"
    '
    'Sidenr
    '
    Me.Sidenr.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
    Me.Sidenr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Sidenr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Sidenr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Sidenr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Sidenr.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Sidenr.HyperLink = Nothing
    Me.Sidenr.Location = CType(resources.GetObject("Sidenr.Location"), System.Drawing.PointF)
    Me.Sidenr.Name = "Sidenr"
    Me.Sidenr.Size = New System.Drawing.SizeF(0.6875!, 0.1875!)
    Me.Sidenr.Text = "Side:"
    '
    'Label13
    '
    Me.Label13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label13.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label13.HyperLink = Nothing
    Me.Label13.Location = CType(resources.GetObject("Label13.Location"), System.Drawing.PointF)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.SizeF(4.9375!, 0.1875!)
    Me.Label13.Text = Nothing
    '
    'Line2
    '
    Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line2.LineWeight = 1.0!
    Me.Line2.Name = "Line2"
    Me.Line2.X1 = 0.0625!
    Me.Line2.X2 = 7.0!
    Me.Line2.Y1 = 0.0625!
    Me.Line2.Y2 = 0.0625!
    '
    'GroupHeader1
    '
    Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label14, Me.Tekst, Me.Line4, Me.fldTekst})
    Me.GroupHeader1.Height = 0.8125!
    Me.GroupHeader1.KeepTogether = True
    Me.GroupHeader1.Name = "GroupHeader1"
    '
    'Label14
    '
    Me.Label14.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Label14.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label14.HyperLink = Nothing
    Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.SizeF(6.9375!, 0.1875!)
    Me.Label14.Text = "Diagnose/Tilbakemelding"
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
    Me.Tekst.Size = New System.Drawing.SizeF(6.938889!, 0.1972222!)
    Me.Tekst.Text = Nothing
    '
    'Line4
    '
    Me.Line4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.Line4.LineWeight = 1.0!
    Me.Line4.Name = "Line4"
    Me.Line4.X1 = 0.04930555!
    Me.Line4.X2 = 6.988194!
    Me.Line4.Y1 = 0.5416667!
    Me.Line4.Y2 = 0.5416667!
    '
    'fldTekst
    '
    Me.fldTekst.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.fldTekst.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.fldTekst.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.fldTekst.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.fldTekst.DistinctField = Nothing
    Me.fldTekst.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.fldTekst.Location = CType(resources.GetObject("fldTekst.Location"), System.Drawing.PointF)
    Me.fldTekst.Name = "fldTekst"
    Me.fldTekst.OutputFormat = Nothing
    Me.fldTekst.Size = New System.Drawing.SizeF(6.938889!, 0.1479167!)
    Me.fldTekst.Text = Nothing
    '
    'GroupFooter1
    '
    Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label12, Me.wrkNavn, Me.Line3})
    Me.GroupFooter1.Height = 1.134722!
    Me.GroupFooter1.KeepTogether = True
    Me.GroupFooter1.Name = "GroupFooter1"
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
    Me.Label12.Size = New System.Drawing.SizeF(1.375!, 0.1875!)
    Me.Label12.Text = "Med vennlig hilsen"
    '
    'wrkNavn
    '
    Me.wrkNavn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.wrkNavn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.wrkNavn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.wrkNavn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
    Me.wrkNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.wrkNavn.HyperLink = Nothing
    Me.wrkNavn.Location = CType(resources.GetObject("wrkNavn.Location"), System.Drawing.PointF)
    Me.wrkNavn.Name = "wrkNavn"
    Me.wrkNavn.Size = New System.Drawing.SizeF(2.875!, 0.1875!)
    Me.wrkNavn.Text = Nothing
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
    Me.Line3.X2 = 2.9375!
    Me.Line3.Y1 = 0.8125!
    Me.Line3.Y2 = 0.8125!
    '
    'rptKjOrtTilbakemeld
    '
    Me.PageSettings.Margins.Bottom = 0.5!
    Me.PageSettings.Margins.Left = 0.5!
    Me.PageSettings.Margins.Right = 0.5!
    Me.PageSettings.Margins.Top = 0.5!
    Me.PageSettings.PaperHeight = 11.69!
    Me.PageSettings.PaperWidth = 8.27!
    Me.PrintWidth = 7.125!
    Me.Sections.Add(Me.PageHeader)
    Me.Sections.Add(Me.GroupHeader1)
    Me.Sections.Add(Me.Detail)
    Me.Sections.Add(Me.GroupFooter1)
    Me.Sections.Add(Me.PageFooter)
    CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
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
    CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Telefon, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Kommune, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FDato, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.S1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.S2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.S3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.S4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHenvistFra, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.fldTekst, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.wrkNavn, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub
End Class
