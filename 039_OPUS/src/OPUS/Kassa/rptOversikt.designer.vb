Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class rptOversikt
	Inherits DataDynamics.ActiveReports.ActiveReport
	#Region "ActiveReport Designer generated code"
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
		End If
		MyBase.Dispose(disposing)
	End Sub
	
	#Region "ActiveReports Designer generated code"
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptOversikt))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.dKonto = New DataDynamics.ActiveReports.TextBox()
        Me.dText = New DataDynamics.ActiveReports.TextBox()
        Me.dStatus = New DataDynamics.ActiveReports.TextBox()
        Me.dDatum = New DataDynamics.ActiveReports.TextBox()
        Me.dKvitto = New DataDynamics.ActiveReports.TextBox()
        Me.txtID = New DataDynamics.ActiveReports.TextBox()
        Me.dBeloppPlus = New DataDynamics.ActiveReports.Label()
        Me.dBeloppMinus = New DataDynamics.ActiveReports.Label()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.lblHeader = New DataDynamics.ActiveReports.Label()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        Me.Label11 = New DataDynamics.ActiveReports.Label()
        Me.Label12 = New DataDynamics.ActiveReports.Label()
        Me.Dato = New DataDynamics.ActiveReports.TextBox()
        Me.Label18 = New DataDynamics.ActiveReports.Label()
        Me.Label19 = New DataDynamics.ActiveReports.Label()
        Me.Label20 = New DataDynamics.ActiveReports.Label()
        Me.Label21 = New DataDynamics.ActiveReports.Label()
        Me.Label22 = New DataDynamics.ActiveReports.Label()
        Me.Period = New DataDynamics.ActiveReports.TextBox()
        Me.Label23 = New DataDynamics.ActiveReports.Label()
        Me.Urval = New DataDynamics.ActiveReports.TextBox()
        Me.lblNamn = New DataDynamics.ActiveReports.Label()
        Me.txtNamn = New DataDynamics.ActiveReports.TextBox()
        Me.Label24 = New DataDynamics.ActiveReports.Label()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader()
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter()
        Me.DTotalPlus = New DataDynamics.ActiveReports.Label()
        Me.Label13 = New DataDynamics.ActiveReports.Label()
        Me.DTotalMinus = New DataDynamics.ActiveReports.Label()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        CType(Me.dKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dKvitto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBeloppPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBeloppMinus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Period, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Urval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNamn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNamn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotalPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTotalMinus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dKonto, Me.dText, Me.dStatus, Me.dDatum, Me.dKvitto, Me.txtID, Me.dBeloppPlus, Me.dBeloppMinus})
        Me.Detail.Height = 0.1979167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'dKonto
        '
        Me.dKonto.Height = 0.1965278!
        Me.dKonto.Left = 1.545139!
        Me.dKonto.Name = "dKonto"
        Me.dKonto.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.dKonto.Text = Nothing
        Me.dKonto.Top = 0.0!
        Me.dKonto.Width = 0.2951389!
        '
        'dText
        '
        Me.dText.Height = 0.1979167!
        Me.dText.Left = 2.5625!
        Me.dText.Name = "dText"
        Me.dText.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.dText.Text = Nothing
        Me.dText.Top = 0.0!
        Me.dText.Width = 2.322917!
        '
        'dStatus
        '
        Me.dStatus.Height = 0.1965278!
        Me.dStatus.Left = 0.3868056!
        Me.dStatus.Name = "dStatus"
        Me.dStatus.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.dStatus.Text = Nothing
        Me.dStatus.Top = 0.0!
        Me.dStatus.Width = 0.2951389!
        '
        'dDatum
        '
        Me.dDatum.Height = 0.1965278!
        Me.dDatum.Left = 0.8569444!
        Me.dDatum.Name = "dDatum"
        Me.dDatum.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.dDatum.Text = Nothing
        Me.dDatum.Top = 0.0!
        Me.dDatum.Width = 0.6888889!
        '
        'dKvitto
        '
        Me.dKvitto.Height = 0.1965278!
        Me.dKvitto.Left = 1.944444!
        Me.dKvitto.Name = "dKvitto"
        Me.dKvitto.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.dKvitto.Text = Nothing
        Me.dKvitto.Top = 0.0!
        Me.dKvitto.Width = 0.2951389!
        '
        'txtID
        '
        Me.txtID.Height = 0.1666667!
        Me.txtID.Left = 0.03125!
        Me.txtID.Name = "txtID"
        Me.txtID.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.txtID.Text = Nothing
        Me.txtID.Top = 0.01041667!
        Me.txtID.Width = 0.3125!
        '
        'dBeloppPlus
        '
        Me.dBeloppPlus.Height = 0.1875!
        Me.dBeloppPlus.HyperLink = Nothing
        Me.dBeloppPlus.Left = 5.0!
        Me.dBeloppPlus.Name = "dBeloppPlus"
        Me.dBeloppPlus.Style = "text-align: right; font-weight: normal; font-size: 8.5pt"
        Me.dBeloppPlus.Text = Nothing
        Me.dBeloppPlus.Top = 0.0!
        Me.dBeloppPlus.Width = 0.8854167!
        '
        'dBeloppMinus
        '
        Me.dBeloppMinus.Height = 0.1875!
        Me.dBeloppMinus.HyperLink = Nothing
        Me.dBeloppMinus.Left = 6.0!
        Me.dBeloppMinus.Name = "dBeloppMinus"
        Me.dBeloppMinus.Style = "text-align: right; font-weight: normal; font-size: 8.5pt"
        Me.dBeloppMinus.Text = Nothing
        Me.dBeloppMinus.Top = 0.0!
        Me.dBeloppMinus.Width = 0.8854167!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblHeader, Me.Label3, Me.Label5, Me.Label11, Me.Label12, Me.Dato, Me.Label18, Me.Label19, Me.Label20, Me.Label21, Me.Label22, Me.Period, Me.Label23, Me.Urval, Me.lblNamn, Me.txtNamn, Me.Label24, Me.Line4})
        Me.PageHeader.Height = 1.583333!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblHeader
        '
        Me.lblHeader.Height = 0.25!
        Me.lblHeader.HyperLink = Nothing
        Me.lblHeader.Left = 0.125!
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Style = "font-weight: bold; font-size: 16pt"
        Me.lblHeader.Text = "Översiktsrapport"
        Me.lblHeader.Top = 0.01041667!
        Me.lblHeader.Width = 2.0!
        '
        'Label3
        '
        Me.Label3.Height = 0.2083333!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 4.3125!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-weight: bold; font-size: 9pt"
        Me.Label3.Text = "Utskriftsdatum:"
        Me.Label3.Top = 0.2916667!
        Me.Label3.Width = 1.033333!
        '
        'Label5
        '
        Me.Label5.Height = 0.1979167!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 1.944444!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Label5.Text = "Kvitto"
        Me.Label5.Top = 1.385417!
        Me.Label5.Width = 0.6041667!
        '
        'Label11
        '
        Me.Label11.Height = 0.1979167!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 2.5625!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Label11.Text = "Text"
        Me.Label11.Top = 1.385417!
        Me.Label11.Width = 2.3125!
        '
        'Label12
        '
        Me.Label12.Height = 0.1875!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 6.0!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "ddo-char-set: 1; text-align: center; font-size: 8pt"
        Me.Label12.Text = "Kredit"
        Me.Label12.Top = 1.385417!
        Me.Label12.Width = 0.6875!
        '
        'Dato
        '
        Me.Dato.Height = 0.2083333!
        Me.Dato.Left = 5.416667!
        Me.Dato.Name = "Dato"
        Me.Dato.Style = "font-size: 8.5pt"
        Me.Dato.Text = Nothing
        Me.Dato.Top = 0.2916667!
        Me.Dato.Width = 0.9347222!
        '
        'Label18
        '
        Me.Label18.Height = 0.1875!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 5.0!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "ddo-char-set: 1; text-align: center; font-size: 8pt"
        Me.Label18.Text = "Debet"
        Me.Label18.Top = 1.385417!
        Me.Label18.Width = 0.75!
        '
        'Label19
        '
        Me.Label19.Height = 0.1965278!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 1.545139!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Label19.Text = "Konto"
        Me.Label19.Top = 1.385417!
        Me.Label19.Width = 0.39375!
        '
        'Label20
        '
        Me.Label20.Height = 0.1965278!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 0.8569444!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Label20.Text = "Datum"
        Me.Label20.Top = 1.385417!
        Me.Label20.Width = 0.39375!
        '
        'Label21
        '
        Me.Label21.Height = 0.1965278!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 0.3868056!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Label21.Text = "Status"
        Me.Label21.Top = 1.385417!
        Me.Label21.Width = 0.39375!
        '
        'Label22
        '
        Me.Label22.Height = 0.2083333!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 4.330555!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-weight: bold; font-size: 9pt"
        Me.Label22.Text = "Period:"
        Me.Label22.Top = 0.8854167!
        Me.Label22.Width = 0.8861111!
        '
        'Period
        '
        Me.Period.Height = 0.2083333!
        Me.Period.Left = 5.416667!
        Me.Period.Name = "Period"
        Me.Period.Style = "font-size: 8.5pt"
        Me.Period.Text = Nothing
        Me.Period.Top = 0.8854167!
        Me.Period.Width = 1.4375!
        '
        'Label23
        '
        Me.Label23.Height = 0.2083333!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 4.3125!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-weight: bold; font-size: 9pt"
        Me.Label23.Text = "Urval:"
        Me.Label23.Top = 0.5868056!
        Me.Label23.Width = 0.4923611!
        '
        'Urval
        '
        Me.Urval.Height = 0.2083333!
        Me.Urval.Left = 5.416667!
        Me.Urval.Name = "Urval"
        Me.Urval.Style = "font-size: 8.5pt"
        Me.Urval.Text = Nothing
        Me.Urval.Top = 0.5868056!
        Me.Urval.Width = 1.427083!
        '
        'lblNamn
        '
        Me.lblNamn.Height = 0.2083333!
        Me.lblNamn.HyperLink = Nothing
        Me.lblNamn.Left = 4.3125!
        Me.lblNamn.Name = "lblNamn"
        Me.lblNamn.Style = "font-weight: bold; font-size: 9pt"
        Me.lblNamn.Text = "Klinik:"
        Me.lblNamn.Top = -0.003472222!
        Me.lblNamn.Width = 0.7381945!
        '
        'txtNamn
        '
        Me.txtNamn.Height = 0.2083333!
        Me.txtNamn.Left = 5.416667!
        Me.txtNamn.Name = "txtNamn"
        Me.txtNamn.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.txtNamn.Text = Nothing
        Me.txtNamn.Top = -0.003472222!
        Me.txtNamn.Width = 1.476389!
        '
        'Label24
        '
        Me.Label24.Height = 0.1875!
        Me.Label24.HyperLink = Nothing
        Me.Label24.Left = 0.03125!
        Me.Label24.Name = "Label24"
        Me.Label24.Style = "ddo-char-set: 1; font-size: 8pt"
        Me.Label24.Text = "ID"
        Me.Label24.Top = 1.385417!
        Me.Label24.Width = 0.2604167!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 0.05555556!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 1.520833!
        Me.Line4.Width = 7.079862!
        Me.Line4.X1 = 0.05555556!
        Me.Line4.X2 = 7.135417!
        Me.Line4.Y1 = 1.520833!
        Me.Line4.Y2 = 1.520833!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.25!
        Me.PageFooter.Name = "PageFooter"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.DTotalPlus, Me.Label13, Me.DTotalMinus, Me.Line2})
        Me.GroupFooter1.Height = 0.3125!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'DTotalPlus
        '
        Me.DTotalPlus.Height = 0.1875!
        Me.DTotalPlus.HyperLink = Nothing
        Me.DTotalPlus.Left = 5.0!
        Me.DTotalPlus.Name = "DTotalPlus"
        Me.DTotalPlus.Style = "text-align: right; font-weight: bold; font-size: 8.5pt"
        Me.DTotalPlus.Text = Nothing
        Me.DTotalPlus.Top = 0.125!
        Me.DTotalPlus.Width = 0.8854167!
        '
        'Label13
        '
        Me.Label13.Height = 0.1875!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 3.5!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "text-align: right; font-weight: bold; font-size: 8.5pt"
        Me.Label13.Text = "Summa:"
        Me.Label13.Top = 0.125!
        Me.Label13.Width = 1.375!
        '
        'DTotalMinus
        '
        Me.DTotalMinus.Height = 0.1875!
        Me.DTotalMinus.HyperLink = Nothing
        Me.DTotalMinus.Left = 6.0!
        Me.DTotalMinus.Name = "DTotalMinus"
        Me.DTotalMinus.Style = "text-align: right; font-weight: bold; font-size: 8.5pt"
        Me.DTotalMinus.Text = Nothing
        Me.DTotalMinus.Top = 0.125!
        Me.DTotalMinus.Width = 0.8854167!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.05555556!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0625!
        Me.Line2.Width = 6.944445!
        Me.Line2.X1 = 0.05555556!
        Me.Line2.X2 = 7.0!
        Me.Line2.Y1 = 0.0625!
        Me.Line2.Y2 = 0.0625!
        '
        'rptOversikt
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Right = 0.0!
        Me.PageSettings.Margins.Top = 0.4861111!
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.90625!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fon" & _
                    "t-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold;" & _
                    " font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fon" & _
                    "t-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        CType(Me.dKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dDatum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dKvitto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBeloppPlus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBeloppMinus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Period, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Urval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNamn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNamn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotalPlus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTotalMinus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    #End Region

    Friend WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Public WithEvents Detail As DataDynamics.ActiveReports.Detail
    Public WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Public WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Public WithEvents txtID As DataDynamics.ActiveReports.TextBox
    Public WithEvents dKonto As DataDynamics.ActiveReports.TextBox
    Public WithEvents dText As DataDynamics.ActiveReports.TextBox
    Public WithEvents dStatus As DataDynamics.ActiveReports.TextBox
    Public WithEvents dDatum As DataDynamics.ActiveReports.TextBox
    Public WithEvents dKvitto As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblHeader As DataDynamics.ActiveReports.Label
    Public WithEvents Label3 As DataDynamics.ActiveReports.Label
    Public WithEvents Label5 As DataDynamics.ActiveReports.Label
    Public WithEvents Label11 As DataDynamics.ActiveReports.Label
    Public WithEvents Label12 As DataDynamics.ActiveReports.Label
    Public WithEvents Dato As DataDynamics.ActiveReports.TextBox
    Public WithEvents Label18 As DataDynamics.ActiveReports.Label
    Public WithEvents Label19 As DataDynamics.ActiveReports.Label
    Public WithEvents Label20 As DataDynamics.ActiveReports.Label
    Public WithEvents Label21 As DataDynamics.ActiveReports.Label
    Public WithEvents Label22 As DataDynamics.ActiveReports.Label
    Public WithEvents Period As DataDynamics.ActiveReports.TextBox
    Public WithEvents Label23 As DataDynamics.ActiveReports.Label
    Public WithEvents Urval As DataDynamics.ActiveReports.TextBox
    Public WithEvents lblNamn As DataDynamics.ActiveReports.Label
    Public WithEvents txtNamn As DataDynamics.ActiveReports.TextBox
    Public WithEvents Label24 As DataDynamics.ActiveReports.Label
    Public WithEvents Line4 As DataDynamics.ActiveReports.Line
	Public WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
	Public WithEvents DTotalPlus As DataDynamics.ActiveReports.Label
	Public WithEvents Label13 As DataDynamics.ActiveReports.Label
	Public WithEvents DTotalMinus As DataDynamics.ActiveReports.Label
    Public WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents dBeloppPlus As DataDynamics.ActiveReports.Label
    Friend WithEvents dBeloppMinus As DataDynamics.ActiveReports.Label
#End Region
End Class
End Namespace
