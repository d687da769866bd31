''' <summary>
''' ActiveReports layout on an A4 page (8.27 × 11.69 in) with a 6.833 in print width. The ruled
''' lines end near 6.81 in, so new controls must stay inside that width. Sections print in the order
''' they are added at the end of InitializeComponent.
''' </summary>
Public Class rptTimebokRpt
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Builds the whole layout in one pass: controls, seven sections and A4 page settings. No
    ''' control is given a DataField here.
    ''' </summary>
    Public Sub New()
        ' The base report must exist before InitializeComponent adds sections to it.
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Each control's position is read from the resource file under "&lt;name&gt;.Location", so
    ''' renaming a control means renaming that key too.
    ''' </summary>
    Private Detail As DataDynamics.ActiveReports.Detail
    ''' <summary>
    ''' The five Detail boxes make one row per record, 0.1458 in high. All start with Text Nothing,
    ''' and KeepTogether stops a row from splitting across pages.
    ''' </summary>
    Private txtDato As DataDynamics.ActiveReports.TextBox
    Private txtKlient As DataDynamics.ActiveReports.TextBox
    Private txtWorker As DataDynamics.ActiveReports.TextBox
    Private txtTime As DataDynamics.ActiveReports.TextBox
    Private txtKl As DataDynamics.ActiveReports.TextBox
    Private ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private lblHeader As DataDynamics.ActiveReports.Label
    Private lblTilDato As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Logo starts with no image. SizeMode Zoom scales any image assigned later to fit its 0.75 ×
    ''' 0.9375 in box without distorting it.
    ''' </summary>
    Private Logo As DataDynamics.ActiveReports.Picture
    Private C1 As DataDynamics.ActiveReports.Label
    Private C2 As DataDynamics.ActiveReports.Label
    Private C3 As DataDynamics.ActiveReports.Label
    Private C4 As DataDynamics.ActiveReports.Label
    Private C5 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' txtTilDato and txtFradato are Labels, not TextBoxes, despite the prefix, and they start
    ''' empty next to their captions lblTilDato and lblfradato.
    ''' </summary>
    Private txtTilDato As DataDynamics.ActiveReports.Label
    Private C6 As DataDynamics.ActiveReports.Label
    Private lblfradato As DataDynamics.ActiveReports.Label
    Private txtFradato As DataDynamics.ActiveReports.Label
    Private C7 As DataDynamics.ActiveReports.Label
    Private txtProviders As DataDynamics.ActiveReports.TextBox
    Private ReportFooter As DataDynamics.ActiveReports.ReportFooter
    ''' <summary>
    ''' PageHeader captions repeat on every page and match the widths of the Detail boxes; for
    ''' example, lblKlient and txtKlient are both 2.5 in, so resize them in pairs.
    ''' </summary>
    Private PageHeader As DataDynamics.ActiveReports.PageHeader
    Private lblDato As DataDynamics.ActiveReports.Label
    Private lblKlient As DataDynamics.ActiveReports.Label
    Private lblTime As DataDynamics.ActiveReports.Label
    Private lblWorker As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private lblKl As DataDynamics.ActiveReports.Label
    Private PageFooter As DataDynamics.ActiveReports.PageFooter
    ''' <summary>
    ''' txtSide is right-aligned and 6.75 in wide, nearly the full print width. Line2 sits 0.0208 in
    ''' below the top of the footer.
    ''' </summary>
    Private txtSide As DataDynamics.ActiveReports.TextBox
    Private Line2 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' GroupHeader1 has zero height and no controls. It exists only so GroupFooter1, which holds
    ''' the totals, has a group to close.
    ''' </summary>
    Private GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    ''' <summary>
    ''' GroupFooter1 is 0.948 in high and keeps together, so the totals and the rules Line3 (y
    ''' 0.042) and Line4 (y 0.896) print on one page.
    ''' </summary>
    Private GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private Line3 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Label1 to Label4 are 3.86 in wide captions, each the same 0.177 in height as the 0.75 in
    ''' total boxes.
    ''' </summary>
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Line4 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' These four totals are set to "0" here, so "0" shows unless they are filled in elsewhere.
    ''' </summary>
    Private txtAntB As DataDynamics.ActiveReports.TextBox
    Private txtAntBB As DataDynamics.ActiveReports.TextBox
    Private txtAntP As DataDynamics.ActiveReports.TextBox
    Private txtAntPB As DataDynamics.ActiveReports.TextBox

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptTimebokRpt))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblTilDato = New DataDynamics.ActiveReports.Label
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.C1 = New DataDynamics.ActiveReports.Label
        Me.C2 = New DataDynamics.ActiveReports.Label
        Me.C3 = New DataDynamics.ActiveReports.Label
        Me.C4 = New DataDynamics.ActiveReports.Label
        Me.C5 = New DataDynamics.ActiveReports.Label
        Me.txtTilDato = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.lblfradato = New DataDynamics.ActiveReports.Label
        Me.txtFradato = New DataDynamics.ActiveReports.Label
        Me.C7 = New DataDynamics.ActiveReports.Label
        Me.txtProviders = New DataDynamics.ActiveReports.TextBox
        Me.lblDato = New DataDynamics.ActiveReports.Label
        Me.lblKlient = New DataDynamics.ActiveReports.Label
        Me.lblTime = New DataDynamics.ActiveReports.Label
        Me.lblWorker = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.lblKl = New DataDynamics.ActiveReports.Label
        Me.txtDato = New DataDynamics.ActiveReports.TextBox
        Me.txtKlient = New DataDynamics.ActiveReports.TextBox
        Me.txtWorker = New DataDynamics.ActiveReports.TextBox
        Me.txtTime = New DataDynamics.ActiveReports.TextBox
        Me.txtKl = New DataDynamics.ActiveReports.TextBox
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.txtAntB = New DataDynamics.ActiveReports.TextBox
        Me.txtAntBB = New DataDynamics.ActiveReports.TextBox
        Me.txtAntP = New DataDynamics.ActiveReports.TextBox
        Me.txtAntPB = New DataDynamics.ActiveReports.TextBox
        Me.txtSide = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTilDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTilDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblfradato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFradato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKlient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorker, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKlient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWorker, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntBB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAntPB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSide, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtDato, Me.txtKlient, Me.txtWorker, Me.txtTime, Me.txtKl})
        Me.Detail.Height = 0.1458333!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblTilDato, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.txtTilDato, Me.C6, Me.lblfradato, Me.txtFradato, Me.C7, Me.txtProviders})
        Me.ReportHeader.Height = 1.40625!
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
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblDato, Me.lblKlient, Me.lblTime, Me.lblWorker, Me.Line1, Me.lblKl})
        Me.PageHeader.Height = 0.28125!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtSide, Me.Line2})
        Me.PageFooter.Height = 0.2916667!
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
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line3, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Line4, Me.txtAntB, Me.txtAntBB, Me.txtAntP, Me.txtAntPB})
        Me.GroupFooter1.Height = 0.9479167!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblHeader
        '
        Me.lblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.SizeF(2.6875!, 0.25!)
        Me.lblHeader.Text = "Timebokrapport"
        '
        'lblTilDato
        '
        Me.lblTilDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTilDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTilDato.HyperLink = Nothing
        Me.lblTilDato.Location = CType(resources.GetObject("lblTilDato.Location"), System.Drawing.PointF)
        Me.lblTilDato.Name = "lblTilDato"
        Me.lblTilDato.Size = New System.Drawing.SizeF(0.9375!, 0.1875!)
        Me.lblTilDato.Text = "TilDato:"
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
        Me.C1.Size = New System.Drawing.SizeF(2.625!, 0.1875!)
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
        'txtTilDato
        '
        Me.txtTilDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTilDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTilDato.HyperLink = Nothing
        Me.txtTilDato.Location = CType(resources.GetObject("txtTilDato.Location"), System.Drawing.PointF)
        Me.txtTilDato.Name = "txtTilDato"
        Me.txtTilDato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.txtTilDato.Text = Nothing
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
        'lblfradato
        '
        Me.lblfradato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfradato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblfradato.HyperLink = Nothing
        Me.lblfradato.Location = CType(resources.GetObject("lblfradato.Location"), System.Drawing.PointF)
        Me.lblfradato.Name = "lblfradato"
        Me.lblfradato.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.lblfradato.Text = "Fradato:"
        '
        'txtFradato
        '
        Me.txtFradato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFradato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtFradato.HyperLink = Nothing
        Me.txtFradato.Location = CType(resources.GetObject("txtFradato.Location"), System.Drawing.PointF)
        Me.txtFradato.Name = "txtFradato"
        Me.txtFradato.Size = New System.Drawing.SizeF(0.8125!, 0.1875!)
        Me.txtFradato.Text = Nothing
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
        'txtProviders
        '
        Me.txtProviders.DistinctField = Nothing
        Me.txtProviders.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtProviders.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtProviders.Location = CType(resources.GetObject("txtProviders.Location"), System.Drawing.PointF)
        Me.txtProviders.Name = "txtProviders"
        Me.txtProviders.OutputFormat = Nothing
        Me.txtProviders.Size = New System.Drawing.SizeF(1.770833!, 0.5520833!)
        Me.txtProviders.Text = Nothing
        '
        'lblDato
        '
        Me.lblDato.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDato.HyperLink = Nothing
        Me.lblDato.Location = CType(resources.GetObject("lblDato.Location"), System.Drawing.PointF)
        Me.lblDato.Name = "lblDato"
        Me.lblDato.Size = New System.Drawing.SizeF(0.5625!, 0.125!)
        Me.lblDato.Text = "Dato"
        '
        'lblKlient
        '
        Me.lblKlient.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKlient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblKlient.HyperLink = Nothing
        Me.lblKlient.Location = CType(resources.GetObject("lblKlient.Location"), System.Drawing.PointF)
        Me.lblKlient.Name = "lblKlient"
        Me.lblKlient.Size = New System.Drawing.SizeF(2.5!, 0.125!)
        Me.lblKlient.Text = "Klient"
        '
        'lblTime
        '
        Me.lblTime.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblTime.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblTime.HyperLink = Nothing
        Me.lblTime.Location = CType(resources.GetObject("lblTime.Location"), System.Drawing.PointF)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.SizeF(0.5625!, 0.125!)
        Me.lblTime.Text = "Tid (min)"
        '
        'lblWorker
        '
        Me.lblWorker.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorker.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWorker.HyperLink = Nothing
        Me.lblWorker.Location = CType(resources.GetObject("lblWorker.Location"), System.Drawing.PointF)
        Me.lblWorker.Name = "lblWorker"
        Me.lblWorker.Size = New System.Drawing.SizeF(1.96875!, 0.1472222!)
        Me.lblWorker.Text = "Behandlare"
        '
        'Line1
        '
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.0625!
        Me.Line1.X2 = 6.8125!
        Me.Line1.Y1 = 0.25!
        Me.Line1.Y2 = 0.25!
        '
        'lblKl
        '
        Me.lblKl.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblKl.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblKl.HyperLink = Nothing
        Me.lblKl.Location = CType(resources.GetObject("lblKl.Location"), System.Drawing.PointF)
        Me.lblKl.Name = "lblKl"
        Me.lblKl.Size = New System.Drawing.SizeF(0.6875!, 0.125!)
        Me.lblKl.Text = "Klokkeslett"
        '
        'txtDato
        '
        Me.txtDato.DistinctField = Nothing
        Me.txtDato.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtDato.Location = CType(resources.GetObject("txtDato.Location"), System.Drawing.PointF)
        Me.txtDato.Name = "txtDato"
        Me.txtDato.OutputFormat = Nothing
        Me.txtDato.Size = New System.Drawing.SizeF(0.625!, 0.125!)
        Me.txtDato.Text = Nothing
        '
        'txtKlient
        '
        Me.txtKlient.DistinctField = Nothing
        Me.txtKlient.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtKlient.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKlient.Location = CType(resources.GetObject("txtKlient.Location"), System.Drawing.PointF)
        Me.txtKlient.Name = "txtKlient"
        Me.txtKlient.OutputFormat = Nothing
        Me.txtKlient.Size = New System.Drawing.SizeF(2.5!, 0.125!)
        Me.txtKlient.Text = Nothing
        '
        'txtWorker
        '
        Me.txtWorker.DistinctField = Nothing
        Me.txtWorker.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtWorker.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtWorker.Location = CType(resources.GetObject("txtWorker.Location"), System.Drawing.PointF)
        Me.txtWorker.Name = "txtWorker"
        Me.txtWorker.OutputFormat = Nothing
        Me.txtWorker.Size = New System.Drawing.SizeF(1.96875!, 0.1479167!)
        Me.txtWorker.Text = Nothing
        '
        'txtTime
        '
        Me.txtTime.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtTime.DistinctField = Nothing
        Me.txtTime.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTime.Location = CType(resources.GetObject("txtTime.Location"), System.Drawing.PointF)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.OutputFormat = Nothing
        Me.txtTime.Size = New System.Drawing.SizeF(0.5625!, 0.125!)
        Me.txtTime.Text = Nothing
        '
        'txtKl
        '
        Me.txtKl.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtKl.DistinctField = Nothing
        Me.txtKl.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtKl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtKl.Location = CType(resources.GetObject("txtKl.Location"), System.Drawing.PointF)
        Me.txtKl.Name = "txtKl"
        Me.txtKl.OutputFormat = Nothing
        Me.txtKl.Size = New System.Drawing.SizeF(0.6458333!, 0.125!)
        Me.txtKl.Text = Nothing
        '
        'Line3
        '
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.03125!
        Me.Line3.X2 = 6.802083!
        Me.Line3.Y1 = 0.04166667!
        Me.Line3.Y2 = 0.04166667!
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(3.864583!, 0.1770833!)
        Me.Label1.Text = "Totalt antall besøk:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(3.864583!, 0.1770833!)
        Me.Label2.Text = "Totalt antall besøk med behandling:"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(3.864583!, 0.1770833!)
        Me.Label3.Text = "Totalt antall pasienter:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(3.864583!, 0.1770833!)
        Me.Label4.Text = "Totalt antall pasienter med behandling:"
        '
        'Line4
        '
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0.05208333!
        Me.Line4.X2 = 6.791667!
        Me.Line4.Y1 = 0.8958333!
        Me.Line4.Y2 = 0.8958333!
        '
        'txtAntB
        '
        Me.txtAntB.DistinctField = Nothing
        Me.txtAntB.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAntB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAntB.Location = CType(resources.GetObject("txtAntB.Location"), System.Drawing.PointF)
        Me.txtAntB.Name = "txtAntB"
        Me.txtAntB.OutputFormat = Nothing
        Me.txtAntB.Size = New System.Drawing.SizeF(0.75!, 0.1770833!)
        Me.txtAntB.Text = "0"
        '
        'txtAntBB
        '
        Me.txtAntBB.DistinctField = Nothing
        Me.txtAntBB.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAntBB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAntBB.Location = CType(resources.GetObject("txtAntBB.Location"), System.Drawing.PointF)
        Me.txtAntBB.Name = "txtAntBB"
        Me.txtAntBB.OutputFormat = Nothing
        Me.txtAntBB.Size = New System.Drawing.SizeF(0.75!, 0.1770833!)
        Me.txtAntBB.Text = "0"
        '
        'txtAntP
        '
        Me.txtAntP.DistinctField = Nothing
        Me.txtAntP.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAntP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAntP.Location = CType(resources.GetObject("txtAntP.Location"), System.Drawing.PointF)
        Me.txtAntP.Name = "txtAntP"
        Me.txtAntP.OutputFormat = Nothing
        Me.txtAntP.Size = New System.Drawing.SizeF(0.75!, 0.1770833!)
        Me.txtAntP.Text = "0"
        '
        'txtAntPB
        '
        Me.txtAntPB.DistinctField = Nothing
        Me.txtAntPB.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAntPB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAntPB.Location = CType(resources.GetObject("txtAntPB.Location"), System.Drawing.PointF)
        Me.txtAntPB.Name = "txtAntPB"
        Me.txtAntPB.OutputFormat = Nothing
        Me.txtAntPB.Size = New System.Drawing.SizeF(0.75!, 0.1770833!)
        Me.txtAntPB.Text = "0"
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
        Me.txtSide.Size = New System.Drawing.SizeF(6.75!, 0.125!)
        Me.txtSide.Text = Nothing
        '
        'Line2
        '
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0625!
        Me.Line2.X2 = 6.8125!
        Me.Line2.Y1 = 0.02083333!
        Me.Line2.Y2 = 0.02083333!
        '
        'rptTimebokRpt
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.833333!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTilDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTilDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblfradato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFradato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKlient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWorker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKlient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWorker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntBB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAntPB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSide, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
