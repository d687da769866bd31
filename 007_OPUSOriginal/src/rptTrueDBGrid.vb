Imports DataDynamics.ActiveReports 
Imports C1.Win.C1TrueDBGrid
Imports OPUS

''' <summary>
''' Report that copies the visible columns and rows of a C1TrueDBGrid into an ActiveReports layout
''' at run time. Set the flags first, then assign Grid, then run the report.
''' </summary>
Public Class rptTrueDBGrid
	Inherits DataDynamics.ActiveReports.ActiveReport
	
#Region "Windows Form Designer generated code "
	''' <summary>
	''' The constructor builds only the fixed designer layout; the column cells, headings, footers
	''' and grid lines are added later, when the Grid property is assigned.
	''' </summary>
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub 
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptTrueDBGrid))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.lblHeader = New DataDynamics.ActiveReports.Label
        Me.P1 = New DataDynamics.ActiveReports.Label
        Me.P2 = New DataDynamics.ActiveReports.Label
        Me.P3 = New DataDynamics.ActiveReports.Label
        Me.P4 = New DataDynamics.ActiveReports.Label
        Me.Logo = New DataDynamics.ActiveReports.Picture
        Me.C1 = New DataDynamics.ActiveReports.Label
        Me.C2 = New DataDynamics.ActiveReports.Label
        Me.C3 = New DataDynamics.ActiveReports.Label
        Me.C4 = New DataDynamics.ActiveReports.Label
        Me.C5 = New DataDynamics.ActiveReports.Label
        Me.C6 = New DataDynamics.ActiveReports.Label
        Me.C7 = New DataDynamics.ActiveReports.Label
        Me.D1 = New DataDynamics.ActiveReports.Label
        Me.D2 = New DataDynamics.ActiveReports.Label
        Me.D3 = New DataDynamics.ActiveReports.Label
        Me.D4 = New DataDynamics.ActiveReports.Label
        Me.A1 = New DataDynamics.ActiveReports.Label
        Me.A2 = New DataDynamics.ActiveReports.Label
        Me.lblProvider = New DataDynamics.ActiveReports.Label
        Me.txtProviders = New DataDynamics.ActiveReports.TextBox
        Me.D5 = New DataDynamics.ActiveReports.Label
        Me.D6 = New DataDynamics.ActiveReports.Label
        Me.C8 = New DataDynamics.ActiveReports.Label
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.lblReportFooter = New DataDynamics.ActiveReports.Label
        Me.lineSign = New DataDynamics.ActiveReports.Line
        Me.lblSign = New DataDynamics.ActiveReports.Label
        Me.lineSign2 = New DataDynamics.ActiveReports.Line
        Me.lblSign2 = New DataDynamics.ActiveReports.Label
        Me.txtReportFooter1 = New DataDynamics.ActiveReports.TextBox
        Me.txtReportFooter2 = New DataDynamics.ActiveReports.TextBox
        Me.lblProvider2 = New DataDynamics.ActiveReports.Label
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.arHeaderLine = New DataDynamics.ActiveReports.Line
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.lblPageFooter = New DataDynamics.ActiveReports.Label
        Me.lblPageFooter2 = New DataDynamics.ActiveReports.Label
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.A1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.A2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProviders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSign2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportFooter1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReportFooter2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProvider2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPageFooter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPageFooter2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Height = 0.1763889!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.CanGrow = False
        Me.ReportHeader.CanShrink = True
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.P1, Me.P2, Me.P3, Me.P4, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.C7, Me.D1, Me.D2, Me.D3, Me.D4, Me.A1, Me.A2, Me.lblProvider, Me.txtProviders, Me.D5, Me.D6, Me.C8})
        Me.ReportHeader.Height = 2.854167!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.3152778!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 3.700695!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-size: 14.5pt; font-weight: bold; text-align: right; ddo-char-set: 0"
        Me.lblHeader.Text = Nothing
        Me.lblHeader.Top = 0.0!
        Me.lblHeader.Width = 2.598611!
        '
        'P1
        '
        Me.P1.Height = 0.17!
        Me.P1.HyperLink = Nothing
        Me.P1.Left = 0.0!
        Me.P1.Name = "P1"
        Me.P1.Style = "ddo-char-set: 0"
        Me.P1.Text = Nothing
        Me.P1.Top = 1.521!
        Me.P1.Width = 3.110417!
        '
        'P2
        '
        Me.P2.Height = 0.17!
        Me.P2.HyperLink = Nothing
        Me.P2.Left = 0.0!
        Me.P2.Name = "P2"
        Me.P2.Style = "ddo-char-set: 0"
        Me.P2.Text = Nothing
        Me.P2.Top = 1.688!
        Me.P2.Width = 3.110417!
        '
        'P3
        '
        Me.P3.Height = 0.17!
        Me.P3.HyperLink = Nothing
        Me.P3.Left = 0.0!
        Me.P3.Name = "P3"
        Me.P3.Style = "ddo-char-set: 0"
        Me.P3.Text = Nothing
        Me.P3.Top = 1.854!
        Me.P3.Width = 3.110417!
        '
        'P4
        '
        Me.P4.Height = 0.17!
        Me.P4.HyperLink = Nothing
        Me.P4.Left = 0.0!
        Me.P4.Name = "P4"
        Me.P4.Style = "ddo-char-set: 0"
        Me.P4.Text = Nothing
        Me.P4.Top = 2.021!
        Me.P4.Width = 3.110417!
        '
        'Logo
        '
        Me.Logo.Height = 0.9451389!
        Me.Logo.HyperLink = Nothing
        Me.Logo.ImageData = Nothing
        Me.Logo.Left = 0.0!
        Me.Logo.LineColor = System.Drawing.Color.Black
        Me.Logo.LineWeight = 1.0!
        Me.Logo.Name = "Logo"
        Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
        Me.Logo.Top = 0.0!
        Me.Logo.Width = 0.7479166!
        '
        'C1
        '
        Me.C1.Height = 0.167!
        Me.C1.HyperLink = Nothing
        Me.C1.Left = 0.798!
        Me.C1.Name = "C1"
        Me.C1.Style = "ddo-char-set: 0"
        Me.C1.Text = Nothing
        Me.C1.Top = 0.01!
        Me.C1.Width = 2.5875!
        '
        'C2
        '
        Me.C2.Height = 0.167!
        Me.C2.HyperLink = Nothing
        Me.C2.Left = 0.798!
        Me.C2.Name = "C2"
        Me.C2.Style = "ddo-char-set: 0"
        Me.C2.Text = Nothing
        Me.C2.Top = 0.177!
        Me.C2.Width = 2.559028!
        '
        'C3
        '
        Me.C3.Height = 0.167!
        Me.C3.HyperLink = Nothing
        Me.C3.Left = 0.798!
        Me.C3.Name = "C3"
        Me.C3.Style = "ddo-char-set: 0"
        Me.C3.Text = Nothing
        Me.C3.Top = 0.344!
        Me.C3.Width = 2.559028!
        '
        'C4
        '
        Me.C4.Height = 0.167!
        Me.C4.HyperLink = Nothing
        Me.C4.Left = 0.798!
        Me.C4.Name = "C4"
        Me.C4.Style = "ddo-char-set: 0"
        Me.C4.Text = Nothing
        Me.C4.Top = 0.511!
        Me.C4.Width = 2.559028!
        '
        'C5
        '
        Me.C5.Height = 0.167!
        Me.C5.HyperLink = Nothing
        Me.C5.Left = 0.798!
        Me.C5.Name = "C5"
        Me.C5.Style = "ddo-char-set: 0"
        Me.C5.Text = Nothing
        Me.C5.Top = 0.68!
        Me.C5.Width = 2.559028!
        '
        'C6
        '
        Me.C6.Height = 0.167!
        Me.C6.HyperLink = Nothing
        Me.C6.Left = 0.798!
        Me.C6.Name = "C6"
        Me.C6.Style = "ddo-char-set: 0"
        Me.C6.Text = Nothing
        Me.C6.Top = 0.845!
        Me.C6.Width = 2.559028!
        '
        'C7
        '
        Me.C7.Height = 0.167!
        Me.C7.HyperLink = Nothing
        Me.C7.Left = 0.798!
        Me.C7.Name = "C7"
        Me.C7.Style = "ddo-char-set: 0"
        Me.C7.Text = Nothing
        Me.C7.Top = 1.012!
        Me.C7.Width = 2.559028!
        '
        'D1
        '
        Me.D1.Height = 0.1972222!
        Me.D1.HyperLink = Nothing
        Me.D1.Left = 3.386111!
        Me.D1.Name = "D1"
        Me.D1.Style = "text-align: right; ddo-char-set: 0"
        Me.D1.Text = Nothing
        Me.D1.Top = 1.653472!
        Me.D1.Width = 2.913194!
        '
        'D2
        '
        Me.D2.Height = 0.1965278!
        Me.D2.HyperLink = Nothing
        Me.D2.Left = 3.386111!
        Me.D2.Name = "D2"
        Me.D2.Style = "text-align: right; ddo-char-set: 0"
        Me.D2.Text = Nothing
        Me.D2.Top = 1.850694!
        Me.D2.Width = 2.913194!
        '
        'D3
        '
        Me.D3.Height = 0.1965278!
        Me.D3.HyperLink = Nothing
        Me.D3.Left = 3.386111!
        Me.D3.Name = "D3"
        Me.D3.Style = "text-align: right; ddo-char-set: 0"
        Me.D3.Text = Nothing
        Me.D3.Top = 2.047222!
        Me.D3.Width = 2.913194!
        '
        'D4
        '
        Me.D4.Height = 0.1972222!
        Me.D4.HyperLink = Nothing
        Me.D4.Left = 3.386111!
        Me.D4.Name = "D4"
        Me.D4.Style = "text-align: right; ddo-char-set: 0"
        Me.D4.Text = Nothing
        Me.D4.Top = 2.24375!
        Me.D4.Width = 2.913194!
        '
        'A1
        '
        Me.A1.Height = 0.1965278!
        Me.A1.HyperLink = Nothing
        Me.A1.Left = 3.543056!
        Me.A1.Name = "A1"
        Me.A1.Style = "text-align: right; ddo-char-set: 0"
        Me.A1.Text = Nothing
        Me.A1.Top = 0.39375!
        Me.A1.Width = 2.75625!
        '
        'A2
        '
        Me.A2.Height = 0.1972222!
        Me.A2.HyperLink = Nothing
        Me.A2.Left = 3.543056!
        Me.A2.Name = "A2"
        Me.A2.Style = "text-align: right; ddo-char-set: 0"
        Me.A2.Text = Nothing
        Me.A2.Top = 0.5902778!
        Me.A2.Width = 2.75625!
        '
        'lblProvider
        '
        Me.lblProvider.Height = 0.167!
        Me.lblProvider.HyperLink = Nothing
        Me.lblProvider.Left = 0.798!
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Style = "font-size: 8pt"
        Me.lblProvider.Text = Nothing
        Me.lblProvider.Top = 1.176!
        Me.lblProvider.Width = 2.559028!
        '
        'txtProviders
        '
        Me.txtProviders.Height = 0.8263889!
        Me.txtProviders.Left = 3.543056!
        Me.txtProviders.Name = "txtProviders"
        Me.txtProviders.Style = "font-size: 8pt; text-align: right"
        Me.txtProviders.Text = Nothing
        Me.txtProviders.Top = 0.7875!
        Me.txtProviders.Width = 2.75625!
        '
        'D5
        '
        Me.D5.Height = 0.1965278!
        Me.D5.HyperLink = Nothing
        Me.D5.Left = 3.386111!
        Me.D5.Name = "D5"
        Me.D5.Style = "text-align: right; ddo-char-set: 0"
        Me.D5.Text = Nothing
        Me.D5.Top = 2.440972!
        Me.D5.Width = 2.913194!
        '
        'D6
        '
        Me.D6.Height = 0.1972222!
        Me.D6.HyperLink = Nothing
        Me.D6.Left = 3.386111!
        Me.D6.Name = "D6"
        Me.D6.Style = "text-align: right; ddo-char-set: 0"
        Me.D6.Text = Nothing
        Me.D6.Top = 2.6375!
        Me.D6.Width = 2.913194!
        '
        'C8
        '
        Me.C8.Height = 0.025!
        Me.C8.HyperLink = Nothing
        Me.C8.Left = 0.798!
        Me.C8.Name = "C8"
        Me.C8.Style = "ddo-char-set: 0"
        Me.C8.Text = Nothing
        Me.C8.Top = 1.179!
        Me.C8.Width = 2.559028!
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblReportFooter, Me.lineSign, Me.lblSign, Me.lineSign2, Me.lblSign2, Me.txtReportFooter1, Me.txtReportFooter2, Me.lblProvider2})
        Me.ReportFooter.Height = 1.7!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        '
        'lblReportFooter
        '
        Me.lblReportFooter.Height = 0.1965278!
        Me.lblReportFooter.HyperLink = Nothing
        Me.lblReportFooter.Left = 0.125!
        Me.lblReportFooter.Name = "lblReportFooter"
        Me.lblReportFooter.Style = "font-size: 8pt; text-align: center"
        Me.lblReportFooter.Text = Nothing
        Me.lblReportFooter.Top = 0.0!
        Me.lblReportFooter.Width = 6.200695!
        '
        'lineSign
        '
        Me.lineSign.Height = 0.0!
        Me.lineSign.Left = 0.1576389!
        Me.lineSign.LineStyle = DataDynamics.ActiveReports.LineStyle.Dot
        Me.lineSign.LineWeight = 1.0!
        Me.lineSign.Name = "lineSign"
        Me.lineSign.Top = 1.155556!
        Me.lineSign.Visible = False
        Me.lineSign.Width = 3.110416!
        Me.lineSign.X1 = 0.1576389!
        Me.lineSign.X2 = 3.268055!
        Me.lineSign.Y1 = 1.155556!
        Me.lineSign.Y2 = 1.155556!
        '
        'lblSign
        '
        Me.lblSign.Height = 0.1965278!
        Me.lblSign.HyperLink = Nothing
        Me.lblSign.Left = 0.1576389!
        Me.lblSign.Name = "lblSign"
        Me.lblSign.Style = "ddo-char-set: 0"
        Me.lblSign.Text = "Underskrift"
        Me.lblSign.Top = 0.628125!
        Me.lblSign.Visible = False
        Me.lblSign.Width = 1.220139!
        '
        'lineSign2
        '
        Me.lineSign2.Height = 0.0!
        Me.lineSign2.Left = 0.1576389!
        Me.lineSign2.LineStyle = DataDynamics.ActiveReports.LineStyle.Dot
        Me.lineSign2.LineWeight = 1.0!
        Me.lineSign2.Name = "lineSign2"
        Me.lineSign2.Top = 1.693056!
        Me.lineSign2.Visible = False
        Me.lineSign2.Width = 3.110416!
        Me.lineSign2.X1 = 0.1576389!
        Me.lineSign2.X2 = 3.268055!
        Me.lineSign2.Y1 = 1.693056!
        Me.lineSign2.Y2 = 1.693056!
        '
        'lblSign2
        '
        Me.lblSign2.Height = 0.1965278!
        Me.lblSign2.HyperLink = Nothing
        Me.lblSign2.Left = 0.1576389!
        Me.lblSign2.Name = "lblSign2"
        Me.lblSign2.Style = "ddo-char-set: 0"
        Me.lblSign2.Text = "Underskrift"
        Me.lblSign2.Top = 1.43125!
        Me.lblSign2.Visible = False
        Me.lblSign2.Width = 1.220139!
        '
        'txtReportFooter1
        '
        Me.txtReportFooter1.Height = 0.1875!
        Me.txtReportFooter1.Left = 0.125!
        Me.txtReportFooter1.Name = "txtReportFooter1"
        Me.txtReportFooter1.Style = "ddo-char-set: 0"
        Me.txtReportFooter1.Text = Nothing
        Me.txtReportFooter1.Top = 0.1875!
        Me.txtReportFooter1.Width = 6.1875!
        '
        'txtReportFooter2
        '
        Me.txtReportFooter2.CanShrink = True
        Me.txtReportFooter2.Height = 0.1875!
        Me.txtReportFooter2.Left = 0.125!
        Me.txtReportFooter2.Name = "txtReportFooter2"
        Me.txtReportFooter2.Style = "ddo-char-set: 0"
        Me.txtReportFooter2.Text = Nothing
        Me.txtReportFooter2.Top = 0.375!
        Me.txtReportFooter2.Width = 6.1875!
        '
        'lblProvider2
        '
        Me.lblProvider2.Height = 0.1965278!
        Me.lblProvider2.HyperLink = Nothing
        Me.lblProvider2.Left = 0.158!
        Me.lblProvider2.Name = "lblProvider2"
        Me.lblProvider2.Style = "font-size: 8pt"
        Me.lblProvider2.Text = Nothing
        Me.lblProvider2.Top = 1.176!
        Me.lblProvider2.Visible = False
        Me.lblProvider2.Width = 2.559028!
        '
        'PageHeader
        '
        Me.PageHeader.CanGrow = False
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.arHeaderLine})
        Me.PageHeader.Height = 0.4576389!
        Me.PageHeader.Name = "PageHeader"
        '
        'arHeaderLine
        '
        Me.arHeaderLine.Height = 0.0!
        Me.arHeaderLine.Left = 0.0!
        Me.arHeaderLine.LineWeight = 2.0!
        Me.arHeaderLine.Name = "arHeaderLine"
        Me.arHeaderLine.Top = 0.4375!
        Me.arHeaderLine.Visible = False
        Me.arHeaderLine.Width = 6.375!
        Me.arHeaderLine.X1 = 0.0!
        Me.arHeaderLine.X2 = 6.375!
        Me.arHeaderLine.Y1 = 0.4375!
        Me.arHeaderLine.Y2 = 0.4375!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblPageFooter, Me.lblPageFooter2})
        Me.PageFooter.Height = 0.4583333!
        Me.PageFooter.Name = "PageFooter"
        '
        'lblPageFooter
        '
        Me.lblPageFooter.Height = 0.1965278!
        Me.lblPageFooter.HyperLink = Nothing
        Me.lblPageFooter.Left = 0.1180556!
        Me.lblPageFooter.Name = "lblPageFooter"
        Me.lblPageFooter.Style = "font-size: 8pt; text-align: center"
        Me.lblPageFooter.Text = Nothing
        Me.lblPageFooter.Top = 0.03958333!
        Me.lblPageFooter.Width = 6.18125!
        '
        'lblPageFooter2
        '
        Me.lblPageFooter2.Height = 0.1972222!
        Me.lblPageFooter2.HyperLink = Nothing
        Me.lblPageFooter2.Left = 0.1180556!
        Me.lblPageFooter2.Name = "lblPageFooter2"
        Me.lblPageFooter2.Style = "font-size: 8pt; text-align: center"
        Me.lblPageFooter2.Text = Nothing
        Me.lblPageFooter2.Top = 0.2361111!
        Me.lblPageFooter2.Width = 6.220833!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.0!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'rptTrueDBGrid
        '
        Me.MasterReport = False
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Margins.Left = 0.0!
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.PaperHeight = 11.69291!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.267716!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norma" & _
                    "l; font-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.A1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.A2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProviders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSign2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportFooter1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReportFooter2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProvider2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageFooter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPageFooter2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region
	
	''' <summary>
	''' ReportStart reduces this band's designed 2.854 in height by the heights of empty label rows,
	''' removing them from the bottom up.
	''' </summary>
	Public WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
	''' <summary>
	''' The page header holds the column headings, split captions and grid lines built in Grid. Its
	''' height is used as the heading height, and with splits Grid resets it to caption height plus
	''' heading height.
	''' </summary>
	Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
	''' <summary>
	''' This is a zero-height band with KeepTogether set, and no controls are added to it in this
	''' class.
	''' </summary>
	Private WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader = Nothing
	''' <summary>
	''' The detail band holds one data TextBox per visible column plus the border lines. Grid sets
	''' its height from the grid's row height, and Detail_BeforePrint reads it.
	''' </summary>
	Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
	''' <summary>
	''' This band gets one footer label per column when the grid has ColumnFooters. Its height then
	''' becomes the page header height less 0.05 in.
	''' </summary>
	Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter = Nothing
	''' <summary>
	''' ReportStart collapses this band to zero when both footer labels are empty and page numbers
	''' are off.
	''' </summary>
	Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
	''' <summary>
	''' The report footer holds the signature lines and footer texts. KeepTogether is set in the
	''' designer, so the band is not split across pages.
	''' </summary>
	Public WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
	
	''' <summary>
	''' This is the right-aligned bold title. Grid widens it so its right edge meets PrintWidth.
	''' </summary>
	Public lblHeader As DataDynamics.ActiveReports.Label = Nothing
	''' <summary>
	''' P1 to P4 are 0.17 in labels stacked on the left of the report header. ReportStart treats
	''' each of them, together with a right-hand label, as one removable row.
	''' </summary>
	Public P1 As DataDynamics.ActiveReports.Label = Nothing
	Public P2 As DataDynamics.ActiveReports.Label = Nothing
	Public P3 As DataDynamics.ActiveReports.Label = Nothing
	Public P4 As DataDynamics.ActiveReports.Label = Nothing
	''' <summary>
	''' The picture sits in the top-left corner and is zoomed into a 0.75 by 0.95 in frame.
	''' </summary>
	Public Logo As DataDynamics.ActiveReports.Picture = Nothing
    ''' <summary>
    ''' C1 to C7 are stacked labels to the right of the logo. Grid does not move them, so their
    ''' position stays fixed whatever the table width.
    ''' </summary>
    Public C1 As DataDynamics.ActiveReports.Label = Nothing
    Public C2 As DataDynamics.ActiveReports.Label = Nothing
    Public C3 As DataDynamics.ActiveReports.Label = Nothing
    Public C4 As DataDynamics.ActiveReports.Label = Nothing
    Public C5 As DataDynamics.ActiveReports.Label = Nothing
    Public C6 As DataDynamics.ActiveReports.Label = Nothing
    Public C7 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' D1 to D6 are right-aligned labels whose Left is recomputed in Grid. ReportStart checks their
    ''' text to decide how much of the header to remove.
    ''' </summary>
    Public D1 As DataDynamics.ActiveReports.Label = Nothing
    Public D2 As DataDynamics.ActiveReports.Label = Nothing
    Public D3 As DataDynamics.ActiveReports.Label = Nothing
    Public D4 As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' Unlike D1 to D6, these labels keep their left edge, and Grid widens them to reach
    ''' PrintWidth.
    ''' </summary>
    Public A1 As DataDynamics.ActiveReports.Label = Nothing
    Public A2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblProvider As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' This right-aligned 8 pt box is widened in Grid so that it ends at PrintWidth.
    ''' </summary>
    Public txtProviders As DataDynamics.ActiveReports.TextBox = Nothing
    Public D5 As DataDynamics.ActiveReports.Label = Nothing
    Public D6 As DataDynamics.ActiveReports.Label = Nothing
    Public C8 As DataDynamics.ActiveReports.Label = Nothing
	''' <summary>
	''' PageFooter_Format overwrites this label's text when bShowPageNo is set, and Grid sets its
	''' width to PrintWidth.
	''' </summary>
	Public lblPageFooter As DataDynamics.ActiveReports.Label = Nothing
    Public lblPageFooter2 As DataDynamics.ActiveReports.Label = Nothing
    Public lblReportFooter As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' The signature lines and labels start hidden and are shown through the write-only properties
    ''' below.
    ''' </summary>
    Private lineSign As DataDynamics.ActiveReports.Line = Nothing
    Private lblSign As DataDynamics.ActiveReports.Label = Nothing
    Private lineSign2 As DataDynamics.ActiveReports.Line = Nothing
    Private lblSign2 As DataDynamics.ActiveReports.Label = Nothing
	Public txtReportFooter1 As DataDynamics.ActiveReports.TextBox = Nothing
	''' <summary>
	''' This is a single 2 pt rule under the page header. It is hidden by default, and ReportStart
	''' shows it only when grid lines are turned off.
	''' </summary>
	Private WithEvents arHeaderLine As DataDynamics.ActiveReports.Line
	Friend WithEvents lblProvider2 As DataDynamics.ActiveReports.Label
    Public txtReportFooter2 As DataDynamics.ActiveReports.TextBox = Nothing
	''' <summary>
	''' This grid supplies both the layout and the data. Grid stores it, FetchData reads its current
	''' row and moves it forward, ReportStart hides it and ReportEnd shows it.
	''' </summary>
	Public m_grid As C1TrueDBGrid
	Public bDone As Boolean
	''' <summary>
	''' This field holds the last category printed by FetchData and keeps it between rows.
	''' </summary>
	Public strCategoryText As String = ""
	''' <summary>
	''' When set, ReportStart keeps the page footer and PageFooter_Format writes the page number
	''' into its first label.
	''' </summary>
	Public bShowPageNo As Boolean
	''' <summary>
	''' When set, ReportStart computes equal side margins, but only for A4 paper.
	''' </summary>
	Public bAlignCenter As Boolean
	''' <summary>
	''' This is the requested orientation. ReportStart also sets it itself when PrintWidth exceeds
	''' 8.2 in.
	''' </summary>
	Public bOrientationLandscape As Boolean
	''' <summary>
	''' When set, no line is added through setLine. It must be set before Grid is assigned, because
	''' Grid creates the lines.
	''' </summary>
	Public bDontShowGrid As Boolean
	''' <summary>
	''' When set, FetchData switches the detail back colour between WhiteSmoke and Transparent on
	''' each fetch.
	''' </summary>
	Public bAlternate As Boolean
	''' <summary>
	''' When set, Grid adds a bold caption for each split and draws each heading's borders on the
	''' label itself.
	''' </summary>
	Public HasMultipleSplits As Boolean
	''' <summary>
	''' Counts the MoveNext calls made in FetchData. It is compared against the grid's RowCount to
	''' find the end of the data.
	''' </summary>
	Private bx As Long
	
	''' <summary>
	''' The parameter is an Integer, so a fractional argument such as 100.14 is rounded to 100
	''' before dividing, which gives 0.78125.
	''' </summary>
	Private Function ToInch(ByVal inVal As Integer) As Single
		' Converts grid width units to report inches at 128 units per inch, so 256 gives 2.0 and
		' 64 gives 0.5.
		ToInch = inVal / 128
	End Function
	
	''' <summary>
	''' These setters only write visibility. ReportStart reads lblSign and lblSign2 visibility to
	''' decide whether the report footer is kept.
	''' </summary>
	Public WriteOnly Property lblSignVisible() As Boolean
		Set(ByVal Value As Boolean)
			lblSign.Visible = Value
		End Set
	End Property
	
	''' <summary>
	''' Line visibility is not checked when ReportStart decides whether to collapse the footer; only
	''' the two labels are checked.
	''' </summary>
	Public WriteOnly Property lineSignVisible() As Boolean
		Set(ByVal Value As Boolean)
			lineSign.Visible = Value
		End Set
	End Property
	
	Public WriteOnly Property lblSign2Visible() As Boolean
		Set(ByVal Value As Boolean)
			lblSign2.Visible = Value
		End Set
	End Property
	
	Public WriteOnly Property lineSign2Visible() As Boolean
		Set(ByVal Value As Boolean)
			lineSign2.Visible = Value
		End Set
	End Property
	
	''' <summary>
	''' Builds the header, detail and footer cells from the grid. HasMultipleSplits and
	''' bDontShowGrid are read here, so they must be set before Grid is assigned.
	''' </summary>
	Public WriteOnly Property Grid() As Object
		Set(ByVal Value As Object)
			Dim lbl As DataDynamics.ActiveReports.Label
			Dim txt As Object
			Dim lblFoot As Object
			Dim lblHead As Object
			Dim iMx As Single
			Dim objCol As C1DisplayColumn
			Dim dt As DataTable
			
			' The value is converted implicitly, so it must be a C1TrueDBGrid.
			m_grid = Value
			m_grid.MoveFirst()
			' Each detail row is the grid row height plus 5 units. For example, RowHeight 19 gives
			' 24 / 128 = 0.1875 in.
			Detail.Height = ToInch(m_grid.RowHeight + 5)
			
			' The DataSource is converted implicitly to a DataTable here.
			dt = m_grid.DataSource
			
			Dim objSplit As Split
			' Columns of all splits are laid side by side. iMx is the running left edge in inches.
			For	Each objSplit In m_grid.Splits
				
				If HasMultipleSplits Then
					
					'Skalere header
					lbl = New DataDynamics.ActiveReports.Label
					' The split caption spans the split width above its column headings. lbl stays
					' Nothing when HasMultipleSplits is False.
					PageHeader.Controls.Add(lbl)
					' The caption starts at the split's left edge, which is the value of iMx when
					' the split begins.
					lbl.Left = iMx
					lbl.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
					lbl.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
                    lbl.BackColor = objSplit.CaptionStyle.BackColor
					lbl.Text = objSplit.Caption
                    lbl.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                    lbl.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                    ' The caption width is the split width less 4 units, so SplitSize 516 gives
                    ' 512 / 128 = 4.0 in.
                    lbl.Width = ToInch(objSplit.SplitSize - 4)
                    lbl.Font = New System.Drawing.Font(objSplit.CaptionStyle.Font, FontStyle.Bold)
					
				End If
				
				' Columns are taken in display order, so within each split the report columns
				' follow the grid's on-screen order.
				For	Each objCol In objSplit.DisplayColumns
					
					' A hidden or zero-width column gets no cell, heading, footer or line, and it
					' does not advance iMx.
					If objCol.Visible = True And objCol.Width <> 0 Then
						
						' Adds the left border of this column in the detail row. setLine adds
						' nothing when bDontShowGrid is set.
						setLine(iMx, iMx, 0, 0 + Detail.Height, Detail)
						
                        'Datacelle
                        txt = New DataDynamics.ActiveReports.TextBox
                        txt.Name = objCol.DataColumn.DataField
                        Me.Detail.Controls.Add(txt)
                        ' The 0.001 in offset keeps the text just right of the border line drawn
                        ' at iMx.
                        txt.Left = iMx + 0.001
                        txt.Top = 0.025
                        ' Insets the text 0.025 in from the top and bottom of the row.
                        txt.Height = Me.Detail.Height - 0.05
                        ' The cell, its heading and its footer all use objCol.Width + 0.14, so the
                        ' three stay aligned.
                        txt.Width = ToInch(objCol.Width + 0.14)
                        ' A data cell is marked by a non-empty Tag, which holds its column index.
                        ' Lines keep an empty Tag, which is how FetchData and Detail_BeforePrint
                        ' tell them apart.
                        txt.Tag = objSplit.DisplayColumns.IndexOf(objCol)
                        ' CanGrow lets long text make the row taller, and Detail_BeforePrint then
                        ' stretches the lines to match.
                        txt.CanGrow = True

                        ' Grid alignment is mapped to report alignment, and any value not listed
                        ' falls back to left.
                        Select Case objCol.Style.HorizontalAlignment
                            Case AlignHorzEnum.Near
                                txt.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                            Case AlignHorzEnum.Far
                                txt.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                            Case AlignHorzEnum.Center
                                txt.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                            Case AlignHorzEnum.Justify
                                txt.Alignment = DataDynamics.ActiveReports.TextAlignment.Justify
                            Case Else
                                txt.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                        End Select
                        txt.Font = m_grid.Font

                        'Sjekk om dette er prisliste. Hvis, sett bold på kolonne 0
                        If m_grid.Parent.Name = "frmPrintPrisListe" And m_grid.Splits(0).DisplayColumns.IndexOf(objCol) = 0 Then txt.Font = New System.Drawing.Font(m_grid.Font, FontStyle.Bold)

                        ' Each cell is bound to a report field with the same name as the data
                        ' field. FetchData fills that field from the grid for each row.
                        Me.Fields.Add(txt.Name)
                        txt.DataField = txt.Name

						If m_grid.ColumnFooters Then
							' The footer height is taken from the page header height at the moment
							' this column is processed.
							GroupFooter1.Height = PageHeader.Height - 0.05
							lblFoot = New DataDynamics.ActiveReports.Label
							Me.GroupFooter1.Controls.Add(lblFoot)
							' Footer labels share the cell's left edge and alignment, so footer
							' text lines up under its column.
							lblFoot.Left = iMx
							lblFoot.Top = 0.03
							lblFoot.Alignment = txt.Alignment
							lblFoot.Height = PageHeader.Height - 0.05
							lblFoot.Width = ToInch(objCol.Width + 0.14)
							lblFoot.Text = objCol.DataColumn.FooterText
							lblFoot.Font = objCol.FooterStyle.Font
						End If
						
						'Headercelle
						lblHead = New DataDynamics.ActiveReports.Label
						' The headings are placed in the page header, so they repeat on every
						' page.
						Me.PageHeader.Controls.Add(lblHead)
						' With splits, the heading sits under the split caption and the page
						' header grows to hold both. Borders are drawn on the label itself instead
						' of with separate lines.
						If HasMultipleSplits And Not lbl Is Nothing Then
							' The heading goes just below the split caption. PageHeader.Height is
							' set again for every column, so it ends as caption height plus
							' heading height.
							lblHead.Top = lbl.Height
							PageHeader.Height = lbl.Height + lblHead.Height

                            lblHead.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
                            lblHead.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                            lblHead.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                            lblHead.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
                            lblHead.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid
						Else
							' The heading is inset 0.03 in from the top, and its height of header
							' height less 0.05 leaves 0.02 in below it.
							lblHead.Top = 0.03
							lblHead.Height = PageHeader.Height - 0.05
							' This adds the left border of the column inside the page header.
							setLine(iMx, iMx, 0, 0 + PageHeader.Height, PageHeader)
						End If
						lblHead.Left = iMx
                        Select Case objCol.HeadingStyle.HorizontalAlignment
                            Case AlignHorzEnum.Near
                                lblHead.Alignment = DataDynamics.ActiveReports.TextAlignment.Left
                            Case AlignHorzEnum.Far
                                lblHead.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
                            Case AlignHorzEnum.Center
                                lblHead.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
                            Case AlignHorzEnum.Justify
                                lblHead.Alignment = DataDynamics.ActiveReports.TextAlignment.Justify
                            Case Else
                                lblHead.Alignment = DataDynamics.ActiveReports.TextAlignment.Left

                        End Select
                        lblHead.Width = ToInch(objCol.Width + 0.14)
                        lblHead.Text = objCol.DataColumn.Caption
                        ' The heading uses a bold copy of the column's heading font.
                        lblHead.Font = New System.Drawing.Font(objCol.HeadingStyle.Font, FontStyle.Bold)
						
                        ' Moves iMx to the next column. PrintWidth only grows, so the report is
                        ' never narrower than its designed width.
                        iMx = iMx + ToInch(objCol.Width + 0.141)

                        If iMx > PrintWidth Then
                            PrintWidth = iMx
                        End If
                    End If

                Next objCol
            Next objSplit

            ' Closes the table with a right border, a bottom line and a top line in the header.
            ' The detail row gets a right border and a bottom line.
            setLine(iMx, iMx, 0, 0 + PageHeader.Height, PageHeader)
            ' The bottom rule sits 0.004 in above the bottom of the band.
            setLine(0, iMx, PageHeader.Height - 0.004, PageHeader.Height - 0.004, PageHeader)
            ' A rule at Y 0 closes the heading row from above.
            setLine(0, iMx, 0, 0, PageHeader)

            setLine(iMx, iMx, 0, 0 + Detail.Height, Detail)
            ' This horizontal line has a non-zero Y1, which is how Detail_BeforePrint recognises
            ' it and moves it to the new bottom when the row grows.
            setLine(0, iMx, Detail.Height - 0.004, Detail.Height - 0.004, Detail)

            ' Moves the right-aligned header fields so their right edge lines up with the table's
            ' right edge.
            lblHeader.Width = PrintWidth - lblHeader.Left

            ' For example, PrintWidth 7.0 and a D1 width of 2.913 give D1.Left = 4.087.
            D1.Left = PrintWidth - D1.Width
            D2.Left = PrintWidth - D2.Width
            D3.Left = PrintWidth - D3.Width
            D4.Left = PrintWidth - D4.Width
            D5.Left = PrintWidth - D5.Width
            D6.Left = PrintWidth - D6.Width
            ' A1 keeps its Left of 3.543, so PrintWidth 7.0 makes it 3.457 in wide.
            A1.Width = PrintWidth - A1.Left
            A2.Width = PrintWidth - A2.Left
            txtProviders.Width = PrintWidth - txtProviders.Left

            ' These widths are set to PrintWidth while each label keeps its designed Left.
            lblPageFooter.Width = PrintWidth
            lblPageFooter2.Width = PrintWidth
            lblReportFooter.Width = PrintWidth

            dt = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Fills the fields from the current grid row, then advances. The first row is the one selected
    ''' by MoveFirst in Grid. Any error ends the data by setting EOF.
    ''' </summary>
    Public Sub rptTrueDBGrid_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData
        Dim ctrl As Object

        ' When no grid has been assigned, the handler returns before setting EOF.
        If m_grid Is Nothing Then
            Exit Sub
        End If

        ' The error handler covers both the field loop and MoveNext.
        On Error GoTo NoMoreData
        For Each ctrl In Me.Detail.Controls
            ' Nothing is tested first because calling ToString on a Nothing Tag would raise an
            ' error and end the data.
            If Not ctrl.Tag Is Nothing Then
                If ctrl.Tag.ToString <> "" Then
                    ' On the price-list form, column 0 is printed only when its text differs from
                    ' the previous row. A run of equal categories therefore shows the category
                    ' once. strCategoryText carries the last value between rows.
                    If m_grid.Parent.Name = "frmPrintPrisListe" And ctrl.Tag = "0" Then
                        ' A repeated category is written as empty text while strCategoryText keeps
                        ' its value, so the next different category is printed.
                        If m_grid.Columns.Item(ctrl.Tag).Text <> strCategoryText Then
                            strCategoryText = m_grid.Columns.Item(ctrl.Tag).Text
                            Me.Fields.Item(ctrl.Name).Value = strCategoryText
                        Else
                            Me.Fields.Item(ctrl.Name).Value = ""
                        End If
                    Else
                        ' The Tag holds the display-column index, and CInt turns it back into a
                        ' number for the column lookup.
                        Me.Fields.Item(ctrl.Name).Value = m_grid.Columns.Item(CInt(ctrl.Tag)).Text
                    End If
                End If
            End If
        Next

        ' Toggles the row shading on each fetched row when bAlternate is set.
        If bAlternate = True Then
            ' The shading is decided here, with one toggle for each fetched row.
            If Me.Detail.BackColor = System.Drawing.Color.WhiteSmoke Then
                Me.Detail.BackColor = Color.Transparent
            Else
                Me.Detail.BackColor = System.Drawing.Color.WhiteSmoke
            End If
        End If

        ' EOF is set once bx reaches RowCount, so at most RowCount + 1 fetches occur.
        If m_grid.RowCount > bx Then
            ' With RowCount 3, fetches one to three move the grid forward and return EOF False.
            ' The fourth fetch finds bx = 3 and returns EOF True.
            m_grid.MoveNext()
            bx = bx + 1
            eArgs.EOF = False
        Else
            eArgs.EOF = True
        End If
