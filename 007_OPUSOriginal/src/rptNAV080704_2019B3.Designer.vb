<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class rptNAV080704_2019B3
    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim OleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNAV080704_2019B3))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line24 = New DataDynamics.ActiveReports.Line
        Me.Line32 = New DataDynamics.ActiveReports.Line
        Me.Line34 = New DataDynamics.ActiveReports.Line
        Me.Label45 = New DataDynamics.ActiveReports.Label
        Me.Label46 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.Line21 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line26 = New DataDynamics.ActiveReports.Line
        Me.Line27 = New DataDynamics.ActiveReports.Line
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.txtFieldP_1_1_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtFieldP_1_1_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtFieldP_1_2 = New DataDynamics.ActiveReports.TextBox
        Me.Line48 = New DataDynamics.ActiveReports.Line
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.Line30 = New DataDynamics.ActiveReports.Line
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Line37 = New DataDynamics.ActiveReports.Line
        Me.Line38 = New DataDynamics.ActiveReports.Line
        Me.Line39 = New DataDynamics.ActiveReports.Line
        Me.Line40 = New DataDynamics.ActiveReports.Line
        Me.Line23 = New DataDynamics.ActiveReports.Line
        Me.Line22 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.txtField_7_3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_8_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_9_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_11_2 = New DataDynamics.ActiveReports.TextBox
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.chkField_8_1 = New DataDynamics.ActiveReports.CheckBox
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox2 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_12_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_12_4 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_12_5 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_12_6 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox4 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox5 = New DataDynamics.ActiveReports.TextBox
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.txtField_11_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_RegDate = New DataDynamics.ActiveReports.TextBox
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.lbl = New DataDynamics.ActiveReports.Label
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.Barcode3 = New DataDynamics.ActiveReports.Barcode
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFieldP_1_1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFieldP_1_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFieldP_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_7_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_8_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_9_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_11_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_8_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_12_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_12_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_12_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_12_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_11_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_RegDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label3, Me.Line2, Me.Line14, Me.Line24, Me.Line32, Me.Line34, Me.Label45, Me.Label46, Me.Line1, Me.Line5, Me.Line6, Me.Line9, Me.Line10, Me.Line15, Me.Line18, Me.Line21, Me.Line3, Me.Line26, Me.Line27, Me.Label1, Me.Label2, Me.Label4, Me.Label5, Me.Line11, Me.txtFieldP_1_1_1, Me.txtFieldP_1_1_2, Me.txtFieldP_1_2, Me.Line48, Me.Line50, Me.Line30, Me.Line35, Me.Line37, Me.Line38, Me.Line39, Me.Line40, Me.Line23, Me.Line22, Me.Line4, Me.Line8, Me.Line13, Me.Line12, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.txtField_7_3, Me.txtField_8_2, Me.txtField_9_1, Me.txtField_11_2, Me.Label10, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label17, Me.Label18, Me.Label19, Me.Label20, Me.Label21, Me.Label22, Me.Label23, Me.Label24, Me.Label25, Me.Label26, Me.Label27, Me.chkField_8_1, Me.Label28, Me.Label29, Me.Label30, Me.Label31, Me.TextBox1, Me.TextBox2, Me.TextBox3, Me.txtField_12_2, Me.txtField_12_4, Me.txtField_12_5, Me.txtField_12_6, Me.TextBox4, Me.TextBox5, Me.Line7, Me.Line16, Me.txtField_11_1, Me.txtField_RegDate})
        Me.Detail.Height = 9.43417!
        Me.Detail.Name = "Detail"
        '
        'Label3
        '
        Me.Label3.Height = 0.2361111!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.39!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: left; vertical" & _
            "-align: middle; ddo-char-set: 1"
        Me.Label3.Text = "VURDERING AV ARBEIDSMULIGHET / SYKEMELDING"
        Me.Label3.Top = 0.2209999!
        Me.Label3.Width = 4.177001!
        '
        'Line2
        '
        Me.Line2.Height = 8.119982!
        Me.Line2.Left = 0.39!
        Me.Line2.LineWeight = 3.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 1.090001!
        Me.Line2.Width = 0.0!
        Me.Line2.X1 = 0.39!
        Me.Line2.X2 = 0.39!
        Me.Line2.Y1 = 1.090001!
        Me.Line2.Y2 = 9.209983!
        '
        'Line14
        '
        Me.Line14.Height = 0.3900013!
        Me.Line14.Left = 2.95!
        Me.Line14.LineWeight = 3.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 0.5400003!
        Me.Line14.Width = 0.0!
        Me.Line14.X1 = 2.95!
        Me.Line14.X2 = 2.95!
        Me.Line14.Y1 = 0.5400003!
        Me.Line14.Y2 = 0.9300016!
        '
        'Line24
        '
        Me.Line24.Height = 0.0!
        Me.Line24.Left = 0.39!
        Me.Line24.LineWeight = 3.0!
        Me.Line24.Name = "Line24"
        Me.Line24.Top = 1.090001!
        Me.Line24.Width = 7.22!
        Me.Line24.X1 = 0.39!
        Me.Line24.X2 = 7.61!
        Me.Line24.Y1 = 1.090001!
        Me.Line24.Y2 = 1.090001!
        '
        'Line32
        '
        Me.Line32.Height = 0.0!
        Me.Line32.Left = 0.39!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 4.019984!
        Me.Line32.Width = 7.22!
        Me.Line32.X1 = 0.39!
        Me.Line32.X2 = 7.61!
        Me.Line32.Y1 = 4.019984!
        Me.Line32.Y2 = 4.019984!
        '
        'Line34
        '
        Me.Line34.Height = 0.0!
        Me.Line34.Left = 1.0!
        Me.Line34.LineWeight = 1.0!
        Me.Line34.Name = "Line34"
        Me.Line34.Top = 4.209984!
        Me.Line34.Width = 6.61!
        Me.Line34.X1 = 1.0!
        Me.Line34.X2 = 7.61!
        Me.Line34.Y1 = 4.209984!
        Me.Line34.Y2 = 4.209984!
        '
        'Label45
        '
        Me.Label45.ClassName = "Mini"
        Me.Label45.Height = 0.1576389!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 5.59!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-family: Arial; font-size: 9pt; font-weight: bold; text-align: center; ddo-c" & _
            "har-set: 1"
        Me.Label45.Text = "Sykmeldtes eksemplar"
        Me.Label45.Top = 0.0!
        Me.Label45.Width = 1.535417!
        '
        'Label46
        '
        Me.Label46.ClassName = "Mini"
        Me.Label46.Height = 0.338!
        Me.Label46.HyperLink = Nothing
        Me.Label46.Left = 5.152!
        Me.Label46.Name = "Label46"
        Me.Label46.Style = "font-family: Arial; font-size: 9pt; ddo-char-set: 0"
        Me.Label46.Text = "Pasienten skal selv beholde dette eksemplaret                 Side 3 av 3"
        Me.Label46.Top = 0.1579999!
        Me.Label46.Width = 2.305!
        '
        'Line1
        '
        Me.Line1.Height = 0.3900013!
        Me.Line1.Left = 5.51!
        Me.Line1.LineWeight = 3.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.5400003!
        Me.Line1.Width = 0.0!
        Me.Line1.X1 = 5.51!
        Me.Line1.X2 = 5.51!
        Me.Line1.Y1 = 0.5400003!
        Me.Line1.Y2 = 0.9300016!
        '
        'Line5
        '
        Me.Line5.Height = 0.3900013!
        Me.Line5.Left = 7.61!
        Me.Line5.LineWeight = 3.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.5400003!
        Me.Line5.Width = 0.0!
        Me.Line5.X1 = 7.61!
        Me.Line5.X2 = 7.61!
        Me.Line5.Y1 = 0.5400003!
        Me.Line5.Y2 = 0.9300016!
        '
        'Line6
        '
        Me.Line6.Height = 0.3900004!
        Me.Line6.Left = 0.39!
        Me.Line6.LineWeight = 3.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.5400003!
        Me.Line6.Width = 0.0!
        Me.Line6.X1 = 0.39!
        Me.Line6.X2 = 0.39!
        Me.Line6.Y1 = 0.5400003!
        Me.Line6.Y2 = 0.9300007!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 0.39!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 2.090001!
        Me.Line9.Width = 7.22!
        Me.Line9.X1 = 0.39!
        Me.Line9.X2 = 7.61!
        Me.Line9.Y1 = 2.090001!
        Me.Line9.Y2 = 2.090001!
        '
        'Line10
        '
        Me.Line10.Height = 0.0!
        Me.Line10.Left = 0.39!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 2.710001!
        Me.Line10.Width = 7.22!
        Me.Line10.X1 = 0.39!
        Me.Line10.X2 = 7.61!
        Me.Line10.Y1 = 2.710001!
        Me.Line10.Y2 = 2.710001!
        '
        'Line15
        '
        Me.Line15.Height = 0.0!
        Me.Line15.Left = 0.39!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 3.709991!
        Me.Line15.Width = 7.22!
        Me.Line15.X1 = 0.39!
        Me.Line15.X2 = 7.61!
        Me.Line15.Y1 = 3.709991!
        Me.Line15.Y2 = 3.709991!
        '
        'Line18
        '
        Me.Line18.Height = 0.0!
        Me.Line18.Left = 0.39!
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 5.329984!
        Me.Line18.Width = 7.22!
        Me.Line18.X1 = 0.39!
        Me.Line18.X2 = 7.61!
        Me.Line18.Y1 = 5.329984!
        Me.Line18.Y2 = 5.329984!
        '
        'Line21
        '
        Me.Line21.Height = 0.0!
        Me.Line21.Left = 0.39!
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.Top = 5.839984!
        Me.Line21.Width = 7.22!
        Me.Line21.X1 = 0.39!
        Me.Line21.X2 = 7.61!
        Me.Line21.Y1 = 5.839984!
        Me.Line21.Y2 = 5.839984!
        '
        'Line3
        '
        Me.Line3.Height = 8.119982!
        Me.Line3.Left = 7.61!
        Me.Line3.LineWeight = 3.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 1.090001!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 7.61!
        Me.Line3.X2 = 7.61!
        Me.Line3.Y1 = 1.090001!
        Me.Line3.Y2 = 9.209983!
        '
        'Line26
        '
        Me.Line26.Height = 0.0!
        Me.Line26.Left = 0.39!
        Me.Line26.LineWeight = 3.0!
        Me.Line26.Name = "Line26"
        Me.Line26.Top = 9.21!
        Me.Line26.Width = 7.22!
        Me.Line26.X1 = 0.39!
        Me.Line26.X2 = 7.61!
        Me.Line26.Y1 = 9.21!
        Me.Line26.Y2 = 9.21!
        '
        'Line27
        '
        Me.Line27.Height = 8.119982!
        Me.Line27.Left = 1.0!
        Me.Line27.LineWeight = 1.0!
        Me.Line27.Name = "Line27"
        Me.Line27.Top = 1.090001!
        Me.Line27.Width = 0.0!
        Me.Line27.X1 = 1.0!
        Me.Line27.X2 = 1.0!
        Me.Line27.Y1 = 1.090001!
        Me.Line27.Y2 = 9.209983!
        '
        'Label1
        '
        Me.Label1.ClassName = "Mini"
        Me.Label1.Height = 0.1709992!
        Me.Label1.HyperLink = Nothing
        Me.Label1.Left = 0.39!
        Me.Label1.Name = "Label1"
        Me.Label1.Style = "font-family: Arial; font-size: 9pt; ddo-char-set: 0"
        Me.Label1.Text = "NAV 08-07.04 Bokmål Fastsatt 6.88 Endret 0.2019"
        Me.Label1.Top = 9.23!
        Me.Label1.Width = 3.62!
        '
        'Label2
        '
        Me.Label2.ClassName = "Mini"
        Me.Label2.Height = 0.15!
        Me.Label2.HyperLink = Nothing
        Me.Label2.Left = 0.41!
        Me.Label2.Name = "Label2"
        Me.Label2.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label2.Text = "Etternavn"
        Me.Label2.Top = 0.5400003!
        Me.Label2.Width = 1.037!
        '
        'Label4
        '
        Me.Label4.ClassName = "Mini"
        Me.Label4.Height = 0.15!
        Me.Label4.HyperLink = Nothing
        Me.Label4.Left = 2.97!
        Me.Label4.Name = "Label4"
        Me.Label4.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label4.Text = "Fornavn"
        Me.Label4.Top = 0.5400003!
        Me.Label4.Width = 1.037!
        '
        'Label5
        '
        Me.Label5.ClassName = "Mini"
        Me.Label5.Height = 0.15!
        Me.Label5.HyperLink = Nothing
        Me.Label5.Left = 5.542!
        Me.Label5.Name = "Label5"
        Me.Label5.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label5.Text = "Fødselsnummer"
        Me.Label5.Top = 0.5400003!
        Me.Label5.Width = 1.037!
        '
        'Line11
        '
        Me.Line11.Height = 0.0!
        Me.Line11.Left = 0.39!
        Me.Line11.LineWeight = 3.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 0.5400003!
        Me.Line11.Width = 7.22!
        Me.Line11.X1 = 0.39!
        Me.Line11.X2 = 7.61!
        Me.Line11.Y1 = 0.5400003!
        Me.Line11.Y2 = 0.5400003!
        '
        'txtFieldP_1_1_1
        '
        Me.txtFieldP_1_1_1.CanGrow = False
        Me.txtFieldP_1_1_1.DataField = "Field_1_1_1"
        Me.txtFieldP_1_1_1.Height = 0.197!
        Me.txtFieldP_1_1_1.Left = 0.406!
        Me.txtFieldP_1_1_1.MultiLine = False
        Me.txtFieldP_1_1_1.Name = "txtFieldP_1_1_1"
        Me.txtFieldP_1_1_1.Text = "Field_1_1_1"
        Me.txtFieldP_1_1_1.Top = 0.7130007!
        Me.txtFieldP_1_1_1.Width = 2.344!
        '
        'txtFieldP_1_1_2
        '
        Me.txtFieldP_1_1_2.CanGrow = False
        Me.txtFieldP_1_1_2.DataField = "Field_1_1_2"
        Me.txtFieldP_1_1_2.Height = 0.197!
        Me.txtFieldP_1_1_2.Left = 2.97!
        Me.txtFieldP_1_1_2.MultiLine = False
        Me.txtFieldP_1_1_2.Name = "txtFieldP_1_1_2"
        Me.txtFieldP_1_1_2.Text = "Field_1_1_2"
        Me.txtFieldP_1_1_2.Top = 0.7130007!
        Me.txtFieldP_1_1_2.Width = 2.464!
        '
        'txtFieldP_1_2
        '
        Me.txtFieldP_1_2.CanGrow = False
        Me.txtFieldP_1_2.DataField = "Field_1_2"
        Me.txtFieldP_1_2.Height = 0.197!
        Me.txtFieldP_1_2.Left = 5.542!
        Me.txtFieldP_1_2.MultiLine = False
        Me.txtFieldP_1_2.Name = "txtFieldP_1_2"
        Me.txtFieldP_1_2.Text = "Field_1_2"
        Me.txtFieldP_1_2.Top = 0.7130007!
        Me.txtFieldP_1_2.Width = 1.985!
        '
        'Line48
        '
        Me.Line48.Height = 0.0!
        Me.Line48.Left = 0.39!
        Me.Line48.LineWeight = 1.0!
        Me.Line48.Name = "Line48"
        Me.Line48.Top = 5.019984!
        Me.Line48.Width = 7.22!
        Me.Line48.X1 = 0.39!
        Me.Line48.X2 = 7.61!
        Me.Line48.Y1 = 5.019984!
        Me.Line48.Y2 = 5.019984!
        '
        'Line50
        '
        Me.Line50.Height = 0.5099998!
        Me.Line50.Left = 5.51!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 5.329984!
        Me.Line50.Width = 0.0!
        Me.Line50.X1 = 5.51!
        Me.Line50.X2 = 5.51!
        Me.Line50.Y1 = 5.329984!
        Me.Line50.Y2 = 5.839984!
        '
        'Line30
        '
        Me.Line30.Height = 0.0!
        Me.Line30.Left = 0.39!
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 6.659984!
        Me.Line30.Width = 7.22!
        Me.Line30.X1 = 0.39!
        Me.Line30.X2 = 7.61!
        Me.Line30.Y1 = 6.659984!
        Me.Line30.Y2 = 6.659984!
        '
        'Line35
        '
        Me.Line35.Height = 0.0!
        Me.Line35.Left = 0.39!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 6.97!
        Me.Line35.Width = 7.22!
        Me.Line35.X1 = 0.39!
        Me.Line35.X2 = 7.61!
        Me.Line35.Y1 = 6.97!
        Me.Line35.Y2 = 6.97!
        '
        'Line37
        '
        Me.Line37.Height = 0.0!
        Me.Line37.Left = 0.39!
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 7.97!
        Me.Line37.Width = 7.22!
        Me.Line37.X1 = 0.39!
        Me.Line37.X2 = 7.61!
        Me.Line37.Y1 = 7.97!
        Me.Line37.Y2 = 7.97!
        '
        'Line38
        '
        Me.Line38.Height = 0.0!
        Me.Line38.Left = 0.39!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 8.280001!
        Me.Line38.Width = 7.22!
        Me.Line38.X1 = 0.39!
        Me.Line38.X2 = 7.61!
        Me.Line38.Y1 = 8.280001!
        Me.Line38.Y2 = 8.280001!
        '
        'Line39
        '
        Me.Line39.Height = 0.0!
        Me.Line39.Left = 0.39!
        Me.Line39.LineWeight = 1.0!
        Me.Line39.Name = "Line39"
        Me.Line39.Top = 8.59!
        Me.Line39.Width = 7.22!
        Me.Line39.X1 = 0.39!
        Me.Line39.X2 = 7.61!
        Me.Line39.Y1 = 8.59!
        Me.Line39.Y2 = 8.59!
        '
        'Line40
        '
        Me.Line40.Height = 0.0!
        Me.Line40.Left = 0.39!
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.Top = 8.900001!
        Me.Line40.Width = 7.22!
        Me.Line40.X1 = 0.39!
        Me.Line40.X2 = 7.61!
        Me.Line40.Y1 = 8.900001!
        Me.Line40.Y2 = 8.900001!
        '
        'Line23
        '
        Me.Line23.Height = 2.24!
        Me.Line23.Left = 3.58!
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.Top = 6.97!
        Me.Line23.Width = 0.0!
        Me.Line23.X1 = 3.58!
        Me.Line23.X2 = 3.58!
        Me.Line23.Y1 = 6.97!
        Me.Line23.Y2 = 9.21!
        '
        'Line22
        '
        Me.Line22.Height = 0.0!
        Me.Line22.Left = 1.0!
        Me.Line22.LineWeight = 1.0!
        Me.Line22.Name = "Line22"
        Me.Line22.Top = 6.029984!
        Me.Line22.Width = 6.61!
        Me.Line22.X1 = 1.0!
        Me.Line22.X2 = 7.61!
        Me.Line22.Y1 = 6.029984!
        Me.Line22.Y2 = 6.029984!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 1.0!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 2.900001!
        Me.Line4.Width = 6.61!
        Me.Line4.X1 = 1.0!
        Me.Line4.X2 = 7.61!
        Me.Line4.Y1 = 2.900001!
        Me.Line4.Y2 = 2.900001!
        '
        'Line8
        '
        Me.Line8.Height = 0.0!
        Me.Line8.Left = 0.39!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 2.400001!
        Me.Line8.Width = 7.22!
        Me.Line8.X1 = 0.39!
        Me.Line8.X2 = 7.61!
        Me.Line8.Y1 = 2.400001!
        Me.Line8.Y2 = 2.400001!
        '
        'Line13
        '
        Me.Line13.Height = 0.0!
        Me.Line13.Left = 1.0!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 1.280001!
        Me.Line13.Width = 6.61!
        Me.Line13.X1 = 1.0!
        Me.Line13.X2 = 7.61!
        Me.Line13.Y1 = 1.280001!
        Me.Line13.Y2 = 1.280001!
        '
        'Line12
        '
        Me.Line12.Height = 0.0!
        Me.Line12.Left = 0.39!
        Me.Line12.LineWeight = 3.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 0.9300016!
        Me.Line12.Width = 7.22!
        Me.Line12.X1 = 0.39!
        Me.Line12.X2 = 7.61!
        Me.Line12.Y1 = 0.9300016!
        Me.Line12.Y2 = 0.9300016!
        '
        'Label6
        '
        Me.Label6.ClassName = "Mini"
        Me.Label6.Height = 0.15!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 1.05!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label6.Text = "Eventuelle andre innspill til NAV. Beskriv"
        Me.Label6.Top = 1.110001!
        Me.Label6.Width = 2.693!
        '
        'Label7
        '
        Me.Label7.ClassName = "Mini"
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 1.05!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label7.Text = "Beskriv nærmere"
        Me.Label7.Top = 2.73!
        Me.Label7.Width = 2.693!
        '
        'Label8
        '
        Me.Label8.ClassName = "Mini"
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 1.05!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label8.Text = "Andre innspill til erbeidsgiver"
        Me.Label8.Top = 4.039984!
        Me.Label8.Width = 2.693!
        '
        'Label9
        '
        Me.Label9.ClassName = "Mini"
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 1.05!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label9.Text = "Pasienten har ikke kunnet ivareta egne intresser. Begrunn"
        Me.Label9.Top = 5.859984!
        Me.Label9.Width = 3.266!
        '
        'txtField_7_3
        '
        Me.txtField_7_3.CanGrow = False
        Me.txtField_7_3.DataField = "Field_7_3"
        Me.txtField_7_3.Height = 0.7279999!
        Me.txtField_7_3.Left = 1.05!
        Me.txtField_7_3.Name = "txtField_7_3"
        Me.txtField_7_3.Text = "Field_7_3"
        Me.txtField_7_3.Top = 1.300001!
        Me.txtField_7_3.Width = 6.477!
        '
        'txtField_8_2
        '
        Me.txtField_8_2.CanGrow = False
        Me.txtField_8_2.DataField = "Field_8_2"
        Me.txtField_8_2.Height = 0.728!
        Me.txtField_8_2.Left = 1.05!
        Me.txtField_8_2.Name = "txtField_8_2"
        Me.txtField_8_2.Text = "Field_8_2"
        Me.txtField_8_2.Top = 2.920001!
        Me.txtField_8_2.Width = 6.477!
        '
        'txtField_9_1
        '
        Me.txtField_9_1.CanGrow = False
        Me.txtField_9_1.DataField = "Field_9_1"
        Me.txtField_9_1.Height = 0.728!
        Me.txtField_9_1.Left = 1.05!
        Me.txtField_9_1.Name = "txtField_9_1"
        Me.txtField_9_1.Text = "Field_9_1"
        Me.txtField_9_1.Top = 4.229984!
        Me.txtField_9_1.Width = 6.477!
        '
        'txtField_11_2
        '
        Me.txtField_11_2.CanGrow = False
        Me.txtField_11_2.DataField = "Field_11_2"
        Me.txtField_11_2.Height = 0.5719998!
        Me.txtField_11_2.Left = 1.05!
        Me.txtField_11_2.Name = "txtField_11_2"
        Me.txtField_11_2.Text = "Field_11_2"
        Me.txtField_11_2.Top = 6.049984!
        Me.txtField_11_2.Width = 6.477!
        '
        'Label10
        '
        Me.Label10.Height = 0.2049999!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 1.05!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label10.Text = "Melding til NAV"
        Me.Label10.Top = 2.14!
        Me.Label10.Width = 2.135!
        '
        'Label11
        '
        Me.Label11.Height = 0.2049999!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 1.05!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label11.Text = "Melding til arbeidsgiver"
        Me.Label11.Top = 3.75799!
        Me.Label11.Width = 2.135!
        '
        'Label12
        '
        Me.Label12.Height = 0.2049999!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 1.05!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label12.Text = "Tilbakedatering"
        Me.Label12.Top = 5.075984!
        Me.Label12.Width = 2.135!
        '
        'Label13
        '
        Me.Label13.Height = 0.2049999!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 1.05!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label13.Text = "Bekreftelse"
        Me.Label13.Top = 6.703984!
        Me.Label13.Width = 2.135!
        '
        'Label14
        '
        Me.Label14.Height = 0.2049999!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.511!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label14.Text = "8"
        Me.Label14.Top = 2.14!
        Me.Label14.Width = 0.385!
        '
        'Label15
        '
        Me.Label15.Height = 0.2049999!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 0.511!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label15.Text = "9"
        Me.Label15.Top = 3.75799!
        Me.Label15.Width = 0.385!
        '
        'Label16
        '
        Me.Label16.Height = 0.2049999!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 0.511!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label16.Text = "11"
        Me.Label16.Top = 5.075984!
        Me.Label16.Width = 0.385!
        '
        'Label17
        '
        Me.Label17.Height = 0.2049999!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.511!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label17.Text = "12"
        Me.Label17.Top = 6.703984!
        Me.Label17.Width = 0.385!
        '
        'Label18
        '
        Me.Label18.Height = 0.2049999!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 0.511!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label18.Text = "7.3"
        Me.Label18.Top = 1.522001!
        Me.Label18.Width = 0.385!
        '
        'Label19
        '
        Me.Label19.Height = 0.2049999!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.511!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label19.Text = "8.1"
        Me.Label19.Top = 2.447001!
        Me.Label19.Width = 0.385!
        '
        'Label20
        '
        Me.Label20.Height = 0.2049999!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 0.511!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label20.Text = "8.2"
        Me.Label20.Top = 3.136001!
        Me.Label20.Width = 0.385!
        '
        'Label21
        '
        Me.Label21.Height = 0.2049999!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 0.511!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label21.Text = "9.1"
        Me.Label21.Top = 4.423984!
        Me.Label21.Width = 0.385!
        '
        'Label22
        '
        Me.Label22.Height = 0.2049999!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.511!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label22.Text = "11.1"
        Me.Label22.Top = 5.482984!
        Me.Label22.Width = 0.385!
        '
        'Label23
        '
        Me.Label23.Height = 0.2049999!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 0.511!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label23.Text = "12.1"
        Me.Label23.Top = 7.365001!
        Me.Label23.Width = 0.385!
        '
        'Label24
        '
        Me.Label24.Height = 0.2049999!
        Me.Label24.HyperLink = Nothing
        Me.Label24.Left = 0.511!
        Me.Label24.Name = "Label24"
        Me.Label24.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label24.Text = "12.2"
        Me.Label24.Top = 8.035001!
        Me.Label24.Width = 0.385!
        '
        'Label25
        '
        Me.Label25.Height = 0.2049999!
        Me.Label25.HyperLink = Nothing
        Me.Label25.Left = 0.511!
        Me.Label25.Name = "Label25"
        Me.Label25.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label25.Text = "12.4"
        Me.Label25.Top = 8.342501!
        Me.Label25.Width = 0.385!
        '
        'Label26
        '
        Me.Label26.Height = 0.2049999!
        Me.Label26.HyperLink = Nothing
        Me.Label26.Left = 0.511!
        Me.Label26.Name = "Label26"
        Me.Label26.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label26.Text = "12.5"
        Me.Label26.Top = 8.630001!
        Me.Label26.Width = 0.385!
        '
        'Label27
        '
        Me.Label27.Height = 0.2049999!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 0.511!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label27.Text = "12.6"
        Me.Label27.Top = 8.938001!
        Me.Label27.Width = 0.385!
        '
        'chkField_8_1
        '
        Me.chkField_8_1.DataField = "Field_8_1"
        Me.chkField_8_1.Height = 0.205!
        Me.chkField_8_1.Left = 1.05!
        Me.chkField_8_1.Name = "chkField_8_1"
        Me.chkField_8_1.Style = ""
        Me.chkField_8_1.Text = "Ønskes bistand fra NAV nå?"
        Me.chkField_8_1.Top = 2.447001!
        Me.chkField_8_1.Width = 2.135!
        '
        'Label28
        '
        Me.Label28.Height = 0.3899998!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 1.05!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; vert" & _
            "ical-align: middle; ddo-char-set: 1"
        Me.Label28.Text = "Hvis denne sykmeldingen er tilbakedatert, oppgi dato for dokumenter- bar kontakt " & _
            "med pasienten (Kan leses av arbeidsgiver)"
        Me.Label28.Top = 5.389984!
        Me.Label28.Width = 4.384001!
        '
        'Label29
        '
        Me.Label29.Height = 0.2049999!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 0.511!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label29.Text = "11.2"
        Me.Label29.Top = 6.145984!
        Me.Label29.Width = 0.385!
        '
        'Label30
        '
        Me.Label30.Height = 0.3899998!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 1.05!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; vert" & _
            "ical-align: middle; ddo-char-set: 1"
        Me.Label30.Text = "Pasienten er kjent eller har vist legitimasjon."
        Me.Label30.Top = 7.280001!
        Me.Label30.Width = 2.26!
        '
        'Label31
        '
        Me.Label31.CanGrow = False
        Me.Label31.Height = 0.205!
        Me.Label31.Left = 1.05!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "vertical-align: middle"
        Me.Label31.Text = "Sykmelders navn"
        Me.Label31.Top = 8.035001!
        Me.Label31.Width = 2.344!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.Height = 0.205!
        Me.TextBox1.Left = 1.05!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "vertical-align: middle"
        Me.TextBox1.Text = "HPR-nummer"
        Me.TextBox1.Top = 8.343!
        Me.TextBox1.Width = 2.344!
        '
        'TextBox2
        '
        Me.TextBox2.CanGrow = False
        Me.TextBox2.Height = 0.205!
        Me.TextBox2.Left = 1.05!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Style = "vertical-align: middle"
        Me.TextBox2.Text = "Telefon"
        Me.TextBox2.Top = 8.63!
        Me.TextBox2.Width = 2.344!
        '
        'TextBox3
        '
        Me.TextBox3.CanGrow = False
        Me.TextBox3.Height = 0.205!
        Me.TextBox3.Left = 1.05!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Style = "vertical-align: middle"
        Me.TextBox3.Text = "Adresse"
        Me.TextBox3.Top = 8.938001!
        Me.TextBox3.Width = 2.344!
        '
        'txtField_12_2
        '
        Me.txtField_12_2.CanGrow = False
        Me.txtField_12_2.DataField = "Field_12_2"
        Me.txtField_12_2.Height = 0.205!
        Me.txtField_12_2.Left = 3.63!
        Me.txtField_12_2.MultiLine = False
        Me.txtField_12_2.Name = "txtField_12_2"
        Me.txtField_12_2.Style = "vertical-align: middle"
        Me.txtField_12_2.Text = "Field_12_2"
        Me.txtField_12_2.Top = 8.035001!
        Me.txtField_12_2.Width = 3.897!
        '
        'txtField_12_4
        '
        Me.txtField_12_4.CanGrow = False
        Me.txtField_12_4.DataField = "Field_12_4"
        Me.txtField_12_4.Height = 0.205!
        Me.txtField_12_4.Left = 3.63!
        Me.txtField_12_4.MultiLine = False
        Me.txtField_12_4.Name = "txtField_12_4"
        Me.txtField_12_4.Style = "vertical-align: middle"
        Me.txtField_12_4.Text = "Field_12_4"
        Me.txtField_12_4.Top = 8.343!
        Me.txtField_12_4.Width = 3.897!
        '
        'txtField_12_5
        '
        Me.txtField_12_5.CanGrow = False
        Me.txtField_12_5.DataField = "Field_12_5"
        Me.txtField_12_5.Height = 0.205!
        Me.txtField_12_5.Left = 3.63!
        Me.txtField_12_5.MultiLine = False
        Me.txtField_12_5.Name = "txtField_12_5"
        Me.txtField_12_5.Style = "vertical-align: middle"
        Me.txtField_12_5.Text = "Field_12_5"
        Me.txtField_12_5.Top = 8.63!
        Me.txtField_12_5.Width = 3.897!
        '
        'txtField_12_6
        '
        Me.txtField_12_6.CanGrow = False
        Me.txtField_12_6.DataField = "Field_12_6"
        Me.txtField_12_6.Height = 0.205!
        Me.txtField_12_6.Left = 3.63!
        Me.txtField_12_6.MultiLine = False
        Me.txtField_12_6.Name = "txtField_12_6"
        Me.txtField_12_6.Style = "vertical-align: middle"
        Me.txtField_12_6.Text = "Field_12_6"
        Me.txtField_12_6.Top = 8.938001!
        Me.txtField_12_6.Width = 3.897!
        '
        'TextBox4
        '
        Me.TextBox4.CanGrow = False
        Me.TextBox4.Height = 0.205!
        Me.TextBox4.Left = 3.713!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8pt; text-align: center; ddo-char-set: 1"
        Me.TextBox4.Text = "Dato"
        Me.TextBox4.Top = 7.670001!
        Me.TextBox4.Width = 1.0!
        '
        'TextBox5
        '
        Me.TextBox5.CanGrow = False
        Me.TextBox5.Height = 0.205!
        Me.TextBox5.Left = 5.167!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8pt; text-align: center; ddo-char-set: 1"
        Me.TextBox5.Text = "Underskrift"
        Me.TextBox5.Top = 7.670001!
        Me.TextBox5.Width = 2.36!
        '
        'Line7
        '
        Me.Line7.Height = 0.0!
        Me.Line7.Left = 3.713!
        Me.Line7.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 7.670001!
        Me.Line7.Width = 0.997!
        Me.Line7.X1 = 3.713!
        Me.Line7.X2 = 4.71!
        Me.Line7.Y1 = 7.670001!
        Me.Line7.Y2 = 7.670001!
        '
        'Line16
        '
        Me.Line16.Height = 0.0!
        Me.Line16.Left = 5.167!
        Me.Line16.LineStyle = DataDynamics.ActiveReports.LineStyle.Dash
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 7.670001!
        Me.Line16.Width = 2.36!
        Me.Line16.X1 = 5.167!
        Me.Line16.X2 = 7.527!
        Me.Line16.Y1 = 7.670001!
        Me.Line16.Y2 = 7.670001!
        '
        'txtField_11_1
        '
        Me.txtField_11_1.CanGrow = False
        Me.txtField_11_1.DataField = "Field_11_1"
        Me.txtField_11_1.Height = 0.197!
        Me.txtField_11_1.Left = 5.56!
        Me.txtField_11_1.MultiLine = False
        Me.txtField_11_1.Name = "txtField_11_1"
        Me.txtField_11_1.OutputFormat = resources.GetString("txtField_11_1.OutputFormat")
        Me.txtField_11_1.Style = "vertical-align: middle"
        Me.txtField_11_1.Text = "Field_11_1"
        Me.txtField_11_1.Top = 5.482984!
        Me.txtField_11_1.Width = 0.906!
        '
        'txtField_RegDate
        '
        Me.txtField_RegDate.CanGrow = False
        Me.txtField_RegDate.DataField = "RegDate"
        Me.txtField_RegDate.Height = 0.197!
        Me.txtField_RegDate.Left = 3.71!
        Me.txtField_RegDate.MultiLine = False
        Me.txtField_RegDate.Name = "txtField_RegDate"
        Me.txtField_RegDate.OutputFormat = resources.GetString("txtField_RegDate.OutputFormat")
        Me.txtField_RegDate.Style = "text-align: center; vertical-align: middle"
        Me.txtField_RegDate.Text = "RegDate"
        Me.txtField_RegDate.Top = 7.435!
        Me.txtField_RegDate.Width = 1.0!
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lbl})
        Me.PageHeader.Height = 0.8!
        Me.PageHeader.Name = "PageHeader"
        '
        'lbl
        '
        Me.lbl.Height = 0.2756944!
        Me.lbl.HyperLink = Nothing
        Me.lbl.Left = 0.39!
        Me.lbl.Name = "lbl"
        Me.lbl.Style = "font-size: 16pt; font-weight: bold"
        Me.lbl.Text = "B"
        Me.lbl.Top = 0.39!
        Me.lbl.Width = 0.2790003!
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Barcode3})
        Me.PageFooter.Height = 1.22!
        Me.PageFooter.Name = "PageFooter"
        '
        'Barcode3
        '
        Me.Barcode3.DataField = "BarCode"
        Me.Barcode3.Font = New System.Drawing.Font("Courier New", 8.0!)
        Me.Barcode3.Height = 0.43!
        Me.Barcode3.Left = 0.79!
        Me.Barcode3.Name = "Barcode3"
        Me.Barcode3.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_B
        Me.Barcode3.Top = 0.0!
        Me.Barcode3.Width = 6.82!
        '
        'rptNAV080704_2019B3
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
        Me.PrintWidth = 8.0!
        Me.ScriptLanguage = "VB.NET"
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; " & _
                    "font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font" & _
                    "-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: inherit; fon" & _
                    "t-size: 8pt; font-size-adjust: inherit; font-stretch: inherit", "Mini", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial Narrow; font-style: inherit; font-variant: inherit; font-weight: inherit;" & _
                    " font-size-adjust: inherit; font-stretch: inherit", "Mini Narrow", "Normal"))
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFieldP_1_1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFieldP_1_1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFieldP_1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_7_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_8_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_9_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_11_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_8_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_12_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_12_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_12_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_12_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_11_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_RegDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line32 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line34 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label45 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label46 As DataDynamics.ActiveReports.Label
    Friend WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents Line5 As DataDynamics.ActiveReports.Line
    Private WithEvents Line6 As DataDynamics.ActiveReports.Line
    Private WithEvents Line9 As DataDynamics.ActiveReports.Line
    Private WithEvents Line10 As DataDynamics.ActiveReports.Line
    Private WithEvents Line15 As DataDynamics.ActiveReports.Line
    Private WithEvents Line18 As DataDynamics.ActiveReports.Line
    Private WithEvents Line21 As DataDynamics.ActiveReports.Line
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line26 As DataDynamics.ActiveReports.Line
    Private WithEvents Line27 As DataDynamics.ActiveReports.Line
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents txtFieldP_1_1_1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line24 As DataDynamics.ActiveReports.Line
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents txtFieldP_1_1_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtFieldP_1_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line48 As DataDynamics.ActiveReports.Line
    Private WithEvents Line50 As DataDynamics.ActiveReports.Line
    Private WithEvents Line30 As DataDynamics.ActiveReports.Line
    Private WithEvents Line35 As DataDynamics.ActiveReports.Line
    Private WithEvents Line37 As DataDynamics.ActiveReports.Line
    Private WithEvents Line38 As DataDynamics.ActiveReports.Line
    Private WithEvents Line39 As DataDynamics.ActiveReports.Line
    Private WithEvents Line40 As DataDynamics.ActiveReports.Line
    Private WithEvents Line23 As DataDynamics.ActiveReports.Line
    Private WithEvents Line22 As DataDynamics.ActiveReports.Line
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents Line8 As DataDynamics.ActiveReports.Line
    Private WithEvents Line13 As DataDynamics.ActiveReports.Line
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_7_3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_8_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_9_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_11_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents Label15 As DataDynamics.ActiveReports.Label
    Private WithEvents Label16 As DataDynamics.ActiveReports.Label
    Private WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label20 As DataDynamics.ActiveReports.Label
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents Label23 As DataDynamics.ActiveReports.Label
    Private WithEvents Label24 As DataDynamics.ActiveReports.Label
    Private WithEvents Label25 As DataDynamics.ActiveReports.Label
    Private WithEvents Label26 As DataDynamics.ActiveReports.Label
    Private WithEvents Label27 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_8_1 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label28 As DataDynamics.ActiveReports.Label
    Private WithEvents Label29 As DataDynamics.ActiveReports.Label
    Private WithEvents Label30 As DataDynamics.ActiveReports.Label
    Private WithEvents Label31 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_12_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_12_4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_12_5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_12_6 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox4 As DataDynamics.ActiveReports.TextBox
    Private WithEvents TextBox5 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Line16 As DataDynamics.ActiveReports.Line
    Private WithEvents txtField_11_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_RegDate As DataDynamics.ActiveReports.TextBox
    Private WithEvents Barcode3 As DataDynamics.ActiveReports.Barcode
    Private WithEvents lbl As DataDynamics.ActiveReports.Label
End Class
