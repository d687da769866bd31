<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptKjOrtSpes
    Inherits DataDynamics.ActiveReports.ActiveReport

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Data Dynamics Active Reports Designer
    Private components As System.ComponentModel.IContainer
    ' NOTE: The following procedure is required by the Data Dynamics ActiveReports Designer
    ' It can be modified using the Data Dynamics ActiveReports Designer.
    ' Do not modify it using the code editor.
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptKjOrtSpes))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.lblInfo = New DataDynamics.ActiveReports.Label
        Me.lblPaymentPlan = New DataDynamics.ActiveReports.Label
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.txtTermin = New DataDynamics.ActiveReports.TextBox
        Me.txtForfall = New DataDynamics.ActiveReports.TextBox
        Me.txtStartsaldo = New DataDynamics.ActiveReports.TextBox
        Me.txtAvdrag = New DataDynamics.ActiveReports.TextBox
        Me.txtRenter = New DataDynamics.ActiveReports.TextBox
        Me.txtGebyr = New DataDynamics.ActiveReports.TextBox
        Me.txtBelop = New DataDynamics.ActiveReports.TextBox
        Me.txtSaldo = New DataDynamics.ActiveReports.TextBox
        Me.txtInvoiceDate = New DataDynamics.ActiveReports.TextBox
        Me.txtOCR = New DataDynamics.ActiveReports.TextBox
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.lblBusinessInfo = New DataDynamics.ActiveReports.Label
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.lblInvoiceDate = New DataDynamics.ActiveReports.Label
        Me.lblOCR = New DataDynamics.ActiveReports.Label
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.SumBelop = New DataDynamics.ActiveReports.TextBox
        Me.SumAvdrag = New DataDynamics.ActiveReports.TextBox
        Me.SumRenter = New DataDynamics.ActiveReports.TextBox
        Me.SumGebyr = New DataDynamics.ActiveReports.TextBox
        Me.txtEffRente = New DataDynamics.ActiveReports.TextBox
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lblAccountNo = New DataDynamics.ActiveReports.Label
        Me.txtAccountNo = New DataDynamics.ActiveReports.TextBox
        CType(Me.lblInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPaymentPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTermin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtForfall, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStartsaldo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAvdrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRenter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGebyr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaldo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInvoiceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOCR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBusinessInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblInvoiceDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOCR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumBelop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumAvdrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumRenter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SumGebyr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEffRente, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAccountNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblInfo, Me.lblPaymentPlan})
        Me.PageHeader1.Height = 1.065972!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'lblInfo
        '
        Me.lblInfo.Height = 0.826!
        Me.lblInfo.HyperLink = Nothing
        Me.lblInfo.Left = 0.0!
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Style = "font-weight: bold; ddo-char-set: 0"
        Me.lblInfo.Text = Nothing
        Me.lblInfo.Top = 0.0!
        Me.lblInfo.Width = 3.740278!
        '
        'lblPaymentPlan
        '
        Me.lblPaymentPlan.Height = 0.2951389!
        Me.lblPaymentPlan.HyperLink = Nothing
        Me.lblPaymentPlan.Left = 4.656!
        Me.lblPaymentPlan.MultiLine = False
        Me.lblPaymentPlan.Name = "lblPaymentPlan"
        Me.lblPaymentPlan.Style = "font-size: 12pt; font-weight: bold; ddo-char-set: 0"
        Me.lblPaymentPlan.Text = "Betalingsplan"
        Me.lblPaymentPlan.Top = 0.0!
        Me.lblPaymentPlan.Width = 1.844!
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtTermin, Me.txtForfall, Me.txtStartsaldo, Me.txtAvdrag, Me.txtRenter, Me.txtGebyr, Me.txtBelop, Me.txtSaldo, Me.txtInvoiceDate, Me.txtOCR})
        Me.Detail1.Height = 0.1574803!
        Me.Detail1.Name = "Detail1"
        '
        'txtTermin
        '
        Me.txtTermin.Height = 0.15625!
        Me.txtTermin.Left = 0.0!
        Me.txtTermin.Name = "txtTermin"
        Me.txtTermin.Style = "font-size: 8pt"
        Me.txtTermin.Text = Nothing
        Me.txtTermin.Top = 0.0!
        Me.txtTermin.Width = 0.4!
        '
        'txtForfall
        '
        Me.txtForfall.Height = 0.15625!
        Me.txtForfall.Left = 1.088!
        Me.txtForfall.Name = "txtForfall"
        Me.txtForfall.Style = "font-size: 8pt"
        Me.txtForfall.Text = Nothing
        Me.txtForfall.Top = 0.0!
        Me.txtForfall.Width = 0.6!
        '
        'txtStartsaldo
        '
        Me.txtStartsaldo.Height = 0.15625!
        Me.txtStartsaldo.Left = 1.725!
        Me.txtStartsaldo.Name = "txtStartsaldo"
        Me.txtStartsaldo.Style = "font-size: 8pt; text-align: right"
        Me.txtStartsaldo.Text = Nothing
        Me.txtStartsaldo.Top = 0.0!
        Me.txtStartsaldo.Width = 0.75!
        '
        'txtAvdrag
        '
        Me.txtAvdrag.Height = 0.15625!
        Me.txtAvdrag.Left = 2.518!
        Me.txtAvdrag.Name = "txtAvdrag"
        Me.txtAvdrag.Style = "font-size: 8pt; text-align: right"
        Me.txtAvdrag.Text = Nothing
        Me.txtAvdrag.Top = 0.0!
        Me.txtAvdrag.Width = 0.7!
        '
        'txtRenter
        '
        Me.txtRenter.Height = 0.15625!
        Me.txtRenter.Left = 3.259!
        Me.txtRenter.Name = "txtRenter"
        Me.txtRenter.Style = "font-size: 8pt; text-align: right"
        Me.txtRenter.Text = Nothing
        Me.txtRenter.Top = 0.0!
        Me.txtRenter.Width = 0.5!
        '
        'txtGebyr
        '
        Me.txtGebyr.Height = 0.1574803!
        Me.txtGebyr.Left = 3.807!
        Me.txtGebyr.Name = "txtGebyr"
        Me.txtGebyr.Style = "font-size: 8pt; text-align: right"
        Me.txtGebyr.Text = Nothing
        Me.txtGebyr.Top = 0.0!
        Me.txtGebyr.Width = 0.5!
        '
        'txtBelop
        '
        Me.txtBelop.Height = 0.15625!
        Me.txtBelop.Left = 4.342!
        Me.txtBelop.Name = "txtBelop"
        Me.txtBelop.Style = "font-size: 8pt; text-align: right"
        Me.txtBelop.Text = Nothing
        Me.txtBelop.Top = 0.0!
        Me.txtBelop.Width = 0.75!
        '
        'txtSaldo
        '
        Me.txtSaldo.Height = 0.15625!
        Me.txtSaldo.Left = 5.137!
        Me.txtSaldo.Name = "txtSaldo"
        Me.txtSaldo.Style = "font-size: 8pt; text-align: right"
        Me.txtSaldo.Text = Nothing
        Me.txtSaldo.Top = 0.0!
        Me.txtSaldo.Width = 0.75!
        '
        'txtInvoiceDate
        '
        Me.txtInvoiceDate.Height = 0.15625!
        Me.txtInvoiceDate.Left = 0.44!
        Me.txtInvoiceDate.Name = "txtInvoiceDate"
        Me.txtInvoiceDate.Style = "font-size: 8pt"
        Me.txtInvoiceDate.Text = Nothing
        Me.txtInvoiceDate.Top = 0.0!
        Me.txtInvoiceDate.Width = 0.6!
        '
        'txtOCR
        '
        Me.txtOCR.Height = 0.15625!
        Me.txtOCR.Left = 5.93!
        Me.txtOCR.Name = "txtOCR"
        Me.txtOCR.Style = "font-size: 8pt"
        Me.txtOCR.Text = Nothing
        Me.txtOCR.Top = 0.0!
        Me.txtOCR.Width = 0.91!
        '
        'PageFooter1
        '
        Me.PageFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblBusinessInfo})
        Me.PageFooter1.Height = 1.659859!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'lblBusinessInfo
        '
        Me.lblBusinessInfo.Height = 1.243!
        Me.lblBusinessInfo.HyperLink = Nothing
        Me.lblBusinessInfo.Left = 0.0!
        Me.lblBusinessInfo.Name = "lblBusinessInfo"
        Me.lblBusinessInfo.Style = "font-weight: bold; ddo-char-set: 0"
        Me.lblBusinessInfo.Text = Nothing
        Me.lblBusinessInfo.Top = 0.0!
        Me.lblBusinessInfo.Width = 3.740278!
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Line1, Me.lblInvoiceDate, Me.lblOCR})
        Me.GroupHeader1.Height = 0.2395834!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'Label1
        '
        Me.Label1.Height = 0.1574803!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.0!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-size: 8pt"
        Me.Label1.Text = "Termin"
        Me.Label1.Top = 0.0!
        Me.Label1.Width = 0.4!
        '
        'Label2
        '
        Me.Label2.Height = 0.1574803!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 1.088!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-size: 8pt"
        Me.Label2.Text = "Forfall"
        Me.Label2.Top = 0.0!
        Me.Label2.Width = 0.6!
        '
        'Label3
        '
        Me.Label3.Height = 0.1574803!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 1.725!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-size: 8pt; text-align: right"
        Me.Label3.Text = "Startsaldo"
        Me.Label3.Top = 0.0!
        Me.Label3.Width = 0.75!
        '
        'Label4
        '
        Me.Label4.Height = 0.1574803!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.518!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-size: 8pt; text-align: right"
        Me.Label4.Text = "Avdrag"
        Me.Label4.Top = 0.0!
        Me.Label4.Width = 0.7!
        '
        'Label5
        '
        Me.Label5.Height = 0.1574803!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 3.259!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-size: 8pt; text-align: right"
        Me.Label5.Text = "Renter"
        Me.Label5.Top = 0.0!
        Me.Label5.Width = 0.5!
        '
        'Label6
        '
        Me.Label6.Height = 0.1574803!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 3.807!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-size: 8pt; text-align: right"
        Me.Label6.Text = "Term.gebyr"
        Me.Label6.Top = 0.0!
        Me.Label6.Width = 0.5!
        '
        'Label7
        '
        Me.Label7.Height = 0.1574803!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 4.343!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-size: 8pt; text-align: right"
        Me.Label7.Text = "Term.beløp"
        Me.Label7.Top = 0.0!
        Me.Label7.Width = 0.75!
        '
        'Label8
        '
        Me.Label8.Height = 0.1574803!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 5.139!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-size: 8pt; text-align: right"
        Me.Label8.Text = "Sluttsaldo"
        Me.Label8.Top = 0.0!
        Me.Label8.Width = 0.75!
        '
        'Line1
        '
        Me.Line1.Height = 0.0!
        Me.Line1.Left = 0.0!
        Me.Line1.LineWeight = 1.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.1968504!
        Me.Line1.Width = 6.76!
        Me.Line1.X1 = 0.0!
        Me.Line1.X2 = 6.76!
        Me.Line1.Y1 = 0.1968504!
        Me.Line1.Y2 = 0.1968504!
        '
        'lblInvoiceDate
        '
        Me.lblInvoiceDate.Height = 0.1574803!
        Me.lblInvoiceDate.HyperLink = Nothing
        Me.lblInvoiceDate.Left = 0.44!
        Me.lblInvoiceDate.Name = "lblInvoiceDate"
        Me.lblInvoiceDate.Style = "font-size: 8pt"
        Me.lblInvoiceDate.Text = "Inv. date"
        Me.lblInvoiceDate.Top = 0.0!
        Me.lblInvoiceDate.Width = 0.6!
        '
        'lblOCR
        '
        Me.lblOCR.Height = 0.1574803!
        Me.lblOCR.HyperLink = Nothing
        Me.lblOCR.Left = 5.93!
        Me.lblOCR.Name = "lblOCR"
        Me.lblOCR.Style = "font-size: 8pt; text-align: left"
        Me.lblOCR.Text = "OCR"
        Me.lblOCR.Top = 0.0!
        Me.lblOCR.Width = 0.91!
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label9, Me.SumBelop, Me.SumAvdrag, Me.SumRenter, Me.SumGebyr, Me.txtEffRente, Me.Line2, Me.lblAccountNo, Me.txtAccountNo})
        Me.GroupFooter1.Height = 1.331201!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'Label9
        '
        Me.Label9.Height = 0.15625!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 0.0!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-size: 8pt"
        Me.Label9.Text = "Totalt:"
        Me.Label9.Top = 0.0!
        Me.Label9.Width = 0.7083333!
        '
        'SumBelop
        '
        Me.SumBelop.Height = 0.1574803!
        Me.SumBelop.Left = 4.344!
        Me.SumBelop.Name = "SumBelop"
        Me.SumBelop.Style = "font-size: 8pt; text-align: right"
        Me.SumBelop.Text = Nothing
        Me.SumBelop.Top = 0.0!
        Me.SumBelop.Width = 0.75!
        '
        'SumAvdrag
        '
        Me.SumAvdrag.Height = 0.15625!
        Me.SumAvdrag.Left = 2.518!
        Me.SumAvdrag.Name = "SumAvdrag"
        Me.SumAvdrag.Style = "font-size: 8pt; text-align: right"
        Me.SumAvdrag.Text = Nothing
        Me.SumAvdrag.Top = 0.0!
        Me.SumAvdrag.Width = 0.7!
        '
        'SumRenter
        '
        Me.SumRenter.Height = 0.15625!
        Me.SumRenter.Left = 3.258!
        Me.SumRenter.Name = "SumRenter"
        Me.SumRenter.Style = "font-size: 8pt; text-align: right"
        Me.SumRenter.Text = Nothing
        Me.SumRenter.Top = 0.0!
        Me.SumRenter.Width = 0.5!
        '
        'SumGebyr
        '
        Me.SumGebyr.Height = 0.15625!
        Me.SumGebyr.Left = 3.807!
        Me.SumGebyr.Name = "SumGebyr"
        Me.SumGebyr.Style = "font-size: 8pt; text-align: right"
        Me.SumGebyr.Text = Nothing
        Me.SumGebyr.Top = 0.0!
        Me.SumGebyr.Width = 0.5!
        '
        'txtEffRente
        '
        Me.txtEffRente.Height = 0.1574803!
        Me.txtEffRente.Left = 0.0!
        Me.txtEffRente.Name = "txtEffRente"
        Me.txtEffRente.Style = "font-size: 8pt"
        Me.txtEffRente.Text = Nothing
        Me.txtEffRente.Top = 0.327!
        Me.txtEffRente.Width = 3.858268!
        '
        'Line2
        '
        Me.Line2.Height = 0.0!
        Me.Line2.Left = 0.0!
        Me.Line2.LineWeight = 1.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 0.0!
        Me.Line2.Width = 6.76!
        Me.Line2.X1 = 0.0!
        Me.Line2.X2 = 6.76!
        Me.Line2.Y1 = 0.0!
        Me.Line2.Y2 = 0.0!
        '
        'lblAccountNo
        '
        Me.lblAccountNo.Height = 0.295!
        Me.lblAccountNo.HyperLink = Nothing
        Me.lblAccountNo.Left = 0.0!
        Me.lblAccountNo.MultiLine = False
        Me.lblAccountNo.Name = "lblAccountNo"
        Me.lblAccountNo.Style = "font-size: 12pt; font-weight: normal; ddo-char-set: 0"
        Me.lblAccountNo.Text = "Alle fakturaer bes innbetalt på kontonummer:"
        Me.lblAccountNo.Top = 0.6707795!
        Me.lblAccountNo.Width = 3.4!
        '
        'txtAccountNo
        '
        Me.txtAccountNo.Height = 0.3!
        Me.txtAccountNo.Left = 3.43!
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Style = "font-size: 12pt"
        Me.txtAccountNo.Text = Nothing
        Me.txtAccountNo.Top = 0.6707795!
        Me.txtAccountNo.Width = 3.631!
        '
        'rptKjOrtSpes
        '
        Me.MasterReport = False
        Me.PageSettings.Margins.Bottom = 0.5905512!
        Me.PageSettings.Margins.Left = 0.5905512!
        Me.PageSettings.Margins.Right = 0.5905512!
        Me.PageSettings.Margins.Top = 0.5905512!
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.PrintWidth = 7.0!
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" & _
                    "nt-size: 10pt; color: Black", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" & _
                    "lic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.lblInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPaymentPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTermin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtForfall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStartsaldo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAvdrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRenter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGebyr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaldo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInvoiceDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOCR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBusinessInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblInvoiceDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOCR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumBelop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumAvdrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumRenter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SumGebyr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEffRente, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAccountNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Public WithEvents lblInfo As DataDynamics.ActiveReports.Label
    Friend WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents Label1 As DataDynamics.ActiveReports.Label
    Friend WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents Label2 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label4 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label5 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label6 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label7 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
    Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
    Public WithEvents txtTermin As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtForfall As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtStartsaldo As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtAvdrag As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtRenter As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtGebyr As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtBelop As DataDynamics.ActiveReports.TextBox
    Public WithEvents txtSaldo As DataDynamics.ActiveReports.TextBox
    Public WithEvents SumBelop As DataDynamics.ActiveReports.TextBox
    Public WithEvents SumAvdrag As DataDynamics.ActiveReports.TextBox
    Public WithEvents SumRenter As DataDynamics.ActiveReports.TextBox
    Public WithEvents SumGebyr As DataDynamics.ActiveReports.TextBox
    Friend WithEvents txtEffRente As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Private WithEvents lblPaymentPlan As DataDynamics.ActiveReports.Label
    Private WithEvents txtInvoiceDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtOCR As DataDynamics.ActiveReports.TextBox
    Private WithEvents lblInvoiceDate As DataDynamics.ActiveReports.Label
    Private WithEvents lblOCR As DataDynamics.ActiveReports.Label
    Private WithEvents lblAccountNo As DataDynamics.ActiveReports.Label
    Private WithEvents lblBusinessInfo As DataDynamics.ActiveReports.Label
    Private WithEvents txtAccountNo As DataDynamics.ActiveReports.TextBox
End Class
