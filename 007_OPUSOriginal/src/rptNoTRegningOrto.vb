Imports OPUS.UI.Main
Imports DataDynamics.ActiveReports
Imports Rallavik.BusinessLogic
Imports OPUS.UI.General
Imports OPUS.AutoReader
Imports DataDynamics.ActiveReports.Document
Imports OPUS.ERecept
Partial Public Class rptNoTRegningOrto
    Inherits DataDynamics.ActiveReports.ActiveReport

    Private Sub InitializeComponentPart2()
        Me.txtPrice8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice8.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice8.CanGrow = False
        Me.txtPrice8.Height = 0.1979167!
        Me.txtPrice8.Left = 4.479167!
        Me.txtPrice8.Name = "txtPrice8"
        Me.txtPrice8.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice8.Text = Nothing
        Me.txtPrice8.Top = 7.229167!
        Me.txtPrice8.Width = 0.5416667!
        '
        'txtPrice9
        '
        Me.txtPrice9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice9.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice9.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice9.CanGrow = False
        Me.txtPrice9.Height = 0.1979167!
        Me.txtPrice9.Left = 4.479167!
        Me.txtPrice9.Name = "txtPrice9"
        Me.txtPrice9.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice9.Text = Nothing
        Me.txtPrice9.Top = 7.427083!
        Me.txtPrice9.Width = 0.5416667!
        '
        'txtPrice10
        '
        Me.txtPrice10.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice10.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice10.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice10.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice10.CanGrow = False
        Me.txtPrice10.Height = 0.1979167!
        Me.txtPrice10.Left = 4.479167!
        Me.txtPrice10.Name = "txtPrice10"
        Me.txtPrice10.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice10.Text = Nothing
        Me.txtPrice10.Top = 7.625!
        Me.txtPrice10.Width = 0.5416667!
        '
        'txtPrice11
        '
        Me.txtPrice11.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice11.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice11.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice11.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice11.CanGrow = False
        Me.txtPrice11.Height = 0.1979167!
        Me.txtPrice11.Left = 4.479167!
        Me.txtPrice11.Name = "txtPrice11"
        Me.txtPrice11.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice11.Text = Nothing
        Me.txtPrice11.Top = 7.822917!
        Me.txtPrice11.Width = 0.5416667!
        '
        'txtPrice12
        '
        Me.txtPrice12.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice12.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice12.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice12.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice12.CanGrow = False
        Me.txtPrice12.Height = 0.1979167!
        Me.txtPrice12.Left = 4.479167!
        Me.txtPrice12.Name = "txtPrice12"
        Me.txtPrice12.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice12.Text = Nothing
        Me.txtPrice12.Top = 8.020833!
        Me.txtPrice12.Width = 0.5416667!
        '
        'txtPrice13
        '
        Me.txtPrice13.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice13.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice13.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice13.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice13.CanGrow = False
        Me.txtPrice13.Height = 0.1979167!
        Me.txtPrice13.Left = 4.479167!
        Me.txtPrice13.Name = "txtPrice13"
        Me.txtPrice13.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice13.Text = Nothing
        Me.txtPrice13.Top = 8.21875!
        Me.txtPrice13.Width = 0.5416667!
        '
        'txtPrice14
        '
        Me.txtPrice14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtPrice14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtPrice14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice14.Border.RightColor = System.Drawing.Color.Black
        Me.txtPrice14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice14.Border.TopColor = System.Drawing.Color.Black
        Me.txtPrice14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPrice14.CanGrow = False
        Me.txtPrice14.Height = 0.1979167!
        Me.txtPrice14.Left = 4.479167!
        Me.txtPrice14.Name = "txtPrice14"
        Me.txtPrice14.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtPrice14.Text = Nothing
        Me.txtPrice14.Top = 8.416667!
        Me.txtPrice14.Width = 0.5416667!
        '
        'txtMaterial1
        '
        Me.txtMaterial1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial1.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial1.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial1.CanGrow = False
        Me.txtMaterial1.Height = 0.1972222!
        Me.txtMaterial1.Left = 5.4625!
        Me.txtMaterial1.Name = "txtMaterial1"
        Me.txtMaterial1.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial1.Text = Nothing
        Me.txtMaterial1.Top = 5.85625!
        Me.txtMaterial1.Width = 0.5416667!
        '
        'txtMaterial2
        '
        Me.txtMaterial2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial2.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial2.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial2.CanGrow = False
        Me.txtMaterial2.Height = 0.1979167!
        Me.txtMaterial2.Left = 5.458333!
        Me.txtMaterial2.Name = "txtMaterial2"
        Me.txtMaterial2.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial2.Text = Nothing
        Me.txtMaterial2.Top = 6.052083!
        Me.txtMaterial2.Width = 0.5416667!
        '
        'txtMaterial3
        '
        Me.txtMaterial3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial3.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial3.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial3.CanGrow = False
        Me.txtMaterial3.Height = 0.1979167!
        Me.txtMaterial3.Left = 5.458333!
        Me.txtMaterial3.Name = "txtMaterial3"
        Me.txtMaterial3.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial3.Text = Nothing
        Me.txtMaterial3.Top = 6.25!
        Me.txtMaterial3.Width = 0.5416667!
        '
        'txtMaterial4
        '
        Me.txtMaterial4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial4.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial4.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial4.CanGrow = False
        Me.txtMaterial4.Height = 0.1979167!
        Me.txtMaterial4.Left = 5.458333!
        Me.txtMaterial4.Name = "txtMaterial4"
        Me.txtMaterial4.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial4.Text = Nothing
        Me.txtMaterial4.Top = 6.447917!
        Me.txtMaterial4.Width = 0.5416667!
        '
        'txtMaterial5
        '
        Me.txtMaterial5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial5.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial5.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial5.CanGrow = False
        Me.txtMaterial5.Height = 0.1979167!
        Me.txtMaterial5.Left = 5.458333!
        Me.txtMaterial5.Name = "txtMaterial5"
        Me.txtMaterial5.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial5.Text = Nothing
        Me.txtMaterial5.Top = 6.645833!
        Me.txtMaterial5.Width = 0.5416667!
        '
        'txtMaterial6
        '
        Me.txtMaterial6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial6.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial6.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial6.CanGrow = False
        Me.txtMaterial6.Height = 0.1979167!
        Me.txtMaterial6.Left = 5.458333!
        Me.txtMaterial6.Name = "txtMaterial6"
        Me.txtMaterial6.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial6.Text = Nothing
        Me.txtMaterial6.Top = 6.84375!
        Me.txtMaterial6.Width = 0.5416667!
        '
        'txtMaterial7
        '
        Me.txtMaterial7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial7.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial7.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial7.CanGrow = False
        Me.txtMaterial7.Height = 0.1979167!
        Me.txtMaterial7.Left = 5.458333!
        Me.txtMaterial7.Name = "txtMaterial7"
        Me.txtMaterial7.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial7.Text = Nothing
        Me.txtMaterial7.Top = 7.041667!
        Me.txtMaterial7.Width = 0.5416667!
        '
        'txtMaterial8
        '
        Me.txtMaterial8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial8.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial8.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial8.CanGrow = False
        Me.txtMaterial8.Height = 0.1979167!
        Me.txtMaterial8.Left = 5.458333!
        Me.txtMaterial8.Name = "txtMaterial8"
        Me.txtMaterial8.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial8.Text = Nothing
        Me.txtMaterial8.Top = 7.229167!
        Me.txtMaterial8.Width = 0.5416667!
        '
        'txtMaterial9
        '
        Me.txtMaterial9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial9.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial9.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial9.CanGrow = False
        Me.txtMaterial9.Height = 0.1979167!
        Me.txtMaterial9.Left = 5.458333!
        Me.txtMaterial9.Name = "txtMaterial9"
        Me.txtMaterial9.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial9.Text = Nothing
        Me.txtMaterial9.Top = 7.427083!
        Me.txtMaterial9.Width = 0.5416667!
        '
        'txtMaterial10
        '
        Me.txtMaterial10.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial10.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial10.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial10.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial10.CanGrow = False
        Me.txtMaterial10.Height = 0.1979167!
        Me.txtMaterial10.Left = 5.458333!
        Me.txtMaterial10.Name = "txtMaterial10"
        Me.txtMaterial10.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial10.Text = Nothing
        Me.txtMaterial10.Top = 7.625!
        Me.txtMaterial10.Width = 0.5416667!
        '
        'txtMaterial11
        '
        Me.txtMaterial11.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial11.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial11.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial11.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial11.CanGrow = False
        Me.txtMaterial11.Height = 0.1979167!
        Me.txtMaterial11.Left = 5.458333!
        Me.txtMaterial11.Name = "txtMaterial11"
        Me.txtMaterial11.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial11.Text = Nothing
        Me.txtMaterial11.Top = 7.822917!
        Me.txtMaterial11.Width = 0.5416667!
        '
        'txtMaterial12
        '
        Me.txtMaterial12.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial12.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial12.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial12.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial12.CanGrow = False
        Me.txtMaterial12.Height = 0.1979167!
        Me.txtMaterial12.Left = 5.458333!
        Me.txtMaterial12.Name = "txtMaterial12"
        Me.txtMaterial12.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial12.Text = Nothing
        Me.txtMaterial12.Top = 8.020833!
        Me.txtMaterial12.Width = 0.5416667!
        '
        'txtMaterial13
        '
        Me.txtMaterial13.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial13.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial13.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial13.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial13.CanGrow = False
        Me.txtMaterial13.Height = 0.1979167!
        Me.txtMaterial13.Left = 5.458333!
        Me.txtMaterial13.Name = "txtMaterial13"
        Me.txtMaterial13.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial13.Text = Nothing
        Me.txtMaterial13.Top = 8.21875!
        Me.txtMaterial13.Width = 0.5416667!
        '
        'txtMaterial14
        '
        Me.txtMaterial14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMaterial14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMaterial14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial14.Border.RightColor = System.Drawing.Color.Black
        Me.txtMaterial14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial14.Border.TopColor = System.Drawing.Color.Black
        Me.txtMaterial14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMaterial14.CanGrow = False
        Me.txtMaterial14.Height = 0.1979167!
        Me.txtMaterial14.Left = 5.458333!
        Me.txtMaterial14.Name = "txtMaterial14"
        Me.txtMaterial14.Style = "ddo-char-set: 0; font-size: 9pt; vertical-align: middle; "
        Me.txtMaterial14.Text = Nothing
        Me.txtMaterial14.Top = 8.416667!
        Me.txtMaterial14.Width = 0.5416667!
        '
        'txtCount1
        '
        Me.txtCount1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount1.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount1.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount1.CanGrow = False
        Me.txtCount1.Height = 0.1972222!
        Me.txtCount1.Left = 5.06875!
        Me.txtCount1.Name = "txtCount1"
        Me.txtCount1.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount1.Text = Nothing
        Me.txtCount1.Top = 5.85625!
        Me.txtCount1.Width = 0.2951389!
        '
        'txtCount2
        '
        Me.txtCount2.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount2.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount2.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount2.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount2.CanGrow = False
        Me.txtCount2.Height = 0.1979167!
        Me.txtCount2.Left = 5.072917!
        Me.txtCount2.Name = "txtCount2"
        Me.txtCount2.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount2.Text = Nothing
        Me.txtCount2.Top = 6.052083!
        Me.txtCount2.Width = 0.2916667!
        '
        'txtCount3
        '
        Me.txtCount3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount3.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount3.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount3.CanGrow = False
        Me.txtCount3.Height = 0.1979167!
        Me.txtCount3.Left = 5.072917!
        Me.txtCount3.Name = "txtCount3"
        Me.txtCount3.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount3.Text = Nothing
        Me.txtCount3.Top = 6.25!
        Me.txtCount3.Width = 0.2916667!
        '
        'txtCount4
        '
        Me.txtCount4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount4.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount4.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount4.CanGrow = False
        Me.txtCount4.Height = 0.1979167!
        Me.txtCount4.Left = 5.072917!
        Me.txtCount4.Name = "txtCount4"
        Me.txtCount4.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount4.Text = Nothing
        Me.txtCount4.Top = 6.447917!
        Me.txtCount4.Width = 0.2916667!
        '
        'txtCount5
        '
        Me.txtCount5.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount5.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount5.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount5.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount5.CanGrow = False
        Me.txtCount5.Height = 0.1979167!
        Me.txtCount5.Left = 5.072917!
        Me.txtCount5.Name = "txtCount5"
        Me.txtCount5.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount5.Text = Nothing
        Me.txtCount5.Top = 6.645833!
        Me.txtCount5.Width = 0.2916667!
        '
        'txtCount6
        '
        Me.txtCount6.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount6.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount6.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount6.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount6.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount6.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount6.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount6.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount6.CanGrow = False
        Me.txtCount6.Height = 0.1979167!
        Me.txtCount6.Left = 5.072917!
        Me.txtCount6.Name = "txtCount6"
        Me.txtCount6.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount6.Text = Nothing
        Me.txtCount6.Top = 6.84375!
        Me.txtCount6.Width = 0.2916667!
        '
        'txtCount7
        '
        Me.txtCount7.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount7.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount7.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount7.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount7.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount7.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount7.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount7.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount7.CanGrow = False
        Me.txtCount7.Height = 0.1875!
        Me.txtCount7.Left = 5.072917!
        Me.txtCount7.Name = "txtCount7"
        Me.txtCount7.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount7.Text = Nothing
        Me.txtCount7.Top = 7.041667!
        Me.txtCount7.Width = 0.2916667!
        '
        'txtCount8
        '
        Me.txtCount8.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount8.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount8.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount8.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount8.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount8.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount8.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount8.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount8.CanGrow = False
        Me.txtCount8.Height = 0.1979167!
        Me.txtCount8.Left = 5.072917!
        Me.txtCount8.Name = "txtCount8"
        Me.txtCount8.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount8.Text = Nothing
        Me.txtCount8.Top = 7.229167!
        Me.txtCount8.Width = 0.2916667!
        '
        'txtCount9
        '
        Me.txtCount9.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount9.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount9.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount9.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount9.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount9.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount9.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount9.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount9.CanGrow = False
        Me.txtCount9.Height = 0.1979167!
        Me.txtCount9.Left = 5.072917!
        Me.txtCount9.Name = "txtCount9"
        Me.txtCount9.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount9.Text = Nothing
        Me.txtCount9.Top = 7.427083!
        Me.txtCount9.Width = 0.2916667!
        '
        'txtCount10
        '
        Me.txtCount10.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount10.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount10.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount10.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount10.CanGrow = False
        Me.txtCount10.Height = 0.1979167!
        Me.txtCount10.Left = 5.072917!
        Me.txtCount10.Name = "txtCount10"
        Me.txtCount10.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount10.Text = Nothing
        Me.txtCount10.Top = 7.625!
        Me.txtCount10.Width = 0.2916667!
        '
        'txtCount11
        '
        Me.txtCount11.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount11.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount11.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount11.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount11.CanGrow = False
        Me.txtCount11.Height = 0.1979167!
        Me.txtCount11.Left = 5.072917!
        Me.txtCount11.Name = "txtCount11"
        Me.txtCount11.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount11.Text = Nothing
        Me.txtCount11.Top = 7.822917!
        Me.txtCount11.Width = 0.2916667!
        '
        'txtCount12
        '
        Me.txtCount12.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount12.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount12.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount12.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount12.CanGrow = False
        Me.txtCount12.Height = 0.1979167!
        Me.txtCount12.Left = 5.072917!
        Me.txtCount12.Name = "txtCount12"
        Me.txtCount12.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount12.Text = Nothing
        Me.txtCount12.Top = 8.020833!
        Me.txtCount12.Width = 0.2916667!
        '
        'txtCount13
        '
        Me.txtCount13.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount13.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount13.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount13.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount13.CanGrow = False
        Me.txtCount13.Height = 0.1979167!
        Me.txtCount13.Left = 5.072917!
        Me.txtCount13.Name = "txtCount13"
        Me.txtCount13.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount13.Text = Nothing
        Me.txtCount13.Top = 8.21875!
        Me.txtCount13.Width = 0.2916667!
        '
        'txtCount14
        '
        Me.txtCount14.Border.BottomColor = System.Drawing.Color.Black
        Me.txtCount14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount14.Border.LeftColor = System.Drawing.Color.Black
        Me.txtCount14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount14.Border.RightColor = System.Drawing.Color.Black
        Me.txtCount14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount14.Border.TopColor = System.Drawing.Color.Black
        Me.txtCount14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtCount14.CanGrow = False
        Me.txtCount14.Height = 0.1979167!
        Me.txtCount14.Left = 5.072917!
        Me.txtCount14.Name = "txtCount14"
        Me.txtCount14.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtCount14.Text = Nothing
        Me.txtCount14.Top = 8.416667!
        Me.txtCount14.Width = 0.2916667!
        '
        'txtMinutes3
        '
        Me.txtMinutes3.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMinutes3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes3.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMinutes3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes3.Border.RightColor = System.Drawing.Color.Black
        Me.txtMinutes3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes3.Border.TopColor = System.Drawing.Color.Black
        Me.txtMinutes3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes3.CanGrow = False
        Me.txtMinutes3.Height = 0.1979167!
        Me.txtMinutes3.Left = 3.885417!
        Me.txtMinutes3.Name = "txtMinutes3"
        Me.txtMinutes3.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtMinutes3.Text = Nothing
        Me.txtMinutes3.Top = 6.25!
        Me.txtMinutes3.Width = 0.5416667!
        '
        'txtMinutes4
        '
        Me.txtMinutes4.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMinutes4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes4.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMinutes4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes4.Border.RightColor = System.Drawing.Color.Black
        Me.txtMinutes4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes4.Border.TopColor = System.Drawing.Color.Black
        Me.txtMinutes4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes4.CanGrow = False
        Me.txtMinutes4.Height = 0.1979167!
        Me.txtMinutes4.Left = 3.885417!
        Me.txtMinutes4.Name = "txtMinutes4"
        Me.txtMinutes4.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtMinutes4.Text = Nothing
        Me.txtMinutes4.Top = 6.447917!
        Me.txtMinutes4.Width = 0.5416667!
        '
        'txtMinutes1
        '
        Me.txtMinutes1.Border.BottomColor = System.Drawing.Color.Black
        Me.txtMinutes1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes1.Border.LeftColor = System.Drawing.Color.Black
        Me.txtMinutes1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes1.Border.RightColor = System.Drawing.Color.Black
        Me.txtMinutes1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes1.Border.TopColor = System.Drawing.Color.Black
        Me.txtMinutes1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtMinutes1.CanGrow = False
        Me.txtMinutes1.Height = 0.1972222!
        Me.txtMinutes1.Left = 3.8875!
        Me.txtMinutes1.Name = "txtMinutes1"
        Me.txtMinutes1.Style = "ddo-char-set: 0; text-align: right; font-size: 9pt; vertical-align: middle; "
        Me.txtMinutes1.Text = Nothing
        Me.txtMinutes1.Top = 5.85625!
        Me.txtMinutes1.Width = 0.5416667!
    End Sub
End Class
