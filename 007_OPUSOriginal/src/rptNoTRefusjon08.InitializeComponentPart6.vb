Partial Public Class rptNoTRefusjon08
    Inherits DataDynamics.ActiveReports.ActiveReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptNoTRefusjon08))
        Me.Line91.Border.LeftColor = System.Drawing.Color.Black
        Me.Line91.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line91.Border.RightColor = System.Drawing.Color.Black
        Me.Line91.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line91.Border.TopColor = System.Drawing.Color.Black
        Me.Line91.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line91.Height = 0!
        Me.Line91.Left = 0.53125!
        Me.Line91.LineWeight = 1.0!
        Me.Line91.Name = "Line91"
        Me.Line91.Top = 13.54167!
        Me.Line91.Width = 6.645833!
        Me.Line91.X1 = 0.53125!
        Me.Line91.X2 = 7.177083!
        Me.Line91.Y1 = 13.54167!
        Me.Line91.Y2 = 13.54167!
        '
        'Line92
        '
        Me.Line92.Border.BottomColor = System.Drawing.Color.Black
        Me.Line92.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line92.Border.LeftColor = System.Drawing.Color.Black
        Me.Line92.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line92.Border.RightColor = System.Drawing.Color.Black
        Me.Line92.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line92.Border.TopColor = System.Drawing.Color.Black
        Me.Line92.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line92.Height = 0!
        Me.Line92.Left = 0.53125!
        Me.Line92.LineWeight = 1.0!
        Me.Line92.Name = "Line92"
        Me.Line92.Top = 13.76389!
        Me.Line92.Width = 6.645833!
        Me.Line92.X1 = 0.53125!
        Me.Line92.X2 = 7.177083!
        Me.Line92.Y1 = 13.76389!
        Me.Line92.Y2 = 13.76389!
        '
        'Line10
        '
        Me.Line10.Border.BottomColor = System.Drawing.Color.Black
        Me.Line10.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.Border.LeftColor = System.Drawing.Color.Black
        Me.Line10.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.Border.RightColor = System.Drawing.Color.Black
        Me.Line10.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.Border.TopColor = System.Drawing.Color.Black
        Me.Line10.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line10.Height = 0!
        Me.Line10.Left = 0.53125!
        Me.Line10.LineWeight = 1.0!
        Me.Line10.Name = "Line10"
        Me.Line10.Top = 10.875!
        Me.Line10.Width = 6.645833!
        Me.Line10.X1 = 0.53125!
        Me.Line10.X2 = 7.177083!
        Me.Line10.Y1 = 10.875!
        Me.Line10.Y2 = 10.875!
        '
        'Line16
        '
        Me.Line16.Border.BottomColor = System.Drawing.Color.Black
        Me.Line16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line16.Border.LeftColor = System.Drawing.Color.Black
        Me.Line16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line16.Border.RightColor = System.Drawing.Color.Black
        Me.Line16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line16.Border.TopColor = System.Drawing.Color.Black
        Me.Line16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line16.Height = 6.930559!
        Me.Line16.Left = 2.888889!
        Me.Line16.LineWeight = 1.0!
        Me.Line16.Name = "Line16"
        Me.Line16.Top = 10.625!
        Me.Line16.Width = 0!
        Me.Line16.X1 = 2.888889!
        Me.Line16.X2 = 2.888889!
        Me.Line16.Y1 = 10.625!
        Me.Line16.Y2 = 17.55556!
        '
        'Line98
        '
        Me.Line98.Border.BottomColor = System.Drawing.Color.Black
        Me.Line98.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line98.Border.LeftColor = System.Drawing.Color.Black
        Me.Line98.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line98.Border.RightColor = System.Drawing.Color.Black
        Me.Line98.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line98.Border.TopColor = System.Drawing.Color.Black
        Me.Line98.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line98.Height = 0!
        Me.Line98.Left = 0.53125!
        Me.Line98.LineWeight = 1.0!
        Me.Line98.Name = "Line98"
        Me.Line98.Top = 11.76389!
        Me.Line98.Width = 6.645833!
        Me.Line98.X1 = 0.53125!
        Me.Line98.X2 = 7.177083!
        Me.Line98.Y1 = 11.76389!
        Me.Line98.Y2 = 11.76389!
        '
        'Line37
        '
        Me.Line37.Border.BottomColor = System.Drawing.Color.Black
        Me.Line37.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Border.LeftColor = System.Drawing.Color.Black
        Me.Line37.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Border.RightColor = System.Drawing.Color.Black
        Me.Line37.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Border.TopColor = System.Drawing.Color.Black
        Me.Line37.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line37.Height = 0!
        Me.Line37.Left = 0.5520833!
        Me.Line37.LineWeight = 1.0!
        Me.Line37.Name = "Line37"
        Me.Line37.Top = 18.3125!
        Me.Line37.Width = 6.645833!
        Me.Line37.X1 = 0.5520833!
        Me.Line37.X2 = 7.197917!
        Me.Line37.Y1 = 18.3125!
        Me.Line37.Y2 = 18.3125!
        '
        'Line14
        '
        Me.Line14.Border.BottomColor = System.Drawing.Color.Black
        Me.Line14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line14.Border.LeftColor = System.Drawing.Color.Black
        Me.Line14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line14.Border.RightColor = System.Drawing.Color.Black
        Me.Line14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line14.Border.TopColor = System.Drawing.Color.Black
        Me.Line14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line14.Height = 7.4375!
        Me.Line14.Left = 4.809028!
        Me.Line14.LineWeight = 1.0!
        Me.Line14.Name = "Line14"
        Me.Line14.Top = 10.61458!
        Me.Line14.Width = 0!
        Me.Line14.X1 = 4.809028!
        Me.Line14.X2 = 4.809028!
        Me.Line14.Y1 = 10.61458!
        Me.Line14.Y2 = 18.05208!
        '
        'Label17
        '
        Me.Label17.Border.BottomColor = System.Drawing.Color.Black
        Me.Label17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.LeftColor = System.Drawing.Color.Black
        Me.Label17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.RightColor = System.Drawing.Color.Black
        Me.Label17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Border.TopColor = System.Drawing.Color.Black
        Me.Label17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label17.Height = 0.1770833!
        Me.Label17.HyperLink = Nothing
        Me.Label17.Left = 0.5520833!
        Me.Label17.Name = "Label17"
        Me.Label17.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label17.Text = "NAV 05-06.20 Bokmål Fastsatt 12.2007"
        Me.Label17.Top = 20.92708!
        Me.Label17.Width = 3.447917!
        '
        'lblTitle1
        '
        Me.lblTitle1.Border.BottomColor = System.Drawing.Color.Black
        Me.lblTitle1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle1.Border.LeftColor = System.Drawing.Color.Black
        Me.lblTitle1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle1.Border.RightColor = System.Drawing.Color.Black
        Me.lblTitle1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle1.Border.TopColor = System.Drawing.Color.Black
        Me.lblTitle1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle1.Height = 0.7916667!
        Me.lblTitle1.HyperLink = Nothing
        Me.lblTitle1.Left = 0.5416667!
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.Style = "font-size: 7pt; font-family: Small Fonts; "
        Me.lblTitle1.Text = resources.GetString("lblTitle1.Text")
        Me.lblTitle1.Top = 0.2708333!
        Me.lblTitle1.Width = 4.59375!
        '
        'Line145
        '
        Me.Line145.Border.BottomColor = System.Drawing.Color.Black
        Me.Line145.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Border.LeftColor = System.Drawing.Color.Black
        Me.Line145.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Border.RightColor = System.Drawing.Color.Black
        Me.Line145.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Border.TopColor = System.Drawing.Color.Black
        Me.Line145.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line145.Height = 0.625!
        Me.Line145.Left = 5.729167!
        Me.Line145.LineWeight = 1.0!
        Me.Line145.Name = "Line145"
        Me.Line145.Top = 2.041667!
        Me.Line145.Width = 0!
        Me.Line145.X1 = 5.729167!
        Me.Line145.X2 = 5.729167!
        Me.Line145.Y1 = 2.041667!
        Me.Line145.Y2 = 2.666667!
        '
        'Label19
        '
        Me.Label19.Border.BottomColor = System.Drawing.Color.Black
        Me.Label19.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.LeftColor = System.Drawing.Color.Black
        Me.Label19.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.RightColor = System.Drawing.Color.Black
        Me.Label19.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Border.TopColor = System.Drawing.Color.Black
        Me.Label19.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label19.Height = 0.2916667!
        Me.Label19.HyperLink = Nothing
        Me.Label19.Left = 0.5416667!
        Me.Label19.Name = "Label19"
        Me.Label19.Style = "font-weight: bold; font-size: 18pt; "
        Me.Label19.Text = "FOLKETRYGDEN"
        Me.Label19.Top = 0.0!
        Me.Label19.Width = 2.15625!
        '
        'Label20
        '
        Me.Label20.Border.BottomColor = System.Drawing.Color.Black
        Me.Label20.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.LeftColor = System.Drawing.Color.Black
        Me.Label20.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.RightColor = System.Drawing.Color.Black
        Me.Label20.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Border.TopColor = System.Drawing.Color.Black
        Me.Label20.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label20.Height = 0.8020833!
        Me.Label20.HyperLink = Nothing
        Me.Label20.Left = 5.416667!
        Me.Label20.Name = "Label20"
        Me.Label20.Style = "font-weight: bold; font-size: 12pt; "
        Me.Label20.Text = "Skjema for tannbehandling § 5-6"
        Me.Label20.Top = 0.0!
        Me.Label20.Width = 1.291667!
        '
        'Label23
        '
        Me.Label23.Border.BottomColor = System.Drawing.Color.Black
        Me.Label23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.LeftColor = System.Drawing.Color.Black
        Me.Label23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.RightColor = System.Drawing.Color.Black
        Me.Label23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Border.TopColor = System.Drawing.Color.Black
        Me.Label23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label23.Height = 0.1354167!
        Me.Label23.HyperLink = Nothing
        Me.Label23.Left = 2.354167!
        Me.Label23.Name = "Label23"
        Me.Label23.Style = "font-size: 8.5pt; "
        Me.Label23.Text = "Dato, tannlegens underskrift og stempel (navn, adresse og telefonnummer)"
        Me.Label23.Top = 20.04167!
        Me.Label23.Width = 4.375!
        '
        'Line155
        '
        Me.Line155.Border.BottomColor = System.Drawing.Color.Black
        Me.Line155.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Border.LeftColor = System.Drawing.Color.Black
        Me.Line155.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Border.RightColor = System.Drawing.Color.Black
        Me.Line155.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Border.TopColor = System.Drawing.Color.Black
        Me.Line155.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line155.Height = 1.28125!
        Me.Line155.Left = 0.5416667!
        Me.Line155.LineWeight = 1.0!
        Me.Line155.Name = "Line155"
        Me.Line155.Top = 2.041667!
        Me.Line155.Width = 0!
        Me.Line155.X1 = 0.5416667!
        Me.Line155.X2 = 0.5416667!
        Me.Line155.Y1 = 2.041667!
        Me.Line155.Y2 = 3.322917!
        '
        'Line156
        '
        Me.Line156.Border.BottomColor = System.Drawing.Color.Black
        Me.Line156.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Border.LeftColor = System.Drawing.Color.Black
        Me.Line156.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Border.RightColor = System.Drawing.Color.Black
        Me.Line156.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Border.TopColor = System.Drawing.Color.Black
        Me.Line156.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line156.Height = 1.28125!
        Me.Line156.Left = 7.34375!
        Me.Line156.LineWeight = 1.0!
        Me.Line156.Name = "Line156"
        Me.Line156.Top = 2.041667!
        Me.Line156.Width = 0!
        Me.Line156.X1 = 7.34375!
        Me.Line156.X2 = 7.34375!
        Me.Line156.Y1 = 2.041667!
        Me.Line156.Y2 = 3.322917!
        '
        'Label28
        '
        Me.Label28.Border.BottomColor = System.Drawing.Color.Black
        Me.Label28.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.LeftColor = System.Drawing.Color.Black
        Me.Label28.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.RightColor = System.Drawing.Color.Black
        Me.Label28.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Border.TopColor = System.Drawing.Color.Black
        Me.Label28.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label28.Height = 0.1736111!
        Me.Label28.HyperLink = Nothing
        Me.Label28.Left = 0.5416667!
        Me.Label28.Name = "Label28"
        Me.Label28.Style = "font-weight: bold; "
        Me.Label28.Text = "1 Personopplysninger om pasienten"
        Me.Label28.Top = 1.854167!
        Me.Label28.Width = 5.072917!
        '
        'Label32
        '
        Me.Label32.Border.BottomColor = System.Drawing.Color.Black
        Me.Label32.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.LeftColor = System.Drawing.Color.Black
        Me.Label32.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.RightColor = System.Drawing.Color.Black
        Me.Label32.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Border.TopColor = System.Drawing.Color.Black
        Me.Label32.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label32.Height = 0.1388889!
        Me.Label32.HyperLink = Nothing
        Me.Label32.Left = 0.5729167!
        Me.Label32.Name = "Label32"
        Me.Label32.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label32.Text = "Adresse, postnummer og sted"
        Me.Label32.Top = 2.354167!
        Me.Label32.Width = 1.78125!
        '
        'lblAddress
        '
        Me.lblAddress.Border.BottomColor = System.Drawing.Color.Black
        Me.lblAddress.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Border.LeftColor = System.Drawing.Color.Black
        Me.lblAddress.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Border.RightColor = System.Drawing.Color.Black
        Me.lblAddress.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Border.TopColor = System.Drawing.Color.Black
        Me.lblAddress.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAddress.Height = 0.1736111!
        Me.lblAddress.HyperLink = Nothing
        Me.lblAddress.Left = 0.5729167!
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Style = "font-size: 11.5pt; "
        Me.lblAddress.Text = Nothing
        Me.lblAddress.Top = 2.493056!
        Me.lblAddress.Width = 5.072917!
        '
        'Label34
        '
        Me.Label34.Border.BottomColor = System.Drawing.Color.Black
        Me.Label34.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label34.Border.LeftColor = System.Drawing.Color.Black
        Me.Label34.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label34.Border.RightColor = System.Drawing.Color.Black
        Me.Label34.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label34.Border.TopColor = System.Drawing.Color.Black
        Me.Label34.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label34.Height = 0.1388889!
        Me.Label34.HyperLink = Nothing
        Me.Label34.Left = 5.770833!
        Me.Label34.Name = "Label34"
        Me.Label34.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label34.Text = "Kontonummer"
        Me.Label34.Top = 2.354167!
        Me.Label34.Width = 1.114583!
        '
        'lblDentistName
        '
        Me.lblDentistName.Border.BottomColor = System.Drawing.Color.Black
        Me.lblDentistName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistName.Border.LeftColor = System.Drawing.Color.Black
        Me.lblDentistName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistName.Border.RightColor = System.Drawing.Color.Black
        Me.lblDentistName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistName.Border.TopColor = System.Drawing.Color.Black
        Me.lblDentistName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistName.Height = 0.1479167!
        Me.lblDentistName.HyperLink = Nothing
        Me.lblDentistName.Left = 3.177083!
        Me.lblDentistName.Name = "lblDentistName"
        Me.lblDentistName.Style = "font-size: 8.5pt; "
        Me.lblDentistName.Text = Nothing
        Me.lblDentistName.Top = 20.26042!
        Me.lblDentistName.Width = 2.625!
        '
        'Line163
        '
        Me.Line163.Border.BottomColor = System.Drawing.Color.Black
        Me.Line163.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line163.Border.LeftColor = System.Drawing.Color.Black
        Me.Line163.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line163.Border.RightColor = System.Drawing.Color.Black
        Me.Line163.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line163.Border.TopColor = System.Drawing.Color.Black
        Me.Line163.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line163.Height = 0.7013891!
        Me.Line163.Left = 13.95833!
        Me.Line163.LineWeight = 1.0!
        Me.Line163.Name = "Line163"
        Me.Line163.Top = 2.791667!
        Me.Line163.Width = 0!
        Me.Line163.X1 = 13.95833!
        Me.Line163.X2 = 13.95833!
        Me.Line163.Y1 = 2.791667!
        Me.Line163.Y2 = 3.493056!
        '
        'lblDentistAddress
        '
        Me.lblDentistAddress.Border.BottomColor = System.Drawing.Color.Black
        Me.lblDentistAddress.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistAddress.Border.LeftColor = System.Drawing.Color.Black
        Me.lblDentistAddress.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistAddress.Border.RightColor = System.Drawing.Color.Black
        Me.lblDentistAddress.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistAddress.Border.TopColor = System.Drawing.Color.Black
        Me.lblDentistAddress.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblDentistAddress.Height = 0.1479167!
        Me.lblDentistAddress.HyperLink = Nothing
        Me.lblDentistAddress.Left = 3.177083!
        Me.lblDentistAddress.Name = "lblDentistAddress"
        Me.lblDentistAddress.Style = "font-size: 8.5pt; "
        Me.lblDentistAddress.Text = Nothing
        Me.lblDentistAddress.Top = 20.39931!
        Me.lblDentistAddress.Width = 3.552083!
        '
        'lblIssueDate
        '
        Me.lblIssueDate.Border.BottomColor = System.Drawing.Color.Black
        Me.lblIssueDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblIssueDate.Border.LeftColor = System.Drawing.Color.Black
        Me.lblIssueDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblIssueDate.Border.RightColor = System.Drawing.Color.Black
        Me.lblIssueDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblIssueDate.Border.TopColor = System.Drawing.Color.Black
        Me.lblIssueDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblIssueDate.Height = 0.3854167!
        Me.lblIssueDate.HyperLink = Nothing
        Me.lblIssueDate.Left = 0.5625!
        Me.lblIssueDate.Name = "lblIssueDate"
        Me.lblIssueDate.Style = "font-size: 11.5pt; "
        Me.lblIssueDate.Text = Nothing
        Me.lblIssueDate.Top = 4.177083!
        Me.lblIssueDate.Width = 1.65625!
        '
        'Line173
        '
        Me.Line173.Border.BottomColor = System.Drawing.Color.Black
        Me.Line173.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Border.LeftColor = System.Drawing.Color.Black
        Me.Line173.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Border.RightColor = System.Drawing.Color.Black
        Me.Line173.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Border.TopColor = System.Drawing.Color.Black
        Me.Line173.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line173.Height = 0.5763879!
        Me.Line173.Left = 0.53125!
        Me.Line173.LineWeight = 1.0!
        Me.Line173.Name = "Line173"
        Me.Line173.Top = 4.038195!
        Me.Line173.Width = 0!
        Me.Line173.X1 = 0.53125!
        Me.Line173.X2 = 0.53125!
        Me.Line173.Y1 = 4.038195!
        Me.Line173.Y2 = 4.614583!
        '
        'Line174
        '
        Me.Line174.Border.BottomColor = System.Drawing.Color.Black
        Me.Line174.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Border.LeftColor = System.Drawing.Color.Black
        Me.Line174.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Border.RightColor = System.Drawing.Color.Black
        Me.Line174.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Border.TopColor = System.Drawing.Color.Black
        Me.Line174.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line174.Height = 0.5763879!
        Me.Line174.Left = 7.333333!
        Me.Line174.LineWeight = 1.0!
        Me.Line174.Name = "Line174"
        Me.Line174.Top = 4.038195!
        Me.Line174.Width = 0!
        Me.Line174.X1 = 7.333333!
        Me.Line174.X2 = 7.333333!
        Me.Line174.Y1 = 4.038195!
        Me.Line174.Y2 = 4.614583!
        '
        'Label51
        '
        Me.Label51.Border.BottomColor = System.Drawing.Color.Black
        Me.Label51.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Border.LeftColor = System.Drawing.Color.Black
        Me.Label51.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Border.RightColor = System.Drawing.Color.Black
        Me.Label51.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Border.TopColor = System.Drawing.Color.Black
        Me.Label51.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label51.Height = 0.1736111!
        Me.Label51.HyperLink = Nothing
        Me.Label51.Left = 0.53125!
        Me.Label51.Name = "Label51"
        Me.Label51.Style = "font-weight: bold; "
        Me.Label51.Text = "2 Egenandelstak 2 (fylles ut dersom pasienten har frikort egenandelstak 2)"
        Me.Label51.Top = 3.850694!
        Me.Label51.Width = 5.072917!
        '
        'Label52
        '
        Me.Label52.Border.BottomColor = System.Drawing.Color.Black
        Me.Label52.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label52.Border.LeftColor = System.Drawing.Color.Black
        Me.Label52.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label52.Border.RightColor = System.Drawing.Color.Black
        Me.Label52.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label52.Border.TopColor = System.Drawing.Color.Black
        Me.Label52.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label52.Height = 0.1388889!
        Me.Label52.HyperLink = Nothing
        Me.Label52.Left = 0.5625!
        Me.Label52.Name = "Label52"
        Me.Label52.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label52.Text = "Utstedt dato"
        Me.Label52.Top = 4.038195!
        Me.Label52.Width = 1.510417!
        '
        'Label53
        '
        Me.Label53.Border.BottomColor = System.Drawing.Color.Black
        Me.Label53.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label53.Border.LeftColor = System.Drawing.Color.Black
        Me.Label53.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label53.Border.RightColor = System.Drawing.Color.Black
        Me.Label53.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label53.Border.TopColor = System.Drawing.Color.Black
        Me.Label53.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label53.Height = 0.1458333!
        Me.Label53.HyperLink = Nothing
        Me.Label53.Left = 2.270833!
        Me.Label53.Name = "Label53"
        Me.Label53.Style = "ddo-char-set: 1; font-size: 8pt; "
        Me.Label53.Text = "Utstedt av (navnet på NAV lokalt)"
        Me.Label53.Top = 4.038195!
        Me.Label53.Width = 3.333333!
        '
        'Line175
        '
        Me.Line175.Border.BottomColor = System.Drawing.Color.Black
        Me.Line175.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Border.LeftColor = System.Drawing.Color.Black
        Me.Line175.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Border.RightColor = System.Drawing.Color.Black
        Me.Line175.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Border.TopColor = System.Drawing.Color.Black
        Me.Line175.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line175.Height = 0!
        Me.Line175.Left = 0.53125!
        Me.Line175.LineWeight = 1.0!
        Me.Line175.Name = "Line175"
        Me.Line175.Top = 4.614583!
        Me.Line175.Width = 6.802083!
        Me.Line175.X1 = 0.53125!
        Me.Line175.X2 = 7.333333!
        Me.Line175.Y1 = 4.614583!
        Me.Line175.Y2 = 4.614583!
        '
        'Line171
        '
        Me.Line171.Border.BottomColor = System.Drawing.Color.Black
        Me.Line171.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Border.LeftColor = System.Drawing.Color.Black
        Me.Line171.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Border.RightColor = System.Drawing.Color.Black
        Me.Line171.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Border.TopColor = System.Drawing.Color.Black
        Me.Line171.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line171.Height = 0!
        Me.Line171.Left = 0.53125!
        Me.Line171.LineWeight = 1.0!
        Me.Line171.Name = "Line171"
        Me.Line171.Top = 4.038195!
        Me.Line171.Width = 6.802083!
        Me.Line171.X1 = 0.53125!
        Me.Line171.X2 = 7.333333!
        Me.Line171.Y1 = 4.038195!
        Me.Line171.Y2 = 4.038195!
        '
        'Line176
        '
        Me.Line176.Border.BottomColor = System.Drawing.Color.Black
        Me.Line176.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line176.Border.LeftColor = System.Drawing.Color.Black
        Me.Line176.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line176.Border.RightColor = System.Drawing.Color.Black
        Me.Line176.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line176.Border.TopColor = System.Drawing.Color.Black
        Me.Line176.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line176.Height = 0.5763879!
        Me.Line176.Left = 2.239583!
        Me.Line176.LineWeight = 1.0!
        Me.Line176.Name = "Line176"
        Me.Line176.Top = 4.038195!
        Me.Line176.Width = 0!
        Me.Line176.X1 = 2.239583!
        Me.Line176.X2 = 2.239583!
        Me.Line176.Y1 = 4.038195!
        Me.Line176.Y2 = 4.614583!
        '
        'Label55
        '
        Me.Label55.Border.BottomColor = System.Drawing.Color.Black
        Me.Label55.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label55.Border.LeftColor = System.Drawing.Color.Black
        Me.Label55.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label55.Border.RightColor = System.Drawing.Color.Black
        Me.Label55.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label55.Border.TopColor = System.Drawing.Color.Black
        Me.Label55.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label55.Height = 0.125!
        Me.Label55.HyperLink = Nothing
        Me.Label55.Left = 0.7604167!
        Me.Label55.Name = "Label55"
        Me.Label55.Style = "font-size: 7pt; vertical-align: bottom; "
        Me.Label55.Text = "Del I"
        Me.Label55.Top = 17.80208!
        Me.Label55.Width = 1.375!
        '
        'Label57
        '
        Me.Label57.Border.BottomColor = System.Drawing.Color.Black
        Me.Label57.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label57.Border.LeftColor = System.Drawing.Color.Black
        Me.Label57.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label57.Border.RightColor = System.Drawing.Color.Black
        Me.Label57.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label57.Border.TopColor = System.Drawing.Color.Black
        Me.Label57.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label57.Height = 0.1736111!
        Me.Label57.HyperLink = Nothing
        Me.Label57.Left = 0.5381944!
        Me.Label57.Name = "Label57"
        Me.Label57.Style = "font-weight: bold; "
        Me.Label57.Text = "9 Tannlegens underskrift"
        Me.Label57.Top = 19.85764!
        Me.Label57.Width = 5.072917!
        '
        'txtSumTotal
        '
        Me.txtSumTotal.Border.BottomColor = System.Drawing.Color.Black
        Me.txtSumTotal.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumTotal.Border.LeftColor = System.Drawing.Color.Black
        Me.txtSumTotal.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumTotal.Border.RightColor = System.Drawing.Color.Black
        Me.txtSumTotal.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumTotal.Border.TopColor = System.Drawing.Color.Black
        Me.txtSumTotal.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtSumTotal.CanGrow = False
        Me.txtSumTotal.Height = 0.1736111!
        Me.txtSumTotal.Left = 6.28125!
        Me.txtSumTotal.Name = "txtSumTotal"
        Me.txtSumTotal.Style = "text-align: right; font-weight: bold; vertical-align: bottom; "
        Me.txtSumTotal.Text = Nothing
        Me.txtSumTotal.Top = 18.09375!
        Me.txtSumTotal.Width = 0.7916667!
        '
        'Line178
        '
        Me.Line178.Border.BottomColor = System.Drawing.Color.Black
        Me.Line178.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Border.LeftColor = System.Drawing.Color.Black
        Me.Line178.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Border.RightColor = System.Drawing.Color.Black
        Me.Line178.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Border.TopColor = System.Drawing.Color.Black
        Me.Line178.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line178.Height = 0!
        Me.Line178.Left = 0.53125!
        Me.Line178.LineWeight = 1.0!
        Me.Line178.Name = "Line178"
        Me.Line178.Top = 20.04514!
        Me.Line178.Width = 6.604167!
        Me.Line178.X1 = 0.53125!
        Me.Line178.X2 = 7.135417!
        Me.Line178.Y1 = 20.04514!
        Me.Line178.Y2 = 20.04514!
        '
        'Line180
        '
        Me.Line180.Border.BottomColor = System.Drawing.Color.Black
        Me.Line180.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line180.Border.LeftColor = System.Drawing.Color.Black
        Me.Line180.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line180.Border.RightColor = System.Drawing.Color.Black
        Me.Line180.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line180.Border.TopColor = System.Drawing.Color.Black
        Me.Line180.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line180.Height = 0.8402805!
        Me.Line180.Left = 0.53125!
        Me.Line180.LineWeight = 1.0!
        Me.Line180.Name = "Line180"
        Me.Line180.Top = 20.04514!
        Me.Line180.Width = 0!
        Me.Line180.X1 = 0.53125!
        Me.Line180.X2 = 0.53125!
        Me.Line180.Y1 = 20.04514!
        Me.Line180.Y2 = 20.88542!
        '
        'Label58
        '
        Me.Label58.Border.BottomColor = System.Drawing.Color.Black
        Me.Label58.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label58.Border.LeftColor = System.Drawing.Color.Black
        Me.Label58.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label58.Border.RightColor = System.Drawing.Color.Black
        Me.Label58.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label58.Border.TopColor = System.Drawing.Color.Black
        Me.Label58.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label58.Height = 0.1770833!
        Me.Label58.HyperLink = Nothing
        Me.Label58.Left = 0.5590278!
        Me.Label58.Name = "Label58"
        Me.Label58.Style = "font-weight: bold; font-size: 8.5pt; vertical-align: middle; "
        Me.Label58.Text = "Sum krav til NAV Helsetjenesteforvaltning"
        Me.Label58.Top = 18.09375!
        Me.Label58.Width = 2.4375!
        '
        'Label59
        '
        Me.Label59.Border.BottomColor = System.Drawing.Color.Black
        Me.Label59.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label59.Border.LeftColor = System.Drawing.Color.Black
        Me.Label59.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label59.Border.RightColor = System.Drawing.Color.Black
        Me.Label59.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label59.Border.TopColor = System.Drawing.Color.Black
        Me.Label59.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label59.Height = 0.1770833!
        Me.Label59.HyperLink = Nothing
        Me.Label59.Left = 2.958333!
        Me.Label59.Name = "Label59"
        Me.Label59.Style = "font-size: 7pt; vertical-align: middle; "
        Me.Label59.Text = "(refusjon + egenandel) Utfylles bare når pasienten har frikort"
        Me.Label59.Top = 18.09375!
        Me.Label59.Width = 2.6875!
        '
        'Line182
        '
        Me.Line182.Border.BottomColor = System.Drawing.Color.Black
        Me.Line182.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line182.Border.LeftColor = System.Drawing.Color.Black
        Me.Line182.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line182.Border.RightColor = System.Drawing.Color.Black
        Me.Line182.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line182.Border.TopColor = System.Drawing.Color.Black
        Me.Line182.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line182.Height = 7.6875!
        Me.Line182.Left = 0.53125!
        Me.Line182.LineWeight = 1.0!
        Me.Line182.Name = "Line182"
        Me.Line182.Top = 10.625!
        Me.Line182.Width = 0!
        Me.Line182.X1 = 0.53125!
        Me.Line182.X2 = 0.53125!
        Me.Line182.Y1 = 10.625!
        Me.Line182.Y2 = 18.3125!
        '
        'Line183
        '
        Me.Line183.Border.BottomColor = System.Drawing.Color.Black
        Me.Line183.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line183.Border.LeftColor = System.Drawing.Color.Black
        Me.Line183.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line183.Border.RightColor = System.Drawing.Color.Black
        Me.Line183.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line183.Border.TopColor = System.Drawing.Color.Black
    End Sub

End Class
