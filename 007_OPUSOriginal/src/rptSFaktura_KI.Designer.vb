<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptSFaktura_KI
    Inherits DataDynamics.ActiveReports.ActiveReport
	Public Sub New(ByRef bank As Boolean, ByRef isCopy As Boolean, ByRef showSSN As Boolean, ByVal faktID As Integer)
		MyBase.New()
        Me.InitializeComponent()
        SetMargins()
		bBank = bank
		_isCopy = isCopy
        iFaktID = faktID
		Me.lblCopy.Visible = isCopy
		If showSSN Then
            Me.lblPatientPersonalNumber.Visible = True
            Me.txtPatientPersonalNo.Visible = True
		End If
	End Sub
    'ActiveReports-designern kräver denna procedur
    'Den kan ändras med hjälp av ActiveReports-designern.
    'Ändra procedur via kodredigeraren kan resultera
    'i att ändringar i utformning inte går att genomföra
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSFaktura_KI))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.shape2 = New DataDynamics.ActiveReports.Shape
        Me.logo = New DataDynamics.ActiveReports.Picture
        Me.header = New DataDynamics.ActiveReports.Label
        Me.label1 = New DataDynamics.ActiveReports.Label
        Me.shape1 = New DataDynamics.ActiveReports.Shape
        Me.txtInvoicNumber = New DataDynamics.ActiveReports.TextBox
        Me.label2 = New DataDynamics.ActiveReports.Label
        Me.txtPatientNumber = New DataDynamics.ActiveReports.TextBox
        Me.lblPatientPersonalNumber = New DataDynamics.ActiveReports.Label
        Me.label5 = New DataDynamics.ActiveReports.Label
        Me.txtInvoiceDate = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientPersonalNo = New DataDynamics.ActiveReports.TextBox
        Me.label7 = New DataDynamics.ActiveReports.Label
        Me.txtInvoiceDueDate = New DataDynamics.ActiveReports.TextBox
        Me.lblBusinessName = New DataDynamics.ActiveReports.Label
        Me.txtPatientAddress1 = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientName = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientPostalCode = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientCity = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientAddress2 = New DataDynamics.ActiveReports.TextBox
        Me.lblBusinessCity = New DataDynamics.ActiveReports.Label
        Me.lblBusinessPostalCode = New DataDynamics.ActiveReports.Label
        Me.lblBusinessPhone = New DataDynamics.ActiveReports.Label
        Me.lblBusinessAddress2 = New DataDynamics.ActiveReports.Label
        Me.lblBusinessAddress1 = New DataDynamics.ActiveReports.Label
        Me.header2 = New DataDynamics.ActiveReports.Label
        Me.label25 = New DataDynamics.ActiveReports.Label
        Me.label24 = New DataDynamics.ActiveReports.Label
        Me.label23 = New DataDynamics.ActiveReports.Label
        Me.label22 = New DataDynamics.ActiveReports.Label
        Me.label21 = New DataDynamics.ActiveReports.Label
        Me.label20 = New DataDynamics.ActiveReports.Label
        Me.label26 = New DataDynamics.ActiveReports.Label
        Me.label27 = New DataDynamics.ActiveReports.Label
        Me.lblCopy = New DataDynamics.ActiveReports.Label
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.txtDate = New DataDynamics.ActiveReports.TextBox
        Me.txtTooth = New DataDynamics.ActiveReports.TextBox
        Me.txtSurface = New DataDynamics.ActiveReports.TextBox
        Me.textBox4 = New DataDynamics.ActiveReports.TextBox
        Me.textBox5 = New DataDynamics.ActiveReports.TextBox
        Me.txtDescription = New DataDynamics.ActiveReports.TextBox
        Me.txtRefAmount = New DataDynamics.ActiveReports.TextBox
        Me.txtAmount = New DataDynamics.ActiveReports.TextBox
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.SubReportGiro = New DataDynamics.ActiveReports.SubReport
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.txtCompany = New DataDynamics.ActiveReports.TextBox
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.line1 = New DataDynamics.ActiveReports.Line
        Me.label28 = New DataDynamics.ActiveReports.Label
        Me.txtAmountTotal = New DataDynamics.ActiveReports.Label
        Me.label29 = New DataDynamics.ActiveReports.Label
        Me.txtDentalContribution = New DataDynamics.ActiveReports.Label
        Me.label30 = New DataDynamics.ActiveReports.Label
        Me.label31 = New DataDynamics.ActiveReports.Label
        Me.txtPatientCharge = New DataDynamics.ActiveReports.Label
        Me.txtStateDentalCare = New DataDynamics.ActiveReports.Label
        Me.ReportHeader1 = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.lblSTB = New DataDynamics.ActiveReports.Label
        CType(Me.logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoicNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientPersonalNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoiceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientPersonalNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoiceDueDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.header2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTooth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSurface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRefAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDentalContribution, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStateDentalCare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSTB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.shape2, Me.logo, Me.header, Me.label1, Me.shape1, Me.txtInvoicNumber, Me.label2, Me.txtPatientNumber, Me.lblPatientPersonalNumber, Me.label5, Me.txtInvoiceDate, Me.txtPatientPersonalNo, Me.label7, Me.txtInvoiceDueDate, Me.lblBusinessName, Me.txtPatientAddress1, Me.txtPatientName, Me.txtPatientPostalCode, Me.txtPatientCity, Me.txtPatientAddress2, Me.lblBusinessCity, Me.lblBusinessPostalCode, Me.lblBusinessPhone, Me.lblBusinessAddress2, Me.lblBusinessAddress1, Me.header2, Me.label25, Me.label24, Me.label23, Me.label22, Me.label21, Me.label20, Me.label26, Me.label27, Me.lblCopy})
        Me.PageHeader1.Height = 2.947833!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'shape2
        '
        Me.shape2.Height = 0.2708333!
        Me.shape2.Left = 0.3750002!
        Me.shape2.Name = "shape2"
        Me.shape2.RoundingRadius = 20.0!
        Me.shape2.Style = DataDynamics.ActiveReports.ShapeType.RoundRect
        Me.shape2.Top = 2.677!
        Me.shape2.Width = 7.502083!
        '
        'logo
        '
        Me.logo.Height = 1.0!
        Me.logo.HyperLink = Nothing
        Me.logo.ImageData = CType(resources.GetObject("logo.ImageData"), System.IO.Stream)
        Me.logo.Left = 0.3750002!
        Me.logo.Name = "logo"
        Me.logo.Top = 0.0!
        Me.logo.Width = 2.4!
        '
        'header
        '
        Me.header.Height = 0.25!
        Me.header.HyperLink = Nothing
        Me.header.Left = 3.875!
        Me.header.Name = "header"
        Me.header.Style = "font-size: 14pt; font-weight: bold"
        Me.header.Text = "Faktura"
        Me.header.Top = 0.0!
        Me.header.Width = 1.0!
        '
        'label1
        '
        Me.label1.Height = 0.2!
        Me.label1.HyperLink = Nothing
        Me.label1.Left = 3.175!
        Me.label1.Name = "label1"
        Me.label1.Style = "font-size: 8pt"
        Me.label1.Text = "Fakturanr"
        Me.label1.Top = 0.55!
        Me.label1.Width = 0.55!
        '
        'shape1
        '
        Me.shape1.Height = 0.5!
        Me.shape1.Left = 3.075!
        Me.shape1.Name = "shape1"
        Me.shape1.RoundingRadius = 20.0!
        Me.shape1.Style = DataDynamics.ActiveReports.ShapeType.RoundRect
        Me.shape1.Top = 0.3!
        Me.shape1.Width = 4.8!
        '
        'txtInvoicNumber
        '
        Me.txtInvoicNumber.Height = 0.2!
        Me.txtInvoicNumber.Left = 3.727!
        Me.txtInvoicNumber.Name = "txtInvoicNumber"
        Me.txtInvoicNumber.Style = "font-size: 8pt"
        Me.txtInvoicNumber.Text = Nothing
        Me.txtInvoicNumber.Top = 0.55!
        Me.txtInvoicNumber.Width = 0.6160002!
        '
        'label2
        '
        Me.label2.Height = 0.2!
        Me.label2.HyperLink = Nothing
        Me.label2.Left = 3.177!
        Me.label2.Name = "label2"
        Me.label2.Style = "font-size: 8pt"
        Me.label2.Text = "Patientid"
        Me.label2.Top = 0.32!
        Me.label2.Width = 0.55!
        '
        'txtPatientNumber
        '
        Me.txtPatientNumber.Height = 0.2!
        Me.txtPatientNumber.Left = 3.727!
        Me.txtPatientNumber.Name = "txtPatientNumber"
        Me.txtPatientNumber.Style = "font-size: 8pt"
        Me.txtPatientNumber.Text = Nothing
        Me.txtPatientNumber.Top = 0.32!
        Me.txtPatientNumber.Width = 0.6160002!
        '
        'lblPatientPersonalNumber
        '
        Me.lblPatientPersonalNumber.Height = 0.2!
        Me.lblPatientPersonalNumber.HyperLink = Nothing
        Me.lblPatientPersonalNumber.Left = 4.343!
        Me.lblPatientPersonalNumber.Name = "lblPatientPersonalNumber"
        Me.lblPatientPersonalNumber.Style = "font-size: 8pt"
        Me.lblPatientPersonalNumber.Text = "Personnr"
        Me.lblPatientPersonalNumber.Top = 0.32!
        Me.lblPatientPersonalNumber.Visible = False
        Me.lblPatientPersonalNumber.Width = 0.55!
        '
        'label5
        '
        Me.label5.Height = 0.2!
        Me.label5.HyperLink = Nothing
        Me.label5.Left = 4.343!
        Me.label5.Name = "label5"
        Me.label5.Style = "font-size: 8pt"
        Me.label5.Text = "Datum"
        Me.label5.Top = 0.55!
        Me.label5.Width = 0.55!
        '
        'txtInvoiceDate
        '
        Me.txtInvoiceDate.Height = 0.2!
        Me.txtInvoiceDate.Left = 4.893!
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        Me.txtInvoiceDate.Style = "font-size: 8pt"
        Me.txtInvoiceDate.Text = Nothing
        Me.txtInvoiceDate.Top = 0.55!
        Me.txtInvoiceDate.Width = 1.082!
        '
        'txtPatientPersonalNo
        '
        Me.txtPatientPersonalNo.Height = 0.2!
        Me.txtPatientPersonalNo.Left = 4.893!
        Me.txtPatientPersonalNo.Name = "txtPatientPersonalNo"
        Me.txtPatientPersonalNo.Style = "font-size: 8pt"
        Me.txtPatientPersonalNo.Text = Nothing
        Me.txtPatientPersonalNo.Top = 0.32!
        Me.txtPatientPersonalNo.Visible = False
        Me.txtPatientPersonalNo.Width = 1.082!
        '
        'label7
        '
        Me.label7.Height = 0.2!
        Me.label7.HyperLink = Nothing
        Me.label7.Left = 5.975!
        Me.label7.Name = "label7"
        Me.label7.Style = "font-size: 8pt"
        Me.label7.Text = "Förfallodatum"
        Me.label7.Top = 0.55!
        Me.label7.Width = 0.8!
        '
        'txtInvoiceDueDate
        '
        Me.txtInvoiceDueDate.Height = 0.2!
        Me.txtInvoiceDueDate.Left = 6.775!
        Me.txtInvoiceDueDate.Name = "txtInvoiceDueDate"
        Me.txtInvoiceDueDate.Style = "font-size: 8pt"
        Me.txtInvoiceDueDate.Text = Nothing
        Me.txtInvoiceDueDate.Top = 0.55!
        Me.txtInvoiceDueDate.Width = 1.082!
        '
        'lblBusinessName
        '
        Me.lblBusinessName.Height = 0.2!
        Me.lblBusinessName.HyperLink = Nothing
        Me.lblBusinessName.Left = 0.3750002!
        Me.lblBusinessName.Name = "lblBusinessName"
        Me.lblBusinessName.Style = ""
        Me.lblBusinessName.Text = "Namn"
        Me.lblBusinessName.Top = 1.2!
        Me.lblBusinessName.Width = 3.7!
        '
        'txtPatientAddress1
        '
        Me.txtPatientAddress1.Height = 0.2!
        Me.txtPatientAddress1.Left = 5.175!
        Me.txtPatientAddress1.Name = "txtPatientAddress1"
        Me.txtPatientAddress1.Text = "Address1"
        Me.txtPatientAddress1.Top = 1.4!
        Me.txtPatientAddress1.Width = 2.702!
        '
        'txtPatientName
        '
        Me.txtPatientName.Height = 0.2!
        Me.txtPatientName.Left = 5.175!
        Me.txtPatientName.Name = "txtPatientName"
        Me.txtPatientName.Text = "Patient namn"
        Me.txtPatientName.Top = 1.2!
        Me.txtPatientName.Width = 2.702!
        '
        'txtPatientPostalCode
        '
        Me.txtPatientPostalCode.Height = 0.1979167!
        Me.txtPatientPostalCode.Left = 5.175!
        Me.txtPatientPostalCode.Name = "txtPatientPostalCode"
        Me.txtPatientPostalCode.Text = "Post"
        Me.txtPatientPostalCode.Top = 1.794!
        Me.txtPatientPostalCode.Width = 1.402!
        '
        'txtPatientCity
        '
        Me.txtPatientCity.Height = 0.2!
        Me.txtPatientCity.Left = 5.775001!
        Me.txtPatientCity.Name = "txtPatientCity"
        Me.txtPatientCity.Text = "City"
        Me.txtPatientCity.Top = 1.792!
        Me.txtPatientCity.Width = 2.102!
        '
        'txtPatientAddress2
        '
        Me.txtPatientAddress2.Height = 0.2!
        Me.txtPatientAddress2.Left = 5.175!
        Me.txtPatientAddress2.Name = "txtPatientAddress2"
        Me.txtPatientAddress2.Text = "Address2"
        Me.txtPatientAddress2.Top = 1.6!
        Me.txtPatientAddress2.Width = 2.702!
        '
        'lblBusinessCity
        '
        Me.lblBusinessCity.Height = 0.2!
        Me.lblBusinessCity.HyperLink = Nothing
        Me.lblBusinessCity.Left = 0.9750002!
        Me.lblBusinessCity.Name = "lblBusinessCity"
        Me.lblBusinessCity.Style = ""
        Me.lblBusinessCity.Text = "City"
        Me.lblBusinessCity.Top = 1.792!
        Me.lblBusinessCity.Width = 3.1!
        '
        'lblBusinessPostalCode
        '
        Me.lblBusinessPostalCode.Height = 0.2!
        Me.lblBusinessPostalCode.HyperLink = Nothing
        Me.lblBusinessPostalCode.Left = 0.3750002!
        Me.lblBusinessPostalCode.Name = "lblBusinessPostalCode"
        Me.lblBusinessPostalCode.Style = ""
        Me.lblBusinessPostalCode.Text = "Post"
        Me.lblBusinessPostalCode.Top = 1.794!
        Me.lblBusinessPostalCode.Width = 0.6000001!
        '
        'lblBusinessPhone
        '
        Me.lblBusinessPhone.Height = 0.2!
        Me.lblBusinessPhone.HyperLink = Nothing
        Me.lblBusinessPhone.Left = 0.3750002!
        Me.lblBusinessPhone.Name = "lblBusinessPhone"
        Me.lblBusinessPhone.Style = ""
        Me.lblBusinessPhone.Text = "Tel: "
        Me.lblBusinessPhone.Top = 1.992!
        Me.lblBusinessPhone.Width = 3.7!
        '
        'lblBusinessAddress2
        '
        Me.lblBusinessAddress2.Height = 0.2!
        Me.lblBusinessAddress2.HyperLink = Nothing
        Me.lblBusinessAddress2.Left = 0.3750002!
        Me.lblBusinessAddress2.Name = "lblBusinessAddress2"
        Me.lblBusinessAddress2.Style = ""
        Me.lblBusinessAddress2.Text = "Postadress:"
        Me.lblBusinessAddress2.Top = 1.596!
        Me.lblBusinessAddress2.Width = 3.7!
        '
        'lblBusinessAddress1
        '
        Me.lblBusinessAddress1.Height = 0.2!
        Me.lblBusinessAddress1.HyperLink = Nothing
        Me.lblBusinessAddress1.Left = 0.3750002!
        Me.lblBusinessAddress1.Name = "lblBusinessAddress1"
        Me.lblBusinessAddress1.Style = ""
        Me.lblBusinessAddress1.Text = "Besöksadress: "
        Me.lblBusinessAddress1.Top = 1.398!
        Me.lblBusinessAddress1.Width = 3.7!
        '
        'header2
        '
        Me.header2.Height = 0.1979167!
        Me.header2.HyperLink = Nothing
        Me.header2.Left = 0.3750002!
        Me.header2.Name = "header2"
        Me.header2.Style = "font-size: 8.5pt; font-weight: bold"
        Me.header2.Text = "Fakturan avser:"
        Me.header2.Top = 2.479!
        Me.header2.Width = 3.7!
        '
        'label25
        '
        Me.label25.Height = 0.2!
        Me.label25.HyperLink = Nothing
        Me.label25.Left = 2.775!
        Me.label25.Name = "label25"
        Me.label25.Style = "font-size: 8.5pt; font-weight: bold"
        Me.label25.Text = "Beskrivning"
        Me.label25.Top = 2.7!
        Me.label25.Width = 3.7!
        '
        'label24
        '
        Me.label24.Height = 0.2!
        Me.label24.HyperLink = Nothing
        Me.label24.Left = 2.475!
        Me.label24.Name = "label24"
        Me.label24.Style = "font-size: 8.5pt; font-weight: bold"
        Me.label24.Text = "Min"
        Me.label24.Top = 2.7!
        Me.label24.Width = 0.4!
        '
        'label23
        '
        Me.label23.Height = 0.2!
        Me.label23.HyperLink = Nothing
        Me.label23.Left = 2.075!
        Me.label23.Name = "label23"
        Me.label23.Style = "font-size: 8.5pt; font-weight: bold"
        Me.label23.Text = "Åtg nr"
        Me.label23.Top = 2.7!
        Me.label23.Width = 0.4!
        '
        'label22
        '
        Me.label22.Height = 0.2!
        Me.label22.HyperLink = Nothing
        Me.label22.Left = 1.675!
        Me.label22.Name = "label22"
        Me.label22.Style = "font-size: 8.5pt; font-weight: bold"
        Me.label22.Text = "Yta"
        Me.label22.Top = 2.7!
        Me.label22.Width = 0.4!
        '
        'label21
        '
        Me.label21.Height = 0.2!
        Me.label21.HyperLink = Nothing
        Me.label21.Left = 1.275!
        Me.label21.Name = "label21"
        Me.label21.Style = "font-size: 8.5pt; font-weight: bold"
        Me.label21.Text = "Tand"
        Me.label21.Top = 2.7!
        Me.label21.Width = 0.4!
        '
        'label20
        '
        Me.label20.Height = 0.2!
        Me.label20.HyperLink = Nothing
        Me.label20.Left = 0.4750002!
        Me.label20.Name = "label20"
        Me.label20.Style = "font-size: 8.5pt; font-weight: bold"
        Me.label20.Text = "Datum"
        Me.label20.Top = 2.7!
        Me.label20.Width = 0.8!
        '
        'label26
        '
        Me.label26.Height = 0.2!
        Me.label26.HyperLink = Nothing
        Me.label26.Left = 6.475!
        Me.label26.Name = "label26"
        Me.label26.Style = "font-size: 8.5pt; font-weight: bold"
        Me.label26.Text = "Ref pris"
        Me.label26.Top = 2.7!
        Me.label26.Width = 0.5!
        '
        'label27
        '
        Me.label27.Height = 0.2!
        Me.label27.HyperLink = Nothing
        Me.label27.Left = 6.975!
        Me.label27.Name = "label27"
        Me.label27.Style = "font-size: 8.5pt; font-weight: bold"
        Me.label27.Text = "Behandl pris"
        Me.label27.Top = 2.7!
        Me.label27.Width = 0.8!
        '
        'lblCopy
        '
        Me.lblCopy.Height = 0.25!
        Me.lblCopy.HyperLink = Nothing
        Me.lblCopy.Left = 3.075!
        Me.lblCopy.Name = "lblCopy"
        Me.lblCopy.Style = "font-size: 14pt; font-weight: bold; ddo-char-set: 1"
        Me.lblCopy.Text = "Kopia"
        Me.lblCopy.Top = 0.0!
        Me.lblCopy.Visible = False
        Me.lblCopy.Width = 0.8!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtDate, Me.txtTooth, Me.txtSurface, Me.textBox4, Me.textBox5, Me.txtDescription, Me.txtRefAmount, Me.txtAmount})
        Me.Detail1.Height = 0.2083333!
        Me.Detail1.Name = "Detail1"
        '
        'txtDate
        '
        Me.txtDate.DataField = "Dato"
        Me.txtDate.Height = 0.2!
        Me.txtDate.Left = 0.375!
        Me.txtDate.Name = "txtDate"
        Me.txtDate.OutputFormat = resources.GetString("txtDate.OutputFormat")
        Me.txtDate.Style = "font-size: 8pt"
        Me.txtDate.Text = Nothing
        Me.txtDate.Top = 0.0!
        Me.txtDate.Width = 0.9!
        '
        'txtTooth
        '
        Me.txtTooth.DataField = "Tann"
        Me.txtTooth.Height = 0.2!
        Me.txtTooth.Left = 1.275!
        Me.txtTooth.Name = "txtTooth"
        Me.txtTooth.Style = "font-size: 8pt"
        Me.txtTooth.Text = Nothing
        Me.txtTooth.Top = 0.0!
        Me.txtTooth.Width = 0.4!
        '
        'txtSurface
        '
        Me.txtSurface.DataField = "Surface"
        Me.txtSurface.Height = 0.2!
        Me.txtSurface.Left = 1.675!
        Me.txtSurface.Name = "txtSurface"
        Me.txtSurface.Style = "font-size: 8pt"
        Me.txtSurface.Text = Nothing
        Me.txtSurface.Top = 0.0!
        Me.txtSurface.Width = 0.4!
        '
        'textBox4
        '
        Me.textBox4.DataField = "TakstID"
        Me.textBox4.Height = 0.2!
        Me.textBox4.Left = 2.075!
        Me.textBox4.Name = "textBox4"
        Me.textBox4.Style = "font-size: 8pt"
        Me.textBox4.Text = Nothing
        Me.textBox4.Top = 0.0!
        Me.textBox4.Width = 0.4!
        '
        'textBox5
        '
        Me.textBox5.DataField = "TidsDebTid"
        Me.textBox5.Height = 0.2!
        Me.textBox5.Left = 2.475!
        Me.textBox5.Name = "textBox5"
        Me.textBox5.Text = Nothing
        Me.textBox5.Top = 0.0!
        Me.textBox5.Width = 0.4!
        '
        'txtDescription
        '
        Me.txtDescription.DataField = "Tekst"
        Me.txtDescription.Height = 0.2!
        Me.txtDescription.Left = 2.775!
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Style = "font-size: 8pt"
        Me.txtDescription.Text = Nothing
        Me.txtDescription.Top = 0.0!
        Me.txtDescription.Width = 3.7!
        '
        'txtRefAmount
        '
        Me.txtRefAmount.DataField = "FkHon"
        Me.txtRefAmount.Height = 0.2!
        Me.txtRefAmount.Left = 6.475!
        Me.txtRefAmount.Name = "txtRefAmount"
        Me.txtRefAmount.OutputFormat = resources.GetString("txtRefAmount.OutputFormat")
        Me.txtRefAmount.Style = "font-size: 8pt; text-align: right"
        Me.txtRefAmount.Text = Nothing
        Me.txtRefAmount.Top = 0.0!
        Me.txtRefAmount.Width = 0.5!
        '
        'txtAmount
        '
        Me.txtAmount.DataField = "Hon"
        Me.txtAmount.Height = 0.2!
        Me.txtAmount.Left = 6.975!
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.OutputFormat = resources.GetString("txtAmount.OutputFormat")
        Me.txtAmount.Style = "font-size: 8pt; text-align: right"
        Me.txtAmount.Text = Nothing
        Me.txtAmount.Top = 0.0!
        Me.txtAmount.Width = 0.8!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.SubReportGiro, Me.Line2, Me.txtCompany})
        Me.PageFooter1.Height = 3.994585!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'SubReportGiro
        '
        Me.SubReportGiro.CloseBorder = False
        Me.SubReportGiro.Height = 3.484252!
        Me.SubReportGiro.Left = 0.01!
        Me.SubReportGiro.Name = "SubReportGiro"
        Me.SubReportGiro.Report = Nothing
        Me.SubReportGiro.ReportName = "SubReport1"
        Me.SubReportGiro.Top = 0.367!
        Me.SubReportGiro.Width = 8.020833!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.35!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 7.03!
        Me.Line2.X1 = 0.35!
        Me.Line2.X2 = 7.38!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.0!
        '
        'txtCompany
        '
        Me.txtCompany.Height = 0.1875!
        Me.txtCompany.Left = 0.353!
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.txtCompany.Text = Nothing
        Me.txtCompany.Top = 0.052!
        Me.txtCompany.Width = 7.208333!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.line1, Me.label28, Me.txtAmountTotal, Me.label29, Me.txtDentalContribution, Me.label30, Me.label31, Me.txtPatientCharge, Me.txtStateDentalCare, Me.Label3, Me.lblSTB})
        Me.GroupFooter1.Height = 1.147583!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'line1
        '
        Me.line1.Height = 0.0!
        Me.line1.Left = 0.35!
        Me.line1.LineWeight = 1.0!
        Me.line1.Name = "line1"
        Me.line1.Top = 0.0!
        Me.line1.Width = 7.425001!
        Me.line1.X1 = 0.35!
        Me.line1.X2 = 7.775001!
        Me.line1.Y1 = 0.0!
        Me.line1.Y2 = 0.0!
        '
        'label28
        '
        Me.label28.Height = 0.2!
        Me.label28.HyperLink = Nothing
        Me.label28.Left = 4.875!
        Me.label28.Name = "label28"
        Me.label28.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.label28.Text = "Totalsumma:"
        Me.label28.Top = 0.106!
        Me.label28.Width = 1.9!
        '
        'txtAmountTotal
        '
        Me.txtAmountTotal.Height = 0.2!
        Me.txtAmountTotal.HyperLink = Nothing
        Me.txtAmountTotal.Left = 6.775!
        Me.txtAmountTotal.Name = "txtAmountTotal"
        Me.txtAmountTotal.Style = "text-align: right"
        Me.txtAmountTotal.Text = ""
        Me.txtAmountTotal.Top = 0.106!
        Me.txtAmountTotal.Width = 1.0!
        '
        'label29
        '
        Me.label29.Height = 0.2!
        Me.label29.HyperLink = Nothing
        Me.label29.Left = 4.875!
        Me.label29.Name = "label29"
        Me.label29.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.label29.Text = "Allmänt tandvårdsbidrag:"
        Me.label29.Top = 0.304!
        Me.label29.Width = 1.9!
        '
        'txtDentalContribution
        '
        Me.txtDentalContribution.Height = 0.2!
        Me.txtDentalContribution.HyperLink = Nothing
        Me.txtDentalContribution.Left = 6.775!
        Me.txtDentalContribution.Name = "txtDentalContribution"
        Me.txtDentalContribution.Style = "text-align: right"
        Me.txtDentalContribution.Text = ""
        Me.txtDentalContribution.Top = 0.306!
        Me.txtDentalContribution.Width = 1.0!
        '
        'label30
        '
        Me.label30.Height = 0.2!
        Me.label30.HyperLink = Nothing
        Me.label30.Left = 4.875!
        Me.label30.Name = "label30"
        Me.label30.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.label30.Text = "Statlig tandvårdsstöd:"
        Me.label30.Top = 0.686!
        Me.label30.Width = 1.9!
        '
        'label31
        '
        Me.label31.Height = 0.2!
        Me.label31.HyperLink = Nothing
        Me.label31.Left = 4.875!
        Me.label31.Name = "label31"
        Me.label31.Style = "font-size: 8.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.label31.Text = "Patientavgift:"
        Me.label31.Top = 0.8880001!
        Me.label31.Width = 1.9!
        '
        'txtPatientCharge
        '
        Me.txtPatientCharge.Height = 0.2!
        Me.txtPatientCharge.HyperLink = Nothing
        Me.txtPatientCharge.Left = 6.775!
        Me.txtPatientCharge.Name = "txtPatientCharge"
        Me.txtPatientCharge.Style = "text-align: right"
        Me.txtPatientCharge.Text = ""
        Me.txtPatientCharge.Top = 0.886!
        Me.txtPatientCharge.Width = 1.0!
        '
        'txtStateDentalCare
        '
        Me.txtStateDentalCare.Height = 0.2!
        Me.txtStateDentalCare.HyperLink = Nothing
        Me.txtStateDentalCare.Left = 6.775!
        Me.txtStateDentalCare.Name = "txtStateDentalCare"
        Me.txtStateDentalCare.Style = "text-align: right"
        Me.txtStateDentalCare.Text = ""
        Me.txtStateDentalCare.Top = 0.6840001!
        Me.txtStateDentalCare.Width = 1.0!
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Height = 0.0!
        Me.ReportHeader1.Name = "ReportHeader1"
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Height = 0.0!
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'Label3
        '
        Me.Label3.Height = 0.2!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.875!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8.5pt; font-weight: normal; text-align: right; ddo-char-set: 0"
        Me.Label3.Text = "Särskilt tandvårdsbidrag:"
        Me.Label3.Top = 0.492!
        Me.Label3.Width = 1.9!
        '
        'lblSTB
        '
        Me.lblSTB.Height = 0.2!
        Me.lblSTB.HyperLink = Nothing
        Me.lblSTB.Left = 6.775!
        Me.lblSTB.Name = "lblSTB"
        Me.lblSTB.Style = "text-align: right"
        Me.lblSTB.Text = ""
        Me.lblSTB.Top = 0.494!
        Me.lblSTB.Width = 1.0!
        '
        'rptSFaktura_KI
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 7.989833!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoicNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientPersonalNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoiceDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientPersonalNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoiceDueDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.header2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTooth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSurface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRefAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDentalContribution, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientCharge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStateDentalCare, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSTB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents logo As DataDynamics.ActiveReports.Picture
    Private WithEvents header As DataDynamics.ActiveReports.Label
    Private WithEvents label1 As DataDynamics.ActiveReports.Label
    Private WithEvents shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents txtInvoicNumber As DataDynamics.ActiveReports.TextBox
    Private WithEvents label2 As DataDynamics.ActiveReports.Label
    Private WithEvents txtPatientNumber As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblPatientPersonalNumber As DataDynamics.ActiveReports.Label
    Private WithEvents label5 As DataDynamics.ActiveReports.Label
    Private WithEvents txtInvoiceDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPatientPersonalNo As DataDynamics.ActiveReports.TextBox
    Private WithEvents label7 As DataDynamics.ActiveReports.Label
    Private WithEvents txtInvoiceDueDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblBusinessName As DataDynamics.ActiveReports.Label
    Private WithEvents txtPatientAddress1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPatientName As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPatientPostalCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPatientCity As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPatientAddress2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblBusinessCity As DataDynamics.ActiveReports.Label
    Private WithEvents lblBusinessPostalCode As DataDynamics.ActiveReports.Label
    Private WithEvents lblBusinessPhone As DataDynamics.ActiveReports.Label
    Private WithEvents lblBusinessAddress2 As DataDynamics.ActiveReports.Label
    Private WithEvents lblBusinessAddress1 As DataDynamics.ActiveReports.Label
    Private WithEvents header2 As DataDynamics.ActiveReports.Label
    Private WithEvents label25 As DataDynamics.ActiveReports.Label
    Private WithEvents label24 As DataDynamics.ActiveReports.Label
    Private WithEvents label23 As DataDynamics.ActiveReports.Label
    Private WithEvents label22 As DataDynamics.ActiveReports.Label
    Private WithEvents label21 As DataDynamics.ActiveReports.Label
    Private WithEvents label20 As DataDynamics.ActiveReports.Label
    Private WithEvents label26 As DataDynamics.ActiveReports.Label
    Private WithEvents label27 As DataDynamics.ActiveReports.Label
    Private WithEvents shape2 As DataDynamics.ActiveReports.Shape
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents txtDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtTooth As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtSurface As DataDynamics.ActiveReports.TextBox
    Private WithEvents textBox4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents textBox5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtDescription As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtRefAmount As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtAmount As DataDynamics.ActiveReports.TextBox
    Private WithEvents line1 As DataDynamics.ActiveReports.Line
    Private WithEvents label28 As DataDynamics.ActiveReports.Label
    Private WithEvents txtAmountTotal As DataDynamics.ActiveReports.Label
    Private WithEvents label29 As DataDynamics.ActiveReports.Label
    Private WithEvents txtDentalContribution As DataDynamics.ActiveReports.Label
    Private WithEvents label30 As DataDynamics.ActiveReports.Label
    Private WithEvents label31 As DataDynamics.ActiveReports.Label
    Private WithEvents txtPatientCharge As DataDynamics.ActiveReports.Label
    Private WithEvents txtStateDentalCare As DataDynamics.ActiveReports.Label
    Private WithEvents SubReportGiro As DataDynamics.ActiveReports.SubReport
    Private WithEvents ReportHeader1 As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter
    Private WithEvents lblCopy As DataDynamics.ActiveReports.Label
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Public WithEvents txtCompany As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents lblSTB As DataDynamics.ActiveReports.Label
End Class
