Partial Public Class rptIsGreidslusedill
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents Label13 As DataDynamics.ActiveReports.Label
    Public WithEvents Label15 As DataDynamics.ActiveReports.Label
    Public WithEvents gKennitala As DataDynamics.ActiveReports.Label
    Public WithEvents Kennitala As DataDynamics.ActiveReports.Label
    Public WithEvents Label20 As DataDynamics.ActiveReports.Label
    Public WithEvents Label17 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label19 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label21 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label22 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label23 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label24 As DataDynamics.ActiveReports.Label
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public WithEvents Label1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label3 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label5 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label7 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label14 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label4 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label6 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line3 As DataDynamics.ActiveReports.Line = Nothing
    Public WithEvents Logo As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents lblFakturaDato As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblFakturanr As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblForfall As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents lblPasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents PNavn As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents PAdr1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents PAdr2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents PPost As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents PSted As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents C1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents C2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents C3 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents C4 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents C5 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents FakturaDato As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Fakturanr As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Forfallsdato As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Pasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents C6 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents gKonto As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents GBelop As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents txtOCR As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents g1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents G2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents G3 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents GNavn As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents GAdr1 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents GAdr2 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents GPost As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents GSted As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label9 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label10 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label11 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label12 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents gFakturaDato As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents gFakturanr As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents gForfall As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents gPasientnr As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents G4 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents GLogo As DataDynamics.ActiveReports.Picture = Nothing
    Public WithEvents Belop As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents mKonto As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents DDato As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents DTann As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents DFlate As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents DTakst As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents DMin As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents DBelop As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Dbesk As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents DT As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents DTotal As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label8 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents NTH As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents Tekst As DataDynamics.ActiveReports.TextBox = Nothing
    Public WithEvents DRef As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label16 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents DPas As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Label18 As DataDynamics.ActiveReports.Label = Nothing
    Public WithEvents Line2 As DataDynamics.ActiveReports.Line = Nothing

    ' Required for ActiveReports Designer support
