<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptBankgiro45
    Inherits DataDynamics.ActiveReports.ActiveReport

    'Required by the Active Reports Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptBankgiro45))
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.artxtInterestDate = New DataDynamics.ActiveReports.TextBox
        Me.arlblInvoiceDate = New DataDynamics.ActiveReports.Label
        Me.arlblTermin = New DataDynamics.ActiveReports.Label
        Me.arlblInvoiceNumber = New DataDynamics.ActiveReports.Label
        Me.arlblPatientId = New DataDynamics.ActiveReports.Label
        Me.arlblInterestDate = New DataDynamics.ActiveReports.Label
        Me.artxtInvoiceDate = New DataDynamics.ActiveReports.TextBox
        Me.artxtTermin = New DataDynamics.ActiveReports.TextBox
        Me.TextBox4 = New DataDynamics.ActiveReports.TextBox
        Me.artxtAccountNumber = New DataDynamics.ActiveReports.TextBox
        Me.artxtAmount = New DataDynamics.ActiveReports.TextBox
        Me.artxtPatientId = New DataDynamics.ActiveReports.TextBox
        Me.artxtInvoiceNumber = New DataDynamics.ActiveReports.TextBox
        Me.artxtReceiver = New DataDynamics.ActiveReports.TextBox
        Me.artxtName = New DataDynamics.ActiveReports.TextBox
        Me.artxtAddress1 = New DataDynamics.ActiveReports.TextBox
        Me.artxtAddress2 = New DataDynamics.ActiveReports.TextBox
        Me.artxtPostalcode = New DataDynamics.ActiveReports.TextBox
        Me.artxtCity = New DataDynamics.ActiveReports.TextBox
        CType(Me.artxtInterestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblInvoiceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblInvoiceNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblPatientId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblInterestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtInvoiceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtAccountNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtPatientId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtInvoiceNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtPostalcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.artxtInterestDate, Me.arlblInvoiceDate, Me.arlblTermin, Me.arlblInvoiceNumber, Me.arlblPatientId, Me.arlblInterestDate, Me.artxtInvoiceDate, Me.artxtTermin, Me.TextBox4, Me.artxtAccountNumber, Me.artxtAmount, Me.artxtPatientId, Me.artxtInvoiceNumber, Me.artxtReceiver, Me.artxtName, Me.artxtAddress1, Me.artxtAddress2, Me.artxtPostalcode, Me.artxtCity})
        Me.Detail1.Height = 3.484252!
        Me.Detail1.Name = "Detail1"
        '
        'artxtInterestDate
        '
        Me.artxtInterestDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInterestDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInterestDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInterestDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInterestDate.DistinctField = Nothing
        Me.artxtInterestDate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtInterestDate.Location = CType(resources.GetObject("artxtInterestDate.Location"), System.Drawing.PointF)
        Me.artxtInterestDate.Name = "artxtInterestDate"
        Me.artxtInterestDate.OutputFormat = Nothing
        Me.artxtInterestDate.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
        Me.artxtInterestDate.Text = Nothing
        '
        'arlblInvoiceDate
        '
        Me.arlblInvoiceDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoiceDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoiceDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoiceDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoiceDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.arlblInvoiceDate.HyperLink = Nothing
        Me.arlblInvoiceDate.Location = CType(resources.GetObject("arlblInvoiceDate.Location"), System.Drawing.PointF)
        Me.arlblInvoiceDate.Name = "arlblInvoiceDate"
        Me.arlblInvoiceDate.Size = New System.Drawing.SizeF(0.9201389!, 0.1875!)
        Me.arlblInvoiceDate.Text = "Fakturadatum:"
        '
        'arlblTermin
        '
        Me.arlblTermin.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblTermin.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblTermin.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblTermin.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblTermin.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.arlblTermin.HyperLink = Nothing
        Me.arlblTermin.Location = CType(resources.GetObject("arlblTermin.Location"), System.Drawing.PointF)
        Me.arlblTermin.Name = "arlblTermin"
        Me.arlblTermin.Size = New System.Drawing.SizeF(0.875!, 0.1875!)
        Me.arlblTermin.Text = "Termin:"
        Me.arlblTermin.Visible = False
        '
        'arlblInvoiceNumber
        '
        Me.arlblInvoiceNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoiceNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoiceNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoiceNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoiceNumber.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.arlblInvoiceNumber.HyperLink = Nothing
        Me.arlblInvoiceNumber.Location = CType(resources.GetObject("arlblInvoiceNumber.Location"), System.Drawing.PointF)
        Me.arlblInvoiceNumber.Name = "arlblInvoiceNumber"
        Me.arlblInvoiceNumber.Size = New System.Drawing.SizeF(0.9201389!, 0.1875!)
        Me.arlblInvoiceNumber.Text = "Faktura Nr:"
        '
        'arlblPatientId
        '
        Me.arlblPatientId.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblPatientId.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblPatientId.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblPatientId.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblPatientId.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.arlblPatientId.HyperLink = Nothing
        Me.arlblPatientId.Location = CType(resources.GetObject("arlblPatientId.Location"), System.Drawing.PointF)
        Me.arlblPatientId.Name = "arlblPatientId"
        Me.arlblPatientId.Size = New System.Drawing.SizeF(0.9201389!, 0.1875!)
        Me.arlblPatientId.Text = "Patient Nr:"
        '
        'arlblInterestDate
        '
        Me.arlblInterestDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInterestDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInterestDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInterestDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInterestDate.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.arlblInterestDate.HyperLink = Nothing
        Me.arlblInterestDate.Location = CType(resources.GetObject("arlblInterestDate.Location"), System.Drawing.PointF)
        Me.arlblInterestDate.Name = "arlblInterestDate"
        Me.arlblInterestDate.Size = New System.Drawing.SizeF(0.9201389!, 0.1875!)
        Me.arlblInterestDate.Text = "Förfallodatum:"
        '
        'artxtInvoiceDate
        '
        Me.artxtInvoiceDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoiceDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoiceDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoiceDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoiceDate.DistinctField = Nothing
        Me.artxtInvoiceDate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtInvoiceDate.Location = CType(resources.GetObject("artxtInvoiceDate.Location"), System.Drawing.PointF)
        Me.artxtInvoiceDate.Name = "artxtInvoiceDate"
        Me.artxtInvoiceDate.OutputFormat = Nothing
        Me.artxtInvoiceDate.Size = New System.Drawing.SizeF(0.8333333!, 0.2083333!)
        Me.artxtInvoiceDate.Text = Nothing
        '
        'artxtTermin
        '
        Me.artxtTermin.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtTermin.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtTermin.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtTermin.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtTermin.DistinctField = Nothing
        Me.artxtTermin.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtTermin.Location = CType(resources.GetObject("artxtTermin.Location"), System.Drawing.PointF)
        Me.artxtTermin.Name = "artxtTermin"
        Me.artxtTermin.OutputFormat = Nothing
        Me.artxtTermin.Size = New System.Drawing.SizeF(0.8541667!, 0.2083333!)
        Me.artxtTermin.Text = Nothing
        '
        'TextBox4
        '
        Me.TextBox4.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.TextBox4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.TextBox4.CanGrow = False
        Me.TextBox4.DistinctField = Nothing
        Me.TextBox4.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextBox4.Location = CType(resources.GetObject("TextBox4.Location"), System.Drawing.PointF)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.OutputFormat = Nothing
        Me.TextBox4.Size = New System.Drawing.SizeF(1.562992!, 0.2244094!)
        Me.TextBox4.Text = Nothing
        '
        'artxtAccountNumber
        '
        Me.artxtAccountNumber.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.artxtAccountNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountNumber.CanGrow = False
        Me.artxtAccountNumber.DistinctField = Nothing
        Me.artxtAccountNumber.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtAccountNumber.Location = CType(resources.GetObject("artxtAccountNumber.Location"), System.Drawing.PointF)
        Me.artxtAccountNumber.Name = "artxtAccountNumber"
        Me.artxtAccountNumber.OutputFormat = Nothing
        Me.artxtAccountNumber.Size = New System.Drawing.SizeF(1.468504!, 0.2086614!)
        Me.artxtAccountNumber.Text = Nothing
        '
        'artxtAmount
        '
        Me.artxtAmount.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.artxtAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAmount.CanGrow = False
        Me.artxtAmount.DistinctField = Nothing
        Me.artxtAmount.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtAmount.Location = CType(resources.GetObject("artxtAmount.Location"), System.Drawing.PointF)
        Me.artxtAmount.Name = "artxtAmount"
        Me.artxtAmount.OutputFormat = Nothing
        Me.artxtAmount.Size = New System.Drawing.SizeF(1.46875!, 0.2083333!)
        Me.artxtAmount.Text = Nothing
        '
        'artxtPatientId
        '
        Me.artxtPatientId.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPatientId.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPatientId.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPatientId.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPatientId.DistinctField = Nothing
        Me.artxtPatientId.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtPatientId.Location = CType(resources.GetObject("artxtPatientId.Location"), System.Drawing.PointF)
        Me.artxtPatientId.Name = "artxtPatientId"
        Me.artxtPatientId.OutputFormat = Nothing
        Me.artxtPatientId.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
        Me.artxtPatientId.Text = Nothing
        '
        'artxtInvoiceNumber
        '
        Me.artxtInvoiceNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoiceNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoiceNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoiceNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoiceNumber.DistinctField = Nothing
        Me.artxtInvoiceNumber.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtInvoiceNumber.Location = CType(resources.GetObject("artxtInvoiceNumber.Location"), System.Drawing.PointF)
        Me.artxtInvoiceNumber.Name = "artxtInvoiceNumber"
        Me.artxtInvoiceNumber.OutputFormat = Nothing
        Me.artxtInvoiceNumber.Size = New System.Drawing.SizeF(0.8229167!, 0.2083333!)
        Me.artxtInvoiceNumber.Text = Nothing
        '
        'artxtReceiver
        '
        Me.artxtReceiver.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReceiver.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReceiver.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReceiver.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReceiver.CanGrow = False
        Me.artxtReceiver.DistinctField = Nothing
        Me.artxtReceiver.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtReceiver.Location = CType(resources.GetObject("artxtReceiver.Location"), System.Drawing.PointF)
        Me.artxtReceiver.Name = "artxtReceiver"
        Me.artxtReceiver.OutputFormat = Nothing
        Me.artxtReceiver.Size = New System.Drawing.SizeF(2.874016!, 0.4055118!)
        Me.artxtReceiver.Text = Nothing
        '
        'artxtName
        '
        Me.artxtName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtName.CanGrow = False
        Me.artxtName.DistinctField = Nothing
        Me.artxtName.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtName.Location = CType(resources.GetObject("artxtName.Location"), System.Drawing.PointF)
        Me.artxtName.Name = "artxtName"
        Me.artxtName.OutputFormat = Nothing
        Me.artxtName.Size = New System.Drawing.SizeF(3.625!, 0.18!)
        Me.artxtName.Text = Nothing
        '
        'artxtAddress1
        '
        Me.artxtAddress1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAddress1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAddress1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAddress1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAddress1.CanGrow = False
        Me.artxtAddress1.DistinctField = Nothing
        Me.artxtAddress1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtAddress1.Location = CType(resources.GetObject("artxtAddress1.Location"), System.Drawing.PointF)
        Me.artxtAddress1.Name = "artxtAddress1"
        Me.artxtAddress1.OutputFormat = Nothing
        Me.artxtAddress1.Size = New System.Drawing.SizeF(3.625!, 0.18!)
        Me.artxtAddress1.Text = Nothing
        '
        'artxtAddress2
        '
        Me.artxtAddress2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAddress2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAddress2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAddress2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAddress2.CanGrow = False
        Me.artxtAddress2.DistinctField = Nothing
        Me.artxtAddress2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtAddress2.Location = CType(resources.GetObject("artxtAddress2.Location"), System.Drawing.PointF)
        Me.artxtAddress2.Name = "artxtAddress2"
        Me.artxtAddress2.OutputFormat = Nothing
        Me.artxtAddress2.Size = New System.Drawing.SizeF(3.625!, 0.18!)
        Me.artxtAddress2.Text = Nothing
        '
        'artxtPostalcode
        '
        Me.artxtPostalcode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPostalcode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPostalcode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPostalcode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPostalcode.CanGrow = False
        Me.artxtPostalcode.DistinctField = Nothing
        Me.artxtPostalcode.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtPostalcode.Location = CType(resources.GetObject("artxtPostalcode.Location"), System.Drawing.PointF)
        Me.artxtPostalcode.Name = "artxtPostalcode"
        Me.artxtPostalcode.OutputFormat = Nothing
        Me.artxtPostalcode.Size = New System.Drawing.SizeF(0.6875!, 0.18!)
        Me.artxtPostalcode.Text = Nothing
        '
        'artxtCity
        '
        Me.artxtCity.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCity.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCity.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCity.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCity.CanGrow = False
        Me.artxtCity.DistinctField = Nothing
        Me.artxtCity.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtCity.Location = CType(resources.GetObject("artxtCity.Location"), System.Drawing.PointF)
        Me.artxtCity.Name = "artxtCity"
        Me.artxtCity.OutputFormat = Nothing
        Me.artxtCity.Size = New System.Drawing.SizeF(2.572917!, 0.18!)
        Me.artxtCity.Text = Nothing
        '
        'rptBankgiro45
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 8.28125!
        Me.Sections.Add(Me.Detail1)
        CType(Me.artxtInterestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblInvoiceDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblInvoiceNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblPatientId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblInterestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtInvoiceDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtAccountNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtPatientId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtInvoiceNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtPostalcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtCity, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Friend WithEvents artxtInvoiceDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtInterestDate As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtAccountNumber As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtAmount As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtPatientId As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtInvoiceNumber As DataDynamics.ActiveReports.TextBox
    Private WithEvents arlblInvoiceDate As DataDynamics.ActiveReports.Label
    Private WithEvents arlblPatientId As DataDynamics.ActiveReports.Label
    Private WithEvents arlblInterestDate As DataDynamics.ActiveReports.Label
    Friend WithEvents artxtReceiver As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtName As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtAddress1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtAddress2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtPostalcode As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtCity As DataDynamics.ActiveReports.TextBox
    Public WithEvents arlblInvoiceNumber As DataDynamics.ActiveReports.Label
    Public WithEvents artxtTermin As DataDynamics.ActiveReports.TextBox
    Public WithEvents arlblTermin As DataDynamics.ActiveReports.Label
End Class
