Imports OPUS.Original
Namespace Global.OPUS.Original
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptNAV080704_2019C2

    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line25 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line32 As DataDynamics.ActiveReports.Line
    Friend WithEvents Label45 As DataDynamics.ActiveReports.Label
    Friend WithEvents Label46 As DataDynamics.ActiveReports.Label
    Friend WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Friend WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Friend WithEvents Label3 As DataDynamics.ActiveReports.Label
    Private WithEvents Line1 As DataDynamics.ActiveReports.Line
    Private WithEvents Line5 As DataDynamics.ActiveReports.Line
    Private WithEvents Line6 As DataDynamics.ActiveReports.Line
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Line8 As DataDynamics.ActiveReports.Line
    Private WithEvents Line9 As DataDynamics.ActiveReports.Line
    Private WithEvents Line10 As DataDynamics.ActiveReports.Line
    Private WithEvents Line15 As DataDynamics.ActiveReports.Line
    Private WithEvents Line17 As DataDynamics.ActiveReports.Line
    Private WithEvents Line22 As DataDynamics.ActiveReports.Line
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line26 As DataDynamics.ActiveReports.Line
    Private WithEvents Line27 As DataDynamics.ActiveReports.Line
    Private WithEvents Line31 As DataDynamics.ActiveReports.Line
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents txtFieldP_1_1_1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line24 As DataDynamics.ActiveReports.Line
    Private WithEvents Line16 As DataDynamics.ActiveReports.Line
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents txtFieldP_1_1_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtFieldP_1_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents Line13 As DataDynamics.ActiveReports.Line
    Private WithEvents Line43 As DataDynamics.ActiveReports.Line
    Private WithEvents Line48 As DataDynamics.ActiveReports.Line
    Private WithEvents Line49 As DataDynamics.ActiveReports.Line
    Private WithEvents Line50 As DataDynamics.ActiveReports.Line
    Private WithEvents Line20 As DataDynamics.ActiveReports.Line
    Private WithEvents Line23 As DataDynamics.ActiveReports.Line
    Private WithEvents Line38 As DataDynamics.ActiveReports.Line
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Label16 As DataDynamics.ActiveReports.Label
    Private WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_4_3_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_3_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_5_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_5_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_4_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_4_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents Label23 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_4_3_4 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label30 As DataDynamics.ActiveReports.Label
    Private WithEvents Label32 As DataDynamics.ActiveReports.Label
    Private WithEvents Label33 As DataDynamics.ActiveReports.Label
    Private WithEvents Label34 As DataDynamics.ActiveReports.Label
    Private WithEvents Label35 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_4_4_3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label38 As DataDynamics.ActiveReports.Label
    Private WithEvents Label39 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_5_1 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label40 As DataDynamics.ActiveReports.Label
    Private WithEvents Label41 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_5_1_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label42 As DataDynamics.ActiveReports.Label
    Private WithEvents Label43 As DataDynamics.ActiveReports.Label
    Private WithEvents Label47 As DataDynamics.ActiveReports.Label
    Private WithEvents Label48 As DataDynamics.ActiveReports.Label
    Private WithEvents Label49 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_7_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Barcode3 As DataDynamics.ActiveReports.Barcode
    Private WithEvents lbl As DataDynamics.ActiveReports.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim OleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNAV080704_2019C2))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.Line2 = New DataDynamics.ActiveReports.Line()
        Me.Line12 = New DataDynamics.ActiveReports.Line()
        Me.Line14 = New DataDynamics.ActiveReports.Line()
        Me.Line24 = New DataDynamics.ActiveReports.Line()
        Me.Line25 = New DataDynamics.ActiveReports.Line()
        Me.Line32 = New DataDynamics.ActiveReports.Line()
        Me.Label45 = New DataDynamics.ActiveReports.Label()
        Me.Label46 = New DataDynamics.ActiveReports.Label()
        Me.Line1 = New DataDynamics.ActiveReports.Line()
        Me.Line5 = New DataDynamics.ActiveReports.Line()
        Me.Line6 = New DataDynamics.ActiveReports.Line()
        Me.Line7 = New DataDynamics.ActiveReports.Line()
        Me.Line8 = New DataDynamics.ActiveReports.Line()
        Me.Line9 = New DataDynamics.ActiveReports.Line()
        Me.Line10 = New DataDynamics.ActiveReports.Line()
        Me.Line15 = New DataDynamics.ActiveReports.Line()
        Me.Line17 = New DataDynamics.ActiveReports.Line()
        Me.Line22 = New DataDynamics.ActiveReports.Line()
        Me.Line3 = New DataDynamics.ActiveReports.Line()
        Me.Line26 = New DataDynamics.ActiveReports.Line()
        Me.Line27 = New DataDynamics.ActiveReports.Line()
        Me.Line31 = New DataDynamics.ActiveReports.Line()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Label4 = New DataDynamics.ActiveReports.Label()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        Me.Line11 = New DataDynamics.ActiveReports.Line()
        Me.txtFieldP_1_1_1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFieldP_1_1_2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtFieldP_1_2 = New DataDynamics.ActiveReports.TextBox()
        Me.Line16 = New DataDynamics.ActiveReports.Line()
        Me.Line4 = New DataDynamics.ActiveReports.Line()
        Me.Line13 = New DataDynamics.ActiveReports.Line()
        Me.Line43 = New DataDynamics.ActiveReports.Line()
        Me.Line48 = New DataDynamics.ActiveReports.Line()
        Me.Line49 = New DataDynamics.ActiveReports.Line()
        Me.Line50 = New DataDynamics.ActiveReports.Line()
        Me.Line20 = New DataDynamics.ActiveReports.Line()
        Me.Line23 = New DataDynamics.ActiveReports.Line()
        Me.Line38 = New DataDynamics.ActiveReports.Line()
        Me.Label10 = New DataDynamics.ActiveReports.Label()
        Me.Label14 = New DataDynamics.ActiveReports.Label()
        Me.Label8 = New DataDynamics.ActiveReports.Label()
        Me.Label9 = New DataDynamics.ActiveReports.Label()
        Me.Label11 = New DataDynamics.ActiveReports.Label()
        Me.Label12 = New DataDynamics.ActiveReports.Label()
        Me.Label16 = New DataDynamics.ActiveReports.Label()
        Me.Label17 = New DataDynamics.ActiveReports.Label()
        Me.txtField_4_3_1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtField_4_3_2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtField_4_5_1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtField_4_5_2 = New DataDynamics.ActiveReports.TextBox()
        Me.txtField_4_4_1 = New DataDynamics.ActiveReports.TextBox()
        Me.txtField_4_4_2 = New DataDynamics.ActiveReports.TextBox()
        Me.Label22 = New DataDynamics.ActiveReports.Label()
        Me.Label23 = New DataDynamics.ActiveReports.Label()
        Me.chkField_4_3_4 = New DataDynamics.ActiveReports.CheckBox()
        Me.Label30 = New DataDynamics.ActiveReports.Label()
        Me.Label32 = New DataDynamics.ActiveReports.Label()
        Me.Label33 = New DataDynamics.ActiveReports.Label()
        Me.Label34 = New DataDynamics.ActiveReports.Label()
        Me.Label35 = New DataDynamics.ActiveReports.Label()
        Me.txtField_4_4_3 = New DataDynamics.ActiveReports.TextBox()
        Me.Label38 = New DataDynamics.ActiveReports.Label()
        Me.Label39 = New DataDynamics.ActiveReports.Label()
        Me.chkField_5_1 = New DataDynamics.ActiveReports.CheckBox()
        Me.Label40 = New DataDynamics.ActiveReports.Label()
        Me.Label41 = New DataDynamics.ActiveReports.Label()
        Me.txtField_5_1_1 = New DataDynamics.ActiveReports.TextBox()
        Me.Label42 = New DataDynamics.ActiveReports.Label()
        Me.Label43 = New DataDynamics.ActiveReports.Label()
        Me.Label47 = New DataDynamics.ActiveReports.Label()
        Me.Label48 = New DataDynamics.ActiveReports.Label()
        Me.Label49 = New DataDynamics.ActiveReports.Label()
        Me.txtField_7_1 = New DataDynamics.ActiveReports.TextBox()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.lbl = New DataDynamics.ActiveReports.Label()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.Barcode3 = New DataDynamics.ActiveReports.Barcode()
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
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_3_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_3_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_5_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_5_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_4_3_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_5_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_5_1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_7_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label3, Me.Line2, Me.Line12, Me.Line14, Me.Line24, Me.Line25, Me.Line32, Me.Label45, Me.Label46, Me.Line1, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Line9, Me.Line10, Me.Line15, Me.Line17, Me.Line22, Me.Line3, Me.Line26, Me.Line27, Me.Line31, Me.Label1, Me.Label2, Me.Label4, Me.Label5, Me.Line11, Me.txtFieldP_1_1_1, Me.txtFieldP_1_1_2, Me.txtFieldP_1_2, Me.Line16, Me.Line4, Me.Line13, Me.Line43, Me.Line48, Me.Line49, Me.Line50, Me.Line20, Me.Line23, Me.Line38, Me.Label10, Me.Label14, Me.Label8, Me.Label9, Me.Label11, Me.Label12, Me.Label16, Me.Label17, Me.txtField_4_3_1, Me.txtField_4_3_2, Me.txtField_4_5_1, Me.txtField_4_5_2, Me.txtField_4_4_1, Me.txtField_4_4_2, Me.Label22, Me.Label23, Me.chkField_4_3_4, Me.Label30, Me.Label32, Me.Label33, Me.Label34, Me.Label35, Me.txtField_4_4_3, Me.Label38, Me.Label39, Me.chkField_5_1, Me.Label40, Me.Label41, Me.txtField_5_1_1, Me.Label42, Me.Label43, Me.Label47, Me.Label48, Me.Label49, Me.txtField_7_1})
        Me.Detail.Height = 9.517503!
        Me.Detail.Name = "Detail"
        '
        'Label3
        '
        Me.Label3.Height = 0.2361111!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.39!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: left; vertical-align: middle; ddo-char-set: 1"
        Me.Label3.Text = "VURDERING AV ARBEIDSMULIGHET / SYKEMELDING"
        Me.Label3.Top = 0.221!
        Me.Label3.Width = 4.177001!
        '
        'Line2
        '
        Me.Line2.Height = 8.159985!
        Me.Line2.Left = 0.39!
        Me.Line2.LineWeight = 3.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 1.140001!
        Me.Line2.Width = 0.0!
        Me.Line2.X1 = 0.39!
        Me.Line2.X2 = 0.39!
        Me.Line2.Y1 = 1.140001!
        Me.Line2.Y2 = 9.299986!
        '
        'Line12
        '
        Me.Line12.Height = 0.0!
        Me.Line12.Left = 0.39!
        Me.Line12.LineWeight = 3.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 0.9300017!
        Me.Line12.Width = 7.22!
        Me.Line12.X1 = 0.39!
        Me.Line12.X2 = 7.61!
        Me.Line12.Y1 = 0.9300017!
        Me.Line12.Y2 = 0.9300017!
        '
        'Line14
        '
        Me.Line14.Height = 0.3900013!
        Me.Line14.Left = 2.95!
        Me.Line14.LineWeight = 3.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 0.5400004!
        Me.Line14.Width = 0.0!
        Me.Line14.X1 = 2.95!
        Me.Line14.X2 = 2.95!
        Me.Line14.Y1 = 0.5400004!
        Me.Line14.Y2 = 0.9300017!
        '
        'Line24
        '
        Me.Line24.Height = 0.0!
        Me.Line24.Left = 0.39!
        Me.Line24.LineWeight = 3.0!
        Me.Line24.Name = "Line24"
        Me.Line24.Top = 1.140001!
        Me.Line24.Width = 7.22!
        Me.Line24.X1 = 0.39!
        Me.Line24.X2 = 7.61!
        Me.Line24.Y1 = 1.140001!
        Me.Line24.Y2 = 1.140001!
        '
        'Line25
        '
        Me.Line25.Height = 0.0!
        Me.Line25.Left = 0.39!
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.Top = 2.780001!
        Me.Line25.Width = 7.22!
        Me.Line25.X1 = 0.39!
        Me.Line25.X2 = 7.61!
        Me.Line25.Y1 = 2.780001!
        Me.Line25.Y2 = 2.780001!
        '
        'Line32
        '
        Me.Line32.Height = 0.0!
        Me.Line32.Left = 0.39!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 3.90999!
        Me.Line32.Width = 7.22!
        Me.Line32.X1 = 0.39!
        Me.Line32.X2 = 7.61!
        Me.Line32.Y1 = 3.90999!
        Me.Line32.Y2 = 3.90999!
        '
        'Label45
        '
        Me.Label45.ClassName = "Mini"
        Me.Label45.Height = 0.1576389!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 5.59!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-family: Arial; font-size: 9pt; font-weight: bold; text-align: center; ddo-char-set: 1"
        Me.Label45.Text = "Arbeidsgivers eksemplar"
        Me.Label45.Top = 0.0!
        Me.Label45.Width = 1.535417!
        '
        'Label46
        '
        Me.Label46.ClassName = "Mini"
        Me.Label46.Height = 0.338!
        Me.Label46.HyperLink = Nothing
        Me.Label46.Left = 4.92!
        Me.Label46.Name = "Label46"
        Me.Label46.Style = "font-family: Arial; font-size: 9pt; ddo-char-set: 0"
        Me.Label46.Text = "Pasienten skal sende dette eksemplaret til arbeidsgiveren utstedelsesdagen  Side 2 av 3"
        Me.Label46.Top = 0.158!
        Me.Label46.Width = 2.69!
        '
        'Line1
        '
        Me.Line1.Height = 0.3900013!
        Me.Line1.Left = 5.51!
        Me.Line1.LineWeight = 3.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.5400004!
        Me.Line1.Width = 0.0!
        Me.Line1.X1 = 5.51!
        Me.Line1.X2 = 5.51!
        Me.Line1.Y1 = 0.5400004!
        Me.Line1.Y2 = 0.9300017!
        '
        'Line5
        '
        Me.Line5.Height = 0.3900013!
        Me.Line5.Left = 7.61!
        Me.Line5.LineWeight = 3.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.5400004!
        Me.Line5.Width = 0.0!
        Me.Line5.X1 = 7.61!
        Me.Line5.X2 = 7.61!
        Me.Line5.Y1 = 0.5400004!
        Me.Line5.Y2 = 0.9300017!
        '
        'Line6
        '
        Me.Line6.Height = 0.3900013!
        Me.Line6.Left = 0.39!
        Me.Line6.LineWeight = 3.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.5400004!
        Me.Line6.Width = 0.0!
        Me.Line6.X1 = 0.39!
        Me.Line6.X2 = 0.39!
        Me.Line6.Y1 = 0.5400004!
        Me.Line6.Y2 = 0.9300017!
        '
        'Line7
        '
        Me.Line7.Height = 0.0!
        Me.Line7.Left = 0.39!
        Me.Line7.LineWeight = 1.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 1.650001!
        Me.Line7.Width = 7.22!
        Me.Line7.X1 = 0.39!
        Me.Line7.X2 = 7.61!
        Me.Line7.Y1 = 1.650001!
        Me.Line7.Y2 = 1.650001!
        '
        'Line8
        '
        Me.Line8.Height = 0.0!
        Me.Line8.Left = 5.51!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 1.330001!
        Me.Line8.Width = 2.1!
        Me.Line8.X1 = 5.51!
        Me.Line8.X2 = 7.61!
        Me.Line8.Y1 = 1.330001!
        Me.Line8.Y2 = 1.330001!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 0.39!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 1.960001!
        Me.Line9.Width = 7.22!
        Me.Line9.X1 = 0.39!
        Me.Line9.X2 = 7.61!
        Me.Line9.Y1 = 1.960001!
        Me.Line9.Y2 = 1.960001!
        '
        'Line10
        '
        Me.Line10.Height = 0.0!
        Me.Line10.Left = 0.39!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 2.470001!
        Me.Line10.Width = 7.22!
        Me.Line10.X1 = 0.39!
        Me.Line10.X2 = 7.61!
        Me.Line10.Y1 = 2.470001!
        Me.Line10.Y2 = 2.470001!
        '
        'Line15
        '
        Me.Line15.Height = 0.0!
        Me.Line15.Left = 0.39!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 3.599997!
        Me.Line15.Width = 7.22!
        Me.Line15.X1 = 0.39!
        Me.Line15.X2 = 7.61!
        Me.Line15.Y1 = 3.599997!
        Me.Line15.Y2 = 3.599997!
        '
        'Line17
        '
        Me.Line17.Height = 0.51!
        Me.Line17.Left = 5.51!
        Me.Line17.LineWeight = 1.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 1.140001!
        Me.Line17.Width = 0.0!
        Me.Line17.X1 = 5.51!
        Me.Line17.X2 = 5.51!
        Me.Line17.Y1 = 1.140001!
        Me.Line17.Y2 = 1.650001!
        '
        'Line22
        '
        Me.Line22.Height = 0.0!
        Me.Line22.Left = 0.39!
        Me.Line22.LineWeight = 1.0!
        Me.Line22.Name = "Line22"
        Me.Line22.Top = 6.42!
        Me.Line22.Width = 7.22!
        Me.Line22.X1 = 0.39!
        Me.Line22.X2 = 7.61!
        Me.Line22.Y1 = 6.42!
        Me.Line22.Y2 = 6.42!
        '
        'Line3
        '
        Me.Line3.Height = 8.159985!
        Me.Line3.Left = 7.61!
        Me.Line3.LineWeight = 3.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 1.140001!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 7.61!
        Me.Line3.X2 = 7.61!
        Me.Line3.Y1 = 1.140001!
        Me.Line3.Y2 = 9.299986!
        '
        'Line26
        '
        Me.Line26.Height = 0.0!
        Me.Line26.Left = 0.39!
        Me.Line26.LineWeight = 3.0!
        Me.Line26.Name = "Line26"
        Me.Line26.Top = 9.299986!
        Me.Line26.Width = 7.22!
        Me.Line26.X1 = 0.39!
        Me.Line26.X2 = 7.61!
        Me.Line26.Y1 = 9.299986!
        Me.Line26.Y2 = 9.299986!
        '
        'Line27
        '
        Me.Line27.Height = 8.199985!
        Me.Line27.Left = 1.0!
        Me.Line27.LineWeight = 1.0!
        Me.Line27.Name = "Line27"
        Me.Line27.Top = 1.140001!
        Me.Line27.Width = 0.0!
        Me.Line27.X1 = 1.0!
        Me.Line27.X2 = 1.0!
        Me.Line27.Y1 = 1.140001!
        Me.Line27.Y2 = 9.339986!
        '
        'Line31
        '
        Me.Line31.Height = 0.0!
        Me.Line31.Left = 0.39!
        Me.Line31.LineWeight = 1.0!
        Me.Line31.Name = "Line31"
        Me.Line31.Top = 6.109987!
        Me.Line31.Width = 7.22!
        Me.Line31.X1 = 0.39!
        Me.Line31.X2 = 7.61!
        Me.Line31.Y1 = 6.109987!
        Me.Line31.Y2 = 6.109987!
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
        Me.Label1.Top = 9.319986!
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
        Me.Label2.Top = 0.5400004!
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
        Me.Label4.Top = 0.5400004!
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
        Me.Label5.Top = 0.5400004!
        Me.Label5.Width = 1.037!
        '
        'Line11
        '
        Me.Line11.Height = 0.0!
        Me.Line11.Left = 0.39!
        Me.Line11.LineWeight = 3.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 0.5400004!
        Me.Line11.Width = 7.22!
        Me.Line11.X1 = 0.39!
        Me.Line11.X2 = 7.61!
        Me.Line11.Y1 = 0.5400004!
        Me.Line11.Y2 = 0.5400004!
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
        Me.txtFieldP_1_1_1.Top = 0.7130005!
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
        Me.txtFieldP_1_1_2.Top = 0.7130005!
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
        Me.txtFieldP_1_2.Top = 0.7130005!
        Me.txtFieldP_1_2.Width = 1.985!
        '
        'Line16
        '
        Me.Line16.Height = 0.51!
        Me.Line16.Left = 6.57!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 1.140001!
        Me.Line16.Width = 0.0!
        Me.Line16.X1 = 6.57!
        Me.Line16.X2 = 6.57!
        Me.Line16.Y1 = 1.140001!
        Me.Line16.Y2 = 1.650001!
        '
        'Line4
        '
        Me.Line4.Height = 0.51!
        Me.Line4.Left = 5.51!
        Me.Line4.LineWeight = 1.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 2.73!
        Me.Line4.Width = 0.0!
        Me.Line4.X1 = 5.51!
        Me.Line4.X2 = 5.51!
        Me.Line4.Y1 = 2.73!
        Me.Line4.Y2 = 3.24!
        '
        'Line13
        '
        Me.Line13.Height = 0.51!
        Me.Line13.Left = 6.57!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 2.780001!
        Me.Line13.Width = 0.0!
        Me.Line13.X1 = 6.57!
        Me.Line13.X2 = 6.57!
        Me.Line13.Y1 = 2.780001!
        Me.Line13.Y2 = 3.290001!
        '
        'Line43
        '
        Me.Line43.Height = 0.0!
        Me.Line43.Left = 5.51!
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.Top = 2.970001!
        Me.Line43.Width = 2.100001!
        Me.Line43.X1 = 5.51!
        Me.Line43.X2 = 7.610001!
        Me.Line43.Y1 = 2.970001!
        Me.Line43.Y2 = 2.970001!
        '
        'Line48
        '
        Me.Line48.Height = 0.0!
        Me.Line48.Left = 0.39!
        Me.Line48.LineWeight = 1.0!
        Me.Line48.Name = "Line48"
        Me.Line48.Top = 3.290001!
        Me.Line48.Width = 7.22!
        Me.Line48.X1 = 0.39!
        Me.Line48.X2 = 7.61!
        Me.Line48.Y1 = 3.290001!
        Me.Line48.Y2 = 3.290001!
        '
        'Line49
        '
        Me.Line49.Height = 1.329975!
        Me.Line49.Left = 5.51!
        Me.Line49.LineWeight = 1.0!
        Me.Line49.Name = "Line49"
        Me.Line49.Top = 1.960001!
        Me.Line49.Width = 0.0!
        Me.Line49.X1 = 5.51!
        Me.Line49.X2 = 5.51!
        Me.Line49.Y1 = 1.960001!
        Me.Line49.Y2 = 3.289976!
        '
        'Line50
        '
        Me.Line50.Height = 0.509994!
        Me.Line50.Left = 6.57!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 1.960001!
        Me.Line50.Width = 0.0!
        Me.Line50.X1 = 6.57!
        Me.Line50.X2 = 6.57!
        Me.Line50.Y1 = 1.960001!
        Me.Line50.Y2 = 2.469995!
        '
        'Line20
        '
        Me.Line20.Height = 0.0!
        Me.Line20.Left = 5.51!
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.Top = 2.150001!
        Me.Line20.Width = 2.100001!
        Me.Line20.X1 = 5.51!
        Me.Line20.X2 = 7.610001!
        Me.Line20.Y1 = 2.150001!
        Me.Line20.Y2 = 2.150001!
        '
        'Line23
        '
        Me.Line23.Height = 0.0!
        Me.Line23.Left = 1.0!
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.Top = 4.099987!
        Me.Line23.Width = 6.61!
        Me.Line23.X1 = 1.0!
        Me.Line23.X2 = 7.61!
        Me.Line23.Y1 = 4.099987!
        Me.Line23.Y2 = 4.099987!
        '
        'Line38
        '
        Me.Line38.Height = 0.0!
        Me.Line38.Left = 1.0!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 6.61!
        Me.Line38.Width = 6.61!
        Me.Line38.X1 = 1.0!
        Me.Line38.X2 = 7.61!
        Me.Line38.Y1 = 6.61!
        Me.Line38.Y2 = 6.61!
        '
        'Label10
        '
        Me.Label10.Height = 0.2049999!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 1.05!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertical-align: middle; ddo-char-set: 1"
        Me.Label10.Text = "Pasienten kan ikke være i arbeid (100 prosent sykmelding)"
        Me.Label10.Top = 1.292001!
        Me.Label10.Width = 4.414001!
        '
        'Label14
        '
        Me.Label14.Height = 0.2049999!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.5110002!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label14.Text = "4.3"
        Me.Label14.Top = 1.292001!
        Me.Label14.Width = 0.385!
        '
        'Label8
        '
        Me.Label8.ClassName = "Mini"
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 5.65!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label8.Text = "4.3.1 f.o.m."
        Me.Label8.Top = 1.160001!
        Me.Label8.Width = 0.7659998!
        '
        'Label9
        '
        Me.Label9.ClassName = "Mini"
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 6.710001!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label9.Text = "4.3.2 t.o.m."
        Me.Label9.Top = 1.160001!
        Me.Label9.Width = 0.766!
        '
        'Label11
        '
        Me.Label11.ClassName = "Mini"
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 5.65!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label11.Text = "4.5.1 f.o.m."
        Me.Label11.Top = 2.800001!
        Me.Label11.Width = 0.766!
        '
        'Label12
        '
        Me.Label12.ClassName = "Mini"
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 6.71!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label12.Text = "4.5.2 t.o.m."
        Me.Label12.Top = 2.800001!
        Me.Label12.Width = 0.766!
        '
        'Label16
        '
        Me.Label16.ClassName = "Mini"
        Me.Label16.Height = 0.15!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 5.65!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label16.Text = "4.4.1 f.o.m."
        Me.Label16.Top = 1.979001!
        Me.Label16.Width = 0.766!
        '
        'Label17
        '
        Me.Label17.ClassName = "Mini"
        Me.Label17.Height = 0.15!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 6.710001!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label17.Text = "4.4.2 t.o.m."
        Me.Label17.Top = 1.979001!
        Me.Label17.Width = 0.766!
        '
        'txtField_4_3_1
        '
        Me.txtField_4_3_1.CanGrow = False
        Me.txtField_4_3_1.DataField = "Field_4_3_1"
        Me.txtField_4_3_1.Height = 0.205!
        Me.txtField_4_3_1.Left = 5.55!
        Me.txtField_4_3_1.MultiLine = False
        Me.txtField_4_3_1.Name = "txtField_4_3_1"
        Me.txtField_4_3_1.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_3_1.Text = "Field_4_3_1"
        Me.txtField_4_3_1.Top = 1.392001!
        Me.txtField_4_3_1.Width = 0.9060001!
        '
        'txtField_4_3_2
        '
        Me.txtField_4_3_2.CanGrow = False
        Me.txtField_4_3_2.DataField = "Field_4_3_2"
        Me.txtField_4_3_2.Height = 0.205!
        Me.txtField_4_3_2.Left = 6.61!
        Me.txtField_4_3_2.MultiLine = False
        Me.txtField_4_3_2.Name = "txtField_4_3_2"
        Me.txtField_4_3_2.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_3_2.Text = "Field_4_3_2"
        Me.txtField_4_3_2.Top = 1.392001!
        Me.txtField_4_3_2.Width = 0.9060001!
        '
        'txtField_4_5_1
        '
        Me.txtField_4_5_1.CanGrow = False
        Me.txtField_4_5_1.DataField = "Field_4_5_1"
        Me.txtField_4_5_1.Height = 0.205!
        Me.txtField_4_5_1.Left = 5.55!
        Me.txtField_4_5_1.MultiLine = False
        Me.txtField_4_5_1.Name = "txtField_4_5_1"
        Me.txtField_4_5_1.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_5_1.Text = "Field_4_5_1"
        Me.txtField_4_5_1.Top = 3.030001!
        Me.txtField_4_5_1.Width = 0.906!
        '
        'txtField_4_5_2
        '
        Me.txtField_4_5_2.CanGrow = False
        Me.txtField_4_5_2.DataField = "Field_4_5_2"
        Me.txtField_4_5_2.Height = 0.205!
        Me.txtField_4_5_2.Left = 6.61!
        Me.txtField_4_5_2.MultiLine = False
        Me.txtField_4_5_2.Name = "txtField_4_5_2"
        Me.txtField_4_5_2.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_5_2.Text = "Field_4_5_2"
        Me.txtField_4_5_2.Top = 3.030001!
        Me.txtField_4_5_2.Width = 0.906!
        '
        'txtField_4_4_1
        '
        Me.txtField_4_4_1.CanGrow = False
        Me.txtField_4_4_1.DataField = "Field_4_4_1"
        Me.txtField_4_4_1.Height = 0.205!
        Me.txtField_4_4_1.Left = 5.55!
        Me.txtField_4_4_1.MultiLine = False
        Me.txtField_4_4_1.Name = "txtField_4_4_1"
        Me.txtField_4_4_1.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_4_1.Text = "Field_4_4_1"
        Me.txtField_4_4_1.Top = 2.206001!
        Me.txtField_4_4_1.Width = 0.906!
        '
        'txtField_4_4_2
        '
        Me.txtField_4_4_2.CanGrow = False
        Me.txtField_4_4_2.DataField = "Field_4_4_2"
        Me.txtField_4_4_2.Height = 0.205!
        Me.txtField_4_4_2.Left = 6.61!
        Me.txtField_4_4_2.MultiLine = False
        Me.txtField_4_4_2.Name = "txtField_4_4_2"
        Me.txtField_4_4_2.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_4_2.Text = "Field_4_4_2"
        Me.txtField_4_4_2.Top = 2.206001!
        Me.txtField_4_4_2.Width = 0.906!
        '
        'Label22
        '
        Me.Label22.Height = 0.2049999!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.511!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label22.Text = "4.5"
        Me.Label22.Top = 2.900001!
        Me.Label22.Width = 0.385!
        '
        'Label23
        '
        Me.Label23.Height = 0.2049999!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 1.05!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertical-align: middle; ddo-char-set: 1"
        Me.Label23.Text = "Pasienten kan være i fullt arbeid ved bruk av reisetilskudd"
        Me.Label23.Top = 2.900001!
        Me.Label23.Width = 4.414001!
        '
        'chkField_4_3_4
        '
        Me.chkField_4_3_4.DataField = "Field_4_3_4"
        Me.chkField_4_3_4.Height = 0.205!
        Me.chkField_4_3_4.Left = 1.05!
        Me.chkField_4_3_4.Name = "chkField_4_3_4"
        Me.chkField_4_3_4.Style = ""
        Me.chkField_4_3_4.Text = "Forhold på arbeidsplassen vanskeliggjør arbeidsrelatert aktivitet"
        Me.chkField_4_3_4.Top = 1.708001!
        Me.chkField_4_3_4.Width = 4.414001!
        '
        'Label30
        '
        Me.Label30.Height = 0.2049999!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 0.5110002!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label30.Text = "4.3.4"
        Me.Label30.Top = 1.708001!
        Me.Label30.Width = 0.385!
        '
        'Label32
        '
        Me.Label32.Height = 0.2049999!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 1.05!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertical-align: middle; ddo-char-set: 1"
        Me.Label32.Text = "Pasienten kan ikke være i arbeid på behandlingsdager"
        Me.Label32.Top = 2.140001!
        Me.Label32.Width = 4.414001!
        '
        'Label33
        '
        Me.Label33.Height = 0.2049999!
        Me.Label33.HyperLink = Nothing
        Me.Label33.Left = 0.5110002!
        Me.Label33.Name = "Label33"
        Me.Label33.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label33.Text = "4.4"
        Me.Label33.Top = 2.140001!
        Me.Label33.Width = 0.385!
        '
        'Label34
        '
        Me.Label34.Height = 0.205!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 1.05!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; vertical-align: middle; ddo-char-set: 1"
        Me.Label34.Text = "Oppgi antall dager i perioden"
        Me.Label34.Top = 2.52!
        Me.Label34.Width = 4.414001!
        '
        'Label35
        '
        Me.Label35.Height = 0.2049999!
        Me.Label35.HyperLink = Nothing
        Me.Label35.Left = 0.5110002!
        Me.Label35.Name = "Label35"
        Me.Label35.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label35.Text = "4.4.3"
        Me.Label35.Top = 2.52!
        Me.Label35.Width = 0.385!
        '
        'txtField_4_4_3
        '
        Me.txtField_4_4_3.CanGrow = False
        Me.txtField_4_4_3.DataField = "Field_4_4_3"
        Me.txtField_4_4_3.Height = 0.205!
        Me.txtField_4_4_3.Left = 5.542!
        Me.txtField_4_4_3.Name = "txtField_4_4_3"
        Me.txtField_4_4_3.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_4_3.Text = "Field_4_4_3"
        Me.txtField_4_4_3.Top = 2.52!
        Me.txtField_4_4_3.Width = 1.954!
        '
        'Label38
        '
        Me.Label38.Height = 0.2049999!
        Me.Label38.HyperLink = Nothing
        Me.Label38.Left = 0.5110004!
        Me.Label38.Name = "Label38"
        Me.Label38.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label38.Text = "5"
        Me.Label38.Top = 3.350001!
        Me.Label38.Width = 0.385!
        '
        'Label39
        '
        Me.Label39.Height = 0.2049999!
        Me.Label39.HyperLink = Nothing
        Me.Label39.Left = 1.05!
        Me.Label39.Name = "Label39"
        Me.Label39.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertical-align: middle; ddo-char-set: 1"
        Me.Label39.Text = "Friskmelding/Prognose"
        Me.Label39.Top = 3.350001!
        Me.Label39.Width = 4.414001!
        '
        'chkField_5_1
        '
        Me.chkField_5_1.DataField = "Field_5_1"
        Me.chkField_5_1.Height = 0.205!
        Me.chkField_5_1.Left = 1.05!
        Me.chkField_5_1.Name = "chkField_5_1"
        Me.chkField_5_1.Style = ""
        Me.chkField_5_1.Text = "Pasienten er 100 prosent arbeidsfør etter denne perioden"
        Me.chkField_5_1.Top = 3.655995!
        Me.chkField_5_1.Width = 4.414001!
        '
        'Label40
        '
        Me.Label40.Height = 0.2049999!
        Me.Label40.HyperLink = Nothing
        Me.Label40.Left = 0.5110003!
        Me.Label40.Name = "Label40"
        Me.Label40.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label40.Text = "5.1"
        Me.Label40.Top = 3.655995!
        Me.Label40.Width = 0.385!
        '
        'Label41
        '
        Me.Label41.ClassName = "Mini"
        Me.Label41.Height = 0.15!
        Me.Label41.HyperLink = Nothing
        Me.Label41.Left = 1.05!
        Me.Label41.Name = "Label41"
        Me.Label41.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label41.Text = "Beskriv eventuelle hensyn som må tas på arbeidsplassen"
        Me.Label41.Top = 3.929989!
        Me.Label41.Width = 4.414001!
        '
        'txtField_5_1_1
        '
        Me.txtField_5_1_1.CanGrow = False
        Me.txtField_5_1_1.DataField = "Field_5_1_1"
        Me.txtField_5_1_1.Height = 1.892!
        Me.txtField_5_1_1.Left = 1.05!
        Me.txtField_5_1_1.Name = "txtField_5_1_1"
        Me.txtField_5_1_1.Text = "Field_5_1_1"
        Me.txtField_5_1_1.Top = 4.156987!
        Me.txtField_5_1_1.Width = 6.477!
        '
        'Label42
        '
        Me.Label42.Height = 0.2049999!
        Me.Label42.HyperLink = Nothing
        Me.Label42.Left = 0.511!
        Me.Label42.Name = "Label42"
        Me.Label42.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label42.Text = "5.1.1"
        Me.Label42.Top = 4.844987!
        Me.Label42.Width = 0.385!
        '
        'Label43
        '
        Me.Label43.ClassName = "Mini"
        Me.Label43.Height = 0.15!
        Me.Label43.HyperLink = Nothing
        Me.Label43.Left = 1.05!
        Me.Label43.Name = "Label43"
        Me.Label43.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label43.Text = "Tilrettelegging/hensyn som bør tas på arbeidsplassen. Beskriv."
        Me.Label43.Top = 6.443!
        Me.Label43.Width = 4.63!
        '
        'Label47
        '
        Me.Label47.Height = 0.2049999!
        Me.Label47.HyperLink = Nothing
        Me.Label47.Left = 1.05!
        Me.Label47.Name = "Label47"
        Me.Label47.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertical-align: middle; ddo-char-set: 1"
        Me.Label47.Text = "Hva skal til for å bedre arbeidsevnen?"
        Me.Label47.Top = 6.157987!
        Me.Label47.Width = 4.414001!
        '
        'Label48
        '
        Me.Label48.Height = 0.2049999!
        Me.Label48.HyperLink = Nothing
        Me.Label48.Left = 0.5110005!
        Me.Label48.Name = "Label48"
        Me.Label48.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label48.Text = "7"
        Me.Label48.Top = 6.157987!
        Me.Label48.Width = 0.385!
        '
        'Label49
        '
        Me.Label49.Height = 0.2049999!
        Me.Label49.HyperLink = Nothing
        Me.Label49.Left = 0.511!
        Me.Label49.Name = "Label49"
        Me.Label49.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; vertical-align: middle; ddo-char-set: 1"
        Me.Label49.Text = "7.1"
        Me.Label49.Top = 7.684995!
        Me.Label49.Width = 0.385!
        '
        'txtField_7_1
        '
        Me.txtField_7_1.CanGrow = False
        Me.txtField_7_1.DataField = "Field_7_1"
        Me.txtField_7_1.Height = 2.558!
        Me.txtField_7_1.Left = 1.05!
        Me.txtField_7_1.Name = "txtField_7_1"
        Me.txtField_7_1.Text = "Field_7_1"
        Me.txtField_7_1.Top = 6.679!
        Me.txtField_7_1.Width = 6.477!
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
        Me.lbl.Text = "C"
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
        Me.Barcode3.Style = DataDynamics.ActiveReports.BarCodeStyle.Code39
        Me.Barcode3.Top = 0.0!
        Me.Barcode3.Width = 6.82!
        '
        'rptNAV080704_2019C2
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: inherit; font-size: 8pt; font-size-adjust: inherit; font-stretch: inherit", "Mini", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial Narrow; font-style: inherit; font-variant: inherit; font-weight: inherit; font-size-adjust: inherit; font-stretch: inherit", "Mini Narrow", "Normal"))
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
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_3_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_3_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_5_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_5_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_4_3_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_5_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_5_1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_7_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
End Namespace
