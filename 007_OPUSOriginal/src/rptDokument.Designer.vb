Option Strict Off
Option Explicit On
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
''' <summary>
''' Summary description for rptDokument.
''' </summary>
Public Class rptDokument : Inherits ActiveReport
	Public WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
	Public RichEdit2 As DataDynamics.ActiveReports.RichTextBox = Nothing
	Public Logo As DataDynamics.ActiveReports.Picture = Nothing
	Public C1 As DataDynamics.ActiveReports.Label = Nothing, C2 As DataDynamics.ActiveReports.Label = Nothing, C3 As DataDynamics.ActiveReports.Label = Nothing, C4 As DataDynamics.ActiveReports.Label = Nothing, C5 As DataDynamics.ActiveReports.Label = Nothing, C6 As DataDynamics.ActiveReports.Label = Nothing
	Public P1 As DataDynamics.ActiveReports.TextBox = Nothing, P2 As DataDynamics.ActiveReports.TextBox = Nothing, P4 As DataDynamics.ActiveReports.TextBox = Nothing, C7 As DataDynamics.ActiveReports.Label = Nothing
	Public Poststed As DataDynamics.ActiveReports.TextBox = Nothing
	Public lblHeading As DataDynamics.ActiveReports.TextBox = Nothing
	Friend WithEvents P3 As DataDynamics.ActiveReports.TextBox
	Public txtDate As DataDynamics.ActiveReports.TextBox = Nothing
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		'Add any initialization after the InitializeComponent() call.
		
		Me.PageSettings.Margins.Left = 0.45F
		Me.PageSettings.Margins.Top = 0.5F
		Me.PageSettings.Margins.Right = 0
		Me.PageSettings.Margins.Bottom = 0
	End Sub
	
	
  Private Sub InitializeComponent()
    Dim resources As ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptDokument))
    Me.Detail = New DataDynamics.ActiveReports.Detail
    Me.RichEdit2 = New DataDynamics.ActiveReports.RichTextBox
    Me.Logo = New DataDynamics.ActiveReports.Picture
    Me.C1 = New DataDynamics.ActiveReports.Label
    Me.C2 = New DataDynamics.ActiveReports.Label
    Me.C3 = New DataDynamics.ActiveReports.Label
    Me.C4 = New DataDynamics.ActiveReports.Label
    Me.C5 = New DataDynamics.ActiveReports.Label
    Me.C6 = New DataDynamics.ActiveReports.Label
    Me.P1 = New DataDynamics.ActiveReports.TextBox
    Me.P2 = New DataDynamics.ActiveReports.TextBox
    Me.P4 = New DataDynamics.ActiveReports.TextBox
    Me.C7 = New DataDynamics.ActiveReports.Label
    Me.Poststed = New DataDynamics.ActiveReports.TextBox
    Me.lblHeading = New DataDynamics.ActiveReports.TextBox
    Me.txtDate = New DataDynamics.ActiveReports.TextBox
    Me.P3 = New DataDynamics.ActiveReports.TextBox
    CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.P2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.P4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.C7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Poststed, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblHeading, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDate, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.P3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Detail
    '
    Me.Detail.ColumnSpacing = 0.0!
    Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.RichEdit2, Me.Logo, Me.C1, Me.C2, Me.C3, Me.C4, Me.C5, Me.C6, Me.P1, Me.P2, Me.P4, Me.C7, Me.Poststed, Me.lblHeading, Me.txtDate, Me.P3})
    Me.Detail.Height = 8.9375!
    Me.Detail.KeepTogether = True
    Me.Detail.Name = "Detail"
    '
    'RichEdit2
    '
    Me.RichEdit2.AutoReplaceFields = True
    Me.RichEdit2.Font = New System.Drawing.Font("Arial", 10.0!)
    Me.RichEdit2.Height = 4.773611!
    Me.RichEdit2.Left = 0.2069445!
    Me.RichEdit2.Name = "RichEdit2"
    Me.RichEdit2.RTF = resources.GetString("RichEdit2.RTF")
    Me.RichEdit2.Top = 3.230556!
    Me.RichEdit2.Width = 6.397917!
    '
    'Logo
    '
    Me.Logo.Height = 0.9347222!
    Me.Logo.HyperLink = Nothing
    Me.Logo.ImageData = Nothing
    Me.Logo.Left = 0.1965278!
    Me.Logo.LineColor = System.Drawing.Color.Black
    Me.Logo.LineWeight = 1.0!
    Me.Logo.Name = "Logo"
    Me.Logo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom
    Me.Logo.Top = 0.04930555!
    Me.Logo.Width = 0.7381945!
    '
    'C1
    '
    Me.C1.Height = 0.1972222!
    Me.C1.HyperLink = Nothing
    Me.C1.Left = 1.061111!
    Me.C1.Name = "C1"
    Me.C1.Style = "ddo-char-set: 0"
    Me.C1.Text = Nothing
    Me.C1.Top = 0.05138889!
    Me.C1.Width = 3.9375!
    '
    'C2
    '
    Me.C2.Height = 0.1965278!
    Me.C2.HyperLink = Nothing
    Me.C2.Left = 1.061111!
    Me.C2.Name = "C2"
    Me.C2.Style = "ddo-char-set: 0"
    Me.C2.Text = Nothing
    Me.C2.Top = 0.2486111!
    Me.C2.Width = 2.608333!
    '
    'C3
    '
    Me.C3.Height = 0.1965278!
    Me.C3.HyperLink = Nothing
    Me.C3.Left = 1.061111!
    Me.C3.Name = "C3"
    Me.C3.Style = "ddo-char-set: 0"
    Me.C3.Text = Nothing
    Me.C3.Top = 0.4451389!
    Me.C3.Width = 2.608333!
    '
    'C4
    '
    Me.C4.Height = 0.1972222!
    Me.C4.HyperLink = Nothing
    Me.C4.Left = 1.061111!
    Me.C4.Name = "C4"
    Me.C4.Style = "ddo-char-set: 0"
    Me.C4.Text = Nothing
    Me.C4.Top = 0.6416667!
    Me.C4.Width = 2.608333!
    '
    'C5
    '
    Me.C5.Height = 0.1965278!
    Me.C5.HyperLink = Nothing
    Me.C5.Left = 1.061111!
    Me.C5.Name = "C5"
    Me.C5.Style = "ddo-char-set: 0"
    Me.C5.Text = Nothing
    Me.C5.Top = 0.8388889!
    Me.C5.Width = 2.608333!
    '
    'C6
    '
    Me.C6.Height = 0.1972222!
    Me.C6.HyperLink = Nothing
    Me.C6.Left = 1.061111!
    Me.C6.Name = "C6"
    Me.C6.Style = "ddo-char-set: 0"
    Me.C6.Text = Nothing
    Me.C6.Top = 1.035417!
    Me.C6.Width = 2.608333!
    '
    'P1
    '
    Me.P1.Height = 0.1972222!
    Me.P1.Left = 0.2069445!
    Me.P1.Name = "P1"
    Me.P1.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.P1.Text = Nothing
    Me.P1.Top = 1.551389!
    Me.P1.Width = 3.199306!
    '
    'P2
    '
    Me.P2.Height = 0.1965278!
    Me.P2.Left = 0.2069445!
    Me.P2.Name = "P2"
    Me.P2.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.P2.Text = Nothing
    Me.P2.Top = 1.748611!
    Me.P2.Width = 3.199306!
    '
    'P4
    '
    Me.P4.Height = 0.1972222!
    Me.P4.Left = 0.207!
    Me.P4.Name = "P4"
    Me.P4.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.P4.Text = Nothing
    Me.P4.Top = 2.146!
    Me.P4.Width = 0.625!
    '
    'C7
    '
    Me.C7.Height = 0.1965278!
    Me.C7.HyperLink = Nothing
    Me.C7.Left = 1.061111!
    Me.C7.Name = "C7"
    Me.C7.Style = "ddo-char-set: 0"
    Me.C7.Text = Nothing
    Me.C7.Top = 1.232639!
    Me.C7.Width = 2.608333!
    '
    'Poststed
    '
    Me.Poststed.Height = 0.1979167!
    Me.Poststed.Left = 0.8333889!
    Me.Poststed.Name = "Poststed"
    Me.Poststed.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.Poststed.Text = Nothing
    Me.Poststed.Top = 2.148778!
    Me.Poststed.Width = 2.541667!
    '
    'lblHeading
    '
    Me.lblHeading.Height = 0.1972222!
    Me.lblHeading.Left = 0.2069445!
    Me.lblHeading.Name = "lblHeading"
    Me.lblHeading.Style = "font-weight: bold; ddo-char-set: 0"
    Me.lblHeading.Text = Nothing
    Me.lblHeading.Top = 2.935417!
    Me.lblHeading.Width = 3.936805!
    '
    'txtDate
    '
    Me.txtDate.Height = 0.1965278!
    Me.txtDate.Left = 5.363889!
    Me.txtDate.Name = "txtDate"
    Me.txtDate.Style = "font-size: 8pt"
    Me.txtDate.Text = Nothing
    Me.txtDate.Top = 0.05138889!
    Me.txtDate.Width = 1.624306!
    '
    'P3
    '
    Me.P3.Height = 0.1965278!
    Me.P3.Left = 0.207!
    Me.P3.Name = "P3"
    Me.P3.Style = "font-size: 9pt; ddo-char-set: 0"
    Me.P3.Text = Nothing
    Me.P3.Top = 1.949!
    Me.P3.Width = 3.199306!
    '
    'rptDokument
    '
    Me.MasterReport = False
    Me.PageSettings.Margins.Bottom = 0.0!
    Me.PageSettings.Margins.Left = 0.2083333!
    Me.PageSettings.Margins.Right = 0.2083333!
    Me.PageSettings.Margins.Top = 0.2083333!
    Me.PageSettings.PaperHeight = 11.69!
    Me.PageSettings.PaperWidth = 8.27!
    Me.PrintWidth = 7.25!
    Me.Sections.Add(Me.Detail)
    '
    'Normal
    '
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" & _
            "al; font-size: 10pt; color: Black", "Normal"))
    '
    'Heading1
    '
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
    '
    'Heading2
    '
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
    '
    'Heading3
    '
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
    CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.P2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.P4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.C7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Poststed, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHeading, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDate, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.P3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

  End Sub

	Public Sub rptDokument_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
		Select Case UpgradeSupport.OpusLang
			Case 1
				P1.Left = 4.4
				P2.Left = 4.4
				P3.Left = 4.4
				P4.Left = 4.4
				Poststed.Left = 4.4 + P4.Width
				P1.Top = 1.4
				P2.Top = P1.Top + P1.Height
				P3.Top = P2.Top + P2.Height
				P4.Top = P3.Top + P3.Height
				Poststed.Top = P4.Top
			Case 2
				P1.Left = 0.5
				P2.Left = 0.5
				P3.Left = 0.5
				P4.Left = 0.5
				Poststed.Left = 0.5 + P4.Width
				P1.Top = 1.75
				P2.Top = P1.Top + P1.Height
				P3.Top = P2.Top + P2.Height
				P4.Top = P3.Top + P3.Height
				Poststed.Top = P4.Top
				
				C1.Left = 5
				C2.Left = C1.Left
				C3.Left = C1.Left
				C4.Left = C1.Left
				C5.Left = C1.Left
				C6.Left = C1.Left
				C7.Left = C1.Left
				txtDate.Top = P1.Top
		End Select
	End Sub
End Class
