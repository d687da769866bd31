Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class rptSammandragManad
Inherits DataDynamics.ActiveReports.ActiveReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents dKonto As DataDynamics.ActiveReports.TextBox
    Friend WithEvents dText As DataDynamics.ActiveReports.TextBox
    Friend WithEvents dBeloppminus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents dBeloppplus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Friend WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Friend WithEvents lblSumma As DataDynamics.ActiveReports.Label
    Friend WithEvents dTotalMinus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents dTotalPlus As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
    Friend WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents lblSammandrag As DataDynamics.ActiveReports.Label
    Friend WithEvents lblKstAnsvar As DataDynamics.ActiveReports.Label
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents KstAnsvar As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Namn As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Datumfrom As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Datumtom As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label6 As DataDynamics.ActiveReports.Label
    Friend WithEvents txtDatum As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
    Friend WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSammandragManad))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.dKonto = New DataDynamics.ActiveReports.TextBox()
        Me.dText = New DataDynamics.ActiveReports.TextBox()
        Me.dBeloppminus = New DataDynamics.ActiveReports.TextBox()
        Me.dBeloppplus = New DataDynamics.ActiveReports.TextBox()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader()
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter()
        Me.lblSumma = New DataDynamics.ActiveReports.Label()
        Me.dTotalMinus = New DataDynamics.ActiveReports.TextBox()
        Me.dTotalPlus = New DataDynamics.ActiveReports.TextBox()
        Me.Line5 = New DataDynamics.ActiveReports.Line()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.lblSammandrag = New DataDynamics.ActiveReports.Label()
        Me.lblKstAnsvar = New DataDynamics.ActiveReports.Label()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.Label4 = New DataDynamics.ActiveReports.Label()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        Me.KstAnsvar = New DataDynamics.ActiveReports.TextBox()
        Me.Namn = New DataDynamics.ActiveReports.TextBox()
        Me.Datumfrom = New DataDynamics.ActiveReports.TextBox()
        Me.Datumtom = New DataDynamics.ActiveReports.TextBox()
        Me.Label6 = New DataDynamics.ActiveReports.Label()
        Me.txtDatum = New DataDynamics.ActiveReports.TextBox()
        Me.Label8 = New DataDynamics.ActiveReports.Label()
        Me.Label9 = New DataDynamics.ActiveReports.Label()
        Me.Label10 = New DataDynamics.ActiveReports.Label()
        Me.Label11 = New DataDynamics.ActiveReports.Label()
        Me.Line3 = New DataDynamics.ActiveReports.Line()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        CType(Me.dKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBeloppminus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dBeloppplus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSumma, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTotalMinus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dTotalPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSammandrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblKstAnsvar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KstAnsvar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Namn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Datumfrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Datumtom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDatum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.dKonto, Me.dText, Me.dBeloppminus, Me.dBeloppplus})
        Me.Detail.Height = 0.25!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'dKonto
        '
        Me.dKonto.Height = 0.1965278!
        Me.dKonto.Left = 1.96875!
        Me.dKonto.Name = "dKonto"
        Me.dKonto.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.dKonto.Text = Nothing
        Me.dKonto.Top = 0.0!
        Me.dKonto.Width = 0.5902778!
        '
        'dText
        '
        Me.dText.Height = 0.1965278!
        Me.dText.Left = 0.09861111!
        Me.dText.Name = "dText"
        Me.dText.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.dText.Text = Nothing
        Me.dText.Top = 0.0!
        Me.dText.Width = 1.771528!
        '
        'dBeloppminus
        '
        Me.dBeloppminus.Height = 0.1965278!
        Me.dBeloppminus.Left = 3.838889!
        Me.dBeloppminus.Name = "dBeloppminus"
        Me.dBeloppminus.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.dBeloppminus.Text = Nothing
        Me.dBeloppminus.Top = 0.0!
        Me.dBeloppminus.Width = 0.8854167!
        '
        'dBeloppplus
        '
        Me.dBeloppplus.Height = 0.1965278!
        Me.dBeloppplus.Left = 2.559028!
        Me.dBeloppplus.Name = "dBeloppplus"
        Me.dBeloppplus.Style = "font-size: 8pt; text-align: right; ddo-char-set: 1"
        Me.dBeloppplus.Text = Nothing
        Me.dBeloppplus.Top = 0.0!
        Me.dBeloppplus.Width = 0.8861111!
        '
        'ReportHeader
        '
        Me.ReportHeader.Height = 0.0!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblSumma, Me.dTotalMinus, Me.dTotalPlus, Me.Line5})
        Me.ReportFooter.Height = 0.3125!
        Me.ReportFooter.KeepTogether = True
        Me.ReportFooter.Name = "ReportFooter"
        '
        'lblSumma
        '
        Me.lblSumma.Height = 0.1875!
        Me.lblSumma.HyperLink = Nothing
        Me.lblSumma.Left = 1.979167!
        Me.lblSumma.Name = "lblSumma"
        Me.lblSumma.Style = "font-size: 8.5pt; font-weight: bold"
        Me.lblSumma.Text = "Summa:"
        Me.lblSumma.Top = 0.08333334!
        Me.lblSumma.Width = 0.5625!
        '
        'dTotalMinus
        '
        Me.dTotalMinus.Height = 0.1875!
        Me.dTotalMinus.Left = 3.854167!
        Me.dTotalMinus.Name = "dTotalMinus"
        Me.dTotalMinus.Style = "font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.dTotalMinus.Text = Nothing
        Me.dTotalMinus.Top = 0.08333334!
        Me.dTotalMinus.Width = 0.875!
        '
        'dTotalPlus
        '
        Me.dTotalPlus.Height = 0.1875!
        Me.dTotalPlus.Left = 2.572917!
        Me.dTotalPlus.Name = "dTotalPlus"
        Me.dTotalPlus.Style = "font-size: 8.5pt; font-weight: bold; text-align: right"
        Me.dTotalPlus.Text = Nothing
        Me.dTotalPlus.Top = 0.07291666!
        Me.dTotalPlus.Width = 0.875!
        '
        'Line5
        '
        Me.Line5.Height = 0.0!
        Me.Line5.Left = 2.5625!
        Me.Line5.LineWeight = 1.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.01041667!
        Me.Line5.Width = 2.166667!
        Me.Line5.X1 = 2.5625!
        Me.Line5.X2 = 4.729167!
        Me.Line5.Y1 = 0.01041667!
        Me.Line5.Y2 = 0.01041667!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblSammandrag, Me.lblKstAnsvar, Me.Label3, Me.Label4, Me.Label5, Me.KstAnsvar, Me.Namn, Me.Datumfrom, Me.Datumtom, Me.Label6, Me.txtDatum, Me.Label8, Me.Label9, Me.Label10, Me.Label11, Me.Line3, Me.Line4})
        Me.PageHeader.Height = 2.177083!
        Me.PageHeader.Name = "PageHeader"
        '
        'lblSammandrag
        '
        Me.lblSammandrag.Height = 0.3125!
        Me.lblSammandrag.HyperLink = Nothing
        Me.lblSammandrag.Left = 0.125!
        Me.lblSammandrag.Name = "lblSammandrag"
        Me.lblSammandrag.Style = "font-size: 16pt; font-weight: bold"
        Me.lblSammandrag.Text = "Sammandrag Transaktioner"
        Me.lblSammandrag.Top = 0.0625!
        Me.lblSammandrag.Width = 3.5!
        '
        'lblKstAnsvar
        '
        Me.lblKstAnsvar.Height = 0.25!
        Me.lblKstAnsvar.HyperLink = Nothing
        Me.lblKstAnsvar.Left = 3.687!
        Me.lblKstAnsvar.Name = "lblKstAnsvar"
        Me.lblKstAnsvar.Style = "font-size: 9pt; font-weight: bold"
        Me.lblKstAnsvar.Text = "Kostnadsställe:"
        Me.lblKstAnsvar.Top = 0.656!
        Me.lblKstAnsvar.Width = 1.0625!
        '
        'Label3
        '
        Me.Label3.Height = 0.25!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 3.6875!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 9pt; font-weight: bold"
        Me.Label3.Text = "Namn:"
        Me.Label3.Top = 0.125!
        Me.Label3.Width = 0.75!
        '
        'Label4
        '
        Me.Label4.Height = 0.25!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 3.687!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 9pt; font-weight: bold"
        Me.Label4.Text = "Datum from:"
        Me.Label4.Top = 1.156!
        Me.Label4.Width = 0.9375!
        '
        'Label5
        '
        Me.Label5.Height = 0.25!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.687!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 9pt; font-weight: bold"
        Me.Label5.Text = "Datum tom:"
        Me.Label5.Top = 1.406!
        Me.Label5.Width = 0.9375!
        '
        'KstAnsvar
        '
        Me.KstAnsvar.Height = 0.25!
        Me.KstAnsvar.Left = 4.812!
        Me.KstAnsvar.Name = "KstAnsvar"
        Me.KstAnsvar.Style = "font-size: 8.5pt"
        Me.KstAnsvar.Text = Nothing
        Me.KstAnsvar.Top = 0.656!
        Me.KstAnsvar.Width = 1.25!
        '
        'Namn
        '
        Me.Namn.Height = 0.531!
        Me.Namn.Left = 4.8125!
        Me.Namn.Name = "Namn"
        Me.Namn.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Namn.Text = Nothing
        Me.Namn.Top = 0.125!
        Me.Namn.Width = 1.32!
        '
        'Datumfrom
        '
        Me.Datumfrom.Height = 0.25!
        Me.Datumfrom.Left = 4.812!
        Me.Datumfrom.Name = "Datumfrom"
        Me.Datumfrom.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Datumfrom.Text = Nothing
        Me.Datumfrom.Top = 1.156!
        Me.Datumfrom.Width = 1.0!
        '
        'Datumtom
        '
        Me.Datumtom.Height = 0.25!
        Me.Datumtom.Left = 4.812!
        Me.Datumtom.Name = "Datumtom"
        Me.Datumtom.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.Datumtom.Text = Nothing
        Me.Datumtom.Top = 1.406!
        Me.Datumtom.Width = 1.0!
        '
        'Label6
        '
        Me.Label6.Height = 0.25!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 3.687!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 9pt; font-weight: bold"
        Me.Label6.Text = "Utskriftsdatum:"
        Me.Label6.Top = 0.906!
        Me.Label6.Width = 0.9375!
        '
        'txtDatum
        '
        Me.txtDatum.Height = 0.25!
        Me.txtDatum.Left = 4.812!
        Me.txtDatum.Name = "txtDatum"
        Me.txtDatum.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtDatum.Text = Nothing
        Me.txtDatum.Top = 0.906!
        Me.txtDatum.Width = 1.5625!
        '
        'Label8
        '
        Me.Label8.Height = 0.1972222!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 1.979167!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; font-weight: bold; ddo-char-set: 1"
        Me.Label8.Text = "Konto"
        Me.Label8.Top = 1.969444!
        Me.Label8.Width = 0.4916667!
        '
        'Label9
        '
        Me.Label9.Height = 0.1979167!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 0.1041667!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8.5pt; font-weight: bold"
        Me.Label9.Text = "Beskrivning"
        Me.Label9.Top = 1.96875!
        Me.Label9.Width = 0.8125!
        '
        'Label10
        '
        Me.Label10.Height = 0.1979167!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 3.854167!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-size: 8pt; font-weight: bold; text-align: center; ddo-char-set: 1"
        Me.Label10.Text = "Kredit"
        Me.Label10.Top = 1.96875!
        Me.Label10.Width = 0.8645833!
        '
        'Label11
        '
        Me.Label11.Height = 0.1979167!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 2.572917!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-size: 8pt; font-weight: bold; text-align: center; ddo-char-set: 1"
        Me.Label11.Text = "Debet"
        Me.Label11.Top = 1.96875!
        Me.Label11.Width = 0.8541667!
        '
        'Line3
        '
        Me.Line3.Height = 0.01041603!
        Me.Line3.Left = 0.1041667!
        Me.Line3.LineWeight = 1.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 1.916667!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 0.1041667!
        Me.Line3.X2 = 0.1041667!
        Me.Line3.Y1 = 1.927083!
        Me.Line3.Y2 = 1.916667!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 0.1145833!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 2.104167!
        Me.Line4.Width = 4.604167!
        Me.Line4.X1 = 0.1145833!
        Me.Line4.X2 = 4.71875!
        Me.Line4.Y1 = 2.104167!
        Me.Line4.Y2 = 2.104167!
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.25!
        Me.PageFooter.Name = "PageFooter"
        '
        'rptSammandragManad
        '
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 6.145833!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(My.Resources.ProjectResources.str121, "Heading4", "Normal"))
        CType(Me.dKonto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBeloppminus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dBeloppplus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSumma, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTotalMinus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dTotalPlus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSammandrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblKstAnsvar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KstAnsvar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Namn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Datumfrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Datumtom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDatum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
End Class
End Namespace
