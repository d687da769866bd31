''' <summary>
''' A4 page, 8.27 by 11.69 inches. Every control sits in the page header, so its values repeat on
''' each page. Control positions load from the class resources, not from this file.
''' </summary>
Public Class rptKWTPrescription
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Fixed captions; the labels, text boxes and picture stay Public so the caller can set their
    ''' Text or Image before running the report.
    ''' </summary>
    Public lblHeader As DataDynamics.ActiveReports.Label
    Public lblDato As DataDynamics.ActiveReports.Label
    Public lblFDato As DataDynamics.ActiveReports.Label
    Public lblPasientnr As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Has no image until the caller assigns one. Zoom scales it to fit 0.75 by 0.9375 inches
    ''' without distortion.
    ''' </summary>
    Public Logo As DataDynamics.ActiveReports.Picture
    ''' <summary>
    ''' C1 is 2.8125 inches wide, and C2 to C7 are 2.625; all start with Text Nothing and stay blank
    ''' unless the caller fills them.
    ''' </summary>
    Public C1 As DataDynamics.ActiveReports.Label
    Public C2 As DataDynamics.ActiveReports.Label
    Public C3 As DataDynamics.ActiveReports.Label
    Public C4 As DataDynamics.ActiveReports.Label
    Public C5 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The heights of Dato, Fdato and Pasientnr match lblDato, lblFDato and lblPasientnr.
    ''' </summary>
    Public Dato As DataDynamics.ActiveReports.Label
    Public Fdato As DataDynamics.ActiveReports.Label
    Public Pasientnr As DataDynamics.ActiveReports.Label
    Public C6 As DataDynamics.ActiveReports.Label
    Public lblRP As DataDynamics.ActiveReports.Label
    Public lblDssn As DataDynamics.ActiveReports.Label
    Public txtWkr As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' The five lines and txtReseptT share a 4.125-inch width and 9-point Arial.
    ''' </summary>
    Public txtReseptLinje1 As DataDynamics.ActiveReports.TextBox
    Public txtReseptLinje2 As DataDynamics.ActiveReports.TextBox
    Public txtReseptLinje3 As DataDynamics.ActiveReports.TextBox
    Public txtReseptLinje4 As DataDynamics.ActiveReports.TextBox
    Public txtReseptLinje5 As DataDynamics.ActiveReports.TextBox
    Public txtReseptT As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Shows "#" at 14.5 points unless the caller replaces it.
    ''' </summary>
    Public txtBr As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' P1 is bold 10-point, while P2 to P4 are regular 9-point.
    ''' </summary>
    Public P1 As DataDynamics.ActiveReports.TextBox
    Public P2 As DataDynamics.ActiveReports.TextBox
    Public P3 As DataDynamics.ActiveReports.TextBox
    Public P4 As DataDynamics.ActiveReports.TextBox
    Public C7 As DataDynamics.ActiveReports.Label


	''' <summary>
	''' Every control field stays Nothing until InitializeComponent runs.
	''' </summary>
	Public Sub New()
        MyBase.New()
        InitializeComponent()
	End Sub

	''' <summary>
	''' WithEvents is required for the Handles clause on PageHeader_Format.
	''' </summary>
	Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
	''' <summary>
	''' Detail (2 inches, KeepTogether) and PageFooter (1.8125 inches) hold no controls.
	''' </summary>
	Private WithEvents Detail As DataDynamics.ActiveReports.Detail
	Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptKWTPrescription))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.lblHeader = New DataDynamics.ActiveReports.Label()
        Me.lblDato = New DataDynamics.ActiveReports.Label()
        Me.lblFDato = New DataDynamics.ActiveReports.Label()
        Me.lblPasientnr = New DataDynamics.ActiveReports.Label()
        Me.Logo = New DataDynamics.ActiveReports.Picture()
        Me.C1 = New DataDynamics.ActiveReports.Label()
        Me.C2 = New DataDynamics.ActiveReports.Label()
        Me.C3 = New DataDynamics.ActiveReports.Label()
        Me.C4 = New DataDynamics.ActiveReports.Label()
        Me.C5 = New DataDynamics.ActiveReports.Label()
        Me.Dato = New DataDynamics.ActiveReports.Label()
        Me.Fdato = New DataDynamics.ActiveReports.Label()
        Me.Pasientnr = New DataDynamics.ActiveReports.Label()
        Me.C6 = New DataDynamics.ActiveReports.Label()
        Me.lblRP = New DataDynamics.ActiveReports.Label()
        Me.lblDssn = New DataDynamics.ActiveReports.Label()
        Me.txtWkr = New DataDynamics.ActiveReports.TextBox()
        Me.txtReseptLinje1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtReseptLinje2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtReseptLinje3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtReseptLinje4 = New DataDynamics.ActiveReports.TextBox()
        Me.txtReseptLinje5 = New DataDynamics.ActiveReports.TextBox()
        Me.txtReseptT = New DataDynamics.ActiveReports.TextBox()
        Me.txtBr = New DataDynamics.ActiveReports.TextBox()
        Me.P1 = New DataDynamics.ActiveReports.TextBox()
        Me.P2 = New DataDynamics.ActiveReports.TextBox()
        Me.P3 = New DataDynamics.ActiveReports.TextBox()
        Me.P4 = New DataDynamics.ActiveReports.TextBox()
        Me.C7 = New DataDynamics.ActiveReports.Label()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fdato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDssn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWkr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptLinje5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReseptT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Height = 2.0!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblDato, Me.lblFDato, Me.lblPasientnr, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.Dato, Me.Fdato, Me.Pasientnr, Me.C6, Me.lblRP, Me.lblDssn, Me.txtWkr, Me.txtReseptLinje1, Me.txtReseptLinje2, Me.txtReseptLinje3, Me.txtReseptLinje4, Me.txtReseptLinje5, Me.txtReseptT, Me.txtBr, Me.P1, Me.P2, Me.P3, Me.P4, Me.C7})
        Me.PageHeader.Height = 4.0625!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 1.8125!
        Me.PageFooter.Name = "PageFooter"
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.SizeF(1.771528!, 0.2458333!)
        Me.lblHeader.Text = "Prescription"
        '
        'lblDato
        '
        Me.lblDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDato.HyperLink = Nothing
        Me.lblDato.Location = CType(resources.GetObject("lblDato.Location"), System.Drawing.PointF)
        Me.lblDato.Name = "lblDato"
        Me.lblDato.Size = New System.Drawing.SizeF(0.8854167!, 0.1965278!)
        Me.lblDato.Text = "Date:"
        '
        'lblFDato
        '
        Me.lblFDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFDato.HyperLink = Nothing
        Me.lblFDato.Location = CType(resources.GetObject("lblFDato.Location"), System.Drawing.PointF)
        Me.lblFDato.Name = "lblFDato"
        Me.lblFDato.Size = New System.Drawing.SizeF(0.8854167!, 0.1965278!)
        Me.lblFDato.Text = "Birth Date:"
        '
        'lblPasientnr
        '
        Me.lblPasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasientnr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPasientnr.HyperLink = Nothing
        Me.lblPasientnr.Location = CType(resources.GetObject("lblPasientnr.Location"), System.Drawing.PointF)
        Me.lblPasientnr.Name = "lblPasientnr"
        Me.lblPasientnr.Size = New System.Drawing.SizeF(0.8854167!, 0.1972222!)
        Me.lblPasientnr.Text = "Patient No:"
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
        Me.C1.Size = New System.Drawing.SizeF(2.8125!, 0.1875!)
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
        'Dato
        '
        Me.Dato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Dato.HyperLink = Nothing
        Me.Dato.Location = CType(resources.GetObject("Dato.Location"), System.Drawing.PointF)
        Me.Dato.Name = "Dato"
        Me.Dato.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.Dato.Text = Nothing
        '
        'Fdato
        '
        Me.Fdato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fdato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Fdato.HyperLink = Nothing
        Me.Fdato.Location = CType(resources.GetObject("Fdato.Location"), System.Drawing.PointF)
        Me.Fdato.Name = "Fdato"
        Me.Fdato.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.Fdato.Text = Nothing
        '
        'Pasientnr
        '
        Me.Pasientnr.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pasientnr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Pasientnr.HyperLink = Nothing
        Me.Pasientnr.Location = CType(resources.GetObject("Pasientnr.Location"), System.Drawing.PointF)
        Me.Pasientnr.Name = "Pasientnr"
        Me.Pasientnr.Size = New System.Drawing.SizeF(0.7875!, 0.1972222!)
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
        'lblRP
        '
        Me.lblRP.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblRP.HyperLink = Nothing
        Me.lblRP.Location = CType(resources.GetObject("lblRP.Location"), System.Drawing.PointF)
        Me.lblRP.Name = "lblRP"
        Me.lblRP.Size = New System.Drawing.SizeF(0.5!, 0.25!)
        Me.lblRP.Text = "RP"
        '
        'lblDssn
        '
        Me.lblDssn.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDssn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDssn.HyperLink = Nothing
        Me.lblDssn.Location = CType(resources.GetObject("lblDssn.Location"), System.Drawing.PointF)
        Me.lblDssn.Name = "lblDssn"
        Me.lblDssn.Size = New System.Drawing.SizeF(0.5!, 0.25!)
        Me.lblDssn.Text = "Dssn"
        '
        'txtWkr
        '
        Me.txtWkr.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtWkr.DistinctField = Nothing
        Me.txtWkr.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWkr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtWkr.Location = CType(resources.GetObject("txtWkr.Location"), System.Drawing.PointF)
        Me.txtWkr.Name = "txtWkr"
        Me.txtWkr.OutputFormat = Nothing
        Me.txtWkr.Size = New System.Drawing.SizeF(2.411806!, 0.1965278!)
        Me.txtWkr.Text = Nothing
        '
        'txtReseptLinje1
        '
        Me.txtReseptLinje1.DistinctField = Nothing
        Me.txtReseptLinje1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReseptLinje1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtReseptLinje1.Location = CType(resources.GetObject("txtReseptLinje1.Location"), System.Drawing.PointF)
        Me.txtReseptLinje1.Name = "txtReseptLinje1"
        Me.txtReseptLinje1.OutputFormat = Nothing
        Me.txtReseptLinje1.Size = New System.Drawing.SizeF(4.125!, 0.1875!)
        Me.txtReseptLinje1.Text = Nothing
        '
        'txtReseptLinje2
        '
        Me.txtReseptLinje2.DistinctField = Nothing
        Me.txtReseptLinje2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReseptLinje2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtReseptLinje2.Location = CType(resources.GetObject("txtReseptLinje2.Location"), System.Drawing.PointF)
        Me.txtReseptLinje2.Name = "txtReseptLinje2"
        Me.txtReseptLinje2.OutputFormat = Nothing
        Me.txtReseptLinje2.Size = New System.Drawing.SizeF(4.125!, 0.1875!)
        Me.txtReseptLinje2.Text = Nothing
        '
        'txtReseptLinje3
        '
        Me.txtReseptLinje3.DistinctField = Nothing
        Me.txtReseptLinje3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReseptLinje3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtReseptLinje3.Location = CType(resources.GetObject("txtReseptLinje3.Location"), System.Drawing.PointF)
        Me.txtReseptLinje3.Name = "txtReseptLinje3"
        Me.txtReseptLinje3.OutputFormat = Nothing
        Me.txtReseptLinje3.Size = New System.Drawing.SizeF(4.125!, 0.1875!)
        Me.txtReseptLinje3.Text = Nothing
        '
        'txtReseptLinje4
        '
        Me.txtReseptLinje4.DistinctField = Nothing
        Me.txtReseptLinje4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReseptLinje4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtReseptLinje4.Location = CType(resources.GetObject("txtReseptLinje4.Location"), System.Drawing.PointF)
        Me.txtReseptLinje4.Name = "txtReseptLinje4"
        Me.txtReseptLinje4.OutputFormat = Nothing
        Me.txtReseptLinje4.Size = New System.Drawing.SizeF(4.125!, 0.1875!)
        Me.txtReseptLinje4.Text = Nothing
        '
        'txtReseptLinje5
        '
        Me.txtReseptLinje5.DistinctField = Nothing
        Me.txtReseptLinje5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReseptLinje5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtReseptLinje5.Location = CType(resources.GetObject("txtReseptLinje5.Location"), System.Drawing.PointF)
        Me.txtReseptLinje5.Name = "txtReseptLinje5"
        Me.txtReseptLinje5.OutputFormat = Nothing
        Me.txtReseptLinje5.Size = New System.Drawing.SizeF(4.125!, 0.1875!)
        Me.txtReseptLinje5.Text = Nothing
        '
        'txtReseptT
        '
        Me.txtReseptT.DistinctField = Nothing
        Me.txtReseptT.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReseptT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtReseptT.Location = CType(resources.GetObject("txtReseptT.Location"), System.Drawing.PointF)
        Me.txtReseptT.Name = "txtReseptT"
        Me.txtReseptT.OutputFormat = Nothing
        Me.txtReseptT.Size = New System.Drawing.SizeF(4.125!, 0.1875!)
        Me.txtReseptT.Text = Nothing
        '
        'txtBr
        '
        Me.txtBr.DistinctField = Nothing
        Me.txtBr.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtBr.Location = CType(resources.GetObject("txtBr.Location"), System.Drawing.PointF)
        Me.txtBr.Name = "txtBr"
        Me.txtBr.OutputFormat = Nothing
        Me.txtBr.Size = New System.Drawing.SizeF(0.25!, 0.25!)
        Me.txtBr.Text = "#"
        '
        'P1
        '
        Me.P1.DistinctField = Nothing
        Me.P1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.P1.Location = CType(resources.GetObject("P1.Location"), System.Drawing.PointF)
        Me.P1.Name = "P1"
        Me.P1.OutputFormat = Nothing
        Me.P1.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.P1.Text = Nothing
        '
        'P2
        '
        Me.P2.DistinctField = Nothing
        Me.P2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.P2.Location = CType(resources.GetObject("P2.Location"), System.Drawing.PointF)
        Me.P2.Name = "P2"
        Me.P2.OutputFormat = Nothing
        Me.P2.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.P2.Text = Nothing
        '
        'P3
        '
        Me.P3.DistinctField = Nothing
        Me.P3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.P3.Location = CType(resources.GetObject("P3.Location"), System.Drawing.PointF)
        Me.P3.Name = "P3"
        Me.P3.OutputFormat = Nothing
        Me.P3.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.P3.Text = Nothing
        '
        'P4
        '
        Me.P4.DistinctField = Nothing
        Me.P4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.P4.Location = CType(resources.GetObject("P4.Location"), System.Drawing.PointF)
        Me.P4.Name = "P4"
        Me.P4.OutputFormat = Nothing
        Me.P4.Size = New System.Drawing.SizeF(3.9375!, 0.1875!)
        Me.P4.Text = Nothing
        '
        'C7
        '
        Me.C7.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C7.HyperLink = Nothing
        Me.C7.Location = CType(resources.GetObject("C7.Location"), System.Drawing.PointF)
        Me.C7.Name = "C7"
        Me.C7.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
        Me.C7.Text = Nothing
        '
        'rptKWTPrescription
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fdato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pasientnr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDssn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWkr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptLinje5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReseptT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    ''' <summary>
    ''' Empty, so the header prints exactly what the caller set.
    ''' </summary>
    Public Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format

	End Sub

End Class
