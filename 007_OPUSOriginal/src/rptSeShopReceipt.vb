'<summary>
'Summary description for rptSeShopReceipt.
'</summary>
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class rptSeShopReceipt
    Inherits DataDynamics.ActiveReports.ActiveReport
	''' <summary>
	''' Builds the layout through InitializeComponent, so the public label and text box fields exist
	''' once New returns and callers can set their Text before the report runs.
	''' </summary>
	Public Sub New()
		MyBase.New()
		'This call is required by the Active Report Designer
		InitializeComponent()
	End Sub

	'NOTE: The following procedure is required by the Active Report Designer
	'It can be modified using the Active Report Designer.
	'Do not modify it using the code editor.
	Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
	''' <summary>
	''' Detail1 can shrink, so its 3.65-inch designed height is an upper bound rather than a fixed
	''' size.
	''' </summary>
	Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
	''' <summary>
	''' PageFooter1 has no controls and only reserves 0.25 inch at the page bottom, where the bottom
	''' margin is zero.
	''' </summary>
	Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptSeShopReceipt))
		Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
		Me.arlblCustomerNAme = New DataDynamics.ActiveReports.Label
		Me.arlblCustomerAddress1 = New DataDynamics.ActiveReports.Label
		Me.arlblCustomerAddress2 = New DataDynamics.ActiveReports.Label
		Me.arlblCustomerPostalCode = New DataDynamics.ActiveReports.Label
		Me.arlblCustomerCity = New DataDynamics.ActiveReports.Label
		Me.Detail1 = New DataDynamics.ActiveReports.Detail
		Me.artxtTerminalText = New DataDynamics.ActiveReports.TextBox
		Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
		CType(Me.arlblCustomerNAme, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arlblCustomerAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arlblCustomerAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arlblCustomerPostalCode, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.arlblCustomerCity, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.artxtTerminalText, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'PageHeader1
		'
		Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.arlblCustomerNAme, Me.arlblCustomerAddress1, Me.arlblCustomerAddress2, Me.arlblCustomerPostalCode, Me.arlblCustomerCity})
		Me.PageHeader1.Height = 0.7916667!
		Me.PageHeader1.Name = "PageHeader1"
		'
		'arlblCustomerNAme
		'
		Me.arlblCustomerNAme.Height = 0.15625!
		Me.arlblCustomerNAme.HyperLink = Nothing
		Me.arlblCustomerNAme.Left = 0.04166667!
		Me.arlblCustomerNAme.Name = "arlblCustomerNAme"
		Me.arlblCustomerNAme.Style = "font-size: 8pt; "
		Me.arlblCustomerNAme.Text = ""
		Me.arlblCustomerNAme.Top = 0.0625!
		Me.arlblCustomerNAme.Width = 2.635417!
		'
		'arlblCustomerAddress1
		'
		Me.arlblCustomerAddress1.Height = 0.1574803!
		Me.arlblCustomerAddress1.HyperLink = Nothing
		Me.arlblCustomerAddress1.Left = 0.042!
		Me.arlblCustomerAddress1.Name = "arlblCustomerAddress1"
		Me.arlblCustomerAddress1.Style = "font-size: 8pt"
		Me.arlblCustomerAddress1.Text = ""
		Me.arlblCustomerAddress1.Top = 0.22!
		Me.arlblCustomerAddress1.Width = 2.635417!
		'
		'arlblCustomerAddress2
		'
		Me.arlblCustomerAddress2.Height = 0.157!
		Me.arlblCustomerAddress2.HyperLink = Nothing
		Me.arlblCustomerAddress2.Left = 0.042!
		Me.arlblCustomerAddress2.Name = "arlblCustomerAddress2"
		Me.arlblCustomerAddress2.Style = "font-size: 8pt; "
		Me.arlblCustomerAddress2.Text = ""
		Me.arlblCustomerAddress2.Top = 0.376!
		Me.arlblCustomerAddress2.Width = 2.635!
		'
		'arlblCustomerPostalCode
		'
		Me.arlblCustomerPostalCode.Height = 0.1574803!
		Me.arlblCustomerPostalCode.HyperLink = Nothing
		Me.arlblCustomerPostalCode.Left = 0.042!
		Me.arlblCustomerPostalCode.Name = "arlblCustomerPostalCode"
		Me.arlblCustomerPostalCode.Style = "font-size: 8pt; "
		Me.arlblCustomerPostalCode.Text = ""
		Me.arlblCustomerPostalCode.Top = 0.532!
		Me.arlblCustomerPostalCode.Width = 0.6875!
		'
		'arlblCustomerCity
		'
		Me.arlblCustomerCity.Height = 0.157!
		Me.arlblCustomerCity.HyperLink = Nothing
		Me.arlblCustomerCity.Left = 0.906!
		Me.arlblCustomerCity.Name = "arlblCustomerCity"
		Me.arlblCustomerCity.Style = "font-size: 8pt; "
		Me.arlblCustomerCity.Text = ""
		Me.arlblCustomerCity.Top = 0.532!
		Me.arlblCustomerCity.Width = 1.77075!
		'
		'Detail1
		'
		Me.Detail1.CanShrink = True
		Me.Detail1.ColumnSpacing = 0!
		Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.artxtTerminalText})
		Me.Detail1.Height = 3.645833!
		Me.Detail1.Name = "Detail1"
		'
		'artxtTerminalText
		'
		Me.artxtTerminalText.CanShrink = True
		Me.artxtTerminalText.Height = 3.510417!
		Me.artxtTerminalText.Left = 0.05208333!
		Me.artxtTerminalText.Name = "artxtTerminalText"
		Me.artxtTerminalText.Style = "font-size: 7.5pt; "
		Me.artxtTerminalText.Text = Nothing
		Me.artxtTerminalText.Top = 0.03125!
		Me.artxtTerminalText.Width = 2.624917!
		'
		'PageFooter1
		'
		Me.PageFooter1.Height = 0.25!
		Me.PageFooter1.Name = "PageFooter1"
		'
		'rptSeShopReceipt
		'
		Me.MasterReport = False
		Me.PageSettings.Margins.Bottom = 0.0!
		Me.PageSettings.Margins.Top = 0.1181102!
		Me.PageSettings.PaperHeight = 11.69!
		Me.PageSettings.PaperWidth = 8.27!
		Me.PrintWidth = 2.7!
		Me.Sections.Add(Me.PageHeader1)
		Me.Sections.Add(Me.Detail1)
		Me.Sections.Add(Me.PageFooter1)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
						"nt-size: 10pt; color: Black; ", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: itali" & _
						"c; ", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
		CType(Me.arlblCustomerNAme, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arlblCustomerAddress1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arlblCustomerAddress2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arlblCustomerPostalCode, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.arlblCustomerCity, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.artxtTerminalText, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
	''' <summary>
	''' The customer labels sit in the page header and start empty; postal code (0.042 to 0.73 inch)
	''' and city (from 0.906 inch) share the row at 0.532 inch.
	''' </summary>
	Public WithEvents arlblCustomerNAme As DataDynamics.ActiveReports.Label
	Public WithEvents arlblCustomerAddress1 As DataDynamics.ActiveReports.Label
	Public WithEvents arlblCustomerAddress2 As DataDynamics.ActiveReports.Label
	Public WithEvents arlblCustomerPostalCode As DataDynamics.ActiveReports.Label
	Public WithEvents arlblCustomerCity As DataDynamics.ActiveReports.Label
	''' <summary>
	''' Starts as Nothing; with the shrinking detail section, the body collapses to the height of
	''' the terminal text.
	''' </summary>
	Public WithEvents artxtTerminalText As DataDynamics.ActiveReports.TextBox

	''' <summary>
	''' Left and right margins are set each time the report starts, giving 0.14 + 2.7 + 0.14 = 2.98
	''' inches of used width on the A4 page.
	''' </summary>
	Private Sub rptSeShopReceipt_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) _
		Handles Me.ReportStart
		Me.PageSettings.Margins.Left = 0.14
		Me.PageSettings.Margins.Right = 0.14
	End Sub

End Class
