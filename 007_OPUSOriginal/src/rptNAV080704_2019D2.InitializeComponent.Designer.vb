Partial Public Class rptNAV080704_2019D2
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNAV080704_2019D2))
        Dim OleDBDataSource1 As DataDynamics.ActiveReports.DataSources.OleDBDataSource = New DataDynamics.ActiveReports.DataSources.OleDBDataSource
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.Label3 = New DataDynamics.ActiveReports.Label
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.Line14 = New DataDynamics.ActiveReports.Line
        Me.Line24 = New DataDynamics.ActiveReports.Line
        Me.Line1 = New DataDynamics.ActiveReports.Line
        Me.Line5 = New DataDynamics.ActiveReports.Line
        Me.Line6 = New DataDynamics.ActiveReports.Line
        Me.Line10 = New DataDynamics.ActiveReports.Line
        Me.Line3 = New DataDynamics.ActiveReports.Line
        Me.Line27 = New DataDynamics.ActiveReports.Line
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.Label4 = New DataDynamics.ActiveReports.Label
        Me.Label5 = New DataDynamics.ActiveReports.Label
        Me.Line11 = New DataDynamics.ActiveReports.Line
        Me.txtField_1_1_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_1_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_1_2 = New DataDynamics.ActiveReports.TextBox
        Me.Line35 = New DataDynamics.ActiveReports.Line
        Me.Line37 = New DataDynamics.ActiveReports.Line
        Me.Line38 = New DataDynamics.ActiveReports.Line
        Me.Line39 = New DataDynamics.ActiveReports.Line
        Me.Line23 = New DataDynamics.ActiveReports.Line
        Me.Line8 = New DataDynamics.ActiveReports.Line
        Me.Line12 = New DataDynamics.ActiveReports.Line
        Me.Label10 = New DataDynamics.ActiveReports.Label
        Me.Label13 = New DataDynamics.ActiveReports.Label
        Me.Label14 = New DataDynamics.ActiveReports.Label
        Me.Label17 = New DataDynamics.ActiveReports.Label
        Me.Label19 = New DataDynamics.ActiveReports.Label
        Me.Label23 = New DataDynamics.ActiveReports.Label
        Me.Label24 = New DataDynamics.ActiveReports.Label
        Me.Label25 = New DataDynamics.ActiveReports.Label
        Me.chkField_5_1 = New DataDynamics.ActiveReports.CheckBox
        Me.Label30 = New DataDynamics.ActiveReports.Label
        Me.Label31 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_12_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_12_5 = New DataDynamics.ActiveReports.TextBox
        Me.Label32 = New DataDynamics.ActiveReports.Label
        Me.Label33 = New DataDynamics.ActiveReports.Label
        Me.Line4 = New DataDynamics.ActiveReports.Line
        Me.Label6 = New DataDynamics.ActiveReports.Label
        Me.Line7 = New DataDynamics.ActiveReports.Line
        Me.Line17 = New DataDynamics.ActiveReports.Line
        Me.Line18 = New DataDynamics.ActiveReports.Line
        Me.Line29 = New DataDynamics.ActiveReports.Line
        Me.Line30 = New DataDynamics.ActiveReports.Line
        Me.Line31 = New DataDynamics.ActiveReports.Line
        Me.Line32 = New DataDynamics.ActiveReports.Line
        Me.Line33 = New DataDynamics.ActiveReports.Line
        Me.Line34 = New DataDynamics.ActiveReports.Line
        Me.Line36 = New DataDynamics.ActiveReports.Line
        Me.Line40 = New DataDynamics.ActiveReports.Line
        Me.TextBox5 = New DataDynamics.ActiveReports.TextBox
        Me.TextBox4 = New DataDynamics.ActiveReports.TextBox
        Me.Line28 = New DataDynamics.ActiveReports.Line
        Me.Label48 = New DataDynamics.ActiveReports.Label
        Me.Label7 = New DataDynamics.ActiveReports.Label
        Me.Label8 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_1_1 = New DataDynamics.ActiveReports.CheckBox
        Me.chkField_13_1_2 = New DataDynamics.ActiveReports.CheckBox
        Me.chkField_13_1_3 = New DataDynamics.ActiveReports.CheckBox
        Me.chkField_13_1_5 = New DataDynamics.ActiveReports.CheckBox
        Me.chkField_13_1_7 = New DataDynamics.ActiveReports.CheckBox
        Me.chkField_13_1_6 = New DataDynamics.ActiveReports.CheckBox
        Me.chkField_13_1_4 = New DataDynamics.ActiveReports.CheckBox
        Me.Label9 = New DataDynamics.ActiveReports.Label
        Me.Label11 = New DataDynamics.ActiveReports.Label
        Me.Label12 = New DataDynamics.ActiveReports.Label
        Me.Label15 = New DataDynamics.ActiveReports.Label
        Me.Label16 = New DataDynamics.ActiveReports.Label
        Me.Label18 = New DataDynamics.ActiveReports.Label
        Me.Label20 = New DataDynamics.ActiveReports.Label
        Me.Label21 = New DataDynamics.ActiveReports.Label
        Me.Label22 = New DataDynamics.ActiveReports.Label
        Me.Label26 = New DataDynamics.ActiveReports.Label
        Me.Label27 = New DataDynamics.ActiveReports.Label
        Me.Label28 = New DataDynamics.ActiveReports.Label
        Me.Label29 = New DataDynamics.ActiveReports.Label
        Me.Label34 = New DataDynamics.ActiveReports.Label
        Me.Label35 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_4 = New DataDynamics.ActiveReports.CheckBox
        Me.Label36 = New DataDynamics.ActiveReports.Label
        Me.Label37 = New DataDynamics.ActiveReports.Label
        Me.Label38 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_5_1 = New DataDynamics.ActiveReports.CheckBox
        Me.Label39 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_5_2 = New DataDynamics.ActiveReports.CheckBox
        Me.Label40 = New DataDynamics.ActiveReports.Label
        Me.Label41 = New DataDynamics.ActiveReports.Label
        Me.Label42 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_7_1 = New DataDynamics.ActiveReports.CheckBox
        Me.Label43 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_7_2 = New DataDynamics.ActiveReports.CheckBox
        Me.Label44 = New DataDynamics.ActiveReports.Label
        Me.Label45 = New DataDynamics.ActiveReports.Label
        Me.Label46 = New DataDynamics.ActiveReports.Label
        Me.Label47 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_9 = New DataDynamics.ActiveReports.CheckBox
        Me.Label49 = New DataDynamics.ActiveReports.Label
        Me.Label50 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_14_1 = New DataDynamics.ActiveReports.CheckBox
        Me.chkField_13_14_2 = New DataDynamics.ActiveReports.CheckBox
        Me.Label51 = New DataDynamics.ActiveReports.Label
        Me.Label52 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_10 = New DataDynamics.ActiveReports.CheckBox
        Me.Label53 = New DataDynamics.ActiveReports.Label
        Me.Label54 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_11 = New DataDynamics.ActiveReports.CheckBox
        Me.Label55 = New DataDynamics.ActiveReports.Label
        Me.Label56 = New DataDynamics.ActiveReports.Label
        Me.Label57 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_12_2 = New DataDynamics.ActiveReports.CheckBox
        Me.Label58 = New DataDynamics.ActiveReports.Label
        Me.Label59 = New DataDynamics.ActiveReports.Label
        Me.chkField_13_12_1 = New DataDynamics.ActiveReports.CheckBox
        Me.Label60 = New DataDynamics.ActiveReports.Label
        Me.Label61 = New DataDynamics.ActiveReports.Label
        Me.Label62 = New DataDynamics.ActiveReports.Label
        Me.Label63 = New DataDynamics.ActiveReports.Label
        Me.Label64 = New DataDynamics.ActiveReports.Label
        Me.Label65 = New DataDynamics.ActiveReports.Label
        Me.Line9 = New DataDynamics.ActiveReports.Line
        Me.Line16 = New DataDynamics.ActiveReports.Line
        Me.Line26 = New DataDynamics.ActiveReports.Line
        Me.txtField_13_2 = New DataDynamics.ActiveReports.TextBox
        Me.Line19 = New DataDynamics.ActiveReports.Line
        Me.txtField_13_3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_13_5_3 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_13_6 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_13_8_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_13_8_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_13_13_1 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_13_13_2 = New DataDynamics.ActiveReports.TextBox
        Me.txtField_13_1_8 = New DataDynamics.ActiveReports.TextBox
        Me.Line15 = New DataDynamics.ActiveReports.Line
        Me.Line13 = New DataDynamics.ActiveReports.Line
        Me.Line20 = New DataDynamics.ActiveReports.Line
        Me.Line21 = New DataDynamics.ActiveReports.Line
        Me.Line22 = New DataDynamics.ActiveReports.Line
        Me.Line25 = New DataDynamics.ActiveReports.Line
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.lbl = New DataDynamics.ActiveReports.Label
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.Barcode3 = New DataDynamics.ActiveReports.Barcode
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_5_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_12_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_12_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_1_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_1_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_1_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_5_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_5_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_7_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_7_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_14_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_14_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_12_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkField_13_12_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_13_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_13_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_13_5_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_13_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_13_8_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_13_8_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_13_13_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_13_13_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtField_13_1_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label3, Me.Line2, Me.Line14, Me.Line24, Me.Line1, Me.Line5, Me.Line6, Me.Line10, Me.Line3, Me.Line27, Me.Label1, Me.Label2, Me.Label4, Me.Label5, Me.Line11, Me.txtField_1_1_1, Me.txtField_1_1_2, Me.txtField_1_2, Me.Line35, Me.Line37, Me.Line38, Me.Line39, Me.Line23, Me.Line8, Me.Line12, Me.Label10, Me.Label13, Me.Label14, Me.Label17, Me.Label19, Me.Label23, Me.Label24, Me.Label25, Me.chkField_5_1, Me.Label30, Me.Label31, Me.TextBox1, Me.txtField_12_2, Me.txtField_12_5, Me.Label32, Me.Label33, Me.Line4, Me.Label6, Me.Line7, Me.Line17, Me.Line18, Me.Line29, Me.Line30, Me.Line31, Me.Line32, Me.Line33, Me.Line34, Me.Line36, Me.Line40, Me.TextBox5, Me.TextBox4, Me.Line28, Me.Label48, Me.Label7, Me.Label8, Me.chkField_13_1_1, Me.chkField_13_1_2, Me.chkField_13_1_3, Me.chkField_13_1_5, Me.chkField_13_1_7, Me.chkField_13_1_6, Me.chkField_13_1_4, Me.Label9, Me.Label11, Me.Label12, Me.Label15, Me.Label16, Me.Label18, Me.Label20, Me.Label21, Me.Label22, Me.Label26, Me.Label27, Me.Label28, Me.Label29, Me.Label34, Me.Label35, Me.chkField_13_4, Me.Label36, Me.Label37, Me.Label38, Me.chkField_13_5_1, Me.Label39, Me.chkField_13_5_2, Me.Label40, Me.Label41, Me.Label42, Me.chkField_13_7_1, Me.Label43, Me.chkField_13_7_2, Me.Label44, Me.Label45, Me.Label46, Me.Label47, Me.chkField_13_9, Me.Label49, Me.Label50, Me.chkField_13_14_1, Me.chkField_13_14_2, Me.Label51, Me.Label52, Me.chkField_13_10, Me.Label53, Me.Label54, Me.chkField_13_11, Me.Label55, Me.Label56, Me.Label57, Me.chkField_13_12_2, Me.Label58, Me.Label59, Me.chkField_13_12_1, Me.Label60, Me.Label61, Me.Label62, Me.Label63, Me.Label64, Me.Label65, Me.Line9, Me.Line16, Me.Line26, Me.txtField_13_2, Me.Line19, Me.txtField_13_3, Me.txtField_13_5_3, Me.txtField_13_6, Me.txtField_13_8_1, Me.txtField_13_8_2, Me.txtField_13_13_1, Me.txtField_13_13_2, Me.txtField_13_1_8, Me.Line15, Me.Line13, Me.Line20, Me.Line21, Me.Line22, Me.Line25})
        Me.Detail.Height = 9.121666!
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
        Me.Label3.Top = 0.223!
        Me.Label3.Width = 4.177001!
        '
        'Line2
        '
        Me.Line2.Height = 1.86!
        Me.Line2.Left = 0.39!
        Me.Line2.LineWeight = 3.0!
        Me.Line2.Name = "Line2"
        Me.Line2.Top = 1.292001!
        Me.Line2.Width = 0.0!
        Me.Line2.X1 = 0.39!
        Me.Line2.X2 = 0.39!
        Me.Line2.Y1 = 1.292001!
        Me.Line2.Y2 = 3.152001!
        '
        'Line14
        '
        Me.Line14.Height = 0.3900013!
        Me.Line14.Left = 2.95!
        Me.Line14.LineWeight = 3.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 0.5420004!
        Me.Line14.Width = 0.0!
        Me.Line14.X1 = 2.95!
        Me.Line14.X2 = 2.95!
        Me.Line14.Y1 = 0.5420004!
        Me.Line14.Y2 = 0.9320017!
        '
        'Line24
        '
        Me.Line24.Height = 0.0!
        Me.Line24.Left = 0.39!
        Me.Line24.LineWeight = 3.0!
        Me.Line24.Name = "Line24"
        Me.Line24.Top = 1.292001!
        Me.Line24.Width = 7.22!
        Me.Line24.X1 = 0.39!
        Me.Line24.X2 = 7.61!
        Me.Line24.Y1 = 1.292001!
        Me.Line24.Y2 = 1.292001!
        '
        'Line1
        '
        Me.Line1.Height = 0.3900013!
        Me.Line1.Left = 5.51!
        Me.Line1.LineWeight = 3.0!
        Me.Line1.Name = "Line1"
        Me.Line1.Top = 0.5420004!
        Me.Line1.Width = 0.0!
        Me.Line1.X1 = 5.51!
        Me.Line1.X2 = 5.51!
        Me.Line1.Y1 = 0.5420004!
        Me.Line1.Y2 = 0.9320017!
        '
        'Line5
        '
        Me.Line5.Height = 0.3900013!
        Me.Line5.Left = 7.61!
        Me.Line5.LineWeight = 3.0!
        Me.Line5.Name = "Line5"
        Me.Line5.Top = 0.5420004!
        Me.Line5.Width = 0.0!
        Me.Line5.X1 = 7.61!
        Me.Line5.X2 = 7.61!
        Me.Line5.Y1 = 0.5420004!
        Me.Line5.Y2 = 0.9320017!
        '
        'Line6
        '
        Me.Line6.Height = 0.3900004!
        Me.Line6.Left = 0.39!
        Me.Line6.LineWeight = 3.0!
        Me.Line6.Name = "Line6"
        Me.Line6.Top = 0.5420004!
        Me.Line6.Width = 0.0!
        Me.Line6.X1 = 0.39!
        Me.Line6.X2 = 0.39!
        Me.Line6.Y1 = 0.5420004!
        Me.Line6.Y2 = 0.9320008!
        '
        'Line10
        '
        Me.Line10.Height = 0.0!
        Me.Line10.Left = 0.39!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 1.912001!
        Me.Line10.Width = 7.22!
        Me.Line10.X1 = 0.39!
        Me.Line10.X2 = 7.61!
        Me.Line10.Y1 = 1.912001!
        Me.Line10.Y2 = 1.912001!
        '
        'Line3
        '
        Me.Line3.Height = 1.86!
        Me.Line3.Left = 7.61!
        Me.Line3.LineWeight = 3.0!
        Me.Line3.Name = "Line3"
        Me.Line3.Top = 1.292001!
        Me.Line3.Width = 0.0!
        Me.Line3.X1 = 7.61!
        Me.Line3.X2 = 7.61!
        Me.Line3.Y1 = 1.292001!
        Me.Line3.Y2 = 3.152001!
        '
        'Line27
        '
        Me.Line27.Height = 1.86!
        Me.Line27.Left = 1.0!
        Me.Line27.LineWeight = 1.0!
        Me.Line27.Name = "Line27"
        Me.Line27.Top = 1.292001!
        Me.Line27.Width = 0.0!
        Me.Line27.X1 = 1.0!
        Me.Line27.X2 = 1.0!
        Me.Line27.Y1 = 1.292001!
        Me.Line27.Y2 = 3.152001!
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
        Me.Label1.Top = 8.93!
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
        Me.Label2.Top = 0.5420004!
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
        Me.Label4.Top = 0.5420004!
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
        Me.Label5.Top = 0.5420004!
        Me.Label5.Width = 1.037!
        '
        'Line11
        '
        Me.Line11.Height = 0.0!
        Me.Line11.Left = 0.39!
        Me.Line11.LineWeight = 3.0!
        Me.Line11.Name = "Line11"
        Me.Line11.Top = 0.5420004!
        Me.Line11.Width = 7.22!
        Me.Line11.X1 = 0.39!
        Me.Line11.X2 = 7.61!
        Me.Line11.Y1 = 0.5420004!
        Me.Line11.Y2 = 0.5420004!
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
        Me.txtField_1_1_1.Top = 0.7150007!
        Me.txtField_1_1_1.Width = 2.344!
        '
        'txtField_1_1_2
        '
        Me.txtField_1_1_2.CanGrow = False
        Me.txtField_1_1_2.DataField = "Field_1_1_2"
        Me.txtField_1_1_2.Height = 0.197!
        Me.txtField_1_1_2.Left = 2.97!
        Me.txtField_1_1_2.MultiLine = False
        Me.txtField_1_1_2.Name = "txtField_1_1_2"
        Me.txtField_1_1_2.Text = "Field_1_1_2"
        Me.txtField_1_1_2.Top = 0.7150007!
        Me.txtField_1_1_2.Width = 2.464!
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
        Me.txtField_1_2.Top = 0.7150007!
        Me.txtField_1_2.Width = 1.985!
        '
        'Line35
        '
        Me.Line35.Height = 0.0!
        Me.Line35.Left = 0.39!
        Me.Line35.LineWeight = 1.0!
        Me.Line35.Name = "Line35"
        Me.Line35.Top = 2.221993!
        Me.Line35.Width = 7.22!
        Me.Line35.X1 = 0.39!
        Me.Line35.X2 = 7.61!
        Me.Line35.Y1 = 2.221993!
        Me.Line35.Y2 = 2.221993!
        '
        'Line37
        '
        Me.Line37.Height = 0.0!
        Me.Line37.Left = 0.3900001!
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 2.532001!
        Me.Line37.Width = 7.22!
        Me.Line37.X1 = 0.3900001!
        Me.Line37.X2 = 7.61!
        Me.Line37.Y1 = 2.532001!
        Me.Line37.Y2 = 2.532001!
        '
        'Line38
        '
        Me.Line38.Height = 0.0!
        Me.Line38.Left = 0.3900001!
        Me.Line38.LineWeight = 1.0!
        Me.Line38.Name = "Line38"
        Me.Line38.Top = 2.842!
        Me.Line38.Width = 7.22!
        Me.Line38.X1 = 0.3900001!
        Me.Line38.X2 = 7.61!
        Me.Line38.Y1 = 2.842!
        Me.Line38.Y2 = 2.842!
        '
        'Line39
        '
        Me.Line39.Height = 0.0!
        Me.Line39.Left = 0.3900001!
        Me.Line39.LineWeight = 3.0!
        Me.Line39.Name = "Line39"
        Me.Line39.Top = 3.152001!
        Me.Line39.Width = 7.22!
        Me.Line39.X1 = 0.3900001!
        Me.Line39.X2 = 7.61!
        Me.Line39.Y1 = 3.152001!
        Me.Line39.Y2 = 3.152001!
        '
        'Line23
        '
        Me.Line23.Height = 0.6199999!
        Me.Line23.Left = 3.58!
        Me.Line23.LineWeight = 1.0!
        Me.Line23.Name = "Line23"
        Me.Line23.Top = 2.532001!
        Me.Line23.Width = 0.0!
        Me.Line23.X1 = 3.58!
        Me.Line23.X2 = 3.58!
        Me.Line23.Y1 = 2.532001!
        Me.Line23.Y2 = 3.152001!
        '
        'Line8
        '
        Me.Line8.Height = 0.0!
        Me.Line8.Left = 0.39!
        Me.Line8.LineWeight = 1.0!
        Me.Line8.Name = "Line8"
        Me.Line8.Top = 1.602001!
        Me.Line8.Width = 7.22!
        Me.Line8.X1 = 0.39!
        Me.Line8.X2 = 7.61!
        Me.Line8.Y1 = 1.602001!
        Me.Line8.Y2 = 1.602001!
        '
        'Line12
        '
        Me.Line12.Height = 0.0!
        Me.Line12.Left = 0.39!
        Me.Line12.LineWeight = 3.0!
        Me.Line12.Name = "Line12"
        Me.Line12.Top = 0.9320017!
        Me.Line12.Width = 7.22!
        Me.Line12.X1 = 0.39!
        Me.Line12.X2 = 7.61!
        Me.Line12.Y1 = 0.9320017!
        Me.Line12.Y2 = 0.9320017!
        '
        'Label10
        '
        Me.Label10.Height = 0.2049999!
        Me.Label10.HyperLink = Nothing
        Me.Label10.Left = 1.05!
        Me.Label10.Name = "Label10"
        Me.Label10.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label10.Text = "Friskmelding/Prognose"
        Me.Label10.Top = 1.332001!
        Me.Label10.Width = 2.135!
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
        Me.Label13.Top = 1.956001!
        Me.Label13.Width = 2.135!
        '
        'Label14
        '
        Me.Label14.Height = 0.2049999!
        Me.Label14.HyperLink = Nothing
        Me.Label14.Left = 0.511!
        Me.Label14.Name = "Label14"
        Me.Label14.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; vertic" & _
            "al-align: middle; ddo-char-set: 1"
        Me.Label14.Text = "5"
        Me.Label14.Top = 1.332001!
        Me.Label14.Width = 0.385!
        '
        'Label17
        '
        Me.Label17.Height = 0.2049999!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.511!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; vertic" & _
            "al-align: middle; ddo-char-set: 1"
        Me.Label17.Text = "12"
        Me.Label17.Top = 1.956001!
        Me.Label17.Width = 0.385!
        '
        'Label19
        '
        Me.Label19.Height = 0.2049999!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.511!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; text-align: right; vertic" & _
            "al-align: middle; ddo-char-set: 1"
        Me.Label19.Text = "5.1"
        Me.Label19.Top = 1.649001!
        Me.Label19.Width = 0.385!
        '
        'Label23
        '
        Me.Label23.Height = 0.2049999!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 0.5110002!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: right; ver" & _
            "tical-align: middle; ddo-char-set: 1"
        Me.Label23.Text = "12.1"
        Me.Label23.Top = 2.276999!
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
        Me.Label24.Top = 2.587001!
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
        Me.Label25.Text = "12.5"
        Me.Label25.Top = 2.884001!
        Me.Label25.Width = 0.385!
        '
        'chkField_5_1
        '
        Me.chkField_5_1.DataField = "Field_5_1"
        Me.chkField_5_1.Height = 0.205!
        Me.chkField_5_1.Left = 1.05!
        Me.chkField_5_1.Name = "chkField_5_1"
        Me.chkField_5_1.Style = "font-weight: bold"
        Me.chkField_5_1.Text = "Pasienten er 100 prosent arbeidsfør etter denne perioden "
        Me.chkField_5_1.Top = 1.649001!
        Me.chkField_5_1.Width = 4.384001!
        '
        'Label30
        '
        Me.Label30.Height = 0.2049999!
        Me.Label30.HyperLink = Nothing
        Me.Label30.Left = 1.05!
        Me.Label30.Name = "Label30"
        Me.Label30.Style = "font-family: Arial; font-size: 10pt; font-weight: normal; text-align: left; vert" & _
            "ical-align: middle; ddo-char-set: 1"
        Me.Label30.Text = "Pasienten er kjent eller har vist legitimasjon."
        Me.Label30.Top = 2.277001!
        Me.Label30.Width = 4.384001!
        '
        'Label31
        '
        Me.Label31.CanGrow = False
        Me.Label31.Height = 0.205!
        Me.Label31.Left = 1.05!
        Me.Label31.Name = "Label31"
        Me.Label31.Style = "vertical-align: middle"
        Me.Label31.Text = "Sykmelders navn"
        Me.Label31.Top = 2.587001!
        Me.Label31.Width = 2.344!
        '
        'TextBox1
        '
        Me.TextBox1.CanGrow = False
        Me.TextBox1.Height = 0.205!
        Me.TextBox1.Left = 1.05!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Style = "vertical-align: middle"
        Me.TextBox1.Text = "Telefon"
        Me.TextBox1.Top = 2.884501!
        Me.TextBox1.Width = 2.344!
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
        Me.txtField_12_2.Top = 2.587001!
        Me.txtField_12_2.Width = 3.897!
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
        Me.txtField_12_5.Top = 2.884501!
        Me.txtField_12_5.Width = 3.897!
        '
        'Label32
        '
        Me.Label32.ClassName = "Mini"
        Me.Label32.Height = 0.338!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 5.267!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "font-family: Arial; font-size: 9pt; ddo-char-set: 0"
        Me.Label32.Text = "Pasienten skal sende søknaden til den som skal utbetale sykepenger side 2 av 2"
        Me.Label32.Top = 0.158!
        Me.Label32.Width = 2.343!
        '
        'Label33
        '
        Me.Label33.ClassName = "Mini"
        Me.Label33.Height = 0.1576389!
        Me.Label33.HyperLink = Nothing
        Me.Label33.Left = 5.267!
        Me.Label33.Name = "Label33"
        Me.Label33.Style = "font-family: Arial; font-size: 9pt; font-weight: bold; text-align: center; ddo-ch" & _
            "ar-set: 1"
        Me.Label33.Text = "Søknad om sykepenger"
        Me.Label33.Top = 0.0!
        Me.Label33.Width = 2.343!
        '
        'Line4
        '
        Me.Line4.Height = 0.0!
        Me.Line4.Left = 0.3900001!
        Me.Line4.LineWeight = 3.0!
        Me.Line4.Name = "Line4"
        Me.Line4.Top = 4.619999!
        Me.Line4.Width = 7.22!
        Me.Line4.X1 = 0.3900001!
        Me.Line4.X2 = 7.61!
        Me.Line4.Y1 = 4.619999!
        Me.Line4.Y2 = 4.619999!
        '
        'Label6
        '
        Me.Label6.Height = 0.2361111!
        Me.Label6.HyperLink = Nothing
        Me.Label6.Left = 0.39!
        Me.Label6.Name = "Label6"
        Me.Label6.Style = "font-family: Arial; font-size: 11pt; font-weight: bold; text-align: left; vertica" & _
            "l-align: middle; ddo-char-set: 1"
        Me.Label6.Text = "13 EGENERKLÆRING - Utbetaling av sykepenger forutsetter at alle felt under er utf" & _
            "ylt"
        Me.Label6.Top = 4.349999!
        Me.Label6.Width = 7.137001!
        '
        'Line7
        '
        Me.Line7.Height = 4.290001!
        Me.Line7.Left = 0.39!
        Me.Line7.LineWeight = 3.0!
        Me.Line7.Name = "Line7"
        Me.Line7.Top = 4.619999!
        Me.Line7.Width = 0.0!
        Me.Line7.X1 = 0.39!
        Me.Line7.X2 = 0.39!
        Me.Line7.Y1 = 4.619999!
        Me.Line7.Y2 = 8.91!
        '
        'Line17
        '
        Me.Line17.Height = 0.5100012!
        Me.Line17.Left = 6.18!
        Me.Line17.LineWeight = 1.0!
        Me.Line17.Name = "Line17"
        Me.Line17.Top = 4.619999!
        Me.Line17.Width = 0.0!
        Me.Line17.X1 = 6.18!
        Me.Line17.X2 = 6.18!
        Me.Line17.Y1 = 4.619999!
        Me.Line17.Y2 = 5.13!
        '
        'Line18
        '
        Me.Line18.Height = 0.3099999!
        Me.Line18.Left = 2.24!
        Me.Line18.LineWeight = 1.0!
        Me.Line18.Name = "Line18"
        Me.Line18.Top = 5.13!
        Me.Line18.Width = 0.0!
        Me.Line18.X1 = 2.24!
        Me.Line18.X2 = 2.24!
        Me.Line18.Y1 = 5.13!
        Me.Line18.Y2 = 5.44!
        '
        'Line29
        '
        Me.Line29.Height = 0.3199987!
        Me.Line29.Left = 3.03!
        Me.Line29.LineWeight = 1.0!
        Me.Line29.Name = "Line29"
        Me.Line29.Top = 6.09!
        Me.Line29.Width = 0.0!
        Me.Line29.X1 = 3.03!
        Me.Line29.X2 = 3.03!
        Me.Line29.Y1 = 6.09!
        Me.Line29.Y2 = 6.409999!
        '
        'Line30
        '
        Me.Line30.Height = 0.3240013!
        Me.Line30.Left = 3.62!
        Me.Line30.LineWeight = 1.0!
        Me.Line30.Name = "Line30"
        Me.Line30.Top = 6.725999!
        Me.Line30.Width = 0.0!
        Me.Line30.X1 = 3.62!
        Me.Line30.X2 = 3.62!
        Me.Line30.Y1 = 6.725999!
        Me.Line30.Y2 = 7.05!
        '
        'Line31
        '
        Me.Line31.Height = 0.1500001!
        Me.Line31.Left = 4.4!
        Me.Line31.LineWeight = 1.0!
        Me.Line31.Name = "Line31"
        Me.Line31.Top = 5.13!
        Me.Line31.Width = 0.0!
        Me.Line31.X1 = 4.4!
        Me.Line31.X2 = 4.4!
        Me.Line31.Y1 = 5.13!
        Me.Line31.Y2 = 5.28!
        '
        'Line32
        '
        Me.Line32.Height = 0.1500001!
        Me.Line32.Left = 6.74!
        Me.Line32.LineWeight = 1.0!
        Me.Line32.Name = "Line32"
        Me.Line32.Top = 5.940001!
        Me.Line32.Width = 0.0!
        Me.Line32.X1 = 6.74!
        Me.Line32.X2 = 6.74!
        Me.Line32.Y1 = 5.940001!
        Me.Line32.Y2 = 6.090001!
        '
        'Line33
        '
        Me.Line33.Height = 0.1499987!
        Me.Line33.Left = 6.74!
        Me.Line33.LineWeight = 1.0!
        Me.Line33.Name = "Line33"
        Me.Line33.Top = 6.583!
        Me.Line33.Width = 0.0!
        Me.Line33.X1 = 6.74!
        Me.Line33.X2 = 6.74!
        Me.Line33.Y1 = 6.583!
        Me.Line33.Y2 = 6.732999!
        '
        'Line34
        '
        Me.Line34.Height = 0.1500001!
        Me.Line34.Left = 3.81!
        Me.Line34.LineWeight = 1.0!
        Me.Line34.Name = "Line34"
        Me.Line34.Top = 5.442999!
        Me.Line34.Width = 0.0!
        Me.Line34.X1 = 3.81!
        Me.Line34.X2 = 3.81!
        Me.Line34.Y1 = 5.442999!
        Me.Line34.Y2 = 5.592999!
        '
        'Line36
        '
        Me.Line36.Height = 0.0!
        Me.Line36.Left = 3.16!
        Me.Line36.LineStyle = DataDynamics.ActiveReports.LineStyle.Dot
        Me.Line36.LineWeight = 1.0!
        Me.Line36.Name = "Line36"
        Me.Line36.Top = 8.66!
        Me.Line36.Width = 0.9970009!
        Me.Line36.X1 = 3.16!
        Me.Line36.X2 = 4.157001!
        Me.Line36.Y1 = 8.66!
        Me.Line36.Y2 = 8.66!
        '
        'Line40
        '
        Me.Line40.Height = 0.0!
        Me.Line40.Left = 4.614012!
        Me.Line40.LineStyle = DataDynamics.ActiveReports.LineStyle.Dot
        Me.Line40.LineWeight = 1.0!
        Me.Line40.Name = "Line40"
        Me.Line40.Top = 8.66!
        Me.Line40.Width = 2.360054!
        Me.Line40.X1 = 4.614012!
        Me.Line40.X2 = 6.974066!
        Me.Line40.Y1 = 8.66!
        Me.Line40.Y2 = 8.66!
        '
        'TextBox5
        '
        Me.TextBox5.CanGrow = False
        Me.TextBox5.Height = 0.205!
        Me.TextBox5.Left = 4.614!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Style = "font-size: 8pt; text-align: center; ddo-char-set: 1"
        Me.TextBox5.Text = "Underskrift"
        Me.TextBox5.Top = 8.67!
        Me.TextBox5.Width = 2.36!
        '
        'TextBox4
        '
        Me.TextBox4.CanGrow = False
        Me.TextBox4.Height = 0.205!
        Me.TextBox4.Left = 3.16!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Style = "font-size: 8pt; text-align: center; ddo-char-set: 1"
        Me.TextBox4.Text = "Dato"
        Me.TextBox4.Top = 8.67!
        Me.TextBox4.Width = 1.0!
        '
        'Line28
        '
        Me.Line28.Height = 0.0!
        Me.Line28.Left = 0.39!
        Me.Line28.LineWeight = 3.0!
        Me.Line28.Name = "Line28"
        Me.Line28.Top = 8.910001!
        Me.Line28.Width = 7.22!
        Me.Line28.X1 = 0.39!
        Me.Line28.X2 = 7.61!
        Me.Line28.Y1 = 8.910001!
        Me.Line28.Y2 = 8.910001!
        '
        'Label48
        '
        Me.Label48.ClassName = "Mini"
        Me.Label48.Height = 0.15!
        Me.Label48.HyperLink = Nothing
        Me.Label48.Left = 0.43!
        Me.Label48.Name = "Label48"
        Me.Label48.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label48.Text = "13.1 Oppgi din yrkesstatus (sett ev. kryss for flere)"
        Me.Label48.Top = 4.63!
        Me.Label48.Width = 2.635!
        '
        'Label7
        '
        Me.Label7.ClassName = "Mini"
        Me.Label7.Height = 0.15!
        Me.Label7.HyperLink = Nothing
        Me.Label7.Left = 6.245!
        Me.Label7.Name = "Label7"
        Me.Label7.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label7.Text = "Hvis                oppgi hva"
        Me.Label7.Top = 4.63!
        Me.Label7.Width = 1.282!
        '
        'Label8
        '
        Me.Label8.ClassName = "Mini"
        Me.Label8.Height = 0.15!
        Me.Label8.HyperLink = Nothing
        Me.Label8.Left = 6.535!
        Me.Label8.Name = "Label8"
        Me.Label8.Style = "font-family: Arial; font-size: 8pt; font-weight: bold; ddo-char-set: 1"
        Me.Label8.Text = "annet,"
        Me.Label8.Top = 4.631999!
        Me.Label8.Width = 0.386!
        '
        'chkField_13_1_1
        '
        Me.chkField_13_1_1.DataField = "Field_13_1_1"
        Me.chkField_13_1_1.Height = 0.205!
        Me.chkField_13_1_1.Left = 0.452!
        Me.chkField_13_1_1.Name = "chkField_13_1_1"
        Me.chkField_13_1_1.Style = "font-weight: normal"
        Me.chkField_13_1_1.Text = ""
        Me.chkField_13_1_1.Top = 4.965!
        Me.chkField_13_1_1.Width = 0.205!
        '
        'chkField_13_1_2
        '
        Me.chkField_13_1_2.DataField = "Field_13_1_2"
        Me.chkField_13_1_2.Height = 0.205!
        Me.chkField_13_1_2.Left = 1.306!
        Me.chkField_13_1_2.Name = "chkField_13_1_2"
        Me.chkField_13_1_2.Style = "font-weight: normal"
        Me.chkField_13_1_2.Text = ""
        Me.chkField_13_1_2.Top = 4.965!
        Me.chkField_13_1_2.Width = 0.205!
        '
        'chkField_13_1_3
        '
        Me.chkField_13_1_3.DataField = "Field_13_1_3"
        Me.chkField_13_1_3.Height = 0.205!
        Me.chkField_13_1_3.Left = 2.103!
        Me.chkField_13_1_3.Name = "chkField_13_1_3"
        Me.chkField_13_1_3.Style = "font-weight: normal"
        Me.chkField_13_1_3.Text = ""
        Me.chkField_13_1_3.Top = 4.965!
        Me.chkField_13_1_3.Width = 0.205!
        '
        'chkField_13_1_5
        '
        Me.chkField_13_1_5.DataField = "Field_13_1_5"
        Me.chkField_13_1_5.Height = 0.205!
        Me.chkField_13_1_5.Left = 4.255!
        Me.chkField_13_1_5.Name = "chkField_13_1_5"
        Me.chkField_13_1_5.Style = "font-weight: normal"
        Me.chkField_13_1_5.Text = ""
        Me.chkField_13_1_5.Top = 4.965!
        Me.chkField_13_1_5.Width = 0.205!
        '
        'chkField_13_1_7
        '
        Me.chkField_13_1_7.DataField = "Field_13_1_7"
        Me.chkField_13_1_7.Height = 0.205!
        Me.chkField_13_1_7.Left = 5.86!
        Me.chkField_13_1_7.Name = "chkField_13_1_7"
        Me.chkField_13_1_7.Style = "font-weight: normal"
        Me.chkField_13_1_7.Text = ""
        Me.chkField_13_1_7.Top = 4.965!
        Me.chkField_13_1_7.Width = 0.205!
        '
        'chkField_13_1_6
        '
        Me.chkField_13_1_6.DataField = "Field_13_1_6"
        Me.chkField_13_1_6.Height = 0.205!
        Me.chkField_13_1_6.Left = 5.305!
        Me.chkField_13_1_6.Name = "chkField_13_1_6"
        Me.chkField_13_1_6.Style = "font-weight: normal"
        Me.chkField_13_1_6.Text = ""
        Me.chkField_13_1_6.Top = 4.965!
        Me.chkField_13_1_6.Width = 0.205!
        '
        'chkField_13_1_4
        '
        Me.chkField_13_1_4.DataField = "Field_13_1_4"
        Me.chkField_13_1_4.Height = 0.205!
        Me.chkField_13_1_4.Left = 3.03!
        Me.chkField_13_1_4.Name = "chkField_13_1_4"
        Me.chkField_13_1_4.Style = "font-weight: normal"
        Me.chkField_13_1_4.Text = ""
        Me.chkField_13_1_4.Top = 4.965!
        Me.chkField_13_1_4.Width = 0.205!
        '
        'Label9
        '
        Me.Label9.ClassName = "Mini"
        Me.Label9.Height = 0.15!
        Me.Label9.HyperLink = Nothing
        Me.Label9.Left = 0.452!
        Me.Label9.Name = "Label9"
        Me.Label9.Style = "font-family: Arial; font-size: 7pt; ddo-char-set: 1"
        Me.Label9.Text = "Arbeidstaker"
        Me.Label9.Top = 4.831999!
        Me.Label9.Width = 0.5980003!
        '
        'Label11
        '
        Me.Label11.ClassName = "Mini"
        Me.Label11.Height = 0.15!
        Me.Label11.HyperLink = Nothing
        Me.Label11.Left = 1.306!
        Me.Label11.Name = "Label11"
        Me.Label11.Style = "font-family: Arial; font-size: 7pt; ddo-char-set: 1"
        Me.Label11.Text = "Arbeidsledig"
        Me.Label11.Top = 4.831999!
        Me.Label11.Width = 0.5980003!
        '
        'Label12
        '
        Me.Label12.ClassName = "Mini"
        Me.Label12.Height = 0.15!
        Me.Label12.HyperLink = Nothing
        Me.Label12.Left = 2.103!
        Me.Label12.Name = "Label12"
        Me.Label12.Style = "font-family: Arial; font-size: 7pt; ddo-char-set: 1"
        Me.Label12.Text = "Selvstendig"
        Me.Label12.Top = 4.831999!
        Me.Label12.Width = 0.5980003!
        '
        'Label15
        '
        Me.Label15.ClassName = "Mini"
        Me.Label15.Height = 0.15!
        Me.Label15.HyperLink = Nothing
        Me.Label15.Left = 2.312!
        Me.Label15.Name = "Label15"
        Me.Label15.Style = "font-family: Arial; font-size: 7pt; ddo-char-set: 1"
        Me.Label15.Text = "næringsdriv."
        Me.Label15.Top = 4.969999!
        Me.Label15.Width = 0.5980003!
        '
        'Label16
        '
        Me.Label16.ClassName = "Mini"
        Me.Label16.Height = 0.15!
        Me.Label16.HyperLink = Nothing
        Me.Label16.Left = 3.03!
        Me.Label16.Name = "Label16"
        Me.Label16.Style = "font-family: Arial; font-size: 7pt; ddo-char-set: 1"
        Me.Label16.Text = "Jordbruker/fisker/"
        Me.Label16.Top = 4.831999!
        Me.Label16.Width = 0.78!
        '
        'Label18
        '
        Me.Label18.ClassName = "Mini"
        Me.Label18.Height = 0.15!
        Me.Label18.HyperLink = Nothing
        Me.Label18.Left = 3.235!
        Me.Label18.Name = "Label18"
        Me.Label18.Style = "font-family: Arial; font-size: 7pt; ddo-char-set: 1"
        Me.Label18.Text = "reindriftsutøver"
        Me.Label18.Top = 4.969999!
        Me.Label18.Width = 0.7519999!
        '
        'Label20
        '
        Me.Label20.ClassName = "Mini"
        Me.Label20.Height = 0.15!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 4.255!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-family: Arial; font-size: 7pt; ddo-char-set: 1"
        Me.Label20.Text = "Selvst. næringsdr."
        Me.Label20.Top = 4.831999!
        Me.Label20.Width = 0.9080002!
        '
        'Label21
        '
        Me.Label21.ClassName = "Mini"
        Me.Label21.Height = 0.15!
        Me.Label21.HyperLink = Nothing
        Me.Label21.Left = 4.46!
        Me.Label21.Name = "Label21"
        Me.Label21.Style = "font-family: Arial; font-size: 7pt; ddo-char-set: 1"
        Me.Label21.Text = "dagmamma"
        Me.Label21.Top = 4.969999!
        Me.Label21.Width = 0.7030002!
        '
        'Label22
        '
        Me.Label22.ClassName = "Mini"
        Me.Label22.Height = 0.15!
        Me.Label22.HyperLink = Nothing
        Me.Label22.Left = 5.305!
        Me.Label22.Name = "Label22"
        Me.Label22.Style = "font-family: Arial; font-size: 7pt; ddo-char-set: 1"
        Me.Label22.Text = "Frilanser"
        Me.Label22.Top = 4.831999!
        Me.Label22.Width = 0.4390001!
        '
        'Label26
        '
        Me.Label26.ClassName = "Mini"
        Me.Label26.Height = 0.15!
        Me.Label26.HyperLink = Nothing
        Me.Label26.Left = 5.86!
        Me.Label26.Name = "Label26"
        Me.Label26.Style = "font-family: Arial; font-size: 7pt; ddo-char-set: 1"
        Me.Label26.Text = "Annet"
        Me.Label26.Top = 4.831999!
        Me.Label26.Width = 0.31!
        '
        'Label27
        '
        Me.Label27.ClassName = "Mini"
        Me.Label27.Height = 0.15!
        Me.Label27.HyperLink = Nothing
        Me.Label27.Left = 0.43!
        Me.Label27.Name = "Label27"
        Me.Label27.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label27.Text = "13.2 Oppgi første fraværsdag:"
        Me.Label27.Top = 5.146999!
        Me.Label27.Width = 1.673!
        '
        'Label28
        '
        Me.Label28.ClassName = "Mini"
        Me.Label28.Height = 0.2729997!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 2.27!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label28.Text = "13.3 Hva utgjør normal arbeidstid hos arbeidsgiver nevnt i punkt 2.2 ?"
        Me.Label28.Top = 5.157!
        Me.Label28.Width = 1.985!
        '
        'Label29
        '
        Me.Label29.ClassName = "Mini"
        Me.Label29.Height = 0.15!
        Me.Label29.HyperLink = Nothing
        Me.Label29.Left = 4.44!
        Me.Label29.Name = "Label29"
        Me.Label29.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label29.Text = "Antall timer per uke?"
        Me.Label29.Top = 5.146999!
        Me.Label29.Width = 1.284!
        '
        'Label34
        '
        Me.Label34.ClassName = "Mini"
        Me.Label34.Height = 0.2729996!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 5.926!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label34.Text = "13.4 Er du sykmeldt i flere arbeidsforhold?"
        Me.Label34.Top = 5.157!
        Me.Label34.Width = 1.214!
        '
        'Label35
        '
        Me.Label35.ClassName = "Mini"
        Me.Label35.Height = 0.15!
        Me.Label35.HyperLink = Nothing
        Me.Label35.Left = 7.322001!
        Me.Label35.Name = "Label35"
        Me.Label35.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label35.Text = "Ja"
        Me.Label35.Top = 5.159999!
        Me.Label35.Width = 0.197!
        '
        'chkField_13_4
        '
        Me.chkField_13_4.DataField = "Field_13_4"
        Me.chkField_13_4.Height = 0.205!
        Me.chkField_13_4.Left = 7.322001!
        Me.chkField_13_4.Name = "chkField_13_4"
        Me.chkField_13_4.Style = "font-weight: normal"
        Me.chkField_13_4.Text = ""
        Me.chkField_13_4.Top = 5.284999!
        Me.chkField_13_4.Width = 0.205!
        '
        'Label36
        '
        Me.Label36.ClassName = "Mini"
        Me.Label36.Height = 0.15!
        Me.Label36.HyperLink = Nothing
        Me.Label36.Left = 3.859!
        Me.Label36.Name = "Label36"
        Me.Label36.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label36.Text = "Evt. hvor mange timer per uke?"
        Me.Label36.Top = 5.46!
        Me.Label36.Width = 1.784!
        '
        'Label37
        '
        Me.Label37.ClassName = "Mini"
        Me.Label37.Height = 0.15!
        Me.Label37.HyperLink = Nothing
        Me.Label37.Left = 5.926!
        Me.Label37.Name = "Label37"
        Me.Label37.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label37.Text = "13.6 Arbeidsfør fra og med:"
        Me.Label37.Top = 5.453!
        Me.Label37.Width = 1.601!
        '
        'Label38
        '
        Me.Label38.ClassName = "Mini"
        Me.Label38.Height = 0.2729996!
        Me.Label38.HyperLink = Nothing
        Me.Label38.Left = 0.43!
        Me.Label38.Name = "Label38"
        Me.Label38.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label38.Text = "13.5 Har du utført arbeid hos arbeidsgiver nevnt i punkt 2.2 i den perioden du kre" & _
            "ver sykepenger for?"
        Me.Label38.Top = 5.467!
        Me.Label38.Width = 2.635!
        '
        'chkField_13_5_1
        '
        Me.chkField_13_5_1.DataField = "Field_13_5_1"
        Me.chkField_13_5_1.Height = 0.205!
        Me.chkField_13_5_1.Left = 3.185!
        Me.chkField_13_5_1.Name = "chkField_13_5_1"
        Me.chkField_13_5_1.Style = "font-weight: normal"
        Me.chkField_13_5_1.Text = ""
        Me.chkField_13_5_1.Top = 5.605!
        Me.chkField_13_5_1.Width = 0.205!
        '
        'Label39
        '
        Me.Label39.ClassName = "Mini"
        Me.Label39.Height = 0.15!
        Me.Label39.HyperLink = Nothing
        Me.Label39.Left = 3.185!
        Me.Label39.Name = "Label39"
        Me.Label39.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label39.Text = "Ja"
        Me.Label39.Top = 5.48!
        Me.Label39.Width = 0.1970001!
        '
        'chkField_13_5_2
        '
        Me.chkField_13_5_2.DataField = "Field_13_5_2"
        Me.chkField_13_5_2.Height = 0.205!
        Me.chkField_13_5_2.Left = 3.518!
        Me.chkField_13_5_2.Name = "chkField_13_5_2"
        Me.chkField_13_5_2.Style = "font-weight: normal"
        Me.chkField_13_5_2.Text = ""
        Me.chkField_13_5_2.Top = 5.605!
        Me.chkField_13_5_2.Width = 0.205!
        '
        'Label40
        '
        Me.Label40.ClassName = "Mini"
        Me.Label40.Height = 0.15!
        Me.Label40.HyperLink = Nothing
        Me.Label40.Left = 3.518!
        Me.Label40.Name = "Label40"
        Me.Label40.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label40.Text = "Nei"
        Me.Label40.Top = 5.48!
        Me.Label40.Width = 0.1970001!
        '
        'Label41
        '
        Me.Label41.ClassName = "Mini"
        Me.Label41.Height = 0.2729996!
        Me.Label41.HyperLink = Nothing
        Me.Label41.Left = 0.43!
        Me.Label41.Name = "Label41"
        Me.Label41.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label41.Text = "13.7 Har du avviklet eller skal du avvikle permisjon eller ferie i det tidsrommet " & _
            "du krever sykepenger for?"
        Me.Label41.Top = 5.791999!
        Me.Label41.Width = 3.2!
        '
        'Label42
        '
        Me.Label42.ClassName = "Mini"
        Me.Label42.Height = 0.15!
        Me.Label42.HyperLink = Nothing
        Me.Label42.Left = 3.81!
        Me.Label42.Name = "Label42"
        Me.Label42.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label42.Text = "Ja"
        Me.Label42.Top = 5.8!
        Me.Label42.Width = 0.1970001!
        '
        'chkField_13_7_1
        '
        Me.chkField_13_7_1.DataField = "Field_13_7_1"
        Me.chkField_13_7_1.Height = 0.205!
        Me.chkField_13_7_1.Left = 3.81!
        Me.chkField_13_7_1.Name = "chkField_13_7_1"
        Me.chkField_13_7_1.Style = "font-weight: normal"
        Me.chkField_13_7_1.Text = ""
        Me.chkField_13_7_1.Top = 5.925!
        Me.chkField_13_7_1.Width = 0.2050002!
        '
        'Label43
        '
        Me.Label43.ClassName = "Mini"
        Me.Label43.Height = 0.15!
        Me.Label43.HyperLink = Nothing
        Me.Label43.Left = 4.143!
        Me.Label43.Name = "Label43"
        Me.Label43.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label43.Text = "Nei"
        Me.Label43.Top = 5.8!
        Me.Label43.Width = 0.1970001!
        '
        'chkField_13_7_2
        '
        Me.chkField_13_7_2.DataField = "Field_13_7_2"
        Me.chkField_13_7_2.Height = 0.205!
        Me.chkField_13_7_2.Left = 4.143!
        Me.chkField_13_7_2.Name = "chkField_13_7_2"
        Me.chkField_13_7_2.Style = "font-weight: normal"
        Me.chkField_13_7_2.Text = ""
        Me.chkField_13_7_2.Top = 5.925!
        Me.chkField_13_7_2.Width = 0.2049999!
        '
        'Label44
        '
        Me.Label44.ClassName = "Mini"
        Me.Label44.Height = 0.2729997!
        Me.Label44.HyperLink = Nothing
        Me.Label44.Left = 5.005!
        Me.Label44.Name = "Label44"
        Me.Label44.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label44.Text = "Hvis         oppgi tidsrom"
        Me.Label44.Top = 5.791999!
        Me.Label44.Width = 0.7870001!
        '
        'Label45
        '
        Me.Label45.ClassName = "Mini"
        Me.Label45.Height = 0.15!
        Me.Label45.HyperLink = Nothing
        Me.Label45.Left = 5.926!
        Me.Label45.Name = "Label45"
        Me.Label45.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label45.Text = "13.8 f.o.m.- t.o.m"
        Me.Label45.Top = 5.776!
        Me.Label45.Width = 1.601!
        '
        'Label46
        '
        Me.Label46.ClassName = "Mini"
        Me.Label46.Height = 0.15!
        Me.Label46.HyperLink = Nothing
        Me.Label46.Left = 5.268!
        Me.Label46.Name = "Label46"
        Me.Label46.Style = "font-family: Arial; font-size: 8pt; font-weight: bold; ddo-char-set: 1"
        Me.Label46.Text = "ja,"
        Me.Label46.Top = 5.791999!
        Me.Label46.Width = 0.2189997!
        '
        'Label47
        '
        Me.Label47.ClassName = "Mini"
        Me.Label47.Height = 0.2729996!
        Me.Label47.HyperLink = Nothing
        Me.Label47.Left = 0.43!
        Me.Label47.Name = "Label47"
        Me.Label47.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label47.Text = "13.9 Har du arbeid utenfor Norge eller på utenlandsk registrert skip?"
        Me.Label47.Top = 6.117!
        Me.Label47.Width = 1.746!
        '
        'chkField_13_9
        '
        Me.chkField_13_9.DataField = "Field_13_9"
        Me.chkField_13_9.Height = 0.205!
        Me.chkField_13_9.Left = 2.623!
        Me.chkField_13_9.Name = "chkField_13_9"
        Me.chkField_13_9.Style = "font-weight: normal"
        Me.chkField_13_9.Text = ""
        Me.chkField_13_9.Top = 6.237999!
        Me.chkField_13_9.Width = 0.205!
        '
        'Label49
        '
        Me.Label49.ClassName = "Mini"
        Me.Label49.Height = 0.15!
        Me.Label49.HyperLink = Nothing
        Me.Label49.Left = 2.623!
        Me.Label49.Name = "Label49"
        Me.Label49.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label49.Text = "Ja"
        Me.Label49.Top = 6.103!
        Me.Label49.Width = 0.1970001!
        '
        'Label50
        '
        Me.Label50.ClassName = "Mini"
        Me.Label50.Height = 0.15!
        Me.Label50.HyperLink = Nothing
        Me.Label50.Left = 2.623!
        Me.Label50.Name = "Label50"
        Me.Label50.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label50.Text = "Ja"
        Me.Label50.Top = 6.756001!
        Me.Label50.Width = 0.1970001!
        '
        'chkField_13_14_1
        '
        Me.chkField_13_14_1.DataField = "Field_13_14_1"
        Me.chkField_13_14_1.Height = 0.205!
        Me.chkField_13_14_1.Left = 2.623!
        Me.chkField_13_14_1.Name = "chkField_13_14_1"
        Me.chkField_13_14_1.Style = "font-weight: normal"
        Me.chkField_13_14_1.Text = ""
        Me.chkField_13_14_1.Top = 6.890999!
        Me.chkField_13_14_1.Width = 0.205!
        '
        'chkField_13_14_2
        '
        Me.chkField_13_14_2.DataField = "Field_13_14_2"
        Me.chkField_13_14_2.Height = 0.205!
        Me.chkField_13_14_2.Left = 3.038!
        Me.chkField_13_14_2.Name = "chkField_13_14_2"
        Me.chkField_13_14_2.Style = "font-weight: normal"
        Me.chkField_13_14_2.Text = ""
        Me.chkField_13_14_2.Top = 6.890999!
        Me.chkField_13_14_2.Width = 0.205!
        '
        'Label51
        '
        Me.Label51.ClassName = "Mini"
        Me.Label51.Height = 0.15!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 3.038!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label51.Text = "Nei"
        Me.Label51.Top = 6.756001!
        Me.Label51.Width = 0.1970001!
        '
        'Label52
        '
        Me.Label52.ClassName = "Mini"
        Me.Label52.Height = 0.2729996!
        Me.Label52.HyperLink = Nothing
        Me.Label52.Left = 3.065!
        Me.Label52.Name = "Label52"
        Me.Label52.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label52.Text = "13.10 Har du midlertidig arbeid i Norge for utenlandsk arbeidsgiver?"
        Me.Label52.Top = 6.117!
        Me.Label52.Width = 1.787!
        '
        'chkField_13_10
        '
        Me.chkField_13_10.DataField = "Field_13_10"
        Me.chkField_13_10.Height = 0.205!
        Me.chkField_13_10.Left = 5.01!
        Me.chkField_13_10.Name = "chkField_13_10"
        Me.chkField_13_10.Style = "font-weight: normal"
        Me.chkField_13_10.Text = ""
        Me.chkField_13_10.Top = 6.237999!
        Me.chkField_13_10.Width = 0.205!
        '
        'Label53
        '
        Me.Label53.ClassName = "Mini"
        Me.Label53.Height = 0.15!
        Me.Label53.HyperLink = Nothing
        Me.Label53.Left = 5.01!
        Me.Label53.Name = "Label53"
        Me.Label53.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label53.Text = "Ja"
        Me.Label53.Top = 6.103!
        Me.Label53.Width = 0.1970001!
        '
        'Label54
        '
        Me.Label54.ClassName = "Mini"
        Me.Label54.Height = 0.2729996!
        Me.Label54.HyperLink = Nothing
        Me.Label54.Left = 5.926!
        Me.Label54.Name = "Label54"
        Me.Label54.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label54.Text = "13.11 Er du bo- satt i utlandet?"
        Me.Label54.Top = 6.117!
        Me.Label54.Width = 0.8180001!
        '
        'chkField_13_11
        '
        Me.chkField_13_11.DataField = "Field_13_11"
        Me.chkField_13_11.Height = 0.205!
        Me.chkField_13_11.Left = 7.322001!
        Me.chkField_13_11.Name = "chkField_13_11"
        Me.chkField_13_11.Style = "font-weight: normal"
        Me.chkField_13_11.Text = ""
        Me.chkField_13_11.Top = 6.237999!
        Me.chkField_13_11.Width = 0.205!
        '
        'Label55
        '
        Me.Label55.ClassName = "Mini"
        Me.Label55.Height = 0.15!
        Me.Label55.HyperLink = Nothing
        Me.Label55.Left = 7.322001!
        Me.Label55.Name = "Label55"
        Me.Label55.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label55.Text = "Ja"
        Me.Label55.Top = 6.112999!
        Me.Label55.Width = 0.1970001!
        '
        'Label56
        '
        Me.Label56.ClassName = "Mini"
        Me.Label56.Height = 0.15!
        Me.Label56.HyperLink = Nothing
        Me.Label56.Left = 5.926!
        Me.Label56.Name = "Label56"
        Me.Label56.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label56.Text = "13.13 f.o.m.- t.o.m"
        Me.Label56.Top = 6.428999!
        Me.Label56.Width = 1.601!
        '
        'Label57
        '
        Me.Label57.ClassName = "Mini"
        Me.Label57.Height = 0.2729996!
        Me.Label57.HyperLink = Nothing
        Me.Label57.Left = 0.43!
        Me.Label57.Name = "Label57"
        Me.Label57.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label57.Text = "13.12 Skal du oppholde deg i utlandet i det tidsrommet du krever sykepenger for?." & _
            " Hvis ja, må du søke om å beholde sykepenger under utenlandsoppholdet"
        Me.Label57.Top = 6.421999!
        Me.Label57.Width = 3.91!
        '
        'chkField_13_12_2
        '
        Me.chkField_13_12_2.DataField = "Field_13_12_2"
        Me.chkField_13_12_2.Height = 0.205!
        Me.chkField_13_12_2.Left = 5.003!
        Me.chkField_13_12_2.Name = "chkField_13_12_2"
        Me.chkField_13_12_2.Style = "font-weight: normal"
        Me.chkField_13_12_2.Text = ""
        Me.chkField_13_12_2.Top = 6.567999!
        Me.chkField_13_12_2.Width = 0.2049999!
        '
        'Label58
        '
        Me.Label58.ClassName = "Mini"
        Me.Label58.Height = 0.15!
        Me.Label58.HyperLink = Nothing
        Me.Label58.Left = 5.003!
        Me.Label58.Name = "Label58"
        Me.Label58.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label58.Text = "Nei"
        Me.Label58.Top = 6.442999!
        Me.Label58.Width = 0.1970001!
        '
        'Label59
        '
        Me.Label59.ClassName = "Mini"
        Me.Label59.Height = 0.15!
        Me.Label59.HyperLink = Nothing
        Me.Label59.Left = 4.67!
        Me.Label59.Name = "Label59"
        Me.Label59.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label59.Text = "Ja"
        Me.Label59.Top = 6.442999!
        Me.Label59.Width = 0.1970001!
        '
        'chkField_13_12_1
        '
        Me.chkField_13_12_1.DataField = "Field_13_12_1"
        Me.chkField_13_12_1.Height = 0.205!
        Me.chkField_13_12_1.Left = 4.67!
        Me.chkField_13_12_1.Name = "chkField_13_12_1"
        Me.chkField_13_12_1.Style = "font-weight: normal"
        Me.chkField_13_12_1.Text = ""
        Me.chkField_13_12_1.Top = 6.567999!
        Me.chkField_13_12_1.Width = 0.2050001!
        '
        'Label60
        '
        Me.Label60.ClassName = "Mini"
        Me.Label60.Height = 0.2729996!
        Me.Label60.HyperLink = Nothing
        Me.Label60.Left = 5.345!
        Me.Label60.Name = "Label60"
        Me.Label60.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label60.Text = "Oppgi tidsrom"
        Me.Label60.Top = 6.428999!
        Me.Label60.Width = 0.487!
        '
        'Label61
        '
        Me.Label61.ClassName = "Mini"
        Me.Label61.Height = 0.2729996!
        Me.Label61.HyperLink = Nothing
        Me.Label61.Left = 0.452!
        Me.Label61.Name = "Label61"
        Me.Label61.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label61.Text = "13.14 Mottar du lønn fra arbeidsgiver ut over arbeidsgiverperioden?"
        Me.Label61.Top = 6.75!
        Me.Label61.Width = 1.924!
        '
        'Label62
        '
        Me.Label62.ClassName = "Mini"
        Me.Label62.Height = 0.2729996!
        Me.Label62.HyperLink = Nothing
        Me.Label62.Left = 3.655!
        Me.Label62.Name = "Label62"
        Me.Label62.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label62.Text = "Hvis NAV utbetaler sykepengene direkte til deg, får de overført bankkon- tonummer" & _
            " fra skatteetaten. Du kan sjekke og endre kontonummer på Ditt NAV."
        Me.Label62.Top = 6.75!
        Me.Label62.Width = 3.955!
        '
        'Label63
        '
        Me.Label63.ClassName = "Mini"
        Me.Label63.Height = 0.7010001!
        Me.Label63.HyperLink = Nothing
        Me.Label63.Left = 0.43!
        Me.Label63.Name = "Label63"
        Me.Label63.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label63.Text = resources.GetString("Label63.Text")
        Me.Label63.Top = 7.076!
        Me.Label63.Width = 2.755!
        '
        'Label64
        '
        Me.Label64.ClassName = "Mini"
        Me.Label64.Height = 0.8040006!
        Me.Label64.HyperLink = Nothing
        Me.Label64.Left = 4.265!
        Me.Label64.Name = "Label64"
        Me.Label64.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label64.Text = resources.GetString("Label64.Text")
        Me.Label64.Top = 7.076!
        Me.Label64.Width = 3.345!
        '
        'Label65
        '
        Me.Label65.ClassName = "Mini"
        Me.Label65.Height = 0.15!
        Me.Label65.HyperLink = Nothing
        Me.Label65.Left = 0.43!
        Me.Label65.Name = "Label65"
        Me.Label65.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1"
        Me.Label65.Text = "Jeg har lest orienteringen som følger med sykmeldingen og gjort meg kjent med min" & _
            "e plikter i oppfølgingsarbeidet"
        Me.Label65.Top = 7.913!
        Me.Label65.Width = 7.089001!
        '
        'Line9
        '
        Me.Line9.Height = 4.290001!
        Me.Line9.Left = 7.61!
        Me.Line9.LineWeight = 3.0!
        Me.Line9.Name = "Line9"
        Me.Line9.Top = 4.619999!
        Me.Line9.Width = 0.0!
        Me.Line9.X1 = 7.61!
        Me.Line9.X2 = 7.61!
        Me.Line9.Y1 = 4.619999!
        Me.Line9.Y2 = 8.91!
        '
        'Line16
        '
        Me.Line16.Height = 0.0!
        Me.Line16.Left = 0.39!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 5.77!
        Me.Line16.Width = 7.22!
        Me.Line16.X1 = 0.39!
        Me.Line16.X2 = 7.61!
        Me.Line16.Y1 = 5.77!
        Me.Line16.Y2 = 5.77!
        '
        'Line26
        '
        Me.Line26.Height = 0.0!
        Me.Line26.Left = 0.39!
        Me.Line26.LineWeight = 1.0!
        Me.Line26.Name = "Line26"
        Me.Line26.Top = 7.89!
        Me.Line26.Width = 7.22!
        Me.Line26.X1 = 0.39!
        Me.Line26.X2 = 7.61!
        Me.Line26.Y1 = 7.89!
        Me.Line26.Y2 = 7.89!
        '
        'txtField_13_2
        '
        Me.txtField_13_2.CanGrow = False
        Me.txtField_13_2.DataField = "Field_13_2"
        Me.txtField_13_2.Height = 0.1439994!
        Me.txtField_13_2.Left = 0.43!
        Me.txtField_13_2.Name = "txtField_13_2"
        Me.txtField_13_2.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtField_13_2.Text = "Field_13_2"
        Me.txtField_13_2.Top = 5.296!
        Me.txtField_13_2.Width = 0.7970001!
        '
        'Line19
        '
        Me.Line19.Height = 1.6!
        Me.Line19.Left = 5.87!
        Me.Line19.LineWeight = 1.0!
        Me.Line19.Name = "Line19"
        Me.Line19.Top = 5.13!
        Me.Line19.Width = 0.0!
        Me.Line19.X1 = 5.87!
        Me.Line19.X2 = 5.87!
        Me.Line19.Y1 = 5.13!
        Me.Line19.Y2 = 6.73!
        '
        'txtField_13_3
        '
        Me.txtField_13_3.CanGrow = False
        Me.txtField_13_3.DataField = "Field_13_3"
        Me.txtField_13_3.Height = 0.1439994!
        Me.txtField_13_3.Left = 4.44!
        Me.txtField_13_3.Name = "txtField_13_3"
        Me.txtField_13_3.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtField_13_3.Text = "Field_13_3"
        Me.txtField_13_3.Top = 5.285999!
        Me.txtField_13_3.Width = 0.7970001!
        '
        'txtField_13_5_3
        '
        Me.txtField_13_5_3.CanGrow = False
        Me.txtField_13_5_3.DataField = "Field_13_5_3"
        Me.txtField_13_5_3.Height = 0.1439994!
        Me.txtField_13_5_3.Left = 3.859!
        Me.txtField_13_5_3.Name = "txtField_13_5_3"
        Me.txtField_13_5_3.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtField_13_5_3.Text = "Field_13_5_3"
        Me.txtField_13_5_3.Top = 5.605999!
        Me.txtField_13_5_3.Width = 0.7970001!
        '
        'txtField_13_6
        '
        Me.txtField_13_6.CanGrow = False
        Me.txtField_13_6.DataField = "Field_13_6"
        Me.txtField_13_6.Height = 0.1439994!
        Me.txtField_13_6.Left = 5.926!
        Me.txtField_13_6.Name = "txtField_13_6"
        Me.txtField_13_6.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtField_13_6.Text = "Field_13_6"
        Me.txtField_13_6.Top = 5.599999!
        Me.txtField_13_6.Width = 0.7970001!
        '
        'txtField_13_8_1
        '
        Me.txtField_13_8_1.CanGrow = False
        Me.txtField_13_8_1.DataField = "Field_13_8_1"
        Me.txtField_13_8_1.Height = 0.1439994!
        Me.txtField_13_8_1.Left = 5.926!
        Me.txtField_13_8_1.Name = "txtField_13_8_1"
        Me.txtField_13_8_1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtField_13_8_1.Text = "Field_13_8_1"
        Me.txtField_13_8_1.Top = 5.927001!
        Me.txtField_13_8_1.Width = 0.7120005!
        '
        'txtField_13_8_2
        '
        Me.txtField_13_8_2.CanGrow = False
        Me.txtField_13_8_2.DataField = "Field_13_8_2"
        Me.txtField_13_8_2.Height = 0.1439994!
        Me.txtField_13_8_2.Left = 6.82!
        Me.txtField_13_8_2.Name = "txtField_13_8_2"
        Me.txtField_13_8_2.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtField_13_8_2.Text = "Field_13_8_2"
        Me.txtField_13_8_2.Top = 5.926!
        Me.txtField_13_8_2.Width = 0.7120007!
        '
        'txtField_13_13_1
        '
        Me.txtField_13_13_1.CanGrow = False
        Me.txtField_13_13_1.DataField = "Field_13_13_1"
        Me.txtField_13_13_1.Height = 0.1439994!
        Me.txtField_13_13_1.Left = 5.926!
        Me.txtField_13_13_1.Name = "txtField_13_13_1"
        Me.txtField_13_13_1.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtField_13_13_1.Text = "Field_13_13_1"
        Me.txtField_13_13_1.Top = 6.573999!
        Me.txtField_13_13_1.Width = 0.7120007!
        '
        'txtField_13_13_2
        '
        Me.txtField_13_13_2.CanGrow = False
        Me.txtField_13_13_2.DataField = "Field_13_13_2"
        Me.txtField_13_13_2.Height = 0.1439994!
        Me.txtField_13_13_2.Left = 6.827!
        Me.txtField_13_13_2.Name = "txtField_13_13_2"
        Me.txtField_13_13_2.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtField_13_13_2.Text = "Field_13_13_2"
        Me.txtField_13_13_2.Top = 6.572999!
        Me.txtField_13_13_2.Width = 0.7120007!
        '
        'txtField_13_1_8
        '
        Me.txtField_13_1_8.CanGrow = False
        Me.txtField_13_1_8.DataField = "Field_13_1_8"
        Me.txtField_13_1_8.Height = 0.1439994!
        Me.txtField_13_1_8.Left = 6.245!
        Me.txtField_13_1_8.Name = "txtField_13_1_8"
        Me.txtField_13_1_8.Style = "font-size: 8pt; ddo-char-set: 1"
        Me.txtField_13_1_8.Text = "Field_13_1_8"
        Me.txtField_13_1_8.Top = 4.837999!
        Me.txtField_13_1_8.Width = 0.7970001!
        '
        'Line15
        '
        Me.Line15.Height = 0.0!
        Me.Line15.Left = 0.39!
        Me.Line15.LineWeight = 1.0!
        Me.Line15.Name = "Line15"
        Me.Line15.Top = 5.13!
        Me.Line15.Width = 7.22!
        Me.Line15.X1 = 0.39!
        Me.Line15.X2 = 7.61!
        Me.Line15.Y1 = 5.13!
        Me.Line15.Y2 = 5.13!
        '
        'Line13
        '
        Me.Line13.Height = 0.0!
        Me.Line13.Left = 0.39!
        Me.Line13.LineWeight = 1.0!
        Me.Line13.Name = "Line13"
        Me.Line13.Top = 5.449999!
        Me.Line13.Width = 7.22!
        Me.Line13.X1 = 0.39!
        Me.Line13.X2 = 7.61!
        Me.Line13.Y1 = 5.449999!
        Me.Line13.Y2 = 5.449999!
        '
        'Line20
        '
        Me.Line20.Height = 0.0!
        Me.Line20.Left = 0.39!
        Me.Line20.LineWeight = 1.0!
        Me.Line20.Name = "Line20"
        Me.Line20.Top = 6.09!
        Me.Line20.Width = 7.22!
        Me.Line20.X1 = 0.39!
        Me.Line20.X2 = 7.61!
        Me.Line20.Y1 = 6.09!
        Me.Line20.Y2 = 6.09!
        '
        'Line21
        '
        Me.Line21.Height = 0.0!
        Me.Line21.Left = 0.39!
        Me.Line21.LineWeight = 1.0!
        Me.Line21.Name = "Line21"
        Me.Line21.Top = 6.409999!
        Me.Line21.Width = 7.22!
        Me.Line21.X1 = 0.39!
        Me.Line21.X2 = 7.61!
        Me.Line21.Y1 = 6.409999!
        Me.Line21.Y2 = 6.409999!
        '
        'Line22
        '
        Me.Line22.Height = 0.0!
        Me.Line22.Left = 0.39!
        Me.Line22.LineWeight = 1.0!
        Me.Line22.Name = "Line22"
        Me.Line22.Top = 6.73!
        Me.Line22.Width = 7.22!
        Me.Line22.X1 = 0.39!
        Me.Line22.X2 = 7.61!
        Me.Line22.Y1 = 6.73!
        Me.Line22.Y2 = 6.73!
        '
        'Line25
        '
        Me.Line25.Height = 0.0!
        Me.Line25.Left = 0.39!
        Me.Line25.LineWeight = 1.0!
        Me.Line25.Name = "Line25"
        Me.Line25.Top = 7.05!
        Me.Line25.Width = 7.22!
        Me.Line25.X1 = 0.39!
        Me.Line25.X2 = 7.61!
        Me.Line25.Y1 = 7.05!
        Me.Line25.Y2 = 7.05!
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
        Me.lbl.Text = "D"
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
        'rptNAV080704_2019D2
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bo" & _
                    "ld; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight:" & _
                    " bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bo" & _
                    "ld; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit", "Heading3", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("", "Heading4", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: inh" & _
                    "erit; font-size: 8pt; font-size-adjust: inherit; font-stretch: inherit", "Mini", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial Narrow; font-style: inherit; font-variant: inherit; font-weight:" & _
                    " inherit; font-size-adjust: inherit; font-stretch: inherit", "Mini Narrow", "Normal"))
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_5_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_12_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_12_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_1_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_1_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_1_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_1_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_5_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_5_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_7_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_7_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_14_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_14_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_12_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label58, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label59, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkField_13_12_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label62, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label63, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label64, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label65, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_13_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_13_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_13_5_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_13_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_13_8_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_13_8_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_13_13_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_13_13_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtField_13_1_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