' This is the normal exit point and also the target the error handler resumes to.
ExitHere:
        Exit Sub

NoMoreData:
        ' Clearing Err and resuming through ExitHere resets the error state before the next event.
        eArgs.EOF = True
        Err.Clear()
        Resume ExitHere

    End Sub

    ''' <summary>
    ''' Shows the grid again, undoing the hide done in ReportStart.
    ''' </summary>
    Public Sub rptTrueDBGrid_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        If m_grid Is Nothing Then Exit Sub
        m_grid.Visible = True
    End Sub

    Public Sub rptTrueDBGrid_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Without grid lines, only a single rule under the page header is drawn, stretched to the
        ' table width.
        If bDontShowGrid Then
            ' Visible is set to bDontShowGrid, which is always True inside this branch.
            arHeaderLine.Visible = bDontShowGrid
            arHeaderLine.Width = PrintWidth
        End If

        ' Everything below needs the grid, including the translated signature captions and the
        ' page setup.
        If m_grid Is Nothing Then Exit Sub

        ' Translate only sets the signature captions. The footer test below reads their
        ' visibility, not their text.
        Translate()

        ' Removes unused header rows from the bottom up. Each row is removed only if every row
        ' below it was removed too. When everything is empty, about 1.13 in is taken off the 2.85
        ' in header.
        If D6.Text = "" Then
            ' For example, if D6 and D5 are empty but P4 is not, only D6's 0.197 in is removed.
            ReportHeader.Height = ReportHeader.Height - D6.Height
            If P4.Text = "" And D5.Text = "" Then
                ' P4 and D5 are treated as one row, so removing it subtracts D5's height.
                ReportHeader.Height = ReportHeader.Height - D5.Height
                If P3.Text = "" And D4.Text = "" Then
                    ReportHeader.Height = ReportHeader.Height - P3.Height
                    If P2.Text = "" And D3.Text = "" Then
                        ReportHeader.Height = ReportHeader.Height - P2.Height
                        If P1.Text = "" And D2.Text = "" Then
                            ReportHeader.Height = ReportHeader.Height - P1.Height
                            If D1.Text = "" Then
                                ReportHeader.Height = ReportHeader.Height - D1.Height
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' The page footer is collapsed only when it has no text and no page number will be
        ' printed.
        If lblPageFooter.Text = "" And lblPageFooter2.Text = "" And bShowPageNo = False Then
            PageFooter.Height = 0
        End If

        ' The report footer is collapsed only when it has no text and no signature is shown.
        If lblReportFooter.Text = "" And txtReportFooter1.Text = "" And txtReportFooter2.Text = "" And lblSign.Visible = False And lblSign2.Visible = False Then
            ' A height of zero hides the whole band.
            ReportFooter.Height = 0
        End If

        m_grid.Visible = False

        ' A table wider than 8.2 in does not fit portrait A4, so landscape is forced.
        If PrintWidth > 8.2 Then bOrientationLandscape = True

        If bOrientationLandscape = True Then
            ' The orientation is set on the document's printer, while the margins are set on
            ' PageSettings.
            Me.Document.Printer.Landscape = True
            ' AndAlso skips the paper-size check when centring is off.
            If bAlignCenter = True AndAlso Me.Document.Printer.PaperSize.Kind = System.Drawing.Printing.PaperKind.A4 Then
                If PrintWidth < 11.6 Then
                    ' Centres the table on landscape A4. For example, PrintWidth 9.62 gives (11.62
                    ' − 9.62) / 2 = 1.0, so the left margin is 0.96 and the right is 0.95.
                    PageSettings.Margins.Left = (11.62 - PrintWidth) / 2 - 0.04
                    PageSettings.Margins.Right = (11.62 - PrintWidth) / 2 - 0.05
                Else
                    ' A table 11.6 in or wider gets no side margins.
                    PageSettings.Margins.Left = 0.0!
                    PageSettings.Margins.Right = 0.0!
                End If
            End If
        Else
            ' Portrait centring treats 8.2 in as the usable width, so PrintWidth 8.0 gives a left
            ' margin of 0.06 and a right margin of 0.05.
            If bAlignCenter = True Then
                ' Other paper sizes keep their current margins.
                If Me.Document.Printer.PaperSize.Kind = System.Drawing.Printing.PaperKind.A4 Then
                    ' Portrait A4 centring. PrintWidth 6.2 gives a left margin of 0.96 and a right
                    ' margin of 0.95.
                    PageSettings.Margins.Left = (8.2 - PrintWidth) / 2 - 0.04
                    PageSettings.Margins.Right = (8.2 - PrintWidth) / 2 - 0.05
                End If
            Else
                ' Uncentred portrait reports get a fixed 0.6 in left margin. Uncentred landscape
                ' reports keep the current margins.
                PageSettings.Margins.Left = 0.6
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a line to the page header, unless grid lines are turned off. The Detail overload below
    ''' does the same.
    ''' </summary>
    Public Sub setLine(ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByRef objAR As DataDynamics.ActiveReports.PageHeader)
        ' Coordinates are in inches within the band, so Y 0 is the top of the page header. Each
        ' call adds a new line control.
        If bDontShowGrid = False Then
            Dim objLine As DataDynamics.ActiveReports.Line

            objLine = New DataDynamics.ActiveReports.Line
            objAR.Controls.Add(objLine)

            objLine.X1 = X1
            objLine.Y1 = Y1
            objLine.X2 = X2
            objLine.Y2 = Y2
        End If
    End Sub

    ''' <summary>
    ''' This overload is chosen at the call site by the band's type and adds the line to the detail
    ''' band.
    ''' </summary>
    Public Sub setLine(ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByRef objAR As DataDynamics.ActiveReports.Detail)
        If bDontShowGrid = False Then
            Dim objLine As DataDynamics.ActiveReports.Line

            objLine = New DataDynamics.ActiveReports.Line
            objAR.Controls.Add(objLine)

            objLine.X1 = X1
            objLine.Y1 = Y1
            objLine.X2 = X2
            objLine.Y2 = Y2
        End If
    End Sub

    ''' <summary>
    ''' Cells with CanGrow can make the row taller than designed. Vertical borders are stretched to
    ''' the new height and the bottom line is moved to the new bottom. The loop stops at the first
    ''' vertical line that already has the row height.
    ''' </summary>
    Public Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        ' Errors are ignored, so a failing comparison on one control does not stop the pass over
        ' the others.
        On Error Resume Next
        Dim ctrl As Object

        For Each ctrl In Me.Detail.Controls
            ' Data cells carry a non-empty Tag and are skipped, while lines carry none.
            If ctrl.Tag = Nothing Then
                If TypeOf ctrl Is DataDynamics.ActiveReports.Line Then
                    With CType(ctrl, DataDynamics.ActiveReports.Line)
                        ' Vertical lines have Y1 different from Y2, and each one is stretched from
                        ' its top to the current height.
                        If .Y1 <> .Y2 Then
                            If (.Y2 - .Y1) <> Me.Detail.Height Then
                                .Y2 = Me.Detail.Height
                            Else
                                Exit For
                            End If
                        Else
                            ' A horizontal line with a non-zero Y1 is the bottom rule, and it is
                            ' moved to 0.004 in above the new bottom, as in Grid.
                            If .X1 <> .X2 And .Y1 <> 0 Then
                                .Y2 = Me.Detail.Height - 0.004
                                .Y1 = Me.Detail.Height - 0.004
                            End If
                        End If
                    End With
                End If
            End If
        Next
    End Sub

    Public Sub PageFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageFooter.Format
        ' This runs each time the page footer is formatted, so the number follows the page being
        ' formatted.
        If bShowPageNo = True Then
            ' Replaces any text set in lblPageFooter with the resource string followed by the page
            ' number.
            lblPageFooter.Text = UpgradeSupport.LoadResString(1757) & " " & CStr(Me.PageNumber)
        End If
    End Sub

    ''' <summary>
    ''' Called from ReportStart. It overwrites the designer signature captions with resource string
    ''' 273.
    ''' </summary>
    Public Sub Translate()
        lblSign.Text = UpgradeSupport.LoadResString(273)
        lblSign2.Text = UpgradeSupport.LoadResString(273)
    End Sub
End Class
