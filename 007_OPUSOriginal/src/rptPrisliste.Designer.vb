Public Class rptPrisliste
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Detail As DataDynamics.ActiveReports.Detail
    Private txtTakst As DataDynamics.ActiveReports.TextBox
    Private txtTekst As DataDynamics.ActiveReports.TextBox
    Private Line12 As DataDynamics.ActiveReports.Line
    Private Line14 As DataDynamics.ActiveReports.Line
    Private Line15 As DataDynamics.ActiveReports.Line
    Private txtPris As DataDynamics.ActiveReports.TextBox
    Private txtDblGB As DataDynamics.ActiveReports.TextBox
    Private txtGB As DataDynamics.ActiveReports.TextBox
    Private ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private C1 As DataDynamics.ActiveReports.Label
    Private C2 As DataDynamics.ActiveReports.Label
    Private lblHeader As DataDynamics.ActiveReports.Label
    Private Logo As DataDynamics.ActiveReports.Picture
    Private C3 As DataDynamics.ActiveReports.Label
    Private C4 As DataDynamics.ActiveReports.Label
    Private C5 As DataDynamics.ActiveReports.Label
    Private C6 As DataDynamics.ActiveReports.Label
    Private lblDato As DataDynamics.ActiveReports.Label
    Private ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private PageHeader As DataDynamics.ActiveReports.PageHeader
    Private Line2 As DataDynamics.ActiveReports.Line
    Private Line7 As DataDynamics.ActiveReports.Line
    Private Line8 As DataDynamics.ActiveReports.Line
    Private Line9 As DataDynamics.ActiveReports.Line
    Private lblTakst As DataDynamics.ActiveReports.Label
    Private lblBeskrivelse As DataDynamics.ActiveReports.Label
    Private lblStkPris As DataDynamics.ActiveReports.Label
    Private Line10 As DataDynamics.ActiveReports.Line
    Private Line11 As DataDynamics.ActiveReports.Line
    Private Line19 As DataDynamics.ActiveReports.Line
    Private Line20 As DataDynamics.ActiveReports.Line
    Private lblGB As DataDynamics.ActiveReports.Label
    Private lblDblGB As DataDynamics.ActiveReports.Label
    Private PageFooter As DataDynamics.ActiveReports.PageFooter
    Private txtSide As DataDynamics.ActiveReports.TextBox
    Private Line29 As DataDynamics.ActiveReports.Line
    Private Line30 As DataDynamics.ActiveReports.Line
    Private Line31 As DataDynamics.ActiveReports.Line
    Private GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private txtHeader As DataDynamics.ActiveReports.TextBox
    Private Line21 As DataDynamics.ActiveReports.Line
    Private Line23 As DataDynamics.ActiveReports.Line
    Private Line24 As DataDynamics.ActiveReports.Line
    Private Line28 As DataDynamics.ActiveReports.Line
    Private GroupFooter1 As DataDynamics.ActiveReports.GroupFooter

    Public Sub New()
        InitializeComponent()
    End Sub

    ' NOTE: The following procedure is required by the ActiveReports Designer
    ' It can be modified using the ActiveReports Designer... 
    ' Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptPrisliste))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader()
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
        Me.C1 = New DataDynamics.ActiveReports.Label()
        Me.C2 = New DataDynamics.ActiveReports.Label()
        Me.lblHeader = New DataDynamics.ActiveReports.Label()
        Me.Logo = New DataDynamics.ActiveReports.Picture()
        Me.C3 = New DataDynamics.ActiveReports.Label()
        Me.C4 = New DataDynamics.ActiveReports.Label()
        Me.C5 = New DataDynamics.ActiveReports.Label()
        Me.C6 = New DataDynamics.ActiveReports.Label()
        Me.lblDato = New DataDynamics.ActiveReports.Label()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.Line7 = New DataDynamics.ActiveReports.Line()
        Me.Line8 = New DataDynamics.ActiveReports.Line()
        Me.Line9 = New DataDynamics.ActiveReports.Line()
        Me.lblTakst = New DataDynamics.ActiveReports.Label()
        Me.lblBeskrivelse = New DataDynamics.ActiveReports.Label()
        Me.lblStkPris = New DataDynamics.ActiveReports.Label()
        Me.Line10 = New DataDynamics.ActiveReports.Line()
        Me.Line11 = New DataDynamics.ActiveReports.Line()
        Me.Line19 = New DataDynamics.ActiveReports.Line()
        Me.Line20 = New DataDynamics.ActiveReports.Line()
        Me.lblGB = New DataDynamics.ActiveReports.Label()
        Me.lblDblGB = New DataDynamics.ActiveReports.Label()
        Me.txtHeader = New DataDynamics.ActiveReports.TextBox()
        Me.Line21 = New DataDynamics.ActiveReports.Line()
        Me.Line23 = New DataDynamics.ActiveReports.Line()
        Me.Line24 = New DataDynamics.ActiveReports.Line()
        Me.Line28 = New DataDynamics.ActiveReports.Line()
        Me.txtTakst = New DataDynamics.ActiveReports.TextBox()
        Me.txtTekst = New DataDynamics.ActiveReports.TextBox()
        Me.Line12 = New DataDynamics.ActiveReports.Line()
        Me.Line14 = New DataDynamics.ActiveReports.Line()
        Me.Line15 = New DataDynamics.ActiveReports.Line()
        Me.txtPris = New DataDynamics.ActiveReports.TextBox()
        Me.txtDblGB = New DataDynamics.ActiveReports.TextBox()
        Me.txtGB = New DataDynamics.ActiveReports.TextBox()
        Me.txtSide = New DataDynamics.ActiveReports.TextBox()
        Me.Line29 = New DataDynamics.ActiveReports.Line()
        Me.Line30 = New DataDynamics.ActiveReports.Line()
        Me.Line31 = New DataDynamics.ActiveReports.Line()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTakst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBeskrivelse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStkPris, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDblGB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTakst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPris, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDblGB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSide, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtTakst, Me.txtTekst, Me.Line12, Me.Line14, Me.Line15, Me.txtPris, Me.txtDblGB, Me.txtGB})
        Me.Detail.Height = 0.1458333!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.C1, Me.C2, Me.lblHeader, Me.Logo, Me.C3, Me.C4, Me.C5, Me.C6, Me.lblDato})
        Me.ReportHeader.Height = 1.1875!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line2, Me.Line7, Me.Line8, Me.Line9, Me.lblTakst, Me.lblBeskrivelse, Me.lblStkPris, Me.Line10, Me.Line11, Me.Line19, Me.Line20, Me.lblGB, Me.lblDblGB})
        Me.PageHeader.Height = 0.2604167!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtSide, Me.Line29, Me.Line30, Me.Line31})
        Me.PageFooter.Height = 0.3229167!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtHeader, Me.Line21, Me.Line23, Me.Line24, Me.Line28})
        Me.GroupHeader1.GroupKeepTogether = DataDynamics.ActiveReports.GroupKeepTogether.FirstDetail
        Me.GroupHeader1.Height = 0.1979167!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'C1
        '
        Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C1.HyperLink = Nothing
        Me.C1.Location = CType(resources.GetObject("C1.Location"), System.Drawing.PointF)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.SizeF(4.166667!, 0.1875!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C2.HyperLink = Nothing
        Me.C2.Location = CType(resources.GetObject("C2.Location"), System.Drawing.PointF)
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.SizeF(4.166667!, 0.1875!)
        Me.C2.Text = Nothing
        '
        'lblHeader
        '
        Me.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.SizeF(1.75!, 0.25!)
        Me.lblHeader.Text = "Prisliste"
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
        'C3
        '
        Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C3.HyperLink = Nothing
        Me.C3.Location = CType(resources.GetObject("C3.Location"), System.Drawing.PointF)
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.SizeF(4.166667!, 0.1875!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C4.HyperLink = Nothing
        Me.C4.Location = CType(resources.GetObject("C4.Location"), System.Drawing.PointF)
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.SizeF(4.166667!, 0.1875!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C5.HyperLink = Nothing
        Me.C5.Location = CType(resources.GetObject("C5.Location"), System.Drawing.PointF)
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.SizeF(4.166667!, 0.1875!)
        Me.C5.Text = Nothing
        '
        'C6
        '
        Me.C6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C6.HyperLink = Nothing
        Me.C6.Location = CType(resources.GetObject("C6.Location"), System.Drawing.PointF)
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.SizeF(4.166667!, 0.1875!)
        Me.C6.Text = Nothing
        '
        'lblDato
        '
        Me.lblDato.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblDato.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDato.HyperLink = Nothing
        Me.lblDato.Location = CType(resources.GetObject("lblDato.Location"), System.Drawing.PointF)
        Me.lblDato.Name = "lblDato"
        Me.lblDato.Size = New System.Drawing.SizeF(1.5625!, 0.1875!)
        Me.lblDato.Text = Nothing
        '
        'Line2
        '
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.125!
        Me.Line2.X2 = 0.125!
        Me.Line2.Y1 = 0.0625!
        Me.Line2.Y2 = 0.25!
        '
        'Line7
        '
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.X1 = 0.125!
        Me.Line7.X2 = 6.9375!
        Me.Line7.Y1 = 0.0625!
        Me.Line7.Y2 = 0.0625!
        '
        'Line8
        '
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.X1 = 6.9375!
        Me.Line8.X2 = 6.9375!
        Me.Line8.Y1 = 0.0625!
        Me.Line8.Y2 = 0.25!
        '
        'Line9
        '
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.X1 = 0.125!
        Me.Line9.X2 = 6.9375!
        Me.Line9.Y1 = 0.25!
        Me.Line9.Y2 = 0.25!
        '
        'lblTakst
        '
        Me.lblTakst.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTakst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTakst.HyperLink = Nothing
        Me.lblTakst.Location = CType(resources.GetObject("lblTakst.Location"), System.Drawing.PointF)
        Me.lblTakst.Name = "lblTakst"
        Me.lblTakst.Size = New System.Drawing.SizeF(0.40625!, 0.1666667!)
        Me.lblTakst.Text = "Takst"
        '
        'lblBeskrivelse
        '
        Me.lblBeskrivelse.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBeskrivelse.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBeskrivelse.HyperLink = Nothing
        Me.lblBeskrivelse.Location = CType(resources.GetObject("lblBeskrivelse.Location"), System.Drawing.PointF)
        Me.lblBeskrivelse.Name = "lblBeskrivelse"
        Me.lblBeskrivelse.Size = New System.Drawing.SizeF(1.375!, 0.1666667!)
        Me.lblBeskrivelse.Text = "Beskrivelse"
        '
        'lblStkPris
        '
        Me.lblStkPris.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStkPris.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblStkPris.HyperLink = Nothing
        Me.lblStkPris.Location = CType(resources.GetObject("lblStkPris.Location"), System.Drawing.PointF)
        Me.lblStkPris.Name = "lblStkPris"
        Me.lblStkPris.Size = New System.Drawing.SizeF(0.5208333!, 0.1666667!)
        Me.lblStkPris.Text = "Stk.pris"
        '
        'Line10
        '
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.X1 = 0.53125!
        Me.Line10.X2 = 0.53125!
        Me.Line10.Y1 = 0.0625!
        Me.Line10.Y2 = 0.25!
        '
        'Line11
        '
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.X1 = 6.104167!
        Me.Line11.X2 = 6.104167!
        Me.Line11.Y1 = 0.0625!
        Me.Line11.Y2 = 0.25!
        '
        'Line19
        '
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.X1 = 5.40625!
        Me.Line19.X2 = 5.40625!
        Me.Line19.Y1 = 0.0625!
        Me.Line19.Y2 = 0.25!
        '
        'Line20
        '
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.X1 = 4.708333!
        Me.Line20.X2 = 4.708333!
        Me.Line20.Y1 = 0.0625!
        Me.Line20.Y2 = 0.25!
        '
        'lblGB
        '
        Me.lblGB.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.lblGB.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGB.HyperLink = Nothing
        Me.lblGB.Location = CType(resources.GetObject("lblGB.Location"), System.Drawing.PointF)
        Me.lblGB.Name = "lblGB"
        Me.lblGB.Size = New System.Drawing.SizeF(0.5416667!, 0.1666667!)
        Me.lblGB.Text = "GB"
        '
        'lblDblGB
        '
        Me.lblDblGB.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.lblDblGB.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDblGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDblGB.HyperLink = Nothing
        Me.lblDblGB.Location = CType(resources.GetObject("lblDblGB.Location"), System.Drawing.PointF)
        Me.lblDblGB.Name = "lblDblGB"
        Me.lblDblGB.Size = New System.Drawing.SizeF(0.5208333!, 0.1666667!)
        Me.lblDblGB.Text = "DblGB"
        '
        'txtHeader
        '
        Me.txtHeader.CanGrow = False
        Me.txtHeader.DistinctField = Nothing
        Me.txtHeader.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtHeader.Location = CType(resources.GetObject("txtHeader.Location"), System.Drawing.PointF)
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.OutputFormat = Nothing
        Me.txtHeader.Size = New System.Drawing.SizeF(6.25!, 0.125!)
        Me.txtHeader.Text = Nothing
        '
        'Line21
        '
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.X1 = 0.125!
        Me.Line21.X2 = 0.125!
        Me.Line21.Y1 = 0.1979167!
        Me.Line21.Y2 = 0.04166667!
        '
        'Line23
        '
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.X1 = 6.9375!
        Me.Line23.X2 = 6.9375!
        Me.Line23.Y1 = 0.1979167!
        Me.Line23.Y2 = 0.04166667!
        '
        'Line24
        '
        Me.Line24.LineWeight = 1.0!
        Me.Line24.Name = "Line24"
        Me.Line24.X1 = 0.125!
        Me.Line24.X2 = 6.9375!
        Me.Line24.Y1 = 0.1979167!
        Me.Line24.Y2 = 0.1979167!
        '
        'Line28
        '
        Me.Line28.LineWeight = 1.0!
        Me.Line28.Name = "Line28"
        Me.Line28.X1 = 0.125!
        Me.Line28.X2 = 6.9375!
        Me.Line28.Y1 = 0.05208333!
        Me.Line28.Y2 = 0.05208333!
        '
        'txtTakst
        '
        Me.txtTakst.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtTakst.DistinctField = Nothing
        Me.txtTakst.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTakst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTakst.Location = CType(resources.GetObject("txtTakst.Location"), System.Drawing.PointF)
        Me.txtTakst.Name = "txtTakst"
        Me.txtTakst.OutputFormat = Nothing
        Me.txtTakst.Size = New System.Drawing.SizeF(0.375!, 0.125!)
        Me.txtTakst.Text = Nothing
        '
        'txtTekst
        '
        Me.txtTekst.CanGrow = False
        Me.txtTekst.DistinctField = Nothing
        Me.txtTekst.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtTekst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTekst.Location = CType(resources.GetObject("txtTekst.Location"), System.Drawing.PointF)
        Me.txtTekst.Name = "txtTekst"
        Me.txtTekst.OutputFormat = Nothing
        Me.txtTekst.Size = New System.Drawing.SizeF(4.125!, 0.125!)
        Me.txtTekst.Text = Nothing
        '
        'Line12
        '
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.X1 = 0.125!
        Me.Line12.X2 = 0.125!
        Me.Line12.Y1 = 0.1354167!
        Me.Line12.Y2 = -0.06944445!
        '
        'Line14
        '
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.X1 = 6.9375!
        Me.Line14.X2 = 6.9375!
        Me.Line14.Y1 = 0.1354167!
        Me.Line14.Y2 = -0.06944445!
        '
        'Line15
        '
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.X1 = 0.125!
        Me.Line15.X2 = 6.9375!
        Me.Line15.Y1 = 0.1354167!
        Me.Line15.Y2 = 0.1354167!
        '
        'txtPris
        '
        Me.txtPris.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtPris.DistinctField = Nothing
        Me.txtPris.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtPris.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPris.Location = CType(resources.GetObject("txtPris.Location"), System.Drawing.PointF)
        Me.txtPris.Name = "txtPris"
        Me.txtPris.OutputFormat = Nothing
        Me.txtPris.Size = New System.Drawing.SizeF(0.75!, 0.125!)
        Me.txtPris.Text = Nothing
        '
        'txtDblGB
        '
        Me.txtDblGB.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtDblGB.DistinctField = Nothing
        Me.txtDblGB.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtDblGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDblGB.Location = CType(resources.GetObject("txtDblGB.Location"), System.Drawing.PointF)
        Me.txtDblGB.Name = "txtDblGB"
        Me.txtDblGB.OutputFormat = Nothing
        Me.txtDblGB.Size = New System.Drawing.SizeF(0.625!, 0.125!)
        Me.txtDblGB.Text = Nothing
        '
        'txtGB
        '
        Me.txtGB.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtGB.DistinctField = Nothing
        Me.txtGB.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtGB.Location = CType(resources.GetObject("txtGB.Location"), System.Drawing.PointF)
        Me.txtGB.Name = "txtGB"
        Me.txtGB.OutputFormat = Nothing
        Me.txtGB.Size = New System.Drawing.SizeF(0.625!, 0.125!)
        Me.txtGB.Text = Nothing
        '
        'txtSide
        '
        Me.txtSide.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtSide.DistinctField = Nothing
        Me.txtSide.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSide.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSide.Location = CType(resources.GetObject("txtSide.Location"), System.Drawing.PointF)
        Me.txtSide.Name = "txtSide"
        Me.txtSide.OutputFormat = Nothing
        Me.txtSide.Size = New System.Drawing.SizeF(6.8125!, 0.125!)
        Me.txtSide.Text = Nothing
        '
        'Line29
        '
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.X1 = 0.125!
        Me.Line29.X2 = 6.9375!
        Me.Line29.Y1 = 0.0006944445!
        Me.Line29.Y2 = 0.0006944445!
        '
        'Line30
        '
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.X1 = 0.125!
        Me.Line30.X2 = 0.125!
        Me.Line30.Y1 = 0.0006944445!
        Me.Line30.Y2 = -0.1875!
        '
        'Line31
        '
        Me.Line31.LineWeight = 1.0!
        Me.Line31.Name = "Line31"
        Me.Line31.X1 = 6.9375!
        Me.Line31.X2 = 6.9375!
        Me.Line31.Y1 = 0.0006944445!
        Me.Line31.Y2 = -0.1875!
        '
        'rptPrisliste
        '
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.979167!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTakst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBeskrivelse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStkPris, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDblGB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTakst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPris, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDblGB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSide, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
