<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rpt_NAV080704C2
  Inherits DataDynamics.ActiveReports.ActiveReport

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
  End Sub

  Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
  Friend WithEvents Label57 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label56 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label54 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label45 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label44 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label13 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label12 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label11 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label10 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label9 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label8 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label7 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label6 As DataDynamics.ActiveReports.Label
  Friend WithEvents Line1 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line3 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line4 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line5 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line6 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line7 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line8 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line9 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line10 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line13 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line15 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line16 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line17 As DataDynamics.ActiveReports.Line
  Friend WithEvents Label46 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label47 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label48 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label50 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label51 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label52 As DataDynamics.ActiveReports.Label
  Friend WithEvents Line18 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line19 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line20 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line21 As DataDynamics.ActiveReports.Line
  Friend WithEvents Label53 As DataDynamics.ActiveReports.Label
  Friend WithEvents Line22 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line23 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line24 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line25 As DataDynamics.ActiveReports.Line
  Friend WithEvents Label55 As DataDynamics.ActiveReports.Label
  Friend WithEvents Line26 As DataDynamics.ActiveReports.Line
  Friend WithEvents Line27 As DataDynamics.ActiveReports.Line
  Friend WithEvents Label58 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label59 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label60 As DataDynamics.ActiveReports.Label
  Friend WithEvents Label61 As DataDynamics.ActiveReports.Label
  Friend WithEvents txtField_C_1 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_2 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_3 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_4 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_5 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_6 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_7 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_8 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_9 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_10 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_11 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtField_C_12 As DataDynamics.ActiveReports.TextBox
  Friend WithEvents txtDato As DataDynamics.ActiveReports.TextBox
  Friend WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
  Friend WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
  Private WithEvents Label69 As DataDynamics.ActiveReports.Label

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rpt_NAV080704C2))
    Dim OleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource()
    Me.Detail = New DataDynamics.ActiveReports.Detail()
    Me.Label57 = New DataDynamics.ActiveReports.Label()
    Me.Label56 = New DataDynamics.ActiveReports.Label()
    Me.Label54 = New DataDynamics.ActiveReports.Label()
    Me.Label45 = New DataDynamics.ActiveReports.Label()
    Me.Label44 = New DataDynamics.ActiveReports.Label()
    Me.Label13 = New DataDynamics.ActiveReports.Label()
    Me.Label12 = New DataDynamics.ActiveReports.Label()
    Me.Label11 = New DataDynamics.ActiveReports.Label()
    Me.Label10 = New DataDynamics.ActiveReports.Label()
    Me.Label9 = New DataDynamics.ActiveReports.Label()
    Me.Label8 = New DataDynamics.ActiveReports.Label()
    Me.Label7 = New DataDynamics.ActiveReports.Label()
    Me.Label6 = New DataDynamics.ActiveReports.Label()
    Me.Line1 = New DataDynamics.ActiveReports.Line()
    Me.Line2 = New DataDynamics.ActiveReports.Line()
    Me.Line3 = New DataDynamics.ActiveReports.Line()
    Me.Line4 = New DataDynamics.ActiveReports.Line()
    Me.Line5 = New DataDynamics.ActiveReports.Line()
    Me.Line6 = New DataDynamics.ActiveReports.Line()
    Me.Line7 = New DataDynamics.ActiveReports.Line()
    Me.Line8 = New DataDynamics.ActiveReports.Line()
    Me.Line9 = New DataDynamics.ActiveReports.Line()
    Me.Line10 = New DataDynamics.ActiveReports.Line()
    Me.Line11 = New DataDynamics.ActiveReports.Line()
    Me.Line12 = New DataDynamics.ActiveReports.Line()
    Me.Line13 = New DataDynamics.ActiveReports.Line()
    Me.Line14 = New DataDynamics.ActiveReports.Line()
    Me.Line15 = New DataDynamics.ActiveReports.Line()
    Me.Line16 = New DataDynamics.ActiveReports.Line()
    Me.Line17 = New DataDynamics.ActiveReports.Line()
    Me.Label46 = New DataDynamics.ActiveReports.Label()
    Me.Label47 = New DataDynamics.ActiveReports.Label()
    Me.Label48 = New DataDynamics.ActiveReports.Label()
    Me.Label50 = New DataDynamics.ActiveReports.Label()
    Me.Label51 = New DataDynamics.ActiveReports.Label()
    Me.Label52 = New DataDynamics.ActiveReports.Label()
    Me.Line18 = New DataDynamics.ActiveReports.Line()
    Me.Line19 = New DataDynamics.ActiveReports.Line()
    Me.Line20 = New DataDynamics.ActiveReports.Line()
    Me.Line21 = New DataDynamics.ActiveReports.Line()
    Me.Label53 = New DataDynamics.ActiveReports.Label()
    Me.Line22 = New DataDynamics.ActiveReports.Line()
    Me.Line23 = New DataDynamics.ActiveReports.Line()
    Me.Line24 = New DataDynamics.ActiveReports.Line()
    Me.Line25 = New DataDynamics.ActiveReports.Line()
    Me.Label55 = New DataDynamics.ActiveReports.Label()
    Me.Line26 = New DataDynamics.ActiveReports.Line()
    Me.Line27 = New DataDynamics.ActiveReports.Line()
    Me.Label58 = New DataDynamics.ActiveReports.Label()
    Me.Label59 = New DataDynamics.ActiveReports.Label()
    Me.Label60 = New DataDynamics.ActiveReports.Label()
    Me.Label61 = New DataDynamics.ActiveReports.Label()
    Me.txtField_C_1 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_2 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_3 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_4 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_5 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_6 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_7 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_8 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_9 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_10 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_11 = New DataDynamics.ActiveReports.TextBox()
    Me.txtField_C_12 = New DataDynamics.ActiveReports.TextBox()
    Me.txtDato = New DataDynamics.ActiveReports.TextBox()
    Me.Label69 = New DataDynamics.ActiveReports.Label()
    Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
    Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
    CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label56, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label50, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label52, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label53, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label55, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label58, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label59, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label60, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_8, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_9, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_10, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_11, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtField_C_12, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDato, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label69, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
    '
    'Detail
    '
    Me.Detail.ColumnSpacing = 0.0!
    Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label57, Me.Label56, Me.Label54, Me.Label45, Me.Label44, Me.Label13, Me.Label12, Me.Label11, Me.Label10, Me.Label9, Me.Label8, Me.Label7, Me.Label6, Me.Line1, Me.Line2, Me.Line3, Me.Line4, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Line9, Me.Line10, Me.Line11, Me.Line12, Me.Line13, Me.Line14, Me.Line15, Me.Line16, Me.Line17, Me.Label46, Me.Label47, Me.Label48, Me.Label51, Me.Label52, Me.Line18, Me.Line19, Me.Line20, Me.Line21, Me.Label53, Me.Line22, Me.Line23, Me.Line24, Me.Line25, Me.Label55, Me.Line26, Me.Line27, Me.Label58, Me.Label59, Me.Label60, Me.Label61, Me.txtField_C_1, Me.txtField_C_2, Me.txtField_C_3, Me.txtField_C_4, Me.txtField_C_5, Me.txtField_C_6, Me.txtField_C_7, Me.txtField_C_8, Me.txtField_C_9, Me.txtField_C_10, Me.txtField_C_11, Me.txtField_C_12, Me.txtDato, Me.Label69, Me.Label50})
    Me.Detail.Height = 11.40625!
    Me.Detail.Name = "Detail"
    '
    'Label57
    '
    Me.Label57.ClassName = "Mini"
    Me.Label57.Height = 0.1576389!
    Me.Label57.HyperLink = Nothing
    Me.Label57.Left = 3.595251!
    Me.Label57.Name = "Label57"
    Me.Label57.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label57.Text = "Arbeidsgiver"
    Me.Label57.Top = 9.395555!
    Me.Label57.Width = 1.456944!
    '
    'Label56
    '
    Me.Label56.ClassName = "Mini"
    Me.Label56.Height = 0.1576389!
    Me.Label56.HyperLink = Nothing
    Me.Label56.Left = 0.6035835!
    Me.Label56.Name = "Label56"
    Me.Label56.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label56.Text = "Arbeidstaker"
    Me.Label56.Top = 9.395555!
    Me.Label56.Width = 1.45625!
    '
    'Label54
    '
    Me.Label54.ClassName = "Mini"
    Me.Label54.Height = 0.2756944!
    Me.Label54.HyperLink = Nothing
    Me.Label54.Left = 0.604!
    Me.Label54.Name = "Label54"
    Me.Label54.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label54.Text = "Evaluer tiltak som er gjennomført og angi muligheter for tilrettelegging i en eventuell ny periode. Evt. behov for sykmelders veiledning angående tilretteleggingen."
    Me.Label54.Top = 7.463305!
    Me.Label54.Width = 7.086111!
    '
    'Label45
    '
    Me.Label45.ClassName = "Mini"
    Me.Label45.Height = 0.2756944!
    Me.Label45.HyperLink = Nothing
    Me.Label45.Left = 4.894973!
    Me.Label45.Name = "Label45"
    Me.Label45.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label45.Text = "Dato for neste oppfølgingssamtale (senest før evt. ny konsultasjon):"
    Me.Label45.Top = 5.534139!
    Me.Label45.Width = 1.732639!
    '
    'Label44
    '
    Me.Label44.ClassName = "Mini"
    Me.Label44.Height = 0.2368056!
    Me.Label44.HyperLink = Nothing
    Me.Label44.Left = 0.5644165!
    Me.Label44.Name = "Label44"
    Me.Label44.Style = "font-family: Calibri; font-size: 10pt; font-weight: bold; ddo-char-set: 1"
    Me.Label44.Text = "Tilretteleggingstiltak"
    Me.Label44.Top = 2.108444!
    Me.Label44.Width = 3.070833!
    '
    'Label13
    '
    Me.Label13.ClassName = "Mini"
    Me.Label13.Height = 0.1576389!
    Me.Label13.HyperLink = Nothing
    Me.Label13.Left = 6.272751!
    Me.Label13.Name = "Label13"
    Me.Label13.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label13.Text = "Tlf. / Mobiltlf."
    Me.Label13.Top = 1.675805!
    Me.Label13.Width = 1.456944!
    '
    'Label12
    '
    Me.Label12.ClassName = "Mini"
    Me.Label12.Height = 0.1576389!
    Me.Label12.HyperLink = Nothing
    Me.Label12.Left = 6.272751!
    Me.Label12.Name = "Label12"
    Me.Label12.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label12.Text = "Tlf. / Mobiltlf."
    Me.Label12.Top = 1.360527!
    Me.Label12.Width = 1.456944!
    '
    'Label11
    '
    Me.Label11.ClassName = "Mini"
    Me.Label11.Height = 0.1576389!
    Me.Label11.HyperLink = Nothing
    Me.Label11.Left = 4.225528!
    Me.Label11.Name = "Label11"
    Me.Label11.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label11.Text = "Kontaktperson"
    Me.Label11.Top = 1.675805!
    Me.Label11.Width = 1.456944!
    '
    'Label10
    '
    Me.Label10.ClassName = "Mini"
    Me.Label10.Height = 0.1576389!
    Me.Label10.HyperLink = Nothing
    Me.Label10.Left = 4.225528!
    Me.Label10.Name = "Label10"
    Me.Label10.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label10.Text = "Nærmeste leders navn"
    Me.Label10.Top = 1.360527!
    Me.Label10.Width = 1.456944!
    '
    'Label9
    '
    Me.Label9.ClassName = "Mini"
    Me.Label9.Height = 0.1576389!
    Me.Label9.HyperLink = Nothing
    Me.Label9.Left = 0.604!
    Me.Label9.Name = "Label9"
    Me.Label9.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label9.Text = "Navn på eventuell bedriftshelsetjeneste"
    Me.Label9.Top = 1.675805!
    Me.Label9.Width = 2.204861!
    '
    'Label8
    '
    Me.Label8.ClassName = "Mini"
    Me.Label8.Height = 0.1576389!
    Me.Label8.HyperLink = Nothing
    Me.Label8.Left = 0.604!
    Me.Label8.Name = "Label8"
    Me.Label8.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label8.Text = "Arbeidsgiver"
    Me.Label8.Top = 1.360527!
    Me.Label8.Width = 1.45625!
    '
    'Label7
    '
    Me.Label7.ClassName = "Mini"
    Me.Label7.Height = 0.1576389!
    Me.Label7.HyperLink = Nothing
    Me.Label7.Left = 0.604!
    Me.Label7.Name = "Label7"
    Me.Label7.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label7.Text = "Arbeidstakerens navn"
    Me.Label7.Top = 1.045944!
    Me.Label7.Width = 1.45625!
    '
    'Label6
    '
    Me.Label6.ClassName = "Mini"
    Me.Label6.Height = 0.1576389!
    Me.Label6.HyperLink = Nothing
    Me.Label6.Left = 6.272751!
    Me.Label6.Name = "Label6"
    Me.Label6.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label6.Text = "Fødselsnummer (11 siffer)"
    Me.Label6.Top = 1.045944!
    Me.Label6.Width = 1.456944!
    '
    'Line1
    '
    Me.Line1.Height = 0.0!
    Me.Line1.Left = 0.5644165!
    Me.Line1.LineWeight = 1.0!
    Me.Line1.Name = "Line1"
    Me.Line1.Top = 1.045944!
    Me.Line1.Width = 7.204862!
    Me.Line1.X1 = 0.5644165!
    Me.Line1.X2 = 7.769279!
    Me.Line1.Y1 = 1.045944!
    Me.Line1.Y2 = 1.045944!
    '
    'Line2
    '
    Me.Line2.Height = 0.9444448!
    Me.Line2.Left = 0.5644165!
    Me.Line2.LineWeight = 1.0!
    Me.Line2.Name = "Line2"
    Me.Line2.Top = 1.045944!
    Me.Line2.Width = 0.0!
    Me.Line2.X1 = 0.5644165!
    Me.Line2.X2 = 0.5644165!
    Me.Line2.Y1 = 1.045944!
    Me.Line2.Y2 = 1.990389!
    '
    'Line3
    '
    Me.Line3.Height = 0.9444448!
    Me.Line3.Left = 7.769279!
    Me.Line3.LineWeight = 1.0!
    Me.Line3.Name = "Line3"
    Me.Line3.Top = 1.045944!
    Me.Line3.Width = 0.0!
    Me.Line3.X1 = 7.769279!
    Me.Line3.X2 = 7.769279!
    Me.Line3.Y1 = 1.045944!
    Me.Line3.Y2 = 1.990389!
    '
    'Line4
    '
    Me.Line4.Height = 0.0!
    Me.Line4.Left = 0.5644165!
    Me.Line4.LineWeight = 1.0!
    Me.Line4.Name = "Line4"
    Me.Line4.Top = 1.360527!
    Me.Line4.Width = 7.204862!
    Me.Line4.X1 = 0.5644165!
    Me.Line4.X2 = 7.769279!
    Me.Line4.Y1 = 1.360527!
    Me.Line4.Y2 = 1.360527!
    '
    'Line5
    '
    Me.Line5.Height = 0.0!
    Me.Line5.Left = 0.5644165!
    Me.Line5.LineWeight = 1.0!
    Me.Line5.Name = "Line5"
    Me.Line5.Top = 1.675805!
    Me.Line5.Width = 7.204862!
    Me.Line5.X1 = 0.5644165!
    Me.Line5.X2 = 7.769279!
    Me.Line5.Y1 = 1.675805!
    Me.Line5.Y2 = 1.675805!
    '
    'Line6
    '
    Me.Line6.Height = 0.0!
    Me.Line6.Left = 0.5644165!
    Me.Line6.LineWeight = 1.0!
    Me.Line6.Name = "Line6"
    Me.Line6.Top = 1.990389!
    Me.Line6.Width = 7.204862!
    Me.Line6.X1 = 0.5644165!
    Me.Line6.X2 = 7.769279!
    Me.Line6.Y1 = 1.990389!
    Me.Line6.Y2 = 1.990389!
    '
    'Line7
    '
    Me.Line7.Height = 0.1576388!
    Me.Line7.Left = 6.233862!
    Me.Line7.LineWeight = 1.0!
    Me.Line7.Name = "Line7"
    Me.Line7.Top = 1.045944!
    Me.Line7.Width = 0.0!
    Me.Line7.X1 = 6.233862!
    Me.Line7.X2 = 6.233862!
    Me.Line7.Y1 = 1.045944!
    Me.Line7.Y2 = 1.203583!
    '
    'Line8
    '
    Me.Line8.Height = 0.1576389!
    Me.Line8.Left = 6.233862!
    Me.Line8.LineWeight = 1.0!
    Me.Line8.Name = "Line8"
    Me.Line8.Top = 1.360527!
    Me.Line8.Width = 0.0!
    Me.Line8.X1 = 6.233862!
    Me.Line8.X2 = 6.233862!
    Me.Line8.Y1 = 1.360527!
    Me.Line8.Y2 = 1.518166!
    '
    'Line9
    '
    Me.Line9.Height = 0.157639!
    Me.Line9.Left = 6.233862!
    Me.Line9.LineWeight = 1.0!
    Me.Line9.Name = "Line9"
    Me.Line9.Top = 1.675805!
    Me.Line9.Width = 0.0!
    Me.Line9.X1 = 6.233862!
    Me.Line9.X2 = 6.233862!
    Me.Line9.Y1 = 1.675805!
    Me.Line9.Y2 = 1.833444!
    '
    'Line10
    '
    Me.Line10.Height = 0.1576389!
    Me.Line10.Left = 4.18664!
    Me.Line10.LineWeight = 1.0!
    Me.Line10.Name = "Line10"
    Me.Line10.Top = 1.360527!
    Me.Line10.Width = 0.0!
    Me.Line10.X1 = 4.18664!
    Me.Line10.X2 = 4.18664!
    Me.Line10.Y1 = 1.360527!
    Me.Line10.Y2 = 1.518166!
    '
    'Line11
    '
    Me.Line11.Height = 0.157639!
    Me.Line11.Left = 4.18664!
    Me.Line11.LineWeight = 1.0!
    Me.Line11.Name = "Line11"
    Me.Line11.Top = 1.675805!
    Me.Line11.Width = 0.0!
    Me.Line11.X1 = 4.18664!
    Me.Line11.X2 = 4.18664!
    Me.Line11.Y1 = 1.675805!
    Me.Line11.Y2 = 1.833444!
    '
    'Line12
    '
    Me.Line12.Height = 0.0!
    Me.Line12.Left = 0.5644165!
    Me.Line12.LineWeight = 1.0!
    Me.Line12.Name = "Line12"
    Me.Line12.Top = 2.305666!
    Me.Line12.Width = 7.204862!
    Me.Line12.X1 = 0.5644165!
    Me.Line12.X2 = 7.769279!
    Me.Line12.Y1 = 2.305666!
    Me.Line12.Y2 = 2.305666!
    '
    'Line13
    '
    Me.Line13.Height = 3.543056!
    Me.Line13.Left = 0.5644165!
    Me.Line13.LineWeight = 1.0!
    Me.Line13.Name = "Line13"
    Me.Line13.Top = 2.305666!
    Me.Line13.Width = 0.0!
    Me.Line13.X1 = 0.5644165!
    Me.Line13.X2 = 0.5644165!
    Me.Line13.Y1 = 2.305666!
    Me.Line13.Y2 = 5.848722!
    '
    'Line14
    '
    Me.Line14.Height = 3.543056!
    Me.Line14.Left = 7.769279!
    Me.Line14.LineWeight = 1.0!
    Me.Line14.Name = "Line14"
    Me.Line14.Top = 2.305666!
    Me.Line14.Width = 0.0!
    Me.Line14.X1 = 7.769279!
    Me.Line14.X2 = 7.769279!
    Me.Line14.Y1 = 2.305666!
    Me.Line14.Y2 = 5.848722!
    '
    'Line15
    '
    Me.Line15.Height = 0.0!
    Me.Line15.Left = 0.5644165!
    Me.Line15.LineWeight = 1.0!
    Me.Line15.Name = "Line15"
    Me.Line15.Top = 5.848722!
    Me.Line15.Width = 7.204862!
    Me.Line15.X1 = 0.5644165!
    Me.Line15.X2 = 7.769279!
    Me.Line15.Y1 = 5.848722!
    Me.Line15.Y2 = 5.848722!
    '
    'Line16
    '
    Me.Line16.Height = 0.3145828!
    Me.Line16.Left = 4.856084!
    Me.Line16.LineWeight = 1.0!
    Me.Line16.Name = "Line16"
    Me.Line16.Top = 5.534139!
    Me.Line16.Width = 0.0!
    Me.Line16.X1 = 4.856084!
    Me.Line16.X2 = 4.856084!
    Me.Line16.Y1 = 5.848722!
    Me.Line16.Y2 = 5.534139!
    '
    'Line17
    '
    Me.Line17.Height = 0.0!
    Me.Line17.Left = 4.856084!
    Me.Line17.LineWeight = 1.0!
    Me.Line17.Name = "Line17"
    Me.Line17.Top = 5.534139!
    Me.Line17.Width = 2.913195!
    Me.Line17.X1 = 4.856084!
    Me.Line17.X2 = 7.769279!
    Me.Line17.Y1 = 5.534139!
    Me.Line17.Y2 = 5.534139!
    '
    'Label46
    '
    Me.Label46.ClassName = "Mini"
    Me.Label46.Height = 0.1569444!
    Me.Label46.HyperLink = Nothing
    Me.Label46.Left = 0.604!
    Me.Label46.Name = "Label46"
    Me.Label46.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label46.Text = "Beskriv med utgangspunkt i nåværende arbeidsoppgaver / ansvarsområder:"
    Me.Label46.Top = 2.34525!
    Me.Label46.Width = 4.527083!
    '
    'Label47
    '
    Me.Label47.ClassName = "Mini"
    Me.Label47.Height = 0.1576389!
    Me.Label47.HyperLink = Nothing
    Me.Label47.Left = 0.604!
    Me.Label47.Name = "Label47"
    Me.Label47.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label47.Text = "Er det oppgaver som kan utføres / ikke utføres? Er det mulighet for alternative oppgaver / tilrettelegginger / tilpasninger? Er det behov for bistand"
    Me.Label47.Top = 2.502194!
    Me.Label47.Width = 7.125694!
    '
    'Label48
    '
    Me.Label48.ClassName = "Mini"
    Me.Label48.Height = 0.1569444!
    Me.Label48.HyperLink = Nothing
    Me.Label48.Left = 0.604!
    Me.Label48.Name = "Label48"
    Me.Label48.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label48.Text = "- til hva/fra hvem? Er det avtalt tiltak - tidsperiode?"
    Me.Label48.Top = 2.620944!
    Me.Label48.Width = 7.125694!
    '
    'Label50
    '
    Me.Label50.ClassName = "Mini"
    Me.Label50.Height = 0.2!
    Me.Label50.HyperLink = Nothing
    Me.Label50.Left = 0.5644165!
    Me.Label50.Name = "Label50"
    Me.Label50.Style = "font-family: Calibri; font-size: 10pt; font-weight: bold; ddo-char-set: 1"
    Me.Label50.Text = "Tilbakemelding fra arbeidsgiver til lege/sykmelder angående tilretteleggingsmuligheter"
    Me.Label50.Top = 0.16!
    Me.Label50.Width = 7.165278!
    '
    'Label51
    '
    Me.Label51.ClassName = "Mini"
    Me.Label51.Height = 0.6694444!
    Me.Label51.HyperLink = Nothing
    Me.Label51.Left = 0.5644165!
    Me.Label51.Name = "Label51"
    Me.Label51.Style = "font-family: Calibri; font-size: 10pt; ddo-char-set: 1"
    Me.Label51.Text = resources.GetString("Label51.Text")
    Me.Label51.Top = 0.3369165!
    Me.Label51.Width = 7.165278!
    '
    'Label52
    '
    Me.Label52.ClassName = "Mini"
    Me.Label52.Height = 0.2368056!
    Me.Label52.HyperLink = Nothing
    Me.Label52.Left = 0.5644165!
    Me.Label52.Name = "Label52"
    Me.Label52.Style = "font-family: Calibri; font-size: 10pt; font-weight: bold; ddo-char-set: 1"
    Me.Label52.Text = "Tilrettelegging ikke mulig - Begrunn"
    Me.Label52.Top = 5.966777!
    Me.Label52.Width = 3.070833!
    '
    'Line18
    '
    Me.Line18.Height = 0.0!
    Me.Line18.Left = 0.5644165!
    Me.Line18.LineWeight = 1.0!
    Me.Line18.Name = "Line18"
    Me.Line18.Top = 6.163999!
    Me.Line18.Width = 7.204862!
    Me.Line18.X1 = 0.5644165!
    Me.Line18.X2 = 7.769279!
    Me.Line18.Y1 = 6.163999!
    Me.Line18.Y2 = 6.163999!
    '
    'Line19
    '
    Me.Line19.Height = 0.9840279!
    Me.Line19.Left = 0.5644165!
    Me.Line19.LineWeight = 1.0!
    Me.Line19.Name = "Line19"
    Me.Line19.Top = 6.163999!
    Me.Line19.Width = 0.0!
    Me.Line19.X1 = 0.5644165!
    Me.Line19.X2 = 0.5644165!
    Me.Line19.Y1 = 6.163999!
    Me.Line19.Y2 = 7.148027!
    '
    'Line20
    '
    Me.Line20.Height = 0.0!
    Me.Line20.Left = 0.5644165!
    Me.Line20.LineWeight = 1.0!
    Me.Line20.Name = "Line20"
    Me.Line20.Top = 7.148027!
    Me.Line20.Width = 7.204862!
    Me.Line20.X1 = 0.5644165!
    Me.Line20.X2 = 7.769279!
    Me.Line20.Y1 = 7.148027!
    Me.Line20.Y2 = 7.148027!
    '
    'Line21
    '
    Me.Line21.Height = 0.9840279!
    Me.Line21.Left = 7.769279!
    Me.Line21.LineWeight = 1.0!
    Me.Line21.Name = "Line21"
    Me.Line21.Top = 6.163999!
    Me.Line21.Width = 0.0!
    Me.Line21.X1 = 7.769279!
    Me.Line21.X2 = 7.769279!
    Me.Line21.Y1 = 6.163999!
    Me.Line21.Y2 = 7.148027!
    '
    'Label53
    '
    Me.Label53.ClassName = "Mini"
    Me.Label53.Height = 0.2361111!
    Me.Label53.HyperLink = Nothing
    Me.Label53.Left = 0.5644165!
    Me.Label53.Name = "Label53"
    Me.Label53.Style = "font-family: Calibri; font-size: 10pt; font-weight: bold; text-justify: auto; ddo-char-set: 1"
    Me.Label53.Text = "Tilbakemeling til sykemelder tas med til en eventuell ny konsultasjon"
    Me.Label53.Top = 7.266083!
    Me.Label53.Width = 5.708195!
    '
    'Line22
    '
    Me.Line22.Height = 0.0!
    Me.Line22.Left = 0.5644165!
    Me.Line22.LineWeight = 1.0!
    Me.Line22.Name = "Line22"
    Me.Line22.Top = 7.463305!
    Me.Line22.Width = 7.204862!
    Me.Line22.X1 = 0.5644165!
    Me.Line22.X2 = 7.769279!
    Me.Line22.Y1 = 7.463305!
    Me.Line22.Y2 = 7.463305!
    '
    'Line23
    '
    Me.Line23.Height = 1.338195!
    Me.Line23.Left = 0.5644165!
    Me.Line23.LineWeight = 1.0!
    Me.Line23.Name = "Line23"
    Me.Line23.Top = 7.463305!
    Me.Line23.Width = 0.0!
    Me.Line23.X1 = 0.5644165!
    Me.Line23.X2 = 0.5644165!
    Me.Line23.Y1 = 7.463305!
    Me.Line23.Y2 = 8.8015!
    '
    'Line24
    '
    Me.Line24.Height = 0.0!
    Me.Line24.Left = 0.5644165!
    Me.Line24.LineWeight = 1.0!
    Me.Line24.Name = "Line24"
    Me.Line24.Top = 8.8015!
    Me.Line24.Width = 7.204862!
    Me.Line24.X1 = 0.5644165!
    Me.Line24.X2 = 7.769279!
    Me.Line24.Y1 = 8.8015!
    Me.Line24.Y2 = 8.8015!
    '
    'Line25
    '
    Me.Line25.Height = 1.338195!
    Me.Line25.Left = 7.769279!
    Me.Line25.LineWeight = 1.0!
    Me.Line25.Name = "Line25"
    Me.Line25.Top = 7.463305!
    Me.Line25.Width = 0.0!
    Me.Line25.X1 = 7.769279!
    Me.Line25.X2 = 7.769279!
    Me.Line25.Y1 = 7.463305!
    Me.Line25.Y2 = 8.8015!
    '
    'Label55
    '
    Me.Label55.ClassName = "Mini"
    Me.Label55.Height = 0.1576389!
    Me.Label55.HyperLink = Nothing
    Me.Label55.Left = 0.564!
    Me.Label55.Name = "Label55"
    Me.Label55.Style = "font-family: Calibri; font-size: 10pt; ddo-char-set: 1"
    Me.Label55.Text = "Dato:"
    Me.Label55.Top = 8.883749!
    Me.Label55.Width = 0.4333333!
    '
    'Line26
    '
    Me.Line26.Height = 0.0!
    Me.Line26.Left = 0.6035835!
    Me.Line26.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
    Me.Line26.LineWeight = 1.0!
    Me.Line26.Name = "Line26"
    Me.Line26.Top = 9.395555!
    Me.Line26.Width = 2.755554!
    Me.Line26.X1 = 0.6035835!
    Me.Line26.X2 = 3.359138!
    Me.Line26.Y1 = 9.395555!
    Me.Line26.Y2 = 9.395555!
    '
    'Line27
    '
    Me.Line27.Height = 0.0!
    Me.Line27.Left = 3.595251!
    Me.Line27.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
    Me.Line27.LineWeight = 1.0!
    Me.Line27.Name = "Line27"
    Me.Line27.Top = 9.395555!
    Me.Line27.Width = 2.756249!
    Me.Line27.X1 = 3.595251!
    Me.Line27.X2 = 6.3515!
    Me.Line27.Y1 = 9.395555!
    Me.Line27.Y2 = 9.395555!
    '
    'Label58
    '
    Me.Label58.ClassName = "Mini"
    Me.Label58.Height = 0.1569444!
    Me.Label58.HyperLink = Nothing
    Me.Label58.Left = 0.6035835!
    Me.Label58.Name = "Label58"
    Me.Label58.Style = "font-family: Calibri; font-size: 8pt; font-weight: bold; ddo-char-set: 1"
    Me.Label58.Text = "Arbeidstaker tar med tilbakemeldingen til lege/sykmelder ved neste konsultasjon."
    Me.Label58.Top = 9.67125!
    Me.Label58.Width = 7.125694!
    '
    'Label59
    '
    Me.Label59.ClassName = "Mini"
    Me.Label59.Height = 0.1569444!
    Me.Label59.HyperLink = Nothing
    Me.Label59.Left = 0.6035835!
    Me.Label59.Name = "Label59"
    Me.Label59.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label59.Text = "Opplysningene over kan også brukes i utformingen av en oppfølgingsplan som skal utarbeides senest ved 4 ukers sykefravær"
    Me.Label59.Top = 9.867783!
    Me.Label59.Width = 7.125694!
    '
    'Label60
    '
    Me.Label60.ClassName = "Mini"
    Me.Label60.Height = 0.5513889!
    Me.Label60.HyperLink = Nothing
    Me.Label60.Left = 0.6035835!
    Me.Label60.Name = "Label60"
    Me.Label60.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label60.Text = resources.GetString("Label60.Text")
    Me.Label60.Top = 10.10389!
    Me.Label60.Width = 7.125694!
    '
    'Label61
    '
    Me.Label61.ClassName = "Mini"
    Me.Label61.Height = 0.39375!
    Me.Label61.HyperLink = Nothing
    Me.Label61.Left = 0.6035835!
    Me.Label61.Name = "Label61"
    Me.Label61.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label61.Text = resources.GetString("Label61.Text")
    Me.Label61.Top = 10.73375!
    Me.Label61.Width = 7.125694!
    '
    'txtField_C_1
    '
    Me.txtField_C_1.CanGrow = False
    Me.txtField_C_1.DataField = "Field_C_1"
    Me.txtField_C_1.Height = 0.1965278!
    Me.txtField_C_1.Left = 0.604!
    Me.txtField_C_1.Name = "txtField_C_1"
    Me.txtField_C_1.Text = "Field_C_1"
    Me.txtField_C_1.Top = 1.164!
    Me.txtField_C_1.Width = 5.590278!
    '
    'txtField_C_2
    '
    Me.txtField_C_2.CanGrow = False
    Me.txtField_C_2.DataField = "Field_C_2"
    Me.txtField_C_2.Height = 0.1965278!
    Me.txtField_C_2.Left = 6.272751!
    Me.txtField_C_2.Name = "txtField_C_2"
    Me.txtField_C_2.Text = "Field_C_2"
    Me.txtField_C_2.Top = 1.164!
    Me.txtField_C_2.Width = 1.456944!
    '
    'txtField_C_3
    '
    Me.txtField_C_3.CanGrow = False
    Me.txtField_C_3.DataField = "Field_C_3"
    Me.txtField_C_3.Height = 0.1972222!
    Me.txtField_C_3.Left = 0.604!
    Me.txtField_C_3.Name = "txtField_C_3"
    Me.txtField_C_3.Text = "Field_C_3"
    Me.txtField_C_3.Top = 1.478583!
    Me.txtField_C_3.Width = 3.503472!
    '
    'txtField_C_4
    '
    Me.txtField_C_4.CanGrow = False
    Me.txtField_C_4.DataField = "Field_C_4"
    Me.txtField_C_4.Height = 0.1972222!
    Me.txtField_C_4.Left = 4.225528!
    Me.txtField_C_4.Name = "txtField_C_4"
    Me.txtField_C_4.Text = "Field_C_4"
    Me.txtField_C_4.Top = 1.478583!
    Me.txtField_C_4.Width = 1.96875!
    '
    'txtField_C_5
    '
    Me.txtField_C_5.CanGrow = False
    Me.txtField_C_5.DataField = "Field_C_5"
    Me.txtField_C_5.Height = 0.1972222!
    Me.txtField_C_5.Left = 6.272751!
    Me.txtField_C_5.Name = "txtField_C_5"
    Me.txtField_C_5.Text = "Field_C_5"
    Me.txtField_C_5.Top = 1.478583!
    Me.txtField_C_5.Width = 1.456944!
    '
    'txtField_C_6
    '
    Me.txtField_C_6.CanGrow = False
    Me.txtField_C_6.DataField = "Field_C_6"
    Me.txtField_C_6.Height = 0.1569444!
    Me.txtField_C_6.Left = 0.604!
    Me.txtField_C_6.Name = "txtField_C_6"
    Me.txtField_C_6.Text = "Field_C_6"
    Me.txtField_C_6.Top = 1.833444!
    Me.txtField_C_6.Width = 3.543056!
    '
    'txtField_C_7
    '
    Me.txtField_C_7.CanGrow = False
    Me.txtField_C_7.DataField = "Field_C_7"
    Me.txtField_C_7.Height = 0.1965278!
    Me.txtField_C_7.Left = 4.225528!
    Me.txtField_C_7.Name = "txtField_C_7"
    Me.txtField_C_7.Text = "Field_C_7"
    Me.txtField_C_7.Top = 1.833444!
    Me.txtField_C_7.Width = 1.96875!
    '
    'txtField_C_8
    '
    Me.txtField_C_8.CanGrow = False
    Me.txtField_C_8.DataField = "Field_C_8"
    Me.txtField_C_8.Height = 0.1965278!
    Me.txtField_C_8.Left = 6.272751!
    Me.txtField_C_8.Name = "txtField_C_8"
    Me.txtField_C_8.Text = "Field_C_8"
    Me.txtField_C_8.Top = 1.793861!
    Me.txtField_C_8.Width = 1.456944!
    '
    'txtField_C_9
    '
    Me.txtField_C_9.CanGrow = False
    Me.txtField_C_9.DataField = "Field_C_9"
    Me.txtField_C_9.Height = 2.677083!
    Me.txtField_C_9.Left = 0.604!
    Me.txtField_C_9.Name = "txtField_C_9"
    Me.txtField_C_9.Text = "Field_C_9"
    Me.txtField_C_9.Top = 2.817472!
    Me.txtField_C_9.Width = 7.125694!
    '
    'txtField_C_10
    '
    Me.txtField_C_10.CanGrow = False
    Me.txtField_C_10.DataField = "Field_C_10"
    Me.txtField_C_10.Height = 0.1972222!
    Me.txtField_C_10.Left = 6.6665!
    Me.txtField_C_10.MultiLine = False
    Me.txtField_C_10.Name = "txtField_C_10"
    Me.txtField_C_10.Text = "Field_C_10"
    Me.txtField_C_10.Top = 5.573027!
    Me.txtField_C_10.Width = 1.023611!
    '
    'txtField_C_11
    '
    Me.txtField_C_11.CanGrow = False
    Me.txtField_C_11.DataField = "Field_C_11"
    Me.txtField_C_11.Height = 0.9048611!
    Me.txtField_C_11.Left = 0.604!
    Me.txtField_C_11.Name = "txtField_C_11"
    Me.txtField_C_11.Text = "Field_C_11"
    Me.txtField_C_11.Top = 6.203583!
    Me.txtField_C_11.Width = 7.125694!
    '
    'txtField_C_12
    '
    Me.txtField_C_12.CanGrow = False
    Me.txtField_C_12.DataField = "Field_C_12"
    Me.txtField_C_12.Height = 1.023611!
    Me.txtField_C_12.Left = 0.604!
    Me.txtField_C_12.Name = "txtField_C_12"
    Me.txtField_C_12.Text = "Field_C_12"
    Me.txtField_C_12.Top = 7.739!
    Me.txtField_C_12.Width = 7.125694!
    '
    'txtDato
    '
    Me.txtDato.DataField = "RegDate"
    Me.txtDato.Height = 0.1965278!
    Me.txtDato.Left = 0.9973334!
    Me.txtDato.Name = "txtDato"
    Me.txtDato.OutputFormat = resources.GetString("txtDato.OutputFormat")
    Me.txtDato.Text = "Dato"
    Me.txtDato.Top = 8.883749!
    Me.txtDato.Width = 0.9840278!
    '
    'Label69
    '
    Me.Label69.Height = 0.1576389!
    Me.Label69.HyperLink = Nothing
    Me.Label69.Left = 0.6035835!
    Me.Label69.Name = "Label69"
    Me.Label69.Style = "font-family: Calibri; font-size: 8pt; ddo-char-set: 1"
    Me.Label69.Text = "NAV 08-07.04 Bokmål Fastsatt 6.88 Endret 07.2011 Bakside del C"
    Me.Label69.Top = 11.19!
    Me.Label69.Width = 3.812!
    '
    'PageHeader
    '
    Me.PageHeader.Height = 0.0!
    Me.PageHeader.Name = "PageHeader"
    '
    'PageFooter
    '
    Me.PageFooter.Height = 0.0!
    Me.PageFooter.Name = "PageFooter"
    '
    'rpt_NAV080704C2
    '
    Me.MasterReport = False
    OleDBDataSource1.ConnectionString = Nothing
    OleDBDataSource1.SQL = Nothing
    Me.DataSource = OleDBDataSource1
    Me.PageSettings.DefaultPaperSize = False
    Me.PageSettings.Margins.Bottom = 0.0!
    Me.PageSettings.Margins.Left = 0.0!
    Me.PageSettings.Margins.Right = 0.0!
    Me.PageSettings.Margins.Top = 0.0!
    Me.PageSettings.PaperHeight = 11.69291!
    Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
    Me.PageSettings.PaperWidth = 8.266666!
    Me.PrintWidth = 8.194445!
    Me.ScriptLanguage = "VB.NET"
    Me.Sections.Add(Me.PageHeader)
    Me.Sections.Add(Me.Detail)
    Me.Sections.Add(Me.PageFooter)
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: inherit; font-size: 8pt; font-size-adjust: inherit; font-stretch: inherit", "Mini", "Normal"))
    Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial Narrow; font-style: inherit; font-variant: inherit; font-weight: inherit; font-size-adjust: inherit; font-stretch: inherit", "Mini Narrow", "Normal"))
    CType(Me.Label57, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label56, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label50, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label51, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label52, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label53, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label55, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label58, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label59, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label60, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label61, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_8, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_9, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_10, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_11, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtField_C_12, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDato, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label69, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
  End Sub
End Class
