<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class rptPlusgiro14
	Inherits DataDynamics.ActiveReports.ActiveReport

	'Required by the ActiveReports Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the ActiveReports Designer
	'It can be modified using the ActiveReports Designer.
	'Do not modify it using the code editor.
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptPlusgiro14))
		Me.Detail1 = New DataDynamics.ActiveReports.Detail
		Me.artxtStaticFields = New DataDynamics.ActiveReports.TextBox
		Me.artxtOcrRow = New DataDynamics.ActiveReports.TextBox
		Me.artxtReceiver = New DataDynamics.ActiveReports.TextBox
		Me.artxtAccountnumber = New DataDynamics.ActiveReports.TextBox
		Me.Label2 = New DataDynamics.ActiveReports.Label
		Me.Picture2 = New DataDynamics.ActiveReports.Picture
		Me.Label14 = New DataDynamics.ActiveReports.Label
		Me.Label10 = New DataDynamics.ActiveReports.Label
		Me.Label9 = New DataDynamics.ActiveReports.Label
		Me.Label8 = New DataDynamics.ActiveReports.Label
		Me.Label7 = New DataDynamics.ActiveReports.Label
		Me.Label5 = New DataDynamics.ActiveReports.Label
		Me.Label6 = New DataDynamics.ActiveReports.Label
		Me.Label4 = New DataDynamics.ActiveReports.Label
		Me.Label3 = New DataDynamics.ActiveReports.Label
		Me.Label1 = New DataDynamics.ActiveReports.Label
		Me.Line1 = New DataDynamics.ActiveReports.Line
		Me.Line2 = New DataDynamics.ActiveReports.Line
		Me.Line3 = New DataDynamics.ActiveReports.Line
		Me.Line4 = New DataDynamics.ActiveReports.Line
		Me.Line5 = New DataDynamics.ActiveReports.Line
		Me.Line6 = New DataDynamics.ActiveReports.Line
		Me.Line7 = New DataDynamics.ActiveReports.Line
		Me.Line8 = New DataDynamics.ActiveReports.Line
		Me.Line9 = New DataDynamics.ActiveReports.Line
		Me.Line10 = New DataDynamics.ActiveReports.Line
		Me.Line11 = New DataDynamics.ActiveReports.Line
		Me.Line12 = New DataDynamics.ActiveReports.Line
		Me.Line13 = New DataDynamics.ActiveReports.Line
		Me.Line14 = New DataDynamics.ActiveReports.Line
		Me.Line15 = New DataDynamics.ActiveReports.Line
		Me.Line16 = New DataDynamics.ActiveReports.Line
		Me.Line17 = New DataDynamics.ActiveReports.Line
		Me.Label11 = New DataDynamics.ActiveReports.Label
		Me.Label12 = New DataDynamics.ActiveReports.Label
		Me.Label13 = New DataDynamics.ActiveReports.Label
		Me.Picture1 = New DataDynamics.ActiveReports.Picture
		Me.Label15 = New DataDynamics.ActiveReports.Label
		Me.arlblInvoicenumber = New DataDynamics.ActiveReports.Label
		Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
		Me.TextBox2 = New DataDynamics.ActiveReports.TextBox
		Me.artxtInvoicedate = New DataDynamics.ActiveReports.TextBox
		Me.artxtInvoicenumber = New DataDynamics.ActiveReports.TextBox
		Me.artxtInterestdate = New DataDynamics.ActiveReports.TextBox
		Me.artxtPatientId = New DataDynamics.ActiveReports.TextBox
		Me.artxtName = New DataDynamics.ActiveReports.TextBox
		Me.artxtAddress1 = New DataDynamics.ActiveReports.TextBox
		Me.artxtAddress2 = New DataDynamics.ActiveReports.TextBox
		Me.artxtCity = New DataDynamics.ActiveReports.TextBox
		Me.artxtPostalcode = New DataDynamics.ActiveReports.TextBox
		Me.arlblTermin = New DataDynamics.ActiveReports.Label
		Me.artxtTermin = New DataDynamics.ActiveReports.TextBox
		CType(Me.artxtStaticFields, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtOcrRow, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtReceiver, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtAccountnumber, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arlblInvoicenumber, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtInvoicedate, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtInvoicenumber, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtInterestdate, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtPatientId, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtName, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtCity, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtPostalcode, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arlblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtTermin, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Detail1
		'
		Me.Detail1.CanGrow = False
		Me.Detail1.ColumnSpacing = 0.0!
		Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.artxtStaticFields, Me.artxtOcrRow, Me.artxtReceiver, Me.artxtAccountnumber, Me.Label2, Me.Picture2, Me.Label14, Me.Label10, Me.Label9, Me.Label8, Me.Label7, Me.Label5, Me.Label6, Me.Label4, Me.Label3, Me.Label1, Me.Line1, Me.Line2, Me.Line3, Me.Line4, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Line9, Me.Line10, Me.Line11, Me.Line12, Me.Line13, Me.Line14, Me.Line15, Me.Line16, Me.Line17, Me.Label11, Me.Label12, Me.Label13, Me.Picture1, Me.Label15, Me.arlblInvoicenumber, Me.TextBox1, Me.TextBox2, Me.artxtInvoicedate, Me.artxtInvoicenumber, Me.artxtInterestdate, Me.artxtPatientId, Me.artxtName, Me.artxtAddress1, Me.artxtAddress2, Me.artxtCity, Me.artxtPostalcode, Me.arlblTermin, Me.artxtTermin})
		Me.Detail1.Height = 3.484252!
		Me.Detail1.Name = "Detail1"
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
		Me.artxtStaticFields.Size = New System.Drawing.SizeF(7.583169!, 0.2086614!)
		Me.artxtStaticFields.Text = "#                           #                >                         #14#"
		'
		'artxtOcrRow
		'
		Me.artxtOcrRow.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
		Me.artxtOcrRow.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.artxtOcrRow.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.artxtOcrRow.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.artxtOcrRow.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.artxtOcrRow.CanGrow = False
		Me.artxtOcrRow.DistinctField = Nothing
		Me.artxtOcrRow.Font = New System.Drawing.Font("OCR-B-10 BT", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.artxtOcrRow.Location = CType(resources.GetObject("artxtOcrRow.Location"), System.Drawing.PointF)
		Me.artxtOcrRow.MultiLine = False
		Me.artxtOcrRow.Name = "artxtOcrRow"
		Me.artxtOcrRow.OutputFormat = Nothing
		Me.artxtOcrRow.Size = New System.Drawing.SizeF(7.145669!, 0.2086614!)
		Me.artxtOcrRow.WordWrap = False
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
		Me.artxtReceiver.Size = New System.Drawing.SizeF(2.25!, 0.4583333!)
		Me.artxtReceiver.Text = Nothing
		'
		'artxtAccountnumber
		'
		Me.artxtAccountnumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.artxtAccountnumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.artxtAccountnumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.artxtAccountnumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.artxtAccountnumber.CanGrow = False
		Me.artxtAccountnumber.DistinctField = Nothing
		Me.artxtAccountnumber.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.artxtAccountnumber.Location = CType(resources.GetObject("artxtAccountnumber.Location"), System.Drawing.PointF)
		Me.artxtAccountnumber.Name = "artxtAccountnumber"
		Me.artxtAccountnumber.OutputFormat = Nothing
		Me.artxtAccountnumber.Size = New System.Drawing.SizeF(1.604167!, 0.1979167!)
		Me.artxtAccountnumber.Text = Nothing
		'
		'Label2
		'
		Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label2.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.SizeF(0.4375!, 0.1574803!)
		Me.Label2.Text = "Avgift"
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
		Me.Picture2.Size = New System.Drawing.SizeF(1.342109!, 0.2943405!)
		Me.Picture2.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
		'
		'Label14
		'
		Me.Label14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label14.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.HyperLink = Nothing
        Me.Label14.Location = CType(resources.GetObject("Label14.Location"), System.Drawing.PointF)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.SizeF(0.2708333!, 0.1574803!)
		Me.Label14.Text = "Öre"
		'
		'Label10
		'
		Me.Label10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label10.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
		Me.Label10.HyperLink = Nothing
        Me.Label10.Location = CType(resources.GetObject("Label10.Location"), System.Drawing.PointF)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.SizeF(1.947917!, 0.1979167!)
		Me.Label10.Text = "INBETALNING/GIRERING C"
		'
		'Label9
		'
		Me.Label9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label9.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.HyperLink = Nothing
        Me.Label9.Location = CType(resources.GetObject("Label9.Location"), System.Drawing.PointF)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.SizeF(0.8020833!, 0.1574803!)
		Me.Label9.Text = "Svenska kronor"
		'
		'Label8
		'
		Me.Label8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label8.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.HyperLink = Nothing
        Me.Label8.Location = CType(resources.GetObject("Label8.Location"), System.Drawing.PointF)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.SizeF(1.28125!, 0.1574803!)
		Me.Label8.Text = "Belopp(får inte ändras)"
		'
		'Label7
		'
		Me.Label7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label7.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.HyperLink = Nothing
        Me.Label7.Location = CType(resources.GetObject("Label7.Location"), System.Drawing.PointF)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.SizeF(0.9895833!, 0.1574803!)
		Me.Label7.Text = "Eget konto vid giering"
		'
		'Label5
		'
		Me.Label5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label5.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.SizeF(1.802083!, 0.1574803!)
		Me.Label5.Text = "Betalningsmottagare (endast namn)"
		'
		'Label6
		'
		Me.Label6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label6.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.HyperLink = Nothing
        Me.Label6.Location = CType(resources.GetObject("Label6.Location"), System.Drawing.PointF)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.SizeF(1.802083!, 0.1574803!)
		Me.Label6.Text = "Avsändare (namn och postadress)"
		'
		'Label4
		'
		Me.Label4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label4.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.SizeF(0.375!, 0.1574803!)
		Me.Label4.Text = "Kod 1"
		'
		'Label3
		'
		Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label3.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.SizeF(0.71875!, 0.1574803!)
		Me.Label3.Text = "Kassastämpel"
		'
		'Label1
		'
		Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.SizeF(0.78125!, 0.1574803!)
		Me.Label1.Text = "Till PlusGirokonto"
		'
		'Line1
		'
		Me.Line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line1.LineWeight = 2.0!
		Me.Line1.Name = "Line1"
		Me.Line1.X1 = 0.07874016!
		Me.Line1.X2 = 3.106299!
		Me.Line1.Y1 = 3.003937!
		Me.Line1.Y2 = 3.003937!
		'
		'Line2
		'
		Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line2.LineWeight = 4.0!
		Me.Line2.Name = "Line2"
		Me.Line2.X1 = 3.105561!
		Me.Line2.X2 = 3.105561!
		Me.Line2.Y1 = 2.677083!
		Me.Line2.Y2 = 3.007874!
		'
		'Line3
		'
		Me.Line3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line3.LineWeight = 4.0!
		Me.Line3.Name = "Line3"
		Me.Line3.X1 = 4.422163!
		Me.Line3.X2 = 4.422163!
		Me.Line3.Y1 = 2.679167!
		Me.Line3.Y2 = 3.007874!
		'
		'Line4
		'
		Me.Line4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line4.LineWeight = 4.0!
		Me.Line4.Name = "Line4"
		Me.Line4.X1 = 3.094488!
		Me.Line4.X2 = 4.433071!
		Me.Line4.Y1 = 2.665354!
		Me.Line4.Y2 = 2.665354!
		'
		'Line5
		'
		Me.Line5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line5.LineWeight = 2.0!
		Me.Line5.Name = "Line5"
		Me.Line5.X1 = 4.4375!
		Me.Line5.X2 = 8.166667!
		Me.Line5.Y1 = 3.003937!
		Me.Line5.Y2 = 3.003887!
		'
		'Line6
		'
		Me.Line6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line6.LineWeight = 2.0!
		Me.Line6.Name = "Line6"
		Me.Line6.X1 = 4.03125!
		Me.Line6.X2 = 4.030758!
		Me.Line6.Y1 = 0.2401575!
		Me.Line6.Y2 = 2.658628!
		'
		'Line7
		'
		Me.Line7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line7.LineWeight = 2.0!
		Me.Line7.Name = "Line7"
		Me.Line7.X1 = 0.07874016!
		Me.Line7.X2 = 7.447917!
		Me.Line7.Y1 = 0.2401575!
		Me.Line7.Y2 = 0.2395833!
		'
		'Line8
		'
		Me.Line8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line8.LineWeight = 2.0!
		Me.Line8.Name = "Line8"
		Me.Line8.X1 = 4.03125!
		Me.Line8.X2 = 5.618111!
		Me.Line8.Y1 = 0.5833333!
		Me.Line8.Y2 = 0.5833333!
		'
		'Line9
		'
		Me.Line9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line9.LineWeight = 2.0!
		Me.Line9.Name = "Line9"
		Me.Line9.X1 = 4.041667!
		Me.Line9.X2 = 6.34252!
		Me.Line9.Y1 = 1.335056!
		Me.Line9.Y2 = 1.333334!
		'
		'Line10
		'
		Me.Line10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line10.LineWeight = 2.0!
		Me.Line10.Name = "Line10"
		Me.Line10.X1 = 0.07874016!
		Me.Line10.X2 = 7.44882!
		Me.Line10.Y1 = 2.666667!
		Me.Line10.Y2 = 2.665601!
		'
		'Line11
		'
		Me.Line11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line11.LineWeight = 2.0!
		Me.Line11.Name = "Line11"
		Me.Line11.X1 = 0.07874016!
		Me.Line11.X2 = 7.44882!
		Me.Line11.Y1 = 2.342766!
		Me.Line11.Y2 = 2.34375!
		'
		'Line12
		'
		Me.Line12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line12.LineWeight = 4.0!
		Me.Line12.Name = "Line12"
		Me.Line12.X1 = 6.34375!
		Me.Line12.X2 = 6.34375!
		Me.Line12.Y1 = 0.05880905!
		Me.Line12.Y2 = 1.346457!
		'
		'Line13
		'
		Me.Line13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line13.LineWeight = 4.0!
		Me.Line13.Name = "Line13"
		Me.Line13.X1 = 5.635417!
		Me.Line13.X2 = 5.635006!
		Me.Line13.Y1 = 0.2362205!
		Me.Line13.Y2 = 0.5956365!
		'
		'Line14
		'
		Me.Line14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line14.LineWeight = 4.0!
		Me.Line14.Name = "Line14"
		Me.Line14.X1 = 6.334646!
		Me.Line14.X2 = 7.447917!
		Me.Line14.Y1 = 1.333333!
		Me.Line14.Y2 = 1.333661!
		'
		'Line15
		'
		Me.Line15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line15.LineWeight = 4.0!
		Me.Line15.Name = "Line15"
		Me.Line15.X1 = 5.629921!
		Me.Line15.X2 = 6.346457!
		Me.Line15.Y1 = 0.5843995!
		Me.Line15.Y2 = 0.5830052!
		'
		'Line16
		'
		Me.Line16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line16.LineWeight = 2.0!
		Me.Line16.Name = "Line16"
		Me.Line16.X1 = 3.104003!
		Me.Line16.X2 = 4.422901!
		Me.Line16.Y1 = 2.854167!
		Me.Line16.Y2 = 2.854167!
		'
		'Line17
		'
		Me.Line17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Line17.LineWeight = 2.0!
		Me.Line17.Name = "Line17"
		Me.Line17.X1 = 4.031496!
		Me.Line17.X2 = 4.03125!
		Me.Line17.Y1 = 2.854085!
		Me.Line17.Y2 = 3.003691!
		'
		'Label11
		'
		Me.Label11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label11.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.HyperLink = Nothing
        Me.Label11.Location = CType(resources.GetObject("Label11.Location"), System.Drawing.PointF)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.SizeF(2.583333!, 0.25!)
		Me.Label11.Text = "I FÄLTET NEDAN FÅR ANTECKNINGAR INTE GÖRAS RESERVERAT FÖR PLUSGIROT"
		'
		'Label12
		'
		Me.Label12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label12.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.HyperLink = Nothing
        Me.Label12.Location = CType(resources.GetObject("Label12.Location"), System.Drawing.PointF)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.SizeF(2.583333!, 0.25!)
		Me.Label12.Text = "I FÄLTET NEDAN FÅR ANTECKNINGAR INTE GÖRAS RESERVERAT FÖR PLUSGIROT"
		'
		'Label13
		'
		Me.Label13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label13.Font = New System.Drawing.Font("Arial", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.HyperLink = Nothing
        Me.Label13.Location = CType(resources.GetObject("Label13.Location"), System.Drawing.PointF)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.SizeF(2.083333!, 0.2395833!)
		Me.Label13.Text = "Meddelanden till betalningsmottagaren kan inte lämnas på denna blankett"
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
		Me.Picture1.Size = New System.Drawing.SizeF(0.6979167!, 0.6354167!)
		Me.Picture1.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
		'
		'Label15
		'
		Me.Label15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.Label15.Font = New System.Drawing.Font("Arial", 10.0!)
		Me.Label15.HyperLink = Nothing
        Me.Label15.Location = CType(resources.GetObject("Label15.Location"), System.Drawing.PointF)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
		Me.Label15.Text = "Fakturadatum"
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
		'TextBox1
		'
		Me.TextBox1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.TextBox1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.TextBox1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.TextBox1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.TextBox1.DistinctField = Nothing
		Me.TextBox1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextBox1.Location = CType(resources.GetObject("TextBox1.Location"), System.Drawing.PointF)
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.OutputFormat = Nothing
		Me.TextBox1.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
		Me.TextBox1.Text = "Förfallodatum"
		'
		'TextBox2
		'
		Me.TextBox2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.TextBox2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.TextBox2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.TextBox2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.TextBox2.DistinctField = Nothing
		Me.TextBox2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextBox2.Location = CType(resources.GetObject("TextBox2.Location"), System.Drawing.PointF)
		Me.TextBox2.Name = "TextBox2"
		Me.TextBox2.OutputFormat = Nothing
		Me.TextBox2.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
		Me.TextBox2.Text = "Patient Nr"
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
		Me.artxtInvoicedate.Size = New System.Drawing.SizeF(1.052083!, 0.1979167!)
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
		Me.artxtInvoicenumber.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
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
		Me.artxtInterestdate.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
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
		Me.artxtPatientId.Size = New System.Drawing.SizeF(1.0!, 0.1979167!)
		Me.artxtPatientId.Text = Nothing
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
		Me.artxtName.MultiLine = False
		Me.artxtName.Name = "artxtName"
		Me.artxtName.OutputFormat = Nothing
		Me.artxtName.Size = New System.Drawing.SizeF(2.854167!, 0.1979167!)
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
		Me.artxtAddress1.MultiLine = False
		Me.artxtAddress1.Name = "artxtAddress1"
		Me.artxtAddress1.OutputFormat = Nothing
		Me.artxtAddress1.Size = New System.Drawing.SizeF(2.864583!, 0.1979167!)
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
		Me.artxtAddress2.MultiLine = False
		Me.artxtAddress2.Name = "artxtAddress2"
		Me.artxtAddress2.OutputFormat = Nothing
		Me.artxtAddress2.Size = New System.Drawing.SizeF(2.84375!, 0.1979167!)
		Me.artxtAddress2.Text = Nothing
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
		Me.artxtCity.Size = New System.Drawing.SizeF(2.177083!, 0.1979167!)
		Me.artxtCity.Text = Nothing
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
		Me.artxtPostalcode.Size = New System.Drawing.SizeF(0.6145833!, 0.1979167!)
		Me.artxtPostalcode.Text = Nothing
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
		'rptPlusgiro14
		'
		Me.PageSettings.Margins.Bottom = 0.0!
		Me.PageSettings.Margins.Left = 0.0!
		Me.PageSettings.Margins.Right = 0.0!
		Me.PageSettings.Margins.Top = 0.0!
		Me.PageSettings.PaperHeight = 11.69!
		Me.PageSettings.PaperWidth = 8.27!
		Me.PrintWidth = 8.260417!
		Me.Sections.Add(Me.Detail1)
		CType(Me.artxtStaticFields, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtOcrRow, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtReceiver, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtAccountnumber, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arlblInvoicenumber, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtInvoicedate, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtInvoicenumber, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtInterestdate, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtPatientId, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtName, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtAddress1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtAddress2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtCity, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtPostalcode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arlblTermin, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtTermin, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
    Friend WithEvents artxtStaticFields As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtOcrRow As DataDynamics.ActiveReports.TextBox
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
	Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
	Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
	Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
	Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
	Friend WithEvents Line15 As DataDynamics.ActiveReports.Line


	Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
	Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label6 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label7 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line16 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line17 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Picture2 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label13 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label14 As DataDynamics.ActiveReports.Label
    Friend WithEvents Picture1 As DataDynamics.ActiveReports.Picture
    Friend WithEvents Label15 As DataDynamics.ActiveReports.Label
    Friend WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtInvoicedate As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtInvoicenumber As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtInterestdate As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtPatientId As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtAccountnumber As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtName As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtAddress1 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtAddress2 As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtCity As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtPostalcode As DataDynamics.ActiveReports.TextBox
    Public WithEvents artxtReceiver As DataDynamics.ActiveReports.TextBox
    Public WithEvents arlblInvoicenumber As DataDynamics.ActiveReports.Label
	Public WithEvents arlblTermin As DataDynamics.ActiveReports.Label
	Public WithEvents artxtTermin As DataDynamics.ActiveReports.TextBox
End Class
