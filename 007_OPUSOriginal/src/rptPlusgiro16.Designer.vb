<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptPlusgiro16
    Inherits DataDynamics.ActiveReports.ActiveReport

    'ActiveReport overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptPlusgiro16))
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.arlblInvoicedate = New DataDynamics.ActiveReports.Label
        Me.arlblInvoicenumber = New DataDynamics.ActiveReports.Label
        Me.arlblInterestdate = New DataDynamics.ActiveReports.Label
        Me.arlblPatientId = New DataDynamics.ActiveReports.Label
        Me.artxtInvoicedate = New DataDynamics.ActiveReports.TextBox
        Me.artxtInvoicenumber = New DataDynamics.ActiveReports.TextBox
        Me.artxtInterestdate = New DataDynamics.ActiveReports.TextBox
        Me.artxtPatientId = New DataDynamics.ActiveReports.TextBox
        Me.artxtAccountnumber = New DataDynamics.ActiveReports.TextBox
        Me.artxtReceiver = New DataDynamics.ActiveReports.TextBox
        Me.artxtName = New DataDynamics.ActiveReports.TextBox
        Me.artxtAddress1 = New DataDynamics.ActiveReports.TextBox
        Me.artxtAddress2 = New DataDynamics.ActiveReports.TextBox
        Me.artxtPostalcode = New DataDynamics.ActiveReports.TextBox
        Me.artxtCity = New DataDynamics.ActiveReports.TextBox
        Me.artxtKronor = New DataDynamics.ActiveReports.TextBox
        Me.artxtOre = New DataDynamics.ActiveReports.TextBox
        Me.arlblTermin = New DataDynamics.ActiveReports.Label
        Me.artxtTermin = New DataDynamics.ActiveReports.TextBox
        CType(Me.arlblInvoicedate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblInvoicenumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblInterestdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblPatientId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtInvoicedate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtInvoicenumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtInterestdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtPatientId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtAccountnumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtPostalcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtKronor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtOre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.arlblInvoicedate, Me.arlblInvoicenumber, Me.arlblInterestdate, Me.arlblPatientId, Me.artxtInvoicedate, Me.artxtInvoicenumber, Me.artxtInterestdate, Me.artxtPatientId, Me.artxtAccountnumber, Me.artxtReceiver, Me.artxtName, Me.artxtAddress1, Me.artxtAddress2, Me.artxtPostalcode, Me.artxtCity, Me.artxtKronor, Me.artxtOre, Me.arlblTermin, Me.artxtTermin})
        Me.Detail1.Height = 3.484252!
        Me.Detail1.Name = "Detail1"
        '
        'arlblInvoicedate
        '
        Me.arlblInvoicedate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoicedate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoicedate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoicedate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoicedate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.arlblInvoicedate.HyperLink = Nothing
        Me.arlblInvoicedate.Location = CType(resources.GetObject("arlblInvoicedate.Location"), System.Drawing.PointF)
        Me.arlblInvoicedate.Name = "arlblInvoicedate"
        Me.arlblInvoicedate.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
        Me.arlblInvoicedate.Text = "Fakturadatum"
        '
        'arlblInvoicenumber
        '
        Me.arlblInvoicenumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoicenumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoicenumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoicenumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInvoicenumber.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.arlblInvoicenumber.HyperLink = Nothing
        Me.arlblInvoicenumber.Location = CType(resources.GetObject("arlblInvoicenumber.Location"), System.Drawing.PointF)
        Me.arlblInvoicenumber.Name = "arlblInvoicenumber"
        Me.arlblInvoicenumber.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
        Me.arlblInvoicenumber.Text = "Faktura Nr"
        '
        'arlblInterestdate
        '
        Me.arlblInterestdate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInterestdate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInterestdate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInterestdate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblInterestdate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.arlblInterestdate.HyperLink = Nothing
        Me.arlblInterestdate.Location = CType(resources.GetObject("arlblInterestdate.Location"), System.Drawing.PointF)
        Me.arlblInterestdate.Name = "arlblInterestdate"
        Me.arlblInterestdate.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
        Me.arlblInterestdate.Text = "Förfallodatum"
        '
        'arlblPatientId
        '
        Me.arlblPatientId.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblPatientId.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblPatientId.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblPatientId.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblPatientId.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.arlblPatientId.HyperLink = Nothing
        Me.arlblPatientId.Location = CType(resources.GetObject("arlblPatientId.Location"), System.Drawing.PointF)
        Me.arlblPatientId.Name = "arlblPatientId"
        Me.arlblPatientId.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
        Me.arlblPatientId.Text = "Patient Nr"
        '
        'artxtInvoicedate
        '
        Me.artxtInvoicedate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicedate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicedate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicedate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicedate.DistinctField = Nothing
        Me.artxtInvoicedate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtInvoicedate.Location = CType(resources.GetObject("artxtInvoicedate.Location"), System.Drawing.PointF)
        Me.artxtInvoicedate.Name = "artxtInvoicedate"
        Me.artxtInvoicedate.OutputFormat = Nothing
        Me.artxtInvoicedate.Size = New System.Drawing.SizeF(1.364584!, 0.1979167!)
        Me.artxtInvoicedate.Text = Nothing
        '
        'artxtInvoicenumber
        '
        Me.artxtInvoicenumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicenumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicenumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicenumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicenumber.DistinctField = Nothing
        Me.artxtInvoicenumber.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtInvoicenumber.Location = CType(resources.GetObject("artxtInvoicenumber.Location"), System.Drawing.PointF)
        Me.artxtInvoicenumber.Name = "artxtInvoicenumber"
        Me.artxtInvoicenumber.OutputFormat = Nothing
        Me.artxtInvoicenumber.Size = New System.Drawing.SizeF(1.385416!, 0.1979167!)
        Me.artxtInvoicenumber.Text = Nothing
        '
        'artxtInterestdate
        '
        Me.artxtInterestdate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInterestdate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInterestdate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInterestdate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInterestdate.DistinctField = Nothing
        Me.artxtInterestdate.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtInterestdate.Location = CType(resources.GetObject("artxtInterestdate.Location"), System.Drawing.PointF)
        Me.artxtInterestdate.Name = "artxtInterestdate"
        Me.artxtInterestdate.OutputFormat = Nothing
        Me.artxtInterestdate.Size = New System.Drawing.SizeF(1.40625!, 0.1979167!)
        Me.artxtInterestdate.Text = Nothing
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
        Me.artxtPatientId.Size = New System.Drawing.SizeF(1.239583!, 0.1979167!)
        Me.artxtPatientId.Text = Nothing
        '
        'artxtAccountnumber
        '
        Me.artxtAccountnumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountnumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountnumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountnumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountnumber.DistinctField = Nothing
        Me.artxtAccountnumber.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtAccountnumber.Location = CType(resources.GetObject("artxtAccountnumber.Location"), System.Drawing.PointF)
        Me.artxtAccountnumber.Name = "artxtAccountnumber"
        Me.artxtAccountnumber.OutputFormat = Nothing
        Me.artxtAccountnumber.Size = New System.Drawing.SizeF(1.602362!, 0.1979167!)
        Me.artxtAccountnumber.Text = Nothing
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
        Me.artxtReceiver.Size = New System.Drawing.SizeF(3.626968!, 0.4358596!)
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
        Me.artxtName.Size = New System.Drawing.SizeF(3.614583!, 0.1979167!)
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
        Me.artxtAddress1.Size = New System.Drawing.SizeF(3.59375!, 0.1979167!)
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
        Me.artxtAddress2.Size = New System.Drawing.SizeF(3.583333!, 0.1979167!)
        Me.artxtAddress2.Text = Nothing
        '
        'artxtPostalcode
        '
        Me.artxtPostalcode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPostalcode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPostalcode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPostalcode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtPostalcode.DistinctField = Nothing
        Me.artxtPostalcode.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtPostalcode.Location = CType(resources.GetObject("artxtPostalcode.Location"), System.Drawing.PointF)
        Me.artxtPostalcode.Name = "artxtPostalcode"
        Me.artxtPostalcode.OutputFormat = Nothing
        Me.artxtPostalcode.Size = New System.Drawing.SizeF(0.5520833!, 0.1979167!)
        Me.artxtPostalcode.Text = Nothing
        '
        'artxtCity
        '
        Me.artxtCity.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCity.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCity.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCity.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCity.DistinctField = Nothing
        Me.artxtCity.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtCity.Location = CType(resources.GetObject("artxtCity.Location"), System.Drawing.PointF)
        Me.artxtCity.Name = "artxtCity"
        Me.artxtCity.OutputFormat = Nothing
        Me.artxtCity.Size = New System.Drawing.SizeF(2.958334!, 0.1979167!)
        Me.artxtCity.Text = Nothing
        '
        'artxtKronor
        '
        Me.artxtKronor.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.artxtKronor.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtKronor.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtKronor.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtKronor.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtKronor.DistinctField = Nothing
        Me.artxtKronor.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxtKronor.Location = CType(resources.GetObject("artxtKronor.Location"), System.Drawing.PointF)
        Me.artxtKronor.Name = "artxtKronor"
        Me.artxtKronor.OutputFormat = Nothing
        Me.artxtKronor.Size = New System.Drawing.SizeF(2.125984!, 0.2519685!)
        Me.artxtKronor.Text = Nothing
        '
        'artxtOre
        '
        Me.artxtOre.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtOre.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtOre.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtOre.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtOre.DistinctField = Nothing
        Me.artxtOre.Font = New System.Drawing.Font("Arial", 14.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.artxtOre.Location = CType(resources.GetObject("artxtOre.Location"), System.Drawing.PointF)
        Me.artxtOre.Name = "artxtOre"
        Me.artxtOre.OutputFormat = Nothing
        Me.artxtOre.Size = New System.Drawing.SizeF(0.3740157!, 0.2519685!)
        Me.artxtOre.Text = Nothing
        '
        'arlblTermin
        '
        Me.arlblTermin.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblTermin.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblTermin.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblTermin.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblTermin.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.arlblTermin.HyperLink = Nothing
        Me.arlblTermin.Location = CType(resources.GetObject("arlblTermin.Location"), System.Drawing.PointF)
        Me.arlblTermin.Name = "arlblTermin"
        Me.arlblTermin.Size = New System.Drawing.SizeF(0.9270833!, 0.1979167!)
        Me.arlblTermin.Text = "Termin"
        Me.arlblTermin.Visible = False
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
        Me.artxtTermin.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
        Me.artxtTermin.Text = Nothing
        '
        'rptPlusgiro16
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 8.197917!
        Me.Sections.Add(Me.Detail1)
        CType(Me.arlblInvoicedate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblInvoicenumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblInterestdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblPatientId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtInvoicedate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtInvoicenumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtInterestdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtPatientId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtAccountnumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtReceiver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtPostalcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtKronor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtOre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtTermin, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents arlblInvoicedate As DataDynamics.ActiveReports.Label
    Friend WithEvents arlblInterestdate As DataDynamics.ActiveReports.Label
    Friend WithEvents arlblPatientId As DataDynamics.ActiveReports.Label
    Public WithEvents artxtAccountnumber As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtReceiver As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtName As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtAddress1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtAddress2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtPostalcode As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtCity As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtKronor As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtOre As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtInvoicedate As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtInvoicenumber As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtInterestdate As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtPatientId As DataDynamics.ActiveReports.TextBox
    Public WithEvents arlblInvoicenumber As DataDynamics.ActiveReports.Label
    Public WithEvents arlblTermin As DataDynamics.ActiveReports.Label
    Public WithEvents artxtTermin As DataDynamics.ActiveReports.TextBox
End Class
