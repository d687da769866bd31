Option Strict Off
Option Explicit On
Imports OPUS.General
Imports OPUS.BusinessLogic

''' <summary>
''' Landscape ActiveReports report that lists every record of one payment file, identified by ID,
''' grouped by company and then by payGroup. ReportStart builds a UNION query chosen by intType.
''' FetchData turns raw columns into unbound display fields. GroupFooter2 copies each payGroup's
''' subtotals into class fields, and GroupFooter1 prints them and then clears them. ID and intType
''' must be set before the report runs, because ReportStart reads both.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Public Class rptAutoRead
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter

    ''' <summary>
    ''' Used only in ReportStart, to read the single header row of the file; it is closed and
    ''' released there.
    ''' </summary>
    Dim rs As ADODB.Recordset
    ''' <summary>
    ''' Set to True on every FetchData call, before the EOF check, so it is True once any fetch has
    ''' happened, even with no rows.
    ''' </summary>
    Dim bRecords As Boolean
    ''' <summary>
    ''' Key of the InvoicePaymentFile row. ReportStart concatenates it into several SQL strings;
    ''' being a Long, only a number can appear there.
    ''' </summary>
    Public ID As Long
    Public intType As Integer ' 1=Approved payments, 2=Discarded payments, 3=All
    ''' <summary>
    ''' Taken from the file's System column in ReportStart. It picks the RecordText offsets used by
    ''' the not-found join and by FetchData's OCR extraction.
    ''' </summary>
    Dim objPaymentSys As Rallavik.AutoReader.modAutoReader.PaymentFileSystem
    ''' <summary>
    ''' Per-company record counts for the three totals rows. Row 1 holds payGroup 2 and row 2 holds
    ''' payGroup 1 (see GroupFooter2_BeforePrint). GroupFooter2_BeforePrint fills them,
    ''' GroupFooter1_BeforePrint prints them and GroupFooter1_AfterPrint sets them back to zero.
    ''' </summary>
    Dim intNoOf1 As Integer
    Dim intNoOf2 As Integer
    Dim intNoOf3 As Integer
    ''' <summary>
    ''' Status 3 and 4 counters come in pairs: the plain one is cleared after each company footer,
    ''' and the Total one runs for the whole report and feeds ReportFooter1_AfterPrint.
    ''' </summary>
    Dim intNoOfStatus3 As Integer
    Dim intNoOfStatus3Total As Integer
    Dim intNoOfStatus4 As Integer
    Dim intNoOfStatus4Total As Integer
    ''' <summary>
    ''' The suffix on these amounts is the totals row number, not the payGroup. They follow the same
    ''' fill, print and clear cycle as intNoOf1 to intNoOf3.
    ''' </summary>
    Dim dblRolledback1 As Double
    Dim dblRolledback2 As Double
    Dim dblRolledback3 As Double
    Dim dblLoss1 As Double
    Dim dblLoss2 As Double
    Dim dblLoss3 As Double
    Dim dblInvoice1 As Double
    Dim dblInvoice2 As Double
    Dim dblInvoice3 As Double
    Dim dblDeposit1 As Double
    Dim dblDeposit2 As Double
    Dim dblDeposit3 As Double
    Dim dblAmount1 As Double
    Dim dblAmount2 As Double
    Dim dblAmount3 As Double
    ''' <summary>
    ''' Set by FetchData when a row has RejectedPayment set. PageFooter1_BeforePrint reads it.
    ''' </summary>
    Dim _hasRejectedPayment As Boolean
    Public tmpADOCon As ADODB.Connection

    ''' <summary>
    ''' Only forwards to the base report; the report holds no disposable resources of its own.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptAutoRead))
        Dim ChildDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.lblRead = New DataDynamics.ActiveReports.Label()
        Me.lblHeader = New DataDynamics.ActiveReports.Label()
        Me.lblNo = New DataDynamics.ActiveReports.Label()
        Me.lblRecDate = New DataDynamics.ActiveReports.Label()
        Me.lblPage = New DataDynamics.ActiveReports.Label()
        Me.lblPrintDate = New DataDynamics.ActiveReports.Label()
        Me.lblPrintDateData = New DataDynamics.ActiveReports.Label()
        Me.lblPageDate = New DataDynamics.ActiveReports.Label()
        Me.lblReadData = New DataDynamics.ActiveReports.Label()
        Me.lblRecData = New DataDynamics.ActiveReports.Label()
        Me.lblNoData = New DataDynamics.ActiveReports.Label()
        Me.Detail1 = New DataDynamics.ActiveReports.Detail()
        Me.Field2 = New DataDynamics.ActiveReports.TextBox()
        Me.Field3 = New DataDynamics.ActiveReports.TextBox()
        Me.Field5 = New DataDynamics.ActiveReports.TextBox()
        Me.Field4 = New DataDynamics.ActiveReports.TextBox()
        Me.Field6 = New DataDynamics.ActiveReports.TextBox()
        Me.Field29 = New DataDynamics.ActiveReports.TextBox()
        Me.Field27 = New DataDynamics.ActiveReports.TextBox()
        Me.Field17 = New DataDynamics.ActiveReports.TextBox()
        Me.Field18 = New DataDynamics.ActiveReports.TextBox()
        Me.Field7 = New DataDynamics.ActiveReports.TextBox()
        Me.Field31 = New DataDynamics.ActiveReports.TextBox()
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter()
        Me.lblPageFooter = New DataDynamics.ActiveReports.Label()
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
        Me.txtCompany = New DataDynamics.ActiveReports.TextBox()
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
        Me.Shape2 = New DataDynamics.ActiveReports.Shape()
        Me.txtNoOf1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtNoOf3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtAmount1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtAmount3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtNoOf2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtAmount2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDeposit2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtInvoice2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDeposit1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtInvoice1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtDeposit3 = New DataDynamics.ActiveReports.TextBox()
        Me.txtInvoice3 = New DataDynamics.ActiveReports.TextBox()
        Me.Label9 = New DataDynamics.ActiveReports.Label()
        Me.Label10 = New DataDynamics.ActiveReports.Label()
        Me.Label11 = New DataDynamics.ActiveReports.Label()
        Me.Label12 = New DataDynamics.ActiveReports.Label()
        Me.Label13 = New DataDynamics.ActiveReports.Label()
        Me.Label14 = New DataDynamics.ActiveReports.Label()
        Me.Line13 = New DataDynamics.ActiveReports.Line()
        Me.txtLoss2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLoss1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtLoss3 = New DataDynamics.ActiveReports.TextBox()
        Me.Label15 = New DataDynamics.ActiveReports.Label()
        Me.txtCompanyFooter = New DataDynamics.ActiveReports.TextBox()
        Me.txtSumInpayments = New DataDynamics.ActiveReports.TextBox()
        Me.Label16 = New DataDynamics.ActiveReports.Label()
        Me.txtSumLoss = New DataDynamics.ActiveReports.TextBox()
        Me.Label17 = New DataDynamics.ActiveReports.Label()
        Me.txtRolledBack2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRolledBack1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtRolledBack3 = New DataDynamics.ActiveReports.TextBox()
        Me.Label18 = New DataDynamics.ActiveReports.Label()
        Me.txtSumRolledBack = New DataDynamics.ActiveReports.TextBox()
        Me.Label19 = New DataDynamics.ActiveReports.Label()
        Me.lblStatus3 = New DataDynamics.ActiveReports.Label()
        Me.GroupHeader2 = New DataDynamics.ActiveReports.GroupHeader()
        Me.lblPatID = New DataDynamics.ActiveReports.Label()
        Me.lblName = New DataDynamics.ActiveReports.Label()
        Me.lblInvNo = New DataDynamics.ActiveReports.Label()
        Me.lblDate = New DataDynamics.ActiveReports.Label()
        Me.lblAmount = New DataDynamics.ActiveReports.Label()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.Field1 = New DataDynamics.ActiveReports.TextBox()
        Me.lblId = New DataDynamics.ActiveReports.Label()
        Me.lblAmountInvoice = New DataDynamics.ActiveReports.Label()
        Me.lblAmountDeposit = New DataDynamics.ActiveReports.Label()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Line9 = New DataDynamics.ActiveReports.Line()
        Me.lblLoss = New DataDynamics.ActiveReports.Label()
        Me.lblRolledBack = New DataDynamics.ActiveReports.Label()
        Me.lblStatus = New DataDynamics.ActiveReports.Label()
        Me.GroupFooter2 = New DataDynamics.ActiveReports.GroupFooter()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.Field8 = New DataDynamics.ActiveReports.TextBox()
        Me.Field9 = New DataDynamics.ActiveReports.TextBox()
        Me.Field19 = New DataDynamics.ActiveReports.TextBox()
        Me.Field20 = New DataDynamics.ActiveReports.TextBox()
        Me.Field28 = New DataDynamics.ActiveReports.TextBox()
        Me.txtNoOf = New DataDynamics.ActiveReports.TextBox()
        Me.txtPayGroup = New DataDynamics.ActiveReports.TextBox()
        Me.Field30 = New DataDynamics.ActiveReports.TextBox()
        Me.ReportHeader1 = New DataDynamics.ActiveReports.ReportHeader()
        Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter()
        Me.txtExtraInfo = New DataDynamics.ActiveReports.TextBox()
        CType(Me.lblRead, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRecDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintDateData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPageDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReadData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRecData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNoData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPageFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDeposit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoice2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDeposit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoice1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDeposit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoice3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLoss2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLoss1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLoss3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompanyFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumInpayments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumLoss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRolledBack2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRolledBack1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRolledBack3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSumRolledBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStatus3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInvNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmountInvoice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAmountDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLoss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRolledBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPayGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExtraInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblRead, Me.lblHeader, Me.lblNo, Me.lblRecDate, Me.lblPage, Me.lblPrintDate, Me.lblPrintDateData, Me.lblPageDate, Me.lblReadData, Me.lblRecData, Me.lblNoData})
        Me.PageHeader.Height = 0.9840278!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblRead
        '
        Me.lblRead.Height = 0.1965278!
        Me.lblRead.HyperLink = Nothing
        Me.lblRead.Left = 0.0!
        Me.lblRead.Name = "lblRead"
        Me.lblRead.Style = ""
        Me.lblRead.Text = "Read:"
        Me.lblRead.Top = 0.7875!
        Me.lblRead.Width = 0.7875!
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.2951389!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 0.0!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-weight: bold; font-size: 14.5pt"
        Me.lblHeader.Text = "Report"
        Me.lblHeader.Top = 0.0!
        Me.lblHeader.Width = 4.330555!
        '
        'lblNo
        '
        Me.lblNo.Height = 0.1965278!
        Me.lblNo.HyperLink = Nothing
        Me.lblNo.Left = 0.0!
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Style = ""
        Me.lblNo.Text = "File no:"
        Me.lblNo.Top = 0.39375!
        Me.lblNo.Width = 0.7875!
        '
        'lblRecDate
        '
        Me.lblRecDate.Height = 0.1972222!
        Me.lblRecDate.HyperLink = Nothing
        Me.lblRecDate.Left = 0.0!
        Me.lblRecDate.Name = "lblRecDate"
        Me.lblRecDate.Style = ""
        Me.lblRecDate.Text = "Created:"
        Me.lblRecDate.Top = 0.5902778!
        Me.lblRecDate.Width = 0.7875!
        '
        'lblPage
        '
        Me.lblPage.Height = 0.1972222!
        Me.lblPage.HyperLink = Nothing
        Me.lblPage.Left = 8.464583!
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Style = ""
        Me.lblPage.Text = "Page:"
        Me.lblPage.Top = 0.1965278!
        Me.lblPage.Width = 0.9840278!
        '
        'lblPrintDate
        '
        Me.lblPrintDate.Height = 0.1965278!
        Me.lblPrintDate.HyperLink = Nothing
        Me.lblPrintDate.Left = 8.464583!
        Me.lblPrintDate.Name = "lblPrintDate"
        Me.lblPrintDate.Style = ""
        Me.lblPrintDate.Text = "Printout date:"
        Me.lblPrintDate.Top = 0.0!
        Me.lblPrintDate.Width = 0.9840278!
        '
        'lblPrintDateData
        '
        Me.lblPrintDateData.Height = 0.1965278!
        Me.lblPrintDateData.HyperLink = Nothing
        Me.lblPrintDateData.Left = 9.448611!
        Me.lblPrintDateData.Name = "lblPrintDateData"
        Me.lblPrintDateData.Style = "text-align: right"
        Me.lblPrintDateData.Text = Nothing
        Me.lblPrintDateData.Top = 0.0!
        Me.lblPrintDateData.Width = 0.7875!
        '
        'lblPageDate
        '
        Me.lblPageDate.Height = 0.1972222!
        Me.lblPageDate.HyperLink = Nothing
        Me.lblPageDate.Left = 9.448611!
        Me.lblPageDate.Name = "lblPageDate"
        Me.lblPageDate.Style = "text-align: right"
        Me.lblPageDate.Text = Nothing
        Me.lblPageDate.Top = 0.1965278!
        Me.lblPageDate.Width = 0.7875!
        '
        'lblReadData
        '
        Me.lblReadData.Height = 0.1965278!
        Me.lblReadData.HyperLink = Nothing
        Me.lblReadData.Left = 0.7875!
        Me.lblReadData.Name = "lblReadData"
        Me.lblReadData.Style = ""
        Me.lblReadData.Text = Nothing
        Me.lblReadData.Top = 0.7875!
        Me.lblReadData.Width = 1.388889!
        '
        'lblRecData
        '
        Me.lblRecData.Height = 0.1972222!
        Me.lblRecData.HyperLink = Nothing
        Me.lblRecData.Left = 0.7875!
        Me.lblRecData.Name = "lblRecData"
        Me.lblRecData.Style = ""
        Me.lblRecData.Text = Nothing
        Me.lblRecData.Top = 0.5902778!
        Me.lblRecData.Width = 1.388889!
        '
        'lblNoData
        '
        Me.lblNoData.Height = 0.1965278!
        Me.lblNoData.HyperLink = Nothing
        Me.lblNoData.Left = 0.7875!
        Me.lblNoData.Name = "lblNoData"
        Me.lblNoData.Style = ""
        Me.lblNoData.Text = Nothing
        Me.lblNoData.Top = 0.39375!
        Me.lblNoData.Width = 3.5435!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Field2, Me.Field3, Me.Field5, Me.Field4, Me.Field6, Me.Field29, Me.Field27, Me.Field17, Me.Field18, Me.Field7, Me.Field31, Me.txtExtraInfo})
        Me.Detail1.Height = 0.3955!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        '
        'Field2
        '
        Me.Field2.DataField = "PatID"
        Me.Field2.Height = 0.1965278!
        Me.Field2.Left = 0.0!
        Me.Field2.Name = "Field2"
        Me.Field2.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Field2.Text = Nothing
        Me.Field2.Top = 0.0!
        Me.Field2.Width = 1.388889!
        '
        'Field3
        '
        Me.Field3.CanGrow = False
        Me.Field3.DataField = "Name"
        Me.Field3.Height = 0.197!
        Me.Field3.Left = 1.377778!
        Me.Field3.Name = "Field3"
        Me.Field3.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Field3.Text = "Name"
        Me.Field3.Top = 0.0!
        Me.Field3.Width = 2.25!
        '
        'Field5
        '
        Me.Field5.DataField = "DentId"
        Me.Field5.Height = 0.1965278!
        Me.Field5.Left = 3.65!
        Me.Field5.Name = "Field5"
        Me.Field5.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Field5.Text = "DentId"
        Me.Field5.Top = 0.0!
        Me.Field5.Width = 0.5902778!
        '
        'Field4
        '
        Me.Field4.DataField = "InvNo"
        Me.Field4.Height = 0.1965278!
        Me.Field4.Left = 4.25!
        Me.Field4.Name = "Field4"
        Me.Field4.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Field4.Text = "InvNo"
        Me.Field4.Top = 0.0!
        Me.Field4.Width = 0.7638889!
        '
        'Field6
        '
        Me.Field6.DataField = "PayDate"
        Me.Field6.Height = 0.1965278!
        Me.Field6.Left = 5.311806!
        Me.Field6.Name = "Field6"
        Me.Field6.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Field6.Text = "PayDate"
        Me.Field6.Top = 0.0!
        Me.Field6.Width = 0.7638889!
        '
        'Field29
        '
        Me.Field29.DataField = "RolledBack"
        Me.Field29.Height = 0.1965278!
        Me.Field29.Left = 6.083333!
        Me.Field29.Name = "Field29"
        Me.Field29.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt"
        Me.Field29.Text = "RolledBack"
        Me.Field29.Top = 0.0!
        Me.Field29.Width = 0.8333333!
        '
        'Field27
        '
        Me.Field27.DataField = "LossInvoice"
        Me.Field27.Height = 0.1965278!
        Me.Field27.Left = 6.911806!
        Me.Field27.Name = "Field27"
        Me.Field27.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt"
        Me.Field27.Text = "LossInvoice"
        Me.Field27.Top = 0.0!
        Me.Field27.Width = 0.8333333!
        '
        'Field17
        '
        Me.Field17.DataField = "AmountAgainstInvoice"
        Me.Field17.Height = 0.1965278!
        Me.Field17.Left = 7.75!
        Me.Field17.Name = "Field17"
        Me.Field17.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt"
        Me.Field17.Text = "AgainstInvoice"
        Me.Field17.Top = 0.0!
        Me.Field17.Width = 0.8333333!
        '
        'Field18
        '
        Me.Field18.DataField = "AmountAgainstDeposit"
        Me.Field18.Height = 0.1965278!
        Me.Field18.Left = 8.579166!
        Me.Field18.Name = "Field18"
        Me.Field18.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt"
        Me.Field18.Text = "AgainstDeposit"
        Me.Field18.Top = 0.0!
        Me.Field18.Width = 0.8333333!
        '
        'Field7
        '
        Me.Field7.DataField = "Amount"
        Me.Field7.Height = 0.1965278!
        Me.Field7.Left = 9.4375!
        Me.Field7.Name = "Field7"
        Me.Field7.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt"
        Me.Field7.Text = "RecAmount"
        Me.Field7.Top = 0.0!
        Me.Field7.Width = 0.8333333!
        '
        'Field31
        '
        Me.Field31.DataField = "PurreStatus"
        Me.Field31.Height = 0.197!
        Me.Field31.Left = 5.0!
        Me.Field31.Name = "Field31"
        Me.Field31.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Field31.Text = "St"
        Me.Field31.Top = 0.0!
        Me.Field31.Width = 0.264!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPageFooter})
        Me.PageFooter1.Height = 0.34375!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'lblPageFooter
        '
        Me.lblPageFooter.Height = 0.2951389!
        Me.lblPageFooter.HyperLink = Nothing
        Me.lblPageFooter.Left = 0.0!
        Me.lblPageFooter.Name = "lblPageFooter"
        Me.lblPageFooter.Style = "font-weight: bold; font-size: 8.5pt"
        Me.lblPageFooter.Text = "* Approved payments - not registered as paid: Payments of this type hasn't been r" & _
            "egistered as paid. Cause: couldn't find OCR ID for this invoice. Resolution: Reg" & _
            "ister manually!!!"
        Me.lblPageFooter.Top = 0.0!
        Me.lblPageFooter.Visible = False
        Me.lblPageFooter.Width = 9.350695!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtCompany})
        Me.GroupHeader1.DataField = "CompanyName"
        Me.GroupHeader1.Height = 0.198!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.RepeatStyle = DataDynamics.ActiveReports.RepeatStyle.OnColumn
        '
        'txtCompany
        '
        Me.txtCompany.DataField = "CompanyName"
        Me.txtCompany.Height = 0.1965278!
        Me.txtCompany.Left = 0.0!
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Style = "font-weight: bold; font-size: 12pt"
        Me.txtCompany.Text = "Company"
        Me.txtCompany.Top = 0.0!
        Me.txtCompany.Visible = False
        Me.txtCompany.Width = 5.118055!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Shape2, Me.txtNoOf1, Me.txtNoOf3, Me.txtAmount1, Me.txtAmount3, Me.txtNoOf2, Me.txtAmount2, Me.txtDeposit2, Me.txtInvoice2, Me.txtDeposit1, Me.txtInvoice1, Me.txtDeposit3, Me.txtInvoice3, Me.Label9, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.Line13, Me.txtLoss2, Me.txtLoss1, Me.txtLoss3, Me.Label15, Me.txtCompanyFooter, Me.txtSumInpayments, Me.Label16, Me.txtSumLoss, Me.Label17, Me.txtRolledBack2, Me.txtRolledBack1, Me.txtRolledBack3, Me.Label18, Me.txtSumRolledBack, Me.Label19, Me.lblStatus3})
        Me.GroupFooter1.Height = 2.013889!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        Me.GroupFooter1.NewPage = DataDynamics.ActiveReports.NewPage.After
        '
        'Shape2
        '
        Me.Shape2.Height = 1.708333!
        Me.Shape2.Left = 1.34375!
        Me.Shape2.LineWeight = 3.0!
        Me.Shape2.Name = "Shape2"
        Me.Shape2.RoundingRadius = 9.999999!
        Me.Shape2.Top = 0.2083333!
        Me.Shape2.Width = 8.614583!
        '
        'txtNoOf1
        '
        Me.txtNoOf1.Height = 0.197!
        Me.txtNoOf1.Left = 4.125!
        Me.txtNoOf1.Name = "txtNoOf1"
        Me.txtNoOf1.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtNoOf1.Text = "0"
        Me.txtNoOf1.Top = 0.517!
        Me.txtNoOf1.Width = 0.79!
        '
        'txtNoOf3
        '
        Me.txtNoOf3.Height = 0.197!
        Me.txtNoOf3.Left = 4.125!
        Me.txtNoOf3.Name = "txtNoOf3"
        Me.txtNoOf3.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtNoOf3.Text = "0"
        Me.txtNoOf3.Top = 0.911!
        Me.txtNoOf3.Width = 0.79!
        '
        'txtAmount1
        '
        Me.txtAmount1.Height = 0.1972222!
        Me.txtAmount1.Left = 8.825694!
        Me.txtAmount1.Name = "txtAmount1"
        Me.txtAmount1.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtAmount1.Text = "0,00"
        Me.txtAmount1.Top = 0.517361!
        Me.txtAmount1.Width = 0.9840278!
        '
        'txtAmount3
        '
        Me.txtAmount3.Height = 0.1972222!
        Me.txtAmount3.Left = 8.825694!
        Me.txtAmount3.Name = "txtAmount3"
        Me.txtAmount3.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtAmount3.Text = "0,00"
        Me.txtAmount3.Top = 0.911111!
        Me.txtAmount3.Width = 0.9840278!
        '
        'txtNoOf2
        '
        Me.txtNoOf2.Height = 0.197!
        Me.txtNoOf2.Left = 4.125!
        Me.txtNoOf2.Name = "txtNoOf2"
        Me.txtNoOf2.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtNoOf2.Text = "0"
        Me.txtNoOf2.Top = 0.715!
        Me.txtNoOf2.Width = 0.79!
        '
        'txtAmount2
        '
        Me.txtAmount2.Height = 0.1965278!
        Me.txtAmount2.Left = 8.825694!
        Me.txtAmount2.Name = "txtAmount2"
        Me.txtAmount2.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtAmount2.Text = "0,00"
        Me.txtAmount2.Top = 0.7145834!
        Me.txtAmount2.Width = 0.9840278!
        '
        'txtDeposit2
        '
        Me.txtDeposit2.Height = 0.1965278!
        Me.txtDeposit2.Left = 7.840972!
        Me.txtDeposit2.Name = "txtDeposit2"
        Me.txtDeposit2.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtDeposit2.Text = "0,00"
        Me.txtDeposit2.Top = 0.7145834!
        Me.txtDeposit2.Width = 0.9847222!
        '
        'txtInvoice2
        '
        Me.txtInvoice2.Height = 0.1965278!
        Me.txtInvoice2.Left = 6.867361!
        Me.txtInvoice2.Name = "txtInvoice2"
        Me.txtInvoice2.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtInvoice2.Text = "0,00"
        Me.txtInvoice2.Top = 0.7145834!
        Me.txtInvoice2.Width = 0.9840278!
        '
        'txtDeposit1
        '
        Me.txtDeposit1.Height = 0.1972222!
        Me.txtDeposit1.Left = 7.840972!
        Me.txtDeposit1.Name = "txtDeposit1"
        Me.txtDeposit1.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtDeposit1.Text = "0,00"
        Me.txtDeposit1.Top = 0.517361!
        Me.txtDeposit1.Width = 0.9847222!
        '
        'txtInvoice1
        '
        Me.txtInvoice1.Height = 0.1972222!
        Me.txtInvoice1.Left = 6.867361!
        Me.txtInvoice1.Name = "txtInvoice1"
        Me.txtInvoice1.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtInvoice1.Text = "0,00"
        Me.txtInvoice1.Top = 0.517361!
        Me.txtInvoice1.Width = 0.9840278!
        '
        'txtDeposit3
        '
        Me.txtDeposit3.Height = 0.1972222!
        Me.txtDeposit3.Left = 7.840972!
        Me.txtDeposit3.Name = "txtDeposit3"
        Me.txtDeposit3.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtDeposit3.Text = "0,00"
        Me.txtDeposit3.Top = 0.911111!
        Me.txtDeposit3.Width = 0.9847222!
        '
        'txtInvoice3
        '
        Me.txtInvoice3.Height = 0.1972222!
        Me.txtInvoice3.Left = 6.867361!
        Me.txtInvoice3.Name = "txtInvoice3"
        Me.txtInvoice3.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtInvoice3.Text = "0,00"
        Me.txtInvoice3.Top = 0.911111!
        Me.txtInvoice3.Width = 0.9840278!
        '
        'Label9
        '
        Me.Label9.Height = 0.2083333!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 8.825694!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "text-align: right; font-weight: bold"
        Me.Label9.Text = "Amount"
        Me.Label9.Top = 0.3159723!
        Me.Label9.Width = 0.9840278!
        '
        'Label10
        '
        Me.Label10.Height = 0.2083333!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 6.867361!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "text-align: right; font-weight: bold"
        Me.Label10.Text = "Invoice"
        Me.Label10.Top = 0.3159723!
        Me.Label10.Width = 0.9840278!
        '
        'Label11
        '
        Me.Label11.Height = 0.2083333!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 7.840972!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "text-align: right; font-weight: bold"
        Me.Label11.Text = "Deposit"
        Me.Label11.Top = 0.3159723!
        Me.Label11.Width = 0.9847222!
        '
        'Label12
        '
        Me.Label12.Height = 0.1972222!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 1.469!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-weight: bold"
        Me.Label12.Text = "Approved, registered as paid:"
        Me.Label12.Top = 0.517!
        Me.Label12.Width = 2.656!
        '
        'Label13
        '
        Me.Label13.Height = 0.1965278!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 1.469!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-weight: bold"
        Me.Label13.Text = "Approved, not registered as paid:"
        Me.Label13.Top = 0.715!
        Me.Label13.Width = 2.655556!
        '
        'Label14
        '
        Me.Label14.Height = 0.1972222!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 1.469!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-weight: bold"
        Me.Label14.Text = "Disapproved:"
        Me.Label14.Top = 0.9110001!
        Me.Label14.Width = 2.656!
        '
        'Line13
        '
        Me.Line13.Height = 0.0!
        Me.Line13.Left = 4.422222!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 0.5069444!
        Me.Line13.Width = 5.386806!
        Me.Line13.X1 = 4.422222!
        Me.Line13.X2 = 9.809028!
        Me.Line13.Y1 = 0.5069444!
        Me.Line13.Y2 = 0.5069444!
        '
        'txtLoss2
        '
        Me.txtLoss2.Height = 0.1965278!
        Me.txtLoss2.Left = 5.89375!
        Me.txtLoss2.Name = "txtLoss2"
        Me.txtLoss2.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtLoss2.Text = "0,00"
        Me.txtLoss2.Top = 0.7145834!
        Me.txtLoss2.Width = 0.9840278!
        '
        'txtLoss1
        '
        Me.txtLoss1.Height = 0.1972222!
        Me.txtLoss1.Left = 5.89375!
        Me.txtLoss1.Name = "txtLoss1"
        Me.txtLoss1.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtLoss1.Text = "0,00"
        Me.txtLoss1.Top = 0.517361!
        Me.txtLoss1.Width = 0.9840278!
        '
        'txtLoss3
        '
        Me.txtLoss3.Height = 0.1972222!
        Me.txtLoss3.Left = 5.89375!
        Me.txtLoss3.Name = "txtLoss3"
        Me.txtLoss3.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtLoss3.Text = "0,00"
        Me.txtLoss3.Top = 0.911111!
        Me.txtLoss3.Width = 0.9840278!
        '
        'Label15
        '
        Me.Label15.Height = 0.2083333!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 5.89375!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "text-align: right; font-weight: bold"
        Me.Label15.Text = "Loss"
        Me.Label15.Top = 0.3159723!
        Me.Label15.Width = 0.9840278!
        '
        'txtCompanyFooter
        '
        Me.txtCompanyFooter.DataField = "CompanyName"
        Me.txtCompanyFooter.Height = 0.1979167!
        Me.txtCompanyFooter.Left = 1.34375!
        Me.txtCompanyFooter.Name = "txtCompanyFooter"
        Me.txtCompanyFooter.Style = "font-weight: bold"
        Me.txtCompanyFooter.Text = "Company"
        Me.txtCompanyFooter.Top = 0.0!
        Me.txtCompanyFooter.Width = 8.572917!
        '
        'txtSumInpayments
        '
        Me.txtSumInpayments.Height = 0.1972222!
        Me.txtSumInpayments.Left = 8.836111!
        Me.txtSumInpayments.Name = "txtSumInpayments"
        Me.txtSumInpayments.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtSumInpayments.Text = "0,00"
        Me.txtSumInpayments.Top = 1.294445!
        Me.txtSumInpayments.Width = 0.9840278!
        '
        'Label16
        '
        Me.Label16.Height = 0.1972222!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 7.091667!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-weight: bold"
        Me.Label16.Text = "Sum inpayments:"
        Me.Label16.Top = 1.294445!
        Me.Label16.Width = 1.736111!
        '
        'txtSumLoss
        '
        Me.txtSumLoss.Height = 0.1965278!
        Me.txtSumLoss.Left = 8.836111!
        Me.txtSumLoss.Name = "txtSumLoss"
        Me.txtSumLoss.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtSumLoss.Text = "0,00"
        Me.txtSumLoss.Top = 1.491667!
        Me.txtSumLoss.Width = 0.9840278!
        '
        'Label17
        '
        Me.Label17.Height = 0.1965278!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 7.091667!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-weight: bold"
        Me.Label17.Text = "Sum loss:"
        Me.Label17.Top = 1.491667!
        Me.Label17.Width = 1.736111!
        '
        'txtRolledBack2
        '
        Me.txtRolledBack2.Height = 0.1965278!
        Me.txtRolledBack2.Left = 4.914583!
        Me.txtRolledBack2.Name = "txtRolledBack2"
        Me.txtRolledBack2.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtRolledBack2.Text = "0,00"
        Me.txtRolledBack2.Top = 0.7145834!
        Me.txtRolledBack2.Width = 0.9840278!
        '
        'txtRolledBack1
        '
        Me.txtRolledBack1.Height = 0.1972222!
        Me.txtRolledBack1.Left = 4.914583!
        Me.txtRolledBack1.Name = "txtRolledBack1"
        Me.txtRolledBack1.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtRolledBack1.Text = "0,00"
        Me.txtRolledBack1.Top = 0.517361!
        Me.txtRolledBack1.Width = 0.9840278!
        '
        'txtRolledBack3
        '
        Me.txtRolledBack3.Height = 0.1972222!
        Me.txtRolledBack3.Left = 4.914583!
        Me.txtRolledBack3.Name = "txtRolledBack3"
        Me.txtRolledBack3.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtRolledBack3.Text = "0,00"
        Me.txtRolledBack3.Top = 0.911111!
        Me.txtRolledBack3.Width = 0.9840278!
        '
        'Label18
        '
        Me.Label18.Height = 0.2083333!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 4.914583!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "text-align: right; font-weight: bold"
        Me.Label18.Text = "Rolled back"
        Me.Label18.Top = 0.3159723!
        Me.Label18.Width = 0.9840278!
        '
        'txtSumRolledBack
        '
        Me.txtSumRolledBack.Height = 0.1965278!
        Me.txtSumRolledBack.Left = 8.836111!
        Me.txtSumRolledBack.Name = "txtSumRolledBack"
        Me.txtSumRolledBack.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.txtSumRolledBack.Text = "0,00"
        Me.txtSumRolledBack.Top = 1.679167!
        Me.txtSumRolledBack.Width = 0.9840278!
        '
        'Label19
        '
        Me.Label19.Height = 0.1965278!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 7.091667!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-weight: bold"
        Me.Label19.Text = "Sum rolled back:"
        Me.Label19.Top = 1.679167!
        Me.Label19.Width = 1.736111!
        '
        'lblStatus3
        '
        Me.lblStatus3.Height = 0.1875!
        Me.lblStatus3.HyperLink = Nothing
        Me.lblStatus3.Left = 1.438!
        Me.lblStatus3.Name = "lblStatus3"
        Me.lblStatus3.Style = "font-weight: normal; font-size: 8pt"
        Me.lblStatus3.Text = "Varning! X inbetalningar har gjorts av fakturor som är skickade till inkasso (Stat" & _
            "us =  3)"
        Me.lblStatus3.Top = 1.679!
        Me.lblStatus3.Width = 5.5!
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPatID, Me.lblName, Me.lblInvNo, Me.lblDate, Me.lblAmount, Me.Line1, Me.Field1, Me.lblId, Me.lblAmountInvoice, Me.lblAmountDeposit, Me.Label1, Me.Line9, Me.lblLoss, Me.lblRolledBack, Me.lblStatus})
        Me.GroupHeader2.DataField = "Approved"
        Me.GroupHeader2.Height = 0.5208333!
        Me.GroupHeader2.KeepTogether = True
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'lblPatID
        '
        Me.lblPatID.Height = 0.208!
        Me.lblPatID.HyperLink = Nothing
        Me.lblPatID.Left = 0.0!
        Me.lblPatID.Name = "lblPatID"
        Me.lblPatID.Style = "font-weight: bold"
        Me.lblPatID.Text = "Pat No/SSN"
        Me.lblPatID.Top = 0.278!
        Me.lblPatID.Width = 1.375!
        '
        'lblName
        '
        Me.lblName.Height = 0.208!
        Me.lblName.HyperLink = Nothing
        Me.lblName.Left = 1.398611!
        Me.lblName.Name = "lblName"
        Me.lblName.Style = "font-weight: bold"
        Me.lblName.Text = "Name"
        Me.lblName.Top = 0.2777778!
        Me.lblName.Width = 2.25!
        '
        'lblInvNo
        '
        Me.lblInvNo.Height = 0.2083333!
        Me.lblInvNo.HyperLink = Nothing
        Me.lblInvNo.Left = 4.25!
        Me.lblInvNo.Name = "lblInvNo"
        Me.lblInvNo.Style = "font-weight: bold"
        Me.lblInvNo.Text = "Invoice"
        Me.lblInvNo.Top = 0.278!
        Me.lblInvNo.Width = 0.7638889!
        '
        'lblDate
        '
        Me.lblDate.Height = 0.2083333!
        Me.lblDate.HyperLink = Nothing
        Me.lblDate.Left = 5.311806!
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Style = "font-weight: bold"
        Me.lblDate.Text = "Date"
        Me.lblDate.Top = 0.2777778!
        Me.lblDate.Width = 0.7638889!
        '
        'lblAmount
        '
        Me.lblAmount.Height = 0.2083333!
        Me.lblAmount.HyperLink = Nothing
        Me.lblAmount.Left = 9.420139!
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Style = "text-align: right; font-weight: bold"
        Me.lblAmount.Text = "Amount"
        Me.lblAmount.Top = 0.2777778!
        Me.lblAmount.Width = 0.8333333!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.02083333!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.4923611!
        Me.Line1.Width = 10.24306!
        Me.Line1.X1 = 0.02083333!
        Me.Line1.X2 = 10.26389!
        Me.Line1.Y1 = 0.4923611!
        Me.Line1.Y2 = 0.4923611!
        '
        'Field1
        '
        Me.Field1.DataField = "Approved"
        Me.Field1.Height = 0.1965278!
        Me.Field1.Left = 0.0!
        Me.Field1.Name = "Field1"
        Me.Field1.Style = "font-weight: bold; font-size: 12pt"
        Me.Field1.Text = "Approved"
        Me.Field1.Top = 0.0!
        Me.Field1.Width = 5.118055!
        '
        'lblId
        '
        Me.lblId.Height = 0.2083333!
        Me.lblId.HyperLink = Nothing
        Me.lblId.Left = 3.65!
        Me.lblId.Name = "lblId"
        Me.lblId.Style = "font-weight: bold"
        Me.lblId.Text = "OCR ID"
        Me.lblId.Top = 0.278!
        Me.lblId.Width = 0.5902778!
        '
        'lblAmountInvoice
        '
        Me.lblAmountInvoice.Height = 0.2083333!
        Me.lblAmountInvoice.HyperLink = Nothing
        Me.lblAmountInvoice.Left = 7.745139!
        Me.lblAmountInvoice.Name = "lblAmountInvoice"
        Me.lblAmountInvoice.Style = "text-align: right; font-weight: bold"
        Me.lblAmountInvoice.Text = "Invoice"
        Me.lblAmountInvoice.Top = 0.2777778!
        Me.lblAmountInvoice.Width = 0.8333333!
        '
        'lblAmountDeposit
        '
        Me.lblAmountDeposit.Height = 0.2083333!
        Me.lblAmountDeposit.HyperLink = Nothing
        Me.lblAmountDeposit.Left = 8.579166!
        Me.lblAmountDeposit.Name = "lblAmountDeposit"
        Me.lblAmountDeposit.Style = "text-align: right; font-weight: bold"
        Me.lblAmountDeposit.Text = "Deposit"
        Me.lblAmountDeposit.Top = 0.2777778!
        Me.lblAmountDeposit.Width = 0.8333333!
        '
        'Label1
        '
        Me.Label1.Height = 0.1965278!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 7.745139!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-weight: bold"
        Me.Label1.Text = "Amount reg against"
        Me.Label1.Top = 0.0!
        Me.Label1.Width = 2.067361!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 7.745139!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 0.1965278!
        Me.Line9.Width = 1.699306!
        Me.Line9.X1 = 7.745139!
        Me.Line9.X2 = 9.444445!
        Me.Line9.Y1 = 0.1965278!
        Me.Line9.Y2 = 0.1965278!
        '
        'lblLoss
        '
        Me.lblLoss.Height = 0.2083333!
        Me.lblLoss.HyperLink = Nothing
        Me.lblLoss.Left = 6.911806!
        Me.lblLoss.Name = "lblLoss"
        Me.lblLoss.Style = "text-align: right; font-weight: bold"
        Me.lblLoss.Text = "Loss"
        Me.lblLoss.Top = 0.2777778!
        Me.lblLoss.Width = 0.8333333!
        '
        'lblRolledBack
        '
        Me.lblRolledBack.Height = 0.2083333!
        Me.lblRolledBack.HyperLink = Nothing
        Me.lblRolledBack.Left = 6.083333!
        Me.lblRolledBack.Name = "lblRolledBack"
        Me.lblRolledBack.Style = "text-align: right; font-weight: bold"
        Me.lblRolledBack.Text = "Rolled back"
        Me.lblRolledBack.Top = 0.2777778!
        Me.lblRolledBack.Width = 0.8333333!
        '
        'lblStatus
        '
        Me.lblStatus.Height = 0.25!
        Me.lblStatus.HyperLink = Nothing
        Me.lblStatus.Left = 5.0!
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Style = "font-weight: bold"
        Me.lblStatus.Text = "S"
        Me.lblStatus.Top = 0.278!
        Me.lblStatus.Width = 0.25!
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Line2, Me.Field8, Me.Field9, Me.Field19, Me.Field20, Me.Field28, Me.txtNoOf, Me.txtPayGroup, Me.Field30})
        Me.GroupFooter2.Height = 0.25!
        Me.GroupFooter2.KeepTogether = True
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 3.96!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.04652778!
        Me.Line2.Width = 6.28445!
        Me.Line2.X1 = 3.96!
        Me.Line2.X2 = 10.24445!
        Me.Line2.Y1 = 0.04652778!
        Me.Line2.Y2 = 0.04652778!
        '
        'Field8
        '
        Me.Field8.DataField = "Amount"
        Me.Field8.Height = 0.1965278!
        Me.Field8.Left = 9.421528!
        Me.Field8.Name = "Field8"
        Me.Field8.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.Field8.SummaryGroup = "GroupHeader2"
        Me.Field8.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.None
        Me.Field8.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.Field8.Text = "RecAmount"
        Me.Field8.Top = 0.04652778!
        Me.Field8.Width = 0.8333333!
        '
        'Field9
        '
        Me.Field9.DataField = "InvNo"
        Me.Field9.Height = 0.1965278!
        Me.Field9.Left = 3.96!
        Me.Field9.Name = "Field9"
        Me.Field9.Style = "ddo-char-set: 1; font-size: 8pt; vertical-align: middle"
        Me.Field9.SummaryFunc = DataDynamics.ActiveReports.SummaryFunc.Count
        Me.Field9.SummaryGroup = "GroupHeader2"
        Me.Field9.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.Group
        Me.Field9.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.Field9.Text = "InvNo"
        Me.Field9.Top = 0.047!
        Me.Field9.Width = 0.5909722!
        '
        'Field19
        '
        Me.Field19.DataField = "AmountAgainstDeposit"
        Me.Field19.Height = 0.1965278!
        Me.Field19.Left = 8.580555!
        Me.Field19.Name = "Field19"
        Me.Field19.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.Field19.SummaryGroup = "GroupHeader2"
        Me.Field19.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.None
        Me.Field19.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.Field19.Text = "AgainstDeposit"
        Me.Field19.Top = 0.04652778!
        Me.Field19.Width = 0.8333333!
        '
        'Field20
        '
        Me.Field20.DataField = "AmountAgainstInvoice"
        Me.Field20.Height = 0.1965278!
        Me.Field20.Left = 7.746528!
        Me.Field20.Name = "Field20"
        Me.Field20.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.Field20.SummaryGroup = "GroupHeader2"
        Me.Field20.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.None
        Me.Field20.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.Field20.Text = "AgainstInvoice"
        Me.Field20.Top = 0.04652778!
        Me.Field20.Width = 0.8333333!
        '
        'Field28
        '
        Me.Field28.DataField = "LossInvoice"
        Me.Field28.Height = 0.1965278!
        Me.Field28.Left = 6.913195!
        Me.Field28.Name = "Field28"
        Me.Field28.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.Field28.SummaryGroup = "GroupHeader2"
        Me.Field28.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.None
        Me.Field28.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.Field28.Text = "LossInvoice"
        Me.Field28.Top = 0.04652778!
        Me.Field28.Width = 0.8333333!
        '
        'txtNoOf
        '
        Me.txtNoOf.DataField = "InvNo"
        Me.txtNoOf.Height = 0.1965278!
        Me.txtNoOf.Left = 0.0!
        Me.txtNoOf.Name = "txtNoOf"
        Me.txtNoOf.Style = "ddo-char-set: 1; font-size: 8pt; vertical-align: middle"
        Me.txtNoOf.SummaryFunc = DataDynamics.ActiveReports.SummaryFunc.Count
        Me.txtNoOf.SummaryGroup = "GroupHeader2"
        Me.txtNoOf.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.Group
        Me.txtNoOf.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.txtNoOf.Text = "InvNo"
        Me.txtNoOf.Top = 0.004861113!
        Me.txtNoOf.Visible = False
        Me.txtNoOf.Width = 0.5909722!
        '
        'txtPayGroup
        '
        Me.txtPayGroup.DataField = "payGroup"
        Me.txtPayGroup.Height = 0.1965278!
        Me.txtPayGroup.Left = 0.6159722!
        Me.txtPayGroup.Name = "txtPayGroup"
        Me.txtPayGroup.Style = "ddo-char-set: 1; font-size: 8pt; vertical-align: middle"
        Me.txtPayGroup.Text = "PayGroup"
        Me.txtPayGroup.Top = 0.0!
        Me.txtPayGroup.Visible = False
        Me.txtPayGroup.Width = 0.5909722!
        '
        'Field30
        '
        Me.Field30.DataField = "RolledBack"
        Me.Field30.Height = 0.1965278!
        Me.Field30.Left = 6.084722!
        Me.Field30.Name = "Field30"
        Me.Field30.Style = "ddo-char-set: 1; text-align: right; font-size: 8pt; vertical-align: middle"
        Me.Field30.SummaryGroup = "GroupHeader2"
        Me.Field30.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.None
        Me.Field30.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        Me.Field30.Text = "RolledBack"
        Me.Field30.Top = 0.04652778!
        Me.Field30.Width = 0.8333333!
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Height = 0.0!
        Me.ReportHeader1.Name = "ReportHeader1"
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Height = 0.0!
        Me.ReportFooter1.KeepTogether = True
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'txtExtraInfo
        '
        Me.txtExtraInfo.CanGrow = False
        Me.txtExtraInfo.Height = 0.197!
        Me.txtExtraInfo.Left = 0.021!
        Me.txtExtraInfo.Name = "txtExtraInfo"
        Me.txtExtraInfo.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.txtExtraInfo.Top = 0.197!
        Me.txtExtraInfo.Visible = False
        Me.txtExtraInfo.Width = 10.25!
        '
        'rptAutoRead
        '
        Me.MasterReport = False
        ChildDataSource1.ConnectionString = Nothing
        ChildDataSource1.SQL = Nothing
        Me.DataSource = ChildDataSource1
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 10.323!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.GroupHeader2)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter2)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal" & _
            "; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
            "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.lblRead, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRecDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintDateData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReadData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRecData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNoData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompany, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDeposit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoice2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDeposit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoice1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDeposit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoice3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLoss2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLoss1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLoss3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompanyFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumInpayments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumLoss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRolledBack2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRolledBack1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRolledBack3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSumRolledBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStatus3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInvNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmountInvoice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAmountDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLoss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRolledBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPayGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExtraInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents lblRead As DataDynamics.ActiveReports.Label
    Friend WithEvents lblHeader As DataDynamics.ActiveReports.Label
    Friend WithEvents lblNo As DataDynamics.ActiveReports.Label
    Friend WithEvents lblRecDate As DataDynamics.ActiveReports.Label
    Friend WithEvents lblPage As DataDynamics.ActiveReports.Label
    Friend WithEvents lblPrintDate As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Gets the current date and time in ReportStart.
    ''' </summary>
    Friend WithEvents lblPrintDateData As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Gets the page number in PageHeader_Format.
    ''' </summary>
    Friend WithEvents lblPageDate As DataDynamics.ActiveReports.Label
    Friend WithEvents lblReadData As DataDynamics.ActiveReports.Label
    Friend WithEvents lblRecData As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The file number, creation date and read date labels are filled from the InvoicePaymentFile
    ''' row in ReportStart. They stay blank if that row is missing.
    ''' </summary>
    Friend WithEvents lblNoData As DataDynamics.ActiveReports.Label
    Friend WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    ''' <summary>
    ''' Set to NewPage.After in the designer, so each company's totals end its page and the next
    ''' company starts on a new page.
    ''' </summary>
    Friend WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents GroupHeader2 As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents GroupFooter2 As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents Shape2 As DataDynamics.ActiveReports.Shape
    ''' <summary>
    ''' Totals row 1 (approved, registered as paid) is fed from payGroup 2. Row 2 is fed from
    ''' payGroup 1, and row 3 from payGroup 3.
    ''' </summary>
    Friend WithEvents txtNoOf1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtNoOf3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAmount1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAmount3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtNoOf2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtAmount2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDeposit2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtInvoice2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDeposit1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtInvoice1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtDeposit3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtInvoice3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label13 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label14 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
    Friend WithEvents txtLoss2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtLoss1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtLoss3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label15 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtCompanyFooter As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Shows the sum of totals rows 1 and 2 only; see GroupFooter1_BeforePrint.
    ''' </summary>
    Friend WithEvents txtSumInpayments As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label16 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtSumLoss As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label17 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtRolledBack2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRolledBack1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtRolledBack3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label18 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtSumRolledBack As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label19 As DataDynamics.ActiveReports.Label
    Friend WithEvents lblPatID As DataDynamics.ActiveReports.Label
    Friend WithEvents lblName As DataDynamics.ActiveReports.Label
    Friend WithEvents lblInvNo As DataDynamics.ActiveReports.Label
    Friend WithEvents lblDate As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAmount As DataDynamics.ActiveReports.Label
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' Bound to the unbound Approved field, so it shows the "company - group" caption that
    ''' FetchData builds for the first row of each group.
    ''' </summary>
    Friend WithEvents Field1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents lblId As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAmountInvoice As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAmountDeposit As DataDynamics.ActiveReports.Label
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
    Friend WithEvents lblLoss As DataDynamics.ActiveReports.Label
    Friend WithEvents lblRolledBack As DataDynamics.ActiveReports.Label
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Field8 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Visible group count. GroupFooter2_Format appends a unit word to it, so its text is not
    ''' numeric afterwards.
    ''' </summary>
    Friend WithEvents Field9 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field19 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field20 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field28 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Hidden twin of Field9 that counts the same column. Its bare number is what
    ''' GroupFooter2_BeforePrint parses.
    ''' </summary>
    Friend WithEvents txtNoOf As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Hidden and bound to payGroup. GroupFooter2_BeforePrint uses its text to decide which totals
    ''' row the subtotals belong to.
    ''' </summary>
    Friend WithEvents txtPayGroup As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field30 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field2 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field3 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field5 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field4 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field6 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field29 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field27 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field17 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field18 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Field7 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Starts hidden. PageFooter1_BeforePrint shows it once a rejected payment has been fetched.
    ''' </summary>
    Friend WithEvents lblPageFooter As DataDynamics.ActiveReports.Label
    Friend WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    ''' <summary>
    ''' Hidden in the designer. The company name is shown instead through the Approved caption and
    ''' txtCompanyFooter.
    ''' </summary>
    Friend WithEvents txtCompany As DataDynamics.ActiveReports.TextBox
    Friend WithEvents ReportHeader1 As DataDynamics.ActiveReports.ReportHeader
    Friend WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter
    Friend WithEvents lblStatus As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Bound to PurreStatus and shown under the "S" header lblStatus.
    ''' </summary>
    Friend WithEvents Field31 As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' One label carries both the status 3 and status 4 warnings for the current company. It sits
    ''' to the left of the rolled-back sum in the company footer.
    ''' </summary>
    Friend WithEvents lblStatus3 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Second line of each detail row, below the fields at top 0, holding the payer details from
    ''' the file. CanGrow is False, so long text is cut to one line.
    ''' </summary>
    Friend WithEvents txtExtraInfo As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' FetchData writes these unbound fields. They must be declared before data is read, or the
    ''' Me.Fields lookups on them fail.
    ''' </summary>
    Private Sub rptAutoRead_DataInitialize(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles Me.DataInitialize
        Me.Fields.Add("Company")
        ' Approved is GroupHeader2's break field. It must exist here so the value FetchData writes
        ' is what the grouping compares.
        Me.Fields.Add("Approved")
        Me.Fields.Add("PatID")
        Me.Fields.Add("Name")
        Me.Fields.Add("DentId")
        Me.Fields.Add("InvNo")
        Me.Fields.Add("St")
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Translate runs after InitializeComponent so the resource texts replace the designer
        ' defaults.
        Translate()
    End Sub

    ''' <summary>
    ''' Runs once before the first fetch. It reads the file header, builds the SQL for intType,
    ''' points the data source at it and sets the number and date formats.
    ''' </summary>
    Private Sub rptAutoRead_ReportStart(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles Me.ReportStart
        Dim strWhere As String

        ' Any failure jumps to ErrorHandler. The steps after the failing one, such as the
        ' OutputFormat settings, are then skipped.
        On Error GoTo ErrorHandler

        Dim strSQL1 As String
        Dim strSQL As String = ""

        ' Margins are in inches. In landscape the 11.69 paper height becomes the width, and 11.69
        ' - 0.75 - 0.5 = 10.44, which leaves room for the 10.323 PrintWidth set in
        ' InitializeComponent.
        Me.PageSettings.Margins.Left = 0.75!
        Me.PageSettings.Margins.Top = 0.75!
        Me.PageSettings.Margins.Right = 0.5!
        Me.PageSettings.Margins.Bottom = 0.5!
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        ' The OCR ID column is filled only for OpusLang 2 (see FetchData). For other languages it
        ' is hidden and the name column is widened from 2.25 to 2.65 to cover its space.
        If UpgradeSupport.OpusLang <> 2 Then
            lblId.Visible = False
            Field3.Width = 2.65!
        End If

        ' A forward-only, read-only cursor is enough because at most one row is read once.
        rs = New ADODB.Recordset
        rs.Open("SELECT [System], FileNo, FileCreatedDate, FileReadDate FROM InvoicePaymentFile WHERE InvoicePaymentFileID = " & ID, UpgradeSupport.AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        ' If the file row is missing, the header labels stay blank and objPaymentSys keeps its
        ' default value.
        If Not rs.EOF Then
            ' The stored System number is cast straight to the enum. A value with no matching case
            ' below leaves strWhere unset.
            objPaymentSys = CType(rs.Fields("System").Value, Rallavik.AutoReader.modAutoReader.PaymentFileSystem)
            lblNoData.Text = CStr(rs.Fields("FileNo").Value)
            lblRecData.Text = CStr(rs.Fields("FileCreatedDate").Value)
            lblReadData.Text = CStr(rs.Fields("FileReadDate").Value)
        End If
        rs.Close()
        rs = Nothing

        ' Now.ToString uses the current culture's date and time format.
        lblPrintDateData.Text = Now.ToString()

        Dim strFileWhere As String, strSQL2 As String, strFrom As String, strOrder As String, strSQLDeniedNoInvoice As String
        Dim strSQLDenied As String, strSQLMatched As String, strSQLNotFound As String, strSQL3 As String
        ' These are the defaults used by sUnion. Payment system 7 replaces all three because its
        ' records hold the fields at other positions. SUBSTRING positions are 1-based, as Mid is
        ' in FetchData.
        Dim strOCRID As String = " BA.OCRID = SUBSTRING(I.RecordText, 8, 2) "
        Dim strRefNo As String = " SUBSTRING(I.RecordText, 10, 16) = P.InvoicingRefNo "
        Dim strCustNo As String = " CASE WHEN REPLACE(SUBSTRING(I.RecordText, 16, 8), ' ', '') NOT LIKE '%[^0-9]%' THEN CONVERT(Int, REPLACE(SUBSTRING(I.RecordText, 16, 8), ' ', '')) END = P.CustomerNo "

        ' strWhere is used only by the not-found query. Those records have no Betaling_ID, so the
        ' invoice must be found from the OCR text inside the record.
        Select Case objPaymentSys
            ' Each case compares B.OCR with a trimmed slice of RecordText at that system's
            ' position. Example: case 3 takes 20 characters starting at position 44 and strips
            ' spaces on both sides before comparing.
            Case Rallavik.AutoReader.modAutoReader.PaymentFileSystem.Vismalink
                ' Two positions are tried because this system's records come in two layouts.
                ' FetchData tells them apart by characters 14 to 17.
                strWhere = " (B.OCR = RTRIM(LTRIM(SUBSTRING(I.RecordText, 26, 15))) OR B.OCR = RTRIM(LTRIM(SUBSTRING(RecordText, 30, 15)))) "
            Case Rallavik.AutoReader.modAutoReader.PaymentFileSystem.Bitterna
                strWhere = " B.OCR = RTRIM(LTRIM(SUBSTRING(I.RecordText, 20, 15))) "
            Case 3
                strWhere = " B.OCR = RTRIM(LTRIM(SUBSTRING(I.RecordText, 44, 20))) "
            Case 4
                strWhere = " B.OCR = RTRIM(LTRIM(SUBSTRING(I.RecordText, 3, 25))) "
            Case 5
                strWhere = " B.OCR = RTRIM(LTRIM(SUBSTRING(I.RecordText, 3, 25))) "
            Case 6
                ' The B.OCR <> '' guard stops a blank slice, which trims to '', from matching
                ' every invoice whose OCR is empty. Case 8 adds the same guard.
                strWhere = " (B.OCR <> '' AND B.OCR = RTRIM(LTRIM(SUBSTRING(I.RecordText, 50, 25)))) "
            Case 7
                strWhere = " B.OCR = RTRIM(LTRIM(SUBSTRING(I.RecordText, 3, 25))) "
                strOCRID = " BA.OCRID = SUBSTRING(I.RecordText, 18, 2) "
                strRefNo = " SUBSTRING(I.RecordText, 20, 16) = P.InvoicingRefNo "
                strCustNo = " CASE WHEN REPLACE(SUBSTRING(I.RecordText, 28, 5), ' ', '') NOT LIKE '%[^0-9]%' THEN CONVERT(Int, REPLACE(SUBSTRING(I.RecordText, 28, 5), ' ', '')) END = P.CustomerNo "
            Case 8
                strWhere = " B.OCR = RTRIM(LTRIM(SUBSTRING(I.RecordText, 3, 35)))  AND B.OCR <> '' "
            Case 9
                ' Case 9 compares the whole record text as is, with no substring or trimming.
                strWhere = " B.OCR = I.RecordText "
        End Select

        ' Customer, record and Betaling are cross joined here and filtered by the WHERE clauses of
        ' the matched and denied queries. The company tables are left joined, so a row with no
        ' company link still appears, with a null CompanyName.
        strFrom = " FROM Customer AS P, InvoicePaymentRecord AS I, Betaling AS B LEFT JOIN BusinessActor AS BA ON B.RID = BA.BusinessLicenseID LEFT JOIN mainactor as MA ON MA.actorid = BA.ActorID "
        ' Group breaks depend on this order. GroupHeader1 breaks on CompanyName and GroupHeader2
        ' on Approved, which is built from company and payGroup. Rows must arrive sorted by
        ' company, then payGroup, or the same group would print several times.
        strOrder = " ORDER BY CompanyName, payGroup, [No], [NoX]"

        ' Every branch of the UNION must return the same columns in the same order: payGroup, this
        ' list, LossInvoice, RolledBack, RejectedPayment. strSQLDeniedNoInvoice and sUnion repeat the list by
        ' position with nulls, so a column added here must be added there too.
        strSQL1 = ", MA.CompanyName AS CompanyName, I.InvoicePaymentRecordID, P.AddressProtection, P.CustomerNo AS Code1, " & _
            "P.BirthDate AS FDato, P.PersonalNo AS PersNr, (CASE WHEN P.CustomerNo < 0 THEN P.CompanyName ELSE P.LastName END) AS Navn, " & _
            "(CASE WHEN P.CustomerNo < 0 THEN '' ELSE P.FirstName END) AS Fornavn, I.RecordText, B.OCR, B.[No], B.[NoX], B.PurreStatus, " & _
            "B.RestBel, B.PL, I.PayDate, I.AmountAgainstInvoice, " & _
            "I.AmountAgainstDeposit, I.Amount, I.CustomerInfo, I.CustomerName, I.CustomerAddress, I.CustomerPostalCode, I.CustomerCity, " & _
            "I.CustomerOrgNo "
        ' Loss is the negated sum of journal lines with code 2400 for this invoice. Example: one
        ' line with Hon -150 gives a loss of 150.
        strSQL2 = ", (SELECT SUM(J.Hon) * -1 FROM Journal AS J WHERE J.Kode = 2400 AND J.PID = B.PID AND J.FaktID = I.Betaling_ID AND NOT I.Betaling_ID IS NULL) AS LossInvoice"
        ' Rolled back is the negated sum of the journal lines restored through the link table for
        ' this payment record.
        strSQL3 = ", (SELECT SUM(J.Hon) * -1 FROM Journal AS J WHERE ID IN (SELECT JrRestored_ID FROM JrRestored WHERE JrRestoredID IN (SELECT JrRestored_Id from lnkinvoicepaymentrecordjrrestored where invoicepaymentrecord_id = I.invoicepaymentrecordid))) AS RolledBack, RejectedPayment"
        ' Shared by all branches and starting with WHERE, so each branch appends its own
        ' conditions with AND. Branches split on Success: rows with Success = 0 become payGroup 3,
        ' and the others become payGroup 1 or 2.
        strFileWhere = " WHERE I.InvoicePaymentSection_ID IN (SELECT InvoicePaymentSectionID FROM InvoicePaymentSection WHERE InvoicePaymentFile_ID = " & ID & ") "
        ' These are rejected records with no Betaling row at all. Only the payer fields from the
        ' file are known, so the customer and invoice columns are null and the name falls back to
        ' the OCR read from RecordText.
        strSQLDeniedNoInvoice = " (SELECT 3 as payGroup, null AS CompanyName, I.InvoicePaymentRecordID, null AS AddressProtection, null AS Code1, null AS FDato, null AS PersNr, null AS Navn, null AS Fornavn, I.RecordText, null AS OCR, null AS [No], null AS [NoX], " & _
            "null AS PurreStatus, null AS RestBel, null AS PL, I.PayDate, I.AmountAgainstInvoice, I.AmountAgainstDeposit, I.Amount, " & _
            "I.CustomerInfo, I.CustomerName, I.CustomerAddress, I.CustomerPostalCode, I.CustomerCity, I.CustomerOrgNo, NULL as LossInvoice, NULL AS RolledBack, RejectedPayment" & _
            " FROM InvoicePaymentRecord As I " & strFileWhere & " AND I.Betaling_ID IS null AND I.Success = 0) "

        ' These are rejected records that still point at a Betaling row. Loss and rollback are not
        ' fetched for them, so they print as zero.
        strSQLDenied = "(SELECT 3 as payGroup" & strSQL1 & ", NULL as LossInvoice, NULL AS RolledBack, RejectedPayment " & _
            strFrom & strFileWhere & " AND P.ActorID = B.PID AND B.ID = I.Betaling_ID AND I.Success = 0)"

        'a) Matched payment
        strSQLMatched = "(SELECT 2 as payGroup" & strSQL1 & strSQL2 & strSQL3 & _
            strFrom & strFileWhere & " AND P.ActorID = B.PID AND B.ID = I.Betaling_ID AND I.Success <> 0)"

        'b) PatID not found or not relation with patient
        strSQLNotFound = "(SELECT 1 as payGroup" & strSQL1 & strSQL2 & strSQL3 & _
            " FROM (((InvoicePaymentRecord AS I LEFT JOIN Betaling AS B ON " & strWhere & " ) LEFT JOIN Customer AS P ON P.ActorID = B.PID) LEFT JOIN BusinessActor AS BA ON B.RID = BA.BusinessLicenseID LEFT JOIN mainactor as MA ON MA.actorid = BA.ActorID)  " & _
            strFileWhere & " AND (I.Betaling_ID IS null " & " OR (I.Betaling_ID = -1 AND I.AmountAgainstDeposit = 0)) AND I.Success <> 0)"

        ' This string starts with its own UNION keyword, so it is appended without a separator. It
        ' covers records with Betaling_ID -1 and a deposit amount. The customer is matched by
        ' reference number or, when the customer has no reference, by customer number, and the
        ' company is matched through OCRID. These rows are counted as payGroup 2.
        Dim sUnion As String = "UNION (SELECT 2 as payGroup, MA.CompanyName AS CompanyName, I.InvoicePaymentRecordID, P.AddressProtection, P.CustomerNo AS Code1, P.BirthDate AS FDato, P.PersonalNo AS PersNr, " & _
        " (CASE WHEN P.CustomerNo < 0 THEN P.CompanyName ELSE P.LastName END) AS Navn, (CASE WHEN P.CustomerNo < 0 THEN '' ELSE P.FirstName END) AS Fornavn, " & _
        " I.RecordText, null, null, null, null, null, null, I.PayDate, I.AmountAgainstInvoice, " & _
        "  I.AmountAgainstDeposit, I.Amount, I.CustomerInfo, I.CustomerName, I.CustomerAddress, I.CustomerPostalCode, I.CustomerCity, I.CustomerOrgNo " & _
        ", (SELECT SUM(J.Hon) * -1 FROM Journal AS J WHERE J.Kode = 2400 AND J.PID = P.ActorID AND J.FaktID = I.Betaling_ID  " & _
        " AND NOT I.Betaling_ID IS NULL) AS LossInvoice, (SELECT SUM(J.Hon) * -1 FROM Journal AS J WHERE ID IN (SELECT JrRestored_ID FROM JrRestored WHERE  " & _
        " JrRestoredID IN (SELECT JrRestored_Id from lnkinvoicepaymentrecordjrrestored where invoicepaymentrecord_id = I.invoicepaymentrecordid))) AS  " & _
        " RolledBack, RejectedPayment" & _
        " FROM Customer AS P  LEFT JOIN InvoicePaymentRecord AS I ON  " & _
        "(" & strRefNo & " OR (" & strCustNo & " AND P.InvoicingRefNo IS NULL)) , Journal as J LEFT JOIN BusinessActor AS BA ON J.RID = BA.BusinessLicenseID " & _
        "  LEFT JOIN mainactor as MA ON MA.actorid = BA.ActorID" & _
        "  WHERE I.InvoicePaymentSection_ID IN (SELECT InvoicePaymentSectionID FROM InvoicePaymentSection  " & _
        " WHERE InvoicePaymentFile_ID = " & ID & ")" & _
        "  AND P.ActorID = J.PID  " & _
        " AND I.Betaling_ID = -1 AND I.AmountAgainstDeposit <> 0 " & _
        " AND " & strOCRID & " AND I.Success <> 0) "

        ' Any other intType leaves strSQL empty.
        Select Case intType
            ' UNION drops rows that are identical in every column. sUnion joins Journal on the
            ' customer, so one record can yield a row per journal line, and identical ones
            ' collapse here.
            Case 1 'Approved payments
                strSQL = strSQLMatched & " UNION " & _
                strSQLNotFound & sUnion & strOrder
            ' Both branches here produce payGroup 3 only, so each company shows one group.
            Case 2 'Discarded payments
                strSQL = strSQLDenied & " UNION " & strSQLDeniedNoInvoice & strOrder
            ' strOrder is appended once at the very end. It therefore sorts the whole UNION result
            ' and not only the last branch.
            Case 3 'All
                strSQL = strSQLMatched & " UNION " & strSQLDenied & " UNION " & strSQLNotFound & " UNION " & strSQLDeniedNoInvoice & _
                    sUnion & strOrder
        End Select

        ' The data source uses the same connection string as the shared ADO connection. SQL must
        ' be set here, before the first FetchData.
        Me.DataSource.ConnectionString = UpgradeSupport.AdoCon.ConnectionString
        ' With an empty strSQL, which happens for an intType outside 1 to 3, the data source gets
        ' no query to run.
        Me.DataSource.SQL = strSQL

        ' The date column follows the program-wide date format rather than the culture default.
        Field6.OutputFormat = UpgradeSupport.GLBDateFormat
        ' "#,##0.00" groups thousands and keeps two decimals. For example, 1234.5 prints as
        ' 1,234.50, with the separators the current culture uses.
        Field27.OutputFormat = "#,##0.00"
        Field29.OutputFormat = "#,##0.00"
        Field7.OutputFormat = "#,##0.00"
        Field18.OutputFormat = "#,##0.00"
        Field17.OutputFormat = "#,##0.00"
        Field28.OutputFormat = "#,##0.00"
        Field30.OutputFormat = "#,##0.00"
        Field8.OutputFormat = "#,##0.00"
        Field20.OutputFormat = "#,##0.00"
        Field19.OutputFormat = "#,##0.00"

        ' GroupFooter1_BeforePrint also writes these boxes with Format using the same pattern, so
        ' both paths give the same look.
        txtRolledBack1.OutputFormat = "#,##0.00"
        txtLoss1.OutputFormat = "#,##0.00"
        txtInvoice1.OutputFormat = "#,##0.00"
        txtDeposit1.OutputFormat = "#,##0.00"
        txtAmount1.OutputFormat = "#,##0.00"
        txtRolledBack2.OutputFormat = "#,##0.00"
        txtLoss2.OutputFormat = "#,##0.00"
        txtInvoice2.OutputFormat = "#,##0.00"
        txtDeposit2.OutputFormat = "#,##0.00"
        txtAmount2.OutputFormat = "#,##0.00"
        txtRolledBack3.OutputFormat = "#,##0.00"
        txtLoss3.OutputFormat = "#,##0.00"
        txtInvoice3.OutputFormat = "#,##0.00"
        txtDeposit3.OutputFormat = "#,##0.00"
        txtAmount3.OutputFormat = "#,##0.00"

        txtSumInpayments.OutputFormat = "#,##0.00"
        txtSumLoss.OutputFormat = "#,##0.00"
        txtSumRolledBack.OutputFormat = "#,##0.00"
        Exit Sub
ErrorHandler:
        ' The message is shown and ReportStart returns. The report still runs with whatever SQL
        ' had been set by then.
        MsgBox(Err.Description & ", " & Err.Source & " rptAutoReader.ReportStart")
        Exit Sub

    End Sub

    ''' <summary>
    ''' Called once per data row, after the bound columns are loaded and before Detail1_Format. It
    ''' fills the unbound fields Approved, PatID, Name, DentId and InvNo and updates the status
    ''' counters.
    ''' </summary>
    Private Sub rptAutoRead_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles Me.FetchData
        Dim iPayment As Integer

        On Error GoTo ErrorHandler

        bRecords = True

        ' On the final call eArgs.EOF is set and there is no row to read, so no field is touched.
        If eArgs.EOF Then Exit Sub
        Dim strTmp As String
        ' Approved is both the group caption and GroupHeader2's break field, so it must combine
        ' the company and group text. The amount column caption differs for payGroup 2.
        If Not IsDBNull(Me.Fields("payGroup").Value) Then
            ' CStr makes the value a string. With Option Strict Off the integer Case labels still
            ' compare numerically. A payGroup outside 1 to 3 sets neither Approved nor lblAmount
            ' for this row.
            Select Case CStr(Me.Fields("payGroup").Value)
                Case 1
                    Me.Fields("Approved").Value = Me.Fields("CompanyName").Value & " - " & LoadResString(10019)
                    ' lblAmount sits in GroupHeader2. That header formats after the first row of
                    ' its group is fetched, so its caption follows that row's payGroup.
                    lblAmount.Text = LoadResString(10029)
                Case 2
                    Me.Fields("Approved").Value = Me.Fields("CompanyName").Value & " - " & LoadResString(10010)
                    lblAmount.Text = LoadResString(10045)
                Case 3
                    Me.Fields("Approved").Value = Me.Fields("CompanyName").Value & " - " & LoadResString(10040)
                    lblAmount.Text = LoadResString(10029)
            End Select
        End If

        strTmp = ""
        ' Example: customer number 1042 with birth date and personal number prints "1042 /  "
        ' followed by the formatted personal number for OpusLang 1 to 3. Other languages print
        ' only the number.
        If Not IsDBNull(Me.Fields("Code1").Value) Then
            strTmp = Me.Fields("Code1").Value
        End If
        If Not IsDBNull(Me.Fields("FDato").Value) Then
            If Not IsDBNull(Me.Fields("PersNr").Value) Then
                Select Case UpgradeSupport.OpusLang
                    Case 1, 2, 3
                        ' Adds the formatted birth date and personal number after the customer
                        ' number.
                        strTmp = strTmp & " /  " & PASIENT.CreatePersonalNumber(Me.Fields("FDato").Value, Me.Fields("PersNr").Value, True, True)
                End Select
            Else
                Select Case UpgradeSupport.OpusLang
                    Case 1, 2, 3
                        ' Without a personal number, the raw birth date value is appended instead.
                        strTmp = strTmp & " /  " & Me.Fields("FDato").Value
                End Select
            End If
        End If
        ' Written even when empty, so a row with no customer shows a blank PatID.
        Me.Fields("PatID").Value = strTmp

        ' Address-protected customers print the protection text instead of their name. The first
        ' name is blanked so it is not appended further down.
        If Helpers.AddressProtection.HasAddressProtection(OpusConvertDBNull.NullToByte(Me.Fields("AddressProtection").Value)) Then
            Me.Fields("Navn").Value = Helpers.AddressProtection.GetAddressProtectionText()
            Me.Fields("Fornavn").Value = ""
        End If

        strTmp = ""

        ' The query already swaps Navn to the company name for negative customer numbers.
        If Not IsDBNull(Me.Fields("Navn").Value) Then
            strTmp = Me.Fields("Navn").Value
        Else

            ' A missing customer name means no invoice was matched, so the OCR is taken from the
            ' raw record instead. For Vismalink, the record type at positions 14 to 17 decides
            ' which layout GetOCR uses.
            strTmp = Me.Fields("RecordText").Value

            Select Case objPaymentSys
                Case Rallavik.AutoReader.modAutoReader.PaymentFileSystem.Vismalink
                    ' Mid is 1-based, so Mid(strTmp, 14, 4) reads characters 14 through 17.
                    Select Case Mid(strTmp, 14, 4)
                        Case "0236", "0237", "0238", "0239"
                            iPayment = 1
                        Case Else
                            iPayment = 2
                    End Select
            End Select

            ' iPayment is a local reset to 0 on each call, so for systems other than the first
            ' case GetOCR receives 0.
            strTmp = Rallavik.AutoReader.modAutoReader.GetOCR(iPayment, objPaymentSys, strTmp)
            If strTmp = "" Then
                ' Used when no OCR can be taken from the record.
                strTmp = " Inget KID nr."
            Else
                strTmp = ProjectResources.frmAutoRead_KIDID & ":" & strTmp
            End If

        End If

        If Not IsDBNull(Me.Fields("Fornavn").Value) Then
            ' For negative customer numbers the query sets Fornavn to '', which still appends a
            ' trailing space.
            strTmp = strTmp & " " & Me.Fields("Fornavn").Value
        End If

        ' A leading # marks a rejected payment. The flag turns on the page footer legend and is
        ' never cleared, so the legend stays on for all later pages.
        If OpusConvertDBNull.NullToBool((Me.Fields("RejectedPayment").Value)) Then
            strTmp = "#" & strTmp
            _hasRejectedPayment = True
        End If

        Me.Fields("Name").Value = strTmp

        ' The Vismalink and Bitterna positions here match the OCR offsets in the ReportStart join
        ' (26 or 30, and 20). Other systems leave DentId blank when OCR is null.
        If UpgradeSupport.OpusLang = 2 Then
            strTmp = ""
            If Not IsDBNull(Me.Fields("OCR").Value) Then
                ' Only the first five characters of the matched invoice's OCR are shown. For
                ' example, 12345678 prints 12345.
                strTmp = Mid(CStr(Me.Fields("OCR").Value), 1, 5)
            Else
                If Not IsDBNull(Me.Fields("RecordText").Value) Then
                    strTmp = CStr(Me.Fields("RecordText").Value)

                    Select Case objPaymentSys
                        Case Rallavik.AutoReader.modAutoReader.PaymentFileSystem.Vismalink
                            Select Case Mid(strTmp, 14, 4)
                                Case "0236", "0237", "0238", "0239"
                                    ' Five characters at the same offset the not-found join uses
                                    ' for this record layout.
                                    strTmp = Mid(strTmp, 26, 5)
                                Case Else
                                    strTmp = Mid(strTmp, 30, 5)
                            End Select
                        Case Rallavik.AutoReader.modAutoReader.PaymentFileSystem.Bitterna
                            strTmp = Mid(strTmp, 20, 5)
                        Case Else
                            strTmp = ""
                    End Select
                End If
            End If

            Me.Fields("DentId").Value = strTmp

        End If

        strTmp = ""

        If Not IsDBNull(Me.Fields("No").Value) Then
            strTmp = Me.Fields("No").Value
        End If

        ' Example: No 123, NoX 2 and PL not 0 give the 10031 text followed by "-123-2". When NoX
        ' is null, only No prints.
        If Not IsDBNull(Me.Fields("NoX").Value) Then
            ' PL picks between the two resource prefixes 10031 and 10032 before the No and NoX
            ' parts.
            If Me.Fields("PL").Value <> 0 Then
                strTmp = LoadResString(10031) & "-" & strTmp
            Else
                strTmp = LoadResString(10032) & "-" & strTmp
            End If
            strTmp = strTmp & "-" & Me.Fields("NoX").Value
        End If

        Me.Fields("InvNo").Value = strTmp

        strTmp = ""
        ' Only statuses 3 and 4 are counted, both per company and for the whole report.
        If Not IsDBNull(Me.Fields("PurreStatus").Value) Then
            ' Statuses other than 3 and 4 are not counted.
            strTmp = Me.Fields("PurreStatus").Value
            If strTmp = "3" Then
                intNoOfStatus3Total = intNoOfStatus3Total + 1
                intNoOfStatus3 = intNoOfStatus3 + 1
            ElseIf strTmp = "4" Then
                intNoOfStatus4Total = intNoOfStatus4Total + 1
                intNoOfStatus4 = intNoOfStatus4 + 1
            Else
                strTmp = ""
            End If
        End If

        ' Builds the payer line from the file's own fields, each trimmed and separated by a space.
        ' Example: name Shop and city Town give "Shop Town", and an org number then adds " , "
        ' with the 2525 label, giving "Shop Town , <label> <number>".
        Dim strAktName As String
        strAktName = ""
        If Not IsDBNull(Me.Fields("CustomerName").Value) Then strAktName = Me.Fields("CustomerName").Value.ToString().Trim()
        If Not IsDBNull(Me.Fields("CustomerAddress").Value) Then
            If strAktName.Length <> 0 Then strAktName = strAktName & " "
            strAktName = strAktName & Me.Fields("CustomerAddress").Value.ToString().Trim()
        End If
        If Not IsDBNull(Me.Fields("CustomerPostalCode").Value) Then
            If strAktName.Length <> 0 Then strAktName = strAktName & " "
            strAktName = strAktName & Me.Fields("CustomerPostalCode").Value.ToString().Trim()
        End If
        If Not IsDBNull(Me.Fields("CustomerCity").Value) Then
            If strAktName.Length <> 0 Then strAktName = strAktName & " "
            strAktName = strAktName & Me.Fields("CustomerCity").Value.ToString().Trim()
        End If
        If Not IsDBNull(Me.Fields("CustomerOrgNo").Value) Then
            If strAktName.Length <> 0 Then strAktName = strAktName & " "
            strAktName = strAktName & ", " & LoadResString(2525) & " " & Me.Fields("CustomerOrgNo").Value.ToString().Trim()
        End If
        If Not IsDBNull(Me.Fields("CustomerInfo").Value) Then
            If strAktName.Length <> 0 Then strAktName = strAktName & " "
            strAktName = strAktName & ", " & Me.Fields("CustomerInfo").Value.ToString().Trim()
        End If
        ' Visibility is set both ways on every row because the control keeps its last state for
        ' the next detail row.
        If strAktName.Length <> 0 Then
            Me.txtExtraInfo.Text = strAktName
            Me.txtExtraInfo.Visible = True
        Else
            Me.txtExtraInfo.Text = ""
            Me.txtExtraInfo.Visible = False
        End If

        Exit Sub
