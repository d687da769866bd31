<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptBankgiro41
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptBankgiro41))
        Me.Detail1 = New DataDynamics.ActiveReports.Detail()
        Me.artxtOCRrow = New DataDynamics.ActiveReports.TextBox()
        Me.artxtStaticFields = New DataDynamics.ActiveReports.TextBox()
        Me.artxtAccountText = New DataDynamics.ActiveReports.TextBox()
        Me.artxtReceivername = New DataDynamics.ActiveReports.TextBox()
        Me.Picture1 = New DataDynamics.ActiveReports.Picture()
        Me.Label6 = New DataDynamics.ActiveReports.Label()
        Me.Label10 = New DataDynamics.ActiveReports.Label()
        Me.Label9 = New DataDynamics.ActiveReports.Label()
        Me.Label8 = New DataDynamics.ActiveReports.Label()
        Me.Label7 = New DataDynamics.ActiveReports.Label()
        Me.arlblHeader = New DataDynamics.ActiveReports.Label()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.Line3 = New DataDynamics.ActiveReports.Line()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.Line5 = New DataDynamics.ActiveReports.Line()
        Me.Line6 = New DataDynamics.ActiveReports.Line()
        Me.Line7 = New DataDynamics.ActiveReports.Line()
        Me.Line8 = New DataDynamics.ActiveReports.Line()
        Me.Line9 = New DataDynamics.ActiveReports.Line()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Label4 = New DataDynamics.ActiveReports.Label()
        Me.Line10 = New DataDynamics.ActiveReports.Line()
        Me.Line11 = New DataDynamics.ActiveReports.Line()
        Me.Line12 = New DataDynamics.ActiveReports.Line()
        Me.arlblText = New DataDynamics.ActiveReports.Label()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        Me.arlblInvoicedate = New DataDynamics.ActiveReports.Label()
        Me.arlblInvoicenumber = New DataDynamics.ActiveReports.Label()
        Me.arlblInterestdate = New DataDynamics.ActiveReports.Label()
        Me.arlblCustomernumber = New DataDynamics.ActiveReports.Label()
        Me.arlblReferencenumber = New DataDynamics.ActiveReports.Label()
        Me.artxtInvoiceDate = New DataDynamics.ActiveReports.TextBox()
        Me.artxtInvoicenr = New DataDynamics.ActiveReports.TextBox()
        Me.artxtInterestDate = New DataDynamics.ActiveReports.TextBox()
        Me.artxtCustomer = New DataDynamics.ActiveReports.TextBox()
        Me.artxtReference = New DataDynamics.ActiveReports.TextBox()
        Me.artxtName = New DataDynamics.ActiveReports.TextBox()
        Me.artxtAddress1 = New DataDynamics.ActiveReports.TextBox()
        Me.artxtPostalcode = New DataDynamics.ActiveReports.TextBox()
        Me.artxtCity = New DataDynamics.ActiveReports.TextBox()
        Me.Picture2 = New DataDynamics.ActiveReports.Picture()
        Me.artxtAddress2 = New DataDynamics.ActiveReports.TextBox()
        Me.artxtTermin = New DataDynamics.ActiveReports.TextBox()
        Me.arlblTermin = New DataDynamics.ActiveReports.Label()
        CType(Me.artxtOCRrow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtStaticFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtAccountText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtReceivername, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblInvoicedate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblInvoicenumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblInterestdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblCustomernumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblReferencenumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtInvoiceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtInvoicenr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtInterestDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtReference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtPostalcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.artxtTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.arlblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.artxtOCRrow, Me.artxtStaticFields, Me.artxtAccountText, Me.artxtReceivername, Me.Picture1, Me.Label6, Me.Label10, Me.Label9, Me.Label8, Me.Label7, Me.arlblHeader, Me.Label3, Me.Line1, Me.Line2, Me.Line3, Me.Line4, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Line9, Me.Label1, Me.Label2, Me.Label4, Me.Line10, Me.Line11, Me.Line12, Me.arlblText, Me.Label5, Me.arlblInvoicedate, Me.arlblInvoicenumber, Me.arlblInterestdate, Me.arlblCustomernumber, Me.arlblReferencenumber, Me.artxtInvoiceDate, Me.artxtInvoicenr, Me.artxtInterestDate, Me.artxtCustomer, Me.artxtReference, Me.artxtName, Me.artxtAddress1, Me.artxtPostalcode, Me.artxtCity, Me.Picture2, Me.artxtAddress2, Me.artxtTermin, Me.arlblTermin})
        Me.Detail1.Height = 3.484252!
        Me.Detail1.Name = "Detail1"
        '
        'artxtOCRrow
        '
        Me.artxtOCRrow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtOCRrow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtOCRrow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtOCRrow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtOCRrow.DistinctField = Nothing
        Me.artxtOCRrow.Font = New System.Drawing.Font("OCR-B-10 BT", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.artxtOCRrow.Location = CType(resources.GetObject("artxtOCRrow.Location"), System.Drawing.PointF)
        Me.artxtOCRrow.Name = "artxtOCRrow"
        Me.artxtOCRrow.OutputFormat = Nothing
        Me.artxtOCRrow.Size = New System.Drawing.SizeF(7.541667!, 0.2083333!)
        Me.artxtOCRrow.Text = Nothing
        '
        'artxtStaticFields
        '
        Me.artxtStaticFields.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStaticFields.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStaticFields.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStaticFields.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtStaticFields.DistinctField = Nothing
        Me.artxtStaticFields.Font = New System.Drawing.Font("OCR-B-10 BT", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.artxtStaticFields.Location = CType(resources.GetObject("artxtStaticFields.Location"), System.Drawing.PointF)
        Me.artxtStaticFields.Name = "artxtStaticFields"
        Me.artxtStaticFields.OutputFormat = Nothing
        Me.artxtStaticFields.Size = New System.Drawing.SizeF(7.645833!, 0.2083333!)
        Me.artxtStaticFields.Text = "#                           #                >                         #41#"
        '
        'artxtAccountText
        '
        Me.artxtAccountText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtAccountText.DistinctField = Nothing
        Me.artxtAccountText.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtAccountText.Location = CType(resources.GetObject("artxtAccountText.Location"), System.Drawing.PointF)
        Me.artxtAccountText.Name = "artxtAccountText"
        Me.artxtAccountText.OutputFormat = Nothing
        Me.artxtAccountText.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
        Me.artxtAccountText.Text = Nothing
        '
        'artxtReceivername
        '
        Me.artxtReceivername.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReceivername.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReceivername.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReceivername.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReceivername.CanGrow = False
        Me.artxtReceivername.DistinctField = Nothing
        Me.artxtReceivername.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtReceivername.Location = CType(resources.GetObject("artxtReceivername.Location"), System.Drawing.PointF)
        Me.artxtReceivername.Name = "artxtReceivername"
        Me.artxtReceivername.OutputFormat = Nothing
        Me.artxtReceivername.Size = New System.Drawing.SizeF(2.666667!, 0.2083333!)
        Me.artxtReceivername.Text = Nothing
        '
        'Picture1
        '
        Me.Picture1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.ImageData = CType(resources.GetObject("Picture1.ImageData"), System.IO.Stream)
        Me.Picture1.LineWeight = 0.0!
        Me.Picture1.Location = CType(resources.GetObject("Picture1.Location"), System.Drawing.PointF)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.SizeF(1.0!, 0.2083333!)
        Me.Picture1.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        '
        'Label6
        '
        Me.Label6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label6.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.HyperLink = Nothing
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.SizeF(0.4791667!, 0.1!)
        Me.Label6.Text = "Kronor"
        '
        'Label10
        '
        Me.Label10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label10.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.HyperLink = Nothing
        Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.PointF)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.SizeF(0.3125!, 0.1!)
        Me.Label10.Text = "Öre"
        '
        'Label9
        '
        Me.Label9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.HyperLink = Nothing
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.PointF)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.SizeF(1.145833!, 0.16!)
        Me.Label9.Text = "Inbet avgift (ifylls av banken)"
        '
        'Label8
        '
        Me.Label8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label8.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.HyperLink = Nothing
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.SizeF(0.8541667!, 0.1!)
        Me.Label8.Text = "Betalningsmottagare"
        '
        'Label7
        '
        Me.Label7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label7.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.HyperLink = Nothing
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.SizeF(0.6666667!, 0.1!)
        Me.Label7.Text = "Till bankgironr"
        '
        'arlblHeader
        '
        Me.arlblHeader.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.arlblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblHeader.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.arlblHeader.HyperLink = Nothing
        Me.arlblHeader.Location = CType(resources.GetObject("arlblHeader.Location"), System.Drawing.PointF)
        Me.arlblHeader.Name = "arlblHeader"
        Me.arlblHeader.Size = New System.Drawing.SizeF(2.041667!, 0.2083333!)
        Me.arlblHeader.Text = "INBETALNING/GIRERING  AVI"
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.SizeF(0.6041667!, 0.1!)
        Me.Label3.Text = "Referensnr"
        '
        'Line1
        '
        Me.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 8.083329!
        Me.Line1.Y1 = 2.718752!
        Me.Line1.Y2 = 2.718752!
        '
        'Line2
        '
        Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.7187501!
        Me.Line2.X2 = 8.083329!
        Me.Line2.Y1 = 0.2604167!
        Me.Line2.Y2 = 0.2604167!
        '
        'Line3
        '
        Me.Line3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.X1 = 0.0!
        Me.Line3.X2 = 8.083329!
        Me.Line3.Y1 = 2.843752!
        Me.Line3.Y2 = 2.843752!
        '
        'Line4
        '
        Me.Line4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.X1 = 8.083329!
        Me.Line4.X2 = 5.19791!
        Me.Line4.Y1 = 0.6250001!
        Me.Line4.Y2 = 0.624993!
        '
        'Line5
        '
        Me.Line5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.X1 = 6.510405!
        Me.Line5.X2 = 6.510405!
        Me.Line5.Y1 = 0.6250001!
        Me.Line5.Y2 = 0.2708333!
        '
        'Line6
        '
        Me.Line6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line6.LineWeight = 1.0!
        Me.Line6.Name = "Line6"
        Me.Line6.X1 = 5.19791!
        Me.Line6.X2 = 5.19791!
        Me.Line6.Y1 = 0.6145836!
        Me.Line6.Y2 = 0.2708334!
        '
        'Line7
        '
        Me.Line7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.X1 = 3.989589!
        Me.Line7.X2 = 3.989589!
        Me.Line7.Y1 = 3.010418!
        Me.Line7.Y2 = 2.843752!
        '
        'Line8
        '
        Me.Line8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.X1 = 4.385414!
        Me.Line8.X2 = 4.385414!
        Me.Line8.Y1 = 2.843752!
        Me.Line8.Y2 = 3.010418!
        '
        'Line9
        '
        Me.Line9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.X1 = 3.072922!
        Me.Line9.X2 = 3.072922!
        Me.Line9.Y1 = 3.010418!
        Me.Line9.Y2 = 2.843751!
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.SizeF(2.072916!, 0.14!)
        Me.Label1.Text = "VAR GOD GÖR INGA ÄNDRINGAR"
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.SizeF(2.583334!, 0.14!)
        Me.Label2.Text = "MEDDELANDEN KAN INTE LÄMNAS PÅ AVIN"
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.SizeF(1.71875!, 0.14!)
        Me.Label4.Text = "DEN AVLÄSES MASKINELLT"
        '
        'Line10
        '
        Me.Line10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.X1 = 4.28125!
        Me.Line10.X2 = 4.28125!
        Me.Line10.Y1 = 2.364584!
        Me.Line10.Y2 = 2.718752!
        '
        'Line11
        '
        Me.Line11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line11.LineWeight = 1.0!
        Me.Line11.Name = "Line11"
        Me.Line11.X1 = 4.291665!
        Me.Line11.X2 = 8.083329!
        Me.Line11.Y1 = 2.364585!
        Me.Line11.Y2 = 2.364584!
        '
        'Line12
        '
        Me.Line12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line12.LineWeight = 1.0!
        Me.Line12.Name = "Line12"
        Me.Line12.X1 = 5.406239!
        Me.Line12.X2 = 5.406239!
        Me.Line12.Y1 = 2.375001!
        Me.Line12.Y2 = 2.479168!
        '
        'arlblText
        '
        Me.arlblText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.arlblText.HyperLink = Nothing
        Me.arlblText.Location = CType(resources.GetObject("arlblText.Location"), System.Drawing.PointF)
        Me.arlblText.Name = "arlblText"
        Me.arlblText.Size = New System.Drawing.SizeF(3.260417!, 0.34375!)
        Me.arlblText.Text = "När du betalar med Bankernas Internettjänst eller Bankgirots Leverantörbetalningsrutin (LB) ange nedanstående referensnr"
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.SizeF(0.9375!, 0.2083333!)
        Me.Label5.Text = "Betalningsavsändare"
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
        Me.arlblInvoicedate.Size = New System.Drawing.SizeF(1.125!, 0.2083333!)
        Me.arlblInvoicedate.Text = "Fakturadatum:"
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
        Me.arlblInvoicenumber.Size = New System.Drawing.SizeF(1.125!, 0.2083333!)
        Me.arlblInvoicenumber.Text = "Fakturanr:"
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
        Me.arlblInterestdate.Size = New System.Drawing.SizeF(1.104167!, 0.2395833!)
        Me.arlblInterestdate.Text = "Förfallodatum:"
        '
        'arlblCustomernumber
        '
        Me.arlblCustomernumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblCustomernumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblCustomernumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblCustomernumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblCustomernumber.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.arlblCustomernumber.HyperLink = Nothing
        Me.arlblCustomernumber.Location = CType(resources.GetObject("arlblCustomernumber.Location"), System.Drawing.PointF)
        Me.arlblCustomernumber.Name = "arlblCustomernumber"
        Me.arlblCustomernumber.Size = New System.Drawing.SizeF(1.114583!, 0.2395833!)
        Me.arlblCustomernumber.Text = "Patientnr:"
        '
        'arlblReferencenumber
        '
        Me.arlblReferencenumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblReferencenumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblReferencenumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblReferencenumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.arlblReferencenumber.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.arlblReferencenumber.HyperLink = Nothing
        Me.arlblReferencenumber.Location = CType(resources.GetObject("arlblReferencenumber.Location"), System.Drawing.PointF)
        Me.arlblReferencenumber.Name = "arlblReferencenumber"
        Me.arlblReferencenumber.Size = New System.Drawing.SizeF(1.104167!, 0.2395833!)
        Me.arlblReferencenumber.Text = "Referensnr/OCR:"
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
        Me.artxtInvoiceDate.Size = New System.Drawing.SizeF(1.260417!, 0.2083333!)
        Me.artxtInvoiceDate.Text = Nothing
        '
        'artxtInvoicenr
        '
        Me.artxtInvoicenr.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicenr.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicenr.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicenr.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtInvoicenr.DistinctField = Nothing
        Me.artxtInvoicenr.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtInvoicenr.Location = CType(resources.GetObject("artxtInvoicenr.Location"), System.Drawing.PointF)
        Me.artxtInvoicenr.Name = "artxtInvoicenr"
        Me.artxtInvoicenr.OutputFormat = Nothing
        Me.artxtInvoicenr.Size = New System.Drawing.SizeF(1.270833!, 0.2083333!)
        Me.artxtInvoicenr.Text = Nothing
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
        Me.artxtInterestDate.Size = New System.Drawing.SizeF(1.260417!, 0.2395833!)
        Me.artxtInterestDate.Text = Nothing
        '
        'artxtCustomer
        '
        Me.artxtCustomer.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCustomer.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCustomer.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCustomer.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtCustomer.CanShrink = True
        Me.artxtCustomer.DistinctField = Nothing
        Me.artxtCustomer.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtCustomer.Location = CType(resources.GetObject("artxtCustomer.Location"), System.Drawing.PointF)
        Me.artxtCustomer.Name = "artxtCustomer"
        Me.artxtCustomer.OutputFormat = Nothing
        Me.artxtCustomer.Size = New System.Drawing.SizeF(1.270833!, 0.2395833!)
        Me.artxtCustomer.Text = Nothing
        '
        'artxtReference
        '
        Me.artxtReference.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReference.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReference.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReference.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.artxtReference.DistinctField = Nothing
        Me.artxtReference.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtReference.Location = CType(resources.GetObject("artxtReference.Location"), System.Drawing.PointF)
        Me.artxtReference.Name = "artxtReference"
        Me.artxtReference.OutputFormat = Nothing
        Me.artxtReference.Size = New System.Drawing.SizeF(1.270833!, 0.2395833!)
        Me.artxtReference.Text = Nothing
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
        Me.artxtName.Size = New System.Drawing.SizeF(3.885417!, 0.2083333!)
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
        Me.artxtAddress1.Size = New System.Drawing.SizeF(3.770834!, 0.2083333!)
        Me.artxtAddress1.Text = Nothing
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
        Me.artxtPostalcode.Size = New System.Drawing.SizeF(0.4895833!, 0.2083333!)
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
        Me.artxtCity.Size = New System.Drawing.SizeF(3.072917!, 0.1979167!)
        Me.artxtCity.Text = Nothing
        '
        'Picture2
        '
        Me.Picture2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Picture2.Image = CType(resources.GetObject("Picture2.Image"), System.Drawing.Image)
        Me.Picture2.ImageData = CType(resources.GetObject("Picture2.ImageData"), System.IO.Stream)
        Me.Picture2.LineWeight = 0.0!
        Me.Picture2.Location = CType(resources.GetObject("Picture2.Location"), System.Drawing.PointF)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Size = New System.Drawing.SizeF(0.9375!, 0.65625!)
        Me.Picture2.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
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
        Me.artxtAddress2.Size = New System.Drawing.SizeF(3.729166!, 0.2083333!)
        Me.artxtAddress2.Text = Nothing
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
        Me.arlblTermin.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
        Me.arlblTermin.Text = "Termin"
        Me.arlblTermin.Visible = False
        '
        'rptBankgiro41
        '
        Me.PageSettings.Margins.Bottom = 0.0!
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.0!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 8.260417!
        Me.Sections.Add(Me.Detail1)
        CType(Me.artxtOCRrow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtStaticFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtAccountText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtReceivername, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblInvoicedate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblInvoicenumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblInterestdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblCustomernumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblReferencenumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtInvoiceDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtInvoicenr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtInterestDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtReference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtPostalcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.artxtTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.arlblTermin, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line6 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line7 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label7 As DataDynamics.ActiveReports.Label
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    Public WithEvents artxtInvoiceDate As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtInvoicenr As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtInterestDate As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtCustomer As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtReference As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtName As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtAddress1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtPostalcode As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtCity As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtReceivername As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtAccountText As DataDynamics.ActiveReports.TextBox
    Public WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents Line11 As DataDynamics.ActiveReports.Line
    Private WithEvents arlblHeader As DataDynamics.ActiveReports.Label
    Private WithEvents arlblText As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents arlblInvoicedate As DataDynamics.ActiveReports.Label
    Private WithEvents arlblInterestdate As DataDynamics.ActiveReports.Label
    Private WithEvents arlblCustomernumber As DataDynamics.ActiveReports.Label
    Private WithEvents arlblReferencenumber As DataDynamics.ActiveReports.Label
    Friend WithEvents Picture2 As DataDynamics.ActiveReports.Picture
    Friend WithEvents artxtAddress2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtOCRrow As DataDynamics.ActiveReports.TextBox
    Friend WithEvents artxtStaticFields As DataDynamics.ActiveReports.TextBox
    Public WithEvents arlblInvoicenumber As DataDynamics.ActiveReports.Label
    Public WithEvents artxtTermin As DataDynamics.ActiveReports.TextBox
    Public WithEvents arlblTermin As DataDynamics.ActiveReports.Label
End Class
