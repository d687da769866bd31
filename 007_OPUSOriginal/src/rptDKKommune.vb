Imports DataDynamics.ActiveReports
Imports ADODB
''' <summary>
''' Report listing the bills linked to invoice lngID for the municipality, with clinic details,
''' totals per dentist and signature fields.
''' </summary>
Friend Class rptDKKommune
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Section fields are created in InitializeComponent and added to Sections in print order:
    ''' report header, page header, group header, detail, group footer, page footer, report footer.
    ''' </summary>
    Public WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
    ''' <summary>
    ''' The detail band is set to two columns, so bills print two to a row in the order the query
    ''' returns them.
    ''' </summary>
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
    Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Public ds As DataDynamics.ActiveReports.DataSources.OleDBDataSource = Nothing
    ''' <summary>
    ''' Holds the clinic block that ReportStart builds from the ReseptID line and six print lines;
    ''' the box cannot grow, so text beyond its 0.9375 inch height is not shown.
    ''' </summary>
    Public txtEmployeee As DataDynamics.ActiveReports.TextBox = Nothing
    Public Shape3 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label8 As DataDynamics.ActiveReports.Label = Nothing
    Public Label10 As DataDynamics.ActiveReports.Label = Nothing
    Public Label11 As DataDynamics.ActiveReports.Label = Nothing
    Public Label12 As DataDynamics.ActiveReports.Label = Nothing
    Public Label16 As DataDynamics.ActiveReports.Label = Nothing
    Public Label17 As DataDynamics.ActiveReports.Label = Nothing
    Public Label18 As DataDynamics.ActiveReports.Label = Nothing
    Public Line19 As DataDynamics.ActiveReports.Line = Nothing
    Public Line20 As DataDynamics.ActiveReports.Line = Nothing
    Public Line21 As DataDynamics.ActiveReports.Line = Nothing
    Public lblDate1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label32 As DataDynamics.ActiveReports.Label = Nothing
    Public Label33 As DataDynamics.ActiveReports.Label = Nothing
    Public PNavn As DataDynamics.ActiveReports.Label = Nothing
    Public PAdr1 As DataDynamics.ActiveReports.Label = Nothing
    Public PAdr2 As DataDynamics.ActiveReports.Label = Nothing
    Public PPost As DataDynamics.ActiveReports.Label = Nothing
    Public PSted As DataDynamics.ActiveReports.Label = Nothing
    Public Label9 As DataDynamics.ActiveReports.Label = Nothing
    Public lblRegnnr1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblPersonnr1 As DataDynamics.ActiveReports.Label = Nothing
    Public lblBelop1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label4 As DataDynamics.ActiveReports.Label = Nothing
    Public Label5 As DataDynamics.ActiveReports.Label = Nothing
    Public Label6 As DataDynamics.ActiveReports.Label = Nothing
    Public Line16 As DataDynamics.ActiveReports.Line = Nothing
    Public lblDate2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblTand1 As DataDynamics.ActiveReports.Label = Nothing
    Public Label31 As DataDynamics.ActiveReports.Label = Nothing
    Public Label34 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' These four detail boxes are refilled for each row in FetchData, except txtBelop1, which is
    ''' bound to the Hon column.
    ''' </summary>
    Public txtRegnnr1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtPersonnr1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtBelop1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public txtTandl As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' The group footer boxes collect one line per dentist in GroupFooter1_Format, with names in
    ''' txtWkr1 and sums in txtWkrHon1.
    ''' </summary>
    Public txtWkr1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Line23 As DataDynamics.ActiveReports.Line = Nothing
    Public txtWkrHon1 As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label35 As DataDynamics.ActiveReports.Label = Nothing
    Public Line15 As DataDynamics.ActiveReports.Line = Nothing
    Public Shape5 As DataDynamics.ActiveReports.Shape = Nothing
    Public Label20 As DataDynamics.ActiveReports.Label = Nothing
    Public Label21 As DataDynamics.ActiveReports.Label = Nothing
    Public Label22 As DataDynamics.ActiveReports.Label = Nothing
    Public Label23 As DataDynamics.ActiveReports.Label = Nothing
    Public Label24 As DataDynamics.ActiveReports.Label = Nothing
    Public Line22 As DataDynamics.ActiveReports.Line = Nothing
    ''' <summary>
    ''' Filled in PageFooter_Format with a slash and the invoice total from the Kode 22000 row.
    ''' </summary>
    Public txtSumBel As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Bound to Hon with a Count grand total, so its summary runs over all detail rows rather than
    ''' per page.
    ''' </summary>
    Public txtCount As DataDynamics.ActiveReports.TextBox = Nothing
    Public Label25 As DataDynamics.ActiveReports.Label = Nothing
    Public txtPage As DataDynamics.ActiveReports.TextBox = Nothing
    Public Field1 As DataDynamics.ActiveReports.TextBox = Nothing

  ''' <summary>
  ''' Invoice ID read by every query here; zero cancels the report in ReportStart.
  ''' </summary>
  Public lngID As Long
  ''' <summary>
  ''' Page header height in twips (inches times 1440), captured on page 1 and used to restore the
  ''' header on later pages.
  ''' </summary>
  Dim lngPageHeaderHeight As Long
  ''' <summary>
  ''' Invoice total taken from the Kode 22000 journal row; it stays 0 when that row is missing.
  ''' </summary>
  Dim dblTotHon As Double
  Dim lngRecordCount As Long
  ''' <summary>
  ''' Callers set lngID after construction and before running the report, because ReportStart reads
  ''' it to build every query.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

  End Sub

    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptDKKommune))
    Me.Detail = New DataDynamics.ActiveReports.Detail()
    Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader()
    Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter()
    Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
    Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
    Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
    Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
    Me.txtEmployeee = New DataDynamics.ActiveReports.TextBox()
    Me.Shape3 = New DataDynamics.ActiveReports.Shape()
    Me.Label8 = New DataDynamics.ActiveReports.Label()
    Me.Label10 = New DataDynamics.ActiveReports.Label()
    Me.Label11 = New DataDynamics.ActiveReports.Label()
    Me.Label12 = New DataDynamics.ActiveReports.Label()
    Me.Label16 = New DataDynamics.ActiveReports.Label()
    Me.Label17 = New DataDynamics.ActiveReports.Label()
    Me.Label18 = New DataDynamics.ActiveReports.Label()
    Me.Line19 = New DataDynamics.ActiveReports.Line()
    Me.Line20 = New DataDynamics.ActiveReports.Line()
    Me.Line21 = New DataDynamics.ActiveReports.Line()
    Me.lblDate1 = New DataDynamics.ActiveReports.Label()
    Me.Label32 = New DataDynamics.ActiveReports.Label()
    Me.Label33 = New DataDynamics.ActiveReports.Label()
    Me.PNavn = New DataDynamics.ActiveReports.Label()
    Me.PAdr1 = New DataDynamics.ActiveReports.Label()
    Me.PAdr2 = New DataDynamics.ActiveReports.Label()
    Me.PPost = New DataDynamics.ActiveReports.Label()
    Me.PSted = New DataDynamics.ActiveReports.Label()
    Me.Label9 = New DataDynamics.ActiveReports.Label()
    Me.lblRegnnr1 = New DataDynamics.ActiveReports.Label()
    Me.lblPersonnr1 = New DataDynamics.ActiveReports.Label()
    Me.lblBelop1 = New DataDynamics.ActiveReports.Label()
    Me.Label4 = New DataDynamics.ActiveReports.Label()
    Me.Label5 = New DataDynamics.ActiveReports.Label()
    Me.Label6 = New DataDynamics.ActiveReports.Label()
    Me.Line16 = New DataDynamics.ActiveReports.Line()
    Me.lblDate2 = New DataDynamics.ActiveReports.Label()
    Me.lblTand1 = New DataDynamics.ActiveReports.Label()
    Me.Label31 = New DataDynamics.ActiveReports.Label()
    Me.Label34 = New DataDynamics.ActiveReports.Label()
    Me.txtRegnnr1 = New DataDynamics.ActiveReports.TextBox()
    Me.txtPersonnr1 = New DataDynamics.ActiveReports.TextBox()
    Me.txtBelop1 = New DataDynamics.ActiveReports.TextBox()
    Me.txtTandl = New DataDynamics.ActiveReports.TextBox()
    Me.txtWkr1 = New DataDynamics.ActiveReports.TextBox()
    Me.Line23 = New DataDynamics.ActiveReports.Line()
    Me.txtWkrHon1 = New DataDynamics.ActiveReports.TextBox()
    Me.Label35 = New DataDynamics.ActiveReports.Label()
    Me.Line15 = New DataDynamics.ActiveReports.Line()
    Me.Shape5 = New DataDynamics.ActiveReports.Shape()
    Me.Label20 = New DataDynamics.ActiveReports.Label()
    Me.Label21 = New DataDynamics.ActiveReports.Label()
    Me.Label22 = New DataDynamics.ActiveReports.Label()
    Me.Label23 = New DataDynamics.ActiveReports.Label()
    Me.Label24 = New DataDynamics.ActiveReports.Label()
    Me.Line22 = New DataDynamics.ActiveReports.Line()
    Me.txtSumBel = New DataDynamics.ActiveReports.TextBox()
    Me.txtCount = New DataDynamics.ActiveReports.TextBox()
    Me.Label25 = New DataDynamics.ActiveReports.Label()
    Me.txtPage = New DataDynamics.ActiveReports.TextBox()
    Me.Field1 = New DataDynamics.ActiveReports.TextBox()
    CType(Me.txtEmployeee, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblDate1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PNavn, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PPost, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PSted, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblRegnnr1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblPersonnr1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblBelop1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblDate2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblTand1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtRegnnr1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPersonnr1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtBelop1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtTandl, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtWkr1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtWkrHon1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtSumBel, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCount, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtPage, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Field1, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Detail
    '
    Me.Detail.ColumnCount = 2
    Me.Detail.ColumnSpacing = 0.1034722!
    Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtRegnnr1, Me.txtPersonnr1, Me.txtBelop1, Me.txtTandl})
    Me.Detail.Height = 0.1875!
    Me.Detail.Name = "Detail"
    '
    'ReportHeader
    '
    Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtEmployeee, Me.Shape3, Me.Label8, Me.Label10, Me.Label11, Me.Label12, Me.Label16, Me.Label17, Me.Label18, Me.Line19, Me.Line20, Me.Line21, Me.lblDate1, Me.Label32, Me.Label33, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Label9})
    Me.ReportHeader.Height = 1.65625!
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
    Me.PageHeader.CanGrow = False
    Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblRegnnr1, Me.lblPersonnr1, Me.lblBelop1, Me.Label4, Me.Label5, Me.Label6, Me.Line16, Me.lblDate2, Me.lblTand1, Me.Label31, Me.Label34})
    Me.PageHeader.Height = 0.5201389!
    Me.PageHeader.Name = "PageHeader"
    '
    'PageFooter
    '
    Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line15, Me.Shape5, Me.Label20, Me.Label21, Me.Label22, Me.Label23, Me.Label24, Me.Line22, Me.txtSumBel, Me.txtCount, Me.Label25, Me.txtPage, Me.Field1})
    Me.PageFooter.Height = 0.8951389!
    Me.PageFooter.Name = "PageFooter"
    '
    'GroupHeader1
    '
    Me.GroupHeader1.Height = 0!
    Me.GroupHeader1.KeepTogether = True
    Me.GroupHeader1.Name = "GroupHeader1"
    '
    'GroupFooter1
    '
    Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtWkr1, Me.Line23, Me.txtWkrHon1, Me.Label35})
    Me.GroupFooter1.Height = 0.5!
    Me.GroupFooter1.KeepTogether = True
    Me.GroupFooter1.Name = "GroupFooter1"
    '
    'txtEmployeee
    '
    Me.txtEmployeee.CanGrow = False
    Me.txtEmployeee.DistinctField = Nothing
    Me.txtEmployeee.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtEmployeee.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtEmployeee.Location = CType(resources.GetObject("txtEmployeee.Location"), System.Drawing.PointF)
    Me.txtEmployeee.Name = "txtEmployeee"
    Me.txtEmployeee.OutputFormat = Nothing
    Me.txtEmployeee.Size = New System.Drawing.SizeF(3.84375!, 0.9375!)
    Me.txtEmployeee.Text = Nothing
    '
    'Shape3
    '
    Me.Shape3.Location = CType(resources.GetObject("Shape3.Location"), System.Drawing.PointF)
    Me.Shape3.Name = "Shape3"
    Me.Shape3.Size = New System.Drawing.SizeF(6.5!, 1.125!)
    '
    'Label8
    '
    Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label8.HyperLink = Nothing
    Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.SizeF(3.051389!, 0.1965278!)
    Me.Label8.Text = "Behandlarens ydernr, navn og adresse"
    '
    'Label10
    '
    Me.Label10.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label10.HyperLink = Nothing
    Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.PointF)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.SizeF(0.5902778!, 0.1965278!)
    Me.Label10.Text = "Regnnr."
    '
    'Label11
    '
    Me.Label11.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label11.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label11.HyperLink = Nothing
    Me.Label11.Location = CType(resources.GetObject("Label11.Location"), System.Drawing.PointF)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
    Me.Label11.Text = "Personnr."
    '
    'Label12
    '
    Me.Label12.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label12.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label12.HyperLink = Nothing
    Me.Label12.Location = CType(resources.GetObject("Label12.Location"), System.Drawing.PointF)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
    Me.Label12.Text = "Beløb"
    '
    'Label16
    '
    Me.Label16.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label16.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label16.HyperLink = Nothing
    Me.Label16.Location = CType(resources.GetObject("Label16.Location"), System.Drawing.PointF)
    Me.Label16.Name = "Label16"
    Me.Label16.Size = New System.Drawing.SizeF(0.59375!, 0.1979167!)
    Me.Label16.Text = "Regnnr."
    '
    'Label17
    '
    Me.Label17.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label17.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label17.HyperLink = Nothing
    Me.Label17.Location = CType(resources.GetObject("Label17.Location"), System.Drawing.PointF)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.SizeF(0.78125!, 0.1979167!)
    Me.Label17.Text = "Personnr."
    '
    'Label18
    '
    Me.Label18.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label18.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label18.HyperLink = Nothing
    Me.Label18.Location = CType(resources.GetObject("Label18.Location"), System.Drawing.PointF)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.SizeF(0.6979167!, 0.1979167!)
    Me.Label18.Text = "Beløb"
    '
    'Line19
    '
    Me.Line19.LineWeight = 1.0!
    Me.Line19.Name = "Line19"
    Me.Line19.X1 = 0.02083333!
    Me.Line19.X2 = 6.516667!
    Me.Line19.Y1 = 1.616667!
    Me.Line19.Y2 = 1.616667!
    '
    'Line20
    '
    Me.Line20.LineWeight = 1.0!
    Me.Line20.Name = "Line20"
    Me.Line20.X1 = 0.0!
    Me.Line20.X2 = 6.495833!
    Me.Line20.Y1 = 0.4388889!
    Me.Line20.Y2 = 0.4388889!
    '
    'Line21
    '
    Me.Line21.LineWeight = 1.0!
    Me.Line21.Name = "Line21"
    Me.Line21.X1 = 3.75!
    Me.Line21.X2 = 3.75!
    Me.Line21.Y1 = 0.4479167!
    Me.Line21.Y2 = 1.364583!
    '
    'lblDate1
    '
    Me.lblDate1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.lblDate1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDate1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.lblDate1.HyperLink = Nothing
    Me.lblDate1.Location = CType(resources.GetObject("lblDate1.Location"), System.Drawing.PointF)
    Me.lblDate1.Name = "lblDate1"
    Me.lblDate1.Size = New System.Drawing.SizeF(2.854167!, 0.1979167!)
    Me.lblDate1.Text = Nothing
    '
    'Label32
    '
    Me.Label32.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label32.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label32.HyperLink = Nothing
    Me.Label32.Location = CType(resources.GetObject("Label32.Location"), System.Drawing.PointF)
    Me.Label32.Name = "Label32"
    Me.Label32.Size = New System.Drawing.SizeF(0.6875!, 0.1979167!)
    Me.Label32.Text = "Tandl"
    '
    'Label33
    '
    Me.Label33.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label33.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label33.HyperLink = Nothing
    Me.Label33.Location = CType(resources.GetObject("Label33.Location"), System.Drawing.PointF)
    Me.Label33.Name = "Label33"
    Me.Label33.Size = New System.Drawing.SizeF(0.6875!, 0.1979167!)
    Me.Label33.Text = "Tandl"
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
    'Label9
    '
    Me.Label9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label9.HyperLink = Nothing
    Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.PointF)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.SizeF(2.755556!, 0.1965278!)
    Me.Label9.Text = "Opgørelse til kommune"
    '
    'lblRegnnr1
    '
    Me.lblRegnnr1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.lblRegnnr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblRegnnr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.lblRegnnr1.HyperLink = Nothing
    Me.lblRegnnr1.Location = CType(resources.GetObject("lblRegnnr1.Location"), System.Drawing.PointF)
    Me.lblRegnnr1.Name = "lblRegnnr1"
    Me.lblRegnnr1.Size = New System.Drawing.SizeF(0.5902778!, 0.1965278!)
    Me.lblRegnnr1.Text = "Regnnr."
    '
    'lblPersonnr1
    '
    Me.lblPersonnr1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.lblPersonnr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPersonnr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.lblPersonnr1.HyperLink = Nothing
    Me.lblPersonnr1.Location = CType(resources.GetObject("lblPersonnr1.Location"), System.Drawing.PointF)
    Me.lblPersonnr1.Name = "lblPersonnr1"
    Me.lblPersonnr1.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
    Me.lblPersonnr1.Text = "Personnr."
    '
    'lblBelop1
    '
    Me.lblBelop1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.lblBelop1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblBelop1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.lblBelop1.HyperLink = Nothing
    Me.lblBelop1.Location = CType(resources.GetObject("lblBelop1.Location"), System.Drawing.PointF)
    Me.lblBelop1.Name = "lblBelop1"
    Me.lblBelop1.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
    Me.lblBelop1.Text = "Beløb"
    '
    'Label4
    '
    Me.Label4.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label4.HyperLink = Nothing
    Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.SizeF(0.59375!, 0.1979167!)
    Me.Label4.Text = "Regnnr."
    '
    'Label5
    '
    Me.Label5.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label5.HyperLink = Nothing
    Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.SizeF(0.78125!, 0.1979167!)
    Me.Label5.Text = "Personnr."
    '
    'Label6
    '
    Me.Label6.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label6.HyperLink = Nothing
    Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.SizeF(0.6979167!, 0.1979167!)
    Me.Label6.Text = "Beløb"
    '
    'Line16
    '
    Me.Line16.LineWeight = 1.0!
    Me.Line16.Name = "Line16"
    Me.Line16.X1 = 0.01041667!
    Me.Line16.X2 = 6.50625!
    Me.Line16.Y1 = 0.4805556!
    Me.Line16.Y2 = 0.4805556!
    '
    'lblDate2
    '
    Me.lblDate2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.lblDate2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDate2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.lblDate2.HyperLink = Nothing
    Me.lblDate2.Location = CType(resources.GetObject("lblDate2.Location"), System.Drawing.PointF)
    Me.lblDate2.Name = "lblDate2"
    Me.lblDate2.Size = New System.Drawing.SizeF(2.854167!, 0.1979167!)
    Me.lblDate2.Text = Nothing
    '
    'lblTand1
    '
    Me.lblTand1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.lblTand1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTand1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.lblTand1.HyperLink = Nothing
    Me.lblTand1.Location = CType(resources.GetObject("lblTand1.Location"), System.Drawing.PointF)
    Me.lblTand1.Name = "lblTand1"
    Me.lblTand1.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
    Me.lblTand1.Text = "Tandl"
    '
    'Label31
    '
    Me.Label31.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Label31.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label31.HyperLink = Nothing
    Me.Label31.Location = CType(resources.GetObject("Label31.Location"), System.Drawing.PointF)
    Me.Label31.Name = "Label31"
    Me.Label31.Size = New System.Drawing.SizeF(0.6875!, 0.1979167!)
    Me.Label31.Text = "Tandl"
    '
    'Label34
    '
    Me.Label34.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label34.HyperLink = Nothing
    Me.Label34.Location = CType(resources.GetObject("Label34.Location"), System.Drawing.PointF)
    Me.Label34.Name = "Label34"
    Me.Label34.Size = New System.Drawing.SizeF(2.755556!, 0.1965278!)
    Me.Label34.Text = "Opgørelse til komune"
    '
    'txtRegnnr1
    '
    Me.txtRegnnr1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.txtRegnnr1.DistinctField = Nothing
    Me.txtRegnnr1.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.txtRegnnr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtRegnnr1.Location = CType(resources.GetObject("txtRegnnr1.Location"), System.Drawing.PointF)
    Me.txtRegnnr1.MultiLine = False
    Me.txtRegnnr1.Name = "txtRegnnr1"
    Me.txtRegnnr1.OutputFormat = Nothing
    Me.txtRegnnr1.Size = New System.Drawing.SizeF(0.5902778!, 0.1965278!)
    Me.txtRegnnr1.Text = Nothing
    '
    'txtPersonnr1
    '
    Me.txtPersonnr1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.txtPersonnr1.DistinctField = Nothing
    Me.txtPersonnr1.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.txtPersonnr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtPersonnr1.Location = CType(resources.GetObject("txtPersonnr1.Location"), System.Drawing.PointF)
    Me.txtPersonnr1.MultiLine = False
    Me.txtPersonnr1.Name = "txtPersonnr1"
    Me.txtPersonnr1.OutputFormat = Nothing
    Me.txtPersonnr1.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
    Me.txtPersonnr1.Text = Nothing
    '
    'txtBelop1
    '
    Me.txtBelop1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.txtBelop1.DataField = "Hon"
    Me.txtBelop1.DistinctField = Nothing
    Me.txtBelop1.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.txtBelop1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtBelop1.Location = CType(resources.GetObject("txtBelop1.Location"), System.Drawing.PointF)
    Me.txtBelop1.MultiLine = False
    Me.txtBelop1.Name = "txtBelop1"
    Me.txtBelop1.OutputFormat = "#,##0.00"
    Me.txtBelop1.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
    Me.txtBelop1.Text = Nothing
    '
    'txtTandl
    '
    Me.txtTandl.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.txtTandl.DistinctField = Nothing
    Me.txtTandl.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.txtTandl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtTandl.Location = CType(resources.GetObject("txtTandl.Location"), System.Drawing.PointF)
    Me.txtTandl.MultiLine = False
    Me.txtTandl.Name = "txtTandl"
    Me.txtTandl.OutputFormat = Nothing
    Me.txtTandl.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
    Me.txtTandl.Text = Nothing
    '
    'txtWkr1
    '
    Me.txtWkr1.DistinctField = Nothing
    Me.txtWkr1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtWkr1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtWkr1.Location = CType(resources.GetObject("txtWkr1.Location"), System.Drawing.PointF)
    Me.txtWkr1.Name = "txtWkr1"
    Me.txtWkr1.OutputFormat = Nothing
    Me.txtWkr1.Size = New System.Drawing.SizeF(2.46875!, 0.15625!)
    Me.txtWkr1.Text = Nothing
    '
    'Line23
    '
    Me.Line23.LineWeight = 1.0!
    Me.Line23.Name = "Line23"
    Me.Line23.X1 = 0.01041667!
    Me.Line23.X2 = 3.177083!
    Me.Line23.Y1 = 0.02083333!
    Me.Line23.Y2 = 0.02083333!
    '
    'txtWkrHon1
    '
    Me.txtWkrHon1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.txtWkrHon1.DistinctField = Nothing
    Me.txtWkrHon1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtWkrHon1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtWkrHon1.Location = CType(resources.GetObject("txtWkrHon1.Location"), System.Drawing.PointF)
    Me.txtWkrHon1.Name = "txtWkrHon1"
    Me.txtWkrHon1.OutputFormat = Nothing
    Me.txtWkrHon1.Size = New System.Drawing.SizeF(0.7291667!, 0.15625!)
    Me.txtWkrHon1.Text = Nothing
    '
    'Label35
    '
    Me.Label35.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label35.HyperLink = Nothing
    Me.Label35.Location = CType(resources.GetObject("Label35.Location"), System.Drawing.PointF)
    Me.Label35.Name = "Label35"
    Me.Label35.Size = New System.Drawing.SizeF(2.755556!, 0.1965278!)
    Me.Label35.Text = "Summation:"
    '
    'Line15
    '
    Me.Line15.LineWeight = 1.0!
    Me.Line15.Name = "Line15"
    Me.Line15.X1 = 0.0!
    Me.Line15.X2 = 6.495833!
    Me.Line15.Y1 = 0.0!
    Me.Line15.Y2 = 0.0!
    '
    'Shape5
    '
    Me.Shape5.Location = CType(resources.GetObject("Shape5.Location"), System.Drawing.PointF)
    Me.Shape5.Name = "Shape5"
    Me.Shape5.Size = New System.Drawing.SizeF(6.495833!, 0.39375!)
    '
    'Label20
    '
    Me.Label20.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label20.HyperLink = Nothing
    Me.Label20.Location = CType(resources.GetObject("Label20.Location"), System.Drawing.PointF)
    Me.Label20.Name = "Label20"
    Me.Label20.Size = New System.Drawing.SizeF(1.677083!, 0.15625!)
    Me.Label20.Text = "Behandlerens underskrift"
    '
    'Label21
    '
    Me.Label21.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label21.HyperLink = Nothing
    Me.Label21.Location = CType(resources.GetObject("Label21.Location"), System.Drawing.PointF)
    Me.Label21.Name = "Label21"
    Me.Label21.Size = New System.Drawing.SizeF(0.8020833!, 0.15625!)
    Me.Label21.Text = "Beløb/Totalt"
    '
    'Label22
    '
    Me.Label22.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label22.HyperLink = Nothing
    Me.Label22.Location = CType(resources.GetObject("Label22.Location"), System.Drawing.PointF)
    Me.Label22.Name = "Label22"
    Me.Label22.Size = New System.Drawing.SizeF(1.416667!, 0.15625!)
    Me.Label22.Text = "Antal regninger"
    '
    'Label23
    '
    Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label23.HyperLink = Nothing
    Me.Label23.Location = CType(resources.GetObject("Label23.Location"), System.Drawing.PointF)
    Me.Label23.Name = "Label23"
    Me.Label23.Size = New System.Drawing.SizeF(0.4895833!, 0.15625!)
    Me.Label23.Text = "Dato"
    '
    'Label24
    '
    Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!)
    Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label24.HyperLink = Nothing
    Me.Label24.Location = CType(resources.GetObject("Label24.Location"), System.Drawing.PointF)
    Me.Label24.Name = "Label24"
    Me.Label24.Size = New System.Drawing.SizeF(0.9166667!, 0.15625!)
    Me.Label24.Text = "Underskrift"
    '
    'Line22
    '
    Me.Line22.LineWeight = 1.0!
    Me.Line22.Name = "Line22"
    Me.Line22.X1 = 1.575!
    Me.Line22.X2 = 1.575!
    Me.Line22.Y1 = 0.4923611!
    Me.Line22.Y2 = 0.8861111!
    '
    'txtSumBel
    '
    Me.txtSumBel.DistinctField = Nothing
    Me.txtSumBel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtSumBel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtSumBel.Location = CType(resources.GetObject("txtSumBel.Location"), System.Drawing.PointF)
    Me.txtSumBel.Name = "txtSumBel"
    Me.txtSumBel.OutputFormat = Nothing
    Me.txtSumBel.Size = New System.Drawing.SizeF(0.8333333!, 0.15625!)
    Me.txtSumBel.Text = Nothing
    '
    'txtCount
    '
    Me.txtCount.DataField = "Hon"
    Me.txtCount.DistinctField = Nothing
    Me.txtCount.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtCount.Location = CType(resources.GetObject("txtCount.Location"), System.Drawing.PointF)
    Me.txtCount.Name = "txtCount"
    Me.txtCount.OutputFormat = Nothing
    Me.txtCount.Size = New System.Drawing.SizeF(0.9375!, 0.15625!)
    Me.txtCount.SummaryFunc = DataDynamics.ActiveReports.SummaryFunc.Count
    Me.txtCount.SummaryType = DataDynamics.ActiveReports.SummaryType.GrandTotal
    Me.txtCount.Text = Nothing
    '
    'Label25
    '
    Me.Label25.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Label25.HyperLink = Nothing
    Me.Label25.Location = CType(resources.GetObject("Label25.Location"), System.Drawing.PointF)
    Me.Label25.Name = "Label25"
    Me.Label25.Size = New System.Drawing.SizeF(0.4166667!, 0.15625!)
    Me.Label25.Text = "Side"
    '
    'txtPage
    '
    Me.txtPage.DistinctField = Nothing
    Me.txtPage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtPage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.txtPage.Location = CType(resources.GetObject("txtPage.Location"), System.Drawing.PointF)
    Me.txtPage.Name = "txtPage"
    Me.txtPage.OutputFormat = Nothing
    Me.txtPage.Size = New System.Drawing.SizeF(0.625!, 0.15625!)
    Me.txtPage.Text = Nothing
    '
    'Field1
    '
    Me.Field1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
    Me.Field1.DataField = "Hon"
    Me.Field1.DistinctField = Nothing
    Me.Field1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Field1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.Field1.Location = CType(resources.GetObject("Field1.Location"), System.Drawing.PointF)
    Me.Field1.Name = "Field1"
    Me.Field1.OutputFormat = Nothing
    Me.Field1.Size = New System.Drawing.SizeF(0.78125!, 0.15625!)
    Me.Field1.SummaryType = DataDynamics.ActiveReports.SummaryType.GrandTotal
    Me.Field1.Text = Nothing
    '
    'rptDKKommune
    '
    Me.DataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource("", "", 30)
    Me.PageSettings.Margins.Bottom = 0.6944444!
    Me.PageSettings.Margins.Left = 0.6944444!
    Me.PageSettings.Margins.Right = 0.6944444!
    Me.PageSettings.Margins.Top = 0.4861111!
    Me.PageSettings.PaperHeight = 11.69!
    Me.PageSettings.PaperWidth = 8.27!
    Me.PrintWidth = 6.520833!
    Me.Sections.Add(Me.ReportHeader)
    Me.Sections.Add(Me.PageHeader)
    Me.Sections.Add(Me.GroupHeader1)
    Me.Sections.Add(Me.Detail)
    Me.Sections.Add(Me.GroupFooter1)
    Me.Sections.Add(Me.PageFooter)
    Me.Sections.Add(Me.ReportFooter)
    CType(Me.txtEmployeee, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblDate1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PNavn, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PAdr1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PAdr2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PPost, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PSted, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblRegnnr1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblPersonnr1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblBelop1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblDate2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblTand1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtRegnnr1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPersonnr1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtBelop1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtTandl, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtWkr1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtWkrHon1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtSumBel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCount, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtPage, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub

  Private Sub rptDKKommune_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
    ' Errors in the lookups below are skipped rather than raised.
    On Error Resume Next
    ' The else branch runs only once the recordset is past its last row.
    If Not Me.DataSource.Recordset.eof Then
      ' The boxes are cleared first so that, with errors skipped, a failed lookup leaves a box
      ' blank instead of showing the previous bill's value.
      txtRegnnr1.Text = ""
      txtPersonnr1.Text = ""
      txtTandl.Text = ""
      ' Bill number is the prefix plus the last 8 digits of the zero-padded number, so prefix F
      ' with number 1234 prints F00001234. Longer numbers lose their leading digits.
      txtRegnnr1.Text = Me.DataSource.Recordset("Prefix") & (Right(("00000000" & Me.DataSource.Recordset("FaktNr")), 8))
      ' The personal number is built by DKCreateCPR from the patient's FDato and Persnr.
      txtPersonnr1.Text = DKCreateCPR(Me.DataSource.Recordset("FDato"), Me.DataSource.Recordset("Persnr"))
      ' The dentist column shows initials looked up from the row's BID.
      txtTandl.Text = FinnInitialer(Me.DataSource.Recordset.Fields("BID").Value)
    Else
      ' At the end of the data the amount box is unbound from the Hon column.
      Me.txtBelop1.DataField = ""
    End If

  End Sub

  ''' <summary>
  ''' Runs before any data is fetched: it builds the bill query, swaps in the data source and fills
  ''' the header fields, so FetchData and the footers depend on what it sets.
  ''' </summary>
  Private Sub rptDKKommune_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
    Dim strTerms As String
    Dim RS1 As Recordset

    ' A Long used as a condition is true for any nonzero ID.
    If Me.lngID Then
      ' The F half takes bills paid through Betaling and the K half takes bills grouped by journal
      ' BetID. Both pick journal lines sharing anbetid with a non-22000 line of this invoice,
      ' other than that line itself. Lines with a null TransHon are left out of the sums.
      strTerms = "(select journal.BID,SUM(TransHon) as HON,FDato ,Persnr,'F' as Prefix,betaling.[no] as FaktNr " & _
                 " from betaling inner join (journal inner join Pasient on journal.PID = pasient.ID) " & _
                 "ON journal.FaktID = Betaling.ID " & _
                 "where not TransHon is NULL AND journal.FaktID in (Select Betaling.ID FROM Betaling right join (Journal as JOS inner join journal as JPas on JOS.anbetid = JPas.anbetid) " & _
                 "on betaling.ID = jPas.faktid " & _
                 "where JOS.Kode <> 22000 And JOS.FaktID = " & CStr(Me.lngID) & " and JOS.id <> JPas.id) Group By Journal.BID,FDato,Persnr,betaling.[no]) " & _
                 "UNION " & _
                 " (select journal.BID,SUM(journal.TransHon) as HON,FDato , Persnr,'K' as Prefix ,journalK.BetID as FaktNr " & _
                 "from journal as journalK inner join (journal inner join Pasient on journal.PID = pasient.ID) " & _
                 "ON journal.BetID = journalK.ID where not journal.TransHon is NULL AND journalK.ID " & _
                 "in (Select JPas.BetID from Journal as JOS inner join journal as JPas on JOS.anbetid = JPas.anbetid " & _
                 "where JOS.Kode <> 22000 And JOS.FaktID = " & CStr(Me.lngID) & "  and JOS.id <> JPas.id) Group By Journal.BID, FDato , Persnr, journalK.BetID) Order by FaktNr"
    Else
      ' Cancelling here stops the run before any data source is assigned or any database query is
      ' made.
      Me.Cancel()
      Exit Sub
    End If
    ' This replaces the designer's OleDB source, so the detail rows come from the query above.
    Dim db1 As New DataDynamics.ActiveReports.DataSources.SqlDBDataSource
    ' The shared AdoCon connection string is reused, so the bill rows and the RS1 lookup read the
    ' same database.
    db1.ConnectionString = AdoCon.ConnectionString
    db1.SQL = strTerms
    Me.DataSource = db1
    RS1 = New Recordset
    ' The lookup uses a client-side cursor and is opened forward-only and read-only, since it
    ' reads at most one row.
    RS1.CursorLocation = CursorLocationEnum.adUseClient
    ' The Kode 22000 row of the invoice supplies the dentist and clinic details (BID, RID) and the
    ' invoice total.
    RS1.Open("Select BID, RID,FaktHon from Journal where KODE = 22000 and faktid = " & Me.lngID, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
    ' With no Kode 22000 row, the clinic block stays empty.
    If Not RS1.EOF Then
      ' IniWorker loads the print lines for this BID and RID pair, and the next statement reads
      ' ReseptID and PrintLine_Renamed 1 to 6 from it, joined with CR LF.
      UpgradeSupport.WkrPrint.IniWorker(RS1.Fields("BID").Value, RS1.Fields("RID").Value)
      Me.txtEmployeee.Text = UpgradeSupport.WkrPrint.ReseptID & Chr(13) & Chr(10) & UpgradeSupport.WkrPrint.PrintLine_Renamed(1) & Chr(13) & Chr(10) & UpgradeSupport.WkrPrint.PrintLine_Renamed(2) _
        & Chr(13) & Chr(10) & UpgradeSupport.WkrPrint.PrintLine_Renamed(3) & Chr(13) & Chr(10) & UpgradeSupport.WkrPrint.PrintLine_Renamed(4) & Chr(13) & Chr(10) & UpgradeSupport.WkrPrint.PrintLine_Renamed(5) _
        & Chr(13) & Chr(10) & UpgradeSupport.WkrPrint.PrintLine_Renamed(6)
      ' The total is formatted with "standard" and then converted back to Double, so the formatted
      ' text must parse under the current culture.
      dblTotHon = Format(DataKonv.IkkeNullTall(RS1.Fields("FaktHon").Value), "standard")
    End If
    ' With the box format cleared, the amount is formatted only once, in Detail_Format.
    Me.txtBelop1.OutputFormat = ""
    ' The lookup recordset is closed here; the detail data comes from db1, not from RS1.
    RS1.Close()
    RS1 = Nothing
    ' Both labels get the same print date: lblDate1 sits in the report header seen on page 1, and
    ' lblDate2 sits in the page header, which is only visible from page 2 on.
    Me.lblDate1.Text = "Udskriftsdato: " & Format(Today(), "Short date")
    Me.lblDate2.Text = "Udskriftsdato: " & Format(Today(), "Short date")
  End Sub

  
  ''' <summary>
  ''' Runs for each detail row after the bound Hon value has been placed in txtBelop1.
  ''' </summary>
  Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format

    ' The displayed text is reformatted with thousands grouping and two decimals.
    Me.txtBelop1.Text = Format(Me.txtBelop1.Text, "#,##0.00")

  End Sub

  ''' <summary>
  ''' Writes one dentist name and one summed amount per line into two boxes. The lines pair up by
  ''' position.
  ''' </summary>
  Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
    ' The query text is rebuilt from lngID each time the footer is formatted.
    Dim SQL As String
    Dim RS As Recordset

    ' Uses the same bill selection as ReportStart but is grouped only by dentist. Change both
    ' queries together.
    SQL = "select BID, SUM(HON) as HON from ((select journal.BID,SUM(TransHon) as HON from journal inner join Pasient on journal.PID = pasient.ID " & _
          "where not TransHon is NULL AND journal.FaktID in (Select Betaling.ID FROM Betaling right join (Journal as JOS inner join journal as JPas on JOS.anbetid = JPas.anbetid) " & _
          "on betaling.ID = jPas.faktid " & _
          "where JOS.Kode <> 22000 And JOS.FaktID = " & CStr(Me.lngID) & " and JOS.id <> JPas.id) Group By Journal.BID) " & _
          "Union All " & _
          "(select journal.BID,SUM(journal.TransHon) as HON from journal inner join Pasient on journal.PID = pasient.ID " & _
          "where not TransHon is NULL AND journal.BetID in (Select JPas.BetID from Journal as JOS inner join journal as JPas on JOS.anbetid = JPas.anbetid " & _
          "where JOS.Kode <> 22000 And JOS.FaktID = " & CStr(Me.lngID) & "  and JOS.id <> JPas.id) Group By Journal.BID)) as T Group By BID"
    ' Unlike RS1, this recordset uses the default cursor location and is opened forward-only and
    ' read-only for a single pass.
    RS = New Recordset
    ' UNION ALL keeps both halves' rows even when a dentist has the same sum in each, and the
    ' outer GROUP BY then adds them: 300 from F bills plus 200 from K bills gives one row with
    ' 500.
    RS.Open(SQL, AdoCon, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
    Do Until RS.EOF
      ' Each pass appends to the current box text with CR LF, so every dentist adds one line to
      ' each box, in the order the grouped query returns them.
      Me.txtWkr1.Text = Me.txtWkr1.Text & MainOpus.FinnBehandlerNavn(RS.Fields("BID").Value, False) & Chr(13) & Chr(10)
      ' Amounts use the standard numeric format, which gives two decimals and thousands grouping
      ' under the current culture.
      Me.txtWkrHon1.Text = Me.txtWkrHon1.Text & Format(RS.Fields("Hon").Value, "standard") & Chr(13) & Chr(10)
      RS.MoveNext()
    Loop
    ' Only the recordset is closed here; the connection stays open for the rest of the report.
    RS.Close()
  End Sub

  ''' <summary>
  ''' Runs once per page, so the page number and the slash fields are written onto every page
  ''' footer.
  ''' </summary>
  Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
    Me.txtCount.Text = "/" & lngRecordCount
    ' Field1 sums Hon over the listed bills. txtSumBel shows the invoice total after a slash, so
    ' the two can be compared.
    Me.txtPage.Text = Me.PageNumber()
    Me.txtSumBel.Text = "/" & dblTotHon
  End Sub

  ''' <summary>
  ''' Page 1 already carries the column titles in the report header, so the page header is collapsed
  ''' there. The height read on page 1 is reused on later pages.
  ''' </summary>
  Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageHeader.Format
    ' On page 1 the height is read before it is set to zero: 0.5201389 inches times 1440 gives 749
    ' twips, and 749 divided by 1440 restores about 0.52 inches on later pages.
    If Me.PageNumber = 1 Then
      lngPageHeaderHeight = Me.PageHeader.Height * 1440
      Me.PageHeader.Height = 0
    Else
      ' This relies on page 1 having been formatted first; otherwise the stored height is still 0
      ' and the header would stay collapsed.
      Me.PageHeader.Height = lngPageHeaderHeight / 1440
    End If

  End Sub

End Class
