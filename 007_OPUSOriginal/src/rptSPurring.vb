Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports OPUS.UI.GeneralUI
Imports Rallavik.ERecept
Imports OPUS.GalbemexLink

''' <summary>
''' This is the payment reminder report. It lists the invoice's journal fee lines and the reminder
''' fee with a total, and adds a giro slip in the page footer.
''' </summary>
Friend Class rptSPurring
    Inherits ActiveReport

    ''' <summary>
    ''' bank selects a bankgiro slip when True and a plusgiro slip when False.
    ''' </summary>
    Public Sub New(ByVal bank As Boolean)
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

        ' PageFooter_Format reads this flag to choose the bankgiro or plusgiro slip, so it must be
        ' set before the report runs.
        bBank = bank
        ' These margins are set after InitializeComponent, so they override the designer margins.
        With PageSettings.Margins
            ' Zeroing the side margins lets the designer's 8.09375-inch print width fit on
            ' 8.27-inch paper. With the designer's 0.5-inch side margins only 8.27 - 1.0 = 7.27
            ' inches would be left.
            .Left = 0.0F
            .Top = 0.4F
            .Right = 0.0F
            .Bottom = 0.45F
        End With

    End Sub
#Region "ActiveReports Designer generated code"
    Public WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Public lblHeader As DataDynamics.ActiveReports.Label
    Public lblFakturaDato As DataDynamics.ActiveReports.Label
    Public lblForfall As DataDynamics.ActiveReports.Label
    Public lblPasientnr As DataDynamics.ActiveReports.Label
    Public PNavn As DataDynamics.ActiveReports.Label
    Public PAdr1 As DataDynamics.ActiveReports.Label
    Public PAdr2 As DataDynamics.ActiveReports.Label
    Public PPost As DataDynamics.ActiveReports.Label
    Public PSted As DataDynamics.ActiveReports.Label
    Public Logo As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' C1 to C8 are hidden in internal mode, where rtxtInternal and logoInternal show the contact
    ''' block and logo instead.
    ''' </summary>
    Public C1 As DataDynamics.ActiveReports.Label
    Public C2 As DataDynamics.ActiveReports.Label
    Public C3 As DataDynamics.ActiveReports.Label
    Public C4 As DataDynamics.ActiveReports.Label
    Public C5 As DataDynamics.ActiveReports.Label
    Public FakturaDato As DataDynamics.ActiveReports.Label
    Public Forfallsdato As DataDynamics.ActiveReports.Label
    Public Pasientnr As DataDynamics.ActiveReports.Label
    Public C6 As DataDynamics.ActiveReports.Label
    Public C7 As DataDynamics.ActiveReports.Label
    Public C8 As DataDynamics.ActiveReports.Label
    Public Label1 As DataDynamics.ActiveReports.Label
    Public Label6 As DataDynamics.ActiveReports.Label
    Public Label7 As DataDynamics.ActiveReports.Label
    Public Line3 As DataDynamics.ActiveReports.Line
    Public DDato As DataDynamics.ActiveReports.Label
    Public DBesk As DataDynamics.ActiveReports.Label
    Public DBelop As DataDynamics.ActiveReports.Label
    Public DTotal As DataDynamics.ActiveReports.Label
    Public Label8 As DataDynamics.ActiveReports.Label
    Public Line2 As DataDynamics.ActiveReports.Line
    Public Tekst As DataDynamics.ActiveReports.TextBox
    Public txtCompany As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Its RTF is replaced at run time by SetBusinessInfoInternalSv, and it is only made visible in
    ''' internal mode.
    ''' </summary>
    Friend WithEvents rtxtInternal As DataDynamics.ActiveReports.RichTextBox
    Friend WithEvents logoInternal As DataDynamics.ActiveReports.Picture
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Report stays Nothing until one of the create methods assigns a giro slip, so the footer is
    ''' blank on pages before the end.
    ''' </summary>
    Friend WithEvents SubReportGiro As DataDynamics.ActiveReports.SubReport
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSPurring))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.DDato = New DataDynamics.ActiveReports.Label
        Me.DBesk = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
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
        Me.C7 = New DataDynamics.ActiveReports.Label
        Me.C8 = New DataDynamics.ActiveReports.Label
        Me.rtxtInternal = New DataDynamics.ActiveReports.RichTextBox
        Me.logoInternal = New DataDynamics.ActiveReports.Picture
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.SubReportGiro = New DataDynamics.ActiveReports.SubReport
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
        Me.txtCompany = New DataDynamics.ActiveReports.TextBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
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
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logoInternal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.DBesk.Size = New System.Drawing.SizeF(5.5625!, 0.1875!)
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
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.0!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtCompany, Me.Line1})
        Me.ReportFooter.Height = 0.6666667!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        Me.ReportFooter.PrintAtBottom = True
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblFakturaDato, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.FakturaDato, Me.Forfallsdato, Me.Pasientnr, Me.C6, Me.C7, Me.C8, Me.rtxtInternal, Me.logoInternal})
        Me.PageHeader.Height = 2.510417!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblHeader
        '
        Me.lblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
        Me.lblHeader.MultiLine = False
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.SizeF(2.362205!, 0.2755905!)
        Me.lblHeader.Text = "Betalningspåminnelse"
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
        Me.lblFakturaDato.MultiLine = False
        Me.lblFakturaDato.Name = "lblFakturaDato"
        Me.lblFakturaDato.Size = New System.Drawing.SizeF(1.18125!, 0.1972222!)
        Me.lblFakturaDato.Text = "Påminnelsedatum:"
        Me.lblFakturaDato.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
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
        Me.lblForfall.MultiLine = False
        Me.lblForfall.Name = "lblForfall"
        Me.lblForfall.Size = New System.Drawing.SizeF(0.9354166!, 0.1965278!)
        Me.lblForfall.Text = "Förfallodatum:"
        Me.lblForfall.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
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
        Me.lblPasientnr.MultiLine = False
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Size = New System.Drawing.SizeF(0.8861111!, 0.1965278!)
        Me.lblPasientnr.Text = "Patientnr:"
        Me.lblPasientnr.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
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
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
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
        Me.C1.Size = New System.Drawing.SizeF(3.690972!, 0.1965278!)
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
        Me.C2.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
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
        Me.C3.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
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
        Me.C4.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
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
        Me.C5.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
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
        Me.FakturaDato.Size = New System.Drawing.SizeF(0.8125!, 0.1979167!)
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
        Me.Forfallsdato.Size = New System.Drawing.SizeF(0.8125!, 0.1979167!)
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
        Me.Pasientnr.Size = New System.Drawing.SizeF(0.8125!, 0.1979167!)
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
        Me.C6.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.C6.Text = Nothing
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
        Me.C7.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.C7.Text = Nothing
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
        Me.C8.Size = New System.Drawing.SizeF(3.125!, 0.1875!)
        Me.C8.Text = Nothing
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
        Me.rtxtInternal.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rtxtInternal.SelectionBullet = False
        Me.rtxtInternal.SelectionCharOffset = 0.0!
        Me.rtxtInternal.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rtxtInternal.SelectionFont = New System.Drawing.Font("Arial", 10.0!)
        Me.rtxtInternal.SelectionHangingIndent = 0.0!
        Me.rtxtInternal.SelectionIndent = 0.0!
        Me.rtxtInternal.SelectionLength = 0
        Me.rtxtInternal.SelectionRightIndent = 0.0!
        Me.rtxtInternal.SelectionStart = 0
        Me.rtxtInternal.Size = New System.Drawing.SizeF(2.270833!, 0.8958333!)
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
        Me.logoInternal.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.logoInternal.Visible = False
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.SubReportGiro})
        Me.PageFooter.Height = 3.614173!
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
        Me.SubReportGiro.ReportName = "SubReportGiro"
        Me.SubReportGiro.Size = New System.Drawing.SizeF(8.019686!, 3.484252!)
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
        Me.Label1.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.Label1.Text = "Datum"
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
        Me.Label6.Size = New System.Drawing.SizeF(5.5625!, 0.1875!)
        Me.Label6.Text = "Beskrivning"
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
        Me.Line3.X1 = 0.4270833!
        Me.Line3.X2 = 7.427083!
        Me.Line3.Y1 = 0.2708333!
        Me.Line3.Y2 = 0.2708333!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.CanShrink = True
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Tekst, Me.Label8, Me.DTotal, Me.Line2})
        Me.GroupFooter1.Height = 0.3958333!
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
        Me.Line2.X1 = 6.104167!
        Me.Line2.X2 = 7.425197!
        Me.Line2.Y1 = 0.05208333!
        Me.Line2.Y2 = 0.05208333!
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
        Me.txtCompany.Size = New System.Drawing.SizeF(6.958333!, 0.1875!)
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
        Me.Line1.X1 = 0.40625!
        Me.Line1.X2 = 7.435614!
        Me.Line1.Y1 = 0.07291666!
        Me.Line1.Y2 = 0.07291666!
        '
        'rptSPurring
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 8.09375!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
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
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logoInternal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

  ''' <summary>
  ''' Opened in ReportStart, read only forward by Detail_Format, and closed through
  ''' ActiveReport_QueryClose when the report ends.
  ''' </summary>
  Private rs As ADODB.Recordset
  ''' <summary>
  ''' Lower bound on Journal.Id, so only journal rows from this invoice's journal entry onward are
  ''' listed.
  ''' </summary>
  Private JournalFaktId As Long
    ''' <summary>
    ''' ReportStart uses this connection for both the journal lookup and the recordset, so it must
    ''' be open before the report runs.
    ''' </summary>
    Public tmpADOCon As ADODB.Connection
    ''' <summary>
    ''' Supplies the fee row's text and amount, and must be set before the report runs.
    ''' </summary>
    Public objReminderItem As clsReminderItem