ErrorHandler:
        ' Only a message is shown. The report carries on with the next row and whatever fields
        ' were set before the error.
        MsgBox(Err.Description & ", " & Err.Source & " rptAutoReader.FetchData")
        Exit Sub

    End Sub

    ''' <summary>
    ''' Runs from the constructor. Because of On Error Resume Next, a resource that fails to load
    ''' leaves that control's designer text in place and the following lines still run.
    ''' </summary>
    Private Sub Translate()
        On Error Resume Next
        Me.Name = LoadResString(10021)
        lblHeader.Text = LoadResString(10021)
        lblNo.Text = LoadResString(10007) & ":"
        lblRecDate.Text = LoadResString(10008) & ":"
        lblRead.Text = LoadResString(10009) & ":"
        lblPrintDate.Text = LoadResString(10022) & ":"
        lblPage.Text = LoadResString(10023) & ":"

        lblPatID.Text = LoadResString(10024)
        lblName.Text = LoadResString(10025)
        lblInvNo.Text = LoadResString(10027)
        lblDate.Text = LoadResString(10028)
        Label1.Text = LoadResString(10043)
        Label9.Text = LoadResString(10029)
        ' Resource 10027 captions both the invoice number column and the invoice amount columns.
        lblAmountInvoice.Text = LoadResString(10027)
        Label10.Text = LoadResString(10027)
        lblAmountDeposit.Text = LoadResString(10037)
        Label11.Text = LoadResString(10037)
        Label12.Text = LoadResString(10038)
        Label13.Text = LoadResString(10039)
        Label14.Text = LoadResString(10040)
        lblRolledBack.Text = LoadResString(10102)
        Label18.Text = LoadResString(10102)


        lblLoss.Text = LoadResString(10051)
        Label15.Text = LoadResString(10051)
        Label16.Text = LoadResString(10053)
        Label17.Text = LoadResString(10054)
        Label19.Text = LoadResString(10113)

        Me.Document.Name = LoadResString(10021)

        ' Shown only when PageFooter1_BeforePrint makes the label visible.
        lblPageFooter.Text = ProjectResources.frmAutoRead_RejectedPayments

        ' OpusLang 0 takes the OCR ID caption from the project resources, and other languages take
        ' it from string 10026.
        If UpgradeSupport.OpusLang = 0 Then
            lblId.Text = ProjectResources.frmAutoRead_KIDID
        Else
            lblId.Text = LoadResString(10026)
        End If

    End Sub

    ''' <summary>
    ''' Runs for each detail row after FetchData and before rendering, so the amount texts can still
    ''' be replaced.
    ''' </summary>
    Private Sub Detail1_Format(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles Detail1.Format
        Dim strTmp As String

        ' A failure on one field skips only that line, and the other fields are still checked.
        On Error Resume Next
        ' Null amounts, such as those from the rejected and denied union rows, print as 0,00
        ' instead of blank.
        strTmp = IfNullString(Me.Field27.Text)
        ' The "0,00" literal is written as text and does not pass through OutputFormat.
        If strTmp = "" Then Me.Field27.Text = "0,00"

        strTmp = IfNullString(Me.Field7.Text)
        If strTmp = "" Then Me.Field7.Text = "0,00"

        strTmp = IfNullString(Me.Field18.Text)
        If strTmp = "" Then Me.Field18.Text = "0,00"

        strTmp = IfNullString(Me.Field17.Text)
        If strTmp = "" Then Me.Field17.Text = "0,00"

        strTmp = IfNullString(Me.Field29.Text)
        If strTmp = "" Then Me.Field29.Text = "0,00"
    End Sub
    ''' <summary>
    ''' The three totals rows come from fields that GroupFooter2_BeforePrint set for each payGroup
    ''' of this company. A payGroup with no rows for the company prints 0.
    ''' </summary>
    Private Sub GroupFooter1_BeforePrint(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles GroupFooter1.BeforePrint
        ' Runs once per company, after all of that company's GroupFooter2 sections have filled the
        ' class fields.
        On Error Resume Next
        Me.lblStatus3.Visible = False
        Me.lblStatus3.Text = ""

        ' Both warnings share one label. It is cleared first so a previous company's warning does
        ' not carry over, and the status 4 text is appended after the status 3 text.
        If intNoOfStatus3 > 0 Then
            Me.lblStatus3.Visible = True
            Me.lblStatus3.Text = String.Format(LoadResString(10055), intNoOfStatus3.ToString())
        End If

        If intNoOfStatus4 > 0 Then
            Me.lblStatus3.Visible = True
            Me.lblStatus3.Text = Me.lblStatus3.Text & String.Format(LoadResString("AutoReaderWarningStatus4"), intNoOfStatus4.ToString())
        End If

        ' Counts get the same unit word that GroupFooter2_Format appends to Field9.
        txtNoOf1.Text = intNoOf1 & " " & LoadResString(10033)
        txtNoOf2.Text = intNoOf2 & " " & LoadResString(10033)
        txtNoOf3.Text = intNoOf3 & " " & LoadResString(10033)
        ' Format with "#,##0.00" always yields digits, so a zero total prints as 0.00 in the
        ' current culture's separators.
        txtRolledBack1.Text = Format(dblRolledback1, "#,##0.00")
        txtLoss1.Text = Format(dblLoss1, "#,##0.00")
        txtInvoice1.Text = Format(dblInvoice1, "#,##0.00")
        txtDeposit1.Text = Format(dblDeposit1, "#,##0.00")
        txtAmount1.Text = Format(dblAmount1, "#,##0.00")
        txtRolledBack2.Text = Format(dblRolledback2, "#,##0.00")
        txtLoss2.Text = Format(dblLoss2, "#,##0.00")
        txtInvoice2.Text = Format(dblInvoice2, "#,##0.00")
        txtDeposit2.Text = Format(dblDeposit2, "#,##0.00")
        txtAmount2.Text = Format(dblAmount2, "#,##0.00")
        txtRolledBack3.Text = Format(dblRolledback3, "#,##0.00")
        txtLoss3.Text = Format(dblLoss3, "#,##0.00")
        txtInvoice3.Text = Format(dblInvoice3, "#,##0.00")
        txtDeposit3.Text = Format(dblDeposit3, "#,##0.00")
        txtAmount3.Text = Format(dblAmount3, "#,##0.00")

        ' Sum inpayments covers only the two approved rows and leaves rejected payments out.
        ' Example: 1,200.00 registered plus 300.00 not registered prints 1,500.00. The loss and
        ' rolled back sums take the registered row only.
        Dim dblSumAmount As Double = 0
        dblSumAmount = dblSumAmount + dblAmount1
        dblSumAmount = dblSumAmount + dblAmount2

        txtSumInpayments.Text = Format(dblSumAmount, "#,##0.00")
        txtSumLoss.Text = Format(dblLoss1, "#,##0.00")
        txtSumRolledBack.Text = Format(dblRolledback1, "#,##0.00")
        If IsDBNull(txtSumInpayments.Text) Then txtSumInpayments.Text = "0,00"
        If IsDBNull(txtSumLoss.Text) Or txtSumLoss.Text.Length = 0 Then txtSumLoss.Text = "0,00"
        If IsDBNull(txtSumRolledBack.Text) Or txtSumRolledBack.Text.Length = 0 Then txtSumRolledBack.Text = "0,00"
    End Sub

    ''' <summary>
    ''' The per-company counters are cleared only after the company footer has printed, so the next
    ''' company starts at zero. The Total status counters are not cleared here; the report footer
    ''' messages use them.
    ''' </summary>
    Private Sub GroupFooter1_AfterPrint(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles GroupFooter1.AfterPrint
        ' Runs after the company footer has printed, so the values it clears were already used by
        ' GroupFooter1_BeforePrint.
        intNoOf1 = 0
        intNoOf2 = 0
        intNoOf3 = 0
        intNoOfStatus3 = 0
        intNoOfStatus4 = 0

        dblRolledback1 = 0
        dblRolledback2 = 0
        dblRolledback3 = 0
        dblLoss1 = 0
        dblLoss2 = 0
        dblLoss3 = 0
        dblInvoice1 = 0
        dblInvoice2 = 0
        dblInvoice3 = 0
        dblDeposit1 = 0
        dblDeposit2 = 0
        dblDeposit3 = 0
        dblAmount1 = 0
        dblAmount2 = 0
        dblAmount3 = 0
    End Sub
    Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles GroupFooter1.Format

    End Sub
    ''' <summary>
    ''' Runs once per payGroup footer, after GroupFooter2_Format. txtPayGroup is bound to payGroup,
    ''' which stays the same within a GroupHeader2 group.
    ''' </summary>
    Private Sub GroupFooter2_BeforePrint(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles GroupFooter2.BeforePrint
        ' payGroup 2 (invoice matched) fills the first totals row and payGroup 1 (invoice not
        ' found) fills the second. The footer rows are labelled registered first, then not
        ' registered, so swapping these cases would swap the printed totals.
        Select Case txtPayGroup.Text
            ' The Case labels are strings because txtPayGroup.Text is compared as text.
            Case CStr(2)
                ' txtNoOf is read instead of Field9 because GroupFooter2_Format appends a unit
                ' word to Field9, which CInt cannot parse. Format runs before BeforePrint, so
                ' every summary text here is already a formatted string that CDbl parses back.
                intNoOf1 = CInt(txtNoOf.Text)
                dblRolledback1 = CDbl(Me.Field30.Text)
                dblLoss1 = CDbl(Me.Field28.Text)
                dblInvoice1 = CDbl(Me.Field20.Text)
                dblDeposit1 = CDbl(Me.Field19.Text)
                dblAmount1 = CDbl(Me.Field8.Text)
            Case CStr(1)
                intNoOf2 = CInt(txtNoOf.Text)
                dblRolledback2 = CDbl(Me.Field30.Text)
                dblLoss2 = CDbl(Me.Field28.Text)
                dblInvoice2 = CDbl(Me.Field20.Text)
                dblDeposit2 = CDbl(Me.Field19.Text)
                dblAmount2 = CDbl(Me.Field8.Text)
            ' A payGroup with no footer for this company leaves its row at the zero set by the
            ' last GroupFooter1_AfterPrint.
            Case CStr(3)
                intNoOf3 = CInt(txtNoOf.Text)
                dblRolledback3 = CDbl(Me.Field30.Text)
                dblLoss3 = CDbl(Me.Field28.Text)
                dblInvoice3 = CDbl(Me.Field20.Text)
                dblDeposit3 = CDbl(Me.Field19.Text)
                dblAmount3 = CDbl(Me.Field8.Text)
        End Select

    End Sub
    ''' <summary>
    ''' Empty subtotals, from groups whose rows are all null in a column, are set to "0,00" so
    ''' GroupFooter2_BeforePrint has text that CDbl can parse.
    ''' </summary>
    Private Sub GroupFooter2_Format(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles GroupFooter2.Format
        On Error Resume Next
        If String.IsNullOrEmpty(Me.Field28.Text) Then Me.Field28.Text = "0,00"
        If String.IsNullOrEmpty(Me.Field30.Text) Then Me.Field30.Text = "0,00"
        If String.IsNullOrEmpty(Me.Field8.Text) Then Me.Field8.Text = "0,00"
        If String.IsNullOrEmpty(Me.Field19.Text) Then Me.Field19.Text = "0,00"
        If String.IsNullOrEmpty(Me.Field20.Text) Then Me.Field20.Text = "0,00"
        If IsDBNull(Me.Field9.Text) Then Me.Field9.Text = "0"
        ' Only this visible count gets the unit text. The hidden txtNoOf summarises the same
        ' column and keeps the bare number for GroupFooter2_BeforePrint.
        Me.Field9.Text = Me.Field9.Text & " " & LoadResString(10033)

    End Sub

    Private Sub PageHeader_Format(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles PageHeader.Format
        ' Runs for every page header, so each page shows its own number.
        Me.lblPageDate.Text = CStr(Me.PageNumber)
    End Sub

    ''' <summary>
    ''' ReportFooter1 has zero height and prints nothing, but its AfterPrint event still fires once
    ''' at the end of the report.
    ''' </summary>
    Private Sub ReportFooter1_AfterPrint(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles ReportFooter1.AfterPrint
        ' These are report-wide totals, shown once after the last page has printed.
        If intNoOfStatus3Total > 0 Then
            ' MessageBox.Show is modal, so each warning blocks until the user closes it.
            MessageBox.Show(String.Format(LoadResString(10055), intNoOfStatus3Total.ToString()))
        End If
        If intNoOfStatus4Total > 0 Then
            MessageBox.Show(String.Format(LoadResString("AutoReaderWarningStatus4"), intNoOfStatus4Total.ToString()))
        End If
    End Sub

    ''' <summary>
    ''' Visible is only ever set to True here, and the designer starts it False. The legend appears
    ''' on the first page footer printed after a rejected row has been fetched, and on every page
    ''' after that.
    ''' </summary>
    Private Sub PageFooter1_BeforePrint(ByVal sender As Object, ByVal eArgs As System.EventArgs) Handles PageFooter1.BeforePrint
        If _hasRejectedPayment Then
            lblPageFooter.Visible = True
        End If
    End Sub

End Class
