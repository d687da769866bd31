Partial Class rptDKdos
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Public ds As DataDynamics.ActiveReports.DataSources.SqlDBDataSource
    Private txtEmployeee As DataDynamics.ActiveReports.TextBox
    Private Shape3 As DataDynamics.ActiveReports.Shape
    Private Label8 As DataDynamics.ActiveReports.Label
    Private Image2 As DataDynamics.ActiveReports.Picture
    Public Label9 As DataDynamics.ActiveReports.Label
    Private Label10 As DataDynamics.ActiveReports.Label
    Private Label11 As DataDynamics.ActiveReports.Label
    Private Label12 As DataDynamics.ActiveReports.Label
    Private Label13 As DataDynamics.ActiveReports.Label
    Private Label14 As DataDynamics.ActiveReports.Label
    Private Label15 As DataDynamics.ActiveReports.Label
    Private Label16 As DataDynamics.ActiveReports.Label
    Private Label17 As DataDynamics.ActiveReports.Label
    Private Label18 As DataDynamics.ActiveReports.Label
    Private Line19 As DataDynamics.ActiveReports.Line
    Private Line20 As DataDynamics.ActiveReports.Line
    Private Line21 As DataDynamics.ActiveReports.Line
    Private lblSelection As DataDynamics.ActiveReports.Label
    Private lblDate1 As DataDynamics.ActiveReports.Label
    Private Label26 As DataDynamics.ActiveReports.Label
    Private Label27 As DataDynamics.ActiveReports.Label
    Private Line23 As DataDynamics.ActiveReports.Line
    Private Label28 As DataDynamics.ActiveReports.Label
    Private Label29 As DataDynamics.ActiveReports.Label
    Private Line24 As DataDynamics.ActiveReports.Line
    Private Label30 As DataDynamics.ActiveReports.Label
    Private Line25 As DataDynamics.ActiveReports.Line
    Private Shape6 As DataDynamics.ActiveReports.Shape
    Private Image1 As DataDynamics.ActiveReports.Picture
    Private lblHeader As DataDynamics.ActiveReports.Label
    Private lblRegnnr1 As DataDynamics.ActiveReports.Label
    Private lblPersonnr1 As DataDynamics.ActiveReports.Label
    Private lblBelop1 As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Line16 As DataDynamics.ActiveReports.Line
    Private lblDate2 As DataDynamics.ActiveReports.Label
    Private txtRegnnr1 As DataDynamics.ActiveReports.TextBox
    Private txtPersonnr1 As DataDynamics.ActiveReports.TextBox
    Private txtBelop1 As DataDynamics.ActiveReports.TextBox
    Private Line15 As DataDynamics.ActiveReports.Line
    Private Shape5 As DataDynamics.ActiveReports.Shape
    Private Label20 As DataDynamics.ActiveReports.Label
    Private Label21 As DataDynamics.ActiveReports.Label
    Private Label22 As DataDynamics.ActiveReports.Label
    Private Label23 As DataDynamics.ActiveReports.Label
    Private Label24 As DataDynamics.ActiveReports.Label
    Private Line22 As DataDynamics.ActiveReports.Line
    Private txtSumPage As DataDynamics.ActiveReports.TextBox
    Private txtCountTot As DataDynamics.ActiveReports.TextBox
    Private Label25 As DataDynamics.ActiveReports.Label
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtSumBel As DataDynamics.ActiveReports.TextBox
    Private txtCount As DataDynamics.ActiveReports.TextBox

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptDKdos))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.txtEmployeee = New DataDynamics.ActiveReports.TextBox
        Me.Shape3 = New DataDynamics.ActiveReports.Shape
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Image2 = New DataDynamics.ActiveReports.Picture
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.Line20 = New DataDynamics.ActiveReports.Line
        Me.Line21 = New DataDynamics.ActiveReports.Line
        Me.lblSelection = New DataDynamics.ActiveReports.Label
        Me.lblDate1 = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Line23 = New DataDynamics.ActiveReports.Line
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.Line24 = New DataDynamics.ActiveReports.Line
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Line25 = New DataDynamics.ActiveReports.Line
        Me.Shape6 = New DataDynamics.ActiveReports.Shape
        Me.Image1 = New DataDynamics.ActiveReports.Picture
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.lblRegnnr1 = New DataDynamics.ActiveReports.Label
        Me.lblPersonnr1 = New DataDynamics.ActiveReports.Label
        Me.lblBelop1 = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.lblDate2 = New DataDynamics.ActiveReports.Label
        Me.txtRegnnr1 = New DataDynamics.ActiveReports.TextBox
        Me.txtPersonnr1 = New DataDynamics.ActiveReports.TextBox
        Me.txtBelop1 = New DataDynamics.ActiveReports.TextBox
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Shape5 = New DataDynamics.ActiveReports.Shape
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Line22 = New DataDynamics.ActiveReports.Line
        Me.txtSumPage = New DataDynamics.ActiveReports.TextBox
        Me.txtCountTot = New DataDynamics.ActiveReports.TextBox
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.txtPage = New DataDynamics.ActiveReports.TextBox
        Me.txtSumBel = New DataDynamics.ActiveReports.TextBox
        Me.txtCount = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtEmployeee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDate1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRegnnr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPersonnr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBelop1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDate2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRegnnr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPersonnr1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBelop1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCountTot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumBel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCount, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnCount = 3
        Me.Detail.ColumnSpacing = 0.09791667!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtRegnnr1, Me.txtPersonnr1, Me.txtBelop1})
        Me.Detail.Height = 0.21875!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtEmployeee, Me.Shape3, Me.Label8, Me.Image2, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.Label18, Me.Line19, Me.Line20, Me.Line21, Me.lblSelection, Me.lblDate1, Me.Label26, Me.Label27, Me.Line23, Me.Label28, Me.Label29, Me.Line24, Me.Label30, Me.Line25, Me.Shape6})
        Me.ReportHeader.Height = 2.551389!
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
        Me.PageHeader.CanGrow = False
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Image1, Me.lblHeader, Me.lblRegnnr1, Me.lblPersonnr1, Me.lblBelop1, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Line16, Me.lblDate2})
        Me.PageHeader.Height = 0.7291667!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line15, Me.Shape5, Me.Label20, Me.Label21, Me.Label22, Me.Label23, Me.Label24, Me.Line22, Me.txtSumPage, Me.txtCountTot, Me.Label25, Me.txtPage, Me.txtSumBel, Me.txtCount})
        Me.PageFooter.Height = 0.8944445!
        Me.PageFooter.Name = "PageFooter"
        '
        'txtEmployeee
        '
        Me.txtEmployeee.CanGrow = False
        Me.txtEmployeee.DistinctField = Nothing
        Me.txtEmployeee.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmployeee.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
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
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label8.HyperLink = Nothing
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.SizeF(3.051389!, 0.1965278!)
        Me.Label8.Text = "Behandlarens ydernr, navn og adresse"
        '
        'Image2
        '
        Me.Image2.HyperLink = Nothing
        Me.Image2.Image = CType(resources.GetObject("Image2.Image"), System.Drawing.Image)
        Me.Image2.LineColor = System.Drawing.Color.Black
        Me.Image2.LineWeight = 1.0!
        Me.Image2.Location = CType(resources.GetObject("Image2.Location"), System.Drawing.PointF)
        Me.Image2.Name = "Image2"
        Me.Image2.Size = New System.Drawing.SizeF(0.39375!, 0.39375!)
        Me.Image2.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label9.HyperLink = Nothing
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.PointF)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.SizeF(2.755556!, 0.1965278!)
        Me.Label9.Text = "DEN OFFENTLIGE SYGESIKRING"
        '
        'Label10
        '
        Me.Label10.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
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
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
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
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label12.HyperLink = Nothing
        Me.Label12.Location = CType(resources.GetObject("Label12.Location"), System.Drawing.PointF)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.Label12.Text = "Beløb"
        '
        'Label13
        '
        Me.Label13.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label13.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label13.HyperLink = Nothing
        Me.Label13.Location = CType(resources.GetObject("Label13.Location"), System.Drawing.PointF)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.SizeF(0.5909723!, 0.1965278!)
        Me.Label13.Text = "Regnnr."
        '
        'Label14
        '
        Me.Label14.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label14.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label14.HyperLink = Nothing
        Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.SizeF(0.7868056!, 0.1965278!)
        Me.Label14.Text = "Personnr."
        '
        'Label15
        '
        Me.Label15.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label15.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label15.HyperLink = Nothing
        Me.Label15.Location = CType(resources.GetObject("Label15.Location"), System.Drawing.PointF)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.Label15.Text = "Beløb"
        '
        'Label16
        '
        Me.Label16.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label16.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label16.HyperLink = Nothing
        Me.Label16.Location = CType(resources.GetObject("Label16.Location"), System.Drawing.PointF)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.SizeF(0.5902778!, 0.1965278!)
        Me.Label16.Text = "Regnnr."
        '
        'Label17
        '
        Me.Label17.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label17.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label17.HyperLink = Nothing
        Me.Label17.Location = CType(resources.GetObject("Label17.Location"), System.Drawing.PointF)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.Label17.Text = "Personnr."
        '
        'Label18
        '
        Me.Label18.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label18.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label18.HyperLink = Nothing
        Me.Label18.Location = CType(resources.GetObject("Label18.Location"), System.Drawing.PointF)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.Label18.Text = "Beløb"
        '
        'Line19
        '
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.X1 = 0.0!
        Me.Line19.X2 = 6.495833!
        Me.Line19.Y1 = 2.522917!
        Me.Line19.Y2 = 2.522917!
        '
        'Line20
        '
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.X1 = 0.0!
        Me.Line20.X2 = 6.495833!
        Me.Line20.Y1 = 0.6888889!
        Me.Line20.Y2 = 0.6888889!
        '
        'Line21
        '
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.X1 = 3.9375!
        Me.Line21.X2 = 3.9375!
        Me.Line21.Y1 = 0.6875!
        Me.Line21.Y2 = 1.604167!
        '
        'lblSelection
        '
        Me.lblSelection.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelection.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.lblSelection.HyperLink = Nothing
        Me.lblSelection.Location = CType(resources.GetObject("lblSelection.Location"), System.Drawing.PointF)
        Me.lblSelection.Name = "lblSelection"
        Me.lblSelection.Size = New System.Drawing.SizeF(1.870139!, 0.39375!)
        Me.lblSelection.Text = "Sygesikringsoppgørelse for April måned"
        '
        'lblDate1
        '
        Me.lblDate1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblDate1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.lblDate1.HyperLink = Nothing
        Me.lblDate1.Location = CType(resources.GetObject("lblDate1.Location"), System.Drawing.PointF)
        Me.lblDate1.Name = "lblDate1"
        Me.lblDate1.Size = New System.Drawing.SizeF(2.854167!, 0.1965278!)
        Me.lblDate1.Text = Nothing
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label26.HyperLink = Nothing
        Me.Label26.Location = CType(resources.GetObject("Label26.Location"), System.Drawing.PointF)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.SizeF(2.947917!, 0.15625!)
        Me.Label26.Text = "Udfyldes af amtskommunen"
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label27.HyperLink = Nothing
        Me.Label27.Location = CType(resources.GetObject("Label27.Location"), System.Drawing.PointF)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.SizeF(0.1979167!, 0.1979167!)
        Me.Label27.Text = "År"
        '
        'Line23
        '
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.X1 = 3.936805!
        Me.Line23.X2 = 3.936805!
        Me.Line23.Y1 = 1.870139!
        Me.Line23.Y2 = 2.263889!
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label28.HyperLink = Nothing
        Me.Label28.Location = CType(resources.GetObject("Label28.Location"), System.Drawing.PointF)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.SizeF(0.9840278!, 0.1965278!)
        Me.Label28.Text = "Bundt nummer"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label29.HyperLink = Nothing
        Me.Label29.Location = CType(resources.GetObject("Label29.Location"), System.Drawing.PointF)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.SizeF(0.6875!, 0.1979167!)
        Me.Label29.Text = "Ugenummer"
        '
        'Line24
        '
        Me.Line24.LineWeight = 1.0!
        Me.Line24.Name = "Line24"
        Me.Line24.X1 = 4.724306!
        Me.Line24.X2 = 4.724306!
        Me.Line24.Y1 = 1.870139!
        Me.Line24.Y2 = 2.263889!
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label30.HyperLink = Nothing
        Me.Label30.Location = CType(resources.GetObject("Label30.Location"), System.Drawing.PointF)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.SizeF(0.78125!, 0.1875!)
        Me.Label30.Text = "Løbenummer"
        '
        'Line25
        '
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.X1 = 5.610417!
        Me.Line25.X2 = 5.610417!
        Me.Line25.Y1 = 1.870139!
        Me.Line25.Y2 = 2.263889!
        '
        'Shape6
        '
        Me.Shape6.Location = CType(resources.GetObject("Shape6.Location"), System.Drawing.PointF)
        Me.Shape6.Name = "Shape6"
        Me.Shape6.Size = New System.Drawing.SizeF(6.495833!, 0.39375!)
        '
        'Image1
        '
        Me.Image1.HyperLink = Nothing
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.LineColor = System.Drawing.Color.Black
        Me.Image1.LineWeight = 1.0!
        Me.Image1.Location = CType(resources.GetObject("Image1.Location"), System.Drawing.PointF)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.SizeF(0.39375!, 0.39375!)
        Me.Image1.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Location = CType(resources.GetObject("lblHeader.Location"), System.Drawing.PointF)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.SizeF(2.755556!, 0.1965278!)
        Me.lblHeader.Text = "DEN OFFENTLIGE SYGESIKRING"
        '
        'lblRegnnr1
        '
        Me.lblRegnnr1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblRegnnr1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegnnr1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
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
        Me.lblPersonnr1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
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
        Me.lblBelop1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.lblBelop1.HyperLink = Nothing
        Me.lblBelop1.Location = CType(resources.GetObject("lblBelop1.Location"), System.Drawing.PointF)
        Me.lblBelop1.Name = "lblBelop1"
        Me.lblBelop1.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.lblBelop1.Text = "Beløb"
        '
        'Label1
        '
        Me.Label1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(0.5909723!, 0.1965278!)
        Me.Label1.Text = "Regnnr."
        '
        'Label2
        '
        Me.Label2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(0.7868056!, 0.1965278!)
        Me.Label2.Text = "Personnr."
        '
        'Label3
        '
        Me.Label3.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.Label3.Text = "Beløb"
        '
        'Label4
        '
        Me.Label4.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(0.5902778!, 0.1965278!)
        Me.Label4.Text = "Regnnr."
        '
        'Label5
        '
        Me.Label5.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.SizeF(0.7875!, 0.1965278!)
        Me.Label5.Text = "Personnr."
        '
        'Label6
        '
        Me.Label6.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.Label6.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label6.HyperLink = Nothing
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.Label6.Text = "Beløb"
        '
        'Line16
        '
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.X1 = 0.0!
        Me.Line16.X2 = 6.495833!
        Me.Line16.Y1 = 0.6888889!
        Me.Line16.Y2 = 0.6888889!
        '
        'lblDate2
        '
        Me.lblDate2.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblDate2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.lblDate2.HyperLink = Nothing
        Me.lblDate2.Location = CType(resources.GetObject("lblDate2.Location"), System.Drawing.PointF)
        Me.lblDate2.Name = "lblDate2"
        Me.lblDate2.Size = New System.Drawing.SizeF(2.854167!, 0.1965278!)
        Me.lblDate2.Text = Nothing
        '
        'txtRegnnr1
        '
        Me.txtRegnnr1.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtRegnnr1.DistinctField = Nothing
        Me.txtRegnnr1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtRegnnr1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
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
        Me.txtPersonnr1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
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
        Me.txtBelop1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtBelop1.Location = CType(resources.GetObject("txtBelop1.Location"), System.Drawing.PointF)
        Me.txtBelop1.MultiLine = False
        Me.txtBelop1.Name = "txtBelop1"
        Me.txtBelop1.OutputFormat = "#,##0.00"
        Me.txtBelop1.Size = New System.Drawing.SizeF(0.6888889!, 0.1965278!)
        Me.txtBelop1.Text = Nothing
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
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label20.HyperLink = Nothing
        Me.Label20.Location = CType(resources.GetObject("Label20.Location"), System.Drawing.PointF)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.SizeF(1.677083!, 0.15625!)
        Me.Label20.Text = "Behandlerens underskrift"
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label21.HyperLink = Nothing
        Me.Label21.Location = CType(resources.GetObject("Label21.Location"), System.Drawing.PointF)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.SizeF(0.8020833!, 0.15625!)
        Me.Label21.Text = "Beløb/Totalt"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label22.HyperLink = Nothing
        Me.Label22.Location = CType(resources.GetObject("Label22.Location"), System.Drawing.PointF)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.SizeF(1.416667!, 0.15625!)
        Me.Label22.Text = "Antal regninger/Totalt"
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.Label23.HyperLink = Nothing
        Me.Label23.Location = CType(resources.GetObject("Label23.Location"), System.Drawing.PointF)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.SizeF(0.4895833!, 0.15625!)
        Me.Label23.Text = "Dato"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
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
        'txtSumPage
        '
        Me.txtSumPage.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtSumPage.DataField = "Hon"
        Me.txtSumPage.DistinctField = Nothing
        Me.txtSumPage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSumPage.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtSumPage.Location = CType(resources.GetObject("txtSumPage.Location"), System.Drawing.PointF)
        Me.txtSumPage.Name = "txtSumPage"
        Me.txtSumPage.OutputFormat = Nothing
        Me.txtSumPage.Size = New System.Drawing.SizeF(0.7604167!, 0.15625!)
        Me.txtSumPage.SummaryType = DataDynamics.ActiveReports.SummaryType.PageTotal
        Me.txtSumPage.Text = Nothing
        '
        'txtCountTot
        '
        Me.txtCountTot.DistinctField = Nothing
        Me.txtCountTot.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountTot.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtCountTot.Location = CType(resources.GetObject("txtCountTot.Location"), System.Drawing.PointF)
        Me.txtCountTot.Name = "txtCountTot"
        Me.txtCountTot.OutputFormat = Nothing
        Me.txtCountTot.Size = New System.Drawing.SizeF(0.4791667!, 0.15625!)
        Me.txtCountTot.Text = Nothing
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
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
        Me.txtPage.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtPage.Location = CType(resources.GetObject("txtPage.Location"), System.Drawing.PointF)
        Me.txtPage.Name = "txtPage"
        Me.txtPage.OutputFormat = Nothing
        Me.txtPage.Size = New System.Drawing.SizeF(0.625!, 0.15625!)
        Me.txtPage.Text = Nothing
        '
        'txtSumBel
        '
        Me.txtSumBel.DistinctField = Nothing
        Me.txtSumBel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSumBel.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtSumBel.Location = CType(resources.GetObject("txtSumBel.Location"), System.Drawing.PointF)
        Me.txtSumBel.Name = "txtSumBel"
        Me.txtSumBel.OutputFormat = Nothing
        Me.txtSumBel.Size = New System.Drawing.SizeF(0.8645833!, 0.15625!)
        Me.txtSumBel.Text = Nothing
        '
        'txtCount
        '
        Me.txtCount.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtCount.DataField = "Hon"
        Me.txtCount.DistinctField = Nothing
        Me.txtCount.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCount.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        Me.txtCount.Location = CType(resources.GetObject("txtCount.Location"), System.Drawing.PointF)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.OutputFormat = Nothing
        Me.txtCount.Size = New System.Drawing.SizeF(0.40625!, 0.15625!)
        Me.txtCount.SummaryFunc = DataDynamics.ActiveReports.SummaryFunc.Count
        Me.txtCount.SummaryType = DataDynamics.ActiveReports.SummaryType.PageTotal
        Me.txtCount.Text = Nothing
        '
        'rptDKdos
        '
        Me.DataSource = New DataDynamics.ActiveReports.DataSources.SqlDBDataSource("data source=dbserver.example;initial catalog=DKTalravan;password=<password>;persist security info=True;user id=sa", "Select top 1 * from customer", 30)
        Me.PageSettings.Margins.Bottom = 0.6944444!
        Me.PageSettings.Margins.Left = 0.6944444!
        Me.PageSettings.Margins.Right = 0.6944444!
        Me.PageSettings.Margins.Top = 0.4861111!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.541667!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        CType(Me.txtEmployeee, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDate1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRegnnr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPersonnr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBelop1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDate2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRegnnr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPersonnr1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBelop1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCountTot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumBel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCount, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