#Region "Variabler för totaler"
  ''' <summary>
  ''' True once the reminder fee row has been printed and added to FaktSum.
  ''' </summary>
  Private RptEnd As Boolean
  ''' <summary>
  ''' Set only by ReportFooter_Format, and it gates building the giro slip.
  ''' </summary>
  Private GroupEnd As Boolean
  ''' <summary>
  ''' Reference passed to the OCR row builders and also printed on the bankgiro OCR slip.
  ''' </summary>
  Public strOCRRef As String
  Public strName As String
  Public strAddress1 As String
  Public strAddress2 As String
  Public strCity As String
  Public strPostalcode As String
  Public strInvoiceDate As String
  Public strInterestDate As String
  Public strInvoiceNumber As String
  Public bBank As Boolean
#End Region
  ''' <summary>
  ''' Errors are ignored, so a recordset that is Nothing or failed to open does not stop the report
  ''' from closing.
  ''' </summary>
  Private Sub ActiveReport_QueryClose(ByVal Cancel As Integer, ByVal CloseMode As Integer)
    On Error Resume Next
    If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then
      rs.Close()
    End If
    rs = Nothing
  End Sub

  ''' <summary>
  ''' Releases the recordset as soon as rendering finishes.
  ''' </summary>
  Private Sub rptSPurring_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
    ActiveReport_QueryClose(0, 0)
  End Sub


  Private Sub rptSPurring_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
    ' In internal mode the rich-text contact block and logo are shown and the C1 to C8 labels are
    ' hidden.
    If OPUS.[Global].OpusGlobal.Instance().App.Internal Then
      SetBusinessInfoInternalSv()
      rtxtInternal.Visible = True
      logoInternal.Visible = True
      C1.Visible = False
      C2.Visible = False
      C3.Visible = False
      C4.Visible = False
      C5.Visible = False
      C6.Visible = False
      C7.Visible = False
      C8.Visible = False
    End If
    ' The recordset is opened here, before any Detail_Format call reads from it.
    rs = New ADODB.Recordset
    ' Looks up the journal id for the invoice being printed, which becomes the lower Id bound of
    ' the query.
    JournalFaktId = modFaktura.FinnFakturaJournalId(modFaktura.prnFaktId, tmpADOCon)
    ' The query keeps only this invoice's rows with the listed journal codes and Id at or above
    ' JournalFaktId, in date order. Forward-only, read-only access matches Detail_Format's single
    ' pass.
    rs.Open("SELECT Dato,Hon,FaktHon,Tekst,UtskTekst From Journal WHERE " _
    & "(((Journal.FaktID)=" & modFaktura.prnFaktId & ") AND ((Journal.Kode)=2000 Or " _
    & "(Journal.Kode)=2100 Or (Journal.Kode)=2200 Or (Journal.Kode)=2300 Or " _
    & "(Journal.Kode)=3200 Or (Journal.Kode)=22000 Or (Journal.Kode)=22001) " _
    & "AND ((Journal.Id)>=" & JournalFaktId & ")) " _
    & "Order By Dato;", tmpADOCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
    ' FaktSum is shared module state and is added to in Detail_Format, so it must be zeroed here
    ' or a second reminder would carry the previous total.
    modFaktura.FaktSum = 0
    ' Resets the flag so the fee row is printed once per run, including when the same instance is
    ' run again.
    RptEnd = False
  End Sub

  ''' <summary>
  ''' This fills the RTF template by replacing its placeholder address, email, phone and fax with
  ''' the clinic's data. Each search string must match the template text exactly, or that
  ''' placeholder stays on the page.
  ''' </summary>
  Private Sub SetBusinessInfoInternalSv()
    ' Every clinic value used below is read from WkrPrint.
    With UpgradeSupport.WkrPrint
      ' RTF template whose placeholder address, phone, fax and email text is swapped for real
      ' values below. The line breaks and tab inside it are not part of any search string.
      Dim s As String = "{\rtf1{\fonttbl{\f0\fswiss\fcharset0 Arial;}}{\colortbl\red0\green0\blue0;" & _
        "\red0\green0\blue255;}{\stylesheet{\ql\li0\ri0\nowidctlpar\sl240\slmult\faauto\fs20\f0 " & _
        "Normal;}}\pard\plain\s0\li0\ri0\ql\nowidctlpar\faauto\f0\fs20{\f0 Exempelgatan 1, " & _
        "123 45 Exempelstad" & vbCrLf & "\par}\pard\plain\s0\li0\ri0\ql\nowidctlpar\faauto\f0\fs20{\f0 Tel:" & _
        "010-111111 Fax:010-222222\par}\pard\plain\s0\li0\ri0\ql\nowidctlpar\faauto\f0\fs20{\f0 " & _
        "info@clinic.example" & vbTab & "\par}\pard\plain\s0\li0\ri0\ql\nowidctlpar\faauto\f0\fs20{\cf1\f0 " & _
        "www.clinic.example" & vbCrLf & "\par}}"

      ' Example: Adr1 " MAIN ST 5 ", PostNo "12345" and PostAdr "TOWN" give "MAIN ST 5, 12345
      ' TOWN". ProperCase then turns this into "Main St 5, 12345 Town".
      Dim adress As String = Trim(.Adr1) & ", " & Trim(.PostNo) & " " & Trim(.PostAdr)

      Dim email As String = Trim(.Email).ToLower
      ' The address is built as street, postal number and town, and is put into proper case. The
      ' email is lowercased.
      s = s.Replace("Exempelgatan 1, 123 45 Exempelstad", StrConv(adress, VbStrConv.ProperCase))
      s = s.Replace("info@clinic.example", email)

      Dim tel As String = Trim(.Tel1)
      ' Tel2 is used only when Tel1 is blank.
      If tel = String.Empty Then tel = Trim(.Tel2)

      ' A blank phone (Tel1 and Tel2 both empty) or a blank fax replaces the placeholder with
      ' nothing, leaving just the "Tel:" or "Fax:" label.
      s = s.Replace("010-111111", tel)
      s = s.Replace("010-222222", Trim(.Fax))

      ' The finished string replaces the designer's RTF resource for this run.
      rtxtInternal.RTF = s

      ' The clinic's own logo, when set, hides Logo and is stretched into logoInternal's box.
      If .LogoType IsNot Nothing Then
        Logo.Visible = False
        logoInternal.SizeMode = SizeModes.Stretch
        logoInternal.Image = .LogoType
      End If
    End With
  End Sub
  
  ''' <summary>
  ''' Each call prints one journal row until the recordset is at EOF. After that it prints the
  ''' reminder fee row, and RptEnd keeps that row from being printed more than once.
  ''' </summary>
  Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
    On Error Resume Next
    If Not rs.EOF Then
      ' Dates use the system short-date format.
      DDato.Text = Format(rs.Fields("Dato").Value, "Short Date")
      ' The print text UtskTekst takes priority, and Tekst is shown only when UtskTekst is null.
      If IsDBNull(rs.Fields("UtskTekst").Value) Then
        DBesk.Text = IkkeNull(rs.Fields("Tekst").Value)
      Else
        DBesk.Text = rs.Fields("UtskTekst").Value
      End If
      ' The amount shown prefers Hon and falls back to FaktHon when Hon is null.
      If Not IsDBNull(rs.Fields("Hon").Value) Then
        DBelop.Text = Format(rs.Fields("Hon").Value, "#,##0.00")
        '****Summera totalbelopp - börjar******************************************************
      ElseIf Not IsDBNull(rs.Fields("FaktHon").Value) Then
        DBelop.Text = Format(rs.Fields("FaktHon").Value, "#,##0.00")
      Else
        DBelop.Text = ""
      End If
      ' The sum follows the same Hon-then-FaktHon order as the display, so a row with both null
      ' shows blank and adds 0. Example: rows of Hon 500 and FaktHon 200, plus a fee of 60, give
      ' FaktSum 760 and DTotal "760.00".
      If Not IsDBNull(rs.Fields("Hon").Value) Then
        FaktSum = FaktSum + rs.Fields("Hon").Value
      ElseIf Not IsDBNull(rs.Fields("FaktHon").Value) Then
        FaktSum = FaktSum + rs.Fields("FaktHon").Value
      End If
      '****Summera totalbelopp - slutar******************************************************
      rs.MoveNext()
      ' Leaving out NextRecord makes the engine format Detail again on the same data record. That
      ' is how each journal row in rs gets printed while the report itself advances only once.
      LayoutAction = LayoutAction.MoveLayout Or LayoutAction.PrintSection
    ElseIf Not RptEnd Then
      ' The fee row is dated with today's date, not a journal date.
      DDato.Text = Format(Now, "Short Date")
      DBesk.Text = objReminderItem.JournalText
      If Not IsDBNull(objReminderItem.Gebyr) Then
        DBelop.Text = Format(objReminderItem.Gebyr, "#,##0.00")
        '****Summera totalbelopp - börjar******************************************************
        FaktSum += objReminderItem.Gebyr
      End If
      '****Summera totalbelopp - slutar******************************************************
      If rs.EOF Then
        ' This branch runs only with rs at EOF, and adding NextRecord lets the engine move past
        ' the detail record. This ends the detail loop after the fee row.
        LayoutAction = LayoutAction.MoveLayout Or LayoutAction.NextRecord Or LayoutAction.PrintSection
      Else
        LayoutAction = LayoutAction.MoveLayout Or LayoutAction.NextRecord
      End If
      ' This marks the fee row as printed, so later Format calls add neither the row nor the fee
      ' to FaktSum again.
      RptEnd = True
    End If
    ' The total label is rewritten on every detail pass, so the group footer shows the sum
    ' including the last row printed.
    DTotal.Text = Format(FaktSum, "#,##0.00")
  End Sub

  ''' <summary>
  ''' GroupEnd is only set in ReportFooter_Format, so the slip is built only for the page footer
  ''' that follows the report footer. Earlier pages keep SubReportGiro empty, and the OCR line and
  ''' amount see the final FaktSum.
  ''' </summary>
  Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
    ' Errors are ignored, so a failure while building a slip leaves the footer without one.
    ' SubReportGiro.Report is assigned last in each create method.
    On Error Resume Next
    If GroupEnd Then
      ' bBank chooses bankgiro (KtoNr) or plusgiro (PGkonto). UseOCR chooses the slip with a
      ' generated OCR row over the one that shows the amount in plain fields.
      If bBank Then
        If UpgradeSupport.WkrPrint.UseOCR Then
          createBG41()
        Else
          createBG45()
        End If
      Else
        If UpgradeSupport.WkrPrint.UseOCR Then
          createPG14()
        Else
          createPG16()
        End If
      End If
    End If
  End Sub

#Region "Subrapport - pg"
  ''' <summary>
  ''' Builds the plusgiro slip that has an OCR row, filling it from the public address and invoice
  ''' fields that the caller sets before the run.
  ''' </summary>
  Sub createPG14()
    Dim sub14 As New rptPlusgiro14
    With sub14
      .artxtName.Text = strName
      .artxtAddress1.Text = strAddress1
      .artxtAddress2.Text = strAddress2
      .artxtCity.Text = strCity
      .artxtPostalcode.Text = strPostalcode
      .artxtReceiver.Text = UpgradeSupport.WkrPrint.GetPaymentReceiverName()
      .artxtReceiver.Text = UpgradeSupport.WkrPrint.GetPaymentReceiverName()
      .artxtAccountnumber.Text = UpgradeSupport.WkrPrint.PGkonto
      ' The patient id comes from the header label's current text, so the slip matches whatever
      ' the header shows.
      .artxtPatientId.Text = Pasientnr.Text
      .artxtInvoicenumber.Text = strInvoiceNumber
      .artxtInvoicedate.Text = strInvoiceDate
      .artxtInterestdate.Text = strInterestDate
      ' The OCR row encodes FaktSum, so it is valid only after all detail rows have been summed.
      .artxtOcrRow.Text = Svensk.CreateSEOCRPostGiro(strOCRRef, UpgradeSupport.WkrPrint.PGkonto, FaktSum)
      ' Assigning the subreport last means the slip is attached only after all its fields are
      ' filled.
      SubReportGiro.Report = sub14
    End With
  End Sub

  ''' <summary>
  ''' Builds the plusgiro slip without OCR, where the amount is split into kronor and öre fields
  ''' instead of being encoded.
  ''' </summary>
  Sub createPG16()
    Dim sub16 As New rptPlusgiro16
    With sub16
      .artxtName.Text = strName
      .artxtAddress1.Text = strAddress1
      .artxtAddress2.Text = strAddress2
      .artxtCity.Text = strCity
      .artxtPostalcode.Text = strPostalcode
      .artxtReceiver.Text = UpgradeSupport.WkrPrint.GetPaymentReceiverName()
      .artxtReceiver.Text = UpgradeSupport.WkrPrint.GetPaymentReceiverName()
      .artxtAccountnumber.Text = UpgradeSupport.WkrPrint.PGkonto
      .artxtPatientId.Text = Pasientnr.Text
      .artxtInvoicenumber.Text = strInvoiceNumber
      .artxtInvoicedate.Text = strInvoiceDate
      .artxtInterestdate.Text = strInterestDate
      ' Kronor is the formatted sum minus its last three characters, and öre is its last two, e.g.
      ' 1234.5 gives "1,234.50", then "1,234" and "50". This relies on the format always giving
      ' two decimals after a one-character separator.
      .artxtKronor.Text = Left(Format(FaktSum, "#,##0.00"), Len(Format(FaktSum, "#,##0.00")) - 3)
      .artxtOre.Text = Right(Format(FaktSum, "#,##0.00"), 2)
      SubReportGiro.Report = sub16
    End With
  End Sub
#End Region

#Region "Subrapport - bg"
  ''' <summary>
  ''' Builds the bankgiro slip that has an OCR row, using KtoNr as the account in place of the
  ''' plusgiro account.
  ''' </summary>
  Sub createBG41()
    Dim subBankgiro41 As New rptBankgiro41
    With subBankgiro41
      .artxtName.Text = strName
      .artxtAddress1.Text = strAddress1
      .artxtAddress2.Text = strAddress2
      .artxtCity.Text = strCity
      .artxtPostalcode.Text = strPostalcode
      .artxtReceivername.Text = UpgradeSupport.WkrPrint.GetPaymentReceiverName()
      .artxtAccountText.Text = UpgradeSupport.WkrPrint.KtoNr
      .artxtInvoiceDate.Text = strInvoiceDate
      .artxtInterestDate.Text = strInterestDate
      .artxtCustomer.Text = Pasientnr.Text
      .artxtInvoicenr.Text = strInvoiceNumber
      ' The OCR row is built from the reference, the bankgiro account and the final FaktSum, with
      ' four spaces appended after it.
      .artxtOCRrow.Text = Svensk.CreateSEOCRBG(strOCRRef, UpgradeSupport.WkrPrint.KtoNr, FaktSum) & Space(4)
      .artxtReference.Text = strOCRRef
      SubReportGiro.Report = subBankgiro41
    End With
  End Sub

  ''' <summary>
  ''' Builds the bankgiro slip without OCR, which shows the total as one formatted amount field.
  ''' </summary>
  Sub createBG45()
    Dim subBankgiro45 As New rptBankgiro45
    With subBankgiro45
      .artxtName.Text = strName
      .artxtAddress1.Text = strAddress1
      .artxtAddress2.Text = strAddress2
      .artxtCity.Text = strCity
      .artxtPostalcode.Text = strPostalcode
      .artxtReceiver.Text = UpgradeSupport.WkrPrint.GetPaymentReceiverName()
      .artxtAccountNumber.Text = UpgradeSupport.WkrPrint.KtoNr
      .artxtInvoiceDate.Text = strInvoiceDate
      .artxtInterestDate.Text = strInterestDate
      .artxtPatientId.Text = Pasientnr.Text
      .artxtInvoiceNumber.Text = strInvoiceNumber
      ' Same "#,##0.00" formatting as DTotal, so the slip amount matches the printed total.
      .artxtAmount.Text = Format(FaktSum, "#,##0.00")
      SubReportGiro.Report = subBankgiro45
    End With
  End Sub
#End Region

    ''' <summary>
    ''' The report footer prints at the bottom of the last page and is formatted before that page's
    ''' footer. Setting GroupEnd here therefore lets only the last page footer build the slip.
    ''' </summary>
    Private Sub ReportFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportFooter.Format
    GroupEnd = True
  End Sub
End Class
