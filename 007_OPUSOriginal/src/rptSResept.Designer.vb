Public Class rptSResept
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Public txtFDato As DataDynamics.ActiveReports.TextBox
    Public txtPasNavn As DataDynamics.ActiveReports.TextBox
    Public txtMed1 As DataDynamics.ActiveReports.TextBox
    Public txtMedForm1 As DataDynamics.ActiveReports.TextBox
    Public txtStrength1 As DataDynamics.ActiveReports.TextBox
    Public txtAmount1 As DataDynamics.ActiveReports.TextBox
    Public txtDescription1 As DataDynamics.ActiveReports.TextBox
    Public txtNoOf1 As DataDynamics.ActiveReports.TextBox
    Public txtInterval1 As DataDynamics.ActiveReports.TextBox
    Public txtOrt As DataDynamics.ActiveReports.TextBox
    Public txtDato As DataDynamics.ActiveReports.TextBox
    Public Line1 As DataDynamics.ActiveReports.Line
    Public Line2 As DataDynamics.ActiveReports.Line
    Public imgBarCode As DataDynamics.ActiveReports.Picture
    Public txtAddress As DataDynamics.ActiveReports.TextBox
    Public txtUtfardare As DataDynamics.ActiveReports.TextBox
    Public txtMed2 As DataDynamics.ActiveReports.TextBox
    Public txtMedForm2 As DataDynamics.ActiveReports.TextBox
    Public txtStrength2 As DataDynamics.ActiveReports.TextBox
    Public txtAmount2 As DataDynamics.ActiveReports.TextBox
    Public txtDescription2 As DataDynamics.ActiveReports.TextBox
    Public txtNoOf2 As DataDynamics.ActiveReports.TextBox
    Public txtInterval2 As DataDynamics.ActiveReports.TextBox
    Public txtSpecType As DataDynamics.ActiveReports.TextBox
    Public txtSpecStrength1 As DataDynamics.ActiveReports.TextBox
    Public txtSpecStrength2 As DataDynamics.ActiveReports.TextBox
    Public txtSpecQuantity1 As DataDynamics.ActiveReports.TextBox
    Public txtSpecQuantity2 As DataDynamics.ActiveReports.TextBox
    Public Barcode1 As DataDynamics.ActiveReports.Barcode

    Public Sub New()
        MyBase.New()
        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()
        Me.PageSettings.Margins.Left = 0.5
        Me.PageSettings.Margins.Top = 0.35
        Me.PageSettings.Margins.Bottom = 0.05
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSResept))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.txtSpecStrength2 = New DataDynamics.ActiveReports.TextBox
        Me.txtFDato = New DataDynamics.ActiveReports.TextBox
        Me.txtPasNavn = New DataDynamics.ActiveReports.TextBox
        Me.txtMed1 = New DataDynamics.ActiveReports.TextBox
        Me.txtMedForm1 = New DataDynamics.ActiveReports.TextBox
        Me.txtStrength1 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount1 = New DataDynamics.ActiveReports.TextBox
        Me.txtDescription1 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf1 = New DataDynamics.ActiveReports.TextBox
        Me.txtInterval1 = New DataDynamics.ActiveReports.TextBox
        Me.txtOrt = New DataDynamics.ActiveReports.TextBox
        Me.txtDato = New DataDynamics.ActiveReports.TextBox
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.imgBarCode = New DataDynamics.ActiveReports.Picture
        Me.txtAddress = New DataDynamics.ActiveReports.TextBox
        Me.txtUtfardare = New DataDynamics.ActiveReports.TextBox
        Me.txtMed2 = New DataDynamics.ActiveReports.TextBox
        Me.txtMedForm2 = New DataDynamics.ActiveReports.TextBox
        Me.txtStrength2 = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount2 = New DataDynamics.ActiveReports.TextBox
        Me.txtDescription2 = New DataDynamics.ActiveReports.TextBox
        Me.txtNoOf2 = New DataDynamics.ActiveReports.TextBox
        Me.txtInterval2 = New DataDynamics.ActiveReports.TextBox
        Me.txtSpecType = New DataDynamics.ActiveReports.TextBox
        Me.txtSpecStrength1 = New DataDynamics.ActiveReports.TextBox
        Me.txtSpecQuantity1 = New DataDynamics.ActiveReports.TextBox
        Me.txtSpecQuantity2 = New DataDynamics.ActiveReports.TextBox
        Me.Barcode1 = New DataDynamics.ActiveReports.Barcode
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        CType(Me.txtSpecStrength2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPasNavn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMedForm1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStrength1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInterval1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgBarCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUtfardare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMed2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMedForm2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStrength2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInterval2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpecType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpecStrength1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpecQuantity1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSpecQuantity2, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Height = 0.0!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtSpecStrength2, Me.txtFDato, Me.txtPasNavn, Me.txtMed1, Me.txtMedForm1, Me.txtStrength1, Me.txtAmount1, Me.txtDescription1, Me.txtNoOf1, Me.txtInterval1, Me.txtOrt, Me.txtDato, Me.Line1, Me.Line2, Me.imgBarCode, Me.txtAddress, Me.txtUtfardare, Me.txtMed2, Me.txtMedForm2, Me.txtStrength2, Me.txtAmount2, Me.txtDescription2, Me.txtNoOf2, Me.txtInterval2, Me.txtSpecType, Me.txtSpecStrength1, Me.txtSpecQuantity1, Me.txtSpecQuantity2, Me.Barcode1})
        Me.PageHeader.Height = 7.21875!
        Me.PageHeader.Name = "PageHeader"
        '
        'txtSpecStrength2
        '
        Me.txtSpecStrength2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecStrength2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecStrength2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecStrength2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecStrength2.CanGrow = False
        Me.txtSpecStrength2.DistinctField = Nothing
        Me.txtSpecStrength2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSpecStrength2.Location = CType(resources.GetObject("txtSpecStrength2.Location"), System.Drawing.PointF)
        Me.txtSpecStrength2.Name = "txtSpecStrength2"
        Me.txtSpecStrength2.OutputFormat = Nothing
        Me.txtSpecStrength2.Size = New System.Drawing.SizeF(4.21875!, 0.1979167!)
        Me.txtSpecStrength2.Text = Nothing
        '
        'txtFDato
        '
        Me.txtFDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtFDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtFDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtFDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtFDato.CanGrow = False
        Me.txtFDato.DistinctField = Nothing
        Me.txtFDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFDato.Location = CType(resources.GetObject("txtFDato.Location"), System.Drawing.PointF)
        Me.txtFDato.Name = "txtFDato"
        Me.txtFDato.OutputFormat = Nothing
        Me.txtFDato.Size = New System.Drawing.SizeF(2.066667!, 0.1965278!)
        Me.txtFDato.Text = Nothing
        '
        'txtPasNavn
        '
        Me.txtPasNavn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPasNavn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPasNavn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPasNavn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPasNavn.CanGrow = False
        Me.txtPasNavn.DistinctField = Nothing
        Me.txtPasNavn.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPasNavn.Location = CType(resources.GetObject("txtPasNavn.Location"), System.Drawing.PointF)
        Me.txtPasNavn.Name = "txtPasNavn"
        Me.txtPasNavn.OutputFormat = Nothing
        Me.txtPasNavn.Size = New System.Drawing.SizeF(2.260417!, 0.59375!)
        Me.txtPasNavn.Text = Nothing
        '
        'txtMed1
        '
        Me.txtMed1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMed1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMed1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMed1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMed1.CanGrow = False
        Me.txtMed1.DistinctField = Nothing
        Me.txtMed1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed1.Location = CType(resources.GetObject("txtMed1.Location"), System.Drawing.PointF)
        Me.txtMed1.Name = "txtMed1"
        Me.txtMed1.OutputFormat = Nothing
        Me.txtMed1.Size = New System.Drawing.SizeF(3.740278!, 0.1965278!)
        Me.txtMed1.Text = Nothing
        '
        'txtMedForm1
        '
        Me.txtMedForm1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMedForm1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMedForm1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMedForm1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMedForm1.CanGrow = False
        Me.txtMedForm1.DistinctField = Nothing
        Me.txtMedForm1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtMedForm1.Location = CType(resources.GetObject("txtMedForm1.Location"), System.Drawing.PointF)
        Me.txtMedForm1.Name = "txtMedForm1"
        Me.txtMedForm1.OutputFormat = Nothing
        Me.txtMedForm1.Size = New System.Drawing.SizeF(1.672917!, 0.1972222!)
        Me.txtMedForm1.Text = Nothing
        '
        'txtStrength1
        '
        Me.txtStrength1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStrength1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStrength1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStrength1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStrength1.CanGrow = False
        Me.txtStrength1.DistinctField = Nothing
        Me.txtStrength1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtStrength1.Location = CType(resources.GetObject("txtStrength1.Location"), System.Drawing.PointF)
        Me.txtStrength1.Name = "txtStrength1"
        Me.txtStrength1.OutputFormat = Nothing
        Me.txtStrength1.Size = New System.Drawing.SizeF(0.8861111!, 0.1972222!)
        Me.txtStrength1.Text = Nothing
        '
        'txtAmount1
        '
        Me.txtAmount1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmount1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmount1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmount1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmount1.CanGrow = False
        Me.txtAmount1.DistinctField = Nothing
        Me.txtAmount1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount1.Location = CType(resources.GetObject("txtAmount1.Location"), System.Drawing.PointF)
        Me.txtAmount1.Name = "txtAmount1"
        Me.txtAmount1.OutputFormat = Nothing
        Me.txtAmount1.Size = New System.Drawing.SizeF(1.476389!, 0.1972222!)
        Me.txtAmount1.Text = Nothing
        '
        'txtDescription1
        '
        Me.txtDescription1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDescription1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDescription1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDescription1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDescription1.CanGrow = False
        Me.txtDescription1.DistinctField = Nothing
        Me.txtDescription1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtDescription1.Location = CType(resources.GetObject("txtDescription1.Location"), System.Drawing.PointF)
        Me.txtDescription1.Name = "txtDescription1"
        Me.txtDescription1.OutputFormat = Nothing
        Me.txtDescription1.Size = New System.Drawing.SizeF(4.083333!, 1.177083!)
        Me.txtDescription1.Text = Nothing
        '
        'txtNoOf1
        '
        Me.txtNoOf1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNoOf1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNoOf1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNoOf1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNoOf1.CanGrow = False
        Me.txtNoOf1.DistinctField = Nothing
        Me.txtNoOf1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf1.Location = CType(resources.GetObject("txtNoOf1.Location"), System.Drawing.PointF)
        Me.txtNoOf1.Name = "txtNoOf1"
        Me.txtNoOf1.OutputFormat = Nothing
        Me.txtNoOf1.Size = New System.Drawing.SizeF(0.8680556!, 0.1979167!)
        Me.txtNoOf1.Text = Nothing
        '
        'txtInterval1
        '
        Me.txtInterval1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtInterval1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtInterval1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtInterval1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtInterval1.CanGrow = False
        Me.txtInterval1.DistinctField = Nothing
        Me.txtInterval1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtInterval1.Location = CType(resources.GetObject("txtInterval1.Location"), System.Drawing.PointF)
        Me.txtInterval1.Name = "txtInterval1"
        Me.txtInterval1.OutputFormat = Nothing
        Me.txtInterval1.Size = New System.Drawing.SizeF(0.8854167!, 0.1979167!)
        Me.txtInterval1.Text = Nothing
        '
        'txtOrt
        '
        Me.txtOrt.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOrt.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOrt.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOrt.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtOrt.CanGrow = False
        Me.txtOrt.DistinctField = Nothing
        Me.txtOrt.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOrt.Location = CType(resources.GetObject("txtOrt.Location"), System.Drawing.PointF)
        Me.txtOrt.Name = "txtOrt"
        Me.txtOrt.OutputFormat = Nothing
        Me.txtOrt.Size = New System.Drawing.SizeF(2.5!, 0.1979167!)
        Me.txtOrt.Text = Nothing
        '
        'txtDato
        '
        Me.txtDato.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDato.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDato.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDato.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDato.CanGrow = False
        Me.txtDato.DistinctField = Nothing
        Me.txtDato.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDato.Location = CType(resources.GetObject("txtDato.Location"), System.Drawing.PointF)
        Me.txtDato.Name = "txtDato"
        Me.txtDato.OutputFormat = Nothing
        Me.txtDato.Size = New System.Drawing.SizeF(1.458333!, 0.1979167!)
        Me.txtDato.Text = Nothing
        '
        'Line1
        '
        Me.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 3.9375!
        Me.Line1.X2 = 0.1666667!
        Me.Line1.Y1 = 3.402778!
        Me.Line1.Y2 = 5.381945!
        '
        'Line2
        '
        Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.1458333!
        Me.Line2.X2 = 3.9375!
        Me.Line2.Y1 = 3.402778!
        Me.Line2.Y2 = 5.381945!
        '
        'imgBarCode
        '
        Me.imgBarCode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgBarCode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgBarCode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgBarCode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgBarCode.HyperLink = Nothing
        Me.imgBarCode.Image = Nothing
        Me.imgBarCode.ImageData = Nothing
        Me.imgBarCode.LineColor = System.Drawing.Color.Black
        Me.imgBarCode.LineWeight = 1.0!
        Me.imgBarCode.Location = CType(resources.GetObject("imgBarCode.Location"), System.Drawing.PointF)
        Me.imgBarCode.Name = "imgBarCode"
        Me.imgBarCode.Size = New System.Drawing.SizeF(2.020833!, 0.5416667!)
        '
        'txtAddress
        '
        Me.txtAddress.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddress.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddress.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddress.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAddress.CanGrow = False
        Me.txtAddress.DistinctField = Nothing
        Me.txtAddress.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAddress.Location = CType(resources.GetObject("txtAddress.Location"), System.Drawing.PointF)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.OutputFormat = Nothing
        Me.txtAddress.Size = New System.Drawing.SizeF(1.927083!, 0.8020833!)
        Me.txtAddress.Text = Nothing
        '
        'txtUtfardare
        '
        Me.txtUtfardare.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.txtUtfardare.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtUtfardare.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtUtfardare.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtUtfardare.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtUtfardare.CanGrow = False
        Me.txtUtfardare.DistinctField = Nothing
        Me.txtUtfardare.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtUtfardare.Location = CType(resources.GetObject("txtUtfardare.Location"), System.Drawing.PointF)
        Me.txtUtfardare.Name = "txtUtfardare"
        Me.txtUtfardare.OutputFormat = Nothing
        Me.txtUtfardare.Size = New System.Drawing.SizeF(2.0!, 0.2916667!)
        Me.txtUtfardare.Text = Nothing
        '
        'txtMed2
        '
        Me.txtMed2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMed2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMed2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMed2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMed2.CanGrow = False
        Me.txtMed2.DistinctField = Nothing
        Me.txtMed2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMed2.Location = CType(resources.GetObject("txtMed2.Location"), System.Drawing.PointF)
        Me.txtMed2.Name = "txtMed2"
        Me.txtMed2.OutputFormat = Nothing
        Me.txtMed2.Size = New System.Drawing.SizeF(3.75!, 0.1965278!)
        Me.txtMed2.Text = Nothing
        '
        'txtMedForm2
        '
        Me.txtMedForm2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMedForm2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMedForm2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMedForm2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMedForm2.CanGrow = False
        Me.txtMedForm2.DistinctField = Nothing
        Me.txtMedForm2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtMedForm2.Location = CType(resources.GetObject("txtMedForm2.Location"), System.Drawing.PointF)
        Me.txtMedForm2.Name = "txtMedForm2"
        Me.txtMedForm2.OutputFormat = Nothing
        Me.txtMedForm2.Size = New System.Drawing.SizeF(1.672917!, 0.1972222!)
        Me.txtMedForm2.Text = Nothing
        '
        'txtStrength2
        '
        Me.txtStrength2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStrength2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStrength2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStrength2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtStrength2.CanGrow = False
        Me.txtStrength2.DistinctField = Nothing
        Me.txtStrength2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtStrength2.Location = CType(resources.GetObject("txtStrength2.Location"), System.Drawing.PointF)
        Me.txtStrength2.Name = "txtStrength2"
        Me.txtStrength2.OutputFormat = Nothing
        Me.txtStrength2.Size = New System.Drawing.SizeF(0.8861111!, 0.1972222!)
        Me.txtStrength2.Text = Nothing
        '
        'txtAmount2
        '
        Me.txtAmount2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmount2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmount2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmount2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmount2.CanGrow = False
        Me.txtAmount2.DistinctField = Nothing
        Me.txtAmount2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtAmount2.Location = CType(resources.GetObject("txtAmount2.Location"), System.Drawing.PointF)
        Me.txtAmount2.Name = "txtAmount2"
        Me.txtAmount2.OutputFormat = Nothing
        Me.txtAmount2.Size = New System.Drawing.SizeF(1.476389!, 0.1972222!)
        Me.txtAmount2.Text = Nothing
        '
        'txtDescription2
        '
        Me.txtDescription2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDescription2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDescription2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDescription2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtDescription2.CanGrow = False
        Me.txtDescription2.DistinctField = Nothing
        Me.txtDescription2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtDescription2.Location = CType(resources.GetObject("txtDescription2.Location"), System.Drawing.PointF)
        Me.txtDescription2.Name = "txtDescription2"
        Me.txtDescription2.OutputFormat = Nothing
        Me.txtDescription2.Size = New System.Drawing.SizeF(4.083333!, 1.197917!)
        Me.txtDescription2.Text = Nothing
        '
        'txtNoOf2
        '
        Me.txtNoOf2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNoOf2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNoOf2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNoOf2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtNoOf2.CanGrow = False
        Me.txtNoOf2.DistinctField = Nothing
        Me.txtNoOf2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtNoOf2.Location = CType(resources.GetObject("txtNoOf2.Location"), System.Drawing.PointF)
        Me.txtNoOf2.Name = "txtNoOf2"
        Me.txtNoOf2.OutputFormat = Nothing
        Me.txtNoOf2.Size = New System.Drawing.SizeF(0.8680556!, 0.1979167!)
        Me.txtNoOf2.Text = Nothing
        '
        'txtInterval2
        '
        Me.txtInterval2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtInterval2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtInterval2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtInterval2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtInterval2.CanGrow = False
        Me.txtInterval2.DistinctField = Nothing
        Me.txtInterval2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtInterval2.Location = CType(resources.GetObject("txtInterval2.Location"), System.Drawing.PointF)
        Me.txtInterval2.Name = "txtInterval2"
        Me.txtInterval2.OutputFormat = Nothing
        Me.txtInterval2.Size = New System.Drawing.SizeF(0.8854167!, 0.1979167!)
        Me.txtInterval2.Text = Nothing
        '
        'txtSpecType
        '
        Me.txtSpecType.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecType.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecType.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecType.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecType.CanGrow = False
        Me.txtSpecType.DistinctField = Nothing
        Me.txtSpecType.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSpecType.Location = CType(resources.GetObject("txtSpecType.Location"), System.Drawing.PointF)
        Me.txtSpecType.Name = "txtSpecType"
        Me.txtSpecType.OutputFormat = Nothing
        Me.txtSpecType.Size = New System.Drawing.SizeF(1.180556!, 0.4270833!)
        Me.txtSpecType.Text = Nothing
        Me.txtSpecType.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Bottom
        '
        'txtSpecStrength1
        '
        Me.txtSpecStrength1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecStrength1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecStrength1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecStrength1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecStrength1.CanGrow = False
        Me.txtSpecStrength1.DistinctField = Nothing
        Me.txtSpecStrength1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSpecStrength1.Location = CType(resources.GetObject("txtSpecStrength1.Location"), System.Drawing.PointF)
        Me.txtSpecStrength1.Name = "txtSpecStrength1"
        Me.txtSpecStrength1.OutputFormat = Nothing
        Me.txtSpecStrength1.Size = New System.Drawing.SizeF(0.8861111!, 0.1972222!)
        Me.txtSpecStrength1.Text = Nothing
        '
        'txtSpecQuantity1
        '
        Me.txtSpecQuantity1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecQuantity1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecQuantity1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecQuantity1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecQuantity1.CanGrow = False
        Me.txtSpecQuantity1.DistinctField = Nothing
        Me.txtSpecQuantity1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSpecQuantity1.Location = CType(resources.GetObject("txtSpecQuantity1.Location"), System.Drawing.PointF)
        Me.txtSpecQuantity1.Name = "txtSpecQuantity1"
        Me.txtSpecQuantity1.OutputFormat = Nothing
        Me.txtSpecQuantity1.Size = New System.Drawing.SizeF(0.8861111!, 0.1972222!)
        Me.txtSpecQuantity1.Text = Nothing
        '
        'txtSpecQuantity2
        '
        Me.txtSpecQuantity2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecQuantity2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecQuantity2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecQuantity2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSpecQuantity2.CanGrow = False
        Me.txtSpecQuantity2.DistinctField = Nothing
        Me.txtSpecQuantity2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtSpecQuantity2.Location = CType(resources.GetObject("txtSpecQuantity2.Location"), System.Drawing.PointF)
        Me.txtSpecQuantity2.Name = "txtSpecQuantity2"
        Me.txtSpecQuantity2.OutputFormat = Nothing
        Me.txtSpecQuantity2.Size = New System.Drawing.SizeF(4.1875!, 0.1979167!)
        Me.txtSpecQuantity2.Text = Nothing
        '
        'Barcode1
        '
        Me.Barcode1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Barcode1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Barcode1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Barcode1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Barcode1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Barcode1.Location = CType(resources.GetObject("Barcode1.Location"), System.Drawing.PointF)
        Me.Barcode1.Name = "Barcode1"
        Me.Barcode1.Size = New System.Drawing.SizeF(2.020833!, 0.5416667!)
        Me.Barcode1.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_C
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'rptSResept
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 5.114583!
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        CType(Me.txtSpecStrength2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPasNavn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMedForm1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStrength1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInterval1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgBarCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUtfardare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMed2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMedForm2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStrength2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInterval2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpecType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpecStrength1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpecQuantity1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSpecQuantity2, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Public Sub rptSResept_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        On Error Resume Next

    End Sub
End Class
