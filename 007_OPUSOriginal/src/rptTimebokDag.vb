''' <summary>
''' One-day timebook page on A4 (8.27 x 11.69 in). Print width 6.99 in plus two 0.28 in side margins
''' comes to 7.55 in, so it fits the sheet.
''' </summary>
Public Class rptTimebokDag
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Detail As DataDynamics.ActiveReports.Detail
    Private txtTime As DataDynamics.ActiveReports.TextBox
    Private txtTekst As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Line11, Line12 and Line13 are vertical rules at 0.148, 0.542 and 6.939 in, each 0.15625 in
    ''' tall, so every row draws its own cell edges.
    ''' </summary>
    Private Line11 As DataDynamics.ActiveReports.Line
    Private Line12 As DataDynamics.ActiveReports.Line
    Private Line13 As DataDynamics.ActiveReports.Line
    Private txtTekst2 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Hidden; making it visible draws a column rule at 3.74 in.
    ''' </summary>
    Private Line16 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Rule sits at 0.15625 in, inside the 0.1597 in Detail height. Row text boxes cannot grow, so
    ''' stacked rows keep that pitch and form the grid.
    ''' </summary>
    Private Line18 As DataDynamics.ActiveReports.Line
    Private PageHeader As DataDynamics.ActiveReports.PageHeader
    ''' <summary>
    ''' Line2, Line7, Line8 and Line9 box a 0.197 in strip at the foot of the header. Its left and
    ''' right edges share the row rules' x positions, so the grid runs on.
    ''' </summary>
    Private Line2 As DataDynamics.ActiveReports.Line
    Private Line7 As DataDynamics.ActiveReports.Line
    Private Line8 As DataDynamics.ActiveReports.Line
    Private lblDato As DataDynamics.ActiveReports.Label
    Private Line9 As DataDynamics.ActiveReports.Line
    Private lblHeader As DataDynamics.ActiveReports.Label
    Private lblPrintDate As DataDynamics.ActiveReports.Label
    Private txtProvider1 As DataDynamics.ActiveReports.TextBox
    Private txtProvider2 As DataDynamics.ActiveReports.TextBox
    Private PageFooter As DataDynamics.ActiveReports.PageFooter
    Private lblMerkned As DataDynamics.ActiveReports.Label
    Private txtMerknad As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Rule at 0.8125 in, inside the 0.84375 in footer height.
    ''' </summary>
    Private Line14 As DataDynamics.ActiveReports.Line

    ''' <summary>
    ''' InitializeComponent loads the label and text box positions from the class's resources.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptTimebokDag))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.lblDato = New DataDynamics.ActiveReports.Label
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblPrintDate = New DataDynamics.ActiveReports.Label
        Me.txtProvider1 = New DataDynamics.ActiveReports.TextBox
        Me.txtProvider2 = New DataDynamics.ActiveReports.TextBox
        Me.txtTime = New DataDynamics.ActiveReports.TextBox
        Me.txtTekst = New DataDynamics.ActiveReports.TextBox
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.txtTekst2 = New DataDynamics.ActiveReports.TextBox
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.lblMerkned = New DataDynamics.ActiveReports.Label
        Me.txtMerknad = New DataDynamics.ActiveReports.TextBox
        Me.Line14 = New DataDynamics.ActiveReports.Line
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProvider2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTekst2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMerkned, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMerknad, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtTime, Me.txtTekst, Me.Line11, Me.Line12, Me.Line13, Me.txtTekst2, Me.Line16, Me.Line18})
        Me.Detail.Height = 0.1597222!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line2, Me.Line7, Me.Line8, Me.lblDato, Me.Line9, Me.lblHeader, Me.lblPrintDate, Me.txtProvider1, Me.txtProvider2})
        Me.PageHeader.Height = 0.8854167!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblMerkned, Me.txtMerknad, Me.Line14})
        Me.PageFooter.Height = 0.84375!
        Me.PageFooter.Name = "PageFooter"
        '
        'Line2
        '
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.1479167!
        Me.Line2.X2 = 0.1479167!
        Me.Line2.Y1 = 0.6888889!
        Me.Line2.Y2 = 0.8861111!
        '
        'Line7
        '
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.X1 = 0.1479167!
        Me.Line7.X2 = 6.938889!
        Me.Line7.Y1 = 0.6888889!
        Me.Line7.Y2 = 0.6888889!
        '
        'Line8
        '
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.X1 = 6.938889!
        Me.Line8.X2 = 6.938889!
        Me.Line8.Y1 = 0.6888889!
        Me.Line8.Y2 = 0.8861111!
        '
        'lblDato
        '
        Me.lblDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDato.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblDato.HyperLink = Nothing
        Me.lblDato.Location = CType(resources.GetObject("lblDato.Location"), System.Drawing.PointF)
        Me.lblDato.Name = "lblDato"
        Me.lblDato.Size = New System.Drawing.SizeF(3.494444!, 0.1479167!)
        Me.lblDato.Text = "Söndagen den 4 juli"
        '
        'Line9
        '
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.X1 = 0.1479167!
        Me.Line9.X2 = 6.938889!
        Me.Line9.Y1 = 0.8861111!
        Me.Line9.Y2 = 0.8861111!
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
        Me.lblHeader.Text = "Timebok"
        '
        'lblPrintDate
        '
        Me.lblPrintDate.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblPrintDate.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblPrintDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPrintDate.HyperLink = Nothing
        Me.lblPrintDate.Location = CType(resources.GetObject("lblPrintDate.Location"), System.Drawing.PointF)
        Me.lblPrintDate.Name = "lblPrintDate"
        Me.lblPrintDate.Size = New System.Drawing.SizeF(1.75!, 0.1972222!)
        Me.lblPrintDate.Text = Nothing
        '
        'txtProvider1
        '
        Me.txtProvider1.DistinctField = Nothing
        Me.txtProvider1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtProvider1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtProvider1.Location = CType(resources.GetObject("txtProvider1.Location"), System.Drawing.PointF)
        Me.txtProvider1.Name = "txtProvider1"
        Me.txtProvider1.OutputFormat = Nothing
        Me.txtProvider1.Size = New System.Drawing.SizeF(2.361805!, 0.5902778!)
        Me.txtProvider1.Text = Nothing
        '
        'txtProvider2
        '
        Me.txtProvider2.DistinctField = Nothing
        Me.txtProvider2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtProvider2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtProvider2.Location = CType(resources.GetObject("txtProvider2.Location"), System.Drawing.PointF)
        Me.txtProvider2.Name = "txtProvider2"
        Me.txtProvider2.OutputFormat = Nothing
        Me.txtProvider2.Size = New System.Drawing.SizeF(2.361805!, 0.5902778!)
        Me.txtProvider2.Text = Nothing
        '
        'txtTime
        '
        Me.txtTime.CanGrow = False
        Me.txtTime.DistinctField = Nothing
        Me.txtTime.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTime.Location = CType(resources.GetObject("txtTime.Location"), System.Drawing.PointF)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.OutputFormat = Nothing
        Me.txtTime.Size = New System.Drawing.SizeF(0.3451389!, 0.1479167!)
        Me.txtTime.Text = "08.00"
        '
        'txtTekst
        '
        Me.txtTekst.CanGrow = False
        Me.txtTekst.DistinctField = Nothing
        Me.txtTekst.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTekst.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTekst.Location = CType(resources.GetObject("txtTekst.Location"), System.Drawing.PointF)
        Me.txtTekst.Name = "txtTekst"
        Me.txtTekst.OutputFormat = Nothing
        Me.txtTekst.Size = New System.Drawing.SizeF(3.051389!, 0.1479167!)
        Me.txtTekst.Text = Nothing
        '
        'Line11
        '
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.X1 = 0.1479167!
        Me.Line11.X2 = 0.1479167!
        Me.Line11.Y1 = 0!
        Me.Line11.Y2 = 0.15625!
        '
        'Line12
        '
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.X1 = 0.5416667!
        Me.Line12.X2 = 0.5416667!
        Me.Line12.Y1 = 0!
        Me.Line12.Y2 = 0.15625!
        '
        'Line13
        '
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.X1 = 6.938889!
        Me.Line13.X2 = 6.938889!
        Me.Line13.Y1 = 0!
        Me.Line13.Y2 = 0.15625!
        '
        'txtTekst2
        '
        Me.txtTekst2.CanGrow = False
        Me.txtTekst2.DistinctField = Nothing
        Me.txtTekst2.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTekst2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtTekst2.Location = CType(resources.GetObject("txtTekst2.Location"), System.Drawing.PointF)
        Me.txtTekst2.Name = "txtTekst2"
        Me.txtTekst2.OutputFormat = Nothing
        Me.txtTekst2.Size = New System.Drawing.SizeF(3.1!, 0.1479167!)
        Me.txtTekst2.Text = Nothing
        '
        'Line16
        '
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Visible = False
        Me.Line16.X1 = 3.740278!
        Me.Line16.X2 = 3.740278!
        Me.Line16.Y1 = 0!
        Me.Line16.Y2 = 0.15625!
        '
        'Line18
        '
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.X1 = 0.1479167!
        Me.Line18.X2 = 6.938889!
        Me.Line18.Y1 = 0.15625!
        Me.Line18.Y2 = 0.15625!
        '
        'lblMerkned
        '
        Me.lblMerkned.Font = New System.Drawing.Font("Arial", 8.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMerkned.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMerkned.HyperLink = Nothing
        Me.lblMerkned.Location = CType(resources.GetObject("lblMerkned.Location"), System.Drawing.PointF)
        Me.lblMerkned.Name = "lblMerkned"
        Me.lblMerkned.Size = New System.Drawing.SizeF(1.0!, 0.1875!)
        Me.lblMerkned.Text = "Merknad:"
        '
        'txtMerknad
        '
        Me.txtMerknad.DistinctField = Nothing
        Me.txtMerknad.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtMerknad.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtMerknad.Location = CType(resources.GetObject("txtMerknad.Location"), System.Drawing.PointF)
        Me.txtMerknad.Name = "txtMerknad"
        Me.txtMerknad.OutputFormat = Nothing
        Me.txtMerknad.Size = New System.Drawing.SizeF(6.8125!, 0.5625!)
        Me.txtMerknad.Text = Nothing
        '
        'Line14
        '
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.X1 = 0.125!
        Me.Line14.X2 = 6.9375!
        Me.Line14.Y1 = 0.8125!
        Me.Line14.Y2 = 0.8125!
        '
        'rptTimebokDag
        '
        Me.PageSettings.Margins.Bottom = 0.2777778!
        Me.PageSettings.Margins.Left = 0.2777778!
        Me.PageSettings.Margins.Right = 0.2777778!
        Me.PageSettings.Margins.Top = 0.2777778!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.989583!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.lblDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProvider2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTekst2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMerkned, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMerknad, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
