Partial Public Class rptKjOrtHenv
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
    Public lblDato As DataDynamics.ActiveReports.Label = Nothing
    Public Logo As DataDynamics.ActiveReports.Picture = Nothing
    Public C1 As DataDynamics.ActiveReports.Label = Nothing
    Public C2 As DataDynamics.ActiveReports.Label = Nothing
    Public C3 As DataDynamics.ActiveReports.Label = Nothing
    Public C4 As DataDynamics.ActiveReports.Label = Nothing
    Public C5 As DataDynamics.ActiveReports.Label = Nothing
    Public Dato As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public Line5 As DataDynamics.ActiveReports.Line = Nothing
    Public tNr As DataDynamics.ActiveReports.TextBox = Nothing
    Public lblNr As DataDynamics.ActiveReports.Label = Nothing
    Public Pasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public lblPasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public lblAarsak As DataDynamics.ActiveReports.Label = Nothing
    Public fldAarsak As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line4 As DataDynamics.ActiveReports.Line = Nothing
    Public lblFlereOpplysninger As DataDynamics.ActiveReports.Label = Nothing
    Public wrkNavn As DataDynamics.ActiveReports.Label = Nothing
    Public Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public PageBreak1 As DataDynamics.ActiveReports.PageBreak = Nothing
    Public fldSpesialister As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label14 As DataDynamics.ActiveReports.Label = Nothing
    Public Line1 As DataDynamics.ActiveReports.Line = Nothing
    Public fldTekst2 As DataDynamics.ActiveReports.TextBox = Nothing
    Public fldTekst3 As DataDynamics.ActiveReports.TextBox = Nothing
    Public fldTekst1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Sidenr As DataDynamics.ActiveReports.Label = Nothing
    Public Label13 As DataDynamics.ActiveReports.Label = Nothing
    Public PNavn As DataDynamics.ActiveReports.Label = Nothing
    Public PAdr1 As DataDynamics.ActiveReports.Label = Nothing
    Public PAdr2 As DataDynamics.ActiveReports.Label = Nothing
    Public PPost As DataDynamics.ActiveReports.Label = Nothing
    Public PSted As DataDynamics.ActiveReports.Label = Nothing
    Public PForesatt As DataDynamics.ActiveReports.Label = Nothing
    Public lblTelefon As DataDynamics.ActiveReports.Label = Nothing
    Public lblTelefon2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblTelefon3 As DataDynamics.ActiveReports.Label = Nothing
    Public lblFDato As DataDynamics.ActiveReports.Label = Nothing
    Public Telefon As DataDynamics.ActiveReports.Label = Nothing
    Public Telefon2 As DataDynamics.ActiveReports.Label = Nothing
    Public Telefon3 As DataDynamics.ActiveReports.Label = Nothing
    Public FDato As DataDynamics.ActiveReports.Label = Nothing
    Public Line2 As DataDynamics.ActiveReports.Line = Nothing

    Public Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptKjOrtHenv))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.lblAarsak = New DataDynamics.ActiveReports.Label()
        Me.fldAarsak = New DataDynamics.ActiveReports.TextBox()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.lblFlereOpplysninger = New DataDynamics.ActiveReports.Label()
        Me.wrkNavn = New DataDynamics.ActiveReports.Label()
        Me.Line3 = New DataDynamics.ActiveReports.Line()
        Me.PageBreak1 = New DataDynamics.ActiveReports.PageBreak()
        Me.fldSpesialister = New DataDynamics.ActiveReports.TextBox()
        Me.Label14 = New DataDynamics.ActiveReports.Label()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.fldTekst2 = New DataDynamics.ActiveReports.TextBox()
        Me.fldTekst3 = New DataDynamics.ActiveReports.TextBox()
        Me.fldTekst1 = New DataDynamics.ActiveReports.TextBox()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.lblHeader = New DataDynamics.ActiveReports.Label()
        Me.lblDato = New DataDynamics.ActiveReports.Label()
        Me.Logo = New DataDynamics.ActiveReports.Picture()
        Me.C1 = New DataDynamics.ActiveReports.Label()
        Me.C2 = New DataDynamics.ActiveReports.Label()
        Me.C3 = New DataDynamics.ActiveReports.Label()
        Me.C4 = New DataDynamics.ActiveReports.Label()
        Me.C5 = New DataDynamics.ActiveReports.Label()
        Me.Dato = New DataDynamics.ActiveReports.Label()
        Me.C6 = New DataDynamics.ActiveReports.Label()
        Me.Line5 = New DataDynamics.ActiveReports.Line()
        Me.tNr = New DataDynamics.ActiveReports.TextBox()
        Me.lblNr = New DataDynamics.ActiveReports.Label()
        Me.Pasientnr = New DataDynamics.ActiveReports.Label()
        Me.lblPasientnr = New DataDynamics.ActiveReports.Label()
        Me.PNavn = New DataDynamics.ActiveReports.Label()
        Me.PAdr1 = New DataDynamics.ActiveReports.Label()
        Me.PAdr2 = New DataDynamics.ActiveReports.Label()
        Me.PPost = New DataDynamics.ActiveReports.Label()
        Me.PSted = New DataDynamics.ActiveReports.Label()
        Me.PForesatt = New DataDynamics.ActiveReports.Label()
        Me.lblTelefon = New DataDynamics.ActiveReports.Label()
        Me.lblTelefon2 = New DataDynamics.ActiveReports.Label()
        Me.lblTelefon3 = New DataDynamics.ActiveReports.Label()
        Me.lblFDato = New DataDynamics.ActiveReports.Label()
        Me.Telefon = New DataDynamics.ActiveReports.Label()
        Me.Telefon2 = New DataDynamics.ActiveReports.Label()
        Me.Telefon3 = New DataDynamics.ActiveReports.Label()
        Me.FDato = New DataDynamics.ActiveReports.Label()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.Sidenr = New DataDynamics.ActiveReports.Label()
        Me.Label13 = New DataDynamics.ActiveReports.Label()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        CType(Me.lblAarsak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fldAarsak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFlereOpplysninger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wrkNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fldSpesialister, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fldTekst2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fldTekst3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fldTekst1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PForesatt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTelefon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTelefon2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTelefon3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Telefon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Telefon2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Telefon3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblAarsak, Me.fldAarsak, Me.Line4, Me.lblFlereOpplysninger, Me.wrkNavn, Me.Line3, Me.PageBreak1, Me.fldSpesialister, Me.Label14, Me.Line1, Me.fldTekst2, Me.fldTekst3, Me.fldTekst1})
        Me.Detail.Height = 5.083333!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'lblAarsak
        '
        Me.lblAarsak.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAarsak.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAarsak.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAarsak.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAarsak.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAarsak.HyperLink = Nothing
        Me.lblAarsak.Location = CType(resources.GetObject("lblAarsak.Location"), System.Drawing.PointF)
        Me.lblAarsak.Name = "lblAarsak"
        Me.lblAarsak.Size = New System.Drawing.SizeF(6.938889!, 0.1965278!)
        Me.lblAarsak.Text = "Årsak til henvisningen:"
        '
        'fldAarsak
        '
        Me.fldAarsak.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldAarsak.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldAarsak.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldAarsak.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldAarsak.DistinctField = Nothing
        Me.fldAarsak.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fldAarsak.Location = CType(resources.GetObject("fldAarsak.Location"), System.Drawing.PointF)
        Me.fldAarsak.Name = "fldAarsak"
        Me.fldAarsak.OutputFormat = Nothing
        Me.fldAarsak.Size = New System.Drawing.SizeF(6.938889!, 0.1965278!)
        Me.fldAarsak.Text = Nothing
        '
        'Line4
        '
        Me.Line4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0.05!
        Me.Line4.X2 = 7.12!
        Me.Line4.Y1 = 1.722222!
        Me.Line4.Y2 = 1.722222!
        '
        'lblFlereOpplysninger
        '
        Me.lblFlereOpplysninger.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFlereOpplysninger.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFlereOpplysninger.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFlereOpplysninger.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFlereOpplysninger.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFlereOpplysninger.HyperLink = Nothing
        Me.lblFlereOpplysninger.Location = CType(resources.GetObject("lblFlereOpplysninger.Location"), System.Drawing.PointF)
        Me.lblFlereOpplysninger.Name = "lblFlereOpplysninger"
        Me.lblFlereOpplysninger.Size = New System.Drawing.SizeF(6.938889!, 0.1965278!)
        Me.lblFlereOpplysninger.Text = "Ønskes flere opplysninger kan henvisende tannlege/tannpleier hjelpe:"
        '
        'wrkNavn
        '
        Me.wrkNavn.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.wrkNavn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.wrkNavn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.wrkNavn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.wrkNavn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.wrkNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wrkNavn.HyperLink = Nothing
        Me.wrkNavn.Location = CType(resources.GetObject("wrkNavn.Location"), System.Drawing.PointF)
        Me.wrkNavn.Name = "wrkNavn"
        Me.wrkNavn.Size = New System.Drawing.SizeF(2.9375!, 0.1875!)
        Me.wrkNavn.Text = ""
        '
        'Line3
        '
        Me.Line3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 4.0625!
        Me.Line3.X2 = 7.12!
        Me.Line3.Y1 = 2.0625!
        Me.Line3.Y2 = 2.0625!
        '
        'PageBreak1
        '
        Me.PageBreak1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.PageBreak1.Location = CType(resources.GetObject("PageBreak1.Location"), System.Drawing.PointF)
        Me.PageBreak1.Name = "PageBreak1"
        Me.PageBreak1.Size = New System.Drawing.SizeF(10.0!, 0.0625!)
        Me.PageBreak1.Visible = False
        '
        'fldSpesialister
        '
        Me.fldSpesialister.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldSpesialister.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldSpesialister.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldSpesialister.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldSpesialister.DistinctField = Nothing
        Me.fldSpesialister.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fldSpesialister.Location = CType(resources.GetObject("fldSpesialister.Location"), System.Drawing.PointF)
        Me.fldSpesialister.Name = "fldSpesialister"
        Me.fldSpesialister.OutputFormat = Nothing
        Me.fldSpesialister.Size = New System.Drawing.SizeF(6.938889!, 0.1965278!)
        Me.fldSpesialister.Text = Nothing
        '
        'Label14
        '
        Me.Label14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.HyperLink = Nothing
        Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.SizeF(6.938889!, 0.1972222!)
        Me.Label14.Text = "Spesialister godkjent av Den norske tannlegeforening:"
        '
        'Line1
        '
        Me.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.05!
        Me.Line1.X2 = 7.12!
        Me.Line1.Y1 = 1.229166!
        Me.Line1.Y2 = 1.229166!
        '
        'fldTekst2
        '
        Me.fldTekst2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst2.DistinctField = Nothing
        Me.fldTekst2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fldTekst2.Location = CType(resources.GetObject("fldTekst2.Location"), System.Drawing.PointF)
        Me.fldTekst2.Name = "fldTekst2"
        Me.fldTekst2.OutputFormat = Nothing
        Me.fldTekst2.Size = New System.Drawing.SizeF(6.938889!, 0.5409722!)
        Me.fldTekst2.Text = resources.GetString("fldTekst2.Text")
        '
        'fldTekst3
        '
        Me.fldTekst3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst3.DistinctField = Nothing
        Me.fldTekst3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fldTekst3.Location = CType(resources.GetObject("fldTekst3.Location"), System.Drawing.PointF)
        Me.fldTekst3.Name = "fldTekst3"
        Me.fldTekst3.OutputFormat = Nothing
        Me.fldTekst3.Size = New System.Drawing.SizeF(6.938889!, 0.39375!)
        Me.fldTekst3.Text = "Foresatte bes kontakte reguleringstannlege for nærmere undersøkelse og ta med denne henvisningen."
        '
        'fldTekst1
        '
        Me.fldTekst1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.fldTekst1.DistinctField = Nothing
        Me.fldTekst1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fldTekst1.Location = CType(resources.GetObject("fldTekst1.Location"), System.Drawing.PointF)
        Me.fldTekst1.Name = "fldTekst1"
        Me.fldTekst1.OutputFormat = Nothing
        Me.fldTekst1.Size = New System.Drawing.SizeF(6.938889!, 0.1965278!)
        Me.fldTekst1.Text = "har en uregelmessighet i tannstillingen."
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblDato, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.Dato, Me.C6, Me.Line5, Me.tNr, Me.lblNr, Me.Pasientnr, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.PForesatt, Me.lblTelefon, Me.lblTelefon2, Me.lblTelefon3, Me.lblFDato, Me.Telefon, Me.Telefon2, Me.Telefon3, Me.FDato})
        Me.PageHeader.Height = 2.769!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblHeader
        '
        Me.lblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Height = 0.25!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 4.354167!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-size: 14.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblHeader.Text = "Henvisning til kjeveortoped"
        Me.lblHeader.Top = 0.0625!
        Me.lblHeader.Width = 2.6875!
        '
        'lblDato
        '
        Me.lblDato.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDato.Height = 0.1965278!
        Me.lblDato.HyperLink = Nothing
        Me.lblDato.Left = 4.5625!
        Me.lblDato.Name = "lblDato"
        Me.lblDato.Style = "font-weight: bold; ddo-char-set: 0"
        Me.lblDato.Text = "Dato:"
        Me.lblDato.Top = 0.563!
        Me.lblDato.Width = 0.8861111!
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
        Me.Dato.Height = 0.1965278!
        Me.Dato.HyperLink = Nothing
        Me.Dato.Left = 5.47!
        Me.Dato.Name = "Dato"
        Me.Dato.Style = "ddo-char-set: 0"
        Me.Dato.Text = Nothing
        Me.Dato.Top = 0.563!
        Me.Dato.Width = 0.8361111!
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
        'Line5
        '
        Me.Line5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 0.05!
        Me.Line5.X2 = 7.12!
        Me.Line5.Y1 = 2.6!
        Me.Line5.Y2 = 2.6!
        '
        'tNr
        '
        Me.tNr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.tNr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.tNr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.tNr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.tNr.CanGrow = False
        Me.tNr.DistinctField = Nothing
        Me.tNr.Height = 0.1875!
        Me.tNr.Left = 5.47!
        Me.tNr.Name = "tNr"
        Me.tNr.Style = "ddo-char-set: 0"
        Me.tNr.Text = Nothing
        Me.tNr.Top = 0.375!
        Me.tNr.Width = 0.8361111!
        '
        'lblNr
        '
        Me.lblNr.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblNr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblNr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNr.Height = 0.1875!
        Me.lblNr.HyperLink = Nothing
        Me.lblNr.Left = 4.5625!
        Me.lblNr.Name = "lblNr"
        Me.lblNr.Style = "font-weight: bold; ddo-char-set: 0"
        Me.lblNr.Text = "Nr:"
        Me.lblNr.Top = 0.375!
        Me.lblNr.Width = 0.8861111!
        '
        'Pasientnr
        '
        Me.Pasientnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Pasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pasientnr.Height = 0.1875!
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Left = 5.47!
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Style = "ddo-char-set: 0"
        Me.Pasientnr.Text = Nothing
        Me.Pasientnr.Top = 0.75!
        Me.Pasientnr.Width = 0.8361111!
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblPasientnr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasientnr.Height = 0.1875!
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Left = 4.5625!
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Style = "font-weight: bold; ddo-char-set: 0"
        Me.lblPasientnr.Text = "Pasientnr.:"
        Me.lblPasientnr.Top = 0.75!
        Me.lblPasientnr.Width = 0.8861111!
        '
        'PNavn
        '
        Me.PNavn.Height = 0.1875!
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Left = 4.5625!
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.PNavn.Text = Nothing
        Me.PNavn.Top = 0.938!
        Me.PNavn.Width = 2.625!
        '
        'PAdr1
        '
        Me.PAdr1.Height = 0.1875!
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Left = 4.5625!
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.PAdr1.Text = Nothing
        Me.PAdr1.Top = 1.126!
        Me.PAdr1.Width = 2.625!
        '
        'PAdr2
        '
        Me.PAdr2.Height = 0.1875!
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Left = 4.5625!
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.PAdr2.Text = Nothing
        Me.PAdr2.Top = 1.313!
        Me.PAdr2.Width = 2.625!
        '
        'PPost
        '
        Me.PPost.Height = 0.1875!
        Me.PPost.HyperLink = Nothing
        Me.PPost.Left = 4.5625!
        Me.PPost.Name = "PPost"
        Me.PPost.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.PPost.Text = Nothing
        Me.PPost.Top = 1.501!
        Me.PPost.Width = 0.625!
        '
        'PSted
        '
        Me.PSted.Height = 0.1875!
        Me.PSted.HyperLink = Nothing
        Me.PSted.Left = 5.1875!
        Me.PSted.Name = "PSted"
        Me.PSted.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.PSted.Text = Nothing
        Me.PSted.Top = 1.501!
        Me.PSted.Width = 2.0!
        '
        'PForesatt
        '
        Me.PForesatt.Height = 0.1875!
        Me.PForesatt.HyperLink = Nothing
        Me.PForesatt.Left = 4.577083!
        Me.PForesatt.Name = "PForesatt"
        Me.PForesatt.Style = "ddo-char-set: 0"
        Me.PForesatt.Text = Nothing
        Me.PForesatt.Top = 1.688!
        Me.PForesatt.Width = 2.607639!
        '
        'lblTelefon
        '
        Me.lblTelefon.Height = 0.1479167!
        Me.lblTelefon.HyperLink = Nothing
        Me.lblTelefon.Left = 4.577083!
        Me.lblTelefon.Name = "lblTelefon"
        Me.lblTelefon.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblTelefon.Text = "Tlf 1:"
        Me.lblTelefon.Top = 1.91!
        Me.lblTelefon.Width = 0.8361111!
        '
        'lblTelefon2
        '
        Me.lblTelefon2.Height = 0.1479167!
        Me.lblTelefon2.HyperLink = Nothing
        Me.lblTelefon2.Left = 4.577083!
        Me.lblTelefon2.Name = "lblTelefon2"
        Me.lblTelefon2.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblTelefon2.Text = "Tlf 2:"
        Me.lblTelefon2.Top = 2.07!
        Me.lblTelefon2.Width = 0.8361111!
        '
        'lblTelefon3
        '
        Me.lblTelefon3.Height = 0.1472222!
        Me.lblTelefon3.HyperLink = Nothing
        Me.lblTelefon3.Left = 4.577083!
        Me.lblTelefon3.Name = "lblTelefon3"
        Me.lblTelefon3.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblTelefon3.Text = "Mobil:"
        Me.lblTelefon3.Top = 2.231!
        Me.lblTelefon3.Width = 0.8361111!
        '
        'lblFDato
        '
        Me.lblFDato.Height = 0.1472222!
        Me.lblFDato.HyperLink = Nothing
        Me.lblFDato.Left = 4.577083!
        Me.lblFDato.Name = "lblFDato"
        Me.lblFDato.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0"
        Me.lblFDato.Text = "Fødselsdato:"
        Me.lblFDato.Top = 2.39!
        Me.lblFDato.Width = 1.229861!
        '
        'Telefon
        '
        Me.Telefon.Height = 0.1479167!
        Me.Telefon.HyperLink = Nothing
        Me.Telefon.Left = 5.806944!
        Me.Telefon.Name = "Telefon"
        Me.Telefon.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.Telefon.Text = Nothing
        Me.Telefon.Top = 1.91!
        Me.Telefon.Width = 1.377778!
        '
        'Telefon2
        '
        Me.Telefon2.Height = 0.1479167!
        Me.Telefon2.HyperLink = Nothing
        Me.Telefon2.Left = 5.806944!
        Me.Telefon2.Name = "Telefon2"
        Me.Telefon2.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.Telefon2.Text = Nothing
        Me.Telefon2.Top = 2.07!
        Me.Telefon2.Width = 1.377778!
        '
        'Telefon3
        '
        Me.Telefon3.Height = 0.1472222!
        Me.Telefon3.HyperLink = Nothing
        Me.Telefon3.Left = 5.806944!
        Me.Telefon3.Name = "Telefon3"
        Me.Telefon3.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.Telefon3.Text = Nothing
        Me.Telefon3.Top = 2.231!
        Me.Telefon3.Width = 1.377778!
        '
        'FDato
        '
        Me.FDato.Height = 0.1472222!
        Me.FDato.HyperLink = Nothing
        Me.FDato.Left = 5.806944!
        Me.FDato.Name = "FDato"
        Me.FDato.Style = "font-size: 9pt; ddo-char-set: 0"
        Me.FDato.Text = Nothing
        Me.FDato.Top = 2.39!
        Me.FDato.Width = 1.377778!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Sidenr, Me.Label13, Me.Line2})
        Me.PageFooter.Height = 0.5416667!
        Me.PageFooter.Name = "PageFooter"
        '
        'Sidenr
        '
        Me.Sidenr.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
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
        Me.Line2.X1 = 0.05!
        Me.Line2.X2 = 7.12!
        Me.Line2.Y1 = 0.0625!
        Me.Line2.Y2 = 0.0625!
        '
        'rptKjOrtHenv
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.22!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.lblAarsak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fldAarsak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFlereOpplysninger, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wrkNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fldSpesialister, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fldTekst2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fldTekst3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fldTekst1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PSted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PForesatt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTelefon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTelefon2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTelefon3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Telefon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Telefon2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Telefon3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sidenr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
