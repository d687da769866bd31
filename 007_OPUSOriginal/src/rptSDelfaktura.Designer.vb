Partial Public Class rptSDelfaktura
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter

    Public lblHeader As DataDynamics.ActiveReports.Label
    Public lblFakturaDato As DataDynamics.ActiveReports.Label
    Public lblFakturanr As DataDynamics.ActiveReports.Label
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
    Public FakturaDato As DataDynamics.ActiveReports.Label
    Public Fakturanr As DataDynamics.ActiveReports.Label
    Public Forfallsdato As DataDynamics.ActiveReports.Label
    Public Pasientnr As DataDynamics.ActiveReports.Label
    Public C6 As DataDynamics.ActiveReports.Label
    Public lblTermin As DataDynamics.ActiveReports.Label
    Public Termin As DataDynamics.ActiveReports.Label
    Public Label7 As DataDynamics.ActiveReports.Label
    Public Line3 As DataDynamics.ActiveReports.Line
    Public lKopia As DataDynamics.ActiveReports.TextBox
    Public C7 As DataDynamics.ActiveReports.Label
    Public lblSSN As DataDynamics.ActiveReports.Label
    Public lblSSNData As DataDynamics.ActiveReports.Label
    Public C8 As DataDynamics.ActiveReports.Label
    Public Label14 As DataDynamics.ActiveReports.Label
    Public DBelop As DataDynamics.ActiveReports.Label
    Public DTotal As DataDynamics.ActiveReports.Label
    Public Label8 As DataDynamics.ActiveReports.Label
    Public Line2 As DataDynamics.ActiveReports.Line
    Public Tekst As DataDynamics.ActiveReports.TextBox
    Public Line4 As DataDynamics.ActiveReports.Line
    Public pTannlege As DataDynamics.ActiveReports.TextBox
    Public txtCompany As DataDynamics.ActiveReports.TextBox
    Friend WithEvents rtxtInternal As DataDynamics.ActiveReports.RichTextBox
    Friend WithEvents logoInternal As DataDynamics.ActiveReports.Picture
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents SubReportGiro As DataDynamics.ActiveReports.SubReport

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSDelfaktura))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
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
        Me.Pasientnr = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.lblTermin = New DataDynamics.ActiveReports.Label
        Me.Termin = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.lKopia = New DataDynamics.ActiveReports.TextBox
        Me.C7 = New DataDynamics.ActiveReports.Label
        Me.lblSSN = New DataDynamics.ActiveReports.Label
        Me.lblSSNData = New DataDynamics.ActiveReports.Label
        Me.C8 = New DataDynamics.ActiveReports.Label
        Me.Forfallsdato = New DataDynamics.ActiveReports.Label
        Me.rtxtInternal = New DataDynamics.ActiveReports.RichTextBox
        Me.logoInternal = New DataDynamics.ActiveReports.Picture
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.SubReportGiro = New DataDynamics.ActiveReports.SubReport
        Me.txtCompany = New DataDynamics.ActiveReports.TextBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Tekst = New DataDynamics.ActiveReports.TextBox
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.pTannlege = New DataDynamics.ActiveReports.TextBox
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
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Termin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lKopia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSSNData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logoInternal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pTannlege, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label14, Me.DBelop})
        Me.Detail.Height = 0.1875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'Label14
        '
        Me.Label14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.HyperLink = Nothing
        Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.SizeF(5.875!, 0.1875!)
        Me.Label14.Text = "Tandvård"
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
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.0!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblFakturaDato, Me.lblFakturanr, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.FakturaDato, Me.Fakturanr, Me.Pasientnr, Me.C6, Me.lblTermin, Me.Termin, Me.Label7, Me.Line3, Me.lKopia, Me.C7, Me.lblSSN, Me.lblSSNData, Me.C8, Me.Forfallsdato, Me.rtxtInternal, Me.logoInternal})
        Me.PageHeader.Height = 2.613889!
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
        Me.lblHeader.Size = New System.Drawing.SizeF(2.0625!, 0.25!)
        Me.lblHeader.Text = "Faktura"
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
        Me.lblFakturaDato.Size = New System.Drawing.SizeF(0.9375!, 0.1875!)
        Me.lblFakturaDato.Text = "Fakturadatum:"
        '
        'lblFakturanr
        '
        Me.lblFakturanr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFakturanr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFakturanr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFakturanr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFakturanr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFakturanr.HyperLink = Nothing
        Me.lblFakturanr.Location = CType(resources.GetObject("lblFakturanr.Location"), System.Drawing.PointF)
        Me.lblFakturanr.Name = "lblFakturanr"
        Me.lblFakturanr.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.lblFakturanr.Text = "Fakturanr:"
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
        Me.lblForfall.Size = New System.Drawing.SizeF(0.9375!, 0.1875!)
        Me.lblForfall.Text = "Förfallodatum:"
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
        Me.lblPasientnr.Text = "Patientnr:"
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
        Me.PNavn.MultiLine = False
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Size = New System.Drawing.SizeF(4.625!, 0.1875!)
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
        Me.PAdr1.MultiLine = False
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Size = New System.Drawing.SizeF(4.583333!, 0.1875!)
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
        Me.PAdr2.MultiLine = False
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Size = New System.Drawing.SizeF(4.302083!, 0.1875!)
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
        Me.PSted.MultiLine = False
        Me.PSted.Name = "PSted"
        Me.PSted.Size = New System.Drawing.SizeF(3.145833!, 0.1875!)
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
        Me.C1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.HyperLink = Nothing
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.SizeF(2.8125!, 0.1875!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.C3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.C4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.C5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.FakturaDato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.FakturaDato.Text = Nothing
        '
        'Fakturanr
        '
        Me.Fakturanr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Fakturanr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Fakturanr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Fakturanr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Fakturanr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fakturanr.HyperLink = Nothing
        Me.Fakturanr.Location = CType(resources.GetObject("Fakturanr.Location"), System.Drawing.PointF)
        Me.Fakturanr.Name = "Fakturanr"
        Me.Fakturanr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Fakturanr.Text = Nothing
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
        Me.C6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.HyperLink = Nothing
        Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C6.Text = Nothing
        '
        'lblTermin
        '
        Me.lblTermin.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTermin.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTermin.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTermin.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTermin.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTermin.HyperLink = Nothing
        Me.lblTermin.Location = CType(resources.GetObject("lblTermin.Location"), System.Drawing.PointF)
        Me.lblTermin.Name = "lblTermin"
        Me.lblTermin.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.lblTermin.Text = "Termin:"
        Me.lblTermin.Visible = False
        '
        'Termin
        '
        Me.Termin.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Termin.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Termin.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Termin.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Termin.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Termin.HyperLink = Nothing
        Me.Termin.Location = CType(resources.GetObject("Termin.Location"), System.Drawing.PointF)
        Me.Termin.Name = "Termin"
        Me.Termin.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Termin.Text = Nothing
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
        Me.Label7.Text = "Arvode"
        '
        'Line3
        '
        Me.Line3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.3645833!
        Me.Line3.X2 = 7.364583!
        Me.Line3.Y1 = 2.5625!
        Me.Line3.Y2 = 2.5625!
        '
        'lKopia
        '
        Me.lKopia.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lKopia.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lKopia.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lKopia.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lKopia.DistinctField = Nothing
        Me.lKopia.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lKopia.Location = CType(resources.GetObject("lKopia.Location"), System.Drawing.PointF)
        Me.lKopia.Name = "lKopia"
        Me.lKopia.OutputFormat = Nothing
        Me.lKopia.Size = New System.Drawing.SizeF(1.125!, 0.25!)
        Me.lKopia.Text = "KOPIA"
        Me.lKopia.Visible = False
        '
        'C7
        '
        Me.C7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C7.HyperLink = Nothing
        Me.C7.Location = CType(resources.GetObject("C7.Location"), System.Drawing.PointF)
        Me.C7.Name = "C7"
        Me.C7.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C7.Text = Nothing
        '
        'lblSSN
        '
        Me.lblSSN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSN.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSN.HyperLink = Nothing
        Me.lblSSN.Location = CType(resources.GetObject("lblSSN.Location"), System.Drawing.PointF)
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.lblSSN.Text = "Pers Nr:"
        Me.lblSSN.Visible = False
        '
        'lblSSNData
        '
        Me.lblSSNData.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSNData.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSNData.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSNData.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblSSNData.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSSNData.HyperLink = Nothing
        Me.lblSSNData.Location = CType(resources.GetObject("lblSSNData.Location"), System.Drawing.PointF)
        Me.lblSSNData.Name = "lblSSNData"
        Me.lblSSNData.Size = New System.Drawing.SizeF(1.111111!, 0.1875!)
        Me.lblSSNData.Text = Nothing
        Me.lblSSNData.Visible = False
        '
        'C8
        '
        Me.C8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.C8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C8.HyperLink = Nothing
        Me.C8.Location = CType(resources.GetObject("C8.Location"), System.Drawing.PointF)
        Me.C8.Name = "C8"
        Me.C8.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C8.Text = Nothing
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
        Me.Forfallsdato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Forfallsdato.Text = Nothing
        '
        'rtxtInternal
        '
        Me.rtxtInternal.AutoReplaceFields = True
        Me.rtxtInternal.BackColor = System.Drawing.Color.Transparent
        Me.rtxtInternal.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.rtxtInternal.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.rtxtInternal.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.rtxtInternal.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.rtxtInternal.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rtxtInternal.ForeColor = System.Drawing.Color.Black
        Me.rtxtInternal.Location = CType(resources.GetObject("rtxtInternal.Location"), System.Drawing.PointF)
        Me.rtxtInternal.Name = "rtxtInternal"
        Me.rtxtInternal.RTF = resources.GetString("rtxtInternal.RTF")
        Me.rtxtInternal.SelectedText = ""
        Me.rtxtInternal.SelectionBackColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.rtxtInternal.SelectionBullet = False
        Me.rtxtInternal.SelectionCharOffset = 0.0!
        Me.rtxtInternal.SelectionColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.rtxtInternal.SelectionFont = New System.Drawing.Font("Arial", 10.0!)
        Me.rtxtInternal.SelectionHangingIndent = 0.0!
        Me.rtxtInternal.SelectionIndent = 0.0!
        Me.rtxtInternal.SelectionLength = 0
        Me.rtxtInternal.SelectionRightIndent = 0.0!
        Me.rtxtInternal.SelectionStart = 0
        Me.rtxtInternal.Size = New System.Drawing.SizeF(2.271654!, 0.8543308!)
        Me.rtxtInternal.Visible = False
        '
        'logoInternal
        '
        Me.logoInternal.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.logoInternal.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.logoInternal.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.logoInternal.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.logoInternal.Image = CType(resources.GetObject("logoInternal.Image"), System.Drawing.Image)
        Me.logoInternal.ImageData = CType(resources.GetObject("logoInternal.ImageData"), System.IO.Stream)
        Me.logoInternal.LineWeight = 0.0!
        Me.logoInternal.Location = CType(resources.GetObject("logoInternal.Location"), System.Drawing.PointF)
        Me.logoInternal.Name = "logoInternal"
        Me.logoInternal.Size = New System.Drawing.SizeF(2.582677!, 0.4370079!)
        Me.logoInternal.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.logoInternal.Visible = False
        '
        'PageFooter
        '
        Me.PageFooter.CanShrink = True
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.SubReportGiro, Me.txtCompany, Me.Line1})
        Me.PageFooter.Height = 4.229167!
        Me.PageFooter.Name = "PageFooter"
        '
        'SubReportGiro
        '
        Me.SubReportGiro.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.SubReportGiro.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.SubReportGiro.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.SubReportGiro.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.SubReportGiro.CloseBorder = False
        Me.SubReportGiro.Location = CType(resources.GetObject("SubReportGiro.Location"), System.Drawing.PointF)
        Me.SubReportGiro.Name = "SubReportGiro"
        Me.SubReportGiro.Report = Nothing
        Me.SubReportGiro.ReportName = "SubReport1"
        Me.SubReportGiro.Size = New System.Drawing.SizeF(8.019686!, 3.484252!)
        '
        'txtCompany
        '
        Me.txtCompany.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompany.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompany.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompany.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCompany.DistinctField = Nothing
        Me.txtCompany.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.Location = CType(resources.GetObject("txtCompany.Location"), System.Drawing.PointF)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.OutputFormat = Nothing
        Me.txtCompany.Size = New System.Drawing.SizeF(7.208333!, 0.1875!)
        Me.txtCompany.Text = Nothing
        '
        'Line1
        '
        Me.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.3661417!
        Me.Line1.X2 = 7.393701!
        Me.Line1.Y1 = 0.0!
        Me.Line1.Y2 = 0.0!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Label8, Me.Line2, Me.Tekst, Me.Line4, Me.pTannlege})
        Me.GroupFooter1.Height = 0.9479167!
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
        Me.Label8.Text = "Totalt kr."
        '
        'Line2
        '
        Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 6.0625!
        Me.Line2.X2 = 7.375!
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
        'Line4
        '
        Me.Line4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Visible = False
        Me.Line4.X1 = 2.4375!
        Me.Line4.X2 = 4.5625!
        Me.Line4.Y1 = 0.3125!
        Me.Line4.Y2 = 0.3125!
        '
        'pTannlege
        '
        Me.pTannlege.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.pTannlege.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.pTannlege.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.pTannlege.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.pTannlege.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.pTannlege.DistinctField = Nothing
        Me.pTannlege.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.pTannlege.Location = CType(resources.GetObject("pTannlege.Location"), System.Drawing.PointF)
        Me.pTannlege.Name = "pTannlege"
        Me.pTannlege.OutputFormat = Nothing
        Me.pTannlege.Size = New System.Drawing.SizeF(2.125!, 0.1875!)
        Me.pTannlege.Text = Nothing
        Me.pTannlege.Visible = False
        '
        'rptSDelfaktura
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 8.083333!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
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
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Termin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lKopia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSSNData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Forfallsdato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logoInternal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pTannlege, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
