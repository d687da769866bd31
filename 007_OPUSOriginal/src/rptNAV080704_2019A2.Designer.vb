Imports OPUS.Original
Namespace Global.OPUS.Original
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class rptNAV080704_2019A2

    Inherits DataDynamics.ActiveReports.ActiveReport

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

  'NOTE: The following procedure is required by the report designer
  'It can be modified using the report designer.
  'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
        Dim OleDBDataSource1 As New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNAV080704_2019A2))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line24 = New DataDynamics.ActiveReports.Line
        Me.Line25 = New DataDynamics.ActiveReports.Line
        Me.Line32 = New DataDynamics.ActiveReports.Line
        Me.Line34 = New DataDynamics.ActiveReports.Line
        Me.Label45 = New DataDynamics.ActiveReports.Label
        Me.Label46 = New DataDynamics.ActiveReports.Label
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.Line21 = New DataDynamics.ActiveReports.Line
        Me.Line22 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line26 = New DataDynamics.ActiveReports.Line
        Me.Line27 = New DataDynamics.ActiveReports.Line
        Me.Line31 = New DataDynamics.ActiveReports.Line
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.txtField_1_1_1 = New DataDynamics.ActiveReports.TextBox
        Me.Field_1_1_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_2 = New DataDynamics.ActiveReports.TextBox
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line42 = New DataDynamics.ActiveReports.Line
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line43 = New DataDynamics.ActiveReports.Line
        Me.Line36 = New DataDynamics.ActiveReports.Line
        Me.Line44 = New DataDynamics.ActiveReports.Line
        Me.Line33 = New DataDynamics.ActiveReports.Line
        Me.Line45 = New DataDynamics.ActiveReports.Line
        Me.Line47 = New DataDynamics.ActiveReports.Line
        Me.Line48 = New DataDynamics.ActiveReports.Line
        Me.Line49 = New DataDynamics.ActiveReports.Line
        Me.Line50 = New DataDynamics.ActiveReports.Line
        Me.Line20 = New DataDynamics.ActiveReports.Line
        Me.Line28 = New DataDynamics.ActiveReports.Line
        Me.Line29 = New DataDynamics.ActiveReports.Line
        Me.Line30 = New DataDynamics.ActiveReports.Line
        Me.Line23 = New DataDynamics.ActiveReports.Line
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Line37 = New DataDynamics.ActiveReports.Line
        Me.Line38 = New DataDynamics.ActiveReports.Line
        Me.Line39 = New DataDynamics.ActiveReports.Line
        Me.Line40 = New DataDynamics.ActiveReports.Line
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.txtField_4_1_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_1_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_2_1 = New DataDynamics.ActiveReports.TextBox
        Me.Field_4_2_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_3_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_3_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_4_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_4_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_5_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_4_5_2 = New DataDynamics.ActiveReports.TextBox
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.txtField_4_1_3 = New DataDynamics.ActiveReports.TextBox
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.chkField_4_2_4 = New DataDynamics.ActiveReports.CheckBox
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.chkField_4_3_3 = New DataDynamics.ActiveReports.CheckBox
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.chkField_4_3_4 = New DataDynamics.ActiveReports.CheckBox
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Label35 = New DataDynamics.ActiveReports.Label
        Me.txtField_4_4_3 = New DataDynamics.ActiveReports.TextBox
        Me.Label36 = New DataDynamics.ActiveReports.Label
        Me.Label37 = New DataDynamics.ActiveReports.Label
        Me.Label38 = New DataDynamics.ActiveReports.Label
        Me.Label39 = New DataDynamics.ActiveReports.Label
        Me.chkField_5_1 = New DataDynamics.ActiveReports.CheckBox
        Me.Label40 = New DataDynamics.ActiveReports.Label
        Me.Label41 = New DataDynamics.ActiveReports.Label
        Me.txtField_4_2_3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_5_1_1 = New DataDynamics.ActiveReports.TextBox
        Me.Label42 = New DataDynamics.ActiveReports.Label
        Me.Label43 = New DataDynamics.ActiveReports.Label
        Me.Label44 = New DataDynamics.ActiveReports.Label
        Me.Label47 = New DataDynamics.ActiveReports.Label
        Me.Label48 = New DataDynamics.ActiveReports.Label
        Me.Label49 = New DataDynamics.ActiveReports.Label
        Me.Label50 = New DataDynamics.ActiveReports.Label
        Me.txtField_7_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_7_2 = New DataDynamics.ActiveReports.TextBox
        Me.Label31 = New DataDynamics.ActiveReports.TextBox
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
        CType(Me.txtField_1_1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_1_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_2_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Field_4_2_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_3_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_3_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_5_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_5_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_4_2_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_4_3_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_4_3_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_4_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_5_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_4_2_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_5_1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_7_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_7_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label3, Me.Line2, Me.Line12, Me.Line14, Me.Line24, Me.Line25, Me.Line32, Me.Line34, Me.Label45, Me.Label46, Me.Line1, Me.Line5, Me.Line6, Me.Line7, Me.Line8, Me.Line9, Me.Line10, Me.Line15, Me.Line17, Me.Line18, Me.Line19, Me.Line21, Me.Line22, Me.Line3, Me.Line26, Me.Line27, Me.Line31, Me.Label1, Me.Label2, Me.Label4, Me.Label5, Me.Line11, Me.txtField_1_1_1, Me.Field_1_1_2, Me.txtField_1_2, Me.Line16, Me.Line42, Me.Line4, Me.Line13, Me.Line43, Me.Line36, Me.Line44, Me.Line33, Me.Line45, Me.Line47, Me.Line48, Me.Line49, Me.Line50, Me.Line20, Me.Line28, Me.Line29, Me.Line30, Me.Line23, Me.Line35, Me.Line37, Me.Line38, Me.Line39, Me.Line40, Me.Label10, Me.Label14, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label11, Me.Label12, Me.Label13, Me.Label15, Me.Label16, Me.Label17, Me.Label18, Me.Label19, Me.Label20, Me.txtField_4_1_1, Me.txtField_4_1_2, Me.txtField_4_2_1, Me.Field_4_2_2, Me.txtField_4_3_1, Me.txtField_4_3_2, Me.txtField_4_4_1, Me.txtField_4_4_2, Me.txtField_4_5_1, Me.txtField_4_5_2, Me.Label21, Me.Label22, Me.txtField_4_1_3, Me.Label23, Me.Label24, Me.Label25, Me.Label26, Me.chkField_4_2_4, Me.Label27, Me.Label28, Me.chkField_4_3_3, Me.Label29, Me.chkField_4_3_4, Me.Label30, Me.Label32, Me.Label33, Me.Label34, Me.Label35, Me.txtField_4_4_3, Me.Label36, Me.Label37, Me.Label38, Me.Label39, Me.chkField_5_1, Me.Label40, Me.Label41, Me.txtField_4_2_3, Me.txtField_5_1_1, Me.Label42, Me.Label43, Me.Label44, Me.Label47, Me.Label48, Me.Label49, Me.Label50, Me.txtField_7_1, Me.txtField_7_2, Me.Label31})
        Me.Detail.Height = 9.611247!
        Me.Detail.Name = "Detail"
        '
        'Label3
        '
        Me.Label3.Height = 0.2361111!
        Me.Label3.HyperLink = Nothing
        Me.Label3.Left = 0.39!
        Me.Label3.Name = "Label3"
        Me.Label3.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label3.Text = "VURDERING AV ARBEIDSMULIGHET / SYKEMELDING"
        Me.Label3.Top = 0.221!
        Me.Label3.Width = 4.177001!
        '
        'Line2
        '
        Me.Line2.Height = 8.219998!
        Me.Line2.Left = 0.39!
        Me.Line2.LineWeight = 3.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 1.140001!
        Me.Line2.Width = 0.0!
        Me.Line2.X1 = 0.39!
        Me.Line2.X2 = 0.39!
        Me.Line2.Y1 = 1.140001!
        Me.Line2.Y2 = 9.36!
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
        Me.Line25.Top = 3.24!
        Me.Line25.Width = 7.22!
        Me.Line25.X1 = 0.39!
        Me.Line25.X2 = 7.61!
        Me.Line25.Y1 = 3.24!
        Me.Line25.Y2 = 3.24!
        '
        'Line32
        '
        Me.Line32.Height = 0.0!
        Me.Line32.Left = 0.39!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 4.259987!
        Me.Line32.Width = 7.22!
        Me.Line32.X1 = 0.39!
        Me.Line32.X2 = 7.61!
        Me.Line32.Y1 = 4.259987!
        Me.Line32.Y2 = 4.259987!
        '
        'Line34
        '
        Me.Line34.Height = 0.0!
        Me.Line34.Left = 0.39!
        Me.Line34.LineWeight = 1.0!
        Me.Line34.Name = "Line34"
        Me.Line34.Top = 4.569987!
        Me.Line34.Width = 7.22!
        Me.Line34.X1 = 0.39!
        Me.Line34.X2 = 7.61!
        Me.Line34.Y1 = 4.569987!
        Me.Line34.Y2 = 4.569987!
        '
        'Label45
        '
        Me.Label45.ClassName = "Mini"
        Me.Label45.Height = 0.1576389!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 5.59!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-family: Arial; font-size: 9pt; font-weight: bold; text-align: center; ddo-ch" & _
            "ar-set: 1"
        Me.Label45.Text = "NAVs eksemplar"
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
        Me.Label46.Text = "Sykmelderen skal sende dette eksemplaret till NAV Skanning utstedelsesdagen  Side" & _
            " 2 av 3"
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
        Me.Line7.Top = 1.450001!
        Me.Line7.Width = 7.22!
        Me.Line7.X1 = 0.39!
        Me.Line7.X2 = 7.61!
        Me.Line7.Y1 = 1.450001!
        Me.Line7.Y2 = 1.450001!
        '
        'Line8
        '
        Me.Line8.Height = 0.0!
        Me.Line8.Left = 5.51!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 1.640001!
        Me.Line8.Width = 2.1!
        Me.Line8.X1 = 5.51!
        Me.Line8.X2 = 7.61!
        Me.Line8.Y1 = 1.640001!
        Me.Line8.Y2 = 1.640001!
        '
        'Line9
        '
        Me.Line9.Height = 0.0!
        Me.Line9.Left = 0.39!
        Me.Line9.LineWeight = 1.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 1.950001!
        Me.Line9.Width = 7.22!
        Me.Line9.X1 = 0.39!
        Me.Line9.X2 = 7.61!
        Me.Line9.Y1 = 1.950001!
        Me.Line9.Y2 = 1.950001!
        '
        'Line10
        '
        Me.Line10.Height = 0.0!
        Me.Line10.Left = 0.39!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 2.73!
        Me.Line10.Width = 7.22!
        Me.Line10.X1 = 0.39!
        Me.Line10.X2 = 7.61!
        Me.Line10.Y1 = 2.73!
        Me.Line10.Y2 = 2.73!
        '
        'Line15
        '
        Me.Line15.Height = 0.0!
        Me.Line15.Left = 0.39!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 3.749993!
        Me.Line15.Width = 7.22!
        Me.Line15.X1 = 0.39!
        Me.Line15.X2 = 7.61!
        Me.Line15.Y1 = 3.749993!
        Me.Line15.Y2 = 3.749993!
        '
        'Line17
        '
        Me.Line17.Height = 0.5!
        Me.Line17.Left = 5.51!
        Me.Line17.LineWeight = 1.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 1.450001!
        Me.Line17.Width = 0.0!
        Me.Line17.X1 = 5.51!
        Me.Line17.X2 = 5.51!
        Me.Line17.Y1 = 1.450001!
        Me.Line17.Y2 = 1.950001!
        '
        'Line18
        '
        Me.Line18.Height = 0.0!
        Me.Line18.Left = 0.39!
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 5.389987!
        Me.Line18.Width = 7.22!
        Me.Line18.X1 = 0.39!
        Me.Line18.X2 = 7.61!
        Me.Line18.Y1 = 5.389987!
        Me.Line18.Y2 = 5.389987!
        '
        'Line19
        '
        Me.Line19.Height = 0.5099931!
        Me.Line19.Left = 3.74!
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 3.24!
        Me.Line19.Width = 0.0!
        Me.Line19.X1 = 3.74!
        Me.Line19.X2 = 3.74!
        Me.Line19.Y1 = 3.24!
        Me.Line19.Y2 = 3.749993!
        '
        'Line21
        '
        Me.Line21.Height = 0.0!
        Me.Line21.Left = 0.39!
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.Top = 6.209987!
        Me.Line21.Width = 7.22!
        Me.Line21.X1 = 0.39!
        Me.Line21.X2 = 7.61!
        Me.Line21.Y1 = 6.209987!
        Me.Line21.Y2 = 6.209987!
        '
        'Line22
        '
        Me.Line22.Height = 0.0!
        Me.Line22.Left = 0.39!
        Me.Line22.LineWeight = 1.0!
        Me.Line22.Name = "Line22"
        Me.Line22.Top = 6.519987!
        Me.Line22.Width = 7.22!
        Me.Line22.X1 = 0.39!
        Me.Line22.X2 = 7.61!
        Me.Line22.Y1 = 6.519987!
        Me.Line22.Y2 = 6.519987!
        '
        'Line3
        '
        Me.Line3.Height = 8.219998!
        Me.Line3.Left = 7.61!
        Me.Line3.LineWeight = 3.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 1.140001!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 7.61!
        Me.Line3.X2 = 7.61!
        Me.Line3.Y1 = 1.140001!
        Me.Line3.Y2 = 9.36!
        '
        'Line26
        '
        Me.Line26.Height = 0.0!
        Me.Line26.Left = 0.39!
        Me.Line26.LineWeight = 3.0!
        Me.Line26.Name = "Line26"
        Me.Line26.Top = 9.360001!
        Me.Line26.Width = 7.22!
        Me.Line26.X1 = 0.39!
        Me.Line26.X2 = 7.61!
        Me.Line26.Y1 = 9.360001!
        Me.Line26.Y2 = 9.360001!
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
        Me.Line31.Top = 5.699987!
        Me.Line31.Width = 7.22!
        Me.Line31.X1 = 0.39!
        Me.Line31.X2 = 7.61!
        Me.Line31.Y1 = 5.699987!
        Me.Line31.Y2 = 5.699987!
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
        Me.Label1.Top = 9.380001!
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
        'txtField_1_1_1
        '
        Me.txtField_1_1_1.CanGrow = False
        Me.txtField_1_1_1.DataField = "Field_1_1_1"
        Me.txtField_1_1_1.Height = 0.197!
        Me.txtField_1_1_1.Left = 0.406!
        Me.txtField_1_1_1.MultiLine = False
        Me.txtField_1_1_1.Name = "txtField_1_1_1"
        Me.txtField_1_1_1.Text = "Field_1_1_1"
        Me.txtField_1_1_1.Top = 0.7130005!
        Me.txtField_1_1_1.Width = 2.344!
        '
        'Field_1_1_2
        '
        Me.Field_1_1_2.CanGrow = False
        Me.Field_1_1_2.DataField = "Field_1_1_2"
        Me.Field_1_1_2.Height = 0.197!
        Me.Field_1_1_2.Left = 2.97!
        Me.Field_1_1_2.MultiLine = False
        Me.Field_1_1_2.Name = "Field_1_1_2"
        Me.Field_1_1_2.Text = "Field_1_1_2"
        Me.Field_1_1_2.Top = 0.7130005!
        Me.Field_1_1_2.Width = 2.464!
        '
        'txtField_1_2
        '
        Me.txtField_1_2.CanGrow = False
        Me.txtField_1_2.DataField = "Field_1_2"
        Me.txtField_1_2.Height = 0.197!
        Me.txtField_1_2.Left = 5.542!
        Me.txtField_1_2.MultiLine = False
        Me.txtField_1_2.Name = "txtField_1_2"
        Me.txtField_1_2.Text = "Field_1_2"
        Me.txtField_1_2.Top = 0.7130005!
        Me.txtField_1_2.Width = 1.985!
        '
        'Line16
        '
        Me.Line16.Height = 0.5!
        Me.Line16.Left = 6.57!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 1.450001!
        Me.Line16.Width = 0.0!
        Me.Line16.X1 = 6.57!
        Me.Line16.X2 = 6.57!
        Me.Line16.Y1 = 1.450001!
        Me.Line16.Y2 = 1.950001!
        '
        'Line42
        '
        Me.Line42.Height = 0.0!
        Me.Line42.Left = 1.0!
        Me.Line42.LineWeight = 1.0!
        Me.Line42.Name = "Line42"
        Me.Line42.Top = 2.140001!
        Me.Line42.Width = 6.61!
        Me.Line42.X1 = 1.0!
        Me.Line42.X2 = 7.61!
        Me.Line42.Y1 = 2.140001!
        Me.Line42.Y2 = 2.140001!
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
        Me.Line13.Top = 2.73!
        Me.Line13.Width = 0.0!
        Me.Line13.X1 = 6.57!
        Me.Line13.X2 = 6.57!
        Me.Line13.Y1 = 2.73!
        Me.Line13.Y2 = 3.24!
        '
        'Line43
        '
        Me.Line43.Height = 0.0!
        Me.Line43.Left = 5.51!
        Me.Line43.LineWeight = 1.0!
        Me.Line43.Name = "Line43"
        Me.Line43.Top = 2.920001!
        Me.Line43.Width = 2.100001!
        Me.Line43.X1 = 5.51!
        Me.Line43.X2 = 7.610001!
        Me.Line43.Y1 = 2.920001!
        Me.Line43.Y2 = 2.920001!
        '
        'Line36
        '
        Me.Line36.Height = 0.5099931!
        Me.Line36.Left = 4.4!
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 3.24!
        Me.Line36.Width = 0.0!
        Me.Line36.X1 = 4.4!
        Me.Line36.X2 = 4.4!
        Me.Line36.Y1 = 3.24!
        Me.Line36.Y2 = 3.749993!
        '
        'Line44
        '
        Me.Line44.Height = 0.0!
        Me.Line44.Left = 1.0!
        Me.Line44.LineWeight = 1.0!
        Me.Line44.Name = "Line44"
        Me.Line44.Top = 3.430001!
        Me.Line44.Width = 2.74!
        Me.Line44.X1 = 1.0!
        Me.Line44.X2 = 3.74!
        Me.Line44.Y1 = 3.430001!
        Me.Line44.Y2 = 3.430001!
        '
        'Line33
        '
        Me.Line33.Height = 0.5099938!
        Me.Line33.Left = 5.51!
        Me.Line33.LineWeight = 1.0!
        Me.Line33.Name = "Line33"
        Me.Line33.Top = 3.749993!
        Me.Line33.Width = 0.0!
        Me.Line33.X1 = 5.51!
        Me.Line33.X2 = 5.51!
        Me.Line33.Y1 = 3.749993!
        Me.Line33.Y2 = 4.259987!
        '
        'Line45
        '
        Me.Line45.Height = 0.5099938!
        Me.Line45.Left = 6.57!
        Me.Line45.LineWeight = 1.0!
        Me.Line45.Name = "Line45"
        Me.Line45.Top = 3.749993!
        Me.Line45.Width = 0.0!
        Me.Line45.X1 = 6.57!
        Me.Line45.X2 = 6.57!
        Me.Line45.Y1 = 3.749993!
        Me.Line45.Y2 = 4.259987!
        '
        'Line47
        '
        Me.Line47.Height = 0.0!
        Me.Line47.Left = 5.51!
        Me.Line47.LineWeight = 1.0!
        Me.Line47.Name = "Line47"
        Me.Line47.Top = 3.939989!
        Me.Line47.Width = 2.100001!
        Me.Line47.X1 = 5.51!
        Me.Line47.X2 = 7.610001!
        Me.Line47.Y1 = 3.939989!
        Me.Line47.Y2 = 3.939989!
        '
        'Line48
        '
        Me.Line48.Height = 0.0!
        Me.Line48.Left = 0.39!
        Me.Line48.LineWeight = 1.0!
        Me.Line48.Name = "Line48"
        Me.Line48.Top = 4.879987!
        Me.Line48.Width = 7.22!
        Me.Line48.X1 = 0.39!
        Me.Line48.X2 = 7.61!
        Me.Line48.Y1 = 4.879987!
        Me.Line48.Y2 = 4.879987!
        '
        'Line49
        '
        Me.Line49.Height = 1.33!
        Me.Line49.Left = 5.51!
        Me.Line49.LineWeight = 1.0!
        Me.Line49.Name = "Line49"
        Me.Line49.Top = 4.879987!
        Me.Line49.Width = 0.0!
        Me.Line49.X1 = 5.51!
        Me.Line49.X2 = 5.51!
        Me.Line49.Y1 = 4.879987!
        Me.Line49.Y2 = 6.209987!
        '
        'Line50
        '
        Me.Line50.Height = 0.5100002!
        Me.Line50.Left = 6.57!
        Me.Line50.LineWeight = 1.0!
        Me.Line50.Name = "Line50"
        Me.Line50.Top = 4.879987!
        Me.Line50.Width = 0.0!
        Me.Line50.X1 = 6.57!
        Me.Line50.X2 = 6.57!
        Me.Line50.Y1 = 4.879987!
        Me.Line50.Y2 = 5.389987!
        '
        'Line20
        '
        Me.Line20.Height = 0.0!
        Me.Line20.Left = 5.51!
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.Top = 5.069987!
        Me.Line20.Width = 2.100001!
        Me.Line20.X1 = 5.51!
        Me.Line20.X2 = 7.610001!
        Me.Line20.Y1 = 5.069987!
        Me.Line20.Y2 = 5.069987!
        '
        'Line28
        '
        Me.Line28.Height = 0.5100002!
        Me.Line28.Left = 6.57!
        Me.Line28.LineWeight = 1.0!
        Me.Line28.Name = "Line28"
        Me.Line28.Top = 5.699987!
        Me.Line28.Width = 0.0!
        Me.Line28.X1 = 6.57!
        Me.Line28.X2 = 6.57!
        Me.Line28.Y1 = 5.699987!
        Me.Line28.Y2 = 6.209987!
        '
        'Line29
        '
        Me.Line29.Height = 0.0!
        Me.Line29.Left = 5.51!
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.Top = 5.889987!
        Me.Line29.Width = 2.100001!
        Me.Line29.X1 = 5.51!
        Me.Line29.X2 = 7.610001!
        Me.Line29.Y1 = 5.889987!
        Me.Line29.Y2 = 5.889987!
        '
        'Line30
        '
        Me.Line30.Height = 0.0!
        Me.Line30.Left = 0.39!
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 6.830001!
        Me.Line30.Width = 7.22!
        Me.Line30.X1 = 0.39!
        Me.Line30.X2 = 7.61!
        Me.Line30.Y1 = 6.830001!
        Me.Line30.Y2 = 6.830001!
        '
        'Line23
        '
        Me.Line23.Height = 0.0!
        Me.Line23.Left = 1.0!
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.Top = 7.020001!
        Me.Line23.Width = 6.61!
        Me.Line23.X1 = 1.0!
        Me.Line23.X2 = 7.61!
        Me.Line23.Y1 = 7.020001!
        Me.Line23.Y2 = 7.020001!
        '
        'Line35
        '
        Me.Line35.Height = 0.0!
        Me.Line35.Left = 0.39!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 7.570001!
        Me.Line35.Width = 7.22!
        Me.Line35.X1 = 0.39!
        Me.Line35.X2 = 7.61!
        Me.Line35.Y1 = 7.570001!
        Me.Line35.Y2 = 7.570001!
        '
        'Line37
        '
        Me.Line37.Height = 0.0!
        Me.Line37.Left = 0.39!
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 7.880001!
        Me.Line37.Width = 7.22!
        Me.Line37.X1 = 0.39!
        Me.Line37.X2 = 7.61!
        Me.Line37.Y1 = 7.880001!
        Me.Line37.Y2 = 7.880001!
        '
        'Line38
        '
        Me.Line38.Height = 0.0!
        Me.Line38.Left = 1.0!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 8.070001!
        Me.Line38.Width = 6.61!
        Me.Line38.X1 = 1.0!
        Me.Line38.X2 = 7.61!
        Me.Line38.Y1 = 8.070001!
        Me.Line38.Y2 = 8.070001!
        '
        'Line39
        '
        Me.Line39.Height = 0.0!
        Me.Line39.Left = 0.39!
        Me.Line39.LineWeight = 1.0!
        Me.Line39.Name = "Line39"
        Me.Line39.Top = 8.620001!
        Me.Line39.Width = 7.22!
        Me.Line39.X1 = 0.39!
        Me.Line39.X2 = 7.61!
        Me.Line39.Y1 = 8.620001!
        Me.Line39.Y2 = 8.620001!
        '
        'Line40
        '
        Me.Line40.Height = 0.0!
        Me.Line40.Left = 1.0!
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.Top = 8.810001!
        Me.Line40.Width = 6.61!
        Me.Line40.X1 = 1.0!
        Me.Line40.X2 = 7.61!
        Me.Line40.Y1 = 8.810001!
        Me.Line40.Y2 = 8.810001!
        '
        'Label10
        '
        Me.Label10.Height = 0.2049999!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 1.05!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label10.Text = "Mulighet for arbeid"
        Me.Label10.Top = 1.192001!
        Me.Label10.Width = 4.414001!
        '
        'Label14
        '
        Me.Label14.Height = 0.2049999!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.511!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label14.Text = "4"
        Me.Label14.Top = 1.192001!
        Me.Label14.Width = 0.385!
        '
        'Label6
        '
        Me.Label6.Height = 0.2049999!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 0.511!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label6.Text = "4.1"
        Me.Label6.Top = 1.610001!
        Me.Label6.Width = 0.385!
        '
        'Label7
        '
        Me.Label7.Height = 0.2049999!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 1.05!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label7.Text = "Pasienten kan benytte avventende sykmelding"
        Me.Label7.Top = 1.610001!
        Me.Label7.Width = 4.414001!
        '
        'Label8
        '
        Me.Label8.ClassName = "Mini"
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 5.65!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label8.Text = "4.1.1 f.o.m."
        Me.Label8.Top = 1.470001!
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
        Me.Label9.Text = "4.1.2 t.o.m."
        Me.Label9.Top = 1.470001!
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
        Me.Label11.Text = "4.2.1 f.o.m."
        Me.Label11.Top = 2.753!
        Me.Label11.Width = 0.766!
        '
        'Label12
        '
        Me.Label12.ClassName = "Mini"
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 6.710001!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label12.Text = "4.2.2 t.o.m."
        Me.Label12.Top = 2.753!
        Me.Label12.Width = 0.766!
        '
        'Label13
        '
        Me.Label13.ClassName = "Mini"
        Me.Label13.Height = 0.15!
        Me.Label13.HyperLink = Nothing
        Me.Label13.Left = 5.65!
        Me.Label13.Name = "Label13"
        Me.Label13.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label13.Text = "4.3.1 f.o.m."
        Me.Label13.Top = 3.775992!
        Me.Label13.Width = 0.766!
        '
        'Label15
        '
        Me.Label15.ClassName = "Mini"
        Me.Label15.Height = 0.15!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 6.710001!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label15.Text = "4.3.2 t.o.m."
        Me.Label15.Top = 3.775992!
        Me.Label15.Width = 0.766!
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
        Me.Label16.Top = 4.898987!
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
        Me.Label17.Top = 4.898987!
        Me.Label17.Width = 0.766!
        '
        'Label18
        '
        Me.Label18.ClassName = "Mini"
        Me.Label18.Height = 0.15!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 5.65!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label18.Text = "4.5.1 f.o.m."
        Me.Label18.Top = 5.721988!
        Me.Label18.Width = 0.766!
        '
        'Label19
        '
        Me.Label19.ClassName = "Mini"
        Me.Label19.Height = 0.15!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 6.710001!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label19.Text = "4.5.2 t.o.m."
        Me.Label19.Top = 5.721988!
        Me.Label19.Width = 0.766!
        '
        'Label20
        '
        Me.Label20.ClassName = "Mini"
        Me.Label20.Height = 0.15!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 1.05!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label20.Text = "Innspill til arbeidsgiver om tilrettelegging"
        Me.Label20.Top = 1.970001!
        Me.Label20.Width = 4.414001!
        '
        'txtField_4_1_1
        '
        Me.txtField_4_1_1.CanGrow = False
        Me.txtField_4_1_1.DataField = "Field_4_1_1"
        Me.txtField_4_1_1.Height = 0.205!
        Me.txtField_4_1_1.Left = 5.55!
        Me.txtField_4_1_1.MultiLine = False
        Me.txtField_4_1_1.Name = "txtField_4_1_1"
        Me.txtField_4_1_1.OutputFormat = resources.GetString("txtField_4_1_1.OutputFormat")
        Me.txtField_4_1_1.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_1_1.Text = "Field_4_1_1"
        Me.txtField_4_1_1.Top = 1.692001!
        Me.txtField_4_1_1.Width = 0.9060001!
        '
        'txtField_4_1_2
        '
        Me.txtField_4_1_2.CanGrow = False
        Me.txtField_4_1_2.DataField = "Field_4_1_2"
        Me.txtField_4_1_2.Height = 0.205!
        Me.txtField_4_1_2.Left = 6.61!
        Me.txtField_4_1_2.MultiLine = False
        Me.txtField_4_1_2.Name = "txtField_4_1_2"
        Me.txtField_4_1_2.OutputFormat = resources.GetString("txtField_4_1_2.OutputFormat")
        Me.txtField_4_1_2.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_1_2.Text = "Field_4_1_2"
        Me.txtField_4_1_2.Top = 1.692001!
        Me.txtField_4_1_2.Width = 0.906!
        '
        'txtField_4_2_1
        '
        Me.txtField_4_2_1.CanGrow = False
        Me.txtField_4_2_1.DataField = "Field_4_2_1"
        Me.txtField_4_2_1.Height = 0.205!
        Me.txtField_4_2_1.Left = 5.55!
        Me.txtField_4_2_1.MultiLine = False
        Me.txtField_4_2_1.Name = "txtField_4_2_1"
        Me.txtField_4_2_1.OutputFormat = resources.GetString("txtField_4_2_1.OutputFormat")
        Me.txtField_4_2_1.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_2_1.Text = "Field_4_2_1"
        Me.txtField_4_2_1.Top = 2.98!
        Me.txtField_4_2_1.Width = 0.906!
        '
        'Field_4_2_2
        '
        Me.Field_4_2_2.CanGrow = False
        Me.Field_4_2_2.DataField = "Field_4_2_2"
        Me.Field_4_2_2.Height = 0.205!
        Me.Field_4_2_2.Left = 6.61!
        Me.Field_4_2_2.MultiLine = False
        Me.Field_4_2_2.Name = "Field_4_2_2"
        Me.Field_4_2_2.OutputFormat = resources.GetString("Field_4_2_2.OutputFormat")
        Me.Field_4_2_2.Style = "text-align: left; vertical-align: middle"
        Me.Field_4_2_2.Text = "Field_4_2_2"
        Me.Field_4_2_2.Top = 2.98!
        Me.Field_4_2_2.Width = 0.906!
        '
        'txtField_4_3_1
        '
        Me.txtField_4_3_1.CanGrow = False
        Me.txtField_4_3_1.DataField = "Field_4_3_1"
        Me.txtField_4_3_1.Height = 0.205!
        Me.txtField_4_3_1.Left = 5.55!
        Me.txtField_4_3_1.MultiLine = False
        Me.txtField_4_3_1.Name = "txtField_4_3_1"
        Me.txtField_4_3_1.OutputFormat = resources.GetString("txtField_4_3_1.OutputFormat")
        Me.txtField_4_3_1.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_3_1.Text = "Field_4_3_1"
        Me.txtField_4_3_1.Top = 4.007987!
        Me.txtField_4_3_1.Width = 0.906!
        '
        'txtField_4_3_2
        '
        Me.txtField_4_3_2.CanGrow = False
        Me.txtField_4_3_2.DataField = "Field_4_3_2"
        Me.txtField_4_3_2.Height = 0.205!
        Me.txtField_4_3_2.Left = 6.61!
        Me.txtField_4_3_2.MultiLine = False
        Me.txtField_4_3_2.Name = "txtField_4_3_2"
        Me.txtField_4_3_2.OutputFormat = resources.GetString("txtField_4_3_2.OutputFormat")
        Me.txtField_4_3_2.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_3_2.Text = "Field_4_3_2"
        Me.txtField_4_3_2.Top = 4.007987!
        Me.txtField_4_3_2.Width = 0.906!
        '
        'txtField_4_4_1
        '
        Me.txtField_4_4_1.CanGrow = False
        Me.txtField_4_4_1.DataField = "Field_4_4_1"
        Me.txtField_4_4_1.Height = 0.205!
        Me.txtField_4_4_1.Left = 5.55!
        Me.txtField_4_4_1.MultiLine = False
        Me.txtField_4_4_1.Name = "txtField_4_4_1"
        Me.txtField_4_4_1.OutputFormat = resources.GetString("txtField_4_4_1.OutputFormat")
        Me.txtField_4_4_1.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_4_1.Text = "Field_4_4_1"
        Me.txtField_4_4_1.Top = 5.125987!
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
        Me.txtField_4_4_2.OutputFormat = resources.GetString("txtField_4_4_2.OutputFormat")
        Me.txtField_4_4_2.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_4_2.Text = "Field_4_4_2"
        Me.txtField_4_4_2.Top = 5.125987!
        Me.txtField_4_4_2.Width = 0.906!
        '
        'txtField_4_5_1
        '
        Me.txtField_4_5_1.CanGrow = False
        Me.txtField_4_5_1.DataField = "Field_4_5_1"
        Me.txtField_4_5_1.Height = 0.205!
        Me.txtField_4_5_1.Left = 5.55!
        Me.txtField_4_5_1.MultiLine = False
        Me.txtField_4_5_1.Name = "txtField_4_5_1"
        Me.txtField_4_5_1.OutputFormat = resources.GetString("txtField_4_5_1.OutputFormat")
        Me.txtField_4_5_1.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_5_1.Text = "Field_4_5_1"
        Me.txtField_4_5_1.Top = 5.953987!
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
        Me.txtField_4_5_2.OutputFormat = resources.GetString("txtField_4_5_2.OutputFormat")
        Me.txtField_4_5_2.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_5_2.Text = "Field_4_5_2"
        Me.txtField_4_5_2.Top = 5.953987!
        Me.txtField_4_5_2.Width = 0.906!
        '
        'Label21
        '
        Me.Label21.Height = 0.2049999!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 0.511!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label21.Text = "4.1.3"
        Me.Label21.Top = 2.275001!
        Me.Label21.Width = 0.385!
        '
        'Label22
        '
        Me.Label22.Height = 0.2049999!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 0.511!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label22.Text = "4.2"
        Me.Label22.Top = 2.900001!
        Me.Label22.Width = 0.385!
        '
        'txtField_4_1_3
        '
        Me.txtField_4_1_3.CanGrow = False
        Me.txtField_4_1_3.DataField = "Field_4_1_3"
        Me.txtField_4_1_3.Height = 0.5379999!
        Me.txtField_4_1_3.Left = 1.05!
        Me.txtField_4_1_3.Name = "txtField_4_1_3"
        Me.txtField_4_1_3.Text = "Field_4_1_3"
        Me.txtField_4_1_3.Top = 2.160001!
        Me.txtField_4_1_3.Width = 6.507!
        '
        'Label23
        '
        Me.Label23.Height = 0.2049999!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 1.05!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label23.Text = "Pasienten kan være delvis i arbeid (gradert sykmelding)"
        Me.Label23.Top = 2.900001!
        Me.Label23.Width = 4.414001!
        '
        'Label24
        '
        Me.Label24.ClassName = "Mini"
        Me.Label24.Height = 0.15!
        Me.Label24.HyperLink = Nothing
        Me.Label24.Left = 1.05!
        Me.Label24.Name = "Label24"
        Me.Label24.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label24.Text = "Oppgi grad for sykmelding"
        Me.Label24.Top = 3.26!
        Me.Label24.Width = 2.693!
        '
        'Label25
        '
        Me.Label25.Height = 0.2049999!
        Me.Label25.HyperLink = Nothing
        Me.Label25.Left = 0.511!
        Me.Label25.Name = "Label25"
        Me.Label25.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label25.Text = "4.2.3"
        Me.Label25.Top = 3.463!
        Me.Label25.Width = 0.385!
        '
        'Label26
        '
        Me.Label26.Height = 0.2049999!
        Me.Label26.HyperLink = Nothing
        Me.Label26.Left = 3.86!
        Me.Label26.Name = "Label26"
        Me.Label26.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label26.Text = "4.2.4"
        Me.Label26.Top = 3.463!
        Me.Label26.Width = 0.385!
        '
        'chkField_4_2_4
        '
        Me.chkField_4_2_4.DataField = "Field_4_2_4"
        Me.chkField_4_2_4.Height = 0.205!
        Me.chkField_4_2_4.Left = 4.435!
        Me.chkField_4_2_4.Name = "chkField_4_2_4"
        Me.chkField_4_2_4.Style = ""
        Me.chkField_4_2_4.Text = ""
        Me.chkField_4_2_4.Top = 3.310001!
        Me.chkField_4_2_4.Width = 0.1869998!
        '
        'Label27
        '
        Me.Label27.Height = 0.2049999!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 1.05!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label27.Text = "Pasienten kan ikke være i arbeid (100 prosent sykmelding)"
        Me.Label27.Top = 3.919989!
        Me.Label27.Width = 4.414001!
        '
        'Label28
        '
        Me.Label28.Height = 0.2049999!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 0.511!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label28.Text = "4.3"
        Me.Label28.Top = 3.919989!
        Me.Label28.Width = 0.385!
        '
        'chkField_4_3_3
        '
        Me.chkField_4_3_3.DataField = "Field_4_3_3"
        Me.chkField_4_3_3.Height = 0.205!
        Me.chkField_4_3_3.Left = 1.05!
        Me.chkField_4_3_3.Name = "chkField_4_3_3"
        Me.chkField_4_3_3.Style = ""
        Me.chkField_4_3_3.Text = "Medisinske årsaker hinder arbeidsrelatert aktivitet"
        Me.chkField_4_3_3.Top = 4.309987!
        Me.chkField_4_3_3.Width = 4.414001!
        '
        'Label29
        '
        Me.Label29.Height = 0.2049999!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 0.511!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label29.Text = "4.3.3"
        Me.Label29.Top = 4.309987!
        Me.Label29.Width = 0.385!
        '
        'chkField_4_3_4
        '
        Me.chkField_4_3_4.DataField = "Field_4_3_4"
        Me.chkField_4_3_4.Height = 0.205!
        Me.chkField_4_3_4.Left = 1.05!
        Me.chkField_4_3_4.Name = "chkField_4_3_4"
        Me.chkField_4_3_4.Style = ""
        Me.chkField_4_3_4.Text = "Og forhold på arbeidsplassen vanskeliggjør arbeidsrelatert aktivitet"
        Me.chkField_4_3_4.Top = 4.617987!
        Me.chkField_4_3_4.Width = 4.414001!
        '
        'Label30
        '
        Me.Label30.Height = 0.2049999!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 0.511!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label30.Text = "4.3.4"
        Me.Label30.Top = 4.617987!
        Me.Label30.Width = 0.385!
        '
        'Label32
        '
        Me.Label32.Height = 0.2049999!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 1.05!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label32.Text = "Pasienten kan ikke være i arbeid på behandlingsdager"
        Me.Label32.Top = 5.069987!
        Me.Label32.Width = 4.414001!
        '
        'Label33
        '
        Me.Label33.Height = 0.2049999!
        Me.Label33.HyperLink = Nothing
        Me.Label33.Left = 0.511!
        Me.Label33.Name = "Label33"
        Me.Label33.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label33.Text = "4.4"
        Me.Label33.Top = 5.069987!
        Me.Label33.Width = 0.385!
        '
        'Label34
        '
        Me.Label34.Height = 0.205!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 1.05!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; vert" & _
            "ical-align: middle; ddo-char-set: 1"
        Me.Label34.Text = "Oppgi antall dager i perioden"
        Me.Label34.Top = 5.439987!
        Me.Label34.Width = 4.414001!
        '
        'Label35
        '
        Me.Label35.Height = 0.2049999!
        Me.Label35.HyperLink = Nothing
        Me.Label35.Left = 0.511!
        Me.Label35.Name = "Label35"
        Me.Label35.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label35.Text = "4.4.3"
        Me.Label35.Top = 5.439987!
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
        Me.txtField_4_4_3.Top = 5.439987!
        Me.txtField_4_4_3.Width = 1.954!
        '
        'Label36
        '
        Me.Label36.Height = 0.2049999!
        Me.Label36.HyperLink = Nothing
        Me.Label36.Left = 1.05!
        Me.Label36.Name = "Label36"
        Me.Label36.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label36.Text = "Pasienten kan være i fullt arbeid ved bruk av reisetilskudd"
        Me.Label36.Top = 5.871987!
        Me.Label36.Width = 4.414001!
        '
        'Label37
        '
        Me.Label37.Height = 0.2049999!
        Me.Label37.HyperLink = Nothing
        Me.Label37.Left = 0.5110003!
        Me.Label37.Name = "Label37"
        Me.Label37.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label37.Text = "4.5"
        Me.Label37.Top = 5.871987!
        Me.Label37.Width = 0.385!
        '
        'Label38
        '
        Me.Label38.Height = 0.2049999!
        Me.Label38.HyperLink = Nothing
        Me.Label38.Left = 0.5110003!
        Me.Label38.Name = "Label38"
        Me.Label38.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label38.Text = "5"
        Me.Label38.Top = 6.259987!
        Me.Label38.Width = 0.385!
        '
        'Label39
        '
        Me.Label39.Height = 0.2049999!
        Me.Label39.HyperLink = Nothing
        Me.Label39.Left = 1.05!
        Me.Label39.Name = "Label39"
        Me.Label39.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label39.Text = "Friskmelding/Prognose"
        Me.Label39.Top = 6.259987!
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
        Me.chkField_5_1.Top = 6.565987!
        Me.chkField_5_1.Width = 4.414001!
        '
        'Label40
        '
        Me.Label40.Height = 0.2049999!
        Me.Label40.HyperLink = Nothing
        Me.Label40.Left = 0.5110003!
        Me.Label40.Name = "Label40"
        Me.Label40.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label40.Text = "5.1"
        Me.Label40.Top = 6.565987!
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
        Me.Label41.Top = 6.860001!
        Me.Label41.Width = 4.414001!
        '
        'txtField_4_2_3
        '
        Me.txtField_4_2_3.CanGrow = False
        Me.txtField_4_2_3.DataField = "Field_4_2_3"
        Me.txtField_4_2_3.Height = 0.205!
        Me.txtField_4_2_3.Left = 1.05!
        Me.txtField_4_2_3.MultiLine = False
        Me.txtField_4_2_3.Name = "txtField_4_2_3"
        Me.txtField_4_2_3.Style = "text-align: left; vertical-align: middle"
        Me.txtField_4_2_3.Text = "Field_4_2_3"
        Me.txtField_4_2_3.Top = 3.463!
        Me.txtField_4_2_3.Width = 2.663!
        '
        'txtField_5_1_1
        '
        Me.txtField_5_1_1.CanGrow = False
        Me.txtField_5_1_1.DataField = "Field_5_1_1"
        Me.txtField_5_1_1.Height = 0.4750002!
        Me.txtField_5_1_1.Left = 1.05!
        Me.txtField_5_1_1.Name = "txtField_5_1_1"
        Me.txtField_5_1_1.Text = "Field_5_1_1"
        Me.txtField_5_1_1.Top = 7.042001!
        Me.txtField_5_1_1.Width = 6.477!
        '
        'Label42
        '
        Me.Label42.Height = 0.2049999!
        Me.Label42.HyperLink = Nothing
        Me.Label42.Left = 0.511!
        Me.Label42.Name = "Label42"
        Me.Label42.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label42.Text = "5.1.1"
        Me.Label42.Top = 7.125001!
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
        Me.Label43.Text = "Tilrettelegging/hensyn som bør tas på arbeidsplassen. Beskriv (Kan leses av arbeid" & _
            "sgiver)"
        Me.Label43.Top = 7.903001!
        Me.Label43.Width = 4.63!
        '
        'Label44
        '
        Me.Label44.ClassName = "Mini"
        Me.Label44.Height = 0.15!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 1.05!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label44.Text = "Tiltak i regi av NAV. Beskriv. (Hvis det er behov for bistand fra NAV nå, bruk fel" & _
            "t 8.)"
        Me.Label44.Top = 8.636001!
        Me.Label44.Width = 4.414001!
        '
        'Label47
        '
        Me.Label47.Height = 0.2049999!
        Me.Label47.HyperLink = Nothing
        Me.Label47.Left = 1.05!
        Me.Label47.Name = "Label47"
        Me.Label47.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label47.Text = "Hva skal til for å bedre arbeidsevnen?"
        Me.Label47.Top = 7.618001!
        Me.Label47.Width = 4.414001!
        '
        'Label48
        '
        Me.Label48.Height = 0.2049999!
        Me.Label48.HyperLink = Nothing
        Me.Label48.Left = 0.5110004!
        Me.Label48.Name = "Label48"
        Me.Label48.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; verti" & _
            "cal-align: middle; ddo-char-set: 1"
        Me.Label48.Text = "7"
        Me.Label48.Top = 7.618001!
        Me.Label48.Width = 0.385!
        '
        'Label49
        '
        Me.Label49.Height = 0.2049999!
        Me.Label49.HyperLink = Nothing
        Me.Label49.Left = 0.511!
        Me.Label49.Name = "Label49"
        Me.Label49.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label49.Text = "7.1"
        Me.Label49.Top = 8.205002!
        Me.Label49.Width = 0.385!
        '
        'Label50
        '
        Me.Label50.Height = 0.2049999!
        Me.Label50.HyperLink = Nothing
        Me.Label50.Left = 0.511!
        Me.Label50.Name = "Label50"
        Me.Label50.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label50.Text = "7.2"
        Me.Label50.Top = 8.920001!
        Me.Label50.Width = 0.385!
        '
        'txtField_7_1
        '
        Me.txtField_7_1.CanGrow = False
        Me.txtField_7_1.DataField = "Field_7_1"
        Me.txtField_7_1.Height = 0.4750002!
        Me.txtField_7_1.Left = 1.05!
        Me.txtField_7_1.Name = "txtField_7_1"
        Me.txtField_7_1.Text = "Field_7_1"
        Me.txtField_7_1.Top = 8.105001!
        Me.txtField_7_1.Width = 6.477!
        '
        'txtField_7_2
        '
        Me.txtField_7_2.CanGrow = False
        Me.txtField_7_2.DataField = "Field_7_2"
        Me.txtField_7_2.Height = 0.4750002!
        Me.txtField_7_2.Left = 1.05!
        Me.txtField_7_2.Name = "txtField_7_2"
        Me.txtField_7_2.Text = "Field_7_2"
        Me.txtField_7_2.Top = 8.833001!
        Me.txtField_7_2.Width = 6.477!
        '
        'Label31
        '
        Me.Label31.CanGrow = False
        Me.Label31.Height = 0.3680001!
        Me.Label31.Left = 4.625!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "vertical-align: middle"
        Me.Label31.Text = "Pasienten kan væra i delvis arbeid ved bruk av reisetilskudd"
        Me.Label31.Top = 3.310001!
        Me.Label31.Width = 2.005!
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
        Me.lbl.Text = "A"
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
        'rptNAV080704_2019A2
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _
                    "old; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weig" & _
                    "ht: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: b" & _
                    "old; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: i" & _
                    "nherit; font-size: 8pt; font-size-adjust: inherit; font-stretch: inherit", "Mini", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial Narrow; font-style: inherit; font-variant: inherit; font-weight" & _
                    ": inherit; font-size-adjust: inherit; font-stretch: inherit", "Mini Narrow", "Normal"))
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_1_1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_2_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Field_4_2_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_3_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_3_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_5_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_5_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_4_2_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_4_3_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_4_3_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_4_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_5_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_4_2_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_5_1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_7_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_7_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

