Option Strict Off
Option Explicit On

''' <summary>
''' Prints journal rows patient by patient: a header block for each patient, one detail line per
''' journal row whose date falls within StartDato..SlutDato, and a footer with that patient's fee
''' total. Rows are read from journal_rs inside Detail_Format rather than through a bound data
''' source.
''' </summary>
Public Class rptJournalLists
    Inherits DataDynamics.ActiveReports.ActiveReport
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Public C1 As DataDynamics.ActiveReports.TextBox
    Public C2 As DataDynamics.ActiveReports.TextBox
    Public C3 As DataDynamics.ActiveReports.TextBox
    Public C4 As DataDynamics.ActiveReports.TextBox
    Public C5 As DataDynamics.ActiveReports.TextBox
    Public Field22 As DataDynamics.ActiveReports.TextBox
    Public Dato As DataDynamics.ActiveReports.TextBox
    Public Logo As DataDynamics.ActiveReports.Picture
    Public C6 As DataDynamics.ActiveReports.TextBox
    Public C7 As DataDynamics.ActiveReports.TextBox
    Public Label6 As DataDynamics.ActiveReports.Label
    Public Label7 As DataDynamics.ActiveReports.Label
    Public Label8 As DataDynamics.ActiveReports.Label
    Public Label9 As DataDynamics.ActiveReports.Label
    Public Label12 As DataDynamics.ActiveReports.Label
    Public Label13 As DataDynamics.ActiveReports.Label
    Public Label14 As DataDynamics.ActiveReports.Label
    Public Label15 As DataDynamics.ActiveReports.Label
    Public Label16 As DataDynamics.ActiveReports.Label
    Public Label17 As DataDynamics.ActiveReports.Label
    Public Line1 As DataDynamics.ActiveReports.Line
    Public P1 As DataDynamics.ActiveReports.TextBox
    Public P2 As DataDynamics.ActiveReports.TextBox
    Public P3 As DataDynamics.ActiveReports.TextBox
    Public P4 As DataDynamics.ActiveReports.TextBox
    Public Fodt As DataDynamics.ActiveReports.TextBox
    Public PatNo As DataDynamics.ActiveReports.TextBox
    Public Line5 As DataDynamics.ActiveReports.Line
    Public d_hash As DataDynamics.ActiveReports.TextBox
    Public d_ID As DataDynamics.ActiveReports.TextBox
    Public d_Dato As DataDynamics.ActiveReports.TextBox
    Public d_Gruppe As DataDynamics.ActiveReports.TextBox
    Public d_Takst As DataDynamics.ActiveReports.TextBox
    Public d_T As DataDynamics.ActiveReports.TextBox
    Public d_Min As DataDynamics.ActiveReports.TextBox
    Public d_Tekst As DataDynamics.ActiveReports.TextBox
    Public d_Hon As DataDynamics.ActiveReports.TextBox
    Public d_S As DataDynamics.ActiveReports.TextBox
    Public Line2 As DataDynamics.ActiveReports.Line
    Public tSum As DataDynamics.ActiveReports.TextBox
    Public Label18 As DataDynamics.ActiveReports.Label
    Public Line4 As DataDynamics.ActiveReports.Line
    Public Label1 As DataDynamics.ActiveReports.Label
    Public Label2 As DataDynamics.ActiveReports.Label
    Public Label3 As DataDynamics.ActiveReports.Label
    Public Label4 As DataDynamics.ActiveReports.Label
    Public Label5 As DataDynamics.ActiveReports.Label
    Public Line3 As DataDynamics.ActiveReports.Line
    Public lblSide As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Lower date bound used by Detail_Format. While it is Date.MinValue, no rows are dropped for
    ''' being too early.
    ''' </summary>
    Public StartDato As Date
    ''' <summary>
    ''' Upper date bound. Detail_Format compares it against the row date cut to a short date, so a
    ''' row later on the same day still counts as inside the range.
    ''' </summary>
    Public SlutDato As Date
    ''' <summary>
    ''' Running total of Hon for the current patient. It is rounded to two decimals on every
    ''' addition and reset to 0 when the PID changes.
    ''' </summary>
    Private dtSum As Double
    ''' <summary>
    ''' Finished total of the previous patient, handed from Detail_Format to GroupFooter1_Format and
    ''' cleared again in GroupFooter1_AfterPrint.
    ''' </summary>
    Private dGtSum As Double
    ''' <summary>
    ''' PID of the patient being printed. GroupHeader1_Format uses it to query the patient, and
    ''' Detail_Format compares each row's PID against it.
    ''' </summary>
    Private GroupValue As Integer
    ''' <summary>
    ''' Builds the layout and then replaces the margins that InitializeComponent set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the ActiveReport Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        Me.PageSettings.Margins.Left = 720 / 1440
        ' 720 / 1440 gives 0.5, the same value InitializeComponent already uses for the left, top
        ' and right margins.
        Me.PageSettings.Margins.Top = 720 / 1440
        Me.PageSettings.Margins.Right = 720 / 1440
        ' 300 / 1440 is about 0.208. It replaces the 0.0 bottom margin set in InitializeComponent,
        ' because the constructor runs after it.
        Me.PageSettings.Margins.Bottom = 300 / 1440
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptJournalLists))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
        Me.C1 = New DataDynamics.ActiveReports.TextBox()
        Me.C2 = New DataDynamics.ActiveReports.TextBox()
        Me.C3 = New DataDynamics.ActiveReports.TextBox()
        Me.C4 = New DataDynamics.ActiveReports.TextBox()
        Me.C5 = New DataDynamics.ActiveReports.TextBox()
        Me.Field22 = New DataDynamics.ActiveReports.TextBox()
        Me.Dato = New DataDynamics.ActiveReports.TextBox()
        Me.Logo = New DataDynamics.ActiveReports.Picture()
        Me.C6 = New DataDynamics.ActiveReports.TextBox()
        Me.C7 = New DataDynamics.ActiveReports.TextBox()
        Me.Label6 = New DataDynamics.ActiveReports.Label()
        Me.Label7 = New DataDynamics.ActiveReports.Label()
        Me.Label8 = New DataDynamics.ActiveReports.Label()
        Me.Label9 = New DataDynamics.ActiveReports.Label()
        Me.Label12 = New DataDynamics.ActiveReports.Label()
        Me.Label13 = New DataDynamics.ActiveReports.Label()
        Me.Label14 = New DataDynamics.ActiveReports.Label()
        Me.Label15 = New DataDynamics.ActiveReports.Label()
        Me.Label16 = New DataDynamics.ActiveReports.Label()
        Me.Label17 = New DataDynamics.ActiveReports.Label()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.P1 = New DataDynamics.ActiveReports.TextBox()
        Me.P2 = New DataDynamics.ActiveReports.TextBox()
        Me.P3 = New DataDynamics.ActiveReports.TextBox()
        Me.P4 = New DataDynamics.ActiveReports.TextBox()
        Me.Fodt = New DataDynamics.ActiveReports.TextBox()
        Me.PatNo = New DataDynamics.ActiveReports.TextBox()
        Me.Line5 = New DataDynamics.ActiveReports.Line()
        Me.d_hash = New DataDynamics.ActiveReports.TextBox()
        Me.d_ID = New DataDynamics.ActiveReports.TextBox()
        Me.d_Dato = New DataDynamics.ActiveReports.TextBox()
        Me.d_Gruppe = New DataDynamics.ActiveReports.TextBox()
        Me.d_Takst = New DataDynamics.ActiveReports.TextBox()
        Me.d_T = New DataDynamics.ActiveReports.TextBox()
        Me.d_Min = New DataDynamics.ActiveReports.TextBox()
        Me.d_Tekst = New DataDynamics.ActiveReports.TextBox()
        Me.d_Hon = New DataDynamics.ActiveReports.TextBox()
        Me.d_S = New DataDynamics.ActiveReports.TextBox()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.tSum = New DataDynamics.ActiveReports.TextBox()
        Me.Label18 = New DataDynamics.ActiveReports.Label()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.Label4 = New DataDynamics.ActiveReports.Label()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        Me.Line3 = New DataDynamics.ActiveReports.Line()
        Me.lblSide = New DataDynamics.ActiveReports.Label()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Fodt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PatNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_hash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_ID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Gruppe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Takst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_T, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_Hon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.d_S, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSide, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.d_hash, Me.d_ID, Me.d_Dato, Me.d_Gruppe, Me.d_Takst, Me.d_T, Me.d_Min, Me.d_Tekst, Me.d_Hon, Me.d_S})
        Me.Detail.Height = 0.1875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.Field22, Me.Dato, Me.Logo, Me.C6, Me.C7})
        Me.PageHeader.Height = 1.802083!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Line3, Me.lblSide})
        Me.PageFooter.Height = 0.8854167!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label12, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.Line1, Me.P1, Me.P2, Me.P3, Me.P4, Me.Fodt, Me.PatNo, Me.Line5})
        Me.GroupHeader1.Height = 1.083333!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line2, Me.tSum, Me.Label18, Me.Line4})
        Me.GroupFooter1.Height = 0.6666667!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'C1
        '
        Me.C1.DistinctField = Nothing
        Me.C1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C1.Location = resources.GetObject("C1.Location")
        Me.C1.Name = "C1"
        Me.C1.OutputFormat = Nothing
        Me.C1.Size = New System.Drawing.SizeF(3.789583!, 0.1965278!)
        Me.C1.Text = Nothing
        '
        'C2
        '
        Me.C2.DistinctField = Nothing
        Me.C2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C2.Location = resources.GetObject("C2.Location")
        Me.C2.Name = "C2"
        Me.C2.OutputFormat = Nothing
        Me.C2.Size = New System.Drawing.SizeF(3.395833!, 0.1972222!)
        Me.C2.Text = Nothing
        '
        'C3
        '
        Me.C3.DistinctField = Nothing
        Me.C3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C3.Location = resources.GetObject("C3.Location")
        Me.C3.Name = "C3"
        Me.C3.OutputFormat = Nothing
        Me.C3.Size = New System.Drawing.SizeF(3.395833!, 0.1479167!)
        Me.C3.Text = Nothing
        '
        'C4
        '
        Me.C4.DistinctField = Nothing
        Me.C4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C4.Location = resources.GetObject("C4.Location")
        Me.C4.Name = "C4"
        Me.C4.OutputFormat = Nothing
        Me.C4.Size = New System.Drawing.SizeF(3.395833!, 0.1965278!)
        Me.C4.Text = Nothing
        '
        'C5
        '
        Me.C5.DistinctField = Nothing
        Me.C5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C5.Location = resources.GetObject("C5.Location")
        Me.C5.Name = "C5"
        Me.C5.OutputFormat = Nothing
        Me.C5.Size = New System.Drawing.SizeF(3.395833!, 0.1965278!)
        Me.C5.Text = Nothing
        '
        'Field22
        '
        Me.Field22.DistinctField = Nothing
        Me.Field22.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Field22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Field22.Location = resources.GetObject("Field22.Location")
        Me.Field22.Name = "Field22"
        Me.Field22.OutputFormat = Nothing
        Me.Field22.Size = New System.Drawing.SizeF(2.125!, 0.25!)
        Me.Field22.Text = "Utskrift materialliste"
        '
        'Dato
        '
        Me.Dato.DistinctField = Nothing
        Me.Dato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Dato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Dato.Location = resources.GetObject("Dato.Location")
        Me.Dato.Name = "Dato"
        Me.Dato.OutputFormat = Nothing
        Me.Dato.Size = New System.Drawing.SizeF(2.125!, 0.1875!)
        Me.Dato.Text = Nothing
        '
        'Logo
        '
        Me.Logo.HyperLink = Nothing
        Me.Logo.Image = Nothing
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Location = resources.GetObject("Logo.Location")
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.SizeF(0.75!, 0.9375!)
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'C6
        '
        Me.C6.DistinctField = Nothing
        Me.C6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C6.Location = resources.GetObject("C6.Location")
        Me.C6.Name = "C6"
        Me.C6.OutputFormat = Nothing
        Me.C6.Size = New System.Drawing.SizeF(3.395833!, 0.1972222!)
        Me.C6.Text = Nothing
        '
        'C7
        '
        Me.C7.DistinctField = Nothing
        Me.C7.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.C7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C7.Location = resources.GetObject("C7.Location")
        Me.C7.Name = "C7"
        Me.C7.OutputFormat = Nothing
        Me.C7.Size = New System.Drawing.SizeF(3.395833!, 0.1965278!)
        Me.C7.Text = Nothing
        '
        'Label6
        '
        Me.Label6.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.HyperLink = Nothing
        Me.Label6.Location = resources.GetObject("Label6.Location")
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.SizeF(0.1041667!, 0.1875!)
        Me.Label6.Text = "#"
        '
        'Label7
        '
        Me.Label7.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.HyperLink = Nothing
        Me.Label7.Location = resources.GetObject("Label7.Location")
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.SizeF(0.2604167!, 0.1875!)
        Me.Label7.Text = "ID"
        '
        'Label8
        '
        Me.Label8.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.HyperLink = Nothing
        Me.Label8.Location = resources.GetObject("Label8.Location")
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.SizeF(0.5625!, 0.1875!)
        Me.Label8.Text = "Dato"
        '
        'Label9
        '
        Me.Label9.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.HyperLink = Nothing
        Me.Label9.Location = resources.GetObject("Label9.Location")
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.SizeF(0.5625!, 0.1875!)
        Me.Label9.Text = "Gruppe"
        '
        'Label12
        '
        Me.Label12.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.HyperLink = Nothing
        Me.Label12.Location = resources.GetObject("Label12.Location")
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.SizeF(0.375!, 0.1875!)
        Me.Label12.Text = "Takst"
        '
        'Label13
        '
        Me.Label13.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label13.HyperLink = Nothing
        Me.Label13.Location = resources.GetObject("Label13.Location")
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.Label13.Text = "T"
        '
        'Label14
        '
        Me.Label14.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label14.HyperLink = Nothing
        Me.Label14.Location = resources.GetObject("Label14.Location")
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.Label14.Text = "Min"
        '
        'Label15
        '
        Me.Label15.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label15.HyperLink = Nothing
        Me.Label15.Location = resources.GetObject("Label15.Location")
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.Label15.Text = "S"
        '
        'Label16
        '
        Me.Label16.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label16.HyperLink = Nothing
        Me.Label16.Location = resources.GetObject("Label16.Location")
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.SizeF(0.6145833!, 0.1875!)
        Me.Label16.Text = "Hon"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label17.HyperLink = Nothing
        Me.Label17.Location = resources.GetObject("Label17.Location")
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.SizeF(0.7604167!, 0.1875!)
        Me.Label17.Text = "Tekst"
        '
        'Line1
        '
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.0625!
        Me.Line1.X2 = 7.125!
        Me.Line1.Y1 = 1.041667!
        Me.Line1.Y2 = 1.041667!
        '
        'P1
        '
        Me.P1.DistinctField = Nothing
        Me.P1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.P1.Location = resources.GetObject("P1.Location")
        Me.P1.Name = "P1"
        Me.P1.OutputFormat = Nothing
        Me.P1.Size = New System.Drawing.SizeF(3.104167!, 0.1979167!)
        Me.P1.Text = Nothing
        '
        'P2
        '
        Me.P2.DistinctField = Nothing
        Me.P2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.P2.Location = resources.GetObject("P2.Location")
        Me.P2.Name = "P2"
        Me.P2.OutputFormat = Nothing
        Me.P2.Size = New System.Drawing.SizeF(3.104167!, 0.1979167!)
        Me.P2.Text = Nothing
        '
        'P3
        '
        Me.P3.DistinctField = Nothing
        Me.P3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.P3.Location = resources.GetObject("P3.Location")
        Me.P3.Name = "P3"
        Me.P3.OutputFormat = Nothing
        Me.P3.Size = New System.Drawing.SizeF(3.104167!, 0.1458333!)
        Me.P3.Text = Nothing
        '
        'P4
        '
        Me.P4.DistinctField = Nothing
        Me.P4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.P4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.P4.Location = resources.GetObject("P4.Location")
        Me.P4.Name = "P4"
        Me.P4.OutputFormat = Nothing
        Me.P4.Size = New System.Drawing.SizeF(3.104167!, 0.1979167!)
        Me.P4.Text = Nothing
        '
        'Fodt
        '
        Me.Fodt.DistinctField = Nothing
        Me.Fodt.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Fodt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Fodt.Location = resources.GetObject("Fodt.Location")
        Me.Fodt.Name = "Fodt"
        Me.Fodt.OutputFormat = Nothing
        Me.Fodt.Size = New System.Drawing.SizeF(2.125!, 0.1875!)
        Me.Fodt.Text = Nothing
        '
        'PatNo
        '
        Me.PatNo.DistinctField = Nothing
        Me.PatNo.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PatNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PatNo.Location = resources.GetObject("PatNo.Location")
        Me.PatNo.Name = "PatNo"
        Me.PatNo.OutputFormat = Nothing
        Me.PatNo.Size = New System.Drawing.SizeF(2.125!, 0.1875!)
        Me.PatNo.Text = Nothing
        '
        'Line5
        '
        Me.Line5.LineWeight = 5.0!
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 0.0625!
        Me.Line5.X2 = 7.125!
        Me.Line5.Y1 = 0.8194444!
        Me.Line5.Y2 = 0.8194444!
        '
        'd_hash
        '
        Me.d_hash.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.d_hash.DistinctField = Nothing
        Me.d_hash.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d_hash.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.d_hash.Location = resources.GetObject("d_hash.Location")
        Me.d_hash.Name = "d_hash"
        Me.d_hash.OutputFormat = Nothing
        Me.d_hash.Size = New System.Drawing.SizeF(0.1041667!, 0.1875!)
        Me.d_hash.Text = Nothing
        '
        'd_ID
        '
        Me.d_ID.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.d_ID.DistinctField = Nothing
        Me.d_ID.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d_ID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.d_ID.Location = resources.GetObject("d_ID.Location")
        Me.d_ID.Name = "d_ID"
        Me.d_ID.OutputFormat = Nothing
        Me.d_ID.Size = New System.Drawing.SizeF(0.2604167!, 0.1875!)
        Me.d_ID.Text = Nothing
        '
        'd_Dato
        '
        Me.d_Dato.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.d_Dato.DistinctField = Nothing
        Me.d_Dato.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d_Dato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.d_Dato.Location = resources.GetObject("d_Dato.Location")
        Me.d_Dato.Name = "d_Dato"
        Me.d_Dato.OutputFormat = Nothing
        Me.d_Dato.Size = New System.Drawing.SizeF(0.625!, 0.1875!)
        Me.d_Dato.Text = Nothing
        '
        'd_Gruppe
        '
        Me.d_Gruppe.DistinctField = Nothing
        Me.d_Gruppe.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d_Gruppe.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.d_Gruppe.Location = resources.GetObject("d_Gruppe.Location")
        Me.d_Gruppe.Name = "d_Gruppe"
        Me.d_Gruppe.OutputFormat = Nothing
        Me.d_Gruppe.Size = New System.Drawing.SizeF(0.5!, 0.1875!)
        Me.d_Gruppe.Text = Nothing
        '
        'd_Takst
        '
        Me.d_Takst.DistinctField = Nothing
        Me.d_Takst.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d_Takst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.d_Takst.Location = resources.GetObject("d_Takst.Location")
        Me.d_Takst.Name = "d_Takst"
        Me.d_Takst.OutputFormat = Nothing
        Me.d_Takst.Size = New System.Drawing.SizeF(0.3958333!, 0.1875!)
        Me.d_Takst.Text = "AS12A"
        '
        'd_T
        '
        Me.d_T.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.d_T.DistinctField = Nothing
        Me.d_T.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d_T.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.d_T.Location = resources.GetObject("d_T.Location")
        Me.d_T.Name = "d_T"
        Me.d_T.OutputFormat = Nothing
        Me.d_T.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.d_T.Text = Nothing
        '
        'd_Min
        '
        Me.d_Min.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.d_Min.DistinctField = Nothing
        Me.d_Min.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d_Min.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.d_Min.Location = resources.GetObject("d_Min.Location")
        Me.d_Min.Name = "d_Min"
        Me.d_Min.OutputFormat = Nothing
        Me.d_Min.Size = New System.Drawing.SizeF(0.3125!, 0.1875!)
        Me.d_Min.Text = Nothing
        '
        'd_Tekst
        '
        Me.d_Tekst.DistinctField = Nothing
        Me.d_Tekst.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d_Tekst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.d_Tekst.Location = resources.GetObject("d_Tekst.Location")
        Me.d_Tekst.Name = "d_Tekst"
        Me.d_Tekst.OutputFormat = Nothing
        Me.d_Tekst.Size = New System.Drawing.SizeF(3.8125!, 0.1875!)
        Me.d_Tekst.Text = Nothing
        '
        'd_Hon
        '
        Me.d_Hon.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.d_Hon.DistinctField = Nothing
        Me.d_Hon.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d_Hon.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.d_Hon.Location = resources.GetObject("d_Hon.Location")
        Me.d_Hon.Name = "d_Hon"
        Me.d_Hon.OutputFormat = Nothing
        Me.d_Hon.Size = New System.Drawing.SizeF(0.6145833!, 0.1875!)
        Me.d_Hon.Text = Nothing
        '
        'd_S
        '
        Me.d_S.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.d_S.DistinctField = Nothing
        Me.d_S.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d_S.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.d_S.Location = resources.GetObject("d_S.Location")
        Me.d_S.Name = "d_S"
        Me.d_S.OutputFormat = Nothing
        Me.d_S.Size = New System.Drawing.SizeF(0.1875!, 0.1875!)
        Me.d_S.Text = Nothing
        '
        'Line2
        '
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0625!
        Me.Line2.X2 = 7.125!
        Me.Line2.Y1 = 0.02083333!
        Me.Line2.Y2 = 0.02083333!
        '
        'tSum
        '
        Me.tSum.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.tSum.DistinctField = Nothing
        Me.tSum.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.tSum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tSum.Location = resources.GetObject("tSum.Location")
        Me.tSum.Name = "tSum"
        Me.tSum.OutputFormat = Nothing
        Me.tSum.Size = New System.Drawing.SizeF(0.6145833!, 0.1875!)
        Me.tSum.Text = Nothing
        '
        'Label18
        '
        Me.Label18.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label18.HyperLink = Nothing
        Me.Label18.Location = resources.GetObject("Label18.Location")
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.SizeF(0.78125!, 0.1875!)
        Me.Label18.Text = "Total"
        '
        'Line4
        '
        Me.Line4.LineWeight = 5.0!
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 0.0625!
        Me.Line4.X2 = 7.125!
        Me.Line4.Y1 = 0.5833333!
        Me.Line4.Y2 = 0.5833333!
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = resources.GetObject("Label1.Location")
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(1.0!, 0.1875!)
        Me.Label1.Text = """Tegnforklaring"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = resources.GetObject("Label2.Location")
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(2.125!, 0.1875!)
        Me.Label2.Text = "Takst: Takstnr. i h.h.t. offentlig takstnorm"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = resources.GetObject("Label3.Location")
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(2.0625!, 0.1875!)
        Me.Label3.Text = "ID: Internt behandlernr. for klinikken"
        '
        'Label4
        '
        Me.Label4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = resources.GetObject("Label4.Location")
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(2.0625!, 0.1875!)
        Me.Label4.Text = "Min: Antall minutter dersom taksttype T"
        '
        'Label5
        '
        Me.Label5.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = resources.GetObject("Label5.Location")
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.SizeF(7.125!, 0.1875!)
        Me.Label5.Text = """#(registreringstype) f-Funn d-Diagnose t-Terapi p-Planlagt u-Utført T: Taksttype" & _
    " L-lav M-middels H-høy E-egen T-timepris"
        '
        'Line3
        '
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.0625!
        Me.Line3.X2 = 7.239583!
        Me.Line3.Y1 = 0.0625!
        Me.Line3.Y2 = 0.0625!
        '
        'lblSide
        '
        Me.lblSide.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSide.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSide.HyperLink = Nothing
        Me.lblSide.Location = resources.GetObject("lblSide.Location")
        Me.lblSide.Name = "lblSide"
        Me.lblSide.Size = New System.Drawing.SizeF(0.8541667!, 0.1875!)
        Me.lblSide.Text = Nothing
        '
        'rptJournalLists
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.5!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.260417!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Fodt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PatNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_hash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_ID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Gruppe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Takst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_T, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Min, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Tekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_Hon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.d_S, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSide, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Replaces the design-time captions with resource strings, resets the footer total, and takes
    ''' the first patient from the current recordset row.
    ''' </summary>
    Private Sub rptJournalLists_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Label1.Text = LoadResString(1158)
        Label2.Text = LoadResString(1159)
        Label3.Text = LoadResString(1160)
        Label4.Text = LoadResString(1161)
        Label5.Text = LoadResString(1162)
        Label6.Text = LoadResString(1142)
        Label7.Text = LoadResString(1143)
        Label8.Text = LoadResString(9)
        Label9.Text = LoadResString(1145)
        Label12.Text = LoadResString(1148)
        Label13.Text = LoadResString(1149)
        Label14.Text = LoadResString(1150)
        Label15.Text = LoadResString(1153)
        Label16.Text = LoadResString(1152)
        Label17.Text = LoadResString(1151)
        Label18.Text = LoadResString(1157)
        ' With Option Strict Off, the number 0 is turned into the text "0".
        tSum.Text = 0
        tSum.Visible = True
        Label18.Visible = True
        ' Replaces the text given to Label18 a few lines above, because the later assignment wins.
        Label18.Text = LoadResString(385)
        ' On an empty recordset GroupValue stays 0.
        If journal_rs.EOF = False Then
            ' Seeds the patient so that the first group header has an ID to query before any
            ' detail row has been read.
            GroupValue = IkkeNull(journal_rs.Fields("PID").Value)
        End If
    End Sub

    ''' <summary>
    ''' Fills at most one printed line per call. It walks journal_rs forward until it finds a row
    ''' inside the date range, fills the detail controls from it, and advances the recordset itself.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' True once the current row has passed the date checks and its values are in the controls.
        Dim Funnet As Boolean
        ' error handle
        On Error Resume Next

        ' Set while rows past SlutDato for the same patient are being skipped after a printed row,
        ' so the loop knows to stop at the next patient.
        Dim BundtekstFunnet As Boolean
        ' Reads journal_rs directly and skips every row outside StartDato..SlutDato, so one call
        ' can consume many rows. An unset date (Date.MinValue) removes that bound.
        Do While Funnet = False And journal_rs.EOF = False
            If journal_rs.EOF = False Then
                ' A new PID closes the previous patient. Its running fee total moves to dGtSum for
                ' the group footer, and the sum starts again from zero.
                If GroupValue <> journal_rs.Fields("PID").Value Then
                    dGtSum = dtSum
                    dtSum = 0
                End If
                GroupValue = journal_rs.Fields("PID").Value
                ' The lower bound compares the full stored value, time of day included.
                If StartDato > journal_rs.Fields("Dato").Value And StartDato > Date.MinValue Then
                    Funnet = False
                ElseIf (CDate(SlutDato) < CDate(Format((journal_rs.Fields("Dato").Value), "short date"))) And CDate(SlutDato) > Date.MinValue Then
                    Funnet = False
                Else
                    Funnet = True
                    d_hash.Text = LCase(IkkeNull(journal_rs.Fields("Status").Value))
                    ' The ID column shows GetProviderNo of the row's BID rather than the raw BID.
                    d_ID.Text = GetProviderNo(CInt(journal_rs.Fields("BID").Value))
                    d_Dato.Text = Format(journal_rs.Fields("Dato").Value, "Short Date")
                    d_Gruppe.Text = JOURNAL1.GrNavn(journal_rs.Fields("Kode").Value, "", 0)
                    d_T.Text = IkkeNull(journal_rs.Fields("Takst").Value)
                    ' Language 3 takes the fee code from TakstIDTekst instead of TakstID.
                    Select Case OpusLang
                        Case 3
                            d_Takst.Text = IkkeNull(journal_rs.Fields("TakstIDTekst").Value)
                        Case Else
                            d_Takst.Text = IkkeNull(journal_rs.Fields("TakstID").Value)
                    End Select
                    If Not IsDBNull(journal_rs.Fields("TidsDebTid").Value) Or IkkeNullTall(journal_rs.Fields("TidsDebTid").Value) > 0 Then
                        d_Min.Text = journal_rs.Fields("TidsDebTid").Value
                    Else
                        d_Min.Text = ""
                    End If
                    d_Tekst.Text = IkkeNull(journal_rs.Fields("Tekst").Value)
                    If Not IsDBNull(journal_rs.Fields("Hon").Value) Or IkkeNullTall(journal_rs.Fields("Hon").Value) > 0 Then
                        ' "Fixed" prints two decimals without grouping, for example 149.5 becomes
                        ' "149.50".
                        d_Hon.Text = Format(journal_rs.Fields("Hon").Value, "Fixed")
                    Else
                        d_Hon.Text = ""
                    End If
                    ' A billed flag prints as "J" or "N", and a null flag prints as empty.
                    If Not IsDBNull(journal_rs.Fields("Fakturert").Value) Then
                        If CBool(journal_rs.Fields("Fakturert").Value) = True Then
                            d_S.Text = "J"
                        Else
                            d_S.Text = "N"
                        End If
                    Else
                        d_S.Text = ""
                    End If
                    If Not IsDBNull(journal_rs.Fields("Hon").Value) Then
                        ' The running sum is rounded to two decimals through "Fixed" and converted
                        ' back, for example 100.5 + 49.25 gives "149.75" and then 149.75.
                        dtSum = Format(dtSum + journal_rs.Fields("Hon").Value, "Fixed")
                    End If
                End If
                ' Advances first so the next row can be checked before deciding whether this call
                ' ends here.
                journal_rs.MoveNext()
                ' Three ways to end: a row was found and the next one is still printable; the
                ' skipped tail of a patient has ended at a new PID; or the recordset is exhausted.
                If journal_rs.EOF = False Then
                    If Funnet = True Then
                        ' Stops on the found row unless the next row is past SlutDato and belongs
                        ' to the same patient. In that case those trailing rows are consumed here,
                        ' so the patient's last printed row is followed directly by the next
                        ' patient.
                        If Not ((CDate(SlutDato) < CDate(Format((journal_rs.Fields("Dato").Value), "short date"))) And CDate(SlutDato) > Date.MinValue And GroupValue = journal_rs.Fields("PID").Value) Then
                            ' MoveLayout lets the filled controls print as a line before the
                            ' engine calls this handler again.
                            Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout
                            Exit Do
                        End If
                        ' Clears the found flag so the loop keeps consuming the out-of-range rows.
                        ' The controls still hold the last printed row's values.
                        Funnet = False
                        BundtekstFunnet = True
                    ElseIf GroupValue <> journal_rs.Fields("PID").Value And BundtekstFunnet = True Then
                        BundtekstFunnet = False
                        Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout
                        Exit Do
                    End If
                ElseIf Funnet Or BundtekstFunnet Then
                    dGtSum = dtSum
                    Me.LayoutAction = DataDynamics.ActiveReports.LayoutAction.MoveLayout
                    Exit Do
                End If
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Clears the total after it has been printed, so a later footer cannot show the same patient's
    ''' sum again.
    ''' </summary>
    Private Sub GroupFooter1_AfterPrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.AfterPrint
        ' Runs only after the footer has printed, so GroupFooter1_Format has already read the
        ' value.
        dGtSum = 0
    End Sub

    Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
        ' "Standard" adds digit grouping and two decimals using the current culture, for example
        ' 1234.5 prints as "1,234.50" in English settings.
        tSum.Text = Format(dGtSum, "Standard")
    End Sub

    Private Sub GroupHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader1.Format
        ' A fresh read-only, forward-only recordset is opened for every group header and closed in
        ' Finally.
        Dim rs As New ADODB.Recordset
        ' Loads the header for the patient in GroupValue, which is set from the first row at
        ' ReportStart and then kept current by Detail_Format.
        rs.Open("Select Code1,Fornavn,Navn,Adr1,Adr2,Pasient.Postnr,FDato,Persnr,Poststedsnavn from Pasient left join Postadresseregister on Pasient.Postnr =  Postadresseregister.postnr where ID = " & GroupValue, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' Finally closes the recordset even when reading a field throws.
        Try
        ' Trim removes the separating space when one of the two name parts is empty.
        P1.Text = Trim(IkkeNull(rs.Fields("Fornavn").Value) & " " & IkkeNull(rs.Fields("Navn").Value))
        P2.Text = IkkeNull(rs.Fields("Adr1").Value)
        P3.Text = IkkeNull(rs.Fields("Adr2").Value)
        ' The postal line is only filled when a postal number exists. Otherwise P4 is
        ' cleared.
        If Not IsDBNull(rs.Fields("Postnr").Value) Then
            P4.Text = rs.Fields("Postnr").Value & " " & IkkeNull(rs.Fields("Poststedsnavn").Value)
        Else
            P4.Text = ""
        End If
        ' Prints the date the report was produced, not a date from the data.
        Dato.Text = LoadResString(3606) + Format(Now, "Short Date")
        PatNo.Text = LoadResString(11) & ": " & IkkeNull(rs.Fields("Code1").Value)
        ' A null birth date leaves the line blank, whatever the language setting.
        If Not IsDBNull(rs.Fields("FDato").Value) Then
            ' Languages 1, 2 and 4 print a personal number built from the birth date and Persnr.
            ' All others print the birth date only.
            Select Case OpusLang
                Case 1, 2, 4
                    ' The personal number comes from CreatePersonalNumber, built from FDato and
                    ' Persnr. A null Persnr is passed through IkkeNull first.
                    Fodt.Text = LoadResString(3608) + PASIENT.CreatePersonalNumber(rs.Fields("FDato").Value, IkkeNull(rs.Fields("Persnr").Value), True, True)
                Case Else
                    Fodt.Text = LoadResString(3607) + Format(rs.Fields("FDato").Value, "Short Date")
            End Select
        Else
            Fodt.Text = ""
        End If
        Finally
            ' Close the recordset
            rs.Close()
            rs = Nothing
        End Try
    End Sub

    Private Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        ' Joins the resource caption with the engine's current page number, for example caption +
        ' " 3" on the third page.
        lblSide.Text = LoadResString(27) + " " & Me.PageNumber
    End Sub


End Class