#Region "ActiveReports Designer generated code"
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptIsGreidslusedill))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.DDato = New DataDynamics.ActiveReports.Label
        Me.DTann = New DataDynamics.ActiveReports.Label
        Me.DFlate = New DataDynamics.ActiveReports.Label
        Me.DTakst = New DataDynamics.ActiveReports.Label
        Me.DMin = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
        Me.Dbesk = New DataDynamics.ActiveReports.TextBox
        Me.DT = New DataDynamics.ActiveReports.Label
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.gKonto = New DataDynamics.ActiveReports.Label
        Me.GBelop = New DataDynamics.ActiveReports.Label
        Me.txtOCR = New DataDynamics.ActiveReports.TextBox
        Me.g1 = New DataDynamics.ActiveReports.Label
        Me.G2 = New DataDynamics.ActiveReports.Label
        Me.G3 = New DataDynamics.ActiveReports.Label
        Me.GNavn = New DataDynamics.ActiveReports.Label
        Me.GAdr1 = New DataDynamics.ActiveReports.Label
        Me.GAdr2 = New DataDynamics.ActiveReports.Label
        Me.GPost = New DataDynamics.ActiveReports.Label
        Me.GSted = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.gFakturaDato = New DataDynamics.ActiveReports.Label
        Me.gFakturanr = New DataDynamics.ActiveReports.Label
        Me.gForfall = New DataDynamics.ActiveReports.Label
        Me.gPasientnr = New DataDynamics.ActiveReports.Label
        Me.G4 = New DataDynamics.ActiveReports.Label
        Me.GLogo = New DataDynamics.ActiveReports.Picture
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.Belop = New DataDynamics.ActiveReports.Label
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.lblFakturaDato = New DataDynamics.ActiveReports.Label
        Me.lblFakturanr = New DataDynamics.ActiveReports.Label
        Me.lblForfall = New DataDynamics.ActiveReports.Label
        Me.lblPasientnr = New DataDynamics.ActiveReports.Label
        Me.PNavn = New DataDynamics.ActiveReports.Label
        Me.PAdr1 = New DataDynamics.ActiveReports.Label
        Me.PAdr2 = New DataDynamics.ActiveReports.Label
        Me.PPost = New DataDynamics.ActiveReports.Label
        Me.PSted = New DataDynamics.ActiveReports.Label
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
        Me.mKonto = New DataDynamics.ActiveReports.Label
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.NTH = New DataDynamics.ActiveReports.TextBox
        Me.Tekst = New DataDynamics.ActiveReports.TextBox
        Me.DRef = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.DPas = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.gKennitala = New DataDynamics.ActiveReports.Label
        Me.Kennitala = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTann, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DFlate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTakst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dbesk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOCR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.G2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.G3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GPost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GSted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gFakturaDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gFakturanr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gForfall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.G4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Belop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.mKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRef, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DPas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gKennitala, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Kennitala, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DDato, Me.DTann, Me.DFlate, Me.DTakst, Me.DMin, Me.DBelop, Me.Dbesk, Me.DT})
        Me.Detail.Height = 0.1979167!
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
        Me.DDato.Size = New System.Drawing.SizeF(0.625!, 0.1979167!)
        Me.DDato.Text = Nothing
        '
        'DTann
        '
        Me.DTann.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTann.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTann.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTann.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTann.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTann.HyperLink = Nothing
        Me.DTann.Location = CType(resources.GetObject("DTann.Location"), System.Drawing.PointF)
        Me.DTann.Name = "DTann"
        Me.DTann.Size = New System.Drawing.SizeF(0.4923611!, 0.1965278!)
        Me.DTann.Text = Nothing
        '
        'DFlate
        '
        Me.DFlate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DFlate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DFlate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DFlate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DFlate.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DFlate.HyperLink = Nothing
        Me.DFlate.Location = CType(resources.GetObject("DFlate.Location"), System.Drawing.PointF)
        Me.DFlate.Name = "DFlate"
        Me.DFlate.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.DFlate.Text = Nothing
        '
        'DTakst
        '
        Me.DTakst.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.DTakst.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTakst.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTakst.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTakst.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DTakst.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTakst.HyperLink = Nothing
        Me.DTakst.Location = CType(resources.GetObject("DTakst.Location"), System.Drawing.PointF)
        Me.DTakst.Name = "DTakst"
        Me.DTakst.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.DTakst.Text = Nothing
        '
        'DMin
        '
        Me.DMin.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DMin.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DMin.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DMin.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DMin.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DMin.HyperLink = Nothing
        Me.DMin.Location = CType(resources.GetObject("DMin.Location"), System.Drawing.PointF)
        Me.DMin.Name = "DMin"
        Me.DMin.Size = New System.Drawing.SizeF(0.4916667!, 0.1965278!)
        Me.DMin.Text = Nothing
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
        Me.DBelop.Size = New System.Drawing.SizeF(0.7291667!, 0.1875!)
        Me.DBelop.Text = Nothing
        '
        'Dbesk
        '
        Me.Dbesk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dbesk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dbesk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dbesk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Dbesk.DistinctField = Nothing
        Me.Dbesk.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dbesk.Location = CType(resources.GetObject("Dbesk.Location"), System.Drawing.PointF)
        Me.Dbesk.Name = "Dbesk"
        Me.Dbesk.OutputFormat = Nothing
        Me.Dbesk.Size = New System.Drawing.SizeF(3.5!, 0.1875!)
        Me.Dbesk.Text = Nothing
        '
        'DT
        '
        Me.DT.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.DT.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DT.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DT.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DT.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DT.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DT.HyperLink = Nothing
        Me.DT.Location = CType(resources.GetObject("DT.Location"), System.Drawing.PointF)
        Me.DT.Name = "DT"
        Me.DT.Size = New System.Drawing.SizeF(0.125!, 0.1875!)
        Me.DT.Text = Nothing
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.gKonto, Me.GBelop, Me.txtOCR, Me.g1, Me.G2, Me.G3, Me.GNavn, Me.GAdr1, Me.GAdr2, Me.GPost, Me.GSted, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.gFakturaDato, Me.gFakturanr, Me.gForfall, Me.gPasientnr, Me.G4, Me.GLogo, Me.Label13, Me.Label15, Me.gKennitala})
        Me.PageHeader.Height = 3.75!
        Me.PageHeader.Name = "PageHeader"
        '
        'gKonto
        '
        Me.gKonto.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKonto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gKonto.HyperLink = Nothing
        Me.gKonto.Location = CType(resources.GetObject("gKonto.Location"), System.Drawing.PointF)
        Me.gKonto.Name = "gKonto"
        Me.gKonto.Size = New System.Drawing.SizeF(1.388889!, 0.1875!)
        Me.gKonto.Text = Nothing
        '
        'GBelop
        '
        Me.GBelop.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.GBelop.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GBelop.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBelop.HyperLink = Nothing
        Me.GBelop.Location = CType(resources.GetObject("GBelop.Location"), System.Drawing.PointF)
        Me.GBelop.Name = "GBelop"
        Me.GBelop.Size = New System.Drawing.SizeF(1.0!, 0.1875!)
        Me.GBelop.Text = Nothing
        '
        'txtOCR
        '
        Me.txtOCR.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtOCR.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOCR.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOCR.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOCR.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOCR.DistinctField = Nothing
        Me.txtOCR.Font = New System.Drawing.Font("OCR A Extended", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOCR.Location = CType(resources.GetObject("txtOCR.Location"), System.Drawing.PointF)
        Me.txtOCR.Name = "txtOCR"
        Me.txtOCR.OutputFormat = Nothing
        Me.txtOCR.Size = New System.Drawing.SizeF(7.0!, 0.1875!)
        Me.txtOCR.Visible = False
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
        Me.g1.MultiLine = False
        Me.g1.Name = "g1"
        Me.g1.Size = New System.Drawing.SizeF(3.375!, 0.1875!)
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
        Me.G2.MultiLine = False
        Me.G2.Name = "G2"
        Me.G2.Size = New System.Drawing.SizeF(3.375!, 0.1875!)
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
        Me.G3.MultiLine = False
        Me.G3.Name = "G3"
        Me.G3.Size = New System.Drawing.SizeF(3.375!, 0.1875!)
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
        Me.GNavn.MultiLine = False
        Me.GNavn.Name = "GNavn"
        Me.GNavn.Size = New System.Drawing.SizeF(3.375!, 0.1875!)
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
        Me.GAdr1.MultiLine = False
        Me.GAdr1.Name = "GAdr1"
        Me.GAdr1.Size = New System.Drawing.SizeF(3.375!, 0.1875!)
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
        Me.GAdr2.MultiLine = False
        Me.GAdr2.Name = "GAdr2"
        Me.GAdr2.Size = New System.Drawing.SizeF(3.375!, 0.1875!)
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
        Me.GSted.MultiLine = False
        Me.GSted.Name = "GSted"
        Me.GSted.Size = New System.Drawing.SizeF(2.75!, 0.1875!)
        Me.GSted.Text = Nothing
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
        Me.Label9.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Label9.Text = "Gjalddagi:"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.HyperLink = Nothing
        Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.PointF)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Label10.Text = "Reikningur:"
        Me.Label10.Visible = False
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
        Me.Label11.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Label11.Text = "Eindagi:"
        Me.Label11.Visible = False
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
        Me.Label12.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Label12.Text = "Sjúkling nr.:"
        Me.Label12.Visible = False
        '
        'gFakturaDato
        '
        Me.gFakturaDato.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.gFakturaDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturaDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturaDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturaDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gFakturaDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gFakturaDato.HyperLink = Nothing
        Me.gFakturaDato.Location = CType(resources.GetObject("gFakturaDato.Location"), System.Drawing.PointF)
        Me.gFakturaDato.Name = "gFakturaDato"
        Me.gFakturaDato.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.gFakturaDato.Text = ""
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
        Me.gFakturanr.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.gFakturanr.Text = Nothing
        '
        'gForfall
        '
        Me.gForfall.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.gForfall.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gForfall.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gForfall.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gForfall.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gForfall.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gForfall.HyperLink = Nothing
        Me.gForfall.Location = CType(resources.GetObject("gForfall.Location"), System.Drawing.PointF)
        Me.gForfall.Name = "gForfall"
        Me.gForfall.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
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
        Me.gPasientnr.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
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
        Me.G4.MultiLine = False
        Me.G4.Name = "G4"
        Me.G4.Size = New System.Drawing.SizeF(3.375!, 0.1875!)
        Me.G4.Text = Nothing
        '
        'GLogo
        '
        Me.GLogo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GLogo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GLogo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GLogo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.GLogo.HyperLink = Nothing
        Me.GLogo.Image = Nothing
        Me.GLogo.ImageData = Nothing
        Me.GLogo.LineColor = System.Drawing.Color.Black
        Me.GLogo.LineWeight = 1.0!
        Me.GLogo.Location = CType(resources.GetObject("GLogo.Location"), System.Drawing.PointF)
        Me.GLogo.Name = "GLogo"
        Me.GLogo.Size = New System.Drawing.SizeF(0.75!, 0.9375!)
        Me.GLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Belop})
        Me.PageFooter.Height = 1.864583!
        Me.PageFooter.Name = "PageFooter"
        '
        'Belop
        '
        Me.Belop.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Belop.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Belop.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Belop.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Belop.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Belop.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Belop.HyperLink = Nothing
        Me.Belop.Location = CType(resources.GetObject("Belop.Location"), System.Drawing.PointF)
        Me.Belop.Name = "Belop"
        Me.Belop.Size = New System.Drawing.SizeF(1.0!, 0.1875!)
        Me.Belop.Text = Nothing
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Label2, Me.Label3, Me.Label5, Me.Label7, Me.Label14, Me.Label4, Me.Label6, Me.Line3, Me.Logo, Me.lblFakturanr, Me.lblForfall, Me.lblPasientnr, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.FakturaDato, Me.Fakturanr, Me.Forfallsdato, Me.Pasientnr, Me.C6, Me.mKonto, Me.Kennitala, Me.Label20, Me.Label17, Me.Label19, Me.Label21, Me.Label22, Me.Label23, Me.Label24, Me.lblFakturaDato})
        Me.GroupHeader1.Height = 2.78125!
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
        Me.Label1.Text = "Dags."
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(0.4923611!, 0.1965278!)
        Me.Label2.Text = "Tn"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.Label3.Text = "Fl"
        Me.Label3.Visible = False
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.SizeF(0.4895833!, 0.1979167!)
        Me.Label5.Text = "Min"
        Me.Label5.Visible = False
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
        'Label14
        '
        Me.Label14.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.HyperLink = Nothing
        Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.SizeF(0.125!, 0.1875!)
        Me.Label14.Text = "T"
        Me.Label14.Visible = False
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(0.35!, 0.1875!)
        Me.Label4.Text = "Taxti"
        Me.Label4.Visible = False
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
        Me.Label6.Size = New System.Drawing.SizeF(3.5!, 0.1875!)
        Me.Label6.Text = "Lýsing"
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
        Me.Line3.Y1 = 2.75!
        Me.Line3.Y2 = 2.75!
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
        Me.lblFakturaDato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.lblFakturaDato.Text = "Gjalddagi:"
        Me.lblFakturaDato.Visible = False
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
        Me.lblFakturanr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.lblFakturanr.Text = "Reikningur:"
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
        Me.lblForfall.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.lblForfall.Text = "Eindagi:"
        Me.lblForfall.Visible = False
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
        Me.lblPasientnr.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.lblPasientnr.Text = "Sjúkling nr.:"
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
        Me.PNavn.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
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
        Me.PAdr1.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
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
        Me.PAdr2.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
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
        Me.PPost.MultiLine = False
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
        Me.PSted.Size = New System.Drawing.SizeF(2.8125!, 0.1875!)
        Me.PSted.Text = Nothing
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
        Me.C1.MultiLine = False
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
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
        Me.C2.MultiLine = False
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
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
        Me.C3.MultiLine = False
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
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
        Me.C4.MultiLine = False
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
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
        Me.C5.MultiLine = False
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
        Me.C5.Text = Nothing
        '
        'FakturaDato
        '
        Me.FakturaDato.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.FakturaDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FakturaDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FakturaDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FakturaDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.FakturaDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FakturaDato.HyperLink = Nothing
        Me.FakturaDato.Location = CType(resources.GetObject("FakturaDato.Location"), System.Drawing.PointF)
        Me.FakturaDato.Name = "FakturaDato"
        Me.FakturaDato.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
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
        Me.Fakturanr.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.Fakturanr.Text = Nothing
        '
        'Forfallsdato
        '
        Me.Forfallsdato.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Forfallsdato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Forfallsdato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Forfallsdato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Forfallsdato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Forfallsdato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Forfallsdato.HyperLink = Nothing
        Me.Forfallsdato.Location = CType(resources.GetObject("Forfallsdato.Location"), System.Drawing.PointF)
        Me.Forfallsdato.Name = "Forfallsdato"
        Me.Forfallsdato.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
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
        Me.Pasientnr.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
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
        Me.C6.MultiLine = False
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
        Me.C6.Text = Nothing
        '
        'mKonto
        '
        Me.mKonto.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.mKonto.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.mKonto.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.mKonto.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.mKonto.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mKonto.HyperLink = Nothing
        Me.mKonto.Location = CType(resources.GetObject("mKonto.Location"), System.Drawing.PointF)
        Me.mKonto.Name = "mKonto"
        Me.mKonto.Size = New System.Drawing.SizeF(1.388889!, 0.1875!)
        Me.mKonto.Text = Nothing
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Label8, Me.NTH, Me.Tekst, Me.DRef, Me.Label16, Me.DPas, Me.Label18, Me.Line2})
        Me.GroupFooter1.Height = 0.8125!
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
        Me.DTotal.Size = New System.Drawing.SizeF(0.7291667!, 0.1875!)
        Me.DTotal.Text = Nothing
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.HyperLink = Nothing
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.Label8.Text = "Samtals"
        '
        'NTH
        '
        Me.NTH.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.NTH.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.NTH.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.NTH.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.NTH.DistinctField = Nothing
        Me.NTH.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NTH.Location = CType(resources.GetObject("NTH.Location"), System.Drawing.PointF)
        Me.NTH.Name = "NTH"
        Me.NTH.OutputFormat = Nothing
        Me.NTH.Size = New System.Drawing.SizeF(5.375!, 0.1875!)
        Me.NTH.Text = Nothing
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
        'DRef
        '
        Me.DRef.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.DRef.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DRef.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DRef.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DRef.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DRef.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DRef.HyperLink = Nothing
        Me.DRef.Location = CType(resources.GetObject("DRef.Location"), System.Drawing.PointF)
        Me.DRef.Name = "DRef"
        Me.DRef.Size = New System.Drawing.SizeF(0.7291667!, 0.1875!)
        Me.DRef.Text = Nothing
        Me.DRef.Visible = False
        '
        'Label16
        '
        Me.Label16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.HyperLink = Nothing
        Me.Label16.Location = CType(resources.GetObject("Label16.Location"), System.Drawing.PointF)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.Label16.Text = "E.gr. TR"
        Me.Label16.Visible = False
        '
        'DPas
        '
        Me.DPas.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.DPas.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DPas.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DPas.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DPas.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.DPas.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DPas.HyperLink = Nothing
        Me.DPas.Location = CType(resources.GetObject("DPas.Location"), System.Drawing.PointF)
        Me.DPas.Name = "DPas"
        Me.DPas.Size = New System.Drawing.SizeF(0.7291667!, 0.1875!)
        Me.DPas.Text = Nothing
        Me.DPas.Visible = False
        '
        'Label18
        '
        Me.Label18.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label18.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label18.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label18.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.HyperLink = Nothing
        Me.Label18.Location = CType(resources.GetObject("Label18.Location"), System.Drawing.PointF)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.SizeF(0.75!, 0.1875!)
        Me.Label18.Text = "Samtals"
        Me.Label18.Visible = False
        '
        'Line2
        '
        Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 5.625!
        Me.Line2.X2 = 7.0625!
        Me.Line2.Y1 = 0.0625!
        Me.Line2.Y2 = 0.0625!
        '
        'Label13
        '
        Me.Label13.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.HyperLink = Nothing
        Me.Label13.Location = CType(resources.GetObject("Label13.Location"), System.Drawing.PointF)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.Label13.Text = "Kt."
        '
        'Label15
        '
        Me.Label15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label15.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.HyperLink = Nothing
        Me.Label15.Location = CType(resources.GetObject("Label15.Location"), System.Drawing.PointF)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Label15.Text = "Kennitala:"
        Me.Label15.Visible = False
        '
        'gKennitala
        '
        Me.gKennitala.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKennitala.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKennitala.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKennitala.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.gKennitala.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gKennitala.HyperLink = Nothing
        Me.gKennitala.Location = CType(resources.GetObject("gKennitala.Location"), System.Drawing.PointF)
        Me.gKennitala.Name = "gKennitala"
        Me.gKennitala.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.gKennitala.Text = Nothing
        '
        'Kennitala
        '
        Me.Kennitala.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Kennitala.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Kennitala.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Kennitala.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Kennitala.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Kennitala.HyperLink = Nothing
        Me.Kennitala.Location = CType(resources.GetObject("Kennitala.Location"), System.Drawing.PointF)
        Me.Kennitala.Name = "Kennitala"
        Me.Kennitala.Size = New System.Drawing.SizeF(1.125!, 0.1875!)
        Me.Kennitala.Text = Nothing
        '
        'Label20
        '
        Me.Label20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.HyperLink = Nothing
        Me.Label20.Location = CType(resources.GetObject("Label20.Location"), System.Drawing.PointF)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.Label20.Text = "Kennitala:"
        '
        'Label17
        '
        Me.Label17.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.HyperLink = Nothing
        Me.Label17.Location = CType(resources.GetObject("Label17.Location"), System.Drawing.PointF)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.SizeF(0.25!, 0.1875!)
        Me.Label17.Text = "Kt."
        '
        'Label19
        '
        Me.Label19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.HyperLink = Nothing
        Me.Label19.Location = CType(resources.GetObject("Label19.Location"), System.Drawing.PointF)
        Me.Label19.MultiLine = False
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
        Me.Label19.Text = Nothing
        '
        'Label21
        '
        Me.Label21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label21.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.HyperLink = Nothing
        Me.Label21.Location = CType(resources.GetObject("Label21.Location"), System.Drawing.PointF)
        Me.Label21.MultiLine = False
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
        Me.Label21.Text = Nothing
        '
        'Label22
        '
        Me.Label22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label22.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.HyperLink = Nothing
        Me.Label22.Location = CType(resources.GetObject("Label22.Location"), System.Drawing.PointF)
        Me.Label22.MultiLine = False
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
        Me.Label22.Text = Nothing
        '
        'Label23
        '
        Me.Label23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.HyperLink = Nothing
        Me.Label23.Location = CType(resources.GetObject("Label23.Location"), System.Drawing.PointF)
        Me.Label23.MultiLine = False
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
        Me.Label23.Text = Nothing
        '
        'Label24
        '
        Me.Label24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label24.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.HyperLink = Nothing
        Me.Label24.Location = CType(resources.GetObject("Label24.Location"), System.Drawing.PointF)
        Me.Label24.MultiLine = False
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.SizeF(3.4375!, 0.1875!)
        Me.Label24.Text = Nothing
        '
        'rptIsGreidslusedill
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.1968504!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.6!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.DDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTann, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DFlate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTakst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dbesk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOCR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.g1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.G2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.G3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GAdr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GAdr2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GPost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GSted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gFakturaDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gFakturanr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gForfall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.G4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Belop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.mKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRef, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DPas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gKennitala, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Kennitala, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
#End Region

End Class