End Sub
    Friend WithEvents Detail As DataDynamics.ActiveReports.Detail
    Friend WithEvents Line2 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line11 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line12 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line14 As DataDynamics.ActiveReports.Line
    Friend WithEvents Line25 As DataDynamics.ActiveReports.Line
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
    Private WithEvents Line7 As DataDynamics.ActiveReports.Line
    Private WithEvents Line8 As DataDynamics.ActiveReports.Line
    Private WithEvents Line9 As DataDynamics.ActiveReports.Line
    Private WithEvents Line10 As DataDynamics.ActiveReports.Line
    Private WithEvents Line15 As DataDynamics.ActiveReports.Line
    Private WithEvents Line17 As DataDynamics.ActiveReports.Line
    Private WithEvents Line18 As DataDynamics.ActiveReports.Line
    Private WithEvents Line19 As DataDynamics.ActiveReports.Line
    Private WithEvents Line21 As DataDynamics.ActiveReports.Line
    Private WithEvents Line22 As DataDynamics.ActiveReports.Line
    Private WithEvents Line3 As DataDynamics.ActiveReports.Line
    Private WithEvents Line26 As DataDynamics.ActiveReports.Line
    Private WithEvents Line27 As DataDynamics.ActiveReports.Line
    Private WithEvents Line31 As DataDynamics.ActiveReports.Line
    Private WithEvents Label1 As DataDynamics.ActiveReports.Label
    Private WithEvents Label2 As DataDynamics.ActiveReports.Label
    Private WithEvents Label4 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_1_1_1 As DataDynamics.ActiveReports.TextBox
    Friend WithEvents Line24 As DataDynamics.ActiveReports.Line
    Private WithEvents Line16 As DataDynamics.ActiveReports.Line
    Private WithEvents Label5 As DataDynamics.ActiveReports.Label
    Private WithEvents Field_1_1_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_1_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Line42 As DataDynamics.ActiveReports.Line
    Private WithEvents Line4 As DataDynamics.ActiveReports.Line
    Private WithEvents Line13 As DataDynamics.ActiveReports.Line
    Private WithEvents Line43 As DataDynamics.ActiveReports.Line
    Private WithEvents Line36 As DataDynamics.ActiveReports.Line
    Private WithEvents Line44 As DataDynamics.ActiveReports.Line
    Private WithEvents Line33 As DataDynamics.ActiveReports.Line
    Private WithEvents Line45 As DataDynamics.ActiveReports.Line
    Private WithEvents Line47 As DataDynamics.ActiveReports.Line
    Private WithEvents Line48 As DataDynamics.ActiveReports.Line
    Private WithEvents Line49 As DataDynamics.ActiveReports.Line
    Private WithEvents Line50 As DataDynamics.ActiveReports.Line
    Private WithEvents Line20 As DataDynamics.ActiveReports.Line
    Private WithEvents Line28 As DataDynamics.ActiveReports.Line
    Private WithEvents Line29 As DataDynamics.ActiveReports.Line
    Private WithEvents Line30 As DataDynamics.ActiveReports.Line
    Private WithEvents Line23 As DataDynamics.ActiveReports.Line
    Private WithEvents Line35 As DataDynamics.ActiveReports.Line
    Private WithEvents Line37 As DataDynamics.ActiveReports.Line
    Private WithEvents Line38 As DataDynamics.ActiveReports.Line
    Private WithEvents Line39 As DataDynamics.ActiveReports.Line
    Private WithEvents Line40 As DataDynamics.ActiveReports.Line
    Private WithEvents Label10 As DataDynamics.ActiveReports.Label
    Private WithEvents Label14 As DataDynamics.ActiveReports.Label
    Private WithEvents Label6 As DataDynamics.ActiveReports.Label
    Private WithEvents Label7 As DataDynamics.ActiveReports.Label
    Private WithEvents Label8 As DataDynamics.ActiveReports.Label
    Private WithEvents Label9 As DataDynamics.ActiveReports.Label
    Private WithEvents Label11 As DataDynamics.ActiveReports.Label
    Private WithEvents Label12 As DataDynamics.ActiveReports.Label
    Private WithEvents Label13 As DataDynamics.ActiveReports.Label
    Private WithEvents Label15 As DataDynamics.ActiveReports.Label
    Private WithEvents Label16 As DataDynamics.ActiveReports.Label
    Private WithEvents Label17 As DataDynamics.ActiveReports.Label
    Private WithEvents Label18 As DataDynamics.ActiveReports.Label
    Private WithEvents Label19 As DataDynamics.ActiveReports.Label
    Private WithEvents Label20 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_4_1_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_1_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_2_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Field_4_2_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_3_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_3_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_4_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_4_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_5_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_4_5_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label21 As DataDynamics.ActiveReports.Label
    Private WithEvents Label22 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_4_1_3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label23 As DataDynamics.ActiveReports.Label
    Private WithEvents Label24 As DataDynamics.ActiveReports.Label
    Private WithEvents Label25 As DataDynamics.ActiveReports.Label
    Private WithEvents Label26 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_4_2_4 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label31 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label27 As DataDynamics.ActiveReports.Label
    Private WithEvents Label28 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_4_3_3 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label29 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_4_3_4 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label30 As DataDynamics.ActiveReports.Label
    Private WithEvents Label32 As DataDynamics.ActiveReports.Label
    Private WithEvents Label33 As DataDynamics.ActiveReports.Label
    Private WithEvents Label34 As DataDynamics.ActiveReports.Label
    Private WithEvents Label35 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_4_4_3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label36 As DataDynamics.ActiveReports.Label
    Private WithEvents Label37 As DataDynamics.ActiveReports.Label
    Private WithEvents Label38 As DataDynamics.ActiveReports.Label
    Private WithEvents Label39 As DataDynamics.ActiveReports.Label
    Private WithEvents chkField_5_1 As DataDynamics.ActiveReports.CheckBox
    Private WithEvents Label40 As DataDynamics.ActiveReports.Label
    Private WithEvents Label41 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_4_2_3 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_5_1_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Label42 As DataDynamics.ActiveReports.Label
    Private WithEvents Label43 As DataDynamics.ActiveReports.Label
    Private WithEvents Label44 As DataDynamics.ActiveReports.Label
    Private WithEvents Label47 As DataDynamics.ActiveReports.Label
    Private WithEvents Label48 As DataDynamics.ActiveReports.Label
    Private WithEvents Label49 As DataDynamics.ActiveReports.Label
    Private WithEvents Label50 As DataDynamics.ActiveReports.Label
    Private WithEvents txtField_7_1 As DataDynamics.ActiveReports.TextBox
    Private WithEvents txtField_7_2 As DataDynamics.ActiveReports.TextBox
    Private WithEvents Barcode3 As DataDynamics.ActiveReports.Barcode
    Private WithEvents lbl As DataDynamics.ActiveReports.Label
End Class
End Namespace
