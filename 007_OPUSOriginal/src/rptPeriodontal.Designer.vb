Imports DataDynamics.ActiveReports 
Imports DataDynamics.ActiveReports.Document 

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptPeriodontal
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents lblPreDefHeader As DataDynamics.ActiveReports.Label
    Public WithEvents lblDateDataListLeft As DataDynamics.ActiveReports.Label
    Public WithEvents lblNrLeft As DataDynamics.ActiveReports.Label
    Public WithEvents lblPreDefText As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblDateDataListRight As DataDynamics.ActiveReports.Label
    Public WithEvents Label4 As DataDynamics.ActiveReports.Label
    Public WithEvents lblNrRight As DataDynamics.ActiveReports.Label
    Public WithEvents lblPage As DataDynamics.ActiveReports.Label
    Public WithEvents lblBirthDate As DataDynamics.ActiveReports.Label
    Private WithEvents ReportHeader1 As DataDynamics.ActiveReports.ReportHeader
    Public WithEvents imgLogo As DataDynamics.ActiveReports.Picture
    Public WithEvents lblCompanyInfo2 As DataDynamics.ActiveReports.Label
    Public WithEvents lblCompanyInfo1 As DataDynamics.ActiveReports.Label
    Public WithEvents lblCompanyInfo4 As DataDynamics.ActiveReports.Label
    Public WithEvents lblCompanyInfo5 As DataDynamics.ActiveReports.Label
    Public WithEvents lblCompanyInfo6 As DataDynamics.ActiveReports.Label
    Public WithEvents lblCompanyInfo7 As DataDynamics.ActiveReports.Label
    Public WithEvents lblCompanyInfo8 As DataDynamics.ActiveReports.Label
    Public WithEvents lblHeader As DataDynamics.ActiveReports.Label
    Public WithEvents lblPrintDate As DataDynamics.ActiveReports.Label
    Public WithEvents lblPrintDateData As DataDynamics.ActiveReports.Label
    Public WithEvents lblDate As DataDynamics.ActiveReports.Label
    Public WithEvents lblDateData As DataDynamics.ActiveReports.Label
    Public WithEvents PNavn As DataDynamics.ActiveReports.Label
    Public WithEvents PAdr1 As DataDynamics.ActiveReports.Label
    Public WithEvents PAdr2 As DataDynamics.ActiveReports.Label
    Public WithEvents PPost As DataDynamics.ActiveReports.Label
    Public WithEvents PSted As DataDynamics.ActiveReports.Label
    Public WithEvents Label1 As DataDynamics.ActiveReports.Label
    Public WithEvents Kommune As DataDynamics.ActiveReports.Label
    Public WithEvents Label2 As DataDynamics.ActiveReports.Label
    Public WithEvents Telefon As DataDynamics.ActiveReports.Label
    Public WithEvents lblCompanyInfo3 As DataDynamics.ActiveReports.Label
    Public WithEvents lblPINr As DataDynamics.ActiveReports.Label
    Public WithEvents lblCustomer As DataDynamics.ActiveReports.TextBox
    Public WithEvents imgData As DataDynamics.ActiveReports.Picture
    Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Public WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Public WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter
    Public WithEvents lblMessage As DataDynamics.ActiveReports.Label
    Public WithEvents LineSign As DataDynamics.ActiveReports.Line
    Public WithEvents lblProvider As DataDynamics.ActiveReports.Label
    Public WithEvents Chart1 As DataDynamics.ActiveReports.ChartControl
    Public WithEvents Chart2 As DataDynamics.ActiveReports.ChartControl
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptPeriodontal))
        Dim _charac As DataDynamics.ActiveReports.Chart.ChartArea = New DataDynamics.ActiveReports.Chart.ChartArea()
        Dim _axis1 As DataDynamics.ActiveReports.Chart.Axis = New DataDynamics.ActiveReports.Chart.Axis()
        Dim _axis2 As DataDynamics.ActiveReports.Chart.Axis = New DataDynamics.ActiveReports.Chart.Axis()
        Dim _axis3 As DataDynamics.ActiveReports.Chart.Axis = New DataDynamics.ActiveReports.Chart.Axis()
        Dim _axis4 As DataDynamics.ActiveReports.Chart.Axis = New DataDynamics.ActiveReports.Chart.Axis()
        Dim _axis5 As DataDynamics.ActiveReports.Chart.Axis = New DataDynamics.ActiveReports.Chart.Axis()
        Dim _Legend As DataDynamics.ActiveReports.Chart.Legend = New DataDynamics.ActiveReports.Chart.Legend()
        Dim _items As DataDynamics.ActiveReports.Chart.Title = New DataDynamics.ActiveReports.Chart.Title()
        Dim _items2 As DataDynamics.ActiveReports.Chart.Title = New DataDynamics.ActiveReports.Chart.Title()
        Dim _title As DataDynamics.ActiveReports.Chart.Title = New DataDynamics.ActiveReports.Chart.Title()
        Dim _title2 As DataDynamics.ActiveReports.Chart.Title = New DataDynamics.ActiveReports.Chart.Title()
        Dim _charac2 As DataDynamics.ActiveReports.Chart.ChartArea = New DataDynamics.ActiveReports.Chart.ChartArea()
        Dim _axis6 As DataDynamics.ActiveReports.Chart.Axis = New DataDynamics.ActiveReports.Chart.Axis()
        Dim _axis7 As DataDynamics.ActiveReports.Chart.Axis = New DataDynamics.ActiveReports.Chart.Axis()
        Dim _axis8 As DataDynamics.ActiveReports.Chart.Axis = New DataDynamics.ActiveReports.Chart.Axis()
        Dim _axis9 As DataDynamics.ActiveReports.Chart.Axis = New DataDynamics.ActiveReports.Chart.Axis()
        Dim _axis10 As DataDynamics.ActiveReports.Chart.Axis = New DataDynamics.ActiveReports.Chart.Axis()
        Dim _Legend2 As DataDynamics.ActiveReports.Chart.Legend = New DataDynamics.ActiveReports.Chart.Legend()
        Dim _items3 As DataDynamics.ActiveReports.Chart.Title = New DataDynamics.ActiveReports.Chart.Title()
        Dim _items4 As DataDynamics.ActiveReports.Chart.Title = New DataDynamics.ActiveReports.Chart.Title()
        Dim _title3 As DataDynamics.ActiveReports.Chart.Title = New DataDynamics.ActiveReports.Chart.Title()
        Dim _title4 As DataDynamics.ActiveReports.Chart.Title = New DataDynamics.ActiveReports.Chart.Title()
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader()
        Me.lblBirthDate = New DataDynamics.ActiveReports.Label()
        Me.lblPINr = New DataDynamics.ActiveReports.Label()
        Me.lblCustomer = New DataDynamics.ActiveReports.TextBox()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.Detail1 = New DataDynamics.ActiveReports.Detail()
        Me.lblPreDefHeader = New DataDynamics.ActiveReports.Label()
        Me.lblDateDataListLeft = New DataDynamics.ActiveReports.Label()
        Me.lblNrLeft = New DataDynamics.ActiveReports.Label()
        Me.lblPreDefText = New DataDynamics.ActiveReports.TextBox()
        Me.lblDateDataListRight = New DataDynamics.ActiveReports.Label()
        Me.Label4 = New DataDynamics.ActiveReports.Label()
        Me.lblNrRight = New DataDynamics.ActiveReports.Label()
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter()
        Me.lblPage = New DataDynamics.ActiveReports.Label()
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
        Me.imgData = New DataDynamics.ActiveReports.Picture()
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
        Me.lblMessage = New DataDynamics.ActiveReports.Label()
        Me.LineSign = New DataDynamics.ActiveReports.Line()
        Me.lblProvider = New DataDynamics.ActiveReports.Label()
        Me.ReportHeader1 = New DataDynamics.ActiveReports.ReportHeader()
        Me.imgLogo = New DataDynamics.ActiveReports.Picture()
        Me.lblCompanyInfo2 = New DataDynamics.ActiveReports.Label()
        Me.lblCompanyInfo1 = New DataDynamics.ActiveReports.Label()
        Me.lblCompanyInfo4 = New DataDynamics.ActiveReports.Label()
        Me.lblCompanyInfo5 = New DataDynamics.ActiveReports.Label()
        Me.lblCompanyInfo6 = New DataDynamics.ActiveReports.Label()
        Me.lblCompanyInfo7 = New DataDynamics.ActiveReports.Label()
        Me.lblCompanyInfo8 = New DataDynamics.ActiveReports.Label()
        Me.lblHeader = New DataDynamics.ActiveReports.Label()
        Me.lblPrintDate = New DataDynamics.ActiveReports.Label()
        Me.lblPrintDateData = New DataDynamics.ActiveReports.Label()
        Me.lblDate = New DataDynamics.ActiveReports.Label()
        Me.lblDateData = New DataDynamics.ActiveReports.Label()
        Me.PNavn = New DataDynamics.ActiveReports.Label()
        Me.PAdr1 = New DataDynamics.ActiveReports.Label()
        Me.PAdr2 = New DataDynamics.ActiveReports.Label()
        Me.PPost = New DataDynamics.ActiveReports.Label()
        Me.PSted = New DataDynamics.ActiveReports.Label()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Kommune = New DataDynamics.ActiveReports.Label()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Telefon = New DataDynamics.ActiveReports.Label()
        Me.lblCompanyInfo3 = New DataDynamics.ActiveReports.Label()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter()
        Me.Chart1 = New DataDynamics.ActiveReports.ChartControl()
        Me.Chart2 = New DataDynamics.ActiveReports.ChartControl()
        CType(Me.lblBirthDate,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblPINr,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCustomer,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblPreDefHeader,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblDateDataListLeft,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblNrLeft,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblPreDefText,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblDateDataListRight,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblNrRight,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblPage,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgData,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblMessage,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblProvider,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.imgLogo,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCompanyInfo2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCompanyInfo1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCompanyInfo4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCompanyInfo5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCompanyInfo6,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCompanyInfo7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCompanyInfo8,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblHeader,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblPrintDate,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblPrintDateData,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblDate,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblDateData,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PNavn,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PAdr1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PAdr2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PPost,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.PSted,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Kommune,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Telefon,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblCompanyInfo3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Chart1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Chart2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblBirthDate, Me.lblPINr, Me.Line2, Me.lblCustomer})
        Me.PageHeader1.Height = 1.1875!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'lblBirthDate
        '
        Me.lblBirthDate.Height = 0.1875!
        Me.lblBirthDate.HyperLink = Nothing
        Me.lblBirthDate.Left = 4.375!
        Me.lblBirthDate.Name = "lblBirthDate"
        Me.lblBirthDate.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.lblBirthDate.Text = Nothing
        Me.lblBirthDate.Top = 0!
        Me.lblBirthDate.Width = 2.625!
        '
        'lblPINr
        '
        Me.lblPINr.Height = 0.1875!
        Me.lblPINr.HyperLink = Nothing
        Me.lblPINr.Left = 4.378!
        Me.lblPINr.Name = "lblPINr"
        Me.lblPINr.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPINr.Text = Nothing
        Me.lblPINr.Top = 0.187!
        Me.lblPINr.Width = 2.625!
        '
        'lblCustomer
        '
        Me.lblCustomer.Height = 0.2083333!
        Me.lblCustomer.Left = 0!
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.lblCustomer.Text = Nothing
        Me.lblCustomer.Top = 0!
        Me.lblCustomer.Width = 2.625!
        '
        'Line2
        '
        Me.Line2.Height = 0!
        Me.Line2.Left = 0.003!
        Me.Line2.LineWeight = 3!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 1.187!
        Me.Line2.Width = 7!
        Me.Line2.X1 = 0.003!
        Me.Line2.X2 = 7.003!
        Me.Line2.Y1 = 1.187!
        Me.Line2.Y2 = 1.187!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPreDefHeader, Me.lblDateDataListLeft, Me.lblNrLeft, Me.lblPreDefText, Me.lblDateDataListRight, Me.Label4, Me.lblNrRight})
        Me.Detail1.Height = 0.4583333!
        Me.Detail1.Name = "Detail1"
        '
        'lblPreDefHeader
        '
        Me.lblPreDefHeader.Height = 0.2083333!
        Me.lblPreDefHeader.HyperLink = Nothing
        Me.lblPreDefHeader.Left = 0!
        Me.lblPreDefHeader.Name = "lblPreDefHeader"
        Me.lblPreDefHeader.Style = "font-size: 9.75pt; font-weight: bold"
        Me.lblPreDefHeader.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblPreDefHeader.Top = 0!
        Me.lblPreDefHeader.Width = 1.03125!
        '
        'lblDateDataListLeft
        '
        Me.lblDateDataListLeft.Height = 0.2083333!
        Me.lblDateDataListLeft.HyperLink = Nothing
        Me.lblDateDataListLeft.Left = 0!
        Me.lblDateDataListLeft.Name = "lblDateDataListLeft"
        Me.lblDateDataListLeft.Style = "font-size: 9.75pt; font-weight: normal"
        Me.lblDateDataListLeft.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblDateDataListLeft.Top = 0!
        Me.lblDateDataListLeft.Width = 1.03125!
        '
        'lblNrLeft
        '
        Me.lblNrLeft.Height = 0.2083333!
        Me.lblNrLeft.HyperLink = Nothing
        Me.lblNrLeft.Left = 0!
        Me.lblNrLeft.Name = "lblNrLeft"
        Me.lblNrLeft.Style = "font-size: 9.75pt; font-weight: normal"
        Me.lblNrLeft.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblNrLeft.Top = 0!
        Me.lblNrLeft.Width = 1.03125!
        '
        'lblPreDefText
        '
        Me.lblPreDefText.Height = 0.2083333!
        Me.lblPreDefText.HyperLink = Nothing
        Me.lblPreDefText.Left = 0!
        Me.lblPreDefText.Name = "lblPreDefText"
        Me.lblPreDefText.Top = 0.208!
        Me.lblPreDefText.Width = 6.344!
        '
        'lblDateDataListRight
        '
        Me.lblDateDataListRight.Height = 0.2083333!
        Me.lblDateDataListRight.HyperLink = Nothing
        Me.lblDateDataListRight.Left = 0!
        Me.lblDateDataListRight.Name = "lblDateDataListRight"
        Me.lblDateDataListRight.Style = "font-size: 9.75pt; font-weight: normal"
        Me.lblDateDataListRight.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblDateDataListRight.Top = 0!
        Me.lblDateDataListRight.Width = 1.03125!
        '
        'Label4
        '
        Me.Label4.Height = 0.2083333!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 0!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 9.75pt; font-weight: normal"
        Me.Label4.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.Label4.Top = 0!
        Me.Label4.Width = 1.03125!
        '
        'lblNrRight
        '
        Me.lblNrRight.Height = 0.2083333!
        Me.lblNrRight.HyperLink = Nothing
        Me.lblNrRight.Left = 0!
        Me.lblNrRight.Name = "lblNrRight"
        Me.lblNrRight.Style = "font-size: 9.75pt; font-weight: normal"
        Me.lblNrRight.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblNrRight.Top = 0!
        Me.lblNrRight.Width = 1.03125!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPage})
        Me.PageFooter1.Height = 0.25!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'lblPage
        '
        Me.lblPage.Height = 0.2083333!
        Me.lblPage.HyperLink = Nothing
        Me.lblPage.Left = 5.313!
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Style = "font-size: 9.75pt; font-weight: normal"
        Me.lblPage.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblPage.Top = 0!
        Me.lblPage.Width = 1.03125!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.CanShrink = true
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.imgData, Me.Chart1, Me.Chart2})
        Me.GroupHeader1.Height = 6.3125!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'imgData
        '
        Me.imgData.Height = 5.85!
        Me.imgData.ImageData = Nothing
        Me.imgData.Left = 0.003000006!
        Me.imgData.Name = "imgData"
        Me.imgData.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.Center
        Me.imgData.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch
        Me.imgData.Top = 0!
        Me.imgData.Width = 6.991001!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblMessage, Me.LineSign, Me.lblProvider})
        Me.GroupFooter1.Height = 0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lblMessage
        '
        Me.lblMessage.Height = 0.2083333!
        Me.lblMessage.HyperLink = Nothing
        Me.lblMessage.Left = 0!
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Style = "font-size: 9.75pt; font-weight: normal"
        Me.lblMessage.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblMessage.Top = 0!
        Me.lblMessage.Width = 3.771!
        '
        'LineSign
        '
        Me.LineSign.Height = 0!
        Me.LineSign.Left = 0!
        Me.LineSign.LineWeight = 3!
        Me.LineSign.Name = "LineSign"
        Me.LineSign.Top = 0.46!
        Me.LineSign.Width = 4!
        Me.LineSign.X1 = 0!
        Me.LineSign.X2 = 4!
        Me.LineSign.Y1 = 0.46!
        Me.LineSign.Y2 = 0.46!
        '
        'lblProvider
        '
        Me.lblProvider.Height = 0.2083333!
        Me.lblProvider.HyperLink = Nothing
        Me.lblProvider.Left = 0!
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Style = "font-size: 9.75pt; font-weight: normal"
        Me.lblProvider.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblProvider.Top = 0.49!
        Me.lblProvider.Width = 3.771!
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.imgLogo, Me.lblCompanyInfo2, Me.lblCompanyInfo1, Me.lblCompanyInfo4, Me.lblCompanyInfo5, Me.lblCompanyInfo6, Me.lblCompanyInfo7, Me.lblCompanyInfo8, Me.lblHeader, Me.lblPrintDate, Me.lblPrintDateData, Me.lblDate, Me.lblDateData, Me.PNavn, Me.PAdr1, Me.PAdr2, Me.PPost, Me.PSted, Me.Label1, Me.Kommune, Me.Label2, Me.Telefon, Me.lblCompanyInfo3, Me.Line1})
        Me.ReportHeader1.Height = 2.322222!
        Me.ReportHeader1.Name = "ReportHeader1"
        '
        'imgLogo
        '
        Me.imgLogo.Height = 1.0625!
        Me.imgLogo.HyperLink = Nothing
        Me.imgLogo.ImageData = Nothing
        Me.imgLogo.Left = 0!
        Me.imgLogo.LineColor = System.Drawing.Color.Black
        Me.imgLogo.LineWeight = 1!
        Me.imgLogo.Name = "imgLogo"
        Me.imgLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.imgLogo.Top = 0!
        Me.imgLogo.Width = 0.875!
        '
        'lblCompanyInfo2
        '
        Me.lblCompanyInfo2.Height = 0.1875!
        Me.lblCompanyInfo2.HyperLink = Nothing
        Me.lblCompanyInfo2.Left = 0.937!
        Me.lblCompanyInfo2.Name = "lblCompanyInfo2"
        Me.lblCompanyInfo2.Style = "ddo-char-set: 0"
        Me.lblCompanyInfo2.Text = Nothing
        Me.lblCompanyInfo2.Top = 0.189!
        Me.lblCompanyInfo2.Width = 3.375!
        '
        'lblCompanyInfo1
        '
        Me.lblCompanyInfo1.Height = 0.1875!
        Me.lblCompanyInfo1.HyperLink = Nothing
        Me.lblCompanyInfo1.Left = 0.937!
        Me.lblCompanyInfo1.Name = "lblCompanyInfo1"
        Me.lblCompanyInfo1.Style = "ddo-char-set: 0"
        Me.lblCompanyInfo1.Text = Nothing
        Me.lblCompanyInfo1.Top = 0.002!
        Me.lblCompanyInfo1.Width = 3.375!
        '
        'lblCompanyInfo4
        '
        Me.lblCompanyInfo4.Height = 0.1875!
        Me.lblCompanyInfo4.HyperLink = Nothing
        Me.lblCompanyInfo4.Left = 0.937!
        Me.lblCompanyInfo4.Name = "lblCompanyInfo4"
        Me.lblCompanyInfo4.Style = "ddo-char-set: 0"
        Me.lblCompanyInfo4.Text = Nothing
        Me.lblCompanyInfo4.Top = 0.564!
        Me.lblCompanyInfo4.Width = 3.375!
        '
        'lblCompanyInfo5
        '
        Me.lblCompanyInfo5.Height = 0.1875!
        Me.lblCompanyInfo5.HyperLink = Nothing
        Me.lblCompanyInfo5.Left = 0.937!
        Me.lblCompanyInfo5.Name = "lblCompanyInfo5"
        Me.lblCompanyInfo5.Style = "ddo-char-set: 0"
        Me.lblCompanyInfo5.Text = Nothing
        Me.lblCompanyInfo5.Top = 0.752!
        Me.lblCompanyInfo5.Width = 3.375!
        '
        'lblCompanyInfo6
        '
        Me.lblCompanyInfo6.Height = 0.1875!
        Me.lblCompanyInfo6.HyperLink = Nothing
        Me.lblCompanyInfo6.Left = 0.937!
        Me.lblCompanyInfo6.Name = "lblCompanyInfo6"
        Me.lblCompanyInfo6.Style = "ddo-char-set: 0"
        Me.lblCompanyInfo6.Text = Nothing
        Me.lblCompanyInfo6.Top = 0.9395!
        Me.lblCompanyInfo6.Width = 3.375!
        '
        'lblCompanyInfo7
        '
        Me.lblCompanyInfo7.Height = 0.1875!
        Me.lblCompanyInfo7.HyperLink = Nothing
        Me.lblCompanyInfo7.Left = 0.937!
        Me.lblCompanyInfo7.Name = "lblCompanyInfo7"
        Me.lblCompanyInfo7.Style = "ddo-char-set: 0"
        Me.lblCompanyInfo7.Text = Nothing
        Me.lblCompanyInfo7.Top = 1.125!
        Me.lblCompanyInfo7.Width = 3.375!
        '
        'lblCompanyInfo8
        '
        Me.lblCompanyInfo8.Height = 0.1875!
        Me.lblCompanyInfo8.HyperLink = Nothing
        Me.lblCompanyInfo8.Left = 0.937!
        Me.lblCompanyInfo8.Name = "lblCompanyInfo8"
        Me.lblCompanyInfo8.Style = "ddo-char-set: 0"
        Me.lblCompanyInfo8.Text = Nothing
        Me.lblCompanyInfo8.Top = 1.3125!
        Me.lblCompanyInfo8.Width = 3.375!
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.25!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 4.375!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-size: 14.5pt; font-weight: bold; ddo-char-set: 0"
        Me.lblHeader.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblHeader.Top = 0!
        Me.lblHeader.Width = 2.625!
        '
        'lblPrintDate
        '
        Me.lblPrintDate.Height = 0.1875!
        Me.lblPrintDate.HyperLink = Nothing
        Me.lblPrintDate.Left = 4.369!
        Me.lblPrintDate.Name = "lblPrintDate"
        Me.lblPrintDate.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPrintDate.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblPrintDate.Top = 0.377!
        Me.lblPrintDate.Width = 1.1875!
        '
        'lblPrintDateData
        '
        Me.lblPrintDateData.Height = 0.1875!
        Me.lblPrintDateData.HyperLink = Nothing
        Me.lblPrintDateData.Left = 5.619!
        Me.lblPrintDateData.Name = "lblPrintDateData"
        Me.lblPrintDateData.Style = "font-size: 9.75pt; ddo-char-set: 0"
        Me.lblPrintDateData.Text = Nothing
        Me.lblPrintDateData.Top = 0.3765!
        Me.lblPrintDateData.Width = 1.375!
        '
        'lblDate
        '
        Me.lblDate.Height = 0.1965278!
        Me.lblDate.HyperLink = Nothing
        Me.lblDate.Left = 4.369!
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.lblDate.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.lblDate.Top = 0.564!
        Me.lblDate.Width = 1.18125!
        '
        'lblDateData
        '
        Me.lblDateData.Height = 0.1965278!
        Me.lblDateData.HyperLink = Nothing
        Me.lblDateData.Left = 5.616!
        Me.lblDateData.Name = "lblDateData"
        Me.lblDateData.Style = "font-size: 9.75pt; ddo-char-set: 0"
        Me.lblDateData.Text = Nothing
        Me.lblDateData.Top = 0.564!
        Me.lblDateData.Width = 1.378472!
        '
        'PNavn
        '
        Me.PNavn.Height = 0.1875!
        Me.PNavn.HyperLink = Nothing
        Me.PNavn.Left = 4.375!
        Me.PNavn.Name = "PNavn"
        Me.PNavn.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.PNavn.Text = Nothing
        Me.PNavn.Top = 1.1875!
        Me.PNavn.Width = 2.625!
        '
        'PAdr1
        '
        Me.PAdr1.Height = 0.1875!
        Me.PAdr1.HyperLink = Nothing
        Me.PAdr1.Left = 4.375!
        Me.PAdr1.Name = "PAdr1"
        Me.PAdr1.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.PAdr1.Text = Nothing
        Me.PAdr1.Top = 1.375!
        Me.PAdr1.Width = 2.625!
        '
        'PAdr2
        '
        Me.PAdr2.Height = 0.1875!
        Me.PAdr2.HyperLink = Nothing
        Me.PAdr2.Left = 4.375!
        Me.PAdr2.Name = "PAdr2"
        Me.PAdr2.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.PAdr2.Text = Nothing
        Me.PAdr2.Top = 1.5625!
        Me.PAdr2.Width = 2.625!
        '
        'PPost
        '
        Me.PPost.Height = 0.1875!
        Me.PPost.HyperLink = Nothing
        Me.PPost.Left = 4.375!
        Me.PPost.Name = "PPost"
        Me.PPost.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.PPost.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.PPost.Top = 1.75!
        Me.PPost.Width = 0.5!
        '
        'PSted
        '
        Me.PSted.Height = 0.1875!
        Me.PSted.HyperLink = Nothing
        Me.PSted.Left = 4.875!
        Me.PSted.Name = "PSted"
        Me.PSted.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
        Me.PSted.Text = Nothing
        Me.PSted.Top = 1.75!
        Me.PSted.Width = 2.125!
        '
        'Label1
        '
        Me.Label1.Height = 0.1875!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 4.375!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "ddo-char-set: 0"
        Me.Label1.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.Label1.Top = 1.9375!
        Me.Label1.Width = 1.1875!
        '
        'Kommune
        '
        Me.Kommune.Height = 0.1972222!
        Me.Kommune.HyperLink = Nothing
        Me.Kommune.Left = 5.625!
        Me.Kommune.Name = "Kommune"
        Me.Kommune.Style = "ddo-char-set: 0"
        Me.Kommune.Text = Nothing
        Me.Kommune.Top = 2.125!
        Me.Kommune.Width = 1.378472!
        '
        'Label2
        '
        Me.Label2.Height = 0.1972222!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 4.375!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "ddo-char-set: 0"
        Me.Label2.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        Me.Label2.Top = 2.125!
        Me.Label2.Width = 1.279167!
        '
        'Telefon
        '
        Me.Telefon.Height = 0.1965278!
        Me.Telefon.HyperLink = Nothing
        Me.Telefon.Left = 5.625!
        Me.Telefon.Name = "Telefon"
        Me.Telefon.Style = "ddo-char-set: 0"
        Me.Telefon.Text = Nothing
        Me.Telefon.Top = 1.9375!
        Me.Telefon.Width = 1.378472!
        '
        'lblCompanyInfo3
        '
        Me.lblCompanyInfo3.Height = 0.1875!
        Me.lblCompanyInfo3.HyperLink = Nothing
        Me.lblCompanyInfo3.Left = 0.937!
        Me.lblCompanyInfo3.Name = "lblCompanyInfo3"
        Me.lblCompanyInfo3.Style = "ddo-char-set: 0"
        Me.lblCompanyInfo3.Text = Nothing
        Me.lblCompanyInfo3.Top = 0.377!
        Me.lblCompanyInfo3.Width = 3.375!
        '
        'Line1
        '
        Me.Line1.Height = 0!
        Me.Line1.Left = 0!
        Me.Line1.LineWeight = 3!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 2.3!
        Me.Line1.Width = 7!
        Me.Line1.X1 = 0!
        Me.Line1.X2 = 7!
        Me.Line1.Y1 = 2.3!
        Me.Line1.Y2 = 2.3!
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Height = 0!
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'Chart1
        '
        Me.Chart1.AutoRefresh = true
        Me.Chart1.Backdrop = New DataDynamics.ActiveReports.Chart.BackdropItem(DataDynamics.ActiveReports.Chart.Graphics.BackdropStyle.Transparent, System.Drawing.Color.White, System.Drawing.Color.SteelBlue, DataDynamics.ActiveReports.Chart.Graphics.GradientType.Vertical, System.Drawing.Drawing2D.HatchStyle.DottedGrid, Nothing, DataDynamics.ActiveReports.Chart.Graphics.PicturePutStyle.Stretched)
        _charac.AntiAliasMode = DataDynamics.ActiveReports.Chart.Graphics.AntiAliasMode.Graphics
        _axis1.AxisType = DataDynamics.ActiveReports.Chart.AxisType.Categorical
        _axis1.LabelFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis1.MajorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Black, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.Dot), 1, 5!, true)
        _axis1.MinorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis1.Title = "AxisX"
        _axis1.TitleFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis2.LabelFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis2.LabelsGap = 0
        _axis2.LabelsVisible = false
        _axis2.Line = New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None)
        _axis2.MajorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis2.MinorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis2.Position = 0
        _axis2.TickOffset = 0
        _axis2.TitleFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis2.Visible = false
        _axis3.LabelFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis3.MajorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Black, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.Dot), 1, 5!, true)
        _axis3.MinorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis3.Position = 0
        _axis3.Title = "AxisY"
        _axis3.TitleFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!), -90!)
        _axis4.LabelFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis4.LabelsVisible = false
        _axis4.Line = New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None)
        _axis4.MajorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis4.MinorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis4.TitleFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis4.Visible = false
        _axis5.LabelFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis5.LabelsGap = 0
        _axis5.LabelsVisible = false
        _axis5.Line = New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None)
        _axis5.MajorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis5.MinorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis5.Position = 0
        _axis5.TickOffset = 0
        _axis5.TitleFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis5.Visible = false
        _charac.Axes.AddRange(New DataDynamics.ActiveReports.Chart.AxisBase() {_axis1, _axis2, _axis3, _axis4, _axis5})
        _charac.Backdrop = New DataDynamics.ActiveReports.Chart.BackdropItem(DataDynamics.ActiveReports.Chart.Graphics.BackdropStyle.Transparent, System.Drawing.Color.White, System.Drawing.Color.White, DataDynamics.ActiveReports.Chart.Graphics.GradientType.Vertical, System.Drawing.Drawing2D.HatchStyle.DottedGrid, Nothing, DataDynamics.ActiveReports.Chart.Graphics.PicturePutStyle.Stretched)
        _charac.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, System.Drawing.Color.Black)
        _charac.Light = New DataDynamics.ActiveReports.Chart.Light(New DataDynamics.ActiveReports.Chart.Graphics.Point3d(10!, 40!, 20!), DataDynamics.ActiveReports.Chart.LightType.InfiniteDirectional, 0.3!)
        _charac.Name = "defaultArea"
        Me.Chart1.ChartAreas.AddRange(New DataDynamics.ActiveReports.Chart.ChartArea() {_charac})
        Me.Chart1.ChartBorder = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, System.Drawing.Color.Black)
        Me.Chart1.Height = 3.125!
        Me.Chart1.Left = 0!
        _Legend.Alignment = DataDynamics.ActiveReports.Chart.Alignment.Far
        _Legend.Backdrop = New DataDynamics.ActiveReports.Chart.BackdropItem(System.Drawing.Color.White, CType(128,Byte))
        _Legend.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(), 0, System.Drawing.Color.Black)
        _Legend.DockArea = _charac
        _items.Backdrop = New DataDynamics.ActiveReports.Chart.Graphics.Backdrop(DataDynamics.ActiveReports.Chart.Graphics.BackdropStyle.Transparent, System.Drawing.Color.White, System.Drawing.Color.White, DataDynamics.ActiveReports.Chart.Graphics.GradientType.Vertical, System.Drawing.Drawing2D.HatchStyle.DottedGrid, Nothing, DataDynamics.ActiveReports.Chart.Graphics.PicturePutStyle.Stretched)
        _items.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, System.Drawing.Color.Black)
        _items.DockArea = Nothing
        _items.Font = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _items.Name = ProjectResources.frm_StatusAjour_cboBeh_Text
        _items.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        _Legend.Footer = _items
        _Legend.GridLayout = New DataDynamics.ActiveReports.Chart.GridLayout(0, 1)
        _items2.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.White, 2), 0, System.Drawing.Color.Black)
        _items2.DockArea = Nothing
        _items2.Font = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _items2.Name = ProjectResources.frm_StatusAjour_cboBeh_Text
        _items2.Text = "Legend"
        _Legend.Header = _items2
        _Legend.LabelsFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _Legend.MarginX = 20
        _Legend.MarginY = 20
        _Legend.Name = "defaultLegend"
        _Legend.Visible = false
        Me.Chart1.Legends.AddRange(New DataDynamics.ActiveReports.Chart.Legend() {_Legend})
        Me.Chart1.Name = "Chart1"
        _title.Alignment = DataDynamics.ActiveReports.Chart.Alignment.Near
        _title.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, System.Drawing.Color.Black)
        _title.DockArea = Nothing
        _title.Font = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _title.Name = "header"
        _title.Text = "Chart title"
        _title.Visible = false
        _title2.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, System.Drawing.Color.Black)
        _title2.DockArea = Nothing
        _title2.Docking = DataDynamics.ActiveReports.Chart.DockType.Bottom
        _title2.Font = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _title2.Name = "footer"
        _title2.Text = "Chart Footer"
        _title2.Visible = false
        Me.Chart1.Titles.AddRange(New DataDynamics.ActiveReports.Chart.Title() {_title, _title2})
        Me.Chart1.Top = 0!
        Me.Chart1.UIOptions = DataDynamics.ActiveReports.Chart.UIOptions.ForceHitTesting
        Me.Chart1.Visible = false
        Me.Chart1.Width = 7.003!
        '
        'Chart2
        '
        Me.Chart2.AutoRefresh = true
        Me.Chart2.Backdrop = New DataDynamics.ActiveReports.Chart.BackdropItem(DataDynamics.ActiveReports.Chart.Graphics.BackdropStyle.Transparent, System.Drawing.Color.White, System.Drawing.Color.SteelBlue, DataDynamics.ActiveReports.Chart.Graphics.GradientType.Vertical, System.Drawing.Drawing2D.HatchStyle.DottedGrid, Nothing, DataDynamics.ActiveReports.Chart.Graphics.PicturePutStyle.Stretched)
        _charac2.AntiAliasMode = DataDynamics.ActiveReports.Chart.Graphics.AntiAliasMode.Graphics
        _axis6.AxisType = DataDynamics.ActiveReports.Chart.AxisType.Categorical
        _axis6.LabelFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis6.MajorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Black, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.Dot), 1, 5!, true)
        _axis6.MinorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis6.Title = "AxisX"
        _axis6.TitleFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis7.LabelFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis7.LabelsGap = 0
        _axis7.LabelsVisible = false
        _axis7.Line = New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None)
        _axis7.MajorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis7.MinorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis7.Position = 0
        _axis7.TickOffset = 0
        _axis7.TitleFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis7.Visible = false
        _axis8.LabelFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis8.MajorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Black, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.Dot), 1, 5!, true)
        _axis8.MinorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis8.Position = 0
        _axis8.Title = "AxisY"
        _axis8.TitleFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!), -90!)
        _axis9.LabelFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis9.LabelsVisible = false
        _axis9.Line = New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None)
        _axis9.MajorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis9.MinorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis9.TitleFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis9.Visible = false
        _axis10.LabelFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis10.LabelsGap = 0
        _axis10.LabelsVisible = false
        _axis10.Line = New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None)
        _axis10.MajorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis10.MinorTick = New DataDynamics.ActiveReports.Chart.Tick(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, 0!, false)
        _axis10.Position = 0
        _axis10.TickOffset = 0
        _axis10.TitleFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _axis10.Visible = false
        _charac2.Axes.AddRange(New DataDynamics.ActiveReports.Chart.AxisBase() {_axis6, _axis7, _axis8, _axis9, _axis10})
        _charac2.Backdrop = New DataDynamics.ActiveReports.Chart.BackdropItem(DataDynamics.ActiveReports.Chart.Graphics.BackdropStyle.Transparent, System.Drawing.Color.White, System.Drawing.Color.White, DataDynamics.ActiveReports.Chart.Graphics.GradientType.Vertical, System.Drawing.Drawing2D.HatchStyle.DottedGrid, Nothing, DataDynamics.ActiveReports.Chart.Graphics.PicturePutStyle.Stretched)
        _charac2.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, System.Drawing.Color.Black)
        _charac2.Light = New DataDynamics.ActiveReports.Chart.Light(New DataDynamics.ActiveReports.Chart.Graphics.Point3d(10!, 40!, 20!), DataDynamics.ActiveReports.Chart.LightType.InfiniteDirectional, 0.3!)
        _charac2.Name = "defaultArea"
        Me.Chart2.ChartAreas.AddRange(New DataDynamics.ActiveReports.Chart.ChartArea() {_charac2})
        Me.Chart2.ChartBorder = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, System.Drawing.Color.Black)
        Me.Chart2.Height = 3.125!
        Me.Chart2.Left = 0!
        _Legend2.Alignment = DataDynamics.ActiveReports.Chart.Alignment.Far
        _Legend2.Backdrop = New DataDynamics.ActiveReports.Chart.BackdropItem(System.Drawing.Color.White, CType(128,Byte))
        _Legend2.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(), 0, System.Drawing.Color.Black)
        _Legend2.DockArea = _charac2
        _items3.Backdrop = New DataDynamics.ActiveReports.Chart.Graphics.Backdrop(DataDynamics.ActiveReports.Chart.Graphics.BackdropStyle.Transparent, System.Drawing.Color.White, System.Drawing.Color.White, DataDynamics.ActiveReports.Chart.Graphics.GradientType.Vertical, System.Drawing.Drawing2D.HatchStyle.DottedGrid, Nothing, DataDynamics.ActiveReports.Chart.Graphics.PicturePutStyle.Stretched)
        _items3.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, System.Drawing.Color.Black)
        _items3.DockArea = Nothing
        _items3.Font = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _items3.Name = ProjectResources.frm_StatusAjour_cboBeh_Text
        _items3.Text = ProjectResources.frm_StatusAjour_cboBeh_Text
        _Legend2.Footer = _items3
        _Legend2.GridLayout = New DataDynamics.ActiveReports.Chart.GridLayout(0, 1)
        _items4.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.White, 2), 0, System.Drawing.Color.Black)
        _items4.DockArea = Nothing
        _items4.Font = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _items4.Name = ProjectResources.frm_StatusAjour_cboBeh_Text
        _items4.Text = "Legend"
        _Legend2.Header = _items4
        _Legend2.LabelsFont = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _Legend2.MarginX = 20
        _Legend2.MarginY = 20
        _Legend2.Name = "defaultLegend"
        _Legend2.Visible = false
        Me.Chart2.Legends.AddRange(New DataDynamics.ActiveReports.Chart.Legend() {_Legend2})
        Me.Chart2.Name = "Chart2"
        _title3.Alignment = DataDynamics.ActiveReports.Chart.Alignment.Near
        _title3.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, System.Drawing.Color.Black)
        _title3.DockArea = Nothing
        _title3.Font = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _title3.Name = "header"
        _title3.Text = "Chart title"
        _title3.Visible = false
        _title4.Border = New DataDynamics.ActiveReports.Chart.Border(New DataDynamics.ActiveReports.Chart.Graphics.Line(System.Drawing.Color.Transparent, 0, DataDynamics.ActiveReports.Chart.Graphics.LineStyle.None), 0, System.Drawing.Color.Black)
        _title4.DockArea = Nothing
        _title4.Docking = DataDynamics.ActiveReports.Chart.DockType.Bottom
        _title4.Font = New DataDynamics.ActiveReports.Chart.FontInfo(System.Drawing.Color.Black, New System.Drawing.Font("Microsoft Sans Serif", 8!))
        _title4.Name = "footer"
        _title4.Text = "Chart Footer"
        _title4.Visible = false
        Me.Chart2.Titles.AddRange(New DataDynamics.ActiveReports.Chart.Title() {_title3, _title4})
        Me.Chart2.Top = 3.117!
        Me.Chart2.UIOptions = DataDynamics.ActiveReports.Chart.UIOptions.ForceHitTesting
        Me.Chart2.Visible = false
        Me.Chart2.Width = 7.003!
        '
        'rptPeriodontal
        '
        Me.MasterReport = false
        Me.PageSettings.Margins.Bottom = 0!
        Me.PageSettings.Margins.Left = 0.1968504!
        Me.PageSettings.Margins.Right = 0.1574803!
        Me.PageSettings.Margins.Top = 0.5!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.1!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight"& _ 
                    ": normal; font-size: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-sty"& _ 
                    "le: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.lblBirthDate,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblPINr,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCustomer,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblPreDefHeader,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDateDataListLeft,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblNrLeft,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblPreDefText,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDateDataListRight,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblNrRight,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblPage,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgData,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblMessage,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblProvider,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.imgLogo,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCompanyInfo2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCompanyInfo1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCompanyInfo4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCompanyInfo5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCompanyInfo6,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCompanyInfo7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCompanyInfo8,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblHeader,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblPrintDate,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblPrintDateData,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDate,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblDateData,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PNavn,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PAdr1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PAdr2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PPost,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PSted,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Kommune,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Telefon,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblCompanyInfo3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Chart1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Chart2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit

End Sub

End Class
