Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class rptOverfor
    Inherits ActiveReport

	Public Sub New(ByVal isBellaren As Boolean)
		MyBase.New()

		'This call is required by the Active Report designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call

		Me.PageSettings.Margins.Left = 0.4F
		Me.PageSettings.Margins.Top = 1.0F
		Me.PageSettings.Margins.Right = 0.4F
		Me.PageSettings.Margins.Bottom = 0.345F

		_isBellaren = isBellaren

		If Not _isBellaren Then
			Me.lblID.Visible = False
			Me.lblIDValue.Visible = False
			Me.lblDocumentId.Visible = False
			Me.lblDocumentIdValue.Visible = False
			Me.lblDocumentNr.Visible = False

			lblBalanceAccountId.Left = 1.875F
			lblBalanceAmount.Left = 3.75F
		End If

		Translate()
	End Sub

	Dim _isBellaren As Boolean

	'UserControl overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter

	'NOTE: The following procedure is required by the Active Report designer
	'It can be modified using the Active Report designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptOverfor))
		Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
		Me.lblHeader = New DataDynamics.ActiveReports.Label()
		Me.lblCreated = New DataDynamics.ActiveReports.Label()
		Me.lblCompany = New DataDynamics.ActiveReports.Label()
		Me.lblFinanceYear = New DataDynamics.ActiveReports.Label()
		Me.lblFinanceYearStartStop = New DataDynamics.ActiveReports.Label()
		Me.lblCompanyName = New DataDynamics.ActiveReports.Label()
		Me.lblCreatedDate = New DataDynamics.ActiveReports.Label()
		Me.lblRequestId = New DataDynamics.ActiveReports.Label()
		Me.lblRequestIdValue = New DataDynamics.ActiveReports.Label()
		Me.lblStatus = New DataDynamics.ActiveReports.Label()
		Me.lblDocumentIdValue = New DataDynamics.ActiveReports.Label()
		Me.lblDocumentId = New DataDynamics.ActiveReports.Label()
		Me.lblID = New DataDynamics.ActiveReports.Label()
		Me.lblIDValue = New DataDynamics.ActiveReports.Label()
		Me.txtStatusValue = New DataDynamics.ActiveReports.TextBox()
		Me.Detail = New DataDynamics.ActiveReports.Detail()
		Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
		Me.GroupHeaderAccount = New DataDynamics.ActiveReports.GroupHeader()
		Me.lblAccount = New DataDynamics.ActiveReports.Label()
		Me.lblAccountId = New DataDynamics.ActiveReports.Label()
		Me.GroupFooterAccount = New DataDynamics.ActiveReports.GroupFooter()
		Me.GroupHeaderFinancialYears = New DataDynamics.ActiveReports.GroupHeader()
		Me.lblTransactionDate = New DataDynamics.ActiveReports.Label()
		Me.lblBalanceAccountId = New DataDynamics.ActiveReports.Label()
		Me.lblBalanceAmount = New DataDynamics.ActiveReports.Label()
		Me.lblComment = New DataDynamics.ActiveReports.Label()
		Me.GroupFooterFinancialYears = New DataDynamics.ActiveReports.GroupFooter()
		Me.lblDocumentNr = New DataDynamics.ActiveReports.Label()
		CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblCreated, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblCompany, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFinanceYear, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFinanceYearStartStop, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblCompanyName, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblCreatedDate, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblRequestId, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblRequestIdValue, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblDocumentIdValue, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblDocumentId, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblID, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblIDValue, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtStatusValue, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAccount, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblAccountId, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblTransactionDate, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblBalanceAccountId, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblBalanceAmount, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblComment, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblDocumentNr, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'PageHeader
		'
		Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.lblCreated, Me.lblCompany, Me.lblFinanceYear, Me.lblFinanceYearStartStop, Me.lblCompanyName, Me.lblCreatedDate, Me.lblRequestId, Me.lblRequestIdValue, Me.lblStatus, Me.lblDocumentIdValue, Me.lblDocumentId, Me.lblID, Me.lblIDValue, Me.txtStatusValue})
		Me.PageHeader.Height = 1.9!
		Me.PageHeader.Name = "PageHeader"
		'
		'lblHeader
		'
		Me.lblHeader.Height = 0.3125!
		Me.lblHeader.HyperLink = Nothing
		Me.lblHeader.Left = 0!
		Me.lblHeader.Name = "lblHeader"
		Me.lblHeader.Style = "font-size: 15.75pt; ddo-char-set: 0"
		Me.lblHeader.Text = "Överföringsrapport"
		Me.lblHeader.Top = 0!
		Me.lblHeader.Width = 2.4375!
		'
		'lblCreated
		'
		Me.lblCreated.Height = 0.188!
		Me.lblCreated.HyperLink = Nothing
		Me.lblCreated.Left = 0!
		Me.lblCreated.Name = "lblCreated"
		Me.lblCreated.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblCreated.Text = "Skapad:"
		Me.lblCreated.Top = 0.42!
		Me.lblCreated.Width = 1.081!
		'
		'lblCompany
		'
		Me.lblCompany.Height = 0.2!
		Me.lblCompany.HyperLink = Nothing
		Me.lblCompany.Left = 0!
		Me.lblCompany.Name = "lblCompany"
		Me.lblCompany.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblCompany.Text = "Företag:"
		Me.lblCompany.Top = 0.6!
		Me.lblCompany.Width = 1.081!
		'
		'lblFinanceYear
		'
		Me.lblFinanceYear.Height = 0.2!
		Me.lblFinanceYear.HyperLink = Nothing
		Me.lblFinanceYear.Left = 0!
		Me.lblFinanceYear.Name = "lblFinanceYear"
		Me.lblFinanceYear.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblFinanceYear.Text = "Finansår:"
		Me.lblFinanceYear.Top = 0.8!
		Me.lblFinanceYear.Width = 1.081!
		'
		'lblFinanceYearStartStop
		'
		Me.lblFinanceYearStartStop.Height = 0.2!
		Me.lblFinanceYearStartStop.HyperLink = Nothing
		Me.lblFinanceYearStartStop.Left = 1.081!
		Me.lblFinanceYearStartStop.Name = "lblFinanceYearStartStop"
		Me.lblFinanceYearStartStop.Style = ""
		Me.lblFinanceYearStartStop.Text = ""
		Me.lblFinanceYearStartStop.Top = 0.8!
		Me.lblFinanceYearStartStop.Width = 3.719!
		'
		'lblCompanyName
		'
		Me.lblCompanyName.Height = 0.2!
		Me.lblCompanyName.HyperLink = Nothing
		Me.lblCompanyName.Left = 1.081!
		Me.lblCompanyName.Name = "lblCompanyName"
		Me.lblCompanyName.Style = ""
		Me.lblCompanyName.Text = ""
		Me.lblCompanyName.Top = 0.6!
		Me.lblCompanyName.Width = 3.719!
		'
		'lblCreatedDate
		'
		Me.lblCreatedDate.Height = 0.188!
		Me.lblCreatedDate.HyperLink = Nothing
		Me.lblCreatedDate.Left = 1.081!
		Me.lblCreatedDate.Name = "lblCreatedDate"
		Me.lblCreatedDate.Style = ""
		Me.lblCreatedDate.Text = ""
		Me.lblCreatedDate.Top = 0.42!
		Me.lblCreatedDate.Width = 3.719!
		'
		'lblRequestId
		'
		Me.lblRequestId.Height = 0.2!
		Me.lblRequestId.HyperLink = Nothing
		Me.lblRequestId.Left = 0!
		Me.lblRequestId.Name = "lblRequestId"
		Me.lblRequestId.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblRequestId.Text = "Request Id:"
		Me.lblRequestId.Top = 1.2!
		Me.lblRequestId.Width = 1.081!
		'
		'lblRequestIdValue
		'
		Me.lblRequestIdValue.Height = 0.2!
		Me.lblRequestIdValue.HyperLink = Nothing
		Me.lblRequestIdValue.Left = 1.081!
		Me.lblRequestIdValue.Name = "lblRequestIdValue"
		Me.lblRequestIdValue.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
		Me.lblRequestIdValue.Text = ""
		Me.lblRequestIdValue.Top = 1.2!
		Me.lblRequestIdValue.Width = 3.719!
		'
		'lblStatus
		'
		Me.lblStatus.Height = 0.2!
		Me.lblStatus.HyperLink = Nothing
		Me.lblStatus.Left = 0!
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblStatus.Text = "Status:"
		Me.lblStatus.Top = 1.4!
		Me.lblStatus.Width = 1.081!
		'
		'lblDocumentIdValue
		'
		Me.lblDocumentIdValue.Height = 0.2!
		Me.lblDocumentIdValue.HyperLink = Nothing
		Me.lblDocumentIdValue.Left = 1.081!
		Me.lblDocumentIdValue.Name = "lblDocumentIdValue"
		Me.lblDocumentIdValue.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
		Me.lblDocumentIdValue.Text = ""
		Me.lblDocumentIdValue.Top = 1.6!
		Me.lblDocumentIdValue.Width = 3.719!
		'
		'lblDocumentId
		'
		Me.lblDocumentId.Height = 0.2!
		Me.lblDocumentId.HyperLink = Nothing
		Me.lblDocumentId.Left = 0!
		Me.lblDocumentId.Name = "lblDocumentId"
		Me.lblDocumentId.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblDocumentId.Text = "Document nr.:"
		Me.lblDocumentId.Top = 1.6!
		Me.lblDocumentId.Width = 1.081!
		'
		'lblID
		'
		Me.lblID.Height = 0.2!
		Me.lblID.HyperLink = Nothing
		Me.lblID.Left = 0!
		Me.lblID.Name = "lblID"
		Me.lblID.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblID.Text = "Id:"
		Me.lblID.Top = 1.0!
		Me.lblID.Width = 1.081!
		'
		'lblIDValue
		'
		Me.lblIDValue.Height = 0.2!
		Me.lblIDValue.HyperLink = Nothing
		Me.lblIDValue.Left = 1.08!
		Me.lblIDValue.Name = "lblIDValue"
		Me.lblIDValue.Style = "font-size: 10pt; font-weight: normal; ddo-char-set: 1"
		Me.lblIDValue.Text = ""
		Me.lblIDValue.Top = 1.0!
		Me.lblIDValue.Width = 3.719!
		'
		'txtStatusValue
		'
		Me.txtStatusValue.Height = 0.1979167!
		Me.txtStatusValue.Left = 1.08!
		Me.txtStatusValue.Name = "txtStatusValue"
		Me.txtStatusValue.Text = Nothing
		Me.txtStatusValue.Top = 1.4!
		Me.txtStatusValue.Width = 5.0!
		'
		'Detail
		'
		Me.Detail.ColumnSpacing = 0!
		Me.Detail.Height = 0.2!
		Me.Detail.Name = "Detail"
		'
		'PageFooter
		'
		Me.PageFooter.Height = 0.25!
		Me.PageFooter.Name = "PageFooter"
		'
		'GroupHeaderAccount
		'
		Me.GroupHeaderAccount.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblAccount, Me.lblAccountId})
		Me.GroupHeaderAccount.Height = 1.0!
		Me.GroupHeaderAccount.Name = "GroupHeaderAccount"
		'
		'lblAccount
		'
		Me.lblAccount.Height = 0.1875!
		Me.lblAccount.HyperLink = Nothing
		Me.lblAccount.Left = 0!
		Me.lblAccount.Name = "lblAccount"
		Me.lblAccount.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblAccount.Text = "Konto"
		Me.lblAccount.Top = 0!
		Me.lblAccount.Width = 1.875!
		'
		'lblAccountId
		'
		Me.lblAccountId.Height = 0.188!
		Me.lblAccountId.HyperLink = Nothing
		Me.lblAccountId.Left = 4.065!
		Me.lblAccountId.Name = "lblAccountId"
		Me.lblAccountId.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblAccountId.Text = "Kontonummer"
		Me.lblAccountId.Top = 0!
		Me.lblAccountId.Width = 1.5!
		'
		'GroupFooterAccount
		'
		Me.GroupFooterAccount.Height = 0.25!
		Me.GroupFooterAccount.Name = "GroupFooterAccount"
		'
		'GroupHeaderFinancialYears
		'
		Me.GroupHeaderFinancialYears.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblTransactionDate, Me.lblBalanceAccountId, Me.lblBalanceAmount, Me.lblComment, Me.lblDocumentNr})
		Me.GroupHeaderFinancialYears.Height = 1.0!
		Me.GroupHeaderFinancialYears.Name = "GroupHeaderFinancialYears"
		'
		'lblTransactionDate
		'
		Me.lblTransactionDate.Height = 0.1875!
		Me.lblTransactionDate.HyperLink = Nothing
		Me.lblTransactionDate.Left = 0!
		Me.lblTransactionDate.Name = "lblTransactionDate"
		Me.lblTransactionDate.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblTransactionDate.Text = "Datum"
		Me.lblTransactionDate.Top = 0!
		Me.lblTransactionDate.Width = 1.08!
		'
		'lblBalanceAccountId
		'
		Me.lblBalanceAccountId.Height = 0.1875!
		Me.lblBalanceAccountId.HyperLink = Nothing
		Me.lblBalanceAccountId.Left = 1.355!
		Me.lblBalanceAccountId.Name = "lblBalanceAccountId"
		Me.lblBalanceAccountId.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblBalanceAccountId.Text = "Konto"
		Me.lblBalanceAccountId.Top = 0!
		Me.lblBalanceAccountId.Width = 1.08!
		'
		'lblBalanceAmount
		'
		Me.lblBalanceAmount.Height = 0.1875!
		Me.lblBalanceAmount.HyperLink = Nothing
		Me.lblBalanceAmount.Left = 2.71!
		Me.lblBalanceAmount.Name = "lblBalanceAmount"
		Me.lblBalanceAmount.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblBalanceAmount.Text = "Belopp"
		Me.lblBalanceAmount.Top = 0!
		Me.lblBalanceAmount.Width = 1.08!
		'
		'lblComment
		'
		Me.lblComment.Height = 0.1875!
		Me.lblComment.HyperLink = Nothing
		Me.lblComment.Left = 5.625!
		Me.lblComment.Name = "lblComment"
		Me.lblComment.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblComment.Text = "Kommentar"
		Me.lblComment.Top = 0!
		Me.lblComment.Width = 1.75!
		'
		'GroupFooterFinancialYears
		'
		Me.GroupFooterFinancialYears.Height = 0!
		Me.GroupFooterFinancialYears.Name = "GroupFooterFinancialYears"
		'
		'lblDocumentNr
		'
		Me.lblDocumentNr.Height = 0.188!
		Me.lblDocumentNr.HyperLink = Nothing
		Me.lblDocumentNr.Left = 4.065!
		Me.lblDocumentNr.Name = "lblDocumentNr"
		Me.lblDocumentNr.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0"
		Me.lblDocumentNr.Text = "Document nr."
		Me.lblDocumentNr.Top = 0!
		Me.lblDocumentNr.Width = 1.08!
		'
		'rptOverfor
		'
		Me.MasterReport = False
		Me.PageSettings.PaperHeight = 11.69!
		Me.PageSettings.PaperWidth = 8.27!
		Me.PrintWidth = 7.4!
		Me.Sections.Add(Me.PageHeader)
		Me.Sections.Add(Me.GroupHeaderAccount)
		Me.Sections.Add(Me.GroupHeaderFinancialYears)
		Me.Sections.Add(Me.Detail)
		Me.Sections.Add(Me.GroupFooterFinancialYears)
		Me.Sections.Add(Me.GroupFooterAccount)
		Me.Sections.Add(Me.PageFooter)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
						"nt-size: 10pt; color: Black", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
		CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblCreated, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblCompany, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFinanceYear, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFinanceYearStartStop, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblCompanyName, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblCreatedDate, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblRequestId, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblRequestIdValue, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblDocumentIdValue, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblDocumentId, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblID, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblIDValue, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtStatusValue, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAccount, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblAccountId, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblTransactionDate, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblBalanceAccountId, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblBalanceAmount, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblComment, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblDocumentNr, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
	Friend WithEvents lblHeader As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCreated As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCompany As DataDynamics.ActiveReports.Label
    Friend WithEvents GroupHeaderAccount As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents GroupFooterAccount As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents GroupHeaderFinancialYears As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents GroupFooterFinancialYears As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents lblAccount As DataDynamics.ActiveReports.Label
    Friend WithEvents lblAccountId As DataDynamics.ActiveReports.Label
    Friend WithEvents lblFinanceYear As DataDynamics.ActiveReports.Label
    Friend WithEvents lblFinanceYearStartStop As DataDynamics.ActiveReports.Label
    Friend WithEvents lblTransactionDate As DataDynamics.ActiveReports.Label
    Friend WithEvents lblBalanceAccountId As DataDynamics.ActiveReports.Label
    Friend WithEvents lblBalanceAmount As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCompanyName As DataDynamics.ActiveReports.Label
    Friend WithEvents lblCreatedDate As DataDynamics.ActiveReports.Label
    Friend WithEvents lblRequestId As DataDynamics.ActiveReports.Label
    Friend WithEvents lblRequestIdValue As DataDynamics.ActiveReports.Label
    Friend WithEvents lblStatus As DataDynamics.ActiveReports.Label
    Friend WithEvents lblComment As DataDynamics.ActiveReports.Label
    Private WithEvents lblDocumentId As DataDynamics.ActiveReports.Label
    Public WithEvents lblDocumentIdValue As DataDynamics.ActiveReports.Label
    Private WithEvents lblID As DataDynamics.ActiveReports.Label
    Public WithEvents lblIDValue As DataDynamics.ActiveReports.Label
    Public WithEvents txtStatusValue As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblDocumentNr As DataDynamics.ActiveReports.Label

	Private Sub Translate()
		lblHeader.Text = ProjectResources.rptOverfor_lblHeader
		lblCreated.Text = ProjectResources.rptOverfor_lblCreated & ":"
		lblCompany.Text = ProjectResources.rptOverfor_lblCompany & ":"
		lblFinanceYear.Text = ProjectResources.rptOverfor_lblFinanceYear & ":"
		lblID.Text = ProjectResources.rptOverfor_BellarenId & ":"
		lblRequestId.Text = ProjectResources.rptOverfor_lblRequestId & ":"
		lblStatus.Text = ProjectResources.rptOverfor_lblStatus & ":"
		lblDocumentId.Text = ProjectResources.rptOverfor_lblDocumentId & ":"
		lblAccount.Text = ProjectResources.rptOverfor_lblAccount
		lblAccountId.Text = ProjectResources.rptOverfor_lblAccountId
		lblTransactionDate.Text = ProjectResources.rptOverfor_lblTransactionDate
		lblBalanceAccountId.Text = ProjectResources.rptOverfor_lblBalanceAccountId
		lblBalanceAmount.Text = ProjectResources.rptOverfor_lblBalanceAmount
		lblDocumentNr.Text = ProjectResources.rptOverfor_lblDocumentId
		lblComment.Text = ProjectResources.rptOverfor_lblComment
	End Sub
End Class
