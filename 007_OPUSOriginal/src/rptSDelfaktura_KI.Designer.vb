<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptSDelfaktura_KI
    Inherits DataDynamics.ActiveReports.ActiveReport

    'ActiveReport overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    <Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSDelfaktura_KI))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.txtPatientCity = New DataDynamics.ActiveReports.TextBox
        Me.shape1 = New DataDynamics.ActiveReports.Shape
        Me.txtInvoicNumber = New DataDynamics.ActiveReports.TextBox
        Me.label5 = New DataDynamics.ActiveReports.Label
        Me.lblPatientPersonalNumber = New DataDynamics.ActiveReports.Label
        Me.txtPatientNumber = New DataDynamics.ActiveReports.TextBox
        Me.label2 = New DataDynamics.ActiveReports.Label
        Me.txtPatientPersonalNo = New DataDynamics.ActiveReports.TextBox
        Me.txtInvoiceDate = New DataDynamics.ActiveReports.TextBox
        Me.label7 = New DataDynamics.ActiveReports.Label
        Me.txtInvoiceDueDate = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientName = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientAddress1 = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientAddress2 = New DataDynamics.ActiveReports.TextBox
        Me.txtPatientPostalCode = New DataDynamics.ActiveReports.TextBox
        Me.lblBusinessPhone = New DataDynamics.ActiveReports.Label
        Me.lblBusinessCity = New DataDynamics.ActiveReports.Label
        Me.lblBusinessAddress2 = New DataDynamics.ActiveReports.Label
        Me.lblBusinessPostalCode = New DataDynamics.ActiveReports.Label
        Me.logo = New DataDynamics.ActiveReports.Picture
        Me.lblBusinessAddress1 = New DataDynamics.ActiveReports.Label
        Me.lblBusinessName = New DataDynamics.ActiveReports.Label
        Me.lblInvoiceNumber = New DataDynamics.ActiveReports.Label
        Me.header = New DataDynamics.ActiveReports.Label
        Me.lblCopy = New DataDynamics.ActiveReports.Label
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.shape2 = New DataDynamics.ActiveReports.Shape
        Me.Termin = New DataDynamics.ActiveReports.Label
        Me.lblTermin = New DataDynamics.ActiveReports.Label
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.DBelop = New DataDynamics.ActiveReports.Label
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.txtCompany = New DataDynamics.ActiveReports.TextBox
        Me.SubReportGiro = New DataDynamics.ActiveReports.SubReport
        Me.ReportHeader1 = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.DTotal = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.pTannlege = New DataDynamics.ActiveReports.TextBox
        Me.Tekst = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtPatientCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoicNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientPersonalNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientPersonalNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoiceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoiceDueDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInvoiceNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Termin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pTannlege, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtPatientCity, Me.shape1, Me.txtInvoicNumber, Me.label5, Me.lblPatientPersonalNumber, Me.txtPatientNumber, Me.label2, Me.txtPatientPersonalNo, Me.txtInvoiceDate, Me.label7, Me.txtInvoiceDueDate, Me.txtPatientName, Me.txtPatientAddress1, Me.txtPatientAddress2, Me.txtPatientPostalCode, Me.lblBusinessPhone, Me.lblBusinessCity, Me.lblBusinessAddress2, Me.lblBusinessPostalCode, Me.logo, Me.lblBusinessAddress1, Me.lblBusinessName, Me.lblInvoiceNumber, Me.header, Me.lblCopy, Me.Label1, Me.shape2, Me.Termin, Me.lblTermin})
        Me.PageHeader1.Height = 2.567417!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'txtPatientCity
        '
        Me.txtPatientCity.Height = 0.2!
        Me.txtPatientCity.Left = 5.775002!
        Me.txtPatientCity.Name = "txtPatientCity"
        Me.txtPatientCity.Text = "City"
        Me.txtPatientCity.Top = 1.792!
        Me.txtPatientCity.Width = 2.102!
        '
        'shape1
        '
        Me.shape1.Height = 0.5!
        Me.shape1.Left = 3.077!
        Me.shape1.Name = "shape1"
        Me.shape1.RoundingRadius = 20.0!
        Me.shape1.Style = DataDynamics.ActiveReports.ShapeType.RoundRect
        Me.shape1.Top = 0.3!
        Me.shape1.Width = 4.8!
        '
        'txtInvoicNumber
        '
        Me.txtInvoicNumber.Height = 0.2!
        Me.txtInvoicNumber.Left = 3.675!
        Me.txtInvoicNumber.Name = "txtInvoicNumber"
        Me.txtInvoicNumber.Style = "font-size: 8pt"
        Me.txtInvoicNumber.Text = Nothing
        Me.txtInvoicNumber.Top = 0.55!
        Me.txtInvoicNumber.Width = 0.6660004!
        '
        'label5
        '
        Me.label5.Height = 0.2!
        Me.label5.HyperLink = Nothing
        Me.label5.Left = 4.341!
        Me.label5.Name = "label5"
        Me.label5.Style = "font-size: 8pt"
        Me.label5.Text = "Datum"
        Me.label5.Top = 0.55!
        Me.label5.Width = 0.55!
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
        'txtPatientNumber
        '
        Me.txtPatientNumber.Height = 0.2!
        Me.txtPatientNumber.Left = 3.677!
        Me.txtPatientNumber.Name = "txtPatientNumber"
        Me.txtPatientNumber.Style = "font-size: 8pt"
        Me.txtPatientNumber.Text = Nothing
        Me.txtPatientNumber.Top = 0.32!
        Me.txtPatientNumber.Width = 0.664!
        '
        'label2
        '
        Me.label2.Height = 0.2!
        Me.label2.HyperLink = Nothing
        Me.label2.Left = 3.125!
        Me.label2.Name = "label2"
        Me.label2.Style = "font-size: 8pt"
        Me.label2.Text = "Patientid"
        Me.label2.Top = 0.32!
        Me.label2.Width = 0.55!
        '
        'txtPatientPersonalNo
        '
        Me.txtPatientPersonalNo.Height = 0.2!
        Me.txtPatientPersonalNo.Left = 4.893!
        Me.txtPatientPersonalNo.Name = "txtPatientPersonalNo"
        Me.txtPatientPersonalNo.Style = "font-size: 8pt"
        Me.txtPatientPersonalNo.Text = Nothing
        Me.txtPatientPersonalNo.Top = 0.321!
        Me.txtPatientPersonalNo.Visible = False
        Me.txtPatientPersonalNo.Width = 1.082!
        '
        'txtInvoiceDate
        '
        Me.txtInvoiceDate.Height = 0.2!
        Me.txtInvoiceDate.Left = 4.891!
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        Me.txtInvoiceDate.Style = "font-size: 8pt"
        Me.txtInvoiceDate.Text = Nothing
        Me.txtInvoiceDate.Top = 0.55!
        Me.txtInvoiceDate.Width = 1.082!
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
        'txtPatientName
        '
        Me.txtPatientName.Height = 0.2!
        Me.txtPatientName.Left = 5.175!
        Me.txtPatientName.Name = "txtPatientName"
        Me.txtPatientName.Text = "Patient namn"
        Me.txtPatientName.Top = 1.2!
        Me.txtPatientName.Width = 2.702!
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
        'txtPatientAddress2
        '
        Me.txtPatientAddress2.Height = 0.2!
        Me.txtPatientAddress2.Left = 5.175!
        Me.txtPatientAddress2.Name = "txtPatientAddress2"
        Me.txtPatientAddress2.Text = "Address2"
        Me.txtPatientAddress2.Top = 1.6!
        Me.txtPatientAddress2.Width = 2.702!
        '
        'txtPatientPostalCode
        '
        Me.txtPatientPostalCode.Height = 0.1979167!
        Me.txtPatientPostalCode.Left = 5.173!
        Me.txtPatientPostalCode.Name = "txtPatientPostalCode"
        Me.txtPatientPostalCode.Text = "Post"
        Me.txtPatientPostalCode.Top = 1.8!
        Me.txtPatientPostalCode.Width = 0.6019998!
        '
        'lblBusinessPhone
        '
        Me.lblBusinessPhone.Height = 0.2!
        Me.lblBusinessPhone.HyperLink = Nothing
        Me.lblBusinessPhone.Left = 0.375!
        Me.lblBusinessPhone.Name = "lblBusinessPhone"
        Me.lblBusinessPhone.Style = ""
        Me.lblBusinessPhone.Text = "Tel: "
        Me.lblBusinessPhone.Top = 2.0!
        Me.lblBusinessPhone.Width = 3.7!
        '
        'lblBusinessCity
        '
        Me.lblBusinessCity.Height = 0.2!
        Me.lblBusinessCity.HyperLink = Nothing
        Me.lblBusinessCity.Left = 0.9749998!
        Me.lblBusinessCity.Name = "lblBusinessCity"
        Me.lblBusinessCity.Style = ""
        Me.lblBusinessCity.Text = "City"
        Me.lblBusinessCity.Top = 1.8!
        Me.lblBusinessCity.Width = 3.1!
        '
        'lblBusinessAddress2
        '
        Me.lblBusinessAddress2.Height = 0.2!
        Me.lblBusinessAddress2.HyperLink = Nothing
        Me.lblBusinessAddress2.Left = 0.375!
        Me.lblBusinessAddress2.Name = "lblBusinessAddress2"
        Me.lblBusinessAddress2.Style = ""
        Me.lblBusinessAddress2.Text = "Postadress:"
        Me.lblBusinessAddress2.Top = 1.604!
        Me.lblBusinessAddress2.Width = 3.7!
        '
        'lblBusinessPostalCode
        '
        Me.lblBusinessPostalCode.Height = 0.2!
        Me.lblBusinessPostalCode.HyperLink = Nothing
        Me.lblBusinessPostalCode.Left = 0.375!
        Me.lblBusinessPostalCode.Name = "lblBusinessPostalCode"
        Me.lblBusinessPostalCode.Style = ""
        Me.lblBusinessPostalCode.Text = "Post"
        Me.lblBusinessPostalCode.Top = 1.802!
        Me.lblBusinessPostalCode.Width = 0.6000001!
        '
        'logo
        '
        Me.logo.Height = 1.0!
        Me.logo.HyperLink = Nothing
        Me.logo.ImageData = CType(resources.GetObject("logo.ImageData"), System.IO.Stream)
        Me.logo.Left = 0.375!
        Me.logo.Name = "logo"
        Me.logo.Top = 0.0!
        Me.logo.Width = 2.4!
        '
        'lblBusinessAddress1
        '
        Me.lblBusinessAddress1.Height = 0.2!
        Me.lblBusinessAddress1.HyperLink = Nothing
        Me.lblBusinessAddress1.Left = 0.375!
        Me.lblBusinessAddress1.Name = "lblBusinessAddress1"
        Me.lblBusinessAddress1.Style = ""
        Me.lblBusinessAddress1.Text = "Besöksadress: "
        Me.lblBusinessAddress1.Top = 1.396!
        Me.lblBusinessAddress1.Width = 3.7!
        '
        'lblBusinessName
        '
        Me.lblBusinessName.Height = 0.2!
        Me.lblBusinessName.HyperLink = Nothing
        Me.lblBusinessName.Left = 0.375!
        Me.lblBusinessName.Name = "lblBusinessName"
        Me.lblBusinessName.Style = ""
        Me.lblBusinessName.Text = "Namn"
        Me.lblBusinessName.Top = 1.2!
        Me.lblBusinessName.Width = 3.7!
        '
        'lblInvoiceNumber
        '
        Me.lblInvoiceNumber.Height = 0.2!
        Me.lblInvoiceNumber.HyperLink = Nothing
        Me.lblInvoiceNumber.Left = 3.125!
        Me.lblInvoiceNumber.Name = "lblInvoiceNumber"
        Me.lblInvoiceNumber.Style = "font-size: 8pt"
        Me.lblInvoiceNumber.Text = "Fakturanr"
        Me.lblInvoiceNumber.Top = 0.55!
        Me.lblInvoiceNumber.Width = 0.55!
        '
        'header
        '
        Me.header.Height = 0.25!
        Me.header.HyperLink = Nothing
        Me.header.Left = 3.877!
        Me.header.Name = "header"
        Me.header.Style = "font-size: 14pt; font-weight: bold"
        Me.header.Text = "Delfaktura"
        Me.header.Top = 0.0!
        Me.header.Width = 1.0!
        '
        'lblCopy
        '
        Me.lblCopy.Height = 0.25!
        Me.lblCopy.HyperLink = Nothing
        Me.lblCopy.Left = 3.077!
        Me.lblCopy.Name = "lblCopy"
        Me.lblCopy.Style = "font-size: 14pt; font-weight: bold; ddo-char-set: 1"
        Me.lblCopy.Text = "Kopia"
        Me.lblCopy.Top = 0.0!
        Me.lblCopy.Visible = False
        Me.lblCopy.Width = 0.8!
        '
        'Label1
        '
        Me.Label1.Height = 0.1875!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 6.865!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.Label1.Text = "Arvode"
        Me.Label1.Top = 2.348!
        Me.Label1.Width = 0.625!
        '
        'shape2
        '
        Me.shape2.Height = 0.2708333!
        Me.shape2.Left = 0.375!
        Me.shape2.Name = "shape2"
        Me.shape2.RoundingRadius = 20.0!
        Me.shape2.Style = DataDynamics.ActiveReports.ShapeType.RoundRect
        Me.shape2.Top = 2.265!
        Me.shape2.Width = 7.502083!
        '
        'Termin
        '
        Me.Termin.Height = 0.1875!
        Me.Termin.HyperLink = Nothing
        Me.Termin.Left = 6.775!
        Me.Termin.Name = "Termin"
        Me.Termin.Style = "ddo-char-set: 0"
        Me.Termin.Text = ""
        Me.Termin.Top = 0.334!
        Me.Termin.Width = 0.8490005!
        '
        'lblTermin
        '
        Me.lblTermin.Height = 0.1875!
        Me.lblTermin.HyperLink = Nothing
        Me.lblTermin.Left = 5.973!
        Me.lblTermin.Name = "lblTermin"
        Me.lblTermin.Style = "ddo-char-set: 0"
        Me.lblTermin.Text = "Termin:"
        Me.lblTermin.Top = 0.334!
        Me.lblTermin.Visible = False
        Me.lblTermin.Width = 0.802!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label14, Me.DBelop})
        Me.Detail1.Height = 0.1770834!
        Me.Detail1.Name = "Detail1"
        '
        'Label14
        '
        Me.Label14.Height = 0.1875!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.49!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Label14.Text = "Tandvård"
        Me.Label14.Top = 0.0!
        Me.Label14.Width = 5.875!
        '
        'DBelop
        '
        Me.DBelop.Height = 0.1875!
        Me.DBelop.HyperLink = Nothing
        Me.DBelop.Left = 6.865!
        Me.DBelop.Name = "DBelop"
        Me.DBelop.Style = "font-size: 8.5pt; text-align: right; ddo-char-set: 0"
        Me.DBelop.Text = Nothing
        Me.DBelop.Top = 0.0!
        Me.DBelop.Width = 0.625!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line1, Me.txtCompany, Me.SubReportGiro})
        Me.PageFooter1.Height = 4.141897!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.3543307!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.0!
        Me.Line1.Width = 7.027559!
        Me.Line1.X1 = 0.3543307!
        Me.Line1.X2 = 7.38189!
        Me.Line1.Y1 = 0.0!
        Me.Line1.Y2 = 0.0!
        '
        'txtCompany
        '
        Me.txtCompany.Height = 0.1875!
        Me.txtCompany.Left = 0.3527723!
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.txtCompany.Text = Nothing
        Me.txtCompany.Top = 0.05208333!
        Me.txtCompany.Width = 7.208333!
        '
        'SubReportGiro
        '
        Me.SubReportGiro.CloseBorder = False
        Me.SubReportGiro.Height = 3.484252!
        Me.SubReportGiro.Left = 0.0!
        Me.SubReportGiro.Name = "SubReportGiro"
        Me.SubReportGiro.Report = Nothing
        Me.SubReportGiro.ReportName = "SubReport1"
        Me.SubReportGiro.Top = 0.6576443!
        Me.SubReportGiro.Width = 8.019688!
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
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.01041667!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotal, Me.Line2, Me.Label8, Me.Line4, Me.pTannlege, Me.Tekst})
        Me.GroupFooter1.Height = 0.6875!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'DTotal
        '
        Me.DTotal.Height = 0.1875!
        Me.DTotal.HyperLink = Nothing
        Me.DTotal.Left = 6.864501!
        Me.DTotal.Name = "DTotal"
        Me.DTotal.Style = "font-size: 10pt; text-align: right; ddo-char-set: 1"
        Me.DTotal.Text = Nothing
        Me.DTotal.Top = 0.0625!
        Me.DTotal.Width = 0.625!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 6.177001!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 1.3125!
        Me.Line2.X1 = 6.177001!
        Me.Line2.X2 = 7.489501!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.0!
        '
        'Label8
        '
        Me.Label8.Height = 0.1875!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.177001!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8.5pt; font-weight: bold; ddo-char-set: 1"
        Me.Label8.Text = "Totalt kr."
        Me.Label8.Top = 0.0625!
        Me.Label8.Width = 0.625!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 2.552001!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 0.25!
        Me.Line4.Visible = False
        Me.Line4.Width = 2.125!
        Me.Line4.X1 = 2.552001!
        Me.Line4.X2 = 4.677001!
        Me.Line4.Y1 = 0.25!
        Me.Line4.Y2 = 0.25!
        '
        'pTannlege
        '
        Me.pTannlege.Height = 0.1875!
        Me.pTannlege.Left = 2.552001!
        Me.pTannlege.Name = "pTannlege"
        Me.pTannlege.Style = "font-size: 8pt; text-align: center"
        Me.pTannlege.Text = Nothing
        Me.pTannlege.Top = 0.3125!
        Me.pTannlege.Visible = False
        Me.pTannlege.Width = 2.125!
        '
        'Tekst
        '
        Me.Tekst.Height = 0.1875!
        Me.Tekst.Left = 0.5520005!
        Me.Tekst.Name = "Tekst"
        Me.Tekst.Style = "font-size: 8.5pt; ddo-char-set: 0"
        Me.Tekst.Text = Nothing
        Me.Tekst.Top = 0.5!
        Me.Tekst.Width = 5.375!
        '
        'rptSDelfaktura_KI
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.PrintWidth = 7.96875!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
                    "nt-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.txtPatientCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoicNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientPersonalNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientPersonalNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoiceDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoiceDueDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInvoiceNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Termin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pTannlege, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tekst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents ReportHeader1 As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter
    Private WithEvents txtPatientCity As DataDynamics.ActiveReports.TextBox
    Private WithEvents shape1 As DataDynamics.ActiveReports.Shape
    Private WithEvents txtInvoicNumber As DataDynamics.ActiveReports.TextBox
    Private WithEvents label5 As DataDynamics.ActiveReports.Label
    Private WithEvents txtPatientNumber As DataDynamics.ActiveReports.TextBox
    Private WithEvents label2 As DataDynamics.ActiveReports.Label
    Private WithEvents txtInvoiceDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents label7 As DataDynamics.ActiveReports.Label
    Private WithEvents txtInvoiceDueDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPatientName As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPatientAddress1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPatientAddress2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtPatientPostalCode As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblBusinessPhone As DataDynamics.ActiveReports.Label
    Private WithEvents lblBusinessCity As DataDynamics.ActiveReports.Label
    Private WithEvents lblBusinessAddress2 As DataDynamics.ActiveReports.Label
    Private WithEvents lblBusinessPostalCode As DataDynamics.ActiveReports.Label
    Private WithEvents logo As DataDynamics.ActiveReports.Picture
    Private WithEvents lblBusinessAddress1 As DataDynamics.ActiveReports.Label
    Private WithEvents lblBusinessName As DataDynamics.ActiveReports.Label
    Private WithEvents lblInvoiceNumber As DataDynamics.ActiveReports.Label
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents DBelop As DataDynamics.ActiveReports.Label
    Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents DTotal As DataDynamics.ActiveReports.Label
    Private WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents pTannlege As DataDynamics.ActiveReports.TextBox
    Private WithEvents Tekst As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents SubReportGiro As DataDynamics.ActiveReports.SubReport
    Private WithEvents shape2 As DataDynamics.ActiveReports.Shape
    Private WithEvents Termin As DataDynamics.ActiveReports.Label
    Private WithEvents lblTermin As DataDynamics.ActiveReports.Label
    Public WithEvents txtPatientPersonalNo As DataDynamics.ActiveReports.TextBox
    Public WithEvents header As DataDynamics.ActiveReports.Label
    Public WithEvents lblCopy As DataDynamics.ActiveReports.Label
    Public WithEvents lblPatientPersonalNumber As DataDynamics.ActiveReports.Label
    Public WithEvents txtCompany As DataDynamics.ActiveReports.TextBox
End Class
